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

    Private Sub mnuKeHoachMonChiTietList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKeHoachMonChiTietList.Click
        Dim frm As New frmKeHoachMonChiTietList
        frm.MdiParent = Me
        frm.Show()
    End Sub
End Class
