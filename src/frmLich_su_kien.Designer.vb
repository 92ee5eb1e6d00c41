<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLich_su_kien
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdXep As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdBo_xep As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbThu As System.Windows.Forms.ComboBox
    Friend WithEvents cmbNhom As System.Windows.Forms.ComboBox
    Friend WithEvents grdSuKien As System.Windows.Forms.DataGridView
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.cmdXep = New System.Windows.Forms.ToolStripButton()
        Me.cmdBo_xep = New System.Windows.Forms.ToolStripButton()
        Me.cmdSave = New System.Windows.Forms.ToolStripButton()
        Me.cmdClose = New System.Windows.Forms.ToolStripButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbThu = New System.Windows.Forms.ComboBox()
        Me.cmbNhom = New System.Windows.Forms.ComboBox()
        Me.grdSuKien = New System.Windows.Forms.DataGridView()
        Me.ToolStrip.SuspendLayout()
        CType(Me.grdSuKien, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.ToolStrip.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdXep, Me.cmdBo_xep, Me.cmdSave, Me.cmdClose})
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.cmdXep.Image = My.Resources.Edit
        Me.cmdXep.Name = "cmdXep"
        Me.cmdXep.Text = "Xếp vào ô lịch"
        Me.cmdBo_xep.Image = My.Resources.Delete
        Me.cmdBo_xep.Name = "cmdBo_xep"
        Me.cmdBo_xep.Text = "Bỏ xếp"
        Me.cmdSave.Image = My.Resources.Save
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Text = "Lưu"
        Me.cmdSave.Visible = False
        Me.cmdClose.Image = My.Resources.Close
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Text = "Thoát"
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(5, 33)
        Me.Label1.Size = New System.Drawing.Size(45, 20)
        Me.Label1.Text = "Thứ:"
        Me.cmbThu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbThu.Location = New System.Drawing.Point(55, 30)
        Me.cmbThu.Name = "cmbThu"
        Me.cmbThu.Size = New System.Drawing.Size(120, 24)
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(185, 33)
        Me.Label2.Size = New System.Drawing.Size(45, 20)
        Me.Label2.Text = "Tiết:"
        Me.cmbNhom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNhom.Location = New System.Drawing.Point(235, 30)
        Me.cmbNhom.Name = "cmbNhom"
        Me.cmbNhom.Size = New System.Drawing.Size(180, 24)
        Me.grdSuKien.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdSuKien.Location = New System.Drawing.Point(0, 60)
        Me.grdSuKien.Name = "grdSuKien"
        Me.grdSuKien.ReadOnly = True
        Me.grdSuKien.Size = New System.Drawing.Size(800, 400)
        Me.ClientSize = New System.Drawing.Size(800, 460)
        Me.Controls.Add(Me.grdSuKien)
        Me.Controls.Add(Me.cmbNhom)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmbThu)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ToolStrip)
        Me.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Name = "frmLich_su_kien"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Xếp lịch thủ công"
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        CType(Me.grdSuKien, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
