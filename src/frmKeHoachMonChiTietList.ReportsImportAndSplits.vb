' Event handlers on the subject-plan list form that build reports, run the Excel import, save the
' topic and exam-room lists of one subject plan, and edit the plan grid in bulk. Most handlers
' read the DataView behind grdViewKHMon, so filters and edits made in the grid decide which rows
' they report on or change. The topic and exam-room saves both work on the plan identified by the
' form field mID_kh_mon through clsKHMon: they delete its existing rows first, then insert the
' grid's rows again. Report handlers hand a sorted DataView and title strings to frmReportView,
' which picks the layout by report name.
Imports GarviLin.UniLibrary
Imports GarviLin.BLL.Business
Imports GarviLin.BLL.Entity
Imports GarviLin.Client
Partial Public Class frmKeHoachMonChiTietList
    Inherits System.Windows.Forms.Form

  Private Sub cmdKeHoachMonTrongKy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKeHoachMonTrongKy.Click
    Try
      Dim ndv As New DataView
      ' Copying the table gives ndv its own rows, so the repeated RowFilter changes below never
      ' alter what the grid shows.
      Dim dtb As DataTable = Me.grdViewKHMon.DataSource.Table
      ndv = dtb.Copy().DefaultView
      Dim dtKeHoachMonTheoLop As New DataTable
      Dim dtKeHoachMon As New DataTable
      Dim bo_mon As New Lop_BLL(Me.HeKhoaKhoaLop1.ID_lop_list_new)
      dtKeHoachMon = bo_mon.Lop_hoc(Me.HeKhoaKhoaLop1.cmbID_he.SelectedValue, Me.HeKhoaKhoaLop1.cmbID_khoa.SelectedValue, Me.HeKhoaKhoaLop1.cmbKhoa_hoc.SelectedValue, Me.HeKhoaKhoaLop1.cmbID_chuyen_nganh.SelectedValue)

      'ngành
      Dim dmNganh As New DanhMuc_BLL
      Dim dtNganh As DataTable = dmNganh.LoadDanhMuc("Select ID_chuyen_nganh, Ma_chuyen_nganh, Chuyen_nganh from svChuyenNganh")

      Dim dsKeHoachMon As New KeHoachMon_BLL
      Dim dtKeHoachMonLocThongKe As DataTable
      ' Subjects planned for the chosen term, year and class list; each of these rows becomes one
      ' output row below. A duplicated ID_mon here would give two output rows, and both get the
      ' same per-specialization values.
      dtKeHoachMonLocThongKe = dsKeHoachMon.LoadMonHocKeHoachMon(Me.cmbHoc_ky.SelectedIndex + 1, Me.cmbNam_hoc.Text, Me.HeKhoaKhoaLop1.ID_lop_list_new)
      dtKeHoachMonTheoLop.Columns.Add("ID_mon", GetType(Int32))
      dtKeHoachMonTheoLop.Columns.Add("Ky_hieu", GetType(String))
      dtKeHoachMonTheoLop.Columns.Add("Ten_mon", GetType(String))
      dtKeHoachMonTheoLop.Columns.Add("So_tiet_ctdt", GetType(Int32))
      dtKeHoachMonTheoLop.Columns.Add("ID_bm", GetType(Int32))
      dtKeHoachMonTheoLop.Columns.Add("Bo_mon", GetType(String))
      dtKeHoachMonTheoLop.Columns.Add("Tong_so_tiet", GetType(String))
      ' Four columns per specialization, named from its code, e.g. a code "CNTT" gives CNTT_Ten,
      ' CNTT_So_tiet, CNTT_So_lop and CNTT_tong_So_tiet. Two specializations sharing a code make
      ' Columns.Add throw, and the catch only shows the message.
      For i As Integer = 0 To dtNganh.Rows.Count - 1
        dtKeHoachMonTheoLop.Columns.Add(dtNganh.Rows(i)("Ma_chuyen_nganh").ToString & "_Ten", GetType(String))
        dtKeHoachMonTheoLop.Columns.Add(dtNganh.Rows(i)("Ma_chuyen_nganh").ToString & "_So_tiet", GetType(Int32))
        dtKeHoachMonTheoLop.Columns.Add(dtNganh.Rows(i)("Ma_chuyen_nganh").ToString & "_So_lop", GetType(Int32))
        dtKeHoachMonTheoLop.Columns.Add(dtNganh.Rows(i)("Ma_chuyen_nganh").ToString & "_tong_So_tiet", GetType(Int32))
      Next

      For i As Integer = 0 To dtKeHoachMonLocThongKe.Rows.Count - 1
        Dim dr As DataRow = dtKeHoachMonTheoLop.NewRow
        dr("ID_mon") = dtKeHoachMonLocThongKe.Rows(i)("ID_mon")
        dr("Ky_hieu") = dtKeHoachMonLocThongKe.Rows(i)("Ky_hieu")
        dr("Ten_mon") = dtKeHoachMonLocThongKe.Rows(i)("Ten_mon")
        dr("ID_bm") = dtKeHoachMonLocThongKe.Rows(i)("ID_bm")
        dr("Bo_mon") = dtKeHoachMonLocThongKe.Rows(i)("Bo_mon")
        dtKeHoachMonTheoLop.Rows.Add(dr)
      Next

      ' Every row gets every specialization's display name, so the report can print it beside the
      ' numbers.
      For i As Integer = 0 To dtNganh.Rows.Count - 1
        For j As Integer = 0 To dtKeHoachMonTheoLop.Rows.Count - 1
          dtKeHoachMonTheoLop.Rows(j)(dtNganh.Rows(i)("Ma_chuyen_nganh").ToString & "_Ten") = dtNganh.Rows(i)("Chuyen_nganh")

        Next
      Next

      Dim phanXet As Integer = 0, so_lop As Integer = 0
      Dim lan As Integer = 0
      ' For each specialization and subject, loai_gio 1 rows set the class count and start the
      ' period sum, then loai_gio 2 rows are handled by what the first pass found. Example: two
      ' type-1 rows of 30 periods and one type-2 row of 15 give so_lop 2 and phanXet 75, so the
      ' total is 150.
      For j As Integer = 0 To dtNganh.Rows.Count - 1
        For i As Integer = 0 To dtKeHoachMonLocThongKe.Rows.Count - 1
          phanXet = 0 : so_lop = 0
          ndv.RowFilter = "1 = 1" 'Xóa điều kiện lọc kế hoach đào tạo cho từng chuyên ngành đào tạo 
          ' Single quotes in the class-name text are doubled so the typed text stays inside the
          ' filter's string literal.
          ndv.RowFilter = "ID_mon = " & dtKeHoachMonLocThongKe.Rows(i)("ID_mon").ToString & " and ID_Chuyen_nganh = " & dtNganh.Rows(j)("ID_chuyen_nganh").ToString & " and loai_gio = 1 and Ten_lop like '%" & Me.txtTen_lop.Text.Trim.Replace("'", "''") & "%'"
          If ndv.Count > 0 Then
            phanXet = 0 : so_lop = ndv.Count
            For k As Integer = 0 To ndv.Count - 1
              phanXet += ndv(k)("So_tiet_ctdt")
            Next
          End If
          ndv.RowFilter = "1 = 1" 'Xóa điều kiện lọc kế hoach đào tạo cho từng chuyên ngành đào tạo 
          ndv.RowFilter = "ID_mon = " & dtKeHoachMonLocThongKe.Rows(i)("ID_mon").ToString & " and ID_Chuyen_nganh = " & dtNganh.Rows(j)("ID_chuyen_nganh").ToString & " and loai_gio = 2 and Ten_lop like '%" & Me.txtTen_lop.Text.Trim.Replace("'", "''") & "%'"
          ' Type-2 periods are added only when type-1 rows exist. With type-2 rows only, so_lop
          ' takes their count while phanXet stays 0, so that specialization's total comes out 0.
          If so_lop > 0 And ndv.Count > 0 Then
            For k As Integer = 0 To ndv.Count - 1
              phanXet += ndv(k)("So_tiet_ctdt")
            Next

          ElseIf so_lop = 0 And ndv.Count > 0 Then
            so_lop = ndv.Count
          End If

          ' The loop matches output rows by ID_mon rather than by index, so any row with that
          ' subject receives the three values.
          For k As Integer = 0 To dtKeHoachMonTheoLop.Rows.Count - 1
            If dtKeHoachMonTheoLop.Rows(k)("ID_mon") = dtKeHoachMonLocThongKe.Rows(i)("ID_mon") Then


              dtKeHoachMonTheoLop.Rows(k)(dtNganh.Rows(j)("Ma_chuyen_nganh").ToString & "_So_tiet") = phanXet
              dtKeHoachMonTheoLop.Rows(k)(dtNganh.Rows(j)("Ma_chuyen_nganh").ToString & "_So_lop") = so_lop
              dtKeHoachMonTheoLop.Rows(k)(dtNganh.Rows(j)("Ma_chuyen_nganh").ToString & "_tong_So_tiet") = so_lop * phanXet

            End If
          Next
        Next
      Next

      ' Tong_so_tiet sums the per-specialization totals. Every one of them was set in the loop
      ' above, so none is DBNull when it is added here.
      For vt As Integer = 0 To dtKeHoachMonTheoLop.Rows.Count - 1
        Dim st_tong As Integer = 0
        For vt_chuyen_nganh As Integer = 0 To dtNganh.Rows.Count - 1
          st_tong += dtKeHoachMonTheoLop.Rows(vt)(dtNganh.Rows(vt_chuyen_nganh)("Ma_chuyen_nganh").ToString & "_tong_So_tiet")
        Next
        dtKeHoachMonTheoLop.Rows(vt)("Tong_so_tiet") = st_tong
      Next
      Dim buffer As DataView
      buffer = dtKeHoachMonTheoLop.DefaultView

      buffer.Sort = "Bo_mon"
      Dim title1 As String = "KẾ HOẠCH TỔNG THỂ MÔN THEO BỘ MÔN"
      ' The term and year in the title come from the form fields mHoc_ky and mNam_hoc, not from
      ' the combos that the query used.
      Dim title3 As String = "HỌC KỲ " & mHoc_ky & " - NĂM HỌC " & mNam_hoc

      Dim rptView As New frmReportView
      rptView.ShowDialog("RpKeHoachHocTapMonTrongKy", buffer, title1, title3, "", "", Nothing, "", Nothing, "", Nothing, Nothing)

    Catch ex As Exception
      Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)

    End Try
  End Sub
  Private Sub cmbImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbImport.Click
    Try
      ' Both term and year must be chosen. The import form then gets the term from the combo text,
      ' so CInt fails there if that text is not a number.
      If Me.cmbHoc_ky.SelectedValue < 0 Or Me.cmbNam_hoc.Text = "" Then
        Thongbao("Bạn phải chọn đủ thông tin học kỳ - năm học để nhập khẩu dữ liệu !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        Exit Sub
      End If

      Dim dtbKeHoachMon As DataTable = Me.grdViewKHMon.DataSource.Table
      Dim frm As New frmImportKeHoachTu_Excel
      frm.mHoc_ky = CInt(Me.cmbHoc_ky.Text)
      frm.mNam_hoc = Me.cmbNam_hoc.Text
      'do clear table từ form import nên phải load dữ liệu theo hàm dưới
      frm.ShowDialog(dtbKeHoachMon)

      ' Re-running the term-change handler reloads the grid after the import form has changed the
      ' table passed to it.
      cmbHoc_ky_SelectedIndexChanged(sender, Nothing)

    Catch ex As Exception
      Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)

    End Try
  End Sub

  Private Sub cmdLuuChuyenDe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLuuChuyenDe.Click
    Try
      Dim dvChuyenDe As DataView = Me.grdViewKHMonChuyenDe.DataSource

      ' All topics of the plan are removed before the grid rows are inserted again. If an insert
      ' fails part way, the plan keeps only the rows inserted before the failure, and the catch
      ' just shows the message.
      clsKHMon.Delete_KeHoachMon_ChuyenDe_ID_kh_mon(mID_kh_mon)
      For i As Integer = 0 To dvChuyenDe.Count - 1
        ' Rows with no topic name are left out, so clearing a name removes that topic on save.
        If dvChuyenDe(i)("Ten_chuyen_de").ToString = "" Then
          Continue For
        End If
        Dim ten_chuyen_de As String = dvChuyenDe(i)("Ten_chuyen_de").ToString

        Dim so_tiet As Double
        ' Empty cells become 0 for the numeric fields and DBNull for the two dates, so an unfilled
        ' cell is stored as no date rather than failing a conversion.
        so_tiet = IIf(dvChuyenDe(i)("So_tiet").ToString = "", 0, dvChuyenDe(i)("So_tiet"))

        Dim id_cb As Integer
        id_cb = IIf(dvChuyenDe(i)("ID_cb").ToString = "", 0, dvChuyenDe(i)("ID_cb"))


        Dim ca_hoc As Integer
        ca_hoc = IIf(dvChuyenDe(i)("Ca_hoc").ToString = "", 0, dvChuyenDe(i)("Ca_hoc"))

        Dim tu_ngay As Object
        tu_ngay = IIf(dvChuyenDe(i)("Tu_ngay").ToString = "", DBNull.Value, dvChuyenDe(i)("Tu_ngay"))

        Dim den_ngay As Object
        den_ngay = IIf(dvChuyenDe(i)("Den_ngay").ToString = "", DBNull.Value, dvChuyenDe(i)("Den_ngay"))

        Dim ghi_chu As String = dvChuyenDe(i)("Ghi_chu_chuyen_de").ToString
        Dim thu_hoc As String = dvChuyenDe(i)("Thu_hoc").ToString

        clsKHMon.Insert_KeHoachMon_ChuyenDe(mID_kh_mon, ten_chuyen_de, so_tiet, id_cb, ca_hoc, tu_ngay, den_ngay, ghi_chu, thu_hoc)

      Next
      Thongbao("Bạn đã cập nhật chuyên đề thành công !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)

    Catch ex As Exception
      Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)

    End Try
  End Sub

  Private Sub cmdPrintKH_giangday_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintKH_giangday.Click
    Try
      ' An empty class title means no single class is selected, and the report needs one for its
      ' headings.
      If Me.HeKhoaKhoaLop1.Tieu_de_lop = "" Then
        Thongbao("Bạn phải chọn đến lớp học !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        Exit Sub
      End If
      Dim title1 As String = "KẾ HOẠCH GIẢNG DẠY VÀ HỌC TẬP"
      Dim title2 As String = "LỚP " & Me.HeKhoaKhoaLop1.Tieu_de_lop.ToUpper
      Dim title3 As String = "(KHÓA HỌC " & Me.HeKhoaKhoaLop1.Nien_khoa & ")"
      Dim dvKHTongThe As DataView = clsKHMon.LoadKeHoach_HocTap_lop(Me.HeKhoaKhoaLop1.ID_lop_list).DefaultView
      ' The form's note text is copied into every row, because the report reads it from the data
      ' and not from a parameter.
      For i As Integer = 0 To dvKHTongThe.Count - 1
        dvKHTongThe(i)("Ghi_chu_kh_lop") = Me.txtGhi_chu.Text
      Next

      ' Rows print in date order: the start year and month come first, then the start and end
      ' dates, with subject name and programme periods breaking ties.
      dvKHTongThe.Sort = "Nam_tu_ngay,Thang_tu_ngay,Tu_ngay,Den_ngay,Ten_mon,So_tiet_CTDT ASC"
      Dim frm As New frmReportView
      frm.ShowDialog("KeHoachGiangDayHocTapLop", dvKHTongThe, title1, title2, title3, "", Nothing, "", Nothing, "", Nothing, Nothing)
    Catch ex As Exception
      Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
    End Try
  End Sub


  Private Sub cmdPrint_chuyen_de_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    ' Nothing to print until the topic table has been loaded.
    If dtChuyenDe Is Nothing Then Exit Sub
    dtChuyenDe.DefaultView.Sort = "Ngay_hoc ASC,Thu_hoc,Ca_hoc"
    Dim frm As New frmReportView
    frm.ShowDialog("LichChuyenDe", dtChuyenDe.DefaultView, "", "", "", "", Nothing, "", Nothing, "", Nothing, Nothing)
  End Sub

  Private Sub cmdSaveKHThi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveKHThi.Click
    Try
      Dim dvKHThiPhong As DataView = Me.grdViewKHThiPhong.DataSource
      Dim str As String = ""
      ' Holds a So_phong_thi count for each room in the chosen term and year; a count of 2 or more
      ' marks a room as taken more than once.
      Dim dt As DataTable = clsKHMon.LoadKeHoach_Thi_Phong_Check_Exits(cmbHoc_ky.SelectedValue, cmbNam_hoc.Text)
      ' The check stops at the first room in conflict and reports only that one. Any conflict
      ' cancels the save before anything is deleted.
      For i As Integer = 0 To dvKHThiPhong.Count - 1
        Dim id_phong_thi As Integer
        id_phong_thi = IIf(dvKHThiPhong(i)("ID_phong").ToString = "", 0, dvKHThiPhong(i)("ID_phong"))

        If id_phong_thi > 0 Then
          dt.DefaultView.RowFilter = "So_phong_thi>=2 and ID_phong=" & dvKHThiPhong(i)("ID_phong")
          If dt.DefaultView.Count > 0 Then
            str += " Trùng phòng thi " & dt.DefaultView(0)("So_phong")
            Exit For
          End If
        End If
      Next
      If str <> "" Then
        Thongbao(str, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        Exit Sub
      End If

      ' Same delete-then-insert pattern as the topic save: rows without a room (empty or 0) are
      ' dropped, and only rows with a room are written.
      clsKHMon.Delete_KeHoachMon_Thi_Phong_ID_kh_mon(Me.mID_kh_mon)
      For i As Integer = 0 To dvKHThiPhong.Count - 1
        Dim id_phong_thi As String
        id_phong_thi = IIf(dvKHThiPhong(i)("ID_phong").ToString = "", 0, dvKHThiPhong(i)("ID_phong"))
        Dim ghi_chu As String = dvKHThiPhong(i)("Ghi_chu").ToString

        If id_phong_thi > 0 Then
          clsKHMon.Insert_KeHoachMon_Thi_Phong(mID_kh_mon, id_phong_thi, ghi_chu)
        End If
      Next
      Thongbao("Bạn đã cập nhật phòng thi thành công !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
    Catch ex As Exception
      Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
    End Try
  End Sub

  ''' <summary>
  ''' Typing in either the class-name box or the symbol box refilters the plan grid.
  ''' </summary>
  Private Sub txtTen_lop_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTen_lop.TextChanged, txtKy_hieu.TextChanged
    FillterKeHoachMonToan()
  End Sub
  Private Sub grdViewKHMon_CellLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdViewKHMon.CellLeave, grdViewKHMon.CellEndEdit
    Try
    Catch ex As Exception
      Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
    End Try
  End Sub
  Private Sub cmdChiaCapTiet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChiaCapTiet.Click
    Try
      ' EndEdit commits the cell being edited, and moving focus to the button finishes any edit
      ' still open, so the loop reads the latest values.
      Me.grdViewKHMon.EndEdit()
      cmdChiaCapTiet.Select()
      Dim ts As New ThamSoHeThong_BLL
      Dim st_ly_thuyet As Integer
      Dim st_thuc_hanh As Integer

      ' Default block sizes for theory and practice come from system parameters. A value that is
      ' not an integer throws here, before any row is changed.
      st_ly_thuyet = (CInt(ts.Doc_tham_so("So_tiet_mac_dinh_chia_cap_tiet_tu_dong_ly_thuyet").ToString))
      st_thuc_hanh = (CInt(ts.Doc_tham_so("So_tiet_mac_dinh_chia_cap_tiet_tu_dong_thuc_hanh").ToString))

      Dim chia_ca As Boolean = False
      Dim ft As DataView = Me.grdViewKHMon.DataSource
      For i As Integer = 0 To ft.Count - 1
        ' A DBNull weekly period count throws here, and the rows already processed keep their new
        ' split.
        Dim st_tuan As Integer = CInt(ft(i)("So_tiet_tuan"))
        Dim so_ca As Integer = 0
        Dim cap_tiet As String = ""
        If st_tuan > 0 Then
          ' Loai_gio 1 is theory; every other value takes the practice branch, which runs the same
          ' algorithm with its own block size.
          If ft(i)("Loai_gio") = 1 Then 'lý thuyết
            If st_ly_thuyet > 0 Then
              ' A week that fits in one block is stored as the plain number, e.g. 3 periods with
              ' size 4 gives "3".
              If st_tuan <= st_ly_thuyet Then
                ft(i)("Chia_cap_tiet") = st_tuan
              Else
                ' Exact multiples repeat the block size, e.g. 8 periods with size 4 give "4-4".
                If st_tuan Mod st_ly_thuyet = 0 Then
                  so_ca = CInt(st_tuan / st_ly_thuyet)
                  For j As Integer = 1 To so_ca
                    If j <> so_ca Then
                      cap_tiet &= st_ly_thuyet.ToString & "-"
                    Else
                      cap_tiet &= st_ly_thuyet.ToString
                    End If
                  Next
                Else
                  ' Otherwise there is one extra block holding the remainder. With size 4: 11 has
                  ' remainder 3, and 6 >= 4 gives 11\4+1 = 3 blocks "4-4-3". 9 has remainder 1,
                  ' and 2 < 4 gives CInt(2.25)+1 = 3 blocks "4-4-1".
                  If ((st_tuan Mod st_ly_thuyet) * 2) >= st_ly_thuyet Then
                    so_ca = st_tuan \ st_ly_thuyet + 1
                  Else
                    so_ca = CInt(st_tuan / st_ly_thuyet) + 1
                  End If
                  For j As Integer = 1 To so_ca
                    If j <> so_ca Then
                      cap_tiet &= st_ly_thuyet.ToString & "-"
                    Else
                      cap_tiet &= (st_tuan Mod st_ly_thuyet).ToString
                    End If
                  Next
                End If
                ft(i)("Chia_cap_tiet") = cap_tiet
              End If
            Else
              ' With no positive parameter, blocks of 3 are used. Here 8 has remainder 2, so so_ca
              ' = CInt(2.667) = 3 (CInt rounds to nearest), giving "3-3-2". 7 has remainder 1,
              ' giving CInt(2.333)+1 = 3 blocks, "3-3-1".
              If st_tuan <= 3 Then
                ft(i)("Chia_cap_tiet") = st_tuan
              Else
                If st_tuan Mod 3 = 0 Then
                  so_ca = CInt(st_tuan / 3)
                  For j As Integer = 1 To so_ca
                    If j <> so_ca Then
                      cap_tiet &= "3-"
                    Else
                      cap_tiet &= "3"
                    End If
                  Next
                Else
                  If ((st_tuan Mod 3) * 2) >= 3 Then
                    so_ca = CInt(st_tuan / 3)
                  Else
                    so_ca = CInt(st_tuan / 3) + 1
                  End If
                  For j As Integer = 1 To so_ca
                    If j <> so_ca Then
                      cap_tiet &= "3-"
                    Else
                      cap_tiet &= (st_tuan Mod 3).ToString
                    End If
                  Next
                End If
                ft(i)("Chia_cap_tiet") = cap_tiet
              End If
            End If

          Else 'thực hành
            If st_thuc_hanh > 0 Then
              If st_tuan <= st_thuc_hanh Then
                ft(i)("Chia_cap_tiet") = st_tuan
              Else
                If st_tuan Mod st_thuc_hanh = 0 Then
                  so_ca = CInt(st_tuan / st_thuc_hanh)
                  For j As Integer = 1 To so_ca
                    If j <> so_ca Then
                      cap_tiet &= st_thuc_hanh.ToString & "-"
                    Else
                      cap_tiet &= st_thuc_hanh.ToString
                    End If
                  Next
                Else
                  If ((st_tuan Mod st_thuc_hanh) * 2) >= st_thuc_hanh Then
                    so_ca = st_tuan \ st_thuc_hanh + 1
                  Else
                    so_ca = CInt(st_tuan / st_thuc_hanh) + 1
                  End If
                  For j As Integer = 1 To so_ca
                    If j <> so_ca Then
                      cap_tiet &= st_thuc_hanh.ToString & "-"
                    Else
                      cap_tiet &= (st_tuan Mod st_thuc_hanh).ToString
                    End If
                  Next
                End If
                ft(i)("Chia_cap_tiet") = cap_tiet
              End If
            Else
              ' Practice fallback with blocks of 3, traced the same way as the theory fallback.
              If st_tuan <= 3 Then
                ft(i)("Chia_cap_tiet") = st_tuan
              Else
                If st_tuan Mod 3 = 0 Then
                  so_ca = CInt(st_tuan / 3)
                  For j As Integer = 1 To so_ca
                    If j <> so_ca Then
                      cap_tiet &= "3-"
                    Else
                      cap_tiet &= "3"
                    End If
                  Next
                Else
                  If ((st_tuan Mod 3) * 2) >= 3 Then
                    so_ca = CInt(st_tuan / 3)
                  Else
                    so_ca = CInt(st_tuan / 3) + 1
                  End If
                  For j As Integer = 1 To so_ca
                    If j <> so_ca Then
                      cap_tiet &= "3-"
                    Else
                      cap_tiet &= (st_tuan Mod 3).ToString
                    End If
                  Next
                End If
                ft(i)("Chia_cap_tiet") = cap_tiet
              End If

            End If
          End If
        End If
      Next
      ' Assigning the view back makes the grid redraw the new Chia_cap_tiet values.
      Me.grdViewKHMon.DataSource = ft
    Catch ex As Exception
      Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
    End Try
  End Sub

  Private Sub cmdKeHoachTongTheMonTheoLop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKeHoachTongTheMonTheoLop.Click
    Try
      Dim frmTongHop As New frmKeHoachTongTheMonTheoLop
      Dim ft As DataView = Me.grdViewKHMon.DataSource

      ' The summary dialog receives the grid's current view, so it sees any filtering applied
      ' here. An error from it is caught with no message.
      frmTongHop.ShowDialog(Me.cmbNam_hoc.SelectedValue, Me.cmbHoc_ky.SelectedIndex + 1, Me.cmbNam_hoc.Text, ft)
    Catch ex As Exception

    End Try
  End Sub

  Private Sub cmdCapNhatCaHoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCapNhatCaHoc.Click
    Try
      grdViewKHMon.EndEdit()
      cmdChiaCapTiet.Select()
      Dim ft As DataView = grdViewKHMon.DataSource
      ' From the end, so a row that leaves the view (a shift filter) skips none.
      For i As Integer = ft.Count - 1 To 0 Step -1
        ' The stored shift is one less than the combo index, so index 0 stores -1 and index 1
        ' stores 0.
        ft(i)("Ca_hoc") = cmbCa_hoc_cap_nhat.SelectedIndex - 1
      Next
      grdViewKHMon.DataSource = ft
    Catch ex As Exception
      Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
    End Try
  End Sub

  Private Sub cmdCapNhatCaThi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCapNhatCaThi.Click

    Try
      grdViewKHMon.EndEdit()
      cmdChiaCapTiet.Select()
      Dim ft As DataView = grdViewKHMon.DataSource
      ' Same reverse walk and index-minus-one mapping as the shift update, taken from the same
      ' combo but written to Ca_thi.
      For i As Integer = ft.Count - 1 To 0 Step -1
        ft(i)("Ca_thi") = cmbCa_hoc_cap_nhat.SelectedIndex - 1
      Next
      grdViewKHMon.DataSource = ft
    Catch ex As Exception
      Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
    End Try
  End Sub


  Private Sub cmbToa_nha_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbToa_nha.SelectedIndexChanged
    Try
      If cmbToa_nha.SelectedIndex >= 0 Then
        ' Rooms are limited to the chosen building, but the row with ID_phong 0 stays visible in
        ' every building. Clearing the building removes the filter.
        Me.dtPhongHoc.DefaultView.RowFilter = "ID_nha = " & Me.cmbToa_nha.SelectedValue.ToString & " OR ID_phong = 0"
      Else
        Me.dtPhongHoc.DefaultView.RowFilter = "1 = 1"
      End If
    Catch ex As Exception
      Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)

    End Try
  End Sub

  Private Sub cmdXemKeHoachPhongHoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdXemKeHoachPhongHoc.Click

    Try
      Dim frm As New frmThoiKhoaBieuPhongHocHocKy
      ' The room timetable opens for the form's current plan, term and year fields, not for the
      ' combo values.
      frm.ShowDialog(Me.mID_kh, Me.mHoc_ky, Me.mNam_hoc)
    Catch ex As Exception
      Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
    End Try
  End Sub

End Class
