<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKeHoachKyHieu
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.ToolStrip = New System.Windows.Forms.ToolStrip
        Me.cmdAdd = New System.Windows.Forms.ToolStripButton
        Me.cmdSave = New System.Windows.Forms.ToolStripButton
        Me.cmdEdit = New System.Windows.Forms.ToolStripButton
        Me.cmdDelete = New System.Windows.Forms.ToolStripButton
        Me.cmdCancel = New System.Windows.Forms.ToolStripButton
        Me.cmdClose = New System.Windows.Forms.ToolStripButton
        Me.grdKyHieu = New System.Windows.Forms.DataGridView
        Me.ID_ky_hieu = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Ky_hieu = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Ten_ky_hieu = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.bgColorName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.txtColorName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Hoc_van_hoa = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.txtTen_ky_hieu = New System.Windows.Forms.TextBox
        Me.txtKy_hieu = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtbgColorName = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txttxtColorName = New System.Windows.Forms.TextBox
        Me.chkHoc_van_hoa = New System.Windows.Forms.CheckBox
        Me.ToolStrip.SuspendLayout()
        CType(Me.grdKyHieu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip
        '
        Me.ToolStrip.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.ToolStrip.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdAdd, Me.cmdEdit, Me.cmdSave, Me.cmdDelete, Me.cmdCancel, Me.cmdClose})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ToolStrip.Size = New System.Drawing.Size(883, 25)
        Me.ToolStrip.TabIndex = 29
        Me.ToolStrip.Text = "ToolStrip1"
        '
        'cmdAdd
        '
        Me.cmdAdd.Image = My.Resources.Resources.Add
        Me.cmdAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(64, 22)
        Me.cmdAdd.Text = "Thêm"
        '
        'cmdSave
        '
        Me.cmdSave.Image = My.Resources.Resources.Save
        Me.cmdSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(53, 22)
        Me.cmdSave.Text = "Lưu"
        Me.cmdSave.Visible = False
        '
        'cmdEdit
        '
        Me.cmdEdit.Image = My.Resources.Resources.Edit
        Me.cmdEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.Size = New System.Drawing.Size(54, 22)
        Me.cmdEdit.Text = "Sửa"
        '
        'cmdDelete
        '
        Me.cmdDelete.Image = My.Resources.Resources.Delete
        Me.cmdDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(52, 22)
        Me.cmdDelete.Text = "Xoá"
        '
        'cmdCancel
        '
        Me.cmdCancel.Image = My.Resources.Resources.Cancel
        Me.cmdCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(52, 22)
        Me.cmdCancel.Text = "Hủy"
        Me.cmdCancel.Visible = False
        '
        'cmdClose
        '
        Me.cmdClose.Image = My.Resources.Resources.Close
        Me.cmdClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(65, 22)
        Me.cmdClose.Text = "Thoát"
        '
        'grdKyHieu
        '
        Me.grdKyHieu.AllowUserToAddRows = False
        Me.grdKyHieu.AllowUserToDeleteRows = False
        Me.grdKyHieu.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdKyHieu.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.grdKyHieu.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdKyHieu.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ID_ky_hieu, Me.Ky_hieu, Me.Ten_ky_hieu, Me.bgColorName, Me.txtColorName, Me.Hoc_van_hoa})
        Me.grdKyHieu.Location = New System.Drawing.Point(0, 96)
        Me.grdKyHieu.Name = "grdKyHieu"
        Me.grdKyHieu.ReadOnly = True
        Me.grdKyHieu.Size = New System.Drawing.Size(883, 471)
        Me.grdKyHieu.TabIndex = 30
        '
        'ID_ky_hieu
        '
        Me.ID_ky_hieu.DataPropertyName = "ID_ky_hieu"
        Me.ID_ky_hieu.HeaderText = "ID_ky_hieu"
        Me.ID_ky_hieu.Name = "ID_ky_hieu"
        Me.ID_ky_hieu.ReadOnly = True
        Me.ID_ky_hieu.Visible = False
        '
        'Ky_hieu
        '
        Me.Ky_hieu.DataPropertyName = "ky_hieu"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Ky_hieu.DefaultCellStyle = DataGridViewCellStyle1
        Me.Ky_hieu.HeaderText = "Ký hiệu"
        Me.Ky_hieu.MinimumWidth = 100
        Me.Ky_hieu.Name = "Ky_hieu"
        Me.Ky_hieu.ReadOnly = True
        '
        'Ten_ky_hieu
        '
        Me.Ten_ky_hieu.DataPropertyName = "Ten_ky_hieu"
        Me.Ten_ky_hieu.HeaderText = "Tên ký hiệu"
        Me.Ten_ky_hieu.MinimumWidth = 200
        Me.Ten_ky_hieu.Name = "Ten_ky_hieu"
        Me.Ten_ky_hieu.ReadOnly = True
        Me.Ten_ky_hieu.Width = 200
        '
        'bgColorName
        '
        Me.bgColorName.DataPropertyName = "bgColorName"
        Me.bgColorName.HeaderText = "Mầu nền"
        Me.bgColorName.MinimumWidth = 100
        Me.bgColorName.Name = "bgColorName"
        Me.bgColorName.ReadOnly = True
        '
        'txtColorName
        '
        Me.txtColorName.DataPropertyName = "txtColorName"
        Me.txtColorName.HeaderText = "Mầu chữ"
        Me.txtColorName.MinimumWidth = 100
        Me.txtColorName.Name = "txtColorName"
        Me.txtColorName.ReadOnly = True
        '
        'Hoc_van_hoa
        '
        Me.Hoc_van_hoa.DataPropertyName = "Hoc_van_hoa"
        Me.Hoc_van_hoa.FalseValue = "False"
        Me.Hoc_van_hoa.HeaderText = "Học văn hóa"
        Me.Hoc_van_hoa.MinimumWidth = 200
        Me.Hoc_van_hoa.Name = "Hoc_van_hoa"
        Me.Hoc_van_hoa.ReadOnly = True
        Me.Hoc_van_hoa.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Hoc_van_hoa.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Hoc_van_hoa.TrueValue = "True"
        Me.Hoc_van_hoa.Width = 200
        '
        'txtTen_ky_hieu
        '
        Me.txtTen_ky_hieu.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTen_ky_hieu.Location = New System.Drawing.Point(364, 28)
        Me.txtTen_ky_hieu.Name = "txtTen_ky_hieu"
        Me.txtTen_ky_hieu.Size = New System.Drawing.Size(355, 23)
        Me.txtTen_ky_hieu.TabIndex = 59
        '
        'txtKy_hieu
        '
        Me.txtKy_hieu.Location = New System.Drawing.Point(128, 28)
        Me.txtKy_hieu.Name = "txtKy_hieu"
        Me.txtKy_hieu.Size = New System.Drawing.Size(94, 23)
        Me.txtKy_hieu.TabIndex = 58
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(258, 27)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 24)
        Me.Label5.TabIndex = 57
        Me.Label5.Text = "Tên ký hiệu:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(63, 27)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 24)
        Me.Label6.TabIndex = 56
        Me.Label6.Text = "Ký hiệu:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(12, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(115, 24)
        Me.Label1.TabIndex = 56
        Me.Label1.Text = "Mầu nền:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtbgColorName
        '
        Me.txtbgColorName.Location = New System.Drawing.Point(128, 57)
        Me.txtbgColorName.Name = "txtbgColorName"
        Me.txtbgColorName.Size = New System.Drawing.Size(94, 23)
        Me.txtbgColorName.TabIndex = 58
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(248, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(115, 24)
        Me.Label2.TabIndex = 56
        Me.Label2.Text = "Mầu chữ:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txttxtColorName
        '
        Me.txttxtColorName.Location = New System.Drawing.Point(364, 57)
        Me.txttxtColorName.Name = "txttxtColorName"
        Me.txttxtColorName.Size = New System.Drawing.Size(94, 23)
        Me.txttxtColorName.TabIndex = 58
        '
        'chkHoc_van_hoa
        '
        Me.chkHoc_van_hoa.AutoSize = True
        Me.chkHoc_van_hoa.BackColor = System.Drawing.Color.Transparent
        Me.chkHoc_van_hoa.Location = New System.Drawing.Point(487, 59)
        Me.chkHoc_van_hoa.Name = "chkHoc_van_hoa"
        Me.chkHoc_van_hoa.Size = New System.Drawing.Size(174, 20)
        Me.chkHoc_van_hoa.TabIndex = 108
        Me.chkHoc_van_hoa.Text = "Là ký hiệu học văn hóa"
        Me.chkHoc_van_hoa.UseVisualStyleBackColor = False
        '
        'frmKeHoachKyHieu
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(883, 566)
        Me.Controls.Add(Me.chkHoc_van_hoa)
        Me.Controls.Add(Me.txtTen_ky_hieu)
        Me.Controls.Add(Me.txttxtColorName)
        Me.Controls.Add(Me.txtbgColorName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtKy_hieu)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.grdKyHieu)
        Me.Controls.Add(Me.ToolStrip)
        Me.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.KeyPreview = True
        Me.Name = "frmKeHoachKyHieu"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Kế hoạch ký hiệu"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        CType(Me.grdKyHieu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents grdKyHieu As System.Windows.Forms.DataGridView
    Friend WithEvents txtTen_ky_hieu As System.Windows.Forms.TextBox
    Friend WithEvents txtKy_hieu As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtbgColorName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txttxtColorName As System.Windows.Forms.TextBox
    Friend WithEvents chkHoc_van_hoa As System.Windows.Forms.CheckBox
    Friend WithEvents cmdSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ID_ky_hieu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Ky_hieu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Ten_ky_hieu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents bgColorName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtColorName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Hoc_van_hoa As System.Windows.Forms.DataGridViewCheckBoxColumn
End Class
