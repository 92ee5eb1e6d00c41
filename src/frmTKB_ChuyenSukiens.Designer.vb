<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTKB_ChuyenSukiens
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblSu_kien As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbTuan As System.Windows.Forms.ComboBox
    Friend WithEvents cmbThu As System.Windows.Forms.ComboBox
    Friend WithEvents cmbNhom As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPhong As System.Windows.Forms.ComboBox
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.cmdSave = New System.Windows.Forms.ToolStripButton()
        Me.cmdExit = New System.Windows.Forms.ToolStripButton()
        Me.lblSu_kien = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbTuan = New System.Windows.Forms.ComboBox()
        Me.cmbThu = New System.Windows.Forms.ComboBox()
        Me.cmbNhom = New System.Windows.Forms.ComboBox()
        Me.cmbPhong = New System.Windows.Forms.ComboBox()
        Me.ToolStrip.SuspendLayout()
        Me.SuspendLayout()
        Me.ToolStrip.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdSave, Me.cmdExit})
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.cmdSave.Image = My.Resources.Save
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Text = "Lưu"
        Me.cmdExit.Image = My.Resources.Close
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Text = "Thoát"
        Me.lblSu_kien.BackColor = System.Drawing.Color.Transparent
        Me.lblSu_kien.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblSu_kien.Location = New System.Drawing.Point(12, 35)
        Me.lblSu_kien.Name = "lblSu_kien"
        Me.lblSu_kien.Size = New System.Drawing.Size(460, 40)
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(12, 88)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 20)
        Me.Label1.Text = "Tuần:"
        Me.cmbTuan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTuan.Location = New System.Drawing.Point(120, 85)
        Me.cmbTuan.Name = "cmbTuan"
        Me.cmbTuan.Size = New System.Drawing.Size(350, 22)
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(12, 118)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 20)
        Me.Label2.Text = "Thứ:"
        Me.cmbThu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbThu.Location = New System.Drawing.Point(120, 115)
        Me.cmbThu.Name = "cmbThu"
        Me.cmbThu.Size = New System.Drawing.Size(350, 22)
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(12, 148)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 20)
        Me.Label3.Text = "Ca, tiết:"
        Me.cmbNhom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNhom.Location = New System.Drawing.Point(120, 145)
        Me.cmbNhom.Name = "cmbNhom"
        Me.cmbNhom.Size = New System.Drawing.Size(350, 22)
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(12, 178)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 20)
        Me.Label4.Text = "Phòng học:"
        Me.cmbPhong.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPhong.Location = New System.Drawing.Point(120, 175)
        Me.cmbPhong.Name = "cmbPhong"
        Me.cmbPhong.Size = New System.Drawing.Size(350, 22)
        Me.ClientSize = New System.Drawing.Size(484, 215)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmbPhong, Me.Label4, Me.cmbNhom, Me.Label3, Me.cmbThu, Me.Label2, Me.cmbTuan, Me.Label1, Me.lblSu_kien, Me.ToolStrip})
        Me.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTKB_ChuyenSukiens"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Chuyển lịch học"
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
