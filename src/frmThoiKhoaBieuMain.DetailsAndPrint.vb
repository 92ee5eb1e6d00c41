' Builds the class and teacher timetable grids from tables whose schedule columns are named
' "day.slot". It also opens the forms and reports that view, rebuild, delete, count and print
' schedules. Most schedule actions work through us_tuan, the form's Scheduling_BLL object for the
' current week. The grid fillers set the fixed row and column counts, bind the data, write header
' text into the fixed cells, and then call Set_WidHei and Allow_merge. The print handlers load the
' semester plan with LoadKeHoachMonToanTruong_TKB, sort it and pass it by report name to
' frmReportView, and they show any error with Thongbao.
Imports GarviLin.BLL.Business
Imports C1.Win.C1FlexGrid

Partial Public Class frmThoiKhoaBieuMain
    Inherits System.Windows.Forms.Form

#Region " Link detail to FORM START "
    ''' <summary>
    ''' Fills fgLop with three header rows and one label column. Grid row i shows dt row i minus 3,
    ''' so grid row 3 is dt row 0. Each schedule column gets the day, the shift and the period group
    ''' in header rows 0 to 2.
    ''' </summary>
    Private Sub show_lop_old(ByVal dt As DataTable)
        rptType = EnumNConst.REPORT_TYPE.THEO_LOP
        ' The fixed counts are set before binding because the loops below offset every row and
        ' column index by them.
        Me.fgLop.Rows.Fixed = 3
        Me.fgLop.Cols.Fixed = 1
        Me.fgLop.DataSource = dt.DefaultView
        With Me.fgLop
            .Cols("STT").Visible = False
            .Cols("Ten_lop").Visible = False
            Dim i As Integer
            For i = .Rows.Fixed To .Rows.Count - 1
                .Item(i, 0) = dt.Rows(i - .Rows.Fixed)("Ten_lop").ToString
            Next i
            ' Table column i lands in grid column Cols.Fixed + i, so with one fixed column, table
            ' column 2 goes to grid column 3. For a name such as "2.5", s(0) = "2" goes to
            ' Get_Thu, and s(1) = "5" goes to both Get_Ca and Get_Nhom_tiet.
            For i = 2 To dt.Columns.Count - 1
                Dim s() As String = dt.Columns(i).ColumnName.Split(New Char() {"."c})
                ' Columns whose names have no dot keep whatever header the binding gave them.
                If s.Length < 2 Then Continue For
                .Item(0, .Cols.Fixed + i) = fonction.Get_Thu(s(0))
                .Item(1, .Cols.Fixed + i) = fonction.Get_Ca(s(1))
                .Item(2, .Cols.Fixed + i) = fonction.Get_Nhom_tiet(s(1))
            Next i
            ' The same caption fills every header row of the label column. Allow_merge runs only
            ' after all header text is written, so it sees the final captions.
            .Item(0, 0) = "Tên Lớp"
            .Item(1, 0) = "Tên Lớp"
            .Item(2, 0) = "Tên Lớp"
        End With
        Set_WidHei(fgLop)
        Allow_merge(fgLop)
    End Sub

    ''' <summary>
    ''' Fills fgLop with two header rows and two label columns, class name and Ca_hoc. Rows come
    ''' from the DataView, so they follow its sort and filter rather than the table's stored order.
    ''' </summary>
    Private Sub show_lop_new(ByVal dv As DataView)
        rptType = EnumNConst.REPORT_TYPE.THEO_LOP
        Me.fgLop.Rows.Fixed = 2
        Me.fgLop.Cols.Fixed = 2

        Me.fgLop.Styles.Fixed.WordWrap = True
        Me.fgLop.DataSource = dv

        With Me.fgLop
            ' Each named column must exist in the view's table, because a missing name leaves
            ' nothing to set Visible on.
            .Cols("ID_he").Visible = False
            .Cols("ID_khoa").Visible = False
            .Cols("Khoa_hoc").Visible = False
            .Cols("ID_chuyen_nganh").Visible = False
            .Cols("ID_lop").Visible = False
            .Cols("ID_lop_gep").Visible = False
            .Cols("ID_ca_hoc").Visible = False

            .Cols("STT").Visible = False
            .Cols("Ten_lop").Visible = False
            .Cols("Ca_hoc").Visible = False

            .Cols("Ten_lop").Width = 150
            .Cols("Ca_hoc").Width = 30

            For i As Integer = .Rows.Fixed To .Rows.Count - 1
                ' dv.Item(i - 2) reads the view's i-th visible row, so the grid row order matches
                ' the view.
                .Item(i, 0) = dv.Item(i - .Rows.Fixed)("Ten_lop").ToString
                .Item(i, 1) = dv.Item(i - .Rows.Fixed)("Ca_hoc").ToString
            Next i

            ' Headers start at table column 8, which lands in grid column 10 because there are two
            ' fixed columns. Only the day and the period group are written, since this layout has
            ' just two header rows.
            For i As Integer = 8 To dv.Table.Columns.Count - 1
                Dim s() As String = dv.Table.Columns(i).ColumnName.Split(New Char() {"."c})
                If s.Length < 2 Then Continue For

                .Item(0, .Cols.Fixed + i) = fonction.Get_Thu(s(0))
                .Item(1, .Cols.Fixed + i) = fonction.Get_Nhom_tiet(s(1))
            Next i
            .Item(0, 0) = "Tên Lớp"
            .Item(1, 0) = "Tên Lớp"

            .Item(0, 1) = "Ca học"
            .Item(1, 1) = "Ca học"
        End With
        Set_WidHei(fgLop)
        Allow_merge(fgLop)
    End Sub
#End Region

#Region " Link detail to FORM GV "
    ''' <summary>
    ''' Teacher version of show_lop_old, with three header rows and one name column. ID_bm is also
    ''' hidden, and wrapping is turned on for the header cells.
    ''' </summary>
    Private Sub show_giaovien(ByVal dt As DataTable)
        rptType = EnumNConst.REPORT_TYPE.THEO_GIAOVIEN
        Me.fgGiaoVien.Rows.Fixed = 3
        Me.fgGiaoVien.Cols.Fixed = 1
        Me.fgGiaoVien.DataSource = dt.DefaultView
        With Me.fgGiaoVien
            .Cols("STT").Visible = False
            .Cols("Ten_giaovien").Visible = False
            .Cols("ID_bm").Visible = False
            Me.fgGiaoVien.Styles.Fixed.WordWrap = True
            Dim i As Integer
            For i = .Rows.Fixed To .Rows.Count - 1
                .Item(i, 0) = dt.Rows(i - .Rows.Fixed)("Ten_giaovien").ToString
            Next i
            ' Mapping as in show_lop_old: table column i goes to grid column i + 1, and a
            ' "day.slot" name fills three header rows.
            For i = 2 To dt.Columns.Count - 1
                Dim s() As String = dt.Columns(i).ColumnName.Split(New Char() {"."c})
                If s.Length < 2 Then Continue For
                .Item(0, .Cols.Fixed + i) = fonction.Get_Thu(s(0))
                .Item(1, .Cols.Fixed + i) = fonction.Get_Ca(s(1))
                .Item(2, .Cols.Fixed + i) = fonction.Get_Nhom_tiet(s(1))
            Next i
            .Item(0, 0) = "Giáo viên"
            .Item(1, 0) = "Giáo viên"
            .Item(2, 0) = "Giáo viên"
        End With
        Set_WidHei(fgGiaoVien)
        Allow_merge(fgGiaoVien)
    End Sub
#End Region

#Region " Laod Lich Lop "
    ''' <summary>
    ''' Returns False if no week is loaded. Otherwise it opens frmLich_lop as a non-modal MDI child
    ''' and returns True at once, without waiting for any edits.
    ''' </summary>
    Private Function Lich_lop() As Boolean
        If us_tuan Is Nothing Then Return False
        Try
            ' Hoc_ky must hold a number or CType throws. us_tuan_truoc receives tuan_no and tuan_thu each
            ' reduced by one.
            Dim us_tuan_truoc As Scheduling_BLL = New Scheduling_BLL(tuan_no - 1, CType(Hoc_ky, Integer), Nam_hoc, tuan_thu - 1, mdlCommon.gobjUser.ID_khoa)

            Dim ID_lop As Integer = 0
            ' Indexes 0 and 1 are header rows in the two-row layout. Any selection below 2,
            ' including -1 when nothing is selected, leaves ID_lop at 0.
            If fgLop.RowSel - 2 >= 0 Then ID_lop = fgLop.Item(fgLop.RowSel, "ID_lop")
            Dim frm As New frmLich_lop(us_tuan, us_tuan_truoc, ID_lop, cmbTuan.SelectedValue, cmbTuan.Text, cmbHoc_ky.SelectedIndex + 1, cmbNam_hoc.Text)
            ' The class list gets a leading "0," and a trailing comma, so a list "5,7" becomes
            ' "0,5,7,".
            frm.mID_lops = "0," & HeKhoaKhoaLop1.ID_lop_list & ","
            frm.mID_kh_tuan = tuan_no
            frm.mHoc_ky = Hoc_ky
            frm.mNam_hoc = Nam_hoc
            frm.mID_kh = mID_KH
            frm.mtuan_thu = tuan_thu
            ' Because the form is shown with Show rather than ShowDialog, this method cannot
            ' report whether the user changed anything.
            frm.MdiParent = My.Forms.frmMain
            frm.Show()
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

#Region " Laod Lich GV "
    ''' <summary>
    ''' RowSel - 3 turns the grid row into a zero-based data row under the three header rows of
    ''' show_giaovien, so grid row 3 becomes 0. It returns frm.Changed after the modal dialog
    ''' closes.
    ''' </summary>
    Private Function Lich_gv() As Boolean
        If us_tuan Is Nothing Then Return False
        Try
            Dim frm As frmLich_gv = New frmLich_gv(us_tuan, fgGiaoVien.RowSel - 3, cmbTuan.Text)
            frm.ShowDialog()
            Return frm.Changed
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

