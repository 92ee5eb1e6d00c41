<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HeKhoaKhoaLop
    Inherits System.Windows.Forms.UserControl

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
        Me.lblHe = New System.Windows.Forms.Label
        Me.cmbID_he = New System.Windows.Forms.ComboBox
        Me.lblKhoa = New System.Windows.Forms.Label
        Me.cmbID_khoa = New System.Windows.Forms.ComboBox
        Me.lblKhoa_hoc = New System.Windows.Forms.Label
        Me.cmbKhoa_hoc = New System.Windows.Forms.ComboBox
        Me.lblChuyen_nganh = New System.Windows.Forms.Label
        Me.cmbID_chuyen_nganh = New System.Windows.Forms.ComboBox
        Me.lblLop = New System.Windows.Forms.Label
        Me.cmbID_lop = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'lblHe
        '
        Me.lblHe.Location = New System.Drawing.Point(0, 6)
        Me.lblHe.Name = "lblHe"
        Me.lblHe.Size = New System.Drawing.Size(28, 16)
        Me.lblHe.TabIndex = 0
        Me.lblHe.Text = "Hệ"
        Me.lblHe.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbID_he
        '
        Me.cmbID_he.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbID_he.Location = New System.Drawing.Point(30, 3)
        Me.cmbID_he.Name = "cmbID_he"
        Me.cmbID_he.Size = New System.Drawing.Size(150, 24)
        Me.cmbID_he.TabIndex = 1
        '
        'lblKhoa
        '
        Me.lblKhoa.Location = New System.Drawing.Point(188, 6)
        Me.lblKhoa.Name = "lblKhoa"
        Me.lblKhoa.Size = New System.Drawing.Size(42, 16)
        Me.lblKhoa.TabIndex = 2
        Me.lblKhoa.Text = "Khoa"
        Me.lblKhoa.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbID_khoa
        '
        Me.cmbID_khoa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbID_khoa.Location = New System.Drawing.Point(232, 3)
        Me.cmbID_khoa.Name = "cmbID_khoa"
        Me.cmbID_khoa.Size = New System.Drawing.Size(230, 24)
        Me.cmbID_khoa.TabIndex = 3
        '
        'lblKhoa_hoc
        '
        Me.lblKhoa_hoc.Location = New System.Drawing.Point(470, 6)
        Me.lblKhoa_hoc.Name = "lblKhoa_hoc"
        Me.lblKhoa_hoc.Size = New System.Drawing.Size(42, 16)
        Me.lblKhoa_hoc.TabIndex = 4
        Me.lblKhoa_hoc.Text = "Khóa"
        Me.lblKhoa_hoc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbKhoa_hoc
        '
        Me.cmbKhoa_hoc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKhoa_hoc.Location = New System.Drawing.Point(514, 3)
        Me.cmbKhoa_hoc.Name = "cmbKhoa_hoc"
        Me.cmbKhoa_hoc.Size = New System.Drawing.Size(80, 24)
        Me.cmbKhoa_hoc.TabIndex = 5
        '
        'lblChuyen_nganh
        '
        Me.lblChuyen_nganh.Location = New System.Drawing.Point(602, 6)
        Me.lblChuyen_nganh.Name = "lblChuyen_nganh"
        Me.lblChuyen_nganh.Size = New System.Drawing.Size(66, 16)
        Me.lblChuyen_nganh.TabIndex = 6
        Me.lblChuyen_nganh.Text = "C.Ngành"
        Me.lblChuyen_nganh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbID_chuyen_nganh
        '
        Me.cmbID_chuyen_nganh.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbID_chuyen_nganh.Location = New System.Drawing.Point(670, 3)
        Me.cmbID_chuyen_nganh.Name = "cmbID_chuyen_nganh"
        Me.cmbID_chuyen_nganh.Size = New System.Drawing.Size(250, 24)
        Me.cmbID_chuyen_nganh.TabIndex = 7
        '
        'lblLop
        '
        Me.lblLop.Location = New System.Drawing.Point(928, 6)
        Me.lblLop.Name = "lblLop"
        Me.lblLop.Size = New System.Drawing.Size(34, 16)
        Me.lblLop.TabIndex = 8
        Me.lblLop.Text = "Lớp"
        Me.lblLop.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbID_lop
        '
        Me.cmbID_lop.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbID_lop.Location = New System.Drawing.Point(964, 3)
        Me.cmbID_lop.Name = "cmbID_lop"
        Me.cmbID_lop.Size = New System.Drawing.Size(200, 24)
        Me.cmbID_lop.TabIndex = 9
        '
        'HeKhoaKhoaLop
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblHe)
        Me.Controls.Add(Me.cmbID_he)
        Me.Controls.Add(Me.lblKhoa)
        Me.Controls.Add(Me.cmbID_khoa)
        Me.Controls.Add(Me.lblKhoa_hoc)
        Me.Controls.Add(Me.cmbKhoa_hoc)
        Me.Controls.Add(Me.lblChuyen_nganh)
        Me.Controls.Add(Me.cmbID_chuyen_nganh)
        Me.Controls.Add(Me.lblLop)
        Me.Controls.Add(Me.cmbID_lop)
        Me.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Name = "HeKhoaKhoaLop"
        Me.Size = New System.Drawing.Size(1172, 28)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblHe As System.Windows.Forms.Label
    Public WithEvents cmbID_he As System.Windows.Forms.ComboBox
    Friend WithEvents lblKhoa As System.Windows.Forms.Label
    Public WithEvents cmbID_khoa As System.Windows.Forms.ComboBox
    Friend WithEvents lblKhoa_hoc As System.Windows.Forms.Label
    Public WithEvents cmbKhoa_hoc As System.Windows.Forms.ComboBox
    Friend WithEvents lblChuyen_nganh As System.Windows.Forms.Label
    Public WithEvents cmbID_chuyen_nganh As System.Windows.Forms.ComboBox
    Friend WithEvents lblLop As System.Windows.Forms.Label
    Public WithEvents cmbID_lop As System.Windows.Forms.ComboBox
End Class
