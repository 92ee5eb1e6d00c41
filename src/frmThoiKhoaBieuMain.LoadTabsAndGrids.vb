Imports System.Linq
Imports GarviLin.BLL.Business
Imports C1.Win.C1FlexGrid

''' <summary>
''' The part of frmThoiKhoaBieuMain the other pieces call and nothing wrote: its Load (year, term,
''' week, department, building combos and the class pickers), the grids' look (Set_Style,
''' Set_WidHei, Allow_merge) and the handlers of its toolbar, menus, tabs and grids.
''' </summary>
Partial Public Class frmThoiKhoaBieuMain
    ''' <summary>
    ''' Gate for the selection handlers: it stays False until Load has filled its combos, so
    ''' SelectedIndexChanged events raised while filling are ignored. Nap_chon clears it for a
    ''' moment so that refilling the lecturer or room combo does not redraw through Loc_changed.
    ''' </summary>
    Private loader As Boolean = False
    ''' <summary>True when the shown week was changed (moved, placed by hand) since it was loaded or saved.</summary>
    Private mChanged As Boolean = False

#Region "Load"
    ''' <summary>
    ''' The order matters. The grids and the department and building combos are ready before any
    ''' week is drawn. The year and term selections below happen while loader is still False, so
    ''' their handlers skip Load_tuan, and it runs once at the end instead.
    ''' </summary>
    Private Sub frmThoiKhoaBieuMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            EnumNConst.Doc_tham_so_he_thong()
            ' These handlers are attached at runtime, not through Handles, so each run of this
            ' Load adds one more subscription.
            AddHandler cmdTKB_PhongHoc.Click, AddressOf cmdTKB_PhongHoc_Click
            AddHandler cmdXoaTKBLopGhep.Click, AddressOf cmdXoaTKBLopGhep_Click
            HeKhoaKhoaLop1.Load_HeKhoaKhoa()
            HeKhoaKhoaLop_ChuaXepLich.Load_HeKhoaKhoa()
            For Each fg As C1FlexGrid In {fgLop, fgGiaoVien, fgPhong, fgSuKien}
                Flexgrid_setup(fg)
                fonction.Format_fix_region(fg)
            Next
            Dim dm As New DanhMuc_BLL
            FillCombo(cmbID_bm, dm.DanhMuc_Load("tkbBoMon", "ID_bm", "Bo_mon"), "ID_bm", "Bo_mon")
            FillCombo(cmbID_toa_nha, dm.DanhMuc_Load("tkbToaNha", "ID_nha", "Ten_nha"), "ID_nha", "Ten_nha")
            Add_Namhoc(cmbNam_hoc)
            ' The last year in the list is picked. With no years nothing is selected, and
            ' Load_tuan then works with mID_KH = 0.
            If cmbNam_hoc.Items.Count > 0 Then cmbNam_hoc.SelectedIndex = cmbNam_hoc.Items.Count - 1
            cmbHoc_ky.SelectedIndex = 0
            ' Set only now, so the direct Load_tuan call below is the first to do any work.
            loader = True
            Load_tuan()
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    ''' <summary>The weeks of the chosen year and term into cmbTuan (value Tuan_thu); the plan's
    ''' week IDs into ID_tuan_full by week number.</summary>
    Private Sub Load_tuan()
        If Not loader Then Exit Sub
        ' No chosen year gives plan 0.
        mID_KH = If(cmbNam_hoc.SelectedValue Is Nothing, 0, CInt(cmbNam_hoc.SelectedValue))
        Nam_hoc = cmbNam_hoc.Text
        ' The term number is the combo index plus one: index 0 gives "1" and index 1 gives "2".
        Hoc_ky = (cmbHoc_ky.SelectedIndex + 1).ToString
        Dim tuan As New KeHoachTuan_BLL(mID_KH)
        ' Cleared so that week IDs from the previous year or term cannot remain. Slots with no
        ' week stay 0, and mnuSave_as skips those.
        Array.Clear(ID_tuan_full, 0, ID_tuan_full.Length)
        For i As Integer = 0 To tuan.Count - 1
            ' Week n goes to index n-1, so Tuan_thu 3 with ID_kh_tuan 57 fills ID_tuan_full(2).
            ' Numbers outside 1..Length are dropped, and for a repeated number the later item
            ' wins.
            If tuan.KeHoachTuan(i).Tuan_thu >= 1 AndAlso tuan.KeHoachTuan(i).Tuan_thu <= ID_tuan_full.Length Then ID_tuan_full(tuan.KeHoachTuan(i).Tuan_thu - 1) = tuan.KeHoachTuan(i).ID_kh_tuan
        Next
        ' Cleared so that Ve_tab and the handlers that test us_tuan do nothing if the new term has
        ' no weeks.
        us_tuan = Nothing
        ' Binding cmbTuan raises its SelectedIndexChanged, possibly with a DataRowView value
        ' mid-binding. cmbTuan_SelectedIndexChanged ignores that case.
        FillCombo(cmbTuan, tuan.Load_KeHoachTuanChiTiet_List(mID_KH, CInt(Hoc_ky)), "Tuan_thu", "Ten_tuan")
        ' An empty week list shows "0/0" and leaves us_tuan Nothing. Otherwise selecting index 0
        ' loads the first week through cmbTuan_SelectedIndexChanged.
        If cmbTuan.Items.Count = 0 Then lblNo.Text = "0/0" Else cmbTuan.SelectedIndex = 0
    End Sub

    Private Sub cmbNam_hoc_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNam_hoc.SelectedIndexChanged, cmbHoc_ky.SelectedIndexChanged
        Try
            Load_tuan()
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    ''' <summary>A week chosen: loads it and shows the tab in view.</summary>
    Private Sub cmbTuan_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTuan.SelectedIndexChanged
        ' A DataRowView value means the combo is still binding and its ValueMember is not yet in
        ' effect.
        If Not loader OrElse cmbTuan.SelectedIndex < 0 OrElse cmbTuan.SelectedValue Is Nothing OrElse TypeOf cmbTuan.SelectedValue Is DataRowView Then Exit Sub
        Try
            tuan_thu = CInt(cmbTuan.SelectedValue)
            ' The week number maps to the plan's week ID through the table that Load_tuan filled.
            ' A week with no plan entry gives 0.
            tuan_no = ID_tuan_full(tuan_thu - 1)
            Reload()
            ' The week has just been loaded, so it matches what is stored. Closing right after
            ' this will not prompt to save.
            mChanged = False
            Ve_tab()
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub
#End Region

#Region "Tabs and grids"
    ''' <summary>Draws the grid of the selected tab from the loaded week and sets rptType.</summary>
    Private Sub Ve_tab()
        ' With no week loaded, every grid keeps whatever it showed before.
        If us_tuan Is Nothing Then Exit Sub
        ' Dispatch is by tab name. Any tab other than the three named ones falls to Case Else, the
        ' events list.
        Select Case TabControl1.SelectedTab.Name
            Case "TabLop"
                Ve_lop()
            Case "TabGiaoVien"
                ' The lecturer combo is filled only when none is chosen, so a user's choice
                ' survives redraws. Chon gives 0 for the department or lecturer when nothing is
                ' picked.
                If cmbGiaoVien.SelectedIndex < 0 Then Nap_chon(cmbGiaoVien, us_tuan.Baocao_TKB_GiaoVien(Chon(cmbID_bm)), "Ten_giaovien")
                show_giaovien(us_tuan.Baocao_TKB_GiaoVien(Chon(cmbID_bm), Chon(cmbGiaoVien)))
                Set_Style(fgGiaoVien)
            Case "TabPhong"
                ' Same pattern as the lecturer tab, keyed by building and room.
                If cmbPhongHoc.SelectedIndex < 0 Then Nap_chon(cmbPhongHoc, us_tuan.Baocao_TKB_Phong(Chon(cmbID_toa_nha)), "Ten_phong")
                show_phong(us_tuan.Baocao_TKB_Phong(Chon(cmbID_toa_nha), Chon(cmbPhongHoc)))
                Set_Style(fgPhong)
            Case Else
                Dim dv As DataView = us_tuan.List_su_kien().DefaultView
                ' The unscheduled picker's list is pasted as-is into an IN clause, so it must be a
                ' comma-separated ID list. A list of Nothing or "0" shows every event.
                If HeKhoaKhoaLop_ChuaXepLich.ID_lop_list IsNot Nothing AndAlso HeKhoaKhoaLop_ChuaXepLich.ID_lop_list <> "0" Then dv.RowFilter = "ID_lop IN (" & HeKhoaKhoaLop_ChuaXepLich.ID_lop_list & ")"
                show_sukien(dv)
        End Select
    End Sub

    ''' <summary>The week's lecturers or rooms into their combo, none chosen, without redrawing (Nothing empties it).</summary>
    Private Sub Nap_chon(ByVal cmb As ComboBox, ByVal dt As DataTable, ByVal name As String)
        ' Rebinding raises SelectedIndexChanged. With loader False, Loc_changed exits instead of
        ' redrawing halfway.
        loader = False
        Try
            ' Nothing unbinds the combo, leaving SelectedIndex -1. The next Ve_tab then refills it
            ' from the week for the new department or building.
            If dt Is Nothing Then cmb.DataSource = Nothing Else FillCombo(cmb, dt, "STT", name)
        Finally
            ' Restored in Finally, so a failing FillCombo cannot leave every selection handler
            ' disabled.
            loader = True
        End Try
    End Sub

    ''' <summary>The combo's chosen value; 0 when none.</summary>
    Private Shared Function Chon(ByVal cmb As ComboBox) As Integer
        ' Without a selection, or while the value is unset, the result is 0 rather than an
        ' exception from CInt.
        If cmb.SelectedIndex < 0 OrElse cmb.SelectedValue Is Nothing Then Return 0
        Return CInt(cmb.SelectedValue)
    End Function

    ''' <summary>The class grid of the picker's classes (the user's classes when none is chosen).</summary>
    Private Sub Ve_lop()
        Dim list As String = HeKhoaKhoaLop1.ID_lop_list
        ' A missing, empty or "0" picker list falls back to the classes in gobjUser.dsID_lop.
        If list Is Nothing OrElse list = "" OrElse list = "0" Then list = gobjUser.dsID_lop
        Dim dv As DataView = us_tuan.Baocao_TKB_Lop_new(Nothing, list).DefaultView
        ' Rows are sorted by the listed keys, in this order, before the grid is filled.
        dv.Sort = "ID_he, ID_khoa, Khoa_hoc, ID_chuyen_nganh, Ten_lop, ID_ca_hoc"
        show_lop_new(dv)
        Set_Style(fgLop)
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Try
            ' src holds the cell cut with Ctrl+X. Replacing it on a tab change means a cut made in
            ' one tab's grid is not carried into the next.
            src = New EnumNConst.my_Cell
            Ve_tab()
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    ''' <summary>
    ''' Shared by four combos and by the class pickers, which call it with sender Nothing.
    ''' </summary>
    Private Sub Loc_changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbID_bm.SelectedIndexChanged, cmbID_toa_nha.SelectedIndexChanged,
            cmbGiaoVien.SelectedIndexChanged, cmbPhongHoc.SelectedIndexChanged
        If Not loader Then Exit Sub
        Try
            ' A new department or building lists its lecturers or rooms again, none chosen.
            If sender Is cmbID_bm Then Nap_chon(cmbGiaoVien, Nothing, "")
            If sender Is cmbID_toa_nha Then Nap_chon(cmbPhongHoc, Nothing, "")
            Ve_tab()
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub HeKhoaKhoaLop_Selected() Handles HeKhoaKhoaLop1.HeKhoaKhoaChuyenNganhLop_Selected_, HeKhoaKhoaLop_ChuaXepLich.HeKhoaKhoaChuyenNganhLop_Selected_
        ' A Nothing sender matches neither combo, so a picker change only redraws the current tab.
        Loc_changed(Nothing, EventArgs.Empty)
    End Sub

    ''' <summary>Empty slots Normal_Style, sessions LyThuyet_Style.</summary>
    Private Sub Set_Style(ByVal fg As C1FlexGrid)
        For i As Integer = fg.Rows.Fixed To fg.Rows.Count - 1
            For j As Integer = fg.Cols.Fixed To fg.Cols.Count - 1
                ' Only columns whose Name contains "." are styled. A cell that is Nothing or ""
                ' passes 0 to Set_Cell, and any text passes 1.
                If fg.Cols(j).Name.Contains(".") Then Set_Cell(fg, i, j, If(fg(i, j) Is Nothing OrElse fg(i, j).ToString = "", 0, 1))
            Next
        Next
    End Sub

    ''' <summary>Slot cells txtWid wide and txtHei high; the name column wider.</summary>
    Private Sub Set_WidHei(ByVal fg As C1FlexGrid)
        For i As Integer = fg.Rows.Fixed To fg.Rows.Count - 1
            ' Val reads the leading number of the text, so "28px" gives 28. Text with no leading
            ' number gives 0, which makes rows zero high.
            fg.Rows(i).Height = CInt(Val(txtHei.Text))
        Next
        For j As Integer = fg.Cols.Fixed To fg.Cols.Count - 1
            ' The same Val rule applies to txtWid for every non-fixed column.
            fg.Cols(j).Width = CInt(Val(txtWid.Text))
        Next
        ' Set after the loop so the name column keeps 150 even when it is not a fixed column.
        fg.Cols(0).Width = 150
    End Sub

    ''' <summary>Equal header cells (a day over its slots, a name over its header rows) merge.</summary>
    Private Sub Allow_merge(ByVal fg As C1FlexGrid)
        ' Free merging is switched on for the grid, but only fixed rows and fixed columns opt in.
        ' Equal timetable cells in the body never merge.
        fg.AllowMerging = AllowMergingEnum.Free
        For i As Integer = 0 To fg.Rows.Fixed - 1
            fg.Rows(i).AllowMerging = True
        Next
        For j As Integer = 0 To fg.Cols.Fixed - 1
            fg.Cols(j).AllowMerging = True
        Next
    End Sub

    ''' <summary>Ctrl+X cuts the chosen cell, Ctrl+V moves it to the chosen cell of the same row.</summary>
    Private Sub fg_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles fgLop.KeyPress, fgGiaoVien.KeyPress, fgPhong.KeyPress
        Try
            Dim fg As C1FlexGrid = CType(sender, C1FlexGrid)
            ' A selection inside the header rows or columns is ignored for both keys.
            If fg.RowSel < fg.Rows.Fixed OrElse fg.ColSel < fg.Cols.Fixed Then Exit Sub
            ' In KeyPress, Ctrl+X arrives as character 24 and Ctrl+V as character 22.
            If e.KeyChar = ChrW(24) Then
                Cut_Cell(fg)
            ElseIf e.KeyChar = ChrW(22) Then
                ' Read before Paste_Cell, so the change flag reflects whether a cut was pending
                ' when the paste began.
                Dim moved As Boolean = src.Row <> -1
                Paste_Cell(fg)
                ' OrElse keeps an earlier change. A paste with nothing cut never clears the flag.
                mChanged = mChanged OrElse moved
                ' Runs after every paste, so the unscheduled list matches the grid.
                Update_SK_chua_xep_lich()
            End If
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub
#End Region

