<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTKB_Chuyen
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdOK As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbTu_tuan As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDen_tuan As System.Windows.Forms.ComboBox
    Friend WithEvents TreeViewLopCheck1 As UniSchedule.TreeViewLopCheck
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.cmdOK = New System.Windows.Forms.ToolStripButton()
        Me.cmdExit = New System.Windows.Forms.ToolStripButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbTu_tuan = New System.Windows.Forms.ComboBox()
        Me.cmbDen_tuan = New System.Windows.Forms.ComboBox()
        Me.TreeViewLopCheck1 = New UniSchedule.TreeViewLopCheck()
        Me.ToolStrip.SuspendLayout()
        Me.SuspendLayout()
        Me.ToolStrip.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdOK, Me.cmdExit})
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.cmdOK.Image = My.Resources.Import
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Text = "Thực hiện"
        Me.cmdExit.Image = My.Resources.Close
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Text = "Thoát"
        Me.Label1.Location = New System.Drawing.Point(5, 33)
        Me.Label1.Size = New System.Drawing.Size(70, 20)
        Me.Label1.Text = "Từ tuần:"
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.cmbTu_tuan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTu_tuan.Location = New System.Drawing.Point(80, 30)
        Me.cmbTu_tuan.Name = "cmbTu_tuan"
        Me.cmbTu_tuan.Size = New System.Drawing.Size(345, 24)
        Me.Label2.Location = New System.Drawing.Point(5, 63)
        Me.Label2.Size = New System.Drawing.Size(70, 20)
        Me.Label2.Text = "Đến tuần:"
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.cmbDen_tuan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDen_tuan.Location = New System.Drawing.Point(80, 60)
        Me.cmbDen_tuan.Name = "cmbDen_tuan"
        Me.cmbDen_tuan.Size = New System.Drawing.Size(345, 24)
        Me.TreeViewLopCheck1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TreeViewLopCheck1.Location = New System.Drawing.Point(0, 92)
        Me.TreeViewLopCheck1.Name = "TreeViewLopCheck1"
        Me.TreeViewLopCheck1.Size = New System.Drawing.Size(435, 405)
        Me.ClientSize = New System.Drawing.Size(433, 494)
        Me.Controls.Add(Me.TreeViewLopCheck1)
        Me.Controls.Add(Me.cmbDen_tuan)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmbTu_tuan)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ToolStrip)
        Me.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Name = "frmTKB_Chuyen"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Chuyển TKB"
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
