<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MenuStrip = New System.Windows.Forms.MenuStrip
        Me.mnuHeThong = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuUniSoftInfo = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuReportDesigner = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuThoat = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuKeHoach = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPhanGiaoVien = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuKeHoachMonChiTietList = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHeThong, Me.mnuKeHoach})
        Me.MenuStrip.Name = "MenuStrip"
        '
        'mnuHeThong
        '
        Me.mnuHeThong.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuReportDesigner, Me.mnuUniSoftInfo, Me.mnuThoat})
        Me.mnuHeThong.Name = "mnuHeThong"
        Me.mnuHeThong.Text = "Hệ thống"
        '
        'mnuUniSoftInfo
        '
        Me.mnuUniSoftInfo.Name = "mnuUniSoftInfo"
        Me.mnuUniSoftInfo.Text = "Thông tin về sản phẩm"
        '
        'mnuReportDesigner
        '
        Me.mnuReportDesigner.Image = My.Resources.Resources.Print
        Me.mnuReportDesigner.Name = "mnuReportDesigner"
        Me.mnuReportDesigner.Text = "Danh sách báo cáo"
        '
        'mnuThoat
        '
        Me.mnuThoat.Image = My.Resources.Resources.Close
        Me.mnuThoat.Name = "mnuThoat"
        Me.mnuThoat.Text = "Thoát"
        '
        'mnuKeHoach
        '
        Me.mnuKeHoach.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuKeHoachMonChiTietList, Me.mnuPhanGiaoVien})
        Me.mnuKeHoach.Name = "mnuKeHoach"
        Me.mnuKeHoach.Text = "Kế hoạch"
        '
        'mnuPhanGiaoVien
        '
        Me.mnuPhanGiaoVien.Name = "mnuPhanGiaoVien"
        Me.mnuPhanGiaoVien.Text = "Phân giáo viên giảng dạy"
        '
        'mnuKeHoachMonChiTietList
        '
        Me.mnuKeHoachMonChiTietList.Name = "mnuKeHoachMonChiTietList"
        Me.mnuKeHoachMonChiTietList.Text = "Lập kế hoạch lớp - môn học trong kỳ"
        '
        'frmMain
        '
        Me.ClientSize = New System.Drawing.Size(1024, 700)
        Me.Controls.Add(Me.MenuStrip)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "frmMain"
        Me.Text = "Quản lý kế hoạch giảng dạy và thời khóa biểu"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuHeThong As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUniSoftInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportDesigner As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuThoat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuKeHoach As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPhanGiaoVien As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuKeHoachMonChiTietList As System.Windows.Forms.ToolStripMenuItem
End Class