#Region " Laod Lich Phong "
    Private Function Lich_phong() As Boolean
        If us_tuan Is Nothing Then Return False
        Try
            ' Same row conversion for fgPhong, which assumes three header rows. It returns whether
            ' the room dialog made changes.
            Dim frm As frmLich_phong = New frmLich_phong(us_tuan, fgPhong.RowSel - 3, cmbTuan.Text)
            frm.ShowDialog()
            Return frm.Changed
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

#Region " Huy_lich "
    ''' <summary>
    ''' Clears the current week's schedule through us_tuan, then redraws the event list and the
    ''' unscheduled count. The redraw must come after Huy_lich so that it reflects the cleared
    ''' state.
    ''' </summary>
    Private Sub Huy_lich()
        If us_tuan Is Nothing Then Return
        Try
            us_tuan.Huy_lich()
            show_sukien(us_tuan.List_su_kien.DefaultView)
            Update_SK_chua_xep_lich()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region

#Region " Xoa nhieu tuan "
    ''' <summary>
    ''' Requires us_tuan to be set. Deletes weeks Tu_tuan through Den_tuan inclusive, and nothing
    ''' happens when Tu_tuan &gt; Den_tuan. If one week fails, the loop stops, and the weeks before
    ''' it stay deleted.
    ''' </summary>
    Private Sub Xoa_nhieu_tuan(ByVal ID_kh As Integer, ByVal Tu_tuan As Integer, ByVal Den_tuan As Integer, ByVal dsID_lop As String)
        Try
            For i As Integer = Tu_tuan To Den_tuan
                us_tuan.DeleteDB_List(ID_kh, i, dsID_lop)
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Requires us_tuan. Shows per-class period counts for the loaded week in a modal dialog.
    ''' </summary>
    Private Sub Thongke_lop()
        Dim dt As DataTable = us_tuan.Thongke_Sotiet_lop()
        Dim _f As New frmThoiKhoaBieuThongKeLop(dt)
        _f.ShowDialog()
    End Sub

#Region " cmdChuyenTKB_Click "
    ''' <summary>
    ''' Needs a selected week. The zero-based SelectedIndex is passed as the starting week. After
    ''' OK, it rebuilds each week in the chosen range for the classes picked in the dialog.
    ''' </summary>
    Private Sub cmdChuyenTKB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChuyenTKB.Click
        If Me.cmbTuan.SelectedValue Is Nothing Then Exit Sub
        Dim frm As New frmTKB_Chuyen
        frm.ShowDialog(mID_KH, Me.cmbHoc_ky.SelectedIndex + 1, Me.cmbNam_hoc.Text, Me.cmbTuan.SelectedIndex)
        If frm.OK_click Then
            Me.Cursor = Cursors.WaitCursor
            ' CInt throws if a week combo has no convertible value.
            Dim tu_tuan As Integer = CInt(frm.cmbTu_tuan.SelectedValue)
            Dim den_tuan As Integer = CInt(frm.cmbDen_tuan.SelectedValue)
            TKB_sapxep_auto(Me.ID_tuan_full, tu_tuan, den_tuan, frm.dsID_lop)
            Me.Cursor = Cursors.Default
            Thongbao("Đã sắp xếp xong TKB các tuần !!!", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End If
    End Sub
#End Region

#Region " cmdXemLichGV_Click "
    Private Sub cmdXemLichGV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdXemLichGV.Click
        Try
            Dim f As frmThoiKhoaBieuGiaoVienHocKy = New frmThoiKhoaBieuGiaoVienHocKy
            f.ShowDialog(mID_KH, Me.cmbHoc_ky.SelectedIndex + 1, Me.cmbNam_hoc.Text, 0, "")

        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub
#End Region

#Region "Thoi khoa bieu lop hoc ky"
    ''' <summary>
    ''' Passes the form's Hoc_ky and Nam_hoc fields, not the current combo text.
    ''' </summary>
    Private Sub cmdInTKB_lop_KH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInTKB_lop_KH.Click
        Dim f As frmThoiKhoaBieuInLopHocKy = New frmThoiKhoaBieuInLopHocKy
        f.ShowDialog(mID_KH, Hoc_ky, Nam_hoc)
    End Sub
