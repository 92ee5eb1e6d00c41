Partial Class frmKeHoachMonChiTietList
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKeHoachMonChiTietList))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle36 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle37 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle38 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle39 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle40 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle41 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle42 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.ToolStrip = New System.Windows.Forms.ToolStrip
        Me.cmdSave = New System.Windows.Forms.ToolStripButton
        Me.cmdAdd = New System.Windows.Forms.ToolStripButton
        Me.ToolXoaKeHoach = New System.Windows.Forms.ToolStripDropDownButton
        Me.cmdDelete_KeHoach = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdDelete_SK_KeHoach = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdLopMonHoc = New System.Windows.Forms.ToolStripDropDownButton
        Me.cmdThemMonHoc = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdGopLop = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdGopLopList = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdTachLopThucHanh = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdTachGiaiDoan = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdChiaCapTiet = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdCapNhatCaHoc = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdCapNhatCaThi = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdKeHoach = New System.Windows.Forms.ToolStripDropDownButton
        Me.cmdXepKeHoachGiaoVien = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdXepKeHoachPhongHoc = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdSaoChepKeHoach = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdLuuChuyenDe = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdSaveKHThi = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton
        Me.cmdKhoaKeHoach = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdMoKhoaKeHoach = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdXemSucCang = New System.Windows.Forms.ToolStripDropDownButton
        Me.mnuXemSucCangTheoLop = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuXemSucCangTheoGiaoVien = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuXemSucCangTheoPhongHoc = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdKeHoachTongTheMonTheoLop = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdKeHoachTongTheMonTheoGV = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdKeHoachTongTheMonPhongHoc = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdXemKeHoachPhongHoc = New System.Windows.Forms.ToolStripButton
        Me.cmdPrint = New System.Windows.Forms.ToolStripDropDownButton
        Me.cmdKeHoachMonTrongKy = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdPrintTheoBoMon = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdPrintKH_giangday = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdPrint_kh_thi_het_mon = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdThongKeMoLop = New System.Windows.Forms.ToolStripMenuItem
        Me.cmbImport = New System.Windows.Forms.ToolStripButton
        Me.cmdExcel = New System.Windows.Forms.ToolStripButton
        Me.cmdExit = New System.Windows.Forms.ToolStripButton
        Me.cmbHoc_ky = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbNam_hoc = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmbID_bm = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.grdViewKHMon = New System.Windows.Forms.DataGridView
        Me.Chon = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.Ten_lop = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Ten_mon = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.So_hoc_trinh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Ten_lop_gep = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Loai_gio = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Top_thu = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.So_tiet_ctdt = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.So_tiet_tuan = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Chia_cap_tiet = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.So_tiet_kh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.So_tiet_tkb = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Ca_hoc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Giai_doan = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Tu_tuan = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Den_tuan = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Tu_ngay = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Den_ngay = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Ho_ten = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.Ten_phong = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.Ghi_chu = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ID_kh_mon = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Tuan_thi = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Ngay_thi = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Ca_thi = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.chkAll1 = New System.Windows.Forms.CheckBox
        Me.cmbCa_hoc = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtGiai_doan = New System.Windows.Forms.TextBox
        Me.txtTu_tuan = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtDen_tuan = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtHoc_phan = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtGiao_vien = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtPhong_hoc = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.cmbLoai_gio = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.grdViewKHMonChuyenDe = New System.Windows.Forms.DataGridView
        Me.DataGridViewCheckBoxColumn1 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewComboBoxColumn1 = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.DataGridViewComboBoxColumn2 = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.DataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn19 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn20 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn21 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtGhi_chu = New System.Windows.Forms.TextBox
        Me.grdViewKHThiPhong = New System.Windows.Forms.DataGridView
        Me.DataGridViewCheckBoxColumn2 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewTextBoxColumn22 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn23 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn24 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn25 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn26 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn27 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn28 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn29 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn30 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn31 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn32 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn33 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn34 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn35 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn36 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn37 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn38 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewComboBoxColumn3 = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.DataGridViewComboBoxColumn4 = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.DataGridViewTextBoxColumn39 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn40 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn41 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn42 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtTen_lop = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.lblTong_so_tiet_ctdt = New System.Windows.Forms.Label
        Me.lblTong_so_tiet_tuan = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtKy_hieu = New System.Windows.Forms.TextBox
        Me.lblCapNhatCaHoc = New System.Windows.Forms.Label
        Me.cmbCa_hoc_cap_nhat = New System.Windows.Forms.ComboBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.cmbToa_nha = New System.Windows.Forms.ComboBox
        Me.chkLoc_chua_hoan_thanh = New System.Windows.Forms.CheckBox
        Me.chkKiemTraLichThi = New System.Windows.Forms.CheckBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.lblTong_so_tiet_kh = New System.Windows.Forms.Label
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.grdExport_Excel = New System.Windows.Forms.DataGridView
        Me.chkChua_phan_phong = New System.Windows.Forms.CheckBox
        Me.HeKhoaKhoaLop1 = New HeKhoaKhoaLop
        Me.chkChia_ke_hoach_cuon_chieu = New System.Windows.Forms.CheckBox
        Me.ToolStrip.SuspendLayout()
        CType(Me.grdViewKHMon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdViewKHMonChuyenDe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdViewKHThiPhong, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdExport_Excel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip
        '
        Me.ToolStrip.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.ToolStrip.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdSave, Me.cmdAdd, Me.ToolXoaKeHoach, Me.cmdLopMonHoc, Me.cmdKeHoach, Me.ToolStripDropDownButton1, Me.cmdXemSucCang, Me.cmdXemKeHoachPhongHoc, Me.cmdPrint, Me.cmbImport, Me.cmdExcel, Me.cmdExit})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ToolStrip.Size = New System.Drawing.Size(1226, 25)
        Me.ToolStrip.TabIndex = 69
        Me.ToolStrip.Text = "ToolStrip1"
        '
        'cmdSave
        '
        Me.cmdSave.Image = Global.UniSchedule.My.Resources.Resources.Save
        Me.cmdSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(53, 22)
        Me.cmdSave.Text = "Lưu"
        '
        'cmdAdd
        '
        Me.cmdAdd.Image = Global.UniSchedule.My.Resources.Resources.Add
        Me.cmdAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(115, 22)
        Me.cmdAdd.Text = "Tạo kế hoạch"
        '
        'ToolXoaKeHoach
        '
        Me.ToolXoaKeHoach.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdDelete_KeHoach, Me.cmdDelete_SK_KeHoach})
        Me.ToolXoaKeHoach.Image = Global.UniSchedule.My.Resources.Resources.Delete
        Me.ToolXoaKeHoach.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolXoaKeHoach.Name = "ToolXoaKeHoach"
        Me.ToolXoaKeHoach.Size = New System.Drawing.Size(154, 22)
        Me.ToolXoaKeHoach.Text = "Xóa kế hoạch môn"
        Me.ToolXoaKeHoach.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdDelete_KeHoach
        '
        Me.cmdDelete_KeHoach.Image = Global.UniSchedule.My.Resources.Resources.Delete
        Me.cmdDelete_KeHoach.Name = "cmdDelete_KeHoach"
        Me.cmdDelete_KeHoach.Size = New System.Drawing.Size(291, 22)
        Me.cmdDelete_KeHoach.Text = "Xóa kế hoạch môn"
        '
        'cmdDelete_SK_KeHoach
        '
        Me.cmdDelete_SK_KeHoach.Image = Global.UniSchedule.My.Resources.Resources.Delete
        Me.cmdDelete_SK_KeHoach.Name = "cmdDelete_SK_KeHoach"
        Me.cmdDelete_SK_KeHoach.Size = New System.Drawing.Size(291, 22)
        Me.cmdDelete_SK_KeHoach.Text = "Xóa TKB đã xếp lịch của kế hoạch"
        '
        'cmdLopMonHoc
        '
        Me.cmdLopMonHoc.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdThemMonHoc, Me.cmdGopLop, Me.cmdGopLopList, Me.cmdTachLopThucHanh, Me.cmdTachGiaiDoan, Me.cmdChiaCapTiet, Me.cmdCapNhatCaHoc, Me.cmdCapNhatCaThi})
        Me.cmdLopMonHoc.Image = Global.UniSchedule.My.Resources.Resources.DanhMuc
        Me.cmdLopMonHoc.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdLopMonHoc.Name = "cmdLopMonHoc"
        Me.cmdLopMonHoc.Size = New System.Drawing.Size(129, 22)
        Me.cmdLopMonHoc.Text = "Lớp - môn học"
        Me.cmdLopMonHoc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdThemMonHoc
        '
        Me.cmdThemMonHoc.Image = Global.UniSchedule.My.Resources.Resources.Add
        Me.cmdThemMonHoc.Name = "cmdThemMonHoc"
        Me.cmdThemMonHoc.Size = New System.Drawing.Size(267, 22)
        Me.cmdThemMonHoc.Text = "Thêm môn học vào kế hoạch"
        '
        'cmdGopLop
        '
        Me.cmdGopLop.Image = CType(resources.GetObject("cmdGopLop.Image"), System.Drawing.Image)
        Me.cmdGopLop.Name = "cmdGopLop"
        Me.cmdGopLop.Size = New System.Drawing.Size(267, 22)
        Me.cmdGopLop.Text = "Ghép lớp học chung"
        '
        'cmdGopLopList
        '
        Me.cmdGopLopList.Image = Global.UniSchedule.My.Resources.Resources.DanhMuc
        Me.cmdGopLopList.Name = "cmdGopLopList"
        Me.cmdGopLopList.Size = New System.Drawing.Size(267, 22)
        Me.cmdGopLopList.Text = "Danh sách lớp đã ghép chung"
        '
        'cmdTachLopThucHanh
        '
        Me.cmdTachLopThucHanh.Image = Global.UniSchedule.My.Resources.Resources.NhapTruong
        Me.cmdTachLopThucHanh.Name = "cmdTachLopThucHanh"
        Me.cmdTachLopThucHanh.Size = New System.Drawing.Size(267, 22)
        Me.cmdTachLopThucHanh.Text = "Thêm nhóm thực hành"
        '
        'cmdTachGiaiDoan
        '
        Me.cmdTachGiaiDoan.Image = Global.UniSchedule.My.Resources.Resources.RaTruong
        Me.cmdTachGiaiDoan.Name = "cmdTachGiaiDoan"
        Me.cmdTachGiaiDoan.Size = New System.Drawing.Size(267, 22)
        Me.cmdTachGiaiDoan.Text = "Tách giai đoạn học"
        '
        'cmdChiaCapTiet
        '
        Me.cmdChiaCapTiet.Image = Global.UniSchedule.My.Resources.Resources.ChuyenLop
        Me.cmdChiaCapTiet.Name = "cmdChiaCapTiet"
        Me.cmdChiaCapTiet.Size = New System.Drawing.Size(267, 22)
        Me.cmdChiaCapTiet.Text = "Chia cặp tiết tự động"
        '
        'cmdCapNhatCaHoc
        '
        Me.cmdCapNhatCaHoc.Image = Global.UniSchedule.My.Resources.Resources.Edit
        Me.cmdCapNhatCaHoc.Name = "cmdCapNhatCaHoc"
        Me.cmdCapNhatCaHoc.Size = New System.Drawing.Size(267, 22)
        Me.cmdCapNhatCaHoc.Text = "Cập nhật ca học"
        '
        'cmdCapNhatCaThi
        '
        Me.cmdCapNhatCaThi.Image = Global.UniSchedule.My.Resources.Resources.Edit
        Me.cmdCapNhatCaThi.Name = "cmdCapNhatCaThi"
        Me.cmdCapNhatCaThi.Size = New System.Drawing.Size(267, 22)
        Me.cmdCapNhatCaThi.Text = "Cập nhật ca thi"
        '
        'cmdKeHoach
        '
        Me.cmdKeHoach.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdXepKeHoachGiaoVien, Me.cmdXepKeHoachPhongHoc, Me.cmdSaoChepKeHoach, Me.cmdLuuChuyenDe, Me.cmdSaveKHThi})
        Me.cmdKeHoach.Image = Global.UniSchedule.My.Resources.Resources.ChuongTrinhDaoTao
        Me.cmdKeHoach.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdKeHoach.Name = "cmdKeHoach"
        Me.cmdKeHoach.Size = New System.Drawing.Size(123, 22)
        Me.cmdKeHoach.Text = "Xếp kế hoạch"
        Me.cmdKeHoach.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdXepKeHoachGiaoVien
        '
        Me.cmdXepKeHoachGiaoVien.Image = CType(resources.GetObject("cmdXepKeHoachGiaoVien.Image"), System.Drawing.Image)
        Me.cmdXepKeHoachGiaoVien.Name = "cmdXepKeHoachGiaoVien"
        Me.cmdXepKeHoachGiaoVien.Size = New System.Drawing.Size(233, 22)
        Me.cmdXepKeHoachGiaoVien.Text = "Phân giáo viên tự động"
        '
        'cmdXepKeHoachPhongHoc
        '
        Me.cmdXepKeHoachPhongHoc.Image = Global.UniSchedule.My.Resources.Resources.Home
        Me.cmdXepKeHoachPhongHoc.Name = "cmdXepKeHoachPhongHoc"
        Me.cmdXepKeHoachPhongHoc.Size = New System.Drawing.Size(233, 22)
        Me.cmdXepKeHoachPhongHoc.Text = "Phân phòng học tự động"
        '
        'cmdSaoChepKeHoach
        '
        Me.cmdSaoChepKeHoach.Image = Global.UniSchedule.My.Resources.Resources.copy
        Me.cmdSaoChepKeHoach.Name = "cmdSaoChepKeHoach"
        Me.cmdSaoChepKeHoach.Size = New System.Drawing.Size(233, 22)
        Me.cmdSaoChepKeHoach.Text = "Sao chép kế hoạch lớp"
        '
        'cmdLuuChuyenDe
        '
        Me.cmdLuuChuyenDe.Image = Global.UniSchedule.My.Resources.Resources.Save
        Me.cmdLuuChuyenDe.Name = "cmdLuuChuyenDe"
        Me.cmdLuuChuyenDe.Size = New System.Drawing.Size(233, 22)
        Me.cmdLuuChuyenDe.Text = "Lưu kế hoạch chuyên đề"
        '
        'cmdSaveKHThi
        '
        Me.cmdSaveKHThi.Image = Global.UniSchedule.My.Resources.Resources.Save
        Me.cmdSaveKHThi.Name = "cmdSaveKHThi"
        Me.cmdSaveKHThi.Size = New System.Drawing.Size(233, 22)
        Me.cmdSaveKHThi.Text = "Lưu kế hoạch phòng thi"
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdKhoaKeHoach, Me.cmdMoKhoaKeHoach})
        Me.ToolStripDropDownButton1.Image = Global.UniSchedule.My.Resources.Resources.Locked
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(70, 22)
        Me.ToolStripDropDownButton1.Text = "Khóa"
        Me.ToolStripDropDownButton1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdKhoaKeHoach
        '
        Me.cmdKhoaKeHoach.Image = Global.UniSchedule.My.Resources.Resources.Locked
        Me.cmdKhoaKeHoach.Name = "cmdKhoaKeHoach"
        Me.cmdKhoaKeHoach.Size = New System.Drawing.Size(224, 22)
        Me.cmdKhoaKeHoach.Text = "Khóa kế hoạch môn"
        '
        'cmdMoKhoaKeHoach
        '
        Me.cmdMoKhoaKeHoach.Enabled = False
        Me.cmdMoKhoaKeHoach.Image = Global.UniSchedule.My.Resources.Resources.setting
        Me.cmdMoKhoaKeHoach.Name = "cmdMoKhoaKeHoach"
        Me.cmdMoKhoaKeHoach.Size = New System.Drawing.Size(224, 22)
        Me.cmdMoKhoaKeHoach.Text = "Mở khóa kế hoạch môn"
        '
        'cmdXemSucCang
        '
        Me.cmdXemSucCang.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuXemSucCangTheoLop, Me.mnuXemSucCangTheoGiaoVien, Me.mnuXemSucCangTheoPhongHoc, Me.cmdKeHoachTongTheMonTheoLop, Me.cmdKeHoachTongTheMonTheoGV, Me.cmdKeHoachTongTheMonPhongHoc})
        Me.cmdXemSucCang.Image = Global.UniSchedule.My.Resources.Resources.graph
        Me.cmdXemSucCang.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdXemSucCang.Name = "cmdXemSucCang"
        Me.cmdXemSucCang.Size = New System.Drawing.Size(190, 22)
        Me.cmdXemSucCang.Text = "Xem Sức căng kế hoạch"
        Me.cmdXemSucCang.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mnuXemSucCangTheoLop
        '
        Me.mnuXemSucCangTheoLop.Image = Global.UniSchedule.My.Resources.Resources.graph
        Me.mnuXemSucCangTheoLop.Name = "mnuXemSucCangTheoLop"
        Me.mnuXemSucCangTheoLop.Size = New System.Drawing.Size(284, 22)
        Me.mnuXemSucCangTheoLop.Text = "Theo lớp học"
        '
        'mnuXemSucCangTheoGiaoVien
        '
        Me.mnuXemSucCangTheoGiaoVien.Image = Global.UniSchedule.My.Resources.Resources.graph
        Me.mnuXemSucCangTheoGiaoVien.Name = "mnuXemSucCangTheoGiaoVien"
        Me.mnuXemSucCangTheoGiaoVien.Size = New System.Drawing.Size(284, 22)
        Me.mnuXemSucCangTheoGiaoVien.Text = "Theo giáo viên"
        '
        'mnuXemSucCangTheoPhongHoc
        '
        Me.mnuXemSucCangTheoPhongHoc.Image = Global.UniSchedule.My.Resources.Resources.graph
        Me.mnuXemSucCangTheoPhongHoc.Name = "mnuXemSucCangTheoPhongHoc"
        Me.mnuXemSucCangTheoPhongHoc.Size = New System.Drawing.Size(284, 22)
        Me.mnuXemSucCangTheoPhongHoc.Text = "Theo phòng học"
        '
        'cmdKeHoachTongTheMonTheoLop
        '
        Me.cmdKeHoachTongTheMonTheoLop.Image = Global.UniSchedule.My.Resources.Resources.graph
        Me.cmdKeHoachTongTheMonTheoLop.Name = "cmdKeHoachTongTheMonTheoLop"
        Me.cmdKeHoachTongTheMonTheoLop.Size = New System.Drawing.Size(284, 22)
        Me.cmdKeHoachTongTheMonTheoLop.Text = "Tiến độ Môn học theo lớp"
        '
        'cmdKeHoachTongTheMonTheoGV
        '
        Me.cmdKeHoachTongTheMonTheoGV.Image = Global.UniSchedule.My.Resources.Resources.graph
        Me.cmdKeHoachTongTheMonTheoGV.Name = "cmdKeHoachTongTheMonTheoGV"
        Me.cmdKeHoachTongTheMonTheoGV.Size = New System.Drawing.Size(284, 22)
        Me.cmdKeHoachTongTheMonTheoGV.Text = "Tiến độ Môn học theo giáo viên"
        '
        'cmdKeHoachTongTheMonPhongHoc
        '
        Me.cmdKeHoachTongTheMonPhongHoc.Image = Global.UniSchedule.My.Resources.Resources.graph
        Me.cmdKeHoachTongTheMonPhongHoc.Name = "cmdKeHoachTongTheMonPhongHoc"
        Me.cmdKeHoachTongTheMonPhongHoc.Size = New System.Drawing.Size(284, 22)
        Me.cmdKeHoachTongTheMonPhongHoc.Text = "Tiến độ Môn học theo phòng học"
        '
        'cmdXemKeHoachPhongHoc
        '
        Me.cmdXemKeHoachPhongHoc.Image = Global.UniSchedule.My.Resources.Resources.View
        Me.cmdXemKeHoachPhongHoc.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdXemKeHoachPhongHoc.Name = "cmdXemKeHoachPhongHoc"
        Me.cmdXemKeHoachPhongHoc.Size = New System.Drawing.Size(122, 22)
        Me.cmdXemKeHoachPhongHoc.Text = "Xem KH Phòng"
        Me.cmdXemKeHoachPhongHoc.Visible = False
        '
        'cmdPrint
        '
        Me.cmdPrint.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdKeHoachMonTrongKy, Me.cmdPrintTheoBoMon, Me.cmdPrintKH_giangday, Me.cmdPrint_kh_thi_het_mon, Me.cmdThongKeMoLop})
        Me.cmdPrint.Image = Global.UniSchedule.My.Resources.Resources.Print
        Me.cmdPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(110, 22)
        Me.cmdPrint.Text = "In kế hoạch"
        '
        'cmdKeHoachMonTrongKy
        '
        Me.cmdKeHoachMonTrongKy.Image = Global.UniSchedule.My.Resources.Resources.Print
        Me.cmdKeHoachMonTrongKy.Name = "cmdKeHoachMonTrongKy"
        Me.cmdKeHoachMonTrongKy.Size = New System.Drawing.Size(420, 22)
        Me.cmdKeHoachMonTrongKy.Text = "1.Kế hoạch môn trong kỳ"
        '
        'cmdPrintTheoBoMon
        '
        Me.cmdPrintTheoBoMon.Image = Global.UniSchedule.My.Resources.Resources.Print
        Me.cmdPrintTheoBoMon.Name = "cmdPrintTheoBoMon"
        Me.cmdPrintTheoBoMon.Size = New System.Drawing.Size(420, 22)
        Me.cmdPrintTheoBoMon.Text = "2.Kế hoạch theo bộ môn"
        '
        'cmdPrintKH_giangday
        '
        Me.cmdPrintKH_giangday.Image = Global.UniSchedule.My.Resources.Resources.Print
        Me.cmdPrintKH_giangday.Name = "cmdPrintKH_giangday"
        Me.cmdPrintKH_giangday.Size = New System.Drawing.Size(420, 22)
        Me.cmdPrintKH_giangday.Text = "3.Kê hoạch giảng dạy năm học của lớp"
        '
        'cmdPrint_kh_thi_het_mon
        '
        Me.cmdPrint_kh_thi_het_mon.Image = Global.UniSchedule.My.Resources.Resources.Print
        Me.cmdPrint_kh_thi_het_mon.Name = "cmdPrint_kh_thi_het_mon"
        Me.cmdPrint_kh_thi_het_mon.Size = New System.Drawing.Size(420, 22)
        Me.cmdPrint_kh_thi_het_mon.Text = "4.In kế hoạch thi hết môn"
        Me.cmdPrint_kh_thi_het_mon.Visible = False
        '
        'cmdThongKeMoLop
        '
        Me.cmdThongKeMoLop.Image = Global.UniSchedule.My.Resources.Resources.Print
        Me.cmdThongKeMoLop.Name = "cmdThongKeMoLop"
        Me.cmdThongKeMoLop.Size = New System.Drawing.Size(420, 22)
        Me.cmdThongKeMoLop.Text = "4.Thống kê môn học đã mở theo chương trình đào tạo"
        '
        'cmbImport
        '
        Me.cmbImport.Image = Global.UniSchedule.My.Resources.Resources.Excel
        Me.cmbImport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmbImport.Name = "cmbImport"
        Me.cmbImport.Size = New System.Drawing.Size(193, 22)
        Me.cmbImport.Text = "Nhập khẩu hoạch từ Excel"
        '
        'cmdExcel
        '
        Me.cmdExcel.Image = Global.UniSchedule.My.Resources.Resources.Excel
        Me.cmdExcel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdExcel.Name = "cmdExcel"
        Me.cmdExcel.Size = New System.Drawing.Size(93, 20)
        Me.cmdExcel.Text = "Xuất Excel"
        '
        'cmdExit
        '
        Me.cmdExit.Image = Global.UniSchedule.My.Resources.Resources.Close
        Me.cmdExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(65, 20)
        Me.cmdExit.Text = "Thoát"
        '
        'cmbHoc_ky
        '
        Me.cmbHoc_ky.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHoc_ky.Location = New System.Drawing.Point(72, 57)
        Me.cmbHoc_ky.Name = "cmbHoc_ky"
        Me.cmbHoc_ky.Size = New System.Drawing.Size(69, 24)
        Me.cmbHoc_ky.TabIndex = 103
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(8, 57)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 24)
        Me.Label1.TabIndex = 102
        Me.Label1.Text = "Học kỳ:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbNam_hoc
        '
        Me.cmbNam_hoc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNam_hoc.Location = New System.Drawing.Point(223, 57)
        Me.cmbNam_hoc.Name = "cmbNam_hoc"
        Me.cmbNam_hoc.Size = New System.Drawing.Size(104, 24)
        Me.cmbNam_hoc.TabIndex = 101
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(145, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 24)
        Me.Label2.TabIndex = 100
        Me.Label2.Text = "Năm học:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbID_bm
        '
        Me.cmbID_bm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbID_bm.Location = New System.Drawing.Point(555, 57)
        Me.cmbID_bm.Name = "cmbID_bm"
        Me.cmbID_bm.Size = New System.Drawing.Size(169, 24)
        Me.cmbID_bm.TabIndex = 105
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(488, 59)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 20)
        Me.Label3.TabIndex = 104
        Me.Label3.Text = "Bộ môn:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grdViewKHMon
        '
        Me.grdViewKHMon.AllowUserToAddRows = False
        Me.grdViewKHMon.AllowUserToDeleteRows = False
        Me.grdViewKHMon.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdViewKHMon.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 10.0!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdViewKHMon.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdViewKHMon.ColumnHeadersHeight = 60
        Me.grdViewKHMon.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Chon, Me.Ten_lop, Me.Ten_mon, Me.So_hoc_trinh, Me.Ten_lop_gep, Me.Loai_gio, Me.Top_thu, Me.So_tiet_ctdt, Me.So_tiet_tuan, Me.Chia_cap_tiet, Me.So_tiet_kh, Me.So_tiet_tkb, Me.Ca_hoc, Me.Giai_doan, Me.Tu_tuan, Me.Den_tuan, Me.Tu_ngay, Me.Den_ngay, Me.Ho_ten, Me.Ten_phong, Me.Ghi_chu, Me.ID_kh_mon, Me.Tuan_thi, Me.Ngay_thi, Me.Ca_thi})
        Me.grdViewKHMon.Location = New System.Drawing.Point(0, 171)
        Me.grdViewKHMon.Name = "grdViewKHMon"
        Me.grdViewKHMon.RowHeadersVisible = False
        Me.grdViewKHMon.RowHeadersWidth = 30
        Me.grdViewKHMon.ShowCellErrors = False
        Me.grdViewKHMon.ShowCellToolTips = False
        Me.grdViewKHMon.Size = New System.Drawing.Size(1226, 392)
        Me.grdViewKHMon.TabIndex = 106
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
        Me.Ten_lop.MinimumWidth = 100
        Me.Ten_lop.Name = "Ten_lop"
        '
        'Ten_mon
        '
        Me.Ten_mon.DataPropertyName = "Ten_mon"
        Me.Ten_mon.Frozen = True
        Me.Ten_mon.HeaderText = "Tên môn"
        Me.Ten_mon.MinimumWidth = 200
        Me.Ten_mon.Name = "Ten_mon"
        Me.Ten_mon.Width = 200
        '
        'So_hoc_trinh
        '
        Me.So_hoc_trinh.DataPropertyName = "So_hoc_trinh"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.So_hoc_trinh.DefaultCellStyle = DataGridViewCellStyle2
        Me.So_hoc_trinh.HeaderText = "Số học trình"
        Me.So_hoc_trinh.MinimumWidth = 50
        Me.So_hoc_trinh.Name = "So_hoc_trinh"
        Me.So_hoc_trinh.Width = 50
        '
        'Ten_lop_gep
        '
        Me.Ten_lop_gep.DataPropertyName = "Ten_lop_gep"
        Me.Ten_lop_gep.HeaderText = "Lớp ghép"
        Me.Ten_lop_gep.MinimumWidth = 80
        Me.Ten_lop_gep.Name = "Ten_lop_gep"
        Me.Ten_lop_gep.Width = 80
        '
        'Loai_gio
        '
        Me.Loai_gio.DataPropertyName = "Loai_gio"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Loai_gio.DefaultCellStyle = DataGridViewCellStyle3
        Me.Loai_gio.HeaderText = "Loại giờ"
        Me.Loai_gio.MinimumWidth = 50
        Me.Loai_gio.Name = "Loai_gio"
        Me.Loai_gio.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Loai_gio.Width = 50
        '
        'Top_thu
        '
        Me.Top_thu.DataPropertyName = "Top_thu"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Top_thu.DefaultCellStyle = DataGridViewCellStyle4
        Me.Top_thu.HeaderText = "Tốp thứ"
        Me.Top_thu.MinimumWidth = 40
        Me.Top_thu.Name = "Top_thu"
        Me.Top_thu.Width = 40
        '
        'So_tiet_ctdt
        '
        Me.So_tiet_ctdt.DataPropertyName = "So_tiet_ctdt"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.So_tiet_ctdt.DefaultCellStyle = DataGridViewCellStyle5
        Me.So_tiet_ctdt.HeaderText = "S.tiết CTĐT"
        Me.So_tiet_ctdt.MinimumWidth = 50
        Me.So_tiet_ctdt.Name = "So_tiet_ctdt"
        Me.So_tiet_ctdt.Width = 50
        '
        'So_tiet_tuan
        '
        Me.So_tiet_tuan.DataPropertyName = "So_tiet_tuan"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.So_tiet_tuan.DefaultCellStyle = DataGridViewCellStyle6
        Me.So_tiet_tuan.HeaderText = "S.tiết/ tuần"
        Me.So_tiet_tuan.MinimumWidth = 50
        Me.So_tiet_tuan.Name = "So_tiet_tuan"
        Me.So_tiet_tuan.Width = 50
        '
        'Chia_cap_tiet
        '
        Me.Chia_cap_tiet.DataPropertyName = "Chia_cap_tiet"
        Me.Chia_cap_tiet.HeaderText = "Chia cặp tiết"
        Me.Chia_cap_tiet.MinimumWidth = 50
        Me.Chia_cap_tiet.Name = "Chia_cap_tiet"
        Me.Chia_cap_tiet.Width = 50
        '
        'So_tiet_kh
        '
        Me.So_tiet_kh.DataPropertyName = "So_tiet_kh"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.So_tiet_kh.DefaultCellStyle = DataGridViewCellStyle7
        Me.So_tiet_kh.HeaderText = "S.tiết xếp KH"
        Me.So_tiet_kh.MinimumWidth = 50
        Me.So_tiet_kh.Name = "So_tiet_kh"
        Me.So_tiet_kh.Width = 50
        '
        'So_tiet_tkb
        '
        Me.So_tiet_tkb.DataPropertyName = "So_tiet_tkb"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.So_tiet_tkb.DefaultCellStyle = DataGridViewCellStyle8
        Me.So_tiet_tkb.HeaderText = "S.tiết xếp TKB"
        Me.So_tiet_tkb.MinimumWidth = 50
        Me.So_tiet_tkb.Name = "So_tiet_tkb"
        Me.So_tiet_tkb.Width = 50
        '
        'Ca_hoc
        '
        Me.Ca_hoc.DataPropertyName = "Ca_hoc"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Ca_hoc.DefaultCellStyle = DataGridViewCellStyle9
        Me.Ca_hoc.HeaderText = "Ca học"
        Me.Ca_hoc.MinimumWidth = 50
        Me.Ca_hoc.Name = "Ca_hoc"
        Me.Ca_hoc.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Ca_hoc.Width = 50
        '
        'Giai_doan
        '
        Me.Giai_doan.DataPropertyName = "Giai_doan"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Giai_doan.DefaultCellStyle = DataGridViewCellStyle10
        Me.Giai_doan.HeaderText = "Giai đoạn"
        Me.Giai_doan.MinimumWidth = 40
        Me.Giai_doan.Name = "Giai_doan"
        Me.Giai_doan.Width = 40
        '
        'Tu_tuan
        '
        Me.Tu_tuan.DataPropertyName = "Tu_tuan"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Tu_tuan.DefaultCellStyle = DataGridViewCellStyle11
        Me.Tu_tuan.HeaderText = "Từ tuần"
        Me.Tu_tuan.MinimumWidth = 40
        Me.Tu_tuan.Name = "Tu_tuan"
        Me.Tu_tuan.Width = 40
        '
        'Den_tuan
        '
        Me.Den_tuan.DataPropertyName = "Den_tuan"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Den_tuan.DefaultCellStyle = DataGridViewCellStyle12
        Me.Den_tuan.HeaderText = "Đến tuần"
        Me.Den_tuan.MinimumWidth = 40
        Me.Den_tuan.Name = "Den_tuan"
        Me.Den_tuan.Width = 40
        '
        'Tu_ngay
        '
        Me.Tu_ngay.DataPropertyName = "Tu_ngay"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle13.Format = "dd/MM/yyyy"
        Me.Tu_ngay.DefaultCellStyle = DataGridViewCellStyle13
        Me.Tu_ngay.HeaderText = "Từ ngày"
        Me.Tu_ngay.MinimumWidth = 80
        Me.Tu_ngay.Name = "Tu_ngay"
        Me.Tu_ngay.Width = 80
        '
        'Den_ngay
        '
        Me.Den_ngay.DataPropertyName = "Den_ngay"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle14.Format = "dd/MM/yyyy"
        Me.Den_ngay.DefaultCellStyle = DataGridViewCellStyle14
        Me.Den_ngay.HeaderText = "Đến ngày"
        Me.Den_ngay.MinimumWidth = 80
        Me.Den_ngay.Name = "Den_ngay"
        Me.Den_ngay.Width = 80
        '
        'Ho_ten
        '
        Me.Ho_ten.HeaderText = "Giáo viên"
        Me.Ho_ten.MinimumWidth = 100
        Me.Ho_ten.Name = "Ho_ten"
        '
        'Ten_phong
        '
        Me.Ten_phong.HeaderText = "Phòng học"
        Me.Ten_phong.MinimumWidth = 100
        Me.Ten_phong.Name = "Ten_phong"
        '
        'Ghi_chu
        '
        Me.Ghi_chu.DataPropertyName = "Ghi_chu"
        Me.Ghi_chu.HeaderText = "Ghi chú"
        Me.Ghi_chu.MinimumWidth = 100
        Me.Ghi_chu.Name = "Ghi_chu"
        '
        'ID_kh_mon
        '
        Me.ID_kh_mon.DataPropertyName = "ID_kh_mon"
        Me.ID_kh_mon.HeaderText = "ID_kh_mon"
        Me.ID_kh_mon.Name = "ID_kh_mon"
        Me.ID_kh_mon.ReadOnly = True
        Me.ID_kh_mon.Visible = False
        '
        'Tuan_thi
        '
        Me.Tuan_thi.DataPropertyName = "Tuan_thi"
        Me.Tuan_thi.HeaderText = "Tuan_thi"
        Me.Tuan_thi.MinimumWidth = 80
        Me.Tuan_thi.Name = "Tuan_thi"
        Me.Tuan_thi.ReadOnly = True
        Me.Tuan_thi.Width = 80
        '
        'Ngay_thi
        '
        Me.Ngay_thi.DataPropertyName = "Ngay_thi"
        Me.Ngay_thi.HeaderText = "Ngày thi"
        Me.Ngay_thi.MinimumWidth = 100
        Me.Ngay_thi.Name = "Ngay_thi"
        '
        'Ca_thi
        '
        Me.Ca_thi.DataPropertyName = "Ca_thi"
        Me.Ca_thi.HeaderText = "Ca thi"
        Me.Ca_thi.MinimumWidth = 100
        Me.Ca_thi.Name = "Ca_thi"
        '
        'chkAll1
        '
        Me.chkAll1.AutoSize = True
        Me.chkAll1.BackColor = System.Drawing.Color.Transparent
        Me.chkAll1.Location = New System.Drawing.Point(3, 148)
        Me.chkAll1.Name = "chkAll1"
        Me.chkAll1.Size = New System.Drawing.Size(100, 20)
        Me.chkAll1.TabIndex = 107
        Me.chkAll1.Text = "Chọn tất cả"
        Me.chkAll1.UseVisualStyleBackColor = False
        '
        'cmbCa_hoc
        '
        Me.cmbCa_hoc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCa_hoc.DropDownWidth = 120
        Me.cmbCa_hoc.Items.AddRange(New Object() {"Tất cả", "Ca sáng", "Ca chiều", "Ca tối", "Chưa xác định"})
        Me.cmbCa_hoc.Location = New System.Drawing.Point(403, 57)
        Me.cmbCa_hoc.Name = "cmbCa_hoc"
        Me.cmbCa_hoc.Size = New System.Drawing.Size(80, 24)
        Me.cmbCa_hoc.TabIndex = 109
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(338, 57)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(59, 24)
        Me.Label4.TabIndex = 108
        Me.Label4.Text = "Ca học:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(730, 59)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(74, 20)
        Me.Label5.TabIndex = 110
        Me.Label5.Text = "Giai đoạn"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label5.Visible = False
        '
        'txtGiai_doan
        '
        Me.txtGiai_doan.Location = New System.Drawing.Point(811, 58)
        Me.txtGiai_doan.Name = "txtGiai_doan"
        Me.txtGiai_doan.Size = New System.Drawing.Size(44, 23)
        Me.txtGiai_doan.TabIndex = 111
        Me.txtGiai_doan.Visible = False
        '
        'txtTu_tuan
        '
        Me.txtTu_tuan.Location = New System.Drawing.Point(943, 58)
        Me.txtTu_tuan.Name = "txtTu_tuan"
        Me.txtTu_tuan.Size = New System.Drawing.Size(44, 23)
        Me.txtTu_tuan.TabIndex = 113
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(861, 59)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(73, 20)
        Me.Label6.TabIndex = 112
        Me.Label6.Text = "Từ tuần:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDen_tuan
        '
        Me.txtDen_tuan.Location = New System.Drawing.Point(1069, 58)
        Me.txtDen_tuan.Name = "txtDen_tuan"
        Me.txtDen_tuan.Size = New System.Drawing.Size(44, 23)
        Me.txtDen_tuan.TabIndex = 115
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(990, 59)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(73, 20)
        Me.Label7.TabIndex = 114
        Me.Label7.Text = "Đến tuần:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtHoc_phan
        '
        Me.txtHoc_phan.Location = New System.Drawing.Point(668, 88)
        Me.txtHoc_phan.Name = "txtHoc_phan"
        Me.txtHoc_phan.Size = New System.Drawing.Size(187, 23)
        Me.txtHoc_phan.TabIndex = 117
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(576, 89)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(86, 20)
        Me.Label8.TabIndex = 116
        Me.Label8.Text = "Học phần:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtGiao_vien
        '
        Me.txtGiao_vien.Location = New System.Drawing.Point(943, 88)
        Me.txtGiao_vien.Name = "txtGiao_vien"
        Me.txtGiao_vien.Size = New System.Drawing.Size(116, 23)
        Me.txtGiao_vien.TabIndex = 119
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(857, 89)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(86, 20)
        Me.Label9.TabIndex = 118
        Me.Label9.Text = "Giáo viên:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPhong_hoc
        '
        Me.txtPhong_hoc.Location = New System.Drawing.Point(1151, 88)
        Me.txtPhong_hoc.Name = "txtPhong_hoc"
        Me.txtPhong_hoc.Size = New System.Drawing.Size(75, 23)
        Me.txtPhong_hoc.TabIndex = 121
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(1059, 89)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(86, 20)
        Me.Label10.TabIndex = 120
        Me.Label10.Text = "Phòng học:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbLoai_gio
        '
        Me.cmbLoai_gio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLoai_gio.Items.AddRange(New Object() {"Tất cả", "Lý thuyết", "Thực hành"})
        Me.cmbLoai_gio.Location = New System.Drawing.Point(72, 87)
        Me.cmbLoai_gio.Name = "cmbLoai_gio"
        Me.cmbLoai_gio.Size = New System.Drawing.Size(104, 24)
        Me.cmbLoai_gio.TabIndex = 123
        Me.cmbLoai_gio.Visible = False
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Location = New System.Drawing.Point(-9, 87)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(75, 24)
        Me.Label11.TabIndex = 122
        Me.Label11.Text = "Loại giờ:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label11.Visible = False
        '
        'grdViewKHMonChuyenDe
        '
        Me.grdViewKHMonChuyenDe.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grdViewKHMonChuyenDe.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Arial", 10.0!)
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdViewKHMonChuyenDe.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.grdViewKHMonChuyenDe.ColumnHeadersHeight = 60
        Me.grdViewKHMonChuyenDe.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewCheckBoxColumn1, Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6, Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn8, Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn10, Me.DataGridViewTextBoxColumn11, Me.DataGridViewTextBoxColumn12, Me.DataGridViewTextBoxColumn13, Me.DataGridViewTextBoxColumn14, Me.DataGridViewTextBoxColumn15, Me.DataGridViewTextBoxColumn16, Me.DataGridViewTextBoxColumn17, Me.DataGridViewComboBoxColumn1, Me.DataGridViewComboBoxColumn2, Me.DataGridViewTextBoxColumn18, Me.DataGridViewTextBoxColumn19, Me.DataGridViewTextBoxColumn20, Me.DataGridViewTextBoxColumn21})
        Me.grdViewKHMonChuyenDe.Location = New System.Drawing.Point(3, 472)
        Me.grdViewKHMonChuyenDe.Name = "grdViewKHMonChuyenDe"
        Me.grdViewKHMonChuyenDe.RowHeadersVisible = False
        Me.grdViewKHMonChuyenDe.RowHeadersWidth = 30
        Me.grdViewKHMonChuyenDe.ShowCellErrors = False
        Me.grdViewKHMonChuyenDe.ShowCellToolTips = False
        Me.grdViewKHMonChuyenDe.Size = New System.Drawing.Size(628, 91)
        Me.grdViewKHMonChuyenDe.TabIndex = 124
        Me.grdViewKHMonChuyenDe.Visible = False
        '
        'DataGridViewCheckBoxColumn1
        '
        Me.DataGridViewCheckBoxColumn1.DataPropertyName = "Chon"
        Me.DataGridViewCheckBoxColumn1.FalseValue = "0"
        Me.DataGridViewCheckBoxColumn1.Frozen = True
        Me.DataGridViewCheckBoxColumn1.HeaderText = "Chọn"
        Me.DataGridViewCheckBoxColumn1.MinimumWidth = 40
        Me.DataGridViewCheckBoxColumn1.Name = "DataGridViewCheckBoxColumn1"
        Me.DataGridViewCheckBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewCheckBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DataGridViewCheckBoxColumn1.TrueValue = "1"
        Me.DataGridViewCheckBoxColumn1.Width = 40
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "Ten_lop"
        Me.DataGridViewTextBoxColumn1.Frozen = True
        Me.DataGridViewTextBoxColumn1.HeaderText = "Tên lớp"
        Me.DataGridViewTextBoxColumn1.MinimumWidth = 100
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "Ten_mon"
        Me.DataGridViewTextBoxColumn2.Frozen = True
        Me.DataGridViewTextBoxColumn2.HeaderText = "Tên môn"
        Me.DataGridViewTextBoxColumn2.MinimumWidth = 200
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Width = 200
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "So_hoc_trinh"
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle16
        Me.DataGridViewTextBoxColumn3.HeaderText = "Số học trình"
        Me.DataGridViewTextBoxColumn3.MinimumWidth = 50
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Width = 50
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "Ten_lop_gep"
        Me.DataGridViewTextBoxColumn4.HeaderText = "Lớp ghép"
        Me.DataGridViewTextBoxColumn4.MinimumWidth = 80
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Width = 80
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "Loai_gio"
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle17
        Me.DataGridViewTextBoxColumn5.HeaderText = "Loại giờ"
        Me.DataGridViewTextBoxColumn5.MinimumWidth = 50
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn5.Width = 50
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "Top_thu"
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle18
        Me.DataGridViewTextBoxColumn6.HeaderText = "Tốp thứ"
        Me.DataGridViewTextBoxColumn6.MinimumWidth = 40
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.Width = 40
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.DataPropertyName = "So_tiet_ctdt"
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn7.DefaultCellStyle = DataGridViewCellStyle19
        Me.DataGridViewTextBoxColumn7.HeaderText = "S.tiết CTĐT"
        Me.DataGridViewTextBoxColumn7.MinimumWidth = 50
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.Width = 50
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.DataPropertyName = "So_tiet_tuan"
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn8.DefaultCellStyle = DataGridViewCellStyle20
        Me.DataGridViewTextBoxColumn8.HeaderText = "S.tiết/ tuần"
        Me.DataGridViewTextBoxColumn8.MinimumWidth = 50
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.Width = 50
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.DataPropertyName = "Chia_cap_tiet"
        Me.DataGridViewTextBoxColumn9.HeaderText = "Chia cặp tiết"
        Me.DataGridViewTextBoxColumn9.MinimumWidth = 50
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.Width = 50
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.DataPropertyName = "So_tiet_kh"
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle21
        Me.DataGridViewTextBoxColumn10.HeaderText = "S.tiết xếp KH"
        Me.DataGridViewTextBoxColumn10.MinimumWidth = 50
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.Width = 50
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.DataPropertyName = "So_tiet_tkb"
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn11.DefaultCellStyle = DataGridViewCellStyle22
        Me.DataGridViewTextBoxColumn11.HeaderText = "S.tiết xếp TKB"
        Me.DataGridViewTextBoxColumn11.MinimumWidth = 50
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.Width = 50
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.DataPropertyName = "Ca_hoc"
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn12.DefaultCellStyle = DataGridViewCellStyle23
        Me.DataGridViewTextBoxColumn12.HeaderText = "Ca học"
        Me.DataGridViewTextBoxColumn12.MinimumWidth = 50
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn12.Width = 50
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.DataPropertyName = "Giai_doan"
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn13.DefaultCellStyle = DataGridViewCellStyle24
        Me.DataGridViewTextBoxColumn13.HeaderText = "Giai đoạn"
        Me.DataGridViewTextBoxColumn13.MinimumWidth = 40
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.Width = 40
        '
        'DataGridViewTextBoxColumn14
        '
        Me.DataGridViewTextBoxColumn14.DataPropertyName = "Tu_tuan"
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn14.DefaultCellStyle = DataGridViewCellStyle25
        Me.DataGridViewTextBoxColumn14.HeaderText = "Từ tuần"
        Me.DataGridViewTextBoxColumn14.MinimumWidth = 40
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.Width = 40
        '
        'DataGridViewTextBoxColumn15
        '
        Me.DataGridViewTextBoxColumn15.DataPropertyName = "Den_tuan"
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn15.DefaultCellStyle = DataGridViewCellStyle26
        Me.DataGridViewTextBoxColumn15.HeaderText = "Đến tuần"
        Me.DataGridViewTextBoxColumn15.MinimumWidth = 40
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.Width = 40
        '
        'DataGridViewTextBoxColumn16
        '
        Me.DataGridViewTextBoxColumn16.DataPropertyName = "Tu_ngay"
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle27.Format = "dd/MM/yyyy"
        Me.DataGridViewTextBoxColumn16.DefaultCellStyle = DataGridViewCellStyle27
        Me.DataGridViewTextBoxColumn16.HeaderText = "Từ ngày"
        Me.DataGridViewTextBoxColumn16.MinimumWidth = 80
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.Width = 80
        '
        'DataGridViewTextBoxColumn17
        '
        Me.DataGridViewTextBoxColumn17.DataPropertyName = "Den_ngay"
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle28.Format = "dd/MM/yyyy"
        Me.DataGridViewTextBoxColumn17.DefaultCellStyle = DataGridViewCellStyle28
        Me.DataGridViewTextBoxColumn17.HeaderText = "Đến ngày"
        Me.DataGridViewTextBoxColumn17.MinimumWidth = 80
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.Width = 80
        '
        'DataGridViewComboBoxColumn1
        '
        Me.DataGridViewComboBoxColumn1.HeaderText = "Giáo viên"
        Me.DataGridViewComboBoxColumn1.MinimumWidth = 100
        Me.DataGridViewComboBoxColumn1.Name = "DataGridViewComboBoxColumn1"
        '
        'DataGridViewComboBoxColumn2
        '
        Me.DataGridViewComboBoxColumn2.HeaderText = "Phòng học"
        Me.DataGridViewComboBoxColumn2.MinimumWidth = 100
        Me.DataGridViewComboBoxColumn2.Name = "DataGridViewComboBoxColumn2"
        '
        'DataGridViewTextBoxColumn18
        '
        Me.DataGridViewTextBoxColumn18.DataPropertyName = "Ghi_chu"
        Me.DataGridViewTextBoxColumn18.HeaderText = "Ghi chú"
        Me.DataGridViewTextBoxColumn18.MinimumWidth = 100
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        '
        'DataGridViewTextBoxColumn19
        '
        Me.DataGridViewTextBoxColumn19.DataPropertyName = "ID_kh_mon"
        Me.DataGridViewTextBoxColumn19.HeaderText = "ID_kh_mon"
        Me.DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        Me.DataGridViewTextBoxColumn19.ReadOnly = True
        Me.DataGridViewTextBoxColumn19.Visible = False
        '
        'DataGridViewTextBoxColumn20
        '
        Me.DataGridViewTextBoxColumn20.DataPropertyName = "Ngay_thi"
        Me.DataGridViewTextBoxColumn20.HeaderText = "Ngày thi"
        Me.DataGridViewTextBoxColumn20.MinimumWidth = 100
        Me.DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        '
        'DataGridViewTextBoxColumn21
        '
        Me.DataGridViewTextBoxColumn21.DataPropertyName = "Ca_thi"
        Me.DataGridViewTextBoxColumn21.HeaderText = "Ca thi"
        Me.DataGridViewTextBoxColumn21.MinimumWidth = 100
        Me.DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(12, 449)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(340, 20)
        Me.Label12.TabIndex = 125
        Me.Label12.Text = "Chuyên đề môn học"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label12.Visible = False
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Location = New System.Drawing.Point(812, 449)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(340, 20)
        Me.Label13.TabIndex = 126
        Me.Label13.Text = "Ghi chú kế hoạch giảng dạy và học tập"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label13.Visible = False
        '
        'txtGhi_chu
        '
        Me.txtGhi_chu.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtGhi_chu.Location = New System.Drawing.Point(811, 472)
        Me.txtGhi_chu.Multiline = True
        Me.txtGhi_chu.Name = "txtGhi_chu"
        Me.txtGhi_chu.Size = New System.Drawing.Size(403, 82)
        Me.txtGhi_chu.TabIndex = 127
        Me.txtGhi_chu.Visible = False
        '
        'grdViewKHThiPhong
        '
        Me.grdViewKHThiPhong.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grdViewKHThiPhong.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle29.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle29.Font = New System.Drawing.Font("Arial", 10.0!)
        DataGridViewCellStyle29.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle29.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle29.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle29.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdViewKHThiPhong.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle29
        Me.grdViewKHThiPhong.ColumnHeadersHeight = 60
        Me.grdViewKHThiPhong.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewCheckBoxColumn2, Me.DataGridViewTextBoxColumn22, Me.DataGridViewTextBoxColumn23, Me.DataGridViewTextBoxColumn24, Me.DataGridViewTextBoxColumn25, Me.DataGridViewTextBoxColumn26, Me.DataGridViewTextBoxColumn27, Me.DataGridViewTextBoxColumn28, Me.DataGridViewTextBoxColumn29, Me.DataGridViewTextBoxColumn30, Me.DataGridViewTextBoxColumn31, Me.DataGridViewTextBoxColumn32, Me.DataGridViewTextBoxColumn33, Me.DataGridViewTextBoxColumn34, Me.DataGridViewTextBoxColumn35, Me.DataGridViewTextBoxColumn36, Me.DataGridViewTextBoxColumn37, Me.DataGridViewTextBoxColumn38, Me.DataGridViewComboBoxColumn3, Me.DataGridViewComboBoxColumn4, Me.DataGridViewTextBoxColumn39, Me.DataGridViewTextBoxColumn40, Me.DataGridViewTextBoxColumn41, Me.DataGridViewTextBoxColumn42})
        Me.grdViewKHThiPhong.Location = New System.Drawing.Point(637, 472)
        Me.grdViewKHThiPhong.Name = "grdViewKHThiPhong"
        Me.grdViewKHThiPhong.RowHeadersVisible = False
        Me.grdViewKHThiPhong.RowHeadersWidth = 30
        Me.grdViewKHThiPhong.ShowCellErrors = False
        Me.grdViewKHThiPhong.ShowCellToolTips = False
        Me.grdViewKHThiPhong.Size = New System.Drawing.Size(167, 91)
        Me.grdViewKHThiPhong.TabIndex = 128
        Me.grdViewKHThiPhong.Visible = False
        '
        'DataGridViewCheckBoxColumn2
        '
        Me.DataGridViewCheckBoxColumn2.DataPropertyName = "Chon"
        Me.DataGridViewCheckBoxColumn2.FalseValue = "0"
        Me.DataGridViewCheckBoxColumn2.Frozen = True
        Me.DataGridViewCheckBoxColumn2.HeaderText = "Chọn"
        Me.DataGridViewCheckBoxColumn2.MinimumWidth = 40
        Me.DataGridViewCheckBoxColumn2.Name = "DataGridViewCheckBoxColumn2"
        Me.DataGridViewCheckBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewCheckBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DataGridViewCheckBoxColumn2.TrueValue = "1"
        Me.DataGridViewCheckBoxColumn2.Width = 40
        '
        'DataGridViewTextBoxColumn22
        '
        Me.DataGridViewTextBoxColumn22.DataPropertyName = "Ten_lop"
        Me.DataGridViewTextBoxColumn22.Frozen = True
        Me.DataGridViewTextBoxColumn22.HeaderText = "Tên lớp"
        Me.DataGridViewTextBoxColumn22.MinimumWidth = 100
        Me.DataGridViewTextBoxColumn22.Name = "DataGridViewTextBoxColumn22"
        '
        'DataGridViewTextBoxColumn23
        '
        Me.DataGridViewTextBoxColumn23.DataPropertyName = "Ten_mon"
        Me.DataGridViewTextBoxColumn23.Frozen = True
        Me.DataGridViewTextBoxColumn23.HeaderText = "Tên môn"
        Me.DataGridViewTextBoxColumn23.MinimumWidth = 200
        Me.DataGridViewTextBoxColumn23.Name = "DataGridViewTextBoxColumn23"
        Me.DataGridViewTextBoxColumn23.Width = 200
        '
        'DataGridViewTextBoxColumn24
        '
        Me.DataGridViewTextBoxColumn24.DataPropertyName = "So_hoc_trinh"
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn24.DefaultCellStyle = DataGridViewCellStyle30
        Me.DataGridViewTextBoxColumn24.HeaderText = "Số học trình"
        Me.DataGridViewTextBoxColumn24.MinimumWidth = 50
        Me.DataGridViewTextBoxColumn24.Name = "DataGridViewTextBoxColumn24"
        Me.DataGridViewTextBoxColumn24.Width = 50
        '
        'DataGridViewTextBoxColumn25
        '
        Me.DataGridViewTextBoxColumn25.DataPropertyName = "Ten_lop_gep"
        Me.DataGridViewTextBoxColumn25.HeaderText = "Lớp ghép"
        Me.DataGridViewTextBoxColumn25.MinimumWidth = 80
        Me.DataGridViewTextBoxColumn25.Name = "DataGridViewTextBoxColumn25"
        Me.DataGridViewTextBoxColumn25.Width = 80
        '
        'DataGridViewTextBoxColumn26
        '
        Me.DataGridViewTextBoxColumn26.DataPropertyName = "Loai_gio"
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn26.DefaultCellStyle = DataGridViewCellStyle31
        Me.DataGridViewTextBoxColumn26.HeaderText = "Loại giờ"
        Me.DataGridViewTextBoxColumn26.MinimumWidth = 50
        Me.DataGridViewTextBoxColumn26.Name = "DataGridViewTextBoxColumn26"
        Me.DataGridViewTextBoxColumn26.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn26.Width = 50
        '
        'DataGridViewTextBoxColumn27
        '
        Me.DataGridViewTextBoxColumn27.DataPropertyName = "Top_thu"
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn27.DefaultCellStyle = DataGridViewCellStyle32
        Me.DataGridViewTextBoxColumn27.HeaderText = "Tốp thứ"
        Me.DataGridViewTextBoxColumn27.MinimumWidth = 40
        Me.DataGridViewTextBoxColumn27.Name = "DataGridViewTextBoxColumn27"
        Me.DataGridViewTextBoxColumn27.Width = 40
        '
        'DataGridViewTextBoxColumn28
        '
        Me.DataGridViewTextBoxColumn28.DataPropertyName = "So_tiet_ctdt"
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn28.DefaultCellStyle = DataGridViewCellStyle33
        Me.DataGridViewTextBoxColumn28.HeaderText = "S.tiết CTĐT"
        Me.DataGridViewTextBoxColumn28.MinimumWidth = 50
        Me.DataGridViewTextBoxColumn28.Name = "DataGridViewTextBoxColumn28"
        Me.DataGridViewTextBoxColumn28.Width = 50
        '
        'DataGridViewTextBoxColumn29
        '
        Me.DataGridViewTextBoxColumn29.DataPropertyName = "So_tiet_tuan"
        DataGridViewCellStyle34.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn29.DefaultCellStyle = DataGridViewCellStyle34
        Me.DataGridViewTextBoxColumn29.HeaderText = "S.tiết/ tuần"
        Me.DataGridViewTextBoxColumn29.MinimumWidth = 50
        Me.DataGridViewTextBoxColumn29.Name = "DataGridViewTextBoxColumn29"
        Me.DataGridViewTextBoxColumn29.Width = 50
        '
        'DataGridViewTextBoxColumn30
        '
        Me.DataGridViewTextBoxColumn30.DataPropertyName = "Chia_cap_tiet"
        Me.DataGridViewTextBoxColumn30.HeaderText = "Chia cặp tiết"
        Me.DataGridViewTextBoxColumn30.MinimumWidth = 50
        Me.DataGridViewTextBoxColumn30.Name = "DataGridViewTextBoxColumn30"
        Me.DataGridViewTextBoxColumn30.Width = 50
        '
        'DataGridViewTextBoxColumn31
        '
        Me.DataGridViewTextBoxColumn31.DataPropertyName = "So_tiet_kh"
        DataGridViewCellStyle35.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn31.DefaultCellStyle = DataGridViewCellStyle35
        Me.DataGridViewTextBoxColumn31.HeaderText = "S.tiết xếp KH"
        Me.DataGridViewTextBoxColumn31.MinimumWidth = 50
        Me.DataGridViewTextBoxColumn31.Name = "DataGridViewTextBoxColumn31"
        Me.DataGridViewTextBoxColumn31.Width = 50
        '
        'DataGridViewTextBoxColumn32
        '
        Me.DataGridViewTextBoxColumn32.DataPropertyName = "So_tiet_tkb"
        DataGridViewCellStyle36.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn32.DefaultCellStyle = DataGridViewCellStyle36
        Me.DataGridViewTextBoxColumn32.HeaderText = "S.tiết xếp TKB"
        Me.DataGridViewTextBoxColumn32.MinimumWidth = 50
        Me.DataGridViewTextBoxColumn32.Name = "DataGridViewTextBoxColumn32"
        Me.DataGridViewTextBoxColumn32.Width = 50
        '
        'DataGridViewTextBoxColumn33
        '
        Me.DataGridViewTextBoxColumn33.DataPropertyName = "Ca_hoc"
        DataGridViewCellStyle37.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn33.DefaultCellStyle = DataGridViewCellStyle37
        Me.DataGridViewTextBoxColumn33.HeaderText = "Ca học"
        Me.DataGridViewTextBoxColumn33.MinimumWidth = 50
        Me.DataGridViewTextBoxColumn33.Name = "DataGridViewTextBoxColumn33"
        Me.DataGridViewTextBoxColumn33.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn33.Width = 50
        '
        'DataGridViewTextBoxColumn34
        '
        Me.DataGridViewTextBoxColumn34.DataPropertyName = "Giai_doan"
        DataGridViewCellStyle38.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn34.DefaultCellStyle = DataGridViewCellStyle38
        Me.DataGridViewTextBoxColumn34.HeaderText = "Giai đoạn"
        Me.DataGridViewTextBoxColumn34.MinimumWidth = 40
        Me.DataGridViewTextBoxColumn34.Name = "DataGridViewTextBoxColumn34"
        Me.DataGridViewTextBoxColumn34.Width = 40
        '
        'DataGridViewTextBoxColumn35
        '
        Me.DataGridViewTextBoxColumn35.DataPropertyName = "Tu_tuan"
        DataGridViewCellStyle39.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn35.DefaultCellStyle = DataGridViewCellStyle39
        Me.DataGridViewTextBoxColumn35.HeaderText = "Từ tuần"
        Me.DataGridViewTextBoxColumn35.MinimumWidth = 40
        Me.DataGridViewTextBoxColumn35.Name = "DataGridViewTextBoxColumn35"
        Me.DataGridViewTextBoxColumn35.Width = 40
        '
        'DataGridViewTextBoxColumn36
        '
        Me.DataGridViewTextBoxColumn36.DataPropertyName = "Den_tuan"
        DataGridViewCellStyle40.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn36.DefaultCellStyle = DataGridViewCellStyle40
        Me.DataGridViewTextBoxColumn36.HeaderText = "Đến tuần"
        Me.DataGridViewTextBoxColumn36.MinimumWidth = 40
        Me.DataGridViewTextBoxColumn36.Name = "DataGridViewTextBoxColumn36"
        Me.DataGridViewTextBoxColumn36.Width = 40
        '
        'DataGridViewTextBoxColumn37
        '
        Me.DataGridViewTextBoxColumn37.DataPropertyName = "Tu_ngay"
        DataGridViewCellStyle41.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle41.Format = "dd/MM/yyyy"
        Me.DataGridViewTextBoxColumn37.DefaultCellStyle = DataGridViewCellStyle41
        Me.DataGridViewTextBoxColumn37.HeaderText = "Từ ngày"
        Me.DataGridViewTextBoxColumn37.MinimumWidth = 80
        Me.DataGridViewTextBoxColumn37.Name = "DataGridViewTextBoxColumn37"
        Me.DataGridViewTextBoxColumn37.Width = 80
        '
        'DataGridViewTextBoxColumn38
        '
        Me.DataGridViewTextBoxColumn38.DataPropertyName = "Den_ngay"
        DataGridViewCellStyle42.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle42.Format = "dd/MM/yyyy"
        Me.DataGridViewTextBoxColumn38.DefaultCellStyle = DataGridViewCellStyle42
        Me.DataGridViewTextBoxColumn38.HeaderText = "Đến ngày"
        Me.DataGridViewTextBoxColumn38.MinimumWidth = 80
        Me.DataGridViewTextBoxColumn38.Name = "DataGridViewTextBoxColumn38"
        Me.DataGridViewTextBoxColumn38.Width = 80
        '
        'DataGridViewComboBoxColumn3
        '
        Me.DataGridViewComboBoxColumn3.HeaderText = "Giáo viên"
        Me.DataGridViewComboBoxColumn3.MinimumWidth = 100
        Me.DataGridViewComboBoxColumn3.Name = "DataGridViewComboBoxColumn3"
        '
        'DataGridViewComboBoxColumn4
        '
        Me.DataGridViewComboBoxColumn4.HeaderText = "Phòng học"
        Me.DataGridViewComboBoxColumn4.MinimumWidth = 100
        Me.DataGridViewComboBoxColumn4.Name = "DataGridViewComboBoxColumn4"
        '
        'DataGridViewTextBoxColumn39
        '
        Me.DataGridViewTextBoxColumn39.DataPropertyName = "Ghi_chu"
        Me.DataGridViewTextBoxColumn39.HeaderText = "Ghi chú"
        Me.DataGridViewTextBoxColumn39.MinimumWidth = 100
        Me.DataGridViewTextBoxColumn39.Name = "DataGridViewTextBoxColumn39"
        '
        'DataGridViewTextBoxColumn40
        '
        Me.DataGridViewTextBoxColumn40.DataPropertyName = "ID_kh_mon"
        Me.DataGridViewTextBoxColumn40.HeaderText = "ID_kh_mon"
        Me.DataGridViewTextBoxColumn40.Name = "DataGridViewTextBoxColumn40"
        Me.DataGridViewTextBoxColumn40.ReadOnly = True
        Me.DataGridViewTextBoxColumn40.Visible = False
        '
        'DataGridViewTextBoxColumn41
        '
        Me.DataGridViewTextBoxColumn41.DataPropertyName = "Ngay_thi"
        Me.DataGridViewTextBoxColumn41.HeaderText = "Ngày thi"
        Me.DataGridViewTextBoxColumn41.MinimumWidth = 100
        Me.DataGridViewTextBoxColumn41.Name = "DataGridViewTextBoxColumn41"
        '
        'DataGridViewTextBoxColumn42
        '
        Me.DataGridViewTextBoxColumn42.DataPropertyName = "Ca_thi"
        Me.DataGridViewTextBoxColumn42.HeaderText = "Ca thi"
        Me.DataGridViewTextBoxColumn42.MinimumWidth = 100
        Me.DataGridViewTextBoxColumn42.Name = "DataGridViewTextBoxColumn42"
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Location = New System.Drawing.Point(636, 450)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(170, 20)
        Me.Label14.TabIndex = 129
        Me.Label14.Text = "Gán phòng thi"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label14.Visible = False
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Location = New System.Drawing.Point(199, 89)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(64, 20)
        Me.Label15.TabIndex = 116
        Me.Label15.Text = "Tên lớp:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTen_lop
        '
        Me.txtTen_lop.Location = New System.Drawing.Point(267, 88)
        Me.txtTen_lop.Name = "txtTen_lop"
        Me.txtTen_lop.Size = New System.Drawing.Size(117, 23)
        Me.txtTen_lop.TabIndex = 117
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Location = New System.Drawing.Point(408, 171)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(155, 20)
        Me.Label16.TabIndex = 120
        Me.Label16.Text = "Tổng số tiết theo ctdt:"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Location = New System.Drawing.Point(991, 171)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(155, 20)
        Me.Label17.TabIndex = 120
        Me.Label17.Text = "Tổng số tiết theo tuần:"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTong_so_tiet_ctdt
        '
        Me.lblTong_so_tiet_ctdt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTong_so_tiet_ctdt.BackColor = System.Drawing.Color.Transparent
        Me.lblTong_so_tiet_ctdt.Location = New System.Drawing.Point(566, 171)
        Me.lblTong_so_tiet_ctdt.Name = "lblTong_so_tiet_ctdt"
        Me.lblTong_so_tiet_ctdt.Size = New System.Drawing.Size(63, 20)
        Me.lblTong_so_tiet_ctdt.TabIndex = 120
        Me.lblTong_so_tiet_ctdt.Text = "Tổng số tiết theo ctdt:"
        Me.lblTong_so_tiet_ctdt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTong_so_tiet_tuan
        '
        Me.lblTong_so_tiet_tuan.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTong_so_tiet_tuan.BackColor = System.Drawing.Color.Transparent
        Me.lblTong_so_tiet_tuan.Location = New System.Drawing.Point(1152, 171)
        Me.lblTong_so_tiet_tuan.Name = "lblTong_so_tiet_tuan"
        Me.lblTong_so_tiet_tuan.Size = New System.Drawing.Size(63, 20)
        Me.lblTong_so_tiet_tuan.TabIndex = 120
        Me.lblTong_so_tiet_tuan.Text = "Tổng số tiết theo ctdt:"
        Me.lblTong_so_tiet_tuan.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Location = New System.Drawing.Point(388, 89)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(64, 20)
        Me.Label18.TabIndex = 116
        Me.Label18.Text = "Ký hiệu:"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtKy_hieu
        '
        Me.txtKy_hieu.Location = New System.Drawing.Point(458, 88)
        Me.txtKy_hieu.Name = "txtKy_hieu"
        Me.txtKy_hieu.Size = New System.Drawing.Size(112, 23)
        Me.txtKy_hieu.TabIndex = 117
        '
        'lblCapNhatCaHoc
        '
        Me.lblCapNhatCaHoc.BackColor = System.Drawing.Color.Transparent
        Me.lblCapNhatCaHoc.Location = New System.Drawing.Point(104, 115)
        Me.lblCapNhatCaHoc.Name = "lblCapNhatCaHoc"
        Me.lblCapNhatCaHoc.Size = New System.Drawing.Size(159, 24)
        Me.lblCapNhatCaHoc.TabIndex = 108
        Me.lblCapNhatCaHoc.Text = "Cập nhật ca học, ca thi:"
        Me.lblCapNhatCaHoc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbCa_hoc_cap_nhat
        '
        Me.cmbCa_hoc_cap_nhat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCa_hoc_cap_nhat.DropDownWidth = 120
        Me.cmbCa_hoc_cap_nhat.Items.AddRange(New Object() {"Không xác định", "Ca sáng", "Ca chiều", "Ca tối"})
        Me.cmbCa_hoc_cap_nhat.Location = New System.Drawing.Point(267, 115)
        Me.cmbCa_hoc_cap_nhat.Name = "cmbCa_hoc_cap_nhat"
        Me.cmbCa_hoc_cap_nhat.Size = New System.Drawing.Size(117, 24)
        Me.cmbCa_hoc_cap_nhat.TabIndex = 109
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Location = New System.Drawing.Point(387, 115)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(69, 24)
        Me.Label19.TabIndex = 108
        Me.Label19.Text = "Tòa nhà:"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbToa_nha
        '
        Me.cmbToa_nha.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbToa_nha.DropDownWidth = 120
        Me.cmbToa_nha.Items.AddRange(New Object() {"Tất cả", "Ca sáng", "Ca chiều", "Ca tối", "Chưa xác định"})
        Me.cmbToa_nha.Location = New System.Drawing.Point(458, 115)
        Me.cmbToa_nha.Name = "cmbToa_nha"
        Me.cmbToa_nha.Size = New System.Drawing.Size(214, 24)
        Me.cmbToa_nha.TabIndex = 109
        '
        'chkLoc_chua_hoan_thanh
        '
        Me.chkLoc_chua_hoan_thanh.AutoSize = True
        Me.chkLoc_chua_hoan_thanh.BackColor = System.Drawing.Color.Transparent
        Me.chkLoc_chua_hoan_thanh.Location = New System.Drawing.Point(683, 116)
        Me.chkLoc_chua_hoan_thanh.Name = "chkLoc_chua_hoan_thanh"
        Me.chkLoc_chua_hoan_thanh.Size = New System.Drawing.Size(233, 20)
        Me.chkLoc_chua_hoan_thanh.TabIndex = 130
        Me.chkLoc_chua_hoan_thanh.Text = "Kiểm tra hoàn thành xếp lịch học"
        Me.chkLoc_chua_hoan_thanh.UseVisualStyleBackColor = False
        '
        'chkKiemTraLichThi
        '
        Me.chkKiemTraLichThi.AutoSize = True
        Me.chkKiemTraLichThi.BackColor = System.Drawing.Color.Transparent
        Me.chkKiemTraLichThi.Location = New System.Drawing.Point(943, 116)
        Me.chkKiemTraLichThi.Name = "chkKiemTraLichThi"
        Me.chkKiemTraLichThi.Size = New System.Drawing.Size(225, 20)
        Me.chkKiemTraLichThi.TabIndex = 130
        Me.chkKiemTraLichThi.Text = "Kiểm tra hoàn thành xếp lịch thi"
        Me.chkKiemTraLichThi.UseVisualStyleBackColor = False
        '
        'Label20
        '
        Me.Label20.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Location = New System.Drawing.Point(664, 171)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(182, 20)
        Me.Label20.TabIndex = 120
        Me.Label20.Text = "Tổng số tiết xếp lịch:"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTong_so_tiet_kh
        '
        Me.lblTong_so_tiet_kh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTong_so_tiet_kh.BackColor = System.Drawing.Color.Transparent
        Me.lblTong_so_tiet_kh.Location = New System.Drawing.Point(849, 171)
        Me.lblTong_so_tiet_kh.Name = "lblTong_so_tiet_kh"
        Me.lblTong_so_tiet_kh.Size = New System.Drawing.Size(63, 20)
        Me.lblTong_so_tiet_kh.TabIndex = 120
        Me.lblTong_so_tiet_kh.Text = "Tổng số tiết theo ctdt:"
        Me.lblTong_so_tiet_kh.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'grdExport_Excel
        '
        Me.grdExport_Excel.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdExport_Excel.Location = New System.Drawing.Point(8, 195)
        Me.grdExport_Excel.Name = "grdExport_Excel"
        Me.grdExport_Excel.Size = New System.Drawing.Size(1211, 53)
        Me.grdExport_Excel.TabIndex = 131
        '
        'chkChua_phan_phong
        '
        Me.chkChua_phan_phong.AutoSize = True
        Me.chkChua_phan_phong.BackColor = System.Drawing.Color.Transparent
        Me.chkChua_phan_phong.Location = New System.Drawing.Point(683, 142)
        Me.chkChua_phan_phong.Name = "chkChua_phan_phong"
        Me.chkChua_phan_phong.Size = New System.Drawing.Size(222, 20)
        Me.chkChua_phan_phong.TabIndex = 130
        Me.chkChua_phan_phong.Text = "Kiểm tra chưa phân phòng học"
        Me.chkChua_phan_phong.UseVisualStyleBackColor = False
        '
        'HeKhoaKhoaLop1
        '
        Me.HeKhoaKhoaLop1.AutoSize = True
        Me.HeKhoaKhoaLop1.BackColor = System.Drawing.Color.Transparent
        Me.HeKhoaKhoaLop1.dtLop = Nothing
        Me.HeKhoaKhoaLop1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HeKhoaKhoaLop1.Location = New System.Drawing.Point(3, 26)
        Me.HeKhoaKhoaLop1.Margin = New System.Windows.Forms.Padding(0)
        Me.HeKhoaKhoaLop1.Name = "HeKhoaKhoaLop1"
        Me.HeKhoaKhoaLop1.Size = New System.Drawing.Size(1211, 28)
        Me.HeKhoaKhoaLop1.TabIndex = 99
        '
        'chkChia_ke_hoach_cuon_chieu
        '
        Me.chkChia_ke_hoach_cuon_chieu.AutoSize = True
        Me.chkChia_ke_hoach_cuon_chieu.BackColor = System.Drawing.Color.Transparent
        Me.chkChia_ke_hoach_cuon_chieu.Location = New System.Drawing.Point(943, 142)
        Me.chkChia_ke_hoach_cuon_chieu.Name = "chkChia_ke_hoach_cuon_chieu"
        Me.chkChia_ke_hoach_cuon_chieu.Size = New System.Drawing.Size(191, 20)
        Me.chkChia_ke_hoach_cuon_chieu.TabIndex = 130
        Me.chkChia_ke_hoach_cuon_chieu.Text = "Chia kế hoạch cuốn chiếu"
        Me.chkChia_ke_hoach_cuon_chieu.UseVisualStyleBackColor = False
        '
        'frmKeHoachMonChiTietList
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(1226, 566)
        Me.Controls.Add(Me.chkKiemTraLichThi)
        Me.Controls.Add(Me.chkChia_ke_hoach_cuon_chieu)
        Me.Controls.Add(Me.chkChua_phan_phong)
        Me.Controls.Add(Me.chkLoc_chua_hoan_thanh)
        Me.Controls.Add(Me.chkAll1)
        Me.Controls.Add(Me.grdViewKHMon)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.grdViewKHThiPhong)
        Me.Controls.Add(Me.txtGhi_chu)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.grdViewKHMonChuyenDe)
        Me.Controls.Add(Me.cmbLoai_gio)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtPhong_hoc)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.lblTong_so_tiet_tuan)
        Me.Controls.Add(Me.lblTong_so_tiet_kh)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.lblTong_so_tiet_ctdt)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtGiao_vien)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtKy_hieu)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.txtTen_lop)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.txtHoc_phan)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtDen_tuan)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtTu_tuan)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtGiai_doan)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cmbCa_hoc_cap_nhat)
        Me.Controls.Add(Me.lblCapNhatCaHoc)
        Me.Controls.Add(Me.cmbToa_nha)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.cmbCa_hoc)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmbID_bm)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmbHoc_ky)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbNam_hoc)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.HeKhoaKhoaLop1)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.grdExport_Excel)
        Me.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.KeyPreview = True
        Me.Name = "frmKeHoachMonChiTietList"
        Me.Text = "Lập kế hoạch lớp - môn học trong kỳ"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        CType(Me.grdViewKHMon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdViewKHMonChuyenDe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdViewKHThiPhong, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdExport_Excel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
