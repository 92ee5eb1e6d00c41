''' <summary>The MDI main window: its menu opens every screen that no other form opens.</summary>
Public Class frmMain
    ''' <summary>
    ''' The information window is modal, unlike the screens opened through Mo.
    ''' </summary>
    Private Sub mnuUniSoftInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUniSoftInfo.Click
        Dim frm As New frmUniSoftInfo
        frm.ShowDialog()
    End Sub

    Private Sub mnuReportDesigner_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReportDesigner.Click
        Mo(New frmReportDesigner)
    End Sub

    Private Sub mnuPhanGiaoVien_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPhanGiaoVien.Click
        Mo(New frmPhanGiaoVien)
    End Sub

    Private Sub mnuThoat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuThoat.Click
        Me.Close()
    End Sub

    Private Sub mnuPhanBoCaHoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPhanBoCaHoc.Click
        Mo(New frmPhanBoCaHoc)
    End Sub

    Private Sub mnuLapKeHoachNam_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLapKeHoachNam.Click
        Dim frm As New frmLapKeHoachNamCreate
        ' Goes through a ShowDialog overload that takes a fresh plan business object, so every
        ' opening starts from new state.
        frm.ShowDialog(New GarviLin.BLL.Business.KeHoachLop_BLL)
    End Sub

    Private Sub mnuLichNgoaiKhoaGiaoVien_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLichNgoaiKhoaGiaoVien.Click
        Mo(New frmLichNgoaiKhoaGiaoVien)
    End Sub

    Private Sub mnuTimKiem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTimKiem.Click
        Mo(New frmTimKiem)
    End Sub

    Private Sub mnuQuanLyDoiBuGio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuQuanLyDoiBuGio.Click
        Mo(New frmQuanLyDoiBuGio)
    End Sub

    Private Sub mnuKeHoachKyHieu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKeHoachKyHieu.Click
        Mo(New frmKeHoachKyHieu)
    End Sub

    Private Sub mnuThemGiaoVien_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuThemGiaoVien.Click
        ' 0 is the marker SuaGiaoVien reads as "create a new lecturer".
        SuaGiaoVien(0)
    End Sub

    ''' <summary>Lists the lecturers to edit, one item each (Tag: ID_cb).</summary>
    Private Sub mnuSuaGiaoVien_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSuaGiaoVien.DropDownOpening
        ' Cleared on every opening, so the list follows the current lecturer table and items are
        ' not added twice.
        mnuSuaGiaoVien.DropDownItems.Clear()
        ' The third argument is an SQL expression joining code and name, which becomes column 1;
        ' column 0 is ID_cb.
        For Each r As DataRow In New GarviLin.BLL.Business.DanhMuc_BLL().DanhMuc_Load("tkbGiaoVien", "ID_cb", "Ma_cb || ' - ' || Ho_ten").Rows
            ' Each lambda captures the row of its own iteration, so an item edits the lecturer it
            ' shows. r(0) is converted implicitly to the Integer parameter.
            mnuSuaGiaoVien.DropDownItems.Add(r(1).ToString, Nothing, Sub() SuaGiaoVien(r(0))).Tag = r(0)
        Next
    End Sub

    ''' <summary>frmGiaoVien for lecturer ID_cb (0: a new one); saves what it returns, with the
    ''' department chosen in it, unless it was closed with Thoát.</summary>
    Private Sub SuaGiaoVien(ByVal ID_cb As Integer)
        Try
            Dim bll As New GarviLin.BLL.Business.GiangVien_BLL
            Using frm As New frmGiaoVien
                ' Only an existing lecturer is loaded into the form; for 0 it opens blank.
                If ID_cb > 0 Then frm.setValueToUI(bll.Load_GiangVien(ID_cb))
                frm.ShowDialog()
                ' Leaving inside the Using block still disposes the form; nothing is saved.
                If frm.Thoat Then Exit Sub
                Dim gv As GarviLin.Entity.Entity.GiangVien = frm.getValueFromUI()
                ' A department is attached only when one is selected in the combo box; its value
                ' becomes the BoMon's ID_bm.
                If frm.cmbBoMon.SelectedValue IsNot Nothing Then gv.dsBoMon.Add(New GarviLin.Entity.Entity.BoMon With {.ID_bm = frm.cmbBoMon.SelectedValue})
                ' The same id decides the branch here as at the load above, so an edit updates
                ' that row and 0 inserts.
                If ID_cb > 0 Then bll.Update_GiangVien(gv, ID_cb) Else bll.Insert_GiangVien(gv)
            End Using
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    ''' <summary>Lists the curricula under the two curriculum items each time the menu opens;
    ''' choosing one opens that screen for it.</summary>
    Private Sub mnuKeHoach_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuKeHoach.DropDownOpening
        Try
            ' One business object serves as the source of the list and is handed to every dialog
            ' opened from it.
            Dim clsCTDT As New GarviLin.BLL.Business.ChuongTrinhDaoTao_BLL
            ' Both submenus are rebuilt from scratch on each opening, so renamed or added
            ' curricula appear and entries are not duplicated.
            mnuChuongTrinhDaoTaoGanLop.DropDownItems.Clear()
            mnuChungChiAddMonHoc.DropDownItems.Clear()
            For i As Integer = 0 To clsCTDT.Count - 1
                ' ct is declared inside the loop, so each pair of lambdas keeps its own
                ' curriculum.
                Dim ct As GarviLin.Entity.Entity.ChuongTrinhDaoTao = clsCTDT.get_ChuongTrinhDaoTao(i)
                mnuChuongTrinhDaoTaoGanLop.DropDownItems.Add(ct.Ten_chuong_trinh, Nothing, Sub()
                                                                                              Dim frm As New frmChuongTrinhDaoTaoGanLop
                                                                                              frm.ShowDialog(clsCTDT, ct.ID_he, ct.ID_khoa, ct.Khoa_hoc, ct.ID_chuyen_nganh, ct.ID_dt)
                                                                                          End Sub)
                mnuChungChiAddMonHoc.DropDownItems.Add(ct.Ten_chuong_trinh, Nothing, Sub()
                                                                                        Dim frm As New frmChungChiAddMonHoc
                                                                                        ' The curriculum keys are set before ShowDialog, so
                                                                                        ' they are already in place when the dialog opens.
                                                                                        frm.clsCTDT = clsCTDT
                                                                                        frm.mID_he = ct.ID_he
                                                                                        frm.mID_khoa = ct.ID_khoa
                                                                                        frm.mKhoa_hoc = ct.Khoa_hoc
                                                                                        frm.mID_chuyen_nganh = ct.ID_chuyen_nganh
                                                                                        frm.ShowDialog()
                                                                                    End Sub)
            Next
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub mnuKeHoachPhanGiaoVien_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKeHoachPhanGiaoVien.Click
        Mo(New frmKeHoachPhanGiaoVien)
    End Sub

    Private Sub mnuThongKeGioGiang_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuThongKeGioGiang.Click
        Mo(New frmThongKeGioGiang)
    End Sub

    Private Sub mnuThoiKhoaBieu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuThoiKhoaBieu.Click
        Mo(New frmThoiKhoaBieuMain)
    End Sub

    Private Sub mnuKeHoachMonChiTietList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKeHoachMonChiTietList.Click
        Mo(New frmKeHoachMonChiTietList)
    End Sub

    ''' <summary>Shows the screen inside the main window.</summary>
    Private Sub Mo(ByVal frm As Form)
        ' Setting the parent before Show opens the screen inside the main window. Each menu click
        ' creates a new instance, so repeated clicks open several copies.
        frm.MdiParent = Me
        frm.Show()
    End Sub
End Class
