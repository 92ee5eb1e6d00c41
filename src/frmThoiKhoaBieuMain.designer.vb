Partial Class frmThoiKhoaBieuMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmThoiKhoaBieuMain))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.cmdSave = New System.Windows.Forms.ToolStripButton
        Me.cmdDelete = New System.Windows.Forms.ToolStripButton
        Me.cmdXoaTKBLopGhep = New System.Windows.Forms.ToolStripButton
        Me.cmdSchedulingAuto = New System.Windows.Forms.ToolStripButton
        Me.cmdSchedulingManual = New System.Windows.Forms.ToolStripButton
        Me.cmdStatistic = New System.Windows.Forms.ToolStripDropDownButton
        Me.mnuThongKeGiaoVien = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuThongKeLop = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdThongKeGioGiangTheoTuan = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdChucNangKhac = New System.Windows.Forms.ToolStripDropDownButton
        Me.mnuSave_as = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDelete_as = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSchedulingAuto_as = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNgayNghi = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGiaoVienDay = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTKBLopHocKy = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdChuyenTKB = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdXemLichGV = New System.Windows.Forms.ToolStripButton
        Me.cmdPrintTKB = New System.Windows.Forms.ToolStripDropDownButton
        Me.cmdTKB_GiaoVien = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdTKB_Lop = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdTKB_PhongHoc = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdPrintTheoBoMon = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdInTKB_lop_KH = New System.Windows.Forms.ToolStripButton
        Me.cmdPrint = New System.Windows.Forms.ToolStripButton
        Me.cmdExportExcel = New System.Windows.Forms.ToolStripButton
        Me.cmdClose = New System.Windows.Forms.ToolStripButton
        Me.txtWid = New System.Windows.Forms.ToolStripTextBox
        Me.txtHei = New System.Windows.Forms.ToolStripTextBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabLop = New System.Windows.Forms.TabPage
        Me.HeKhoaKhoaLop1 = New HeKhoaKhoaLop
        Me.fgLop = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.TabGiaoVien = New System.Windows.Forms.TabPage
        Me.cmbGiaoVien = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.cmbID_bm = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.fgGiaoVien = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.TabPhong = New System.Windows.Forms.TabPage
        Me.cmbPhongHoc = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.cmbID_toa_nha = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.fgPhong = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.TabSuKien = New System.Windows.Forms.TabPage
        Me.HeKhoaKhoaLop_ChuaXepLich = New HeKhoaKhoaLop
        Me.fgSuKien = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.picLock = New System.Windows.Forms.PictureBox
        Me.cmbTuan = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblNo = New System.Windows.Forms.TextBox
        Me.cmbHoc_ky = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbNam_hoc = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.ToolStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabLop.SuspendLayout()
        CType(Me.fgLop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabGiaoVien.SuspendLayout()
        CType(Me.fgGiaoVien, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPhong.SuspendLayout()
        CType(Me.fgPhong, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabSuKien.SuspendLayout()
        CType(Me.fgSuKien, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLock, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.ToolStrip1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdSave, Me.cmdDelete, Me.cmdXoaTKBLopGhep, Me.cmdSchedulingAuto, Me.cmdSchedulingManual, Me.cmdStatistic, Me.cmdChucNangKhac, Me.cmdXemLichGV, Me.cmdPrintTKB, Me.cmdInTKB_lop_KH, Me.cmdPrint, Me.cmdExportExcel, Me.cmdClose, Me.txtWid, Me.txtHei})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ToolStrip1.Size = New System.Drawing.Size(1147, 25)
        Me.ToolStrip1.TabIndex = 24
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'cmdSave
        '
        Me.cmdSave.Image = My.Resources.Save
        Me.cmdSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(53, 22)
        Me.cmdSave.Text = "Lưu"
        '
        'cmdDelete
        '
        Me.cmdDelete.Image = My.Resources.Delete
        Me.cmdDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(107, 22)
        Me.cmdDelete.Text = "Xoá TKB lớp"
        '
        'cmdXoaTKBLopGhep
        '
        Me.cmdXoaTKBLopGhep.Image = My.Resources.Delete
        Me.cmdXoaTKBLopGhep.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdXoaTKBLopGhep.Name = "cmdXoaTKBLopGhep"
        Me.cmdXoaTKBLopGhep.Size = New System.Drawing.Size(143, 22)
        Me.cmdXoaTKBLopGhep.Text = "Xoá TKB lớp ghép"
        '
        'cmdSchedulingAuto
        '
        Me.cmdSchedulingAuto.Image = My.Resources.Import
        Me.cmdSchedulingAuto.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdSchedulingAuto.Name = "cmdSchedulingAuto"
        Me.cmdSchedulingAuto.Size = New System.Drawing.Size(105, 22)
        Me.cmdSchedulingAuto.Text = "Xếp tự động"
        '
        'cmdSchedulingManual
        '
        Me.cmdSchedulingManual.Image = My.Resources.Edit
        Me.cmdSchedulingManual.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdSchedulingManual.Name = "cmdSchedulingManual"
        Me.cmdSchedulingManual.Size = New System.Drawing.Size(111, 22)
        Me.cmdSchedulingManual.Text = "Xếp thủ công"
        '
        'cmdStatistic
        '
        Me.cmdStatistic.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuThongKeGiaoVien, Me.mnuThongKeLop, Me.cmdThongKeGioGiangTheoTuan})
        Me.cmdStatistic.Image = My.Resources.ThongKe
        Me.cmdStatistic.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdStatistic.Name = "cmdStatistic"
        Me.cmdStatistic.Size = New System.Drawing.Size(97, 22)
        Me.cmdStatistic.Text = "Thống kê"
        '
        'mnuThongKeGiaoVien
        '
        Me.mnuThongKeGiaoVien.Name = "mnuThongKeGiaoVien"
        Me.mnuThongKeGiaoVien.Size = New System.Drawing.Size(264, 22)
        Me.mnuThongKeGiaoVien.Text = "Số sự kiện của từng giáo viên"
        '
        'mnuThongKeLop
        '
        Me.mnuThongKeLop.Name = "mnuThongKeLop"
        Me.mnuThongKeLop.Size = New System.Drawing.Size(264, 22)
        Me.mnuThongKeLop.Text = "Số sự kiện của từng lớp"
        '
        'cmdThongKeGioGiangTheoTuan
        '
        Me.cmdThongKeGioGiangTheoTuan.Name = "cmdThongKeGioGiangTheoTuan"
        Me.cmdThongKeGioGiangTheoTuan.Size = New System.Drawing.Size(264, 22)
        Me.cmdThongKeGioGiangTheoTuan.Text = "Thống kê giờ giảng theo tuần"
        '
        'cmdChucNangKhac
        '
        Me.cmdChucNangKhac.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSave_as, Me.mnuDelete_as, Me.mnuSchedulingAuto_as, Me.mnuNgayNghi, Me.mnuGiaoVienDay, Me.mnuTKBLopHocKy, Me.cmdChuyenTKB})
        Me.cmdChucNangKhac.Image = My.Resources.NhapTruong
        Me.cmdChucNangKhac.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdChucNangKhac.Name = "cmdChucNangKhac"
        Me.cmdChucNangKhac.Size = New System.Drawing.Size(141, 22)
        Me.cmdChucNangKhac.Text = "Chức năng khác"
        '
        'mnuSave_as
        '
        Me.mnuSave_as.Image = My.Resources.Save
        Me.mnuSave_as.Name = "mnuSave_as"
        Me.mnuSave_as.Size = New System.Drawing.Size(342, 22)
        Me.mnuSave_as.Text = "Lưu TKB thành nhiều tuần"
        '
        'mnuDelete_as
        '
        Me.mnuDelete_as.Image = My.Resources.Delete
        Me.mnuDelete_as.Name = "mnuDelete_as"
        Me.mnuDelete_as.Size = New System.Drawing.Size(342, 22)
        Me.mnuDelete_as.Text = "Xoá TKB nhiểu tuần"
        '
        'mnuSchedulingAuto_as
        '
        Me.mnuSchedulingAuto_as.Image = My.Resources.Import
        Me.mnuSchedulingAuto_as.Name = "mnuSchedulingAuto_as"
        Me.mnuSchedulingAuto_as.Size = New System.Drawing.Size(342, 22)
        Me.mnuSchedulingAuto_as.Text = "Xếp tự động TKB nhiều tuần"
        '
        'mnuNgayNghi
        '
        Me.mnuNgayNghi.Image = My.Resources.ChuongTrinhDaoTao
        Me.mnuNgayNghi.Name = "mnuNgayNghi"
        Me.mnuNgayNghi.Size = New System.Drawing.Size(342, 22)
        Me.mnuNgayNghi.Text = "Thêm ngày nghỉ lớp, giáo viên, phòng học"
        '
        'mnuGiaoVienDay
        '
        Me.mnuGiaoVienDay.Image = My.Resources.HosoSV
        Me.mnuGiaoVienDay.Name = "mnuGiaoVienDay"
        Me.mnuGiaoVienDay.Size = New System.Drawing.Size(342, 22)
        Me.mnuGiaoVienDay.Text = "Nhập số lượng giáo viên giảng dạy"
        '
        'mnuTKBLopHocKy
        '
        Me.mnuTKBLopHocKy.Image = My.Resources.ChuongTrinhDaoTao
        Me.mnuTKBLopHocKy.Name = "mnuTKBLopHocKy"
        Me.mnuTKBLopHocKy.Size = New System.Drawing.Size(342, 22)
        Me.mnuTKBLopHocKy.Text = "Thời khóa biểu lớp toàn học kỳ"
        '
        'cmdChuyenTKB
        '
        Me.cmdChuyenTKB.Image = My.Resources.ChuyenLop
        Me.cmdChuyenTKB.Name = "cmdChuyenTKB"
        Me.cmdChuyenTKB.Size = New System.Drawing.Size(342, 22)
        Me.cmdChuyenTKB.Text = "Chuyển TKB"
        '
        'cmdXemLichGV
        '
        Me.cmdXemLichGV.Image = My.Resources.View
        Me.cmdXemLichGV.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdXemLichGV.Name = "cmdXemLichGV"
        Me.cmdXemLichGV.Size = New System.Drawing.Size(104, 22)
        Me.cmdXemLichGV.Text = "Xem lịch GV"
        '
        'cmdPrintTKB
        '
        Me.cmdPrintTKB.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdTKB_GiaoVien, Me.cmdTKB_Lop, Me.cmdTKB_PhongHoc, Me.cmdPrintTheoBoMon})
        Me.cmdPrintTKB.Image = My.Resources.Print
        Me.cmdPrintTKB.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdPrintTKB.Name = "cmdPrintTKB"
        Me.cmdPrintTKB.Size = New System.Drawing.Size(79, 22)
        Me.cmdPrintTKB.Text = "In TKB"
        '
        'cmdTKB_GiaoVien
        '
        Me.cmdTKB_GiaoVien.Image = My.Resources.Print
        Me.cmdTKB_GiaoVien.Name = "cmdTKB_GiaoVien"
        Me.cmdTKB_GiaoVien.Size = New System.Drawing.Size(191, 22)
        Me.cmdTKB_GiaoVien.Text = "1. TKB giáo viên"
        '
        'cmdTKB_Lop
        '
        Me.cmdTKB_Lop.Image = My.Resources.Print
        Me.cmdTKB_Lop.Name = "cmdTKB_Lop"
        Me.cmdTKB_Lop.Size = New System.Drawing.Size(191, 22)
        Me.cmdTKB_Lop.Text = "2. TKB Lớp"
        '
        'cmdTKB_PhongHoc
        '
        Me.cmdTKB_PhongHoc.Image = My.Resources.Print
        Me.cmdTKB_PhongHoc.Name = "cmdTKB_PhongHoc"
        Me.cmdTKB_PhongHoc.Size = New System.Drawing.Size(191, 22)
        Me.cmdTKB_PhongHoc.Text = "3. TKB Phòng học"
        '
        'cmdPrintTheoBoMon
        '
        Me.cmdPrintTheoBoMon.Image = My.Resources.Print
        Me.cmdPrintTheoBoMon.Name = "cmdPrintTheoBoMon"
        Me.cmdPrintTheoBoMon.Size = New System.Drawing.Size(191, 22)
        Me.cmdPrintTheoBoMon.Text = "4.TKB bộ môn"
        '
        'cmdInTKB_lop_KH
        '
        Me.cmdInTKB_lop_KH.Image = My.Resources.Print
        Me.cmdInTKB_lop_KH.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdInTKB_lop_KH.Name = "cmdInTKB_lop_KH"
        Me.cmdInTKB_lop_KH.Size = New System.Drawing.Size(149, 22)
        Me.cmdInTKB_lop_KH.Text = "In TKB Lớp theo kỳ"
        '
        'cmdPrint
        '
        Me.cmdPrint.Image = My.Resources.Print
        Me.cmdPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(102, 20)
        Me.cmdPrint.Text = "In TKB tuần"
        '
        'cmdExportExcel
        '
        Me.cmdExportExcel.Image = My.Resources.Excel
        Me.cmdExportExcel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdExportExcel.Name = "cmdExportExcel"
        Me.cmdExportExcel.Size = New System.Drawing.Size(110, 20)
        Me.cmdExportExcel.Text = "Xuất ra Excel"
        '
        'cmdClose
        '
        Me.cmdClose.Image = My.Resources.Close
        Me.cmdClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(65, 20)
        Me.cmdClose.Text = "Thoát"
        '
        'txtWid
        '
        Me.txtWid.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtWid.Name = "txtWid"
        Me.txtWid.Size = New System.Drawing.Size(25, 23)
        Me.txtWid.Text = "100"
        Me.txtWid.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtWid.Visible = False
        '
        'txtHei
        '
        Me.txtHei.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtHei.Name = "txtHei"
        Me.txtHei.Size = New System.Drawing.Size(25, 23)
        Me.txtHei.Text = "70"
        Me.txtHei.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtHei.Visible = False
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabLop)
        Me.TabControl1.Controls.Add(Me.TabGiaoVien)
        Me.TabControl1.Controls.Add(Me.TabPhong)
        Me.TabControl1.Controls.Add(Me.TabSuKien)
        Me.TabControl1.ImageList = Me.ImageList
        Me.TabControl1.ItemSize = New System.Drawing.Size(160, 20)
        Me.TabControl1.Location = New System.Drawing.Point(0, 58)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1155, 433)
        Me.TabControl1.TabIndex = 25
        '
        'TabLop
        '
        Me.TabLop.Controls.Add(Me.HeKhoaKhoaLop1)
        Me.TabLop.Controls.Add(Me.fgLop)
        Me.TabLop.ImageKey = "Lop.png"
        Me.TabLop.Location = New System.Drawing.Point(4, 24)
        Me.TabLop.Margin = New System.Windows.Forms.Padding(0)
        Me.TabLop.Name = "TabLop"
        Me.TabLop.Size = New System.Drawing.Size(1147, 405)
        Me.TabLop.TabIndex = 2
        Me.TabLop.Text = "Thời khoá biểu lớp"
        Me.TabLop.UseVisualStyleBackColor = True
        '
        'HeKhoaKhoaLop1
        '
        Me.HeKhoaKhoaLop1.AutoSize = True
        Me.HeKhoaKhoaLop1.BackColor = System.Drawing.Color.Transparent
        Me.HeKhoaKhoaLop1.dtLop = Nothing
        Me.HeKhoaKhoaLop1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HeKhoaKhoaLop1.Location = New System.Drawing.Point(5, 5)
        Me.HeKhoaKhoaLop1.Margin = New System.Windows.Forms.Padding(0)
        Me.HeKhoaKhoaLop1.Name = "HeKhoaKhoaLop1"
        Me.HeKhoaKhoaLop1.Size = New System.Drawing.Size(1138, 28)
        Me.HeKhoaKhoaLop1.TabIndex = 101
        '
        'fgLop
        '
        Me.fgLop.AllowEditing = False
        Me.fgLop.AllowFreezing = C1.Win.C1FlexGrid.AllowFreezingEnum.Both
        Me.fgLop.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Free
        Me.fgLop.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgLop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.fgLop.BackColor = System.Drawing.Color.White
        Me.fgLop.ColumnInfo = "10,1,0,0,0,110,Columns:"
        Me.fgLop.DropMode = C1.Win.C1FlexGrid.DropModeEnum.Manual
        Me.fgLop.Location = New System.Drawing.Point(0, 33)
        Me.fgLop.Margin = New System.Windows.Forms.Padding(0)
        Me.fgLop.Name = "fgLop"
        Me.fgLop.Rows.Count = 20
        Me.fgLop.Rows.DefaultSize = 22
        Me.fgLop.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.fgLop.Size = New System.Drawing.Size(1147, 372)
        Me.fgLop.StyleInfo = resources.GetString("fgLop.StyleInfo")
        Me.fgLop.TabIndex = 3
        '
        'TabGiaoVien
        '
        Me.TabGiaoVien.Controls.Add(Me.cmbGiaoVien)
        Me.TabGiaoVien.Controls.Add(Me.Label8)
        Me.TabGiaoVien.Controls.Add(Me.cmbID_bm)
        Me.TabGiaoVien.Controls.Add(Me.Label5)
        Me.TabGiaoVien.Controls.Add(Me.fgGiaoVien)
        Me.TabGiaoVien.ImageKey = "GiaoVien.png"
        Me.TabGiaoVien.Location = New System.Drawing.Point(4, 24)
        Me.TabGiaoVien.Margin = New System.Windows.Forms.Padding(0)
        Me.TabGiaoVien.Name = "TabGiaoVien"
        Me.TabGiaoVien.Size = New System.Drawing.Size(1147, 405)
        Me.TabGiaoVien.TabIndex = 3
        Me.TabGiaoVien.Text = "Thời khoá biểu giáo viên"
        Me.TabGiaoVien.UseVisualStyleBackColor = True
        '
        'cmbGiaoVien
        '
        Me.cmbGiaoVien.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGiaoVien.Location = New System.Drawing.Point(372, 3)
        Me.cmbGiaoVien.Name = "cmbGiaoVien"
        Me.cmbGiaoVien.Size = New System.Drawing.Size(209, 24)
        Me.cmbGiaoVien.TabIndex = 115
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(285, 5)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(81, 20)
        Me.Label8.TabIndex = 114
        Me.Label8.Text = "Giáo viên:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbID_bm
        '
        Me.cmbID_bm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbID_bm.Location = New System.Drawing.Point(70, 3)
        Me.cmbID_bm.Name = "cmbID_bm"
        Me.cmbID_bm.Size = New System.Drawing.Size(209, 24)
        Me.cmbID_bm.TabIndex = 115
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(3, 5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(61, 20)
        Me.Label5.TabIndex = 114
        Me.Label5.Text = "Bộ môn:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'fgGiaoVien
        '
        Me.fgGiaoVien.AllowEditing = False
        Me.fgGiaoVien.AllowFreezing = C1.Win.C1FlexGrid.AllowFreezingEnum.Both
        Me.fgGiaoVien.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Free
        Me.fgGiaoVien.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgGiaoVien.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.fgGiaoVien.BackColor = System.Drawing.Color.White
        Me.fgGiaoVien.ColumnInfo = "10,1,0,0,0,110,Columns:"
        Me.fgGiaoVien.DropMode = C1.Win.C1FlexGrid.DropModeEnum.Manual
        Me.fgGiaoVien.Location = New System.Drawing.Point(0, 30)
        Me.fgGiaoVien.Margin = New System.Windows.Forms.Padding(0)
        Me.fgGiaoVien.Name = "fgGiaoVien"
        Me.fgGiaoVien.Rows.Count = 20
        Me.fgGiaoVien.Rows.DefaultSize = 22
        Me.fgGiaoVien.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.fgGiaoVien.Size = New System.Drawing.Size(1147, 335)
        Me.fgGiaoVien.StyleInfo = resources.GetString("fgGiaoVien.StyleInfo")
        Me.fgGiaoVien.TabIndex = 2
        '
        'TabPhong
        '
        Me.TabPhong.Controls.Add(Me.cmbPhongHoc)
        Me.TabPhong.Controls.Add(Me.Label7)
        Me.TabPhong.Controls.Add(Me.cmbID_toa_nha)
        Me.TabPhong.Controls.Add(Me.Label6)
        Me.TabPhong.Controls.Add(Me.fgPhong)
        Me.TabPhong.ImageKey = "Home.png"
        Me.TabPhong.Location = New System.Drawing.Point(4, 24)
        Me.TabPhong.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPhong.Name = "TabPhong"
        Me.TabPhong.Size = New System.Drawing.Size(1147, 405)
        Me.TabPhong.TabIndex = 4
        Me.TabPhong.Text = "Thời khoá biểu phòng học"
        Me.TabPhong.UseVisualStyleBackColor = True
        '
        'cmbPhongHoc
        '
        Me.cmbPhongHoc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPhongHoc.Location = New System.Drawing.Point(394, 3)
        Me.cmbPhongHoc.Name = "cmbPhongHoc"
        Me.cmbPhongHoc.Size = New System.Drawing.Size(201, 24)
        Me.cmbPhongHoc.TabIndex = 115
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(286, 5)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(102, 20)
        Me.Label7.TabIndex = 114
        Me.Label7.Text = "Phòng học:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbID_toa_nha
        '
        Me.cmbID_toa_nha.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbID_toa_nha.Location = New System.Drawing.Point(79, 3)
        Me.cmbID_toa_nha.Name = "cmbID_toa_nha"
        Me.cmbID_toa_nha.Size = New System.Drawing.Size(201, 24)
        Me.cmbID_toa_nha.TabIndex = 115
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(4, 5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(69, 20)
        Me.Label6.TabIndex = 114
        Me.Label6.Text = "Tòa nhà:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'fgPhong
        '
        Me.fgPhong.AllowEditing = False
        Me.fgPhong.AllowFreezing = C1.Win.C1FlexGrid.AllowFreezingEnum.Both
        Me.fgPhong.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Free
        Me.fgPhong.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgPhong.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.fgPhong.BackColor = System.Drawing.Color.White
        Me.fgPhong.ColumnInfo = "10,1,0,0,0,110,Columns:"
        Me.fgPhong.DropMode = C1.Win.C1FlexGrid.DropModeEnum.Manual
        Me.fgPhong.Location = New System.Drawing.Point(0, 30)
        Me.fgPhong.Margin = New System.Windows.Forms.Padding(0)
        Me.fgPhong.Name = "fgPhong"
        Me.fgPhong.Rows.Count = 20
        Me.fgPhong.Rows.DefaultSize = 22
        Me.fgPhong.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.fgPhong.Size = New System.Drawing.Size(1147, 339)
        Me.fgPhong.StyleInfo = resources.GetString("fgPhong.StyleInfo")
        Me.fgPhong.TabIndex = 2
        '
        'TabSuKien
        '
        Me.TabSuKien.Controls.Add(Me.HeKhoaKhoaLop_ChuaXepLich)
        Me.TabSuKien.Controls.Add(Me.fgSuKien)
        Me.TabSuKien.ImageKey = "SuKien.png"
        Me.TabSuKien.Location = New System.Drawing.Point(4, 24)
        Me.TabSuKien.Margin = New System.Windows.Forms.Padding(0)
        Me.TabSuKien.Name = "TabSuKien"
        Me.TabSuKien.Size = New System.Drawing.Size(1147, 405)
        Me.TabSuKien.TabIndex = 1
        Me.TabSuKien.Text = "Sự kiện chưa xếp lịch"
        Me.TabSuKien.UseVisualStyleBackColor = True
        '
        'HeKhoaKhoaLop_ChuaXepLich
        '
        Me.HeKhoaKhoaLop_ChuaXepLich.AutoSize = True
        Me.HeKhoaKhoaLop_ChuaXepLich.BackColor = System.Drawing.Color.Transparent
        Me.HeKhoaKhoaLop_ChuaXepLich.dtLop = Nothing
        Me.HeKhoaKhoaLop_ChuaXepLich.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HeKhoaKhoaLop_ChuaXepLich.Location = New System.Drawing.Point(5, 5)
        Me.HeKhoaKhoaLop_ChuaXepLich.Margin = New System.Windows.Forms.Padding(0)
        Me.HeKhoaKhoaLop_ChuaXepLich.Name = "HeKhoaKhoaLop_ChuaXepLich"
        Me.HeKhoaKhoaLop_ChuaXepLich.Size = New System.Drawing.Size(1138, 28)
        Me.HeKhoaKhoaLop_ChuaXepLich.TabIndex = 102
        '
        'fgSuKien
        '
        Me.fgSuKien.AllowEditing = False
        Me.fgSuKien.AllowFreezing = C1.Win.C1FlexGrid.AllowFreezingEnum.Both
        Me.fgSuKien.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Free
        Me.fgSuKien.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.fgSuKien.BackColor = System.Drawing.Color.White
        Me.fgSuKien.ColumnInfo = "10,1,0,0,0,110,Columns:"
        Me.fgSuKien.DropMode = C1.Win.C1FlexGrid.DropModeEnum.Manual
        Me.fgSuKien.Location = New System.Drawing.Point(-1, 62)
        Me.fgSuKien.Margin = New System.Windows.Forms.Padding(0)
        Me.fgSuKien.Name = "fgSuKien"
        Me.fgSuKien.Rows.Count = 20
        Me.fgSuKien.Rows.DefaultSize = 22
        Me.fgSuKien.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.fgSuKien.Size = New System.Drawing.Size(1147, 341)
        Me.fgSuKien.StyleInfo = resources.GetString("fgSuKien.StyleInfo")
        Me.fgSuKien.TabIndex = 1
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "SuKien.png")
        Me.ImageList.Images.SetKeyName(1, "Lop.png")
        Me.ImageList.Images.SetKeyName(2, "GiaoVien.png")
        Me.ImageList.Images.SetKeyName(3, "Home.png")
        '
        'picLock
        '
        Me.picLock.Image = CType(resources.GetObject("picLock.Image"), System.Drawing.Image)
        Me.picLock.Location = New System.Drawing.Point(447, 319)
        Me.picLock.Name = "picLock"
        Me.picLock.Size = New System.Drawing.Size(10, 9)
        Me.picLock.TabIndex = 26
        Me.picLock.TabStop = False
        Me.picLock.Visible = False
        '
        'cmbTuan
        '
        Me.cmbTuan.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbTuan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTuan.FormattingEnabled = True
        Me.cmbTuan.Location = New System.Drawing.Point(411, 31)
        Me.cmbTuan.Name = "cmbTuan"
        Me.cmbTuan.Size = New System.Drawing.Size(428, 24)
        Me.cmbTuan.TabIndex = 27
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(336, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(69, 16)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "Tuần thứ:"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(845, 31)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(203, 24)
        Me.Label2.TabIndex = 59
        Me.Label2.Text = "Tổng số sự kiện chưa xếp lịch:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNo
        '
        Me.lblNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNo.Location = New System.Drawing.Point(1054, 32)
        Me.lblNo.Name = "lblNo"
        Me.lblNo.Size = New System.Drawing.Size(81, 23)
        Me.lblNo.TabIndex = 61
        Me.lblNo.Text = "0/0"
        Me.lblNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmbHoc_ky
        '
        Me.cmbHoc_ky.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHoc_ky.Items.AddRange(New Object() {"1", "2"})
        Me.cmbHoc_ky.Location = New System.Drawing.Point(70, 31)
        Me.cmbHoc_ky.Name = "cmbHoc_ky"
        Me.cmbHoc_ky.Size = New System.Drawing.Size(69, 24)
        Me.cmbHoc_ky.TabIndex = 107
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(6, 31)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(58, 24)
        Me.Label3.TabIndex = 106
        Me.Label3.Text = "Học kỳ:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbNam_hoc
        '
        Me.cmbNam_hoc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNam_hoc.Location = New System.Drawing.Point(226, 31)
        Me.cmbNam_hoc.Name = "cmbNam_hoc"
        Me.cmbNam_hoc.Size = New System.Drawing.Size(104, 24)
        Me.cmbNam_hoc.TabIndex = 105
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(148, 31)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 24)
        Me.Label4.TabIndex = 104
        Me.Label4.Text = "Năm học:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmThoiKhoaBieuMain
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(1147, 487)
        Me.Controls.Add(Me.cmbHoc_ky)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmbNam_hoc)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblNo)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbTuan)
        Me.Controls.Add(Me.picLock)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.KeyPreview = True
        Me.Name = "frmThoiKhoaBieuMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Thời khóa biểu toàn trường"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabLop.ResumeLayout(False)
        Me.TabLop.PerformLayout()
        CType(Me.fgLop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabGiaoVien.ResumeLayout(False)
        CType(Me.fgGiaoVien, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPhong.ResumeLayout(False)
        CType(Me.fgPhong, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabSuKien.ResumeLayout(False)
        Me.TabSuKien.PerformLayout()
        CType(Me.fgSuKien, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLock, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
