''' <summary>The MDI main window: its menu opens every screen that no other form opens.</summary>
Public Class frmMain
    Private Sub mnuUniSoftInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUniSoftInfo.Click
        Dim frm As New frmUniSoftInfo
        frm.ShowDialog()
    End Sub

    Private Sub mnuReportDesigner_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReportDesigner.Click
        Dim frm As New frmReportDesigner
        frm.MdiParent = Me
        frm.Show()
    End Sub

    Private Sub mnuPhanGiaoVien_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPhanGiaoVien.Click
        Dim frm As New frmPhanGiaoVien
        frm.MdiParent = Me
        frm.Show()
    End Sub

    Private Sub mnuThoat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuThoat.Click
        Me.Close()
    End Sub

    Private Sub mnuPhanBoCaHoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPhanBoCaHoc.Click
        Dim frm As New frmPhanBoCaHoc
        frm.MdiParent = Me
        frm.Show()
    End Sub

    Private Sub mnuQuanLyDoiBuGio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuQuanLyDoiBuGio.Click
        Dim frm As New frmQuanLyDoiBuGio
        frm.MdiParent = Me
        frm.Show()
    End Sub

    Private Sub mnuKeHoachKyHieu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKeHoachKyHieu.Click
        Dim frm As New frmKeHoachKyHieu
        frm.MdiParent = Me
        frm.Show()
    End Sub

    Private Sub mnuThemGiaoVien_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuThemGiaoVien.Click
        SuaGiaoVien(0)
    End Sub

    ''' <summary>Lists the lecturers to edit, one item each (Tag: ID_cb).</summary>
    Private Sub mnuSuaGiaoVien_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSuaGiaoVien.DropDownOpening
        mnuSuaGiaoVien.DropDownItems.Clear()
        For Each r As DataRow In New GarviLin.BLL.Business.DanhMuc_BLL().DanhMuc_Load("tkbGiaoVien", "ID_cb", "Ma_cb || ' - ' || Ho_ten").Rows
            mnuSuaGiaoVien.DropDownItems.Add(r(1).ToString, Nothing, Sub() SuaGiaoVien(r(0))).Tag = r(0)
        Next
    End Sub

    ''' <summary>frmGiaoVien for lecturer ID_cb (0: a new one); saves what it returns, with the
    ''' department chosen in it, unless it was closed with Thoát.</summary>
    Private Sub SuaGiaoVien(ByVal ID_cb As Integer)
        Try
            Dim bll As New GarviLin.BLL.Business.GiangVien_BLL
            Using frm As New frmGiaoVien
                If ID_cb > 0 Then frm.setValueToUI(bll.Load_GiangVien(ID_cb))
                frm.ShowDialog()
                If frm.Thoat Then Exit Sub
                Dim gv As GarviLin.Entity.Entity.GiangVien = frm.getValueFromUI()
                If frm.cmbBoMon.SelectedValue IsNot Nothing Then gv.dsBoMon.Add(New GarviLin.Entity.Entity.BoMon With {.ID_bm = frm.cmbBoMon.SelectedValue})
                If ID_cb > 0 Then bll.Update_GiangVien(gv, ID_cb) Else bll.Insert_GiangVien(gv)
            End Using
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub
End Class
