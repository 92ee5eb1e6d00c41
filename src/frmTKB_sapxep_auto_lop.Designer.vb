<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTKB_sapxep_auto_lop
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdOK As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents TreeViewLopCheck1 As UniSchedule.TreeViewLopCheck
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.cmdOK = New System.Windows.Forms.ToolStripButton()
        Me.cmdExit = New System.Windows.Forms.ToolStripButton()
        Me.TreeViewLopCheck1 = New UniSchedule.TreeViewLopCheck()
        Me.ToolStrip.SuspendLayout()
        Me.SuspendLayout()
        Me.ToolStrip.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdOK, Me.cmdExit})
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.cmdOK.Image = My.Resources.Import
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Text = "Xếp tự động"
        Me.cmdExit.Image = My.Resources.Close
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Text = "Thoát"
        Me.TreeViewLopCheck1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TreeViewLopCheck1.Location = New System.Drawing.Point(0, 28)
        Me.TreeViewLopCheck1.Name = "TreeViewLopCheck1"
        Me.TreeViewLopCheck1.Size = New System.Drawing.Size(435, 469)
        Me.ClientSize = New System.Drawing.Size(433, 494)
        Me.Controls.Add(Me.TreeViewLopCheck1)
        Me.Controls.Add(Me.ToolStrip)
        Me.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Name = "frmTKB_sapxep_auto_lop"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Xếp tự động TKB lớp"
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