#End Region

#Region "Lich day cua giao vien du kien"
    Private Sub cmdThongKeHocKy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try

        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub
#End Region

#Region "Thong ke gio giang cua giao vien du kien"
    Private Sub cmdThongKeGioGiangTheoTuan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdThongKeGioGiangTheoTuan.Click
        Try
            Dim f As frmThongKeGioGiangGiaoVienTuan = New frmThongKeGioGiangGiaoVienTuan

            f.ShowDialog(mID_KH, Me.cmbHoc_ky.SelectedIndex + 1, Me.cmbNam_hoc.Text, 0, "")

        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub
#End Region

#Region " cmdTKB_GiaoVien_Click "
    Private Sub cmdTKB_GiaoVien_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTKB_GiaoVien.Click
        Try
            ' Printing only works from the teacher tab, and any other tab stops with a message.
            If TabControl1.SelectedTab.Name <> "TabGiaoVien" Then
                Thongbao("Bạn phải chọn tab Thời khóa biểu Giáo viên để in!", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                Exit Sub
            End If

            Dim dv As New DataView
            dv = LoadKeHoachMonToanTruong_TKB(Me.cmbHoc_ky.Text, Me.cmbNam_hoc.Text)
            ' Sorts by class, week range, subject, stage, day and starting period. Setting Sort
            ' throws if any of these columns is missing from the view.
            dv.Sort = "Ten_lop,Tu_tuan, Den_tuan, Ten_mon, giai_doan, Thu, Tu_tiet"


            Dim Title, SubTitle As String

            Title = "KẾ HOẠCH TỔNG THỂ GIẢNG VIÊN"
            SubTitle = "HỌC KỲ " & Me.cmbHoc_ky.Text & " - NĂM HỌC " & Me.cmbNam_hoc.Text
            Dim f As New frmReportView
            ' The report name picks the layout, and the remaining slots are passed empty or
            ' Nothing.
            f.ShowDialog("RpKeHoachGiangVienTrongKy", dv, Title, SubTitle, "", "", Nothing, "", Nothing, "", Nothing, Nothing)


        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub
#End Region

#Region "Thoi khoa bieu theo tuan GV"
    ''' <summary>
    ''' Requires us_tuan. Shows per-teacher period counts for the loaded week in a modal dialog.
    ''' </summary>
    Private Sub Thongke_gv()

        Dim dt As DataTable = us_tuan.Thongke_Sotiet_giaovien()
        Dim _f As New frmThoiKhoaBieuThongKeGiaoVien(dt)
        _f.ShowDialog()

    End Sub
#End Region

#Region " cmdTKB_Lop_Click "
    Private Sub cmdTKB_Lop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTKB_Lop.Click
        Try
            ' Both the class tab and a selected class are required before the plan is loaded and
            ' printed.
            If TabControl1.SelectedTab.Name <> "TabLop" Then
                Thongbao("Bạn phải chọn tab Thời khóa biểu lớp để in!", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                Exit Sub
            End If
            If Me.HeKhoaKhoaLop1.cmbID_lop.SelectedIndex < 0 Then
                Thongbao("Bạn phải chọn đến lớp để in", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                Exit Sub
            End If

            Dim dv As DataView
            dv = LoadKeHoachMonToanTruong_TKB(Me.cmbHoc_ky.Text, Me.cmbNam_hoc.Text)
            dv.Sort = "Ten_lop,Tu_tuan, Den_tuan, Ten_mon, giai_doan, Thu, Tu_tiet"

            Dim Title, SubTitle As String

            Title = "KẾ HOẠCH CHI TIẾT MÔN THEO LỚP"
            SubTitle = "HỌC KỲ " & Me.cmbHoc_ky.Text & " - NĂM HỌC " & Me.cmbNam_hoc.Text
            Dim f As New frmReportView
            f.ShowDialog("KeHoachChiTietMon_Lop", dv, Title, SubTitle, "", "", Nothing, "", Nothing, "", Nothing, Nothing)
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub
#End Region

#Region " cmdTKB_PhongHoc_Click "
    Private Sub cmdTKB_PhongHoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' Same checks as the class print, but on the room tab and the room combo.
            If TabControl1.SelectedTab.Name <> "TabPhong" Then
                Thongbao("Bạn phải chọn tab Thời khóa phòng học để in!", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                Exit Sub
            End If
            If Me.cmbPhongHoc.SelectedIndex < 0 Then
                Thongbao("Bạn phải chọn đến Phòng học để in", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                Exit Sub
            End If

            Dim dv As DataView
            dv = LoadKeHoachMonToanTruong_TKB(Me.cmbHoc_ky.Text, Me.cmbNam_hoc.Text)
            dv.Sort = "Ten_lop,Tu_tuan, Den_tuan, Ten_mon, giai_doan, Thu, Tu_tiet"

            Dim Title, SubTitle As String

            Title = "KẾ HOẠCH CHI TIẾT PHÒNG "
            SubTitle = "HỌC KỲ " & Me.cmbHoc_ky.Text & " - NĂM HỌC " & Me.cmbNam_hoc.Text
            Dim f As New frmReportView
            f.ShowDialog("KeHoachChiTietPhongHocHocKy", dv, Title, SubTitle, "", "", Nothing, "", Nothing, "", Nothing, Nothing)
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub
#End Region

    Private Sub cmdXoaTKBLopGhep_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs)
        Try
            Dim frm As New frmLopGepList
            ' Week values are one-based and ID_tuan_full is zero-based, so SelectedValue 3 reads
            ' ID_tuan_full(2). This also overwrites the form's tuan_no, which Lich_lop later
            ' reads.
            tuan_no = Me.ID_tuan_full(Me.cmbTuan.SelectedValue - 1)
            frm.mID_kh_tuan = tuan_no
            frm.ShowDialog(Me.cmbHoc_ky.SelectedIndex + 1, cmbNam_hoc.Text)
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

End Class
