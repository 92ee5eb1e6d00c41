' Lists the hour change and make-up records in a grid, filtered by semester, year, the
' HeKhoaKhoaLop1 selector, lecturer, course text, status and date range, and sets the ticked
' records to status 1 or 2. The Load handler fills every combo and only then sets loader, and each
' filter and search handler checks loader before calling Load_DangKyDoiBuGio. That method binds a
' freshly filtered DataView to grdViewDoiBuGio. The approve, withdraw, tick-all, report and Excel
' actions all read that bound view. dtGiaoVien is shared by LoadComboBox and the unit combo
' handler, which re-filters its DefaultView.
Imports GarviLin.DAL.DataBase
Imports GarviLin.BLL.Business
Imports GarviLin.BLL.Common
Imports GarviLin.Entity
Imports GarviLin.UniLibrary

Public Class frmQuanLyDoiBuGio
    ''' <summary>
    ''' Stays False until the Load handler has filled every combo. Setting combo values during the
    ''' load fires SelectedIndexChanged events, and this flag keeps those events from reloading the
    ''' grid or re-filtering lecturers against half-filled controls.
    ''' </summary>
    Dim loader As Boolean = False
    Private clsPhongHoc As New PhongHoc_BLL
    Private clsGiaoVien As New GiangVien_BLL
    Private dtPhongHoc As New DataTable
    Private dtGiaoVien As New DataTable
    Private Don_vi_su_dung As String = ""
    Private Sub frmQuanLyDoiBuGio_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Call SetQuyenTruyCap(cmdDuyet, cmdHuyDuyet, Nothing, Nothing)
            Dim Dv As New ThamSoHeThong_BLL
            Don_vi_su_dung = Dv.Doc_tham_so("Don_vi_su_dung").ToString

            ' HeKhoaKhoaLop1 is filled before any search, since Load_DangKyDoiBuGio reads its IDs
            ' and its class combo when it builds the filter.
            HeKhoaKhoaLop1.Load_HeKhoaKhoa()

            LoadComboBox()
            Call SetUpDataGridView(grdViewDoiBuGio)

            Call SetQuyenTruyCap(cmdDuyet, Nothing, Nothing, Nothing)

            ' Set last, so the grid stays empty after loading until the user changes a filter or
            ' presses search.
            loader = True
        Catch ex As Exception
            Call Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub
    Private Sub LoadComboBox()

        Try
            Dim Kh As New Khoa_BLL
            Dim dtKhoa As DataTable = Kh.DanhMucKhoa

            ' A user with a unit ID above 0 sees only that unit and only lecturers whose ID_khoa
            ' matches it. An ID of 0 or less shows all units and all lecturers.
            If gobjUser.ID_khoa > 0 Then
                dtKhoa.DefaultView.RowFilter = "ID_khoa = " & gobjUser.ID_khoa.ToString

                FillCombo(cmbID_khoa, dtKhoa.DefaultView, "ID_khoa", "Ten_khoa")
                cmbID_khoa.SelectedValue = gobjUser.ID_khoa

                dtGiaoVien = clsGiaoVien.DanhSachGiangVien(0, 0)
                dtGiaoVien.DefaultView.RowFilter = "ID_khoa = " & gobjUser.ID_khoa.ToString

                FillCombo(cmbID_cb, dtGiaoVien.DefaultView, "ID_cb", "Ho_ten")

            Else

                FillCombo(cmbID_khoa, dtKhoa.DefaultView, "ID_khoa", "Ten_khoa")

                dtGiaoVien = clsGiaoVien.DanhSachGiangVien(0, 0)

                FillCombo(cmbID_cb, dtGiaoVien.DefaultView, "ID_cb", "Ho_ten")

            End If
            Dim Kh1 As New DanhMuc_BLL
            Dim Kh_BLL As New KeHoachLop_BLL
            Dim dt1 As New DataTable
            Call Add_Hocky(cmbHoc_ky)
            dt1 = Kh_BLL.Load_KeHoachNam_List()
            FillCombo(cmbNam_hoc, dt1, "ID_kh", "Nam_hoc")
            ' The school year is built from the server clock, not the local one. A server year Y
            ' gives the text "Y-(Y+1)", which is matched against the Nam_hoc column.
            Dim Nam_hoc_as As String = Year(Kh1.GetDateServer()).ToString & "-" & (Year(Kh1.GetDateServer()) + 1).ToString
            ' The filter runs on a copy, so the table bound to cmbNam_hoc keeps all its rows. If
            ' no year matches, the combo keeps whatever FillCombo selected.
            Dim dt_namhoc As DataTable = dt1.Copy
            dt_namhoc.DefaultView.RowFilter = "Nam_hoc='" & Nam_hoc_as & "'"
            If dt_namhoc.DefaultView.Count > 0 Then
                cmbNam_hoc.SelectedValue = dt_namhoc.DefaultView(0)("ID_kh")
            End If


        Catch ex As Exception
            Call Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try

    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click

        Me.Close()

    End Sub

    Private Sub frmQuanLyDoiBuGio_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Delete Then
            Call HandleCombo_Delkey(Me)
        End If
    End Sub

    Private Sub cmdExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExcel.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Excel_Export()
            Me.Cursor = Cursors.Default
        Catch ex As Exception
        End Try
    End Sub
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDuyet.Click
        Try
            ' EndEdit commits a checkbox the user is still editing, so its tick is visible in the
            ' DataView before the loops read Chon.
            grdViewDoiBuGio.EndEdit()
            Dim dbDoi As New DoiBuGio_BLL
            Dim Dv As DataView = CType(grdViewDoiBuGio.DataSource, DataView)
            Dim chon As Boolean = False
            ' The first pass only checks that at least one row is ticked. With none ticked, the
            ' user gets a message and nothing is written.
            For i As Integer = 0 To Dv.Count - 1
                If CBool(Dv(i).Item("Chon")) Then
                    chon = True
                    Exit For
                End If
            Next
            If Not chon Then
                Call Thongbao("Bạn phải chọn thông tin đổi, bù giờ để duyệt!", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                Exit Sub
            End If
            For i As Integer = 0 To Dv.Count - 1
                If CBool(Dv(i).Item("Chon")) Then
                    ' Each ticked row in the current filtered view is set to status 1. The reason
                    ' is the trimmed text box when it is not blank; otherwise the row's existing
                    ' Ly_do_huy_duyet is passed back unchanged. The user name and the local time
                    ' are recorded with it.
                    dbDoi.Update_DoiBuGio_Duyet_HuyDuyet(CInt(Dv(i).Item("ID_doi_gio")), 1, CStr(IIf(txtLy_do_duyet.Text.Trim = "", Dv(i).Item("Ly_do_huy_duyet").ToString, txtLy_do_duyet.Text.Trim)), gobjUser.UserName, Date.Now)
                End If
            Next
            Call Thongbao("Duyệt thành công!", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
            ' The reload rebinds a new view from the query, which clears all ticks.
            Call Load_DangKyDoiBuGio()
        Catch ex As Exception
            Call Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub cmbID_khoa_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbID_khoa.SelectedIndexChanged
        Try
            If loader Then
                If cmbID_khoa.SelectedIndex >= 0 Then
                    ' Narrows the lecturer combo to the chosen unit. With nothing selected, "1 =
                    ' 1" removes the narrowing and lists every lecturer again.
                    dtGiaoVien.DefaultView.RowFilter = "ID_khoa = " & cmbID_khoa.SelectedValue.ToString
                Else
                    dtGiaoVien.DefaultView.RowFilter = "1 = 1"
                End If

                FillCombo(cmbID_cb, dtGiaoVien.DefaultView, "ID_cb", "Ho_ten")
            End If
        Catch ex As Exception
            Call Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub cmdTim_kiem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdTim_kiem.Click
        Try
            If loader Then
                Call Load_DangKyDoiBuGio()
            End If
        Catch ex As Exception
            Call Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub
    Private Sub Load_DangKyDoiBuGio()
        Try
            Dim ObjBLL As New DoiBuGio_BLL
            Dim dv As New DataView
            ' The semester comes from the combo's text through CInt. Empty or non-numeric text
            ' throws, and the catch below shows the message. The query result is then narrowed
            ' only in memory through RowFilter.
            dv = ObjBLL.Load_DoiBuGio_List_All(CInt(cmbHoc_ky.Text), cmbNam_hoc.Text, HeKhoaKhoaLop1.ID_dt_list).DefaultView
            ' The filter starts from "1 = 1" so each later condition can be appended with " And "
            ' whether or not an earlier one was added.
            Dim Str_filter As String = "1 = 1"

            If HeKhoaKhoaLop1.ID_he > 0 Then
                Str_filter &= " And ID_he = " + HeKhoaKhoaLop1.ID_he.ToString
            End If
            If HeKhoaKhoaLop1.ID_khoa > 0 Then
                Str_filter &= " And ID_khoa = " + HeKhoaKhoaLop1.ID_khoa.ToString
            End If
            If HeKhoaKhoaLop1.Khoa_hoc > 0 Then
                Str_filter &= " And Khoa_hoc = " + HeKhoaKhoaLop1.Khoa_hoc.ToString
            End If
            If HeKhoaKhoaLop1.ID_chuyen_nganh > 0 Then
                Str_filter &= " And ID_chuyen_nganh = " + HeKhoaKhoaLop1.ID_chuyen_nganh.ToString
            End If
            ' The class condition depends on the selector's class combo having a selection, not on
            ' the ID being above 0 as the other selector fields do.
            If HeKhoaKhoaLop1.cmbID_lop.SelectedIndex >= 0 Then
                Str_filter &= " And ID_lop = " + HeKhoaKhoaLop1.ID_lop.ToString
            End If
            If cmbID_cb.SelectedValue > 0 Then
                Str_filter &= " And ID_cb = " & cmbID_cb.SelectedValue.ToString
            End If
            If txtHoc_phan.Text.Trim <> "" Then
                ' Single quotes are doubled so that a course name containing an apostrophe does
                ' not break the filter expression. The text is matched anywhere inside Ten_mon.
                Str_filter &= " And Ten_mon Like '%" + txtHoc_phan.Text.ToString.Replace("'", "''") + "%'"
            End If
            If cmbID_trang_thai_duyet.SelectedIndex >= 0 Then
                If cmbID_trang_thai_duyet.SelectedIndex = 0 Then
                    ' Both branches filter Duyet on the selected index itself; for example, index
                    ' 0 keeps rows where Duyet is 0.
                    Str_filter &= " And Duyet = " + cmbID_trang_thai_duyet.SelectedIndex.ToString
                Else
                    Str_filter &= " And Duyet = " + cmbID_trang_thai_duyet.SelectedIndex.ToString
                End If

            End If
            If cmbID_trang_thai.SelectedIndex >= 0 Then
                ' The status ID is the combo index plus one, so the first entry (index 0) keeps
                ' rows with ID_trang_thai = 1.
                Str_filter &= " And ID_trang_thai = " + (cmbID_trang_thai.SelectedIndex + 1).ToString
            End If
            ' Both bounds compare Tu_ngay with the date part of each picker, written as a quoted
            ' string literal. Both bounds are inclusive.
            Str_filter &= " AND Tu_ngay >= '" & dtpTu_ngay.Value.Date.ToString & "'"
            Str_filter &= " AND Tu_ngay <= '" & dtpDen_ngay.Value.Date.ToString & "'"
            dv.RowFilter = Str_filter
            grdViewDoiBuGio.DataSource = dv
        Catch ex As Exception
            Call Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub
    Private Sub Excel_Export()
        Try
            Dim Exp As New ExportToExcel
            Dim Titles As New ArrayList

            Titles.Add(New Xls_title("A1", "AD1", "DANH SÁCH ĐỔI, BÙI GIỜ " & cmbHoc_ky.Text.ToString & " NĂM HỌC " & cmbNam_hoc.Text.ToString, New Font("Arial", 16, FontStyle.Bold), Color.Black))
            Exp.OfficeXP = False

            ' Exports the grid as it is currently filtered and displayed, starting at row 1,
            ' column 1, in 12-point Times New Roman.
            Exp.ExportFromDataGridViewToExcel(Me.grdViewDoiBuGio, Nothing, 1, 1, "Times New Roman", 12)

        Catch ex As System.Exception
            Call Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the approve handler, but writes status 2 to each ticked row.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHuyDuyet.Click
        Try
            grdViewDoiBuGio.EndEdit()
            Dim dbDoi As New DoiBuGio_BLL
            Dim Dv As DataView = CType(grdViewDoiBuGio.DataSource, DataView)
            Dim chon As Boolean = False
            For i As Integer = 0 To Dv.Count - 1
                If CBool(Dv(i).Item("Chon")) Then
                    chon = True
                    Exit For
                End If
            Next
            If Not chon Then
                Call Thongbao("Bạn phải chọn thông tin đổi, bù giờ để hủy duyệt!", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                Exit Sub
            End If
            For i As Integer = 0 To Dv.Count - 1
                If CBool(Dv(i).Item("Chon")) Then
                    dbDoi.Update_DoiBuGio_Duyet_HuyDuyet(CInt(Dv(i).Item("ID_doi_gio")), 2, CStr(IIf(txtLy_do_duyet.Text.Trim = "", Dv(i).Item("Ly_do_huy_duyet").ToString, txtLy_do_duyet.Text.Trim)), gobjUser.UserName, Date.Now)
                End If
            Next
            Call Thongbao("Hủy duyệt thành công!", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
            Call Load_DangKyDoiBuGio()
        Catch ex As Exception
            Call Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub cmdKeHoachMonTrongKy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdKeHoachMonTrongKy.Click
        Try

            Dim Title As String = "DANH SÁCH ĐĂNG KÝ ĐỔI, BÙ GIỜ"
            Dim tenkhoa As String = ""
            Dim tenhe As String = ""

            ' The report receives the same filtered view bound to the grid, so it shows exactly
            ' the rows on screen.
            Dim Dt As DataView = CType(grdViewDoiBuGio.DataSource, DataView)

            Dim frm As New frmReportView
            frm.ShowDialog("rpDanhSachDoiBuGio", Dt, Title, tenkhoa, tenhe, "", Nothing, "", Nothing, "", Nothing, Nothing)
        Catch ex As Exception
            Call Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub chkAll1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAll1.CheckedChanged
        Try
            Dim Dv As DataView = CType(grdViewDoiBuGio.DataSource, DataView)
            ' Only rows visible under the current filter are ticked or cleared. Rows that the
            ' filter hides keep their Chon value.
            For i As Integer = 0 To Dv.Count - 1
                Dv(i).Item("Chon") = chkAll1.Checked
            Next
        Catch ex As Exception
            Call Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    ''' <summary>
    ''' One handler serves every filter control. Text boxes and date pickers reload on Leave instead
    ''' of on each keystroke. Each reload binds a new view, so ticks not yet approved or withdrawn
    ''' are replaced by what the query returns. The reason box is no filter, so leaving it keeps them.
    ''' </summary>
    Private Sub cmbNam_hoc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbNam_hoc.SelectedIndexChanged, cmbHoc_ky.SelectedIndexChanged, txtHoc_phan.Leave, cmbID_cb.SelectedIndexChanged, cmbID_trang_thai.SelectedIndexChanged, cmbID_trang_thai_duyet.SelectedIndexChanged, dtpTu_ngay.Leave, dtpDen_ngay.Leave
        Try
            If loader Then
                Call Load_DangKyDoiBuGio()
            End If
        Catch ex As Exception
            Call Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub
End Class
