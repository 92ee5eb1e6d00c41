Imports C1.Win.C1FlexGrid

Partial Class frmKeHoachMonChiTietList
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdExcel As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdXemSucCang As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents mnuXemSucCangTheoLop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuXemSucCangTheoGiaoVien As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HeKhoaKhoaLop1 As UniSchedule.HeKhoaKhoaLop
    Friend WithEvents cmbHoc_ky As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbNam_hoc As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbID_bm As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents grdViewKHMon As System.Windows.Forms.DataGridView
    Friend WithEvents mnuXemSucCangTheoPhongHoc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkAll1 As System.Windows.Forms.CheckBox
    Friend WithEvents cmbCa_hoc As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdKeHoach As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents cmdXepKeHoachGiaoVien As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdXepKeHoachPhongHoc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdSaoChepKeHoach As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdLopMonHoc As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents cmdThemMonHoc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdGopLop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdTachLopThucHanh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdTachGiaiDoan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtGiai_doan As System.Windows.Forms.TextBox
    Friend WithEvents txtTu_tuan As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtDen_tuan As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmdPrint As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents cmdPrintTheoBoMon As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtHoc_phan As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtGiao_vien As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtPhong_hoc As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmbLoai_gio As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmdGopLopList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdKeHoachMonTrongKy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmbImport As System.Windows.Forms.ToolStripButton
End Class
