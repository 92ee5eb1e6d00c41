<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQuanLyDoiBuGio
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.ToolStrip = New System.Windows.Forms.ToolStrip
        Me.cmdTim_kiem = New System.Windows.Forms.ToolStripButton
        Me.cmdDuyet = New System.Windows.Forms.ToolStripButton
        Me.cmdHuyDuyet = New System.Windows.Forms.ToolStripButton
        Me.cmdPrint = New System.Windows.Forms.ToolStripDropDownButton
        Me.cmdKeHoachMonTrongKy = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdExcel = New System.Windows.Forms.ToolStripButton
        Me.cmdExit = New System.Windows.Forms.ToolStripButton
        Me.cmbHoc_ky = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbNam_hoc = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmbID_khoa = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.grdViewDoiBuGio = New System.Windows.Forms.DataGridView
        Me.Chon = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.Ten_lop = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Ten_mon = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Hoc_ky = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Nam_hoc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Ho_ten = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Tu_ngay = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Tu_tiet = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Den_ngay = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Den_tiet = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Ly_do = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Ghi_chu = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Trang_thai_dang_ky = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Trang_thai_duyet = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Ly_do_huy_duyet = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Ngay_duyet = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.chkAll1 = New System.Windows.Forms.CheckBox
        Me.txtHoc_phan = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmbID_cb = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmbID_trang_thai = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmbID_trang_thai_duyet = New System.Windows.Forms.ComboBox
        Me.dtpTu_ngay = New System.Windows.Forms.DateTimePicker
        Me.dtpDen_ngay = New System.Windows.Forms.DateTimePicker
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtLy_do_duyet = New System.Windows.Forms.TextBox
        Me.HeKhoaKhoaLop1 = New UniSchedule.HeKhoaKhoaLop
        Me.ToolStrip.SuspendLayout()
        CType(Me.grdViewDoiBuGio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip
        '
        Me.ToolStrip.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.ToolStrip.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdTim_kiem, Me.cmdDuyet, Me.cmdHuyDuyet, Me.cmdPrint, Me.cmdExcel, Me.cmdExit})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ToolStrip.Size = New System.Drawing.Size(1226, 25)
        Me.ToolStrip.TabIndex = 70
        Me.ToolStrip.Text = "ToolStrip1"
        '
        'cmdTim_kiem
        '
        Me.cmdTim_kiem.Image = My.Resources.Resources.Search
        Me.cmdTim_kiem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdTim_kiem.Name = "cmdTim_kiem"
        Me.cmdTim_kiem.Size = New System.Drawing.Size(175, 22)
        Me.cmdTim_kiem.Text = "Lọc danh sách đăng ký"
        '
        'cmdDuyet
        '
        Me.cmdDuyet.Image = My.Resources.Resources.Save
        Me.cmdDuyet.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdDuyet.Name = "cmdDuyet"
        Me.cmdDuyet.Size = New System.Drawing.Size(132, 22)
        Me.cmdDuyet.Text = "Duyệt đổi bù giờ"
        '
        'cmdHuyDuyet
        '
        Me.cmdHuyDuyet.Image = My.Resources.Resources.Delete
        Me.cmdHuyDuyet.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdHuyDuyet.Name = "cmdHuyDuyet"
        Me.cmdHuyDuyet.Size = New System.Drawing.Size(93, 22)
        Me.cmdHuyDuyet.Text = "Hủy Duyệt"
        '
        'cmdPrint
        '
        Me.cmdPrint.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdKeHoachMonTrongKy})
        Me.cmdPrint.Image = My.Resources.Resources.Print
        Me.cmdPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(110, 22)
        Me.cmdPrint.Text = "In kế hoạch"
        Me.cmdPrint.ToolTipText = "In báo cáo"
        '
        'cmdKeHoachMonTrongKy
        '
        Me.cmdKeHoachMonTrongKy.Image = My.Resources.Resources.Print
        Me.cmdKeHoachMonTrongKy.Name = "cmdKeHoachMonTrongKy"
        Me.cmdKeHoachMonTrongKy.Size = New System.Drawing.Size(198, 22)
        Me.cmdKeHoachMonTrongKy.Text = "Danh sách đăng ký"
        '
        'cmdExcel
        '
        Me.cmdExcel.Image = My.Resources.Resources.Excel
        Me.cmdExcel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdExcel.Name = "cmdExcel"
        Me.cmdExcel.Size = New System.Drawing.Size(93, 22)
        Me.cmdExcel.Text = "Xuất Excel"
        '
        'cmdExit
        '
        Me.cmdExit.Image = My.Resources.Resources.Close
        Me.cmdExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(65, 22)
        Me.cmdExit.Text = "Thoát"
        '
        'cmbHoc_ky
        '
        Me.cmbHoc_ky.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHoc_ky.Location = New System.Drawing.Point(97, 67)
        Me.cmbHoc_ky.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmbHoc_ky.Name = "cmbHoc_ky"
        Me.cmbHoc_ky.Size = New System.Drawing.Size(80, 24)
        Me.cmbHoc_ky.TabIndex = 107
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(23, 65)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 29)
        Me.Label1.TabIndex = 106
        Me.Label1.Text = "Học kỳ:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbNam_hoc
        '
        Me.cmbNam_hoc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNam_hoc.Location = New System.Drawing.Point(273, 67)
        Me.cmbNam_hoc.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmbNam_hoc.Name = "cmbNam_hoc"
        Me.cmbNam_hoc.Size = New System.Drawing.Size(121, 24)
        Me.cmbNam_hoc.TabIndex = 105
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(182, 65)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(84, 29)
        Me.Label2.TabIndex = 104
        Me.Label2.Text = "Năm học:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbID_khoa
        '
        Me.cmbID_khoa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbID_khoa.Location = New System.Drawing.Point(541, 67)
        Me.cmbID_khoa.Name = "cmbID_khoa"
        Me.cmbID_khoa.Size = New System.Drawing.Size(229, 24)
        Me.cmbID_khoa.TabIndex = 110
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(475, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 20)
        Me.Label3.TabIndex = 109
        Me.Label3.Text = "Khoa:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grdViewDoiBuGio
        '
        Me.grdViewDoiBuGio.AllowUserToAddRows = False
        Me.grdViewDoiBuGio.AllowUserToDeleteRows = False
        Me.grdViewDoiBuGio.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdViewDoiBuGio.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdViewDoiBuGio.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdViewDoiBuGio.ColumnHeadersHeight = 60
        Me.grdViewDoiBuGio.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Chon, Me.Ten_lop, Me.Ten_mon, Me.Hoc_ky, Me.Nam_hoc, Me.Ho_ten, Me.Tu_ngay, Me.Tu_tiet, Me.Den_ngay, Me.Den_tiet, Me.Ly_do, Me.Ghi_chu, Me.Trang_thai_dang_ky, Me.Trang_thai_duyet, Me.Ly_do_huy_duyet, Me.Ngay_duyet})
        Me.grdViewDoiBuGio.Location = New System.Drawing.Point(0, 155)
        Me.grdViewDoiBuGio.Name = "grdViewDoiBuGio"
        Me.grdViewDoiBuGio.RowHeadersVisible = False
        Me.grdViewDoiBuGio.RowHeadersWidth = 30
        Me.grdViewDoiBuGio.ShowCellErrors = False
        Me.grdViewDoiBuGio.ShowCellToolTips = False
        Me.grdViewDoiBuGio.Size = New System.Drawing.Size(1226, 410)
        Me.grdViewDoiBuGio.TabIndex = 111
        '
        'Chon
        '
        Me.Chon.DataPropertyName = "Chon"
        Me.Chon.FalseValue = "0"
        Me.Chon.Frozen = True
        Me.Chon.HeaderText = "Chọn"
        Me.Chon.MinimumWidth = 40
        Me.Chon.Name = "Chon"
        Me.Chon.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Chon.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Chon.TrueValue = "1"
        Me.Chon.Width = 40
        '
        'Ten_lop
        '
        Me.Ten_lop.DataPropertyName = "Ten_lop"
        Me.Ten_lop.Frozen = True
        Me.Ten_lop.HeaderText = "Tên lớp"
        Me.Ten_lop.MinimumWidth = 120
        Me.Ten_lop.Name = "Ten_lop"
        Me.Ten_lop.ReadOnly = True
        Me.Ten_lop.Width = 120
        '
        'Ten_mon
        '
        Me.Ten_mon.DataPropertyName = "Ten_mon"
        Me.Ten_mon.Frozen = True
        Me.Ten_mon.HeaderText = "Tên môn"
        Me.Ten_mon.MinimumWidth = 300
        Me.Ten_mon.Name = "Ten_mon"
        Me.Ten_mon.ReadOnly = True
        Me.Ten_mon.Width = 300
        '
        'Hoc_ky
        '
        Me.Hoc_ky.DataPropertyName = "Hoc_ky"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Hoc_ky.DefaultCellStyle = DataGridViewCellStyle2
        Me.Hoc_ky.HeaderText = "Học kỳ"
        Me.Hoc_ky.MinimumWidth = 120
        Me.Hoc_ky.Name = "Hoc_ky"
        Me.Hoc_ky.ReadOnly = True
        Me.Hoc_ky.Width = 120
        '
        'Nam_hoc
        '
        Me.Nam_hoc.DataPropertyName = "Nam_hoc"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Nam_hoc.DefaultCellStyle = DataGridViewCellStyle3
        Me.Nam_hoc.HeaderText = "Năm học"
        Me.Nam_hoc.MinimumWidth = 120
        Me.Nam_hoc.Name = "Nam_hoc"
        Me.Nam_hoc.ReadOnly = True
        Me.Nam_hoc.Width = 120
        '
        'Ho_ten
        '
        Me.Ho_ten.DataPropertyName = "Ho_ten"
        Me.Ho_ten.HeaderText = "Giáo viên"
        Me.Ho_ten.MinimumWidth = 120
        Me.Ho_ten.Name = "Ho_ten"
        Me.Ho_ten.ReadOnly = True
        Me.Ho_ten.Width = 120
        '
        'Tu_ngay
        '
        Me.Tu_ngay.DataPropertyName = "Tu_ngay"
        Me.Tu_ngay.HeaderText = "Ngày nghỉ"
        Me.Tu_ngay.MinimumWidth = 100
        Me.Tu_ngay.Name = "Tu_ngay"
        Me.Tu_ngay.ReadOnly = True
        '
        'Tu_tiet
        '
        Me.Tu_tiet.DataPropertyName = "Tu_tiet"
        Me.Tu_tiet.HeaderText = "Tiết nghỉ"
        Me.Tu_tiet.MinimumWidth = 80
        Me.Tu_tiet.Name = "Tu_tiet"
        Me.Tu_tiet.ReadOnly = True
        Me.Tu_tiet.Width = 80
        '
        'Den_ngay
        '
        Me.Den_ngay.DataPropertyName = "Den_ngay"
        Me.Den_ngay.HeaderText = "Ngày dạy"
        Me.Den_ngay.MinimumWidth = 80
        Me.Den_ngay.Name = "Den_ngay"
        Me.Den_ngay.ReadOnly = True
        Me.Den_ngay.Width = 80
        '
        'Den_tiet
        '
        Me.Den_tiet.DataPropertyName = "Den_tiet"
        Me.Den_tiet.HeaderText = "Tiết dạy"
        Me.Den_tiet.MinimumWidth = 80
        Me.Den_tiet.Name = "Den_tiet"
        Me.Den_tiet.ReadOnly = True
        Me.Den_tiet.Width = 80
        '
        'Ly_do
        '
        Me.Ly_do.DataPropertyName = "Ly_do"
        Me.Ly_do.HeaderText = "Lý do"
        Me.Ly_do.MinimumWidth = 150
        Me.Ly_do.Name = "Ly_do"
        Me.Ly_do.ReadOnly = True
        Me.Ly_do.Width = 150
        '
        'Ghi_chu
        '
        Me.Ghi_chu.DataPropertyName = "Ghi_chu"
        Me.Ghi_chu.HeaderText = "Ghi chú"
        Me.Ghi_chu.MinimumWidth = 150
        Me.Ghi_chu.Name = "Ghi_chu"
        Me.Ghi_chu.ReadOnly = True
        Me.Ghi_chu.Width = 150
        '
        'Trang_thai_dang_ky
        '
        Me.Trang_thai_dang_ky.DataPropertyName = "Trang_thai_dang_ky"
        Me.Trang_thai_dang_ky.HeaderText = "Trạng thái đăng ký"
        Me.Trang_thai_dang_ky.MinimumWidth = 150
        Me.Trang_thai_dang_ky.Name = "Trang_thai_dang_ky"
        Me.Trang_thai_dang_ky.ReadOnly = True
        Me.Trang_thai_dang_ky.Width = 150
        '
        'Trang_thai_duyet
        '
        Me.Trang_thai_duyet.DataPropertyName = "Trang_thai_duyet"
        Me.Trang_thai_duyet.HeaderText = "Trạng thái duyệt"
        Me.Trang_thai_duyet.Name = "Trang_thai_duyet"
        Me.Trang_thai_duyet.ReadOnly = True
        '
        'Ly_do_huy_duyet
        '
        Me.Ly_do_huy_duyet.DataPropertyName = "Ly_do_huy_duyet"
        Me.Ly_do_huy_duyet.HeaderText = "Lý do hủy duyệt"
        Me.Ly_do_huy_duyet.MinimumWidth = 100
        Me.Ly_do_huy_duyet.Name = "Ly_do_huy_duyet"
        Me.Ly_do_huy_duyet.ReadOnly = True
        '
        'Ngay_duyet
        '
        Me.Ngay_duyet.DataPropertyName = "Ngay_duyet"
        Me.Ngay_duyet.HeaderText = "Ngày duyệt"
        Me.Ngay_duyet.Name = "Ngay_duyet"
        Me.Ngay_duyet.ReadOnly = True
        '
        'chkAll1
        '
        Me.chkAll1.AutoSize = True
        Me.chkAll1.BackColor = System.Drawing.Color.Transparent
        Me.chkAll1.Location = New System.Drawing.Point(6, 105)
        Me.chkAll1.Name = "chkAll1"
        Me.chkAll1.Size = New System.Drawing.Size(100, 20)
        Me.chkAll1.TabIndex = 112
        Me.chkAll1.Text = "Chọn tất cả"
        Me.chkAll1.UseVisualStyleBackColor = False
        '
        'txtHoc_phan
        '
        Me.txtHoc_phan.Location = New System.Drawing.Point(273, 99)
        Me.txtHoc_phan.Name = "txtHoc_phan"
        Me.txtHoc_phan.Size = New System.Drawing.Size(320, 23)
        Me.txtHoc_phan.TabIndex = 123
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(181, 100)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(86, 20)
        Me.Label8.TabIndex = 120
        Me.Label8.Text = "Học phần:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(772, 69)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(102, 20)
        Me.Label4.TabIndex = 109
        Me.Label4.Text = "Giáo viên:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbID_cb
        '
        Me.cmbID_cb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbID_cb.Location = New System.Drawing.Point(875, 67)
        Me.cmbID_cb.Name = "cmbID_cb"
        Me.cmbID_cb.Size = New System.Drawing.Size(339, 24)
        Me.cmbID_cb.TabIndex = 110
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(581, 100)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(160, 20)
        Me.Label5.TabIndex = 109
        Me.Label5.Text = "Trạng thái đăng ký:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label5.Visible = False
        '
        'cmbID_trang_thai
        '
        Me.cmbID_trang_thai.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbID_trang_thai.Items.AddRange(New Object() {"Tất cả", "Đăng ký đổi, bù giờ", "Đăng ký nghỉ"})
        Me.cmbID_trang_thai.Location = New System.Drawing.Point(747, 98)
        Me.cmbID_trang_thai.Name = "cmbID_trang_thai"
        Me.cmbID_trang_thai.Size = New System.Drawing.Size(164, 24)
        Me.cmbID_trang_thai.TabIndex = 110
        Me.cmbID_trang_thai.Visible = False
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(917, 100)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(127, 20)
        Me.Label6.TabIndex = 109
        Me.Label6.Text = "Trạng thái duyệt:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbID_trang_thai_duyet
        '
        Me.cmbID_trang_thai_duyet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbID_trang_thai_duyet.Items.AddRange(New Object() {"Chưa duyệt", "Đã duyệt", "Hủy duyệt"})
        Me.cmbID_trang_thai_duyet.Location = New System.Drawing.Point(1050, 98)
        Me.cmbID_trang_thai_duyet.Name = "cmbID_trang_thai_duyet"
        Me.cmbID_trang_thai_duyet.Size = New System.Drawing.Size(164, 24)
        Me.cmbID_trang_thai_duyet.TabIndex = 110
        '
        'dtpTu_ngay
        '
        Me.dtpTu_ngay.CustomFormat = "dd/MM/yyyy"
        Me.dtpTu_ngay.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpTu_ngay.Location = New System.Drawing.Point(273, 127)
        Me.dtpTu_ngay.Name = "dtpTu_ngay"
        Me.dtpTu_ngay.Size = New System.Drawing.Size(111, 23)
        Me.dtpTu_ngay.TabIndex = 124
        '
        'dtpDen_ngay
        '
        Me.dtpDen_ngay.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDen_ngay.Location = New System.Drawing.Point(482, 127)
        Me.dtpDen_ngay.Name = "dtpDen_ngay"
        Me.dtpDen_ngay.Size = New System.Drawing.Size(111, 23)
        Me.dtpDen_ngay.TabIndex = 125
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(180, 128)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(86, 20)
        Me.Label7.TabIndex = 120
        Me.Label7.Text = "Từ ngày:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(390, 128)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(86, 20)
        Me.Label9.TabIndex = 120
        Me.Label9.Text = "Đến ngày"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(599, 128)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(142, 20)
        Me.Label10.TabIndex = 120
        Me.Label10.Text = "Lý do duyêt, hủy:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtLy_do_duyet
        '
        Me.txtLy_do_duyet.Location = New System.Drawing.Point(747, 127)
        Me.txtLy_do_duyet.Name = "txtLy_do_duyet"
        Me.txtLy_do_duyet.Size = New System.Drawing.Size(467, 23)
        Me.txtLy_do_duyet.TabIndex = 123
        '
        'HeKhoaKhoaLop1
        '
        Me.HeKhoaKhoaLop1.AutoSize = True
        Me.HeKhoaKhoaLop1.BackColor = System.Drawing.Color.Transparent
        Me.HeKhoaKhoaLop1.dtLop = Nothing
        Me.HeKhoaKhoaLop1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HeKhoaKhoaLop1.Location = New System.Drawing.Point(6, 34)
        Me.HeKhoaKhoaLop1.Margin = New System.Windows.Forms.Padding(0)
        Me.HeKhoaKhoaLop1.Name = "HeKhoaKhoaLop1"
        Me.HeKhoaKhoaLop1.Size = New System.Drawing.Size(1211, 28)
        Me.HeKhoaKhoaLop1.TabIndex = 108
        '
        'frmQuanLyDoiBuGio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1226, 566)
        Me.Controls.Add(Me.dtpDen_ngay)
        Me.Controls.Add(Me.dtpTu_ngay)
        Me.Controls.Add(Me.txtLy_do_duyet)
        Me.Controls.Add(Me.txtHoc_phan)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.chkAll1)
        Me.Controls.Add(Me.grdViewDoiBuGio)
        Me.Controls.Add(Me.cmbID_cb)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmbID_trang_thai_duyet)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cmbID_trang_thai)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cmbID_khoa)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.HeKhoaKhoaLop1)
        Me.Controls.Add(Me.cmbHoc_ky)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbNam_hoc)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ToolStrip)
        Me.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmQuanLyDoiBuGio"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Quản lý đổi bù giờ"
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        CType(Me.grdViewDoiBuGio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdDuyet As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdPrint As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents cmdKeHoachMonTrongKy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdExcel As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmbHoc_ky As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbNam_hoc As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents HeKhoaKhoaLop1 As UniSchedule.HeKhoaKhoaLop
    Friend WithEvents cmbID_khoa As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents grdViewDoiBuGio As System.Windows.Forms.DataGridView
    Friend WithEvents chkAll1 As System.Windows.Forms.CheckBox
    Friend WithEvents txtHoc_phan As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbID_cb As System.Windows.Forms.ComboBox
    Friend WithEvents cmdTim_kiem As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbID_trang_thai As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbID_trang_thai_duyet As System.Windows.Forms.ComboBox
    Friend WithEvents dtpTu_ngay As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpDen_ngay As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmdHuyDuyet As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtLy_do_duyet As System.Windows.Forms.TextBox
    Friend WithEvents Chon As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Ten_lop As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Ten_mon As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Hoc_ky As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Nam_hoc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Ho_ten As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Tu_ngay As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Tu_tiet As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Den_ngay As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Den_tiet As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Ly_do As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Ghi_chu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Trang_thai_dang_ky As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Trang_thai_duyet As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Ly_do_huy_duyet As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Ngay_duyet As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
