<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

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
        Me.MenuStrip = New System.Windows.Forms.MenuStrip
        Me.mnuHeThong = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuUniSoftInfo = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuReportDesigner = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuThoat = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuKeHoach = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPhanGiaoVien = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPhanBoCaHoc = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTKB = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuQuanLyDoiBuGio = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTimKiem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDanhMuc = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuThemGiaoVien = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSuaGiaoVien = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuKeHoachKyHieu = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuLapKeHoachNam = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuLichNgoaiKhoaGiaoVien = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuChungChiAddMonHoc = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuChuongTrinhDaoTaoGanLop = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuKeHoachPhanGiaoVien = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuThongKeGioGiang = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuThoiKhoaBieu = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuKeHoachMonChiTietList = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHeThong, Me.mnuDanhMuc, Me.mnuKeHoach, Me.mnuTKB})
        Me.MenuStrip.Name = "MenuStrip"
        '
        'mnuHeThong
        '
        Me.mnuHeThong.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuReportDesigner, Me.mnuUniSoftInfo, Me.mnuThoat})
        Me.mnuHeThong.Name = "mnuHeThong"
        Me.mnuHeThong.Text = "Hệ thống"
        '
        'mnuUniSoftInfo
        '
        Me.mnuUniSoftInfo.Name = "mnuUniSoftInfo"
        Me.mnuUniSoftInfo.Text = "Thông tin về sản phẩm"
        '
        'mnuReportDesigner
        '
        Me.mnuReportDesigner.Image = My.Resources.Resources.Print
        Me.mnuReportDesigner.Name = "mnuReportDesigner"
        Me.mnuReportDesigner.Text = "Danh sách báo cáo"
        '
        'mnuThoat
        '
        Me.mnuThoat.Image = My.Resources.Resources.Close
        Me.mnuThoat.Name = "mnuThoat"
        Me.mnuThoat.Text = "Thoát"
        '
        'mnuKeHoach
        '
        Me.mnuKeHoach.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLapKeHoachNam, Me.mnuKeHoachMonChiTietList, Me.mnuKeHoachPhanGiaoVien, Me.mnuPhanGiaoVien, Me.mnuPhanBoCaHoc, Me.mnuChuongTrinhDaoTaoGanLop, Me.mnuChungChiAddMonHoc, Me.mnuLichNgoaiKhoaGiaoVien, Me.mnuThongKeGioGiang})
        Me.mnuKeHoach.Name = "mnuKeHoach"
        Me.mnuKeHoach.Text = "Kế hoạch"
        '
        'mnuPhanGiaoVien
        '
        Me.mnuPhanGiaoVien.Name = "mnuPhanGiaoVien"
        Me.mnuPhanGiaoVien.Text = "Phân giáo viên giảng dạy"
        '
        'mnuPhanBoCaHoc
        '
        Me.mnuPhanBoCaHoc.Name = "mnuPhanBoCaHoc"
        Me.mnuPhanBoCaHoc.Text = "Phân bổ ca học cho lớp"
        '
        'mnuTKB
        '
        Me.mnuTKB.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuThoiKhoaBieu, Me.mnuTimKiem, Me.mnuQuanLyDoiBuGio})
        Me.mnuTKB.Name = "mnuTKB"
        Me.mnuTKB.Text = "Thời khóa biểu"
        '
        'mnuTimKiem
        '
        Me.mnuTimKiem.Image = My.Resources.Resources.Search
        Me.mnuTimKiem.Name = "mnuTimKiem"
        Me.mnuTimKiem.Text = "Tìm kiếm lịch rỗi, bận"
        '
        'mnuQuanLyDoiBuGio
        '
        Me.mnuQuanLyDoiBuGio.Name = "mnuQuanLyDoiBuGio"
        Me.mnuQuanLyDoiBuGio.Text = "Quản lý đổi, bù giờ"
        '
        'mnuDanhMuc
        '
        Me.mnuDanhMuc.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuThemGiaoVien, Me.mnuSuaGiaoVien, Me.mnuKeHoachKyHieu})
        Me.mnuDanhMuc.Name = "mnuDanhMuc"
        Me.mnuDanhMuc.Text = "Danh mục"
        '
        'mnuThemGiaoVien
        '
        Me.mnuThemGiaoVien.Image = My.Resources.Resources.Add
        Me.mnuThemGiaoVien.Name = "mnuThemGiaoVien"
        Me.mnuThemGiaoVien.Text = "Thêm giảng viên"
        '
        'mnuSuaGiaoVien
        '
        Me.mnuSuaGiaoVien.DropDownItems.Add("")
        Me.mnuSuaGiaoVien.Image = My.Resources.Resources.Edit
        Me.mnuSuaGiaoVien.Name = "mnuSuaGiaoVien"
        Me.mnuSuaGiaoVien.Text = "Sửa giảng viên"
        '
        'mnuKeHoachKyHieu
        '
        Me.mnuKeHoachKyHieu.Name = "mnuKeHoachKyHieu"
        Me.mnuKeHoachKyHieu.Text = "Kế hoạch ký hiệu"
        'mnuLapKeHoachNam
        '
        Me.mnuLapKeHoachNam.Name = "mnuLapKeHoachNam"
        Me.mnuLapKeHoachNam.Text = "Lập kế hoạch năm học"
        '
        'mnuLichNgoaiKhoaGiaoVien
        '
        Me.mnuLichNgoaiKhoaGiaoVien.Name = "mnuLichNgoaiKhoaGiaoVien"
        Me.mnuLichNgoaiKhoaGiaoVien.Text = "Lịch ngoại khoá của giáo viên"
        '
        'mnuChungChiAddMonHoc
        '
        Me.mnuChungChiAddMonHoc.Name = "mnuChungChiAddMonHoc"
        Me.mnuChungChiAddMonHoc.Text = "Môn học chứng chỉ của chương trình đào tạo"
        '
        'mnuChuongTrinhDaoTaoGanLop
        '
        Me.mnuChuongTrinhDaoTaoGanLop.Name = "mnuChuongTrinhDaoTaoGanLop"
        Me.mnuChuongTrinhDaoTaoGanLop.Text = "Gán lớp cho chương trình đào tạo"
        '
        'mnuKeHoachPhanGiaoVien
        '
        Me.mnuKeHoachPhanGiaoVien.Name = "mnuKeHoachPhanGiaoVien"
        Me.mnuKeHoachPhanGiaoVien.Text = "Kế hoạch phân giáo viên theo học kỳ"
        '
        'mnuThongKeGioGiang
        '
        Me.mnuThongKeGioGiang.Name = "mnuThongKeGioGiang"
        Me.mnuThongKeGioGiang.Text = "Thống kê giờ giảng của giáo viên"
        'mnuThoiKhoaBieu
        '
        Me.mnuThoiKhoaBieu.Name = "mnuThoiKhoaBieu"
        Me.mnuThoiKhoaBieu.Text = "Thời khóa biểu toàn trường"
        'mnuKeHoachMonChiTietList
        '
        Me.mnuKeHoachMonChiTietList.Name = "mnuKeHoachMonChiTietList"
        Me.mnuKeHoachMonChiTietList.Text = "Lập kế hoạch lớp - môn học trong kỳ"
        '
        'frmMain
        '
        Me.ClientSize = New System.Drawing.Size(1024, 700)
        Me.Controls.Add(Me.MenuStrip)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "frmMain"
        Me.Text = "Quản lý kế hoạch giảng dạy và thời khóa biểu"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuHeThong As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUniSoftInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportDesigner As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuThoat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuKeHoach As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPhanGiaoVien As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPhanBoCaHoc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTKB As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuQuanLyDoiBuGio As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTimKiem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDanhMuc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuThemGiaoVien As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSuaGiaoVien As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuKeHoachKyHieu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLapKeHoachNam As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLichNgoaiKhoaGiaoVien As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuChungChiAddMonHoc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuChuongTrinhDaoTaoGanLop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuKeHoachPhanGiaoVien As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuThongKeGioGiang As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuThoiKhoaBieu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuKeHoachMonChiTietList As System.Windows.Forms.ToolStripMenuItem
End Class