#Region "Form"
    Private Sub frmThoiKhoaBieuMain_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' The vertical gradient (90 degrees) runs from gBgColor1 to gBgColor2 over the whole form.
        ' A new brush is made and disposed on each paint.
        Dim br As Brush = New System.Drawing.Drawing2D.LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height), gBgColor1, gBgColor2, 90.0F)
        e.Graphics.FillRectangle(br, 0, 0, Me.Width, Me.Height)
        br.Dispose()
    End Sub

    Private Sub frmThoiKhoaBieuMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Delete Then HandleCombo_Delkey(Me)
    End Sub

    ''' <summary>Offers to save a changed week before the form closes.</summary>
    Private Sub frmThoiKhoaBieuMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' No prompt appears when nothing changed or no week is loaded.
        If Not mChanged OrElse us_tuan Is Nothing Then Exit Sub
        ' Yes runs cmdSave's handler. Only Yes and No are offered, so the close is never cancelled
        ' here, and a failed save still closes.
        If Thongbao("Thời khóa biểu tuần đã thay đổi, bạn có muốn lưu không?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Thông báo", ContentAlignment.MiddleCenter) = MsgBoxResult.Yes Then cmdSave.PerformClick()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
#End Region

#Region "Toolbar and menus"
    ''' <summary>The shown classes for ID_lop IN (…): the picker's, else the user's ("-1" is every class).</summary>
    Private Function Lop_hien_thi() As String
        Dim list As String = HeKhoaKhoaLop1.ID_lop_list
        ' The same fallback as Ve_lop: the picker's classes, else the user's.
        If list Is Nothing OrElse list = "" OrElse list = "0" Then list = gobjUser.dsID_lop
        ' "-1" becomes a subquery, so ID_lop IN (SELECT ID_lop FROM svLop) matches every class.
        Return If(list = "-1", "SELECT ID_lop FROM svLop", list)
    End Function

    Private Sub cmdSchedulingAuto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSchedulingAuto.Click
        Try
            Tudong()
            Ve_tab()
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub cmdSchedulingManual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSchedulingManual.Click
        Try
            Select Case TabControl1.SelectedTab.Name
                Case "TabGiaoVien"
                    ' A lecturer row must be selected. The week is marked changed and redrawn only
                    ' when Lich_gv reports True.
                    If fgGiaoVien.RowSel >= fgGiaoVien.Rows.Fixed AndAlso Lich_gv() Then mChanged = True : Ve_tab()
                Case "TabPhong"
                    If fgPhong.RowSel >= fgPhong.Rows.Fixed AndAlso Lich_phong() Then mChanged = True : Ve_tab()
                Case Else
                    ' The class tab ignores any result of Lich_lop, so this path neither marks a
                    ' change nor redraws here.
                    Lich_lop()
            End Select
            ' The unscheduled events are refreshed whenever a week is loaded, whatever the tab.
            If us_tuan IsNot Nothing Then Update_SK_chua_xep_lich()
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            If us_tuan Is Nothing Then Exit Sub
            ' Only the shown classes are saved. If SaveDB throws, mChanged stays True, so closing
            ' still offers to save.
            us_tuan.SaveDB(Lop_hien_thi())
            mChanged = False
            Thongbao("Đã lưu thành công !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    ''' <summary>Deletes the shown week's timetable of the classes chosen in frmTKB_Delete_lop.</summary>
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            If us_tuan Is Nothing Then Exit Sub
            Dim frm As New frmTKB_Delete_lop
            frm.ShowDialog()
            ' A cancelled dialog deletes nothing.
            If Not frm.OK_click Then Exit Sub
            ' The shown week is both the start and the end of the range.
            Xoa_nhieu_tuan(mID_KH, tuan_thu, tuan_thu, frm.dsID_lops)
            Reload()
            Ve_tab()
            Thongbao("Đã xóa thời khóa biểu thành công !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    ''' <summary>A week range and classes from frmTKB_Chuyen; Nothing when cancelled.</summary>
    Private Function Chon_tuan(ByVal title As String) As frmTKB_Chuyen
        ' With no week chosen, the dialog is not opened.
        If Me.cmbTuan.SelectedValue Is Nothing Then Return Nothing
        Dim frm As New frmTKB_Chuyen
        frm.Text = title
        ' The dialog gets the plan ID, the term number, the year text and the index of the shown
        ' week.
        frm.ShowDialog(mID_KH, Me.cmbHoc_ky.SelectedIndex + 1, Me.cmbNam_hoc.Text, Me.cmbTuan.SelectedIndex)
        Return If(frm.OK_click, frm, Nothing)
    End Function

    Private Sub mnuDelete_as_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete_as.Click
        Try
            Dim frm As frmTKB_Chuyen = Chon_tuan(mnuDelete_as.Text)
            If frm Is Nothing Then Exit Sub
            ' The range runs from the week chosen in cmbTu_tuan to the one in cmbDen_tuan.
            Xoa_nhieu_tuan(mID_KH, frm.Tuan_thu(frm.cmbTu_tuan), frm.Tuan_thu(frm.cmbDen_tuan), frm.dsID_lop)
            Reload()
            Ve_tab()
            Thongbao("Đã xóa thời khóa biểu các tuần !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub mnuSchedulingAuto_as_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSchedulingAuto_as.Click
        cmdChuyenTKB.PerformClick()
    End Sub

    ''' <summary>The shown week's places, for the chosen classes, copied into each week of the range and saved.</summary>
    Private Sub mnuSave_as_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSave_as.Click
        Try
            If us_tuan Is Nothing Then Exit Sub
            Dim frm As frmTKB_Chuyen = Chon_tuan(mnuSave_as.Text)
            If frm Is Nothing Then Exit Sub
            For w As Integer = frm.Tuan_thu(frm.cmbTu_tuan) To frm.Tuan_thu(frm.cmbDen_tuan)
                ' The shown week is skipped as the source, and so is any week with no plan ID. For
                ' a range of 3 to 6 while showing week 4, weeks 3, 5 and 6 are written.
                If w = tuan_thu OrElse ID_tuan_full(w - 1) = 0 Then Continue For
                ' A separate scheduler is built for each target week, from that week's plan ID and
                ' number.
                Dim us As New Scheduling_BLL(ID_tuan_full(w - 1), CInt(Hoc_ky), Nam_hoc, w, gobjUser.ID_khoa)
                us.Chep_lich(us_tuan, frm.dsID_lop)
                ' Each week is saved right after its copy. A failure partway leaves the earlier
                ' weeks saved, and the error is shown.
                us.SaveDB(frm.dsID_lop)
            Next
            Thongbao("Đã lưu TKB thành nhiều tuần !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub mnuThongKeGiaoVien_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuThongKeGiaoVien.Click
        If us_tuan IsNot Nothing Then Thongke_gv()
    End Sub

    Private Sub mnuThongKeLop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuThongKeLop.Click
        If us_tuan IsNot Nothing Then Thongke_lop()
    End Sub

    Private Sub mnuTKBLopHocKy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTKBLopHocKy.Click
        cmdInTKB_lop_KH.PerformClick()
    End Sub

    Private Sub mnuGiaoVienDay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGiaoVienDay.Click
        Dim frm As New frmMonGiaoVien
        frm.ShowDialog(CInt(Hoc_ky), Nam_hoc)
    End Sub

    Private Sub mnuNgayNghi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNgayNghi.Click
        Dim frm As New frmLichNgoaiKhoaGiaoVien
        frm.MdiParent = Me.MdiParent
        frm.Show()
    End Sub

    Private Sub cmdExportExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExportExcel.Click
        Try
            Excel_Export()
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    ''' <summary>Prints the shown week's grid of the current tab: a row per grid row, a column
    ''' per slot captioned with its header rows.</summary>
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Try
            ' The grid follows rptType. Any other report type gives Nothing, and nothing prints.
            Dim fg As C1FlexGrid = If(rptType = EnumNConst.REPORT_TYPE.THEO_GIAOVIEN, fgGiaoVien, If(rptType = EnumNConst.REPORT_TYPE.THEO_PHONG, fgPhong, If(rptType = EnumNConst.REPORT_TYPE.THEO_LOP, fgLop, Nothing)))
            If fg Is Nothing OrElse us_tuan Is Nothing Then Exit Sub
            Dim dt As New DataTable
            Dim cols As New List(Of Integer)
            ' The first data column takes its name from the grid's top-left header cell.
            dt.Columns.Add(fg(0, 0).ToString)
            For j As Integer = fg.Cols.Fixed To fg.Cols.Count - 1
                ' Hidden columns are left out. cols records which grid column feeds each data
                ' column, so column k+1 reads grid column cols(k).
                If Not fg.Cols(j).Visible Then Continue For
                Dim head As New List(Of String)
                For i As Integer = 0 To fg.Rows.Fixed - 1
                    head.Add(If(fg(i, j), "").ToString)
                Next
                ' The grid column's number keeps the name unique; the print shows the caption.
                dt.Columns.Add(String.Join(" ", head) & " (" & j & ")").Caption = String.Join(" ", head)
                cols.Add(j)
            Next
            For i As Integer = fg.Rows.Fixed To fg.Rows.Count - 1
                ' The first cell joins the texts of all fixed columns of the row with spaces. Null
                ' cells count as "".
                Dim r As DataRow = dt.Rows.Add(String.Join(" ", Enumerable.Range(0, fg.Cols.Fixed).Select(Function(c) If(fg(i, c), "").ToString)))
                For k As Integer = 0 To cols.Count - 1
                    r(k + 1) = If(fg(i, cols(k)), "").ToString
                Next
            Next
            Dim f As New frmReportView
            ' The subtitle is built from the term, the year and the week text shown in cmbTuan.
            f.ShowDialog("ThoiKhoaBieuTuan", dt.DefaultView, "THỜI KHOÁ BIỂU TOÀN TRƯỜNG", "Học kỳ " & Hoc_ky & " Năm học " & Nam_hoc & " " & cmbTuan.Text, "", "", Nothing, "", Nothing, "", Nothing, Nothing)
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub
#End Region
End Class
