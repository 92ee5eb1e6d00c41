<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmThongKeGioGiangGiaoVienTuan
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdExcel As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents grdGioGiang As System.Windows.Forms.DataGridView
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.cmdExcel = New System.Windows.Forms.ToolStripButton()
        Me.cmdClose = New System.Windows.Forms.ToolStripButton()
        Me.grdGioGiang = New System.Windows.Forms.DataGridView()
        Me.ToolStrip.SuspendLayout()
        CType(Me.grdGioGiang, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.ToolStrip.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdExcel, Me.cmdClose})
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.cmdExcel.Image = My.Resources.Excel
        Me.cmdExcel.Name = "cmdExcel"
        Me.cmdExcel.Text = "Xuất Excel"
        Me.cmdClose.Image = My.Resources.Close
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Text = "Thoát"
        Me.grdGioGiang.AllowUserToAddRows = False
        Me.grdGioGiang.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdGioGiang.Location = New System.Drawing.Point(0, 28)
        Me.grdGioGiang.Name = "grdGioGiang"
        Me.grdGioGiang.ReadOnly = True
        Me.grdGioGiang.Size = New System.Drawing.Size(900, 470)
        Me.ClientSize = New System.Drawing.Size(900, 500)
        Me.Controls.Add(Me.grdGioGiang)
        Me.Controls.Add(Me.ToolStrip)
        Me.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Name = "frmThongKeGioGiangGiaoVienTuan"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Thống kê giờ giảng theo tuần"
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        CType(Me.grdGioGiang, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
