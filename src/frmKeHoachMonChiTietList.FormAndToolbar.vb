' Drives the list form for the subject plan: it fills the filter combo boxes, reads system
' parameters and sets toolbar visibility when the form loads, then reloads or refilters the plan
' grid whenever the term, year, class selector or a filter control changes. The combo handler
' stores mID_kh, mHoc_ky and mNam_hoc, and later toolbar actions read those fields. The
' class-selector handler stores mdsID_lops, which the add-subject action reads. Toolbar actions
' that change data go through KeHoachMon_BLL or child dialogs and then call
' LoadKeHoachMonToanTruong to refresh. Several dialogs and exports receive the grid's current
' DataView, so they work on the rows the filters leave visible.
Imports GarviLin.BLL.Business
Imports GarviLin.Entity
Imports GarviLin.Client

Partial Public Class frmKeHoachMonChiTietList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the lookup combos and then puts the year, hour-type and session combos on their first
    ''' item; any failure is shown in a message and the rest of the filling is skipped.
    ''' </summary>
    Private Sub LoadComboBox()
        Try

            Dim clsBoMon As New BoMon_BLL
            Dim dtBoMon As DataTable = clsBoMon.DanhMucBoMon(0)

            FillCombo(cmbID_bm, dtBoMon, "ID_bm", "Bo_mon")

            Dim clsDanhMuc As New DanhMuc_BLL
            Dim dt_ToaNha As DataTable = clsDanhMuc.DanhMuc_Load("Select ID_nha, Ten_nha from tkbToaNha")
            FillCombo(cmbToa_nha, dt_ToaNha, "ID_nha", "Ten_nha")

            Dim clsKhLopNam As New KeHoachLop_BLL
            Dim mdtKeHoachNam As New DataTable

            Add_Hocky(cmbHoc_ky)

            mdtKeHoachNam = clsKhLopNam.Load_KeHoachNam_List
            FillCombo(cmbNam_hoc, mdtKeHoachNam, "ID_kh", "Nam_hoc")
            ' Setting SelectedIndex raises SelectedIndexChanged when the index actually changes,
            ' which runs cmbHoc_ky_SelectedIndexChanged and can load the plan for the first year
            ' while the form is still loading.
            If cmbNam_hoc.Items.Count > 0 Then cmbNam_hoc.SelectedIndex = 0

            ' These assignments are not guarded by an item count; an empty combo throws here, and
            ' the Catch reports it.
            cmbLoai_gio.SelectedIndex = 0
            cmbCa_hoc.SelectedIndex = 0

        Catch ex As Exception
            Thongbao(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Only the Delete key is handled, and the whole form is passed on.
    ''' </summary>
    Private Sub frmKeHoachMonChiTietList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Delete Then
            HandleCombo_Delkey(Me)
        End If
    End Sub

    ''' <summary>
    ''' Load order matters: permissions and parameters are read first, then the lookup tables, then
    ''' the combos and grid setup; loader is set to True last so the class-selector handler ignores
    ''' selection events raised during loading.
    ''' </summary>
    Private Sub frmKeHoachMonChiTiet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim clsThongSo As New GarviLin.BLL.Business.ThamSoHeThong_BLL

        SetQuyenTruyCap(cmdSave, cmdAdd, Nothing, cmdDelete_KeHoach)
        SetQuyenTruyCap(Nothing, Nothing, Nothing, cmdDelete_SK_KeHoach)
        ' Scans every permission entry: only ID_quyen 724 with a non-zero Them enables
        ' cmdMoKhoaKeHoach; otherwise the button keeps its designer state.
        For i As Integer = 0 To gobjUser.Quyen.Count - 1
            If CType(gobjUser.Quyen(i), Entity.Quyen).ID_quyen = 724 Then
                If gobjUser.Quyen(i).Them <> 0 Then
                    cmdMoKhoaKeHoach.Enabled = True
                End If
            End If
        Next

        ' These values are kept in fields that the save check and other handlers compare against,
        ' such as Don_vi_su_dung.
        Don_vi_su_dung = clsThongSo.Doc_tham_so("Don_vi_su_dung").ToString
        Tu_ngay_khong_sinh_tu_dong_theo_tuan = clsThongSo.Doc_tham_so("Tu_ngay_khong_sinh_tu_dong_theo_tuan").ToString
        So_tiet_xep_tkb_mot_ngay = clsThongSo.Doc_tham_so("So_tiet_xep_tkb_mot_ngay")
        So_tiet_tuan_mac_dinh = clsThongSo.Doc_tham_so("So_tiet_tuan_mac_dinh")
        Thu_ket_thuc = clsThongSo.Doc_tham_so("Thu_ket_thuc")
        Thu_bat_dau = clsThongSo.Doc_tham_so("Thu_bat_dau")

        ' Only when the unit parameter equals "CDCNQP" are the session/exam update controls and
        ' the room-plan view button shown; every other value hides them.
        If Don_vi_su_dung = "CDCNQP" Then

            cmdCapNhatCaHoc.Visible = True
            cmdCapNhatCaThi.Visible = True
            lblCapNhatCaHoc.Visible = True
            cmbCa_hoc_cap_nhat.Visible = True

            cmdXemKeHoachPhongHoc.Visible = True
        Else
            cmdCapNhatCaHoc.Visible = False
            cmdCapNhatCaThi.Visible = False
            lblCapNhatCaHoc.Visible = False
            cmbCa_hoc_cap_nhat.Visible = False

            cmdXemKeHoachPhongHoc.Visible = False
        End If



        HeKhoaKhoaLop1.Load_HeKhoaKhoa()

        clsPhongHoc = New PhongHoc_BLL
        dtPhongHoc = clsPhongHoc.DanhSachPhongHocList()
        'Bổ sung giáo viên thỉnh giảng
        dtGiaoVien = clsGiangVien.DanhSachGiaoVien_GanKeHoachMon()
        LoadComboBox()
        SetUpDataGridView(grdViewKHMon)
        SetUpDataGridView(grdViewKHMonChuyenDe)
        SetUpDataGridView(grdViewKHThiPhong)

        FormatGridview_KeHoach(grdViewKHMon, False)
        FormatGridview_KeHoach_ChuyenDe(grdViewKHMonChuyenDe, False)
        FormatGridview_KeHoach_Thi_Phong(grdViewKHThiPhong, False)

        SetUpDataGridView(grdExport_Excel)
        SetUpComboBoxColumns(grdViewKHMon, grdViewKHMonChuyenDe, grdViewKHThiPhong, grdExport_Excel)
        loader = True
    End Sub

    Private Sub frmKeHoachMonChiTiet_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Paints a vertical (90 degree) gradient from gBgColor1 to gBgColor2 across the whole
        ' form, and disposes the brush after each paint.
        Dim myBrush As Brush = New System.Drawing.Drawing2D.LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height), gBgColor1, gBgColor2, 90)
        e.Graphics.FillRectangle(myBrush, 0, 0, Me.Width, Me.Height)
        myBrush.Dispose()
    End Sub

    ''' <summary>
    ''' Runs only once the selector has a class list and loading has finished; it refilters the grid
    ''' and then replaces mdsID_lops with a query string built from the non-zero selector values.
    ''' </summary>
    Private Sub HeKhoaKhoaLop_select() Handles HeKhoaKhoaLop1.HeKhoaKhoaChuyenNganhLop_Selected_
        If HeKhoaKhoaLop1.ID_lop_list Is Nothing = False Then
            If loader = True Then
                FillterKeHoachMonToan()

                mdsID_lops = HeKhoaKhoaLop1.ID_lop_list

                If HeKhoaKhoaLop1.ID_lop_list Is Nothing = False Then

                    ' Each selector with a value above 0 adds one AND condition. For example, he=2
                    ' and khoa=5 with the others at 0 give "select distinct ID_lop from svLop l
                    ' where ra_truong=0 And l.ID_he=2 And l.ID_khoa=5".
                    Dim mdkTimLop As String = "where ra_truong=0"
                    If HeKhoaKhoaLop1.cmbID_he.SelectedValue > 0 Then
                        mdkTimLop += " And l.ID_he=" & HeKhoaKhoaLop1.cmbID_he.SelectedValue
                    End If
                    If HeKhoaKhoaLop1.cmbID_khoa.SelectedValue > 0 Then
                        mdkTimLop += " And l.ID_khoa=" & HeKhoaKhoaLop1.cmbID_khoa.SelectedValue
                    End If
                    If HeKhoaKhoaLop1.cmbKhoa_hoc.SelectedValue > 0 Then
                        mdkTimLop += " And l.Khoa_hoc=" & HeKhoaKhoaLop1.cmbKhoa_hoc.SelectedValue
                    End If
                    If HeKhoaKhoaLop1.cmbID_chuyen_nganh.SelectedValue > 0 Then
                        mdkTimLop += " And l.ID_chuyen_nganh=" & HeKhoaKhoaLop1.cmbID_chuyen_nganh.SelectedValue
                    End If
                    If HeKhoaKhoaLop1.cmbID_lop.SelectedValue > 0 Then
                        mdkTimLop += " And l.ID_lop=" & HeKhoaKhoaLop1.cmbID_lop.SelectedValue
                    End If

                    mdsID_lops = "select distinct ID_lop from svLop l " + mdkTimLop
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs only after a Yes/No confirmation; the term passed is the combo index plus one, so the
    ''' first item is term 1.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAdd.Click
        If Thongbao("Bạn có chắc chắn muốn tạo kế hoạch môn hay không?", MsgBoxStyle.Critical + MsgBoxStyle.YesNo, _
           "Thông báo") = MsgBoxResult.Yes Then
            TaoKeHoachMon(cmbHoc_ky.SelectedIndex + 1, cmbNam_hoc.Text, HeKhoaKhoaLop1.ID_lop_list)
        End If
    End Sub

    ''' <summary>
    ''' Moves focus away from the grid and ends the edit first, so a cell still being edited is
    ''' committed before rows are checked.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSave.Click
        cmbHoc_ky.Focus()
        grdViewKHMon.EndEdit()
        Dim isViPhamLichThi As Boolean = False

        Dim dv As DataView = CType(grdViewKHMon.DataSource, DataView)
        Dim dt As DataTable = CType(dv.Table, DataTable)

        Dim isCheck As Boolean = False

        ' At least one row in the current view must have Chon ticked; otherwise nothing is saved
        ' and the user is told to select rows first.
        For i_ As Integer = 0 To dv.Count - 1
            If CBool(dv(i_).Item("Chon")) = True Then
                isCheck = True
                Exit For
            End If
        Next

        If isCheck Then
            ' The teacher and room clash check runs only for the "CDKTVDHT" unit; every other unit
            ' saves directly.
            If Don_vi_su_dung = "CDKTVDHT" Then

                Dim strMsg As String = ""
                For i As Integer = 0 To dv.Count - 1
                    If CBool(dv.Item(i).Item("Chon")) = True Then
                        ' Each ticked row in the filtered view is compared with every row of the
                        ' underlying table, including rows the filters hide. The row matching its
                        ' own ID_kh_mon is skipped. For example, ticked ID_cb=5, Tu_tuan=3,
                        ' Ca_hoc=1 against another row with ID_cb=5, weeks 1 to 4 and Ca_hoc=1 is
                        ' reported, because 3 falls within 1 to 4.
                        For index_ As Integer = 0 To dt.Rows.Count - 1
                            If dv(i).Item("ID_cb") > 0 And dv(i).Item("ID_cb") = dt.Rows(index_).Item("ID_cb") And _
                            dv(i).Item("ID_kh_mon") <> dt.Rows(index_).Item("ID_kh_mon") And _
                            dv(i).Item("Tu_tuan") >= dt.Rows(index_).Item("Tu_tuan") And _
                            dv(i).Item("Tu_tuan") <= dt.Rows(index_).Item("Den_tuan") And _
                            dv(i).Item("Ca_hoc") >= 0 And _
                            dv(i).Item("Ca_hoc") = dt.Rows(index_).Item("Ca_hoc") Then
                                strMsg += "Trùng kế hoạch giáo viên: " + dt.Rows(index_).Item("Ho_ten").ToString + _
                                   " - Tên môn:" + dt.Rows(index_).Item("Ten_mon").ToString + _
                                   " - Tên lớp: " + dt.Rows(index_).Item("Ten_lop").ToString + " trùng kế hoạch!"
                            End If
                        Next
                        ' Same test as above, keyed on ID_phong instead of ID_cb, so a room used
                        ' twice in the same session and week range is reported.
                        For index_ As Integer = 0 To dt.Rows.Count - 1
                            If dv(i).Item("ID_phong") > 0 And dv(i).Item("ID_phong") = dt.Rows(index_).Item("ID_phong") And _
                            dv(i).Item("ID_kh_mon") <> dt.Rows(index_).Item("ID_kh_mon") And _
                            dv(i).Item("Tu_tuan") >= dt.Rows(index_).Item("Tu_tuan") And _
                            dv(i).Item("Tu_tuan") <= dt.Rows(index_).Item("Den_tuan") And _
                             dv(i).Item("Ca_hoc") >= 0 And _
                            dv(i).Item("Ca_hoc") = dt.Rows(index_).Item("Ca_hoc") Then
                                strMsg += "Trùng kế hoạch phòng: " + dt.Rows(index_).Item("Ten_phong").ToString + _
                                    " - Tên môn:" + dt.Rows(index_).Item("Ten_mon").ToString + _
                                    " - Tên lớp: " + dt.Rows(index_).Item("Ten_lop").ToString + " trùng kế hoạch!"
                            End If
                        Next


                    End If
                Next
                ' Clash messages only warn: answering Yes saves anyway, while No leaves the data
                ' unsaved with no further message.
                If strMsg <> "" Then
                    If Thongbao(strMsg + " bạn có muốn tiếp tục lưu hay không?", MsgBoxStyle.Critical + MsgBoxStyle.YesNo, _
               "Thông báo") = MsgBoxResult.Yes Then
                        ' Saving stops here if LuuKeHoachMon reports failure, so no reload or
                        ' success message follows.
                        If Not LuuKeHoachMon() Then Exit Sub
                        LoadKeHoachMonToanTruong(mHoc_ky, mNam_hoc)
                        Thongbao("Lưu kế hoạch thành công")
                    End If

                Else
                    If Not LuuKeHoachMon() Then Exit Sub
                    LoadKeHoachMonToanTruong(mHoc_ky, mNam_hoc)
                    Thongbao("Lưu kế hoạch thành công")
                End If
            Else
                If Not LuuKeHoachMon() Then Exit Sub
                LoadKeHoachMonToanTruong(mHoc_ky, mNam_hoc)
                Thongbao("Lưu kế hoạch thành công")
            End If
        Else
            Thongbao("Bạn phải chọn kế hoạch môn cần chỉnh sửa trước khi lưu!")
        End If

    End Sub

    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    ''' <summary>
    ''' Selecting the button commits any pending grid edit before the current view is handed to the
    ''' merge dialog.
    ''' </summary>
    Private Sub cmdGopLop_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdGopLop.Click
        cmdGopLop.Select()
        grdViewKHMon.EndEdit()

        Dim frm As New frmTKB_GhepLop
        frm.dvKHMon = CType(grdViewKHMon.DataSource, DataView)
        frm.mID_kh = mID_kh
        frm.mHoc_ky = cmbHoc_ky.SelectedIndex + 1
        frm.mNam_hoc = cmbNam_hoc.Text

        frm.ShowDialog()
        ' Reloads only if the dialog sets OK. The shared combo handler then runs in every case,
        ' which reloads the plan again and refreshes the break and week views.
        If frm.OK = True Then
            LoadKeHoachMonToanTruong(cmbHoc_ky.SelectedIndex + 1, cmbNam_hoc.Text)
        End If
        cmbHoc_ky_SelectedIndexChanged(sender, e)

    End Sub

    Private Sub cmdThemMonHoc_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdThemMonHoc.Click
        Try
            Try
                ' Every selector value must be positive and a term and year must be chosen;
                ' otherwise only a message is shown.
                If HeKhoaKhoaLop1.ID_he > 0 And HeKhoaKhoaLop1.ID_khoa > 0 And HeKhoaKhoaLop1.Khoa_hoc > 0 And _
               HeKhoaKhoaLop1.ID_chuyen_nganh > 0 And cmbHoc_ky.Text <> "" And cmbNam_hoc.SelectedValue > 0 Then

                    ' Lop_BLL is built from mdsID_lops, the query string set by the class-selector
                    ' handler. ID_dt comes from the first returned class, or 0 when none is
                    ' returned.
                    Dim mCs_lop As New Lop_BLL(mdsID_lops)
                    mdtLop = mCs_lop.Danh_sach_lop_dang_hoc
                    Dim mID_dt As Integer = 0
                    If mdtLop.Rows.Count > 0 Then
                        mID_dt = CInt(mdtLop.Rows(0).Item("ID_dt"))
                    End If

                    Dim fKHMMChonMon As New frmKeHoachMonChiTietChonMon
                    fKHMMChonMon.ShowDialog(clsKHMon, mID_dt, mHoc_ky, mNam_hoc)
                    ' New subjects are added only when the dialog sets OK, and only with the rows
                    ' it returns in dtKHMon.
                    If fKHMMChonMon.OK = True Then
                        Dim dtKHMon As DataTable = fKHMMChonMon.dtKHMon
                        ThemKeHoachMon(mHoc_ky, mNam_hoc, HeKhoaKhoaLop1.ID_lop_list, dtKHMon, False)
                    End If

                Else
                    Thongbao("Bạn phải chọn hệ, khoa, khóa học, chuyên ngành, học kỳ, năm học để tạo kế hoạch lớp - môn học !")
                End If
            Catch ex As Exception
                Thongbao(ex.Message)
            End Try
        Catch ex As Exception
            Thongbao(ex.Message)
        End Try

    End Sub


    Private Sub cmdGopLopList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdGopLopList.Click
        Dim frm As New frmLopGepList
        frm.ShowDialog(cmbHoc_ky.SelectedIndex + 1, cmbNam_hoc.Text)
    End Sub

    ''' <summary>
    ''' Focus moves to a combo so pending grid edits are committed; the reload and success message
    ''' run only if the split returns True.
    ''' </summary>
    Private Sub cmdTachLopThucHanh_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdTachLopThucHanh.Click
        cmbNam_hoc.Focus()
        If Not ThemNhomThucHanh() Then Exit Sub
        LoadKeHoachMonToanTruong(mHoc_ky, mNam_hoc)
        Thongbao("Tách nhóm thực hành thành công")
    End Sub

    ''' <summary>
    ''' Passes the whole current view with the user name to the BLL; any exception is shown and
    ''' turned into False, so the caller stops.
    ''' </summary>
    Private Function ThemNhomThucHanh() As Boolean
        Try
            Dim clsBll As New KeHoachMon_BLL
            Dim dv As DataView = CType(grdViewKHMon.DataSource, DataView)
            clsBll.ThemNhomThucHanh(dv, gobjUser.UserName)
            Return True
        Catch ex As Exception
            Thongbao(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as the practice-group split: focus change, BLL call, then reload only on
    ''' success.
    ''' </summary>
    Private Sub cmdTachGiaiDoan_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdTachGiaiDoan.Click
        cmbNam_hoc.Focus()
        If Not TachGiaiDoan() Then Exit Sub
        LoadKeHoachMonToanTruong(mHoc_ky, mNam_hoc)
        Thongbao("Tách giao đoạn thành công")
    End Sub

    ''' <summary>
    ''' Returns False after showing the message when the BLL throws, so the caller skips the reload.
    ''' </summary>
    Private Function TachGiaiDoan() As Boolean
        Try
            Dim clsBll As New KeHoachMon_BLL
            Dim dv As DataView = CType(grdViewKHMon.DataSource, DataView)
            clsBll.TachGiaiDoan(dv, gobjUser.UserName)
            Return True
        Catch ex As Exception
            Thongbao(ex.Message)
            Return False
        End Try
    End Function

    Private Sub cmdKeHoach_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdKeHoach.Click
    End Sub

    ''' <summary>
    ''' Each capacity dialog gets the year id, the term (index plus one), the year text and the
    ''' current filtered view.
    ''' </summary>
    Private Sub mnuXemSucCangTheoLop_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuXemSucCangTheoLop.Click
        Dim frm As New frmKeHoachMonSucCangLop
        Dim dv As DataView = CType(grdViewKHMon.DataSource, DataView)
        frm.ShowDialog(CInt(cmbNam_hoc.SelectedValue), cmbHoc_ky.SelectedIndex + 1, cmbNam_hoc.Text, dv)
    End Sub

    Private Sub mnuXemSucCangTheoGiaoVien_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuXemSucCangTheoGiaoVien.Click
        Dim dv As DataView = CType(grdViewKHMon.DataSource, DataView)
        Dim frm As New frmKeHoachMonSucCangGiaoVien
        frm.ShowDialog(CInt(cmbNam_hoc.SelectedValue), cmbHoc_ky.SelectedIndex + 1, cmbNam_hoc.Text, dv)
    End Sub

    Private Sub mnuXemSucCangTheoPhongHoc_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuXemSucCangTheoPhongHoc.Click
        Dim frm As New frmKeHoachMonSucCangPhongHoc
        Dim dv As DataView = CType(grdViewKHMon.DataSource, DataView)
        frm.ShowDialog(CInt(cmbNam_hoc.SelectedValue), cmbHoc_ky.SelectedIndex + 1, cmbNam_hoc.Text, dv)
    End Sub

    ''' <summary>
    ''' Shows the wait cursor while the term plan prints.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdPrint.Click
        Me.Cursor = Cursors.WaitCursor
        InKeHoachHocKy()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The hidden export grid is formatted first and then bound to the same DataView as the main
    ''' grid, so the export holds only the rows the current filters leave.
    ''' </summary>
    Private Sub cmdExcel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdExcel.Click
        Try
            FormatGridview_KeHoach_Excel(grdExport_Excel, False)
            Dim dv As DataView = CType(grdViewKHMon.DataSource, DataView)
            grdExport_Excel.DataSource = dv
            Excel_Export()
        Catch ex As Exception
            Thongbao(ex.Message)
        End Try
    End Sub

    Private Sub cmdExit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdExit.Click
        Close()
    End Sub

    ''' <summary>
    ''' Shared by the term and year combos. It needs both chosen, then stores mID_kh, mHoc_ky and
    ''' mNam_hoc, loads the school-wide break and week views for that year id, reloads the plan and
    ''' reformats the grid.
    ''' </summary>
    Private Sub cmbHoc_ky_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbHoc_ky.SelectedIndexChanged, cmbNam_hoc.SelectedIndexChanged
        Try
            If cmbHoc_ky.SelectedIndex >= 0 And cmbNam_hoc.Text <> "" Then
                mID_kh = CInt(cmbNam_hoc.SelectedValue)
                mHoc_ky = cmbHoc_ky.SelectedIndex + 1
                mNam_hoc = cmbNam_hoc.Text

                Dim clsKh As New KeHoachLop_BLL
                dvNghiToanTruong = clsKh.Load_SkKhacTruongHocKy_List(mID_kh).DefaultView
                dvKhTuan = clsKh.Load_KeHoachTuan_NamHoc_List(mID_kh).DefaultView
                LoadKeHoachMonToanTruong(mHoc_ky, mNam_hoc)
                FormatGridview_KeHoach(grdViewKHMon, False)
            End If


        Catch ex As Exception
            Thongbao(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Sets Chon only on rows in the current view, so rows hidden by the filters keep their
    ''' previous value.
    ''' </summary>
    Private Sub chkAll1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAll1.CheckedChanged
        Try
            Dim dv As DataView = DirectCast(grdViewKHMon.DataSource, DataView)
            For i As Integer = 0 To dv.Count - 1
                dv(i).Item("Chon") = chkAll1.Checked
            Next
        Catch ex As Exception
            Thongbao(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Department, session and hour-type changes all reapply the grid filter.
    ''' </summary>
    Private Sub cmbCa_hoc_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbID_bm.SelectedIndexChanged, cmbCa_hoc.SelectedIndexChanged, cmbLoai_gio.SelectedIndexChanged
        Try
            FillterKeHoachMonToan()
        Catch ex As Exception
            Thongbao(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Every keystroke in these text boxes and every toggle of these check boxes reapplies the
    ''' filter immediately.
    ''' </summary>
    Private Sub txtGiai_doan_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtGiai_doan.TextChanged, txtTu_tuan.TextChanged, txtDen_tuan.TextChanged, txtHoc_phan.TextChanged, txtGiao_vien.TextChanged, txtPhong_hoc.TextChanged, txtKy_hieu.TextChanged, chkLoc_chua_hoan_thanh.CheckedChanged, chkKiemTraLichThi.CheckedChanged, chkChua_phan_phong.CheckedChanged
        Try
            FillterKeHoachMonToan()
        Catch ex As Exception
            Thongbao(ex.Message)
        End Try

    End Sub


End Class
