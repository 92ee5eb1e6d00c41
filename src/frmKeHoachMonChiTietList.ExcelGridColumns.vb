' Builds a DataGridView's whole column set for the form: it first creates every column object,
' each tied to a source field by DataPropertyName, then clears the grid and adds one of two
' ordered subsets. The form's Don_vi_su_dung value picks the subset. The isReadOnly argument
' decides whether most plan columns accept edits. Two small in-memory lookup tables are built
' first, and the Loai_gio one backs the Ten_loai_gio combo column, while DanhMuc_BLL from the
' imported business namespace supplies reference data. The two layouts include and order columns
' differently, so one column name can sit at different indexes depending on the layout.
Imports GarviLin.BLL.Business

Partial Public Class frmKeHoachMonChiTietList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds every column of grdView from scratch. Don_vi_su_dung picks the layout: "LANNEREN"
    ''' gets 28 columns and any other value gets 38. isReadOnly locks the plan columns: credits,
    ''' joint class, periods, weeks, dates, lecturer, room, exam date, week and shift, and notes.
    ''' Chon and STT_mon stay editable either way. Class, subject, ID, exam form, lock and audit
    ''' columns are read-only either way. Columns reach their data through DataPropertyName, so a
    ''' name the bound source lacks leaves that column empty.
    ''' </summary>
    Private Sub FormatGridview_KeHoach_Excel(ByVal grdView As DataGridView, Optional ByVal isReadOnly As Boolean = False)
        Dim CaHocTable As New DataTable
        Dim LoaiGioTable As New DataTable
        ' A new DanhMuc_BLL is made on each call, so every rebuild of the grid calls
        ' DanhMuc_CaHoc_Load again instead of reusing an earlier result.
        Dim objBll As New DanhMuc_BLL
        CaHocTable = objBll.DanhMuc_CaHoc_Load
        ' Loai_gio holds the integer codes 0, 1 and 2. The combo column takes both ValueMember and
        ' DisplayMember from Ten_loai_gio, so the grid stores and shows the text and never the
        ' integer code.
        LoaiGioTable.Columns.Add("Loai_gio", GetType(Integer))
        LoaiGioTable.Columns.Add("Ten_loai_gio", GetType(String))
        ' NewRow only shapes a row to this schema. The row joins the table, and so the dropdown
        ' list, when Rows.Add is called, and the order of those Add calls sets the list order.
        Dim chuaxacdinh As DataRow = LoaiGioTable.NewRow
        Dim lythuyet As DataRow = LoaiGioTable.NewRow
        Dim thuchanh As DataRow = LoaiGioTable.NewRow
        chuaxacdinh("Loai_gio") = 0
        chuaxacdinh("Ten_loai_gio") = "Chưa xác định"
        lythuyet("Loai_gio") = 1
        lythuyet("Ten_loai_gio") = "Lý thuyết"
        thuchanh("Loai_gio") = 2
        thuchanh("Ten_loai_gio") = "Thực hành"
        ' Rows go in as Lý thuyết, Thực hành, then Chưa xác định, so the dropdown lists codes 1,
        ' 2, then 0 rather than in code order. Moving these calls reorders the list users see.
        LoaiGioTable.Rows.Add(lythuyet)
        LoaiGioTable.Rows.Add(thuchanh)
        LoaiGioTable.Rows.Add(chuaxacdinh)
        'hinh thuc thi
        Dim HinhthucThiTable As New DataTable
        ' Unlike Loai_gio, both fields here are strings, and each row repeats its text as both
        ' value and label, except the last row.
        HinhthucThiTable.Columns.Add("Hinh_thuc_thi", GetType(String))
        HinhthucThiTable.Columns.Add("Ten_hinh_thuc_thi", GetType(String))
        Dim thiviet As DataRow = HinhthucThiTable.NewRow
        Dim thuchanh1 As DataRow = HinhthucThiTable.NewRow
        Dim tracnghiem As DataRow = HinhthucThiTable.NewRow
        Dim dovan As DataRow = HinhthucThiTable.NewRow
        Dim baithuhoach As DataRow = HinhthucThiTable.NewRow
        Dim baocaothuctap As DataRow = HinhthucThiTable.NewRow
        Dim baitaplon As DataRow = HinhthucThiTable.NewRow
        Dim vandap As DataRow = HinhthucThiTable.NewRow
        Dim xacdinh As DataRow = HinhthucThiTable.NewRow

        thiviet("Hinh_thuc_thi") = "Thi viết"
        thiviet("Ten_hinh_thuc_thi") = "Thi viết"
        thuchanh1("Hinh_thuc_thi") = "Thực hành"
        thuchanh1("Ten_hinh_thuc_thi") = "Thực hành"
        tracnghiem("Hinh_thuc_thi") = "Trắc nghiệm"
        tracnghiem("Ten_hinh_thuc_thi") = "Trắc nghiệm"
        dovan("Hinh_thuc_thi") = "Bảo vệ đồ án"
        dovan("Ten_hinh_thuc_thi") = "Bảo vệ đồ án"
        baithuhoach("Hinh_thuc_thi") = "Bài thu hoạch"
        baithuhoach("Ten_hinh_thuc_thi") = "Bài thu hoạch"
        baocaothuctap("Hinh_thuc_thi") = "Báo cáo thực tập"
        baocaothuctap("Ten_hinh_thuc_thi") = "Báo cáo thực tập"
        baitaplon("Hinh_thuc_thi") = "Bài tập lớn"
        baitaplon("Ten_hinh_thuc_thi") = "Bài tập lớn"
        vandap("Hinh_thuc_thi") = "Vấn đáp"
        vandap("Ten_hinh_thuc_thi") = "Vấn đáp"
        ' This row alone pairs a value with a different label: the value is a single space and the
        ' label is Chưa xác định.
        xacdinh("Hinh_thuc_thi") = " "
        xacdinh("Ten_hinh_thuc_thi") = "Chưa xác định"
        'end hinh thuc thi
        HinhthucThiTable.Rows.Add(thiviet)
        HinhthucThiTable.Rows.Add(thuchanh1)
        HinhthucThiTable.Rows.Add(tracnghiem)
        HinhthucThiTable.Rows.Add(dovan)
        HinhthucThiTable.Rows.Add(baithuhoach)
        HinhthucThiTable.Rows.Add(baocaothuctap)
        HinhthucThiTable.Rows.Add(baitaplon)
        HinhthucThiTable.Rows.Add(vandap)
        HinhthucThiTable.Rows.Add(xacdinh)
        ' A read-only grid makes every cell read-only whatever a column says. With the grid set to
        ' False, each column's own ReadOnly flag, fixed or taken from isReadOnly, decides whether
        ' it can be edited.
        grdView.ReadOnly = False

        ' This checkbox column stays editable in both modes, so rows can still be ticked while the
        ' plan columns are locked.
        Dim chon As New DataGridViewCheckBoxColumn
        With chon
            .Name = "Chon"
            .HeaderText = "Chọn"
            .DataPropertyName = "Chon"
            .Visible = True
            .ReadOnly = False
            ' Ticking a box writes 1 and clearing it writes 0 into the bound Chon field, and a
            ' stored 1 or 0 shows as ticked or clear.
            .TrueValue = 1
            .FalseValue = 0
            .Width = 50
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
            ' Frozen keeps this column, and every column to its left in display order, fixed while
            ' the grid scrolls sideways. All frozen columns are added first, so together they form
            ' one pinned block at the left.
            .Frozen = True
        End With

        ' Visible stays at its default of True. STT_mon, like Chon, ignores isReadOnly, so the row
        ' numbers can be edited in every mode.
        Dim Stt As New DataGridViewTextBoxColumn
        With Stt
            .Name = "STT_mon"
            .HeaderText = "STT"
            .DataPropertyName = "STT_mon"
            .ReadOnly = False
            .Width = 60
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
            .Frozen = True
        End With
        ' Its position depends on the layout: zero-based index 2 in the LANNEREN layout, and index
        ' 3 in the other layout, where So_sv comes before it.
        Dim tenlop As New DataGridViewTextBoxColumn
        With tenlop
            .Name = "Ten_lop"
            .HeaderText = "Tên lớp"
            .DataPropertyName = "Ten_lop"
            .Visible = True
            .ReadOnly = True
            .Width = 120
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
            .Frozen = True
        End With
        Dim Soluongsinhvien As New DataGridViewTextBoxColumn
        With Soluongsinhvien
            .Name = "So_sv"
            .HeaderText = "Số SV"
            .DataPropertyName = "So_sv"
            .Visible = True
            .ReadOnly = True
            .Width = 40
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
            .Frozen = True
        End With
        Dim kyhieu = New DataGridViewTextBoxColumn
        With kyhieu
            .Name = "Ky_hieu"
            .HeaderText = "Ký hiệu"
            .DataPropertyName = "Ky_hieu"
            .Visible = True
            .ReadOnly = True
            .Width = 60
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
            .Frozen = True
        End With
        Dim tenmonhoc As New DataGridViewTextBoxColumn
        With tenmonhoc
            .Name = "Ten_mon"
            .HeaderText = "Tên môn"
            .DataPropertyName = "Ten_mon"
            .Visible = True
            .ReadOnly = True
            .Width = 150
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
            .Frozen = True
        End With
        ' This is the first column whose ReadOnly follows isReadOnly. Passing True locks it and
        ' the default False leaves it editable, but it stays frozen either way.
        Dim sotc As New DataGridViewTextBoxColumn
        With sotc
            .Name = "So_hoc_trinh"
            .HeaderText = "Số tín chỉ"
            .DataPropertyName = "So_hoc_trinh"
            .Visible = True
            .ReadOnly = isReadOnly
            .Width = 50
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
            .Frozen = True
        End With
        ' Name and DataPropertyName both use the spelling Ten_lop_gep, so the bound source must
        ' use that same spelling for this column to fill.
        Dim tenlopghep As New DataGridViewTextBoxColumn
        With tenlopghep
            .Name = "Ten_lop_gep"
            .HeaderText = "Lớp ghép"
            .DataPropertyName = "Ten_lop_gep"
            .Visible = True
            .ReadOnly = isReadOnly
            .Width = 100
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
            .Frozen = True
        End With
        ' Only the "LANNEREN" layout adds this column, which makes its pinned block wider. The
        ' frozen widths are 50+60+120+40+60+150+50+100+40 = 670 px there, and 630 px in the other
        ' layout. A grid narrower than that leaves little or no room for the scrolling columns.
        Dim slspghep As New DataGridViewTextBoxColumn
        With slspghep
            .Name = "So_sv_lop_ghep"
            .HeaderText = "Số sv L.ghep"
            .DataPropertyName = "So_sv_lop_ghep"
            .Visible = True
            .ReadOnly = isReadOnly
            .Width = 40
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
            .Frozen = True
        End With

        ' This combo column draws its items from LoaiGioTable and reads and writes the
        ' Ten_loai_gio text. A bound value that is not one of that table's three texts makes the
        ' grid raise its DataError event when the cell is shown.
        Dim Loaigio As New DataGridViewComboBoxColumn
        With Loaigio
            .Name = "Ten_loai_gio"
            ' The column keeps a reference to LoaiGioTable, so this local table lives on with the
            ' column after the method returns.
            .DataSource = LoaiGioTable
            .DisplayMember = "Ten_loai_gio"
            .ValueMember = "Ten_loai_gio"
            .HeaderText = "Loại giờ"
            .DataPropertyName = "Ten_loai_gio"
            .Visible = True
            .ReadOnly = isReadOnly
            .Width = 90
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With
        ' Top_thu is added only in the full layout, directly after Ten_loai_gio. In the LANNEREN
        ' layout, Tong_so_tiet follows the combo column instead.
        Dim topthu As New DataGridViewTextBoxColumn
        With topthu
            .Name = "Top_thu"
            .HeaderText = "Tốp thứ"
            .DataPropertyName = "Top_thu"
            .Visible = True
            .ReadOnly = isReadOnly
            .Width = 40
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With
        Dim tongsotiet As New DataGridViewTextBoxColumn
        With tongsotiet
            .Name = "Tong_so_tiet"
            .HeaderText = "Tổng số tiết"
            .DataPropertyName = "Tong_so_tiet"
            .Visible = True
            .ReadOnly = isReadOnly
            .Width = 50
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With
        ' The header S.tiết X.Lịch does not echo the field name So_tiet_ctdt. Code that looks up
        ' this column has to use its Name, not its HeaderText.
        Dim sotietctdt As New DataGridViewTextBoxColumn
        With sotietctdt
            .Name = "So_tiet_ctdt"
            .HeaderText = "S.tiết X.Lịch"
            .DataPropertyName = "So_tiet_ctdt"
            .Visible = True
            .ReadOnly = isReadOnly
            .Width = 50
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With
        ' The variable is called sotuan but the column is bound to So_tiet_tuan. The Name, not the
        ' variable, is what remains on the grid for lookups.
        Dim sotuan As New DataGridViewTextBoxColumn
        With sotuan
            .Name = "So_tiet_tuan"
            .HeaderText = "S.tiết/ tuần"
            .DataPropertyName = "So_tiet_tuan"
            .Visible = True
            .ReadOnly = isReadOnly
            .Width = 50
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With
        Dim chiacaptiet As New DataGridViewTextBoxColumn
        With chiacaptiet
            .Name = "Chia_cap_tiet"
            .HeaderText = "Chia cặp tiết"
            .DataPropertyName = "Chia_cap_tiet"
            .Visible = True
            .ReadOnly = isReadOnly
            .Width = 50
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With
        ' So_tiet_kh and So_tiet_chua_xep below appear only in the full layout. In the LANNEREN
        ' layout, So_tiet_tkb follows Chia_cap_tiet directly.
        Dim sotietxepKH As New DataGridViewTextBoxColumn
        With sotietxepKH
            .Name = "So_tiet_kh"
            .HeaderText = "S.tiết xếp KH"
            .DataPropertyName = "So_tiet_kh"
            .Visible = True
            .ReadOnly = isReadOnly
            .Width = 60
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With
        Dim sotietchuaXepKH As New DataGridViewTextBoxColumn
        With sotietchuaXepKH
            .Name = "So_tiet_chua_xep"
            .HeaderText = "S.tiết chưa xếp KH"
            .DataPropertyName = "So_tiet_chua_xep"
            .Visible = True
            .ReadOnly = isReadOnly
            .Width = 60
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With

        Dim sotiettkb As New DataGridViewTextBoxColumn
        With sotiettkb
            .Name = "So_tiet_tkb"
            .HeaderText = "S.tiết xếp TKB"
            .DataPropertyName = "So_tiet_tkb"
            .Visible = True
            .ReadOnly = isReadOnly
            .Width = 50
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With
        ' This is a plain text column. Unlike Ten_loai_gio it offers no list, so when it is
        ' editable any text can be typed into Ten_ca_hoc.
        Dim cahoc As New DataGridViewTextBoxColumn
        With cahoc
            .Name = "Ten_ca_hoc"
            .HeaderText = "Ca học"
            .DataPropertyName = "Ten_ca_hoc"
            .Visible = True
            .ReadOnly = isReadOnly
            .Width = 50
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With
        ' Giai_doan appears only in the full layout, where it sits between Ten_ca_hoc and Tu_tuan.
        Dim giaidoan As New DataGridViewTextBoxColumn
        With giaidoan
            .Name = "Giai_doan"
            .HeaderText = "Giai đoạn"
            .DataPropertyName = "Giai_doan"
            .Visible = True
            .ReadOnly = isReadOnly
            .Width = 40
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With
        Dim tutuan As New DataGridViewTextBoxColumn
        With tutuan
            .Name = "Tu_tuan"
            .HeaderText = "Từ tuần"
            .DataPropertyName = "Tu_tuan"
            .Visible = True
            .ReadOnly = isReadOnly
            .Width = 40
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With
        Dim dentuan As New DataGridViewTextBoxColumn
        With dentuan
            .Name = "Den_tuan"
            .HeaderText = "Đến tuần"
            .DataPropertyName = "Den_tuan"
            .Visible = True
            .ReadOnly = isReadOnly
            .Width = 40
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With
        ' The dd/MM/yyyy pattern applies only when the bound value is a DateTime, giving a
        ' two-digit day and month and a four-digit year, while a value held as text shows
        ' unchanged. The pattern shapes display only: typed dates are parsed through the culture,
        ' not through this string.
        Dim tungay As New DataGridViewTextBoxColumn
        With tungay
            .Name = "Tu_ngay"
            .HeaderText = "Từ ngày"
            .DataPropertyName = "Tu_ngay"
            .Visible = True
            .ReadOnly = isReadOnly
            .Width = 80
            .DefaultCellStyle.Format = "dd/MM/yyyy"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With
        Dim denngay As New DataGridViewTextBoxColumn
        With denngay
            .Name = "Den_ngay"
            .HeaderText = "Đến ngày"
            .DataPropertyName = "Den_ngay"
            .Visible = True
            .ReadOnly = isReadOnly
            .Width = 80
            .DefaultCellStyle.Format = "dd/MM/yyyy"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With
        Dim giangvien As New DataGridViewTextBoxColumn
        With giangvien
            .Name = "Ho_ten"
            .HeaderText = "Họ tên"
            .DataPropertyName = "Ho_ten"
            .Visible = True
            .ReadOnly = isReadOnly
            .Width = 150
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With
        ' Hoc_vi, Chuc_danh and Thinh_giang are added only in the full layout, right after Ho_ten.
        ' The LANNEREN layout goes straight from Ho_ten to Ten_phong.
        Dim hocvi As New DataGridViewTextBoxColumn
        With hocvi
            .Name = "Hoc_vi"
            .HeaderText = "Học vị"
            .DataPropertyName = "Hoc_vi"
            .Visible = True
            .ReadOnly = isReadOnly
            .Width = 150
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With
        Dim chucdanh As New DataGridViewTextBoxColumn
        With chucdanh
            .Name = "Chuc_danh"
            .HeaderText = "Chức danh"
            .DataPropertyName = "Chuc_danh"
            .Visible = True
            .ReadOnly = isReadOnly
            .Width = 150
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With
        Dim thinhgiang As New DataGridViewTextBoxColumn
        With thinhgiang
            .Name = "Thinh_giang"
            .HeaderText = "Thỉnh giảng"
            .DataPropertyName = "Thinh_giang"
            .Visible = True
            .ReadOnly = isReadOnly
            .Width = 150
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With
        Dim phonghoc As New DataGridViewTextBoxColumn
        With phonghoc
            .Name = "Ten_phong"
            .HeaderText = "Tên phòng"
            .DataPropertyName = "Ten_phong"
            .Visible = True
            .ReadOnly = isReadOnly
            .Width = 90
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With
        ' This column is hidden and read-only but still bound. Each row's ID_kh_mon therefore
        ' travels with the row and can be read from the cell named ID_kh_mon, while the user can
        ' neither see nor change it.
        Dim idkhmon As New DataGridViewTextBoxColumn
        With idkhmon
            .Name = "ID_kh_mon"
            .DataPropertyName = "ID_kh_mon"
            .HeaderText = "ID_kh_mon"
            .Visible = False
            .ReadOnly = True
            .Width = 100
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With
        ' This is a text column, not a combo, so the Hinh_thuc_thi text shows exactly as stored.
        Dim hinhthucthi As New DataGridViewTextBoxColumn
        With hinhthucthi
            .Name = "Hinh_thuc_thi"
            .DataPropertyName = "Hinh_thuc_thi"
            .HeaderText = "Hình thức thi"
            .Visible = True
            .ReadOnly = True
            .Width = 100
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With
        ' Ngay_thi uses the same display-only dd/MM/yyyy pattern as Tu_ngay and Den_ngay.
        Dim ngaythi As New DataGridViewTextBoxColumn
        With ngaythi
            .Name = "Ngay_thi"
            .HeaderText = "Ngày thi"
            .DataPropertyName = "Ngay_thi"
            .Visible = True
            .ReadOnly = isReadOnly
            .Width = 80
            .DefaultCellStyle.Format = "dd/MM/yyyy"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With
        ' Tuan_thi is built after Ngay_thi, but both layouts add it before Hinh_thuc_thi and
        ' Ngay_thi. Display order follows the Add calls, not the order in which the columns are
        ' built.
        Dim tuanthi As New DataGridViewTextBoxColumn
        With tuanthi
            .Name = "Tuan_thi"
            .HeaderText = "Tuần thi"
            .DataPropertyName = "Tuan_thi"
            .Visible = True
            .ReadOnly = isReadOnly
            .Width = 80
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With
        Dim cathi As New DataGridViewTextBoxColumn
        With cathi
            .Name = "Ten_ca_thi"
            .HeaderText = "Ca thi"
            .DataPropertyName = "Ten_ca_thi"
            .Visible = True
            .ReadOnly = isReadOnly
            .Width = 80
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With
        ' Ghi_chu is the last column of the LANNEREN layout. In the full layout, Locked_kh and the
        ' audit columns follow it.
        Dim ghichu As New DataGridViewTextBoxColumn
        With ghichu
            .Name = "Ghi_chu"
            .DataPropertyName = "Ghi_chu"
            .HeaderText = "Ghi chú"
            .Visible = True
            .ReadOnly = isReadOnly
            .Width = 150
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With
        ' No TrueValue or FalseValue is set, so this checkbox reads Locked_kh through the default
        ' checkbox mapping instead of Chon's 1 and 0. It is added only in the full layout.
        Dim lockedkh As New DataGridViewCheckBoxColumn
        With lockedkh
            .Name = "Locked_kh"
            .DataPropertyName = "Locked_kh"
            .HeaderText = "Khóa kế hoạch"
            .Visible = True
            .ReadOnly = True
            .Width = 150
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With
        ' The audit columns are read-only in every mode and are added only in the non-"LANNEREN"
        ' layout.
        Dim CreateUserName As New DataGridViewTextBoxColumn
        With CreateUserName
            .Name = "CreateUserName"
            .DataPropertyName = "CreateUserName"
            .HeaderText = "Người tạo"
            .Visible = True
            .ReadOnly = True
            .Width = 150
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With
        ' No Format is set here, so a DateTime in CreateDate shows in the current culture's
        ' default form, time included, unlike the dd/MM/yyyy columns.
        Dim CreateDate As New DataGridViewTextBoxColumn
        With CreateDate
            .Name = "CreateDate"
            .DataPropertyName = "CreateDate"
            .HeaderText = "Ngày tạo"
            .Visible = True
            .ReadOnly = True
            .Width = 150
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With
        Dim ModifyUserName As New DataGridViewTextBoxColumn
        With ModifyUserName
            .Name = "ModifyUserName"
            .DataPropertyName = "ModifyUserName"
            .HeaderText = "Người sửa"
            .Visible = True
            .ReadOnly = True
            .Width = 150
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With
        Dim ModifyDate As New DataGridViewTextBoxColumn
        With ModifyDate
            .Name = "ModifyDate"
            .DataPropertyName = "ModifyDate"
            .HeaderText = "Ngày sửa"
            .Visible = True
            .ReadOnly = True
            .Width = 150
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With

        ' Clearing first lets the method run again, for example to switch isReadOnly, without the
        ' new columns landing after the old ones and showing every field twice.
        grdView.Columns.Clear()
        ' Any value other than "LANNEREN", including Nothing, takes the full layout.
        If Don_vi_su_dung = "LANNEREN" Then
            ' This order pins nine columns, Chon through So_sv_lop_ghep, for the 670 px block.
            ' Ten_loai_gio is then the leftmost column that scrolls and runs straight into
            ' Tong_so_tiet, because Top_thu is absent.
            grdView.Columns.Add(chon)
            grdView.Columns.Add(Stt)
            grdView.Columns.Add(tenlop)
            grdView.Columns.Add(Soluongsinhvien)
            grdView.Columns.Add(kyhieu)
            grdView.Columns.Add(tenmonhoc)
            grdView.Columns.Add(sotc)
            grdView.Columns.Add(tenlopghep)
            grdView.Columns.Add(slspghep)
            grdView.Columns.Add(Loaigio)
            grdView.Columns.Add(tongsotiet)
            grdView.Columns.Add(sotietctdt)
            grdView.Columns.Add(sotuan)
            grdView.Columns.Add(chiacaptiet)
            grdView.Columns.Add(sotiettkb)
            grdView.Columns.Add(cahoc)
            grdView.Columns.Add(tutuan)
            grdView.Columns.Add(dentuan)
            grdView.Columns.Add(tungay)
            grdView.Columns.Add(denngay)
            grdView.Columns.Add(giangvien)
            grdView.Columns.Add(phonghoc)
            grdView.Columns.Add(idkhmon)
            grdView.Columns.Add(tuanthi)
            grdView.Columns.Add(hinhthucthi)
            grdView.Columns.Add(ngaythi)
            grdView.Columns.Add(cathi)
            grdView.Columns.Add(ghichu)
        Else
            ' Here So_sv comes before Ten_lop, the reverse of the other branch. Ten_lop is
            ' therefore at zero-based index 2 in the LANNEREN layout and index 3 here, while its
            ' name stays the same.
            grdView.Columns.Add(chon)
            grdView.Columns.Add(Stt)
            grdView.Columns.Add(Soluongsinhvien)
            grdView.Columns.Add(tenlop)
            grdView.Columns.Add(kyhieu)
            grdView.Columns.Add(tenmonhoc)
            grdView.Columns.Add(sotc)
            grdView.Columns.Add(tenlopghep)
            ' So_sv_lop_ghep is absent here, so the pinned block is eight columns ending at
            ' Ten_lop_gep, and Ten_loai_gio is the first column that scrolls.
            grdView.Columns.Add(Loaigio)
            grdView.Columns.Add(topthu)
            grdView.Columns.Add(tongsotiet)
            grdView.Columns.Add(sotietctdt)
            grdView.Columns.Add(sotuan)
            grdView.Columns.Add(chiacaptiet)
            grdView.Columns.Add(sotietxepKH)
            grdView.Columns.Add(sotietchuaXepKH)
            grdView.Columns.Add(sotiettkb)
            grdView.Columns.Add(cahoc)
            grdView.Columns.Add(giaidoan)
            grdView.Columns.Add(tutuan)
            grdView.Columns.Add(dentuan)
            grdView.Columns.Add(tungay)
            grdView.Columns.Add(denngay)
            grdView.Columns.Add(giangvien)
            grdView.Columns.Add(hocvi)
            grdView.Columns.Add(chucdanh)
            grdView.Columns.Add(thinhgiang)
            grdView.Columns.Add(phonghoc)
            grdView.Columns.Add(idkhmon)
            grdView.Columns.Add(tuanthi)
            grdView.Columns.Add(hinhthucthi)
            grdView.Columns.Add(ngaythi)
            grdView.Columns.Add(cathi)
            grdView.Columns.Add(ghichu)
            ' Locked_kh is added only in this branch, after Ghi_chu, and the audit columns follow
            ' it.
            grdView.Columns.Add(lockedkh)
            grdView.Columns.Add(CreateUserName)
            grdView.Columns.Add(CreateDate)
            grdView.Columns.Add(ModifyUserName)
        End If
    End Sub
End Class
