<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReportDesigner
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReportDesigner))
        Me.ToolStrip = New System.Windows.Forms.ToolStrip
        Me.cmdImport = New System.Windows.Forms.ToolStripButton
        Me.cmdClose = New System.Windows.Forms.ToolStripButton
        Me.lstReport = New System.Windows.Forms.ListBox
        Me._c1r = New C1.C1Report.C1Report
        Me._imgList = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolStrip.SuspendLayout()
        CType(Me._c1r, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip
        '
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdImport, Me.cmdClose})
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        '
        'cmdImport
        '
        Me.cmdImport.Image = My.Resources.Resources.Import
        Me.cmdImport.Name = "cmdImport"
        Me.cmdImport.Text = "Nhập báo cáo"
        '
        'cmdClose
        '
        Me.cmdClose.Image = My.Resources.Resources.Close
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Text = "Thoát"
        '
        'lstReport
        '
        Me.lstReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstReport.Name = "lstReport"
        '
        '_c1r
        '
        Me._c1r.ReportDefinition = resources.GetString("_c1r.ReportDefinition")
        Me._c1r.ReportName = ""
        '
        '_imgList
        '
        Me._imgList.ImageStream = CType(resources.GetObject("_imgList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me._imgList.TransparentColor = System.Drawing.Color.Transparent
        '
        'frmReportDesigner
        '
        Me.ClientSize = New System.Drawing.Size(400, 500)
        Me.Controls.Add(Me.lstReport)
        Me.Controls.Add(Me.ToolStrip)
        Me.Name = "frmReportDesigner"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Danh sách báo cáo"
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        CType(Me._c1r, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdImport As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents lstReport As System.Windows.Forms.ListBox
    Friend WithEvents _c1r As C1.C1Report.C1Report
    Friend WithEvents _imgList As System.Windows.Forms.ImageList
End Class
