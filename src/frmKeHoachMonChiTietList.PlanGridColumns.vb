' Rebuilds a DataGridView's column set for plan rows that list a class and subject, hours and
' weeks, the teacher, room and day, and exam details, with optional audit columns. The one method
' first builds small in-memory lookup tables: hour type, exam form and weekday. It also loads a
' shift table from the business layer, then creates every column and binds each combo column to
' one of those tables. Teachers and rooms come from the form's dtGiaoVien and dtPhongHoc, which
' must already hold tables when the method runs. The form's Don_vi_su_dung field then decides
' which subset of the columns is added, and in what order.
Partial Public Class frmKeHoachMonChiTietList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every call discards the grid's current columns and builds new ones, so it can be run again
    ''' whenever the layout must be reset. isReadOnly locks only the plan-data columns that read it.
    ''' Chon, STT_mon, ID_cb, ID_cb_ho_tro, ID_phong and Thu_mac_dinh are set editable whatever is
    ''' passed, and the name and count columns are always locked.
    ''' </summary>
    Private Sub FormatGridview_KeHoach(ByVal grdView As DataGridView, Optional ByVal isReadOnly As Boolean = False)

        Dim dt As New DataTable
        Dim dt_thugian As New DataTable
        Dim dm_BLL As New GarviLin.BLL.Business.DanhMuc_BLL
        ' The shift table is fetched on every call. Both shift combos (Ca_hoc and Ca_thi) expect
        ' it to carry a "Ca" value column and a "Ten_ca" display column.
        dt = dm_BLL.DanhMuc_CaHoc_Load()

        ' Integer value column so that integer Loai_gio values in the bound rows match an item. A
        ' bound value outside 0–2 has no item to show, which DataGridView reports through its
        ' DataError event.
        dt_thugian.Columns.Add("Loai_gio", GetType(Integer))
        dt_thugian.Columns.Add("Ten_loai_gio", GetType(String))
        Dim rowThugian_1, rowThugian_2, rowThugian_3 As DataRow
        rowThugian_1 = dt_thugian.NewRow
        rowThugian_2 = dt_thugian.NewRow
        rowThugian_3 = dt_thugian.NewRow
        rowThugian_1("Loai_gio") = 0
        rowThugian_1("Ten_loai_gio") = "Chưa xác định"
        rowThugian_2("Loai_gio") = 1
        rowThugian_2("Ten_loai_gio") = "Lý thuyết"
        rowThugian_3("Loai_gio") = 2
        rowThugian_3("Ten_loai_gio") = "Thực hành"
        ' Rows are added out of creation order, so the dropdown lists Lý thuyết (1), Thực hành
        ' (2), then Chưa xác định (0) last, even though 0 is the smallest value.
        dt_thugian.Rows.Add(rowThugian_2)
        dt_thugian.Rows.Add(rowThugian_3)
        dt_thugian.Rows.Add(rowThugian_1)

        Dim dt_hinhthucthi As New DataTable
        ' Exam forms are stored as their own text, so value and display are the same string for
        ' every row but the last.
        dt_hinhthucthi.Columns.Add("Hinh_thuc_thi", GetType(String))
        dt_hinhthucthi.Columns.Add("Ten_hinh_thuc_thi", GetType(String))
        Dim rowThi_1, rowThi_2, rowThi_3, rowThi_4, rowThi_5, rowThi_6, _
        rowThi_7, rowThi_8, rowThi_9 As DataRow
        rowThi_1 = dt_hinhthucthi.NewRow
        rowThi_2 = dt_hinhthucthi.NewRow
        rowThi_3 = dt_hinhthucthi.NewRow
        rowThi_4 = dt_hinhthucthi.NewRow
        rowThi_5 = dt_hinhthucthi.NewRow
        rowThi_6 = dt_hinhthucthi.NewRow
        rowThi_7 = dt_hinhthucthi.NewRow
        rowThi_8 = dt_hinhthucthi.NewRow
        rowThi_9 = dt_hinhthucthi.NewRow
        rowThi_1("Hinh_thuc_thi") = "Thi viết"
        rowThi_1("Ten_hinh_thuc_thi") = "Thi viết"
        rowThi_2("Hinh_thuc_thi") = "Thực hành"
        rowThi_2("Ten_hinh_thuc_thi") = "Thực hành"
        rowThi_3("Hinh_thuc_thi") = "Trắc nghiệm"
        rowThi_3("Ten_hinh_thuc_thi") = "Trắc nghiệm"
        rowThi_4("Hinh_thuc_thi") = "Bảo vệ đồ án"
        rowThi_4("Ten_hinh_thuc_thi") = "Bảo vệ đồ án"
        rowThi_5("Hinh_thuc_thi") = "Bài thu hoạch"
        rowThi_5("Ten_hinh_thuc_thi") = "Bài thu hoạch"
        rowThi_6("Hinh_thuc_thi") = "Báo cáo thực tập"
        rowThi_6("Ten_hinh_thuc_thi") = "Báo cáo thực tập"
        rowThi_7("Hinh_thuc_thi") = "Bài tập lớn"
        rowThi_7("Ten_hinh_thuc_thi") = "Bài tập lớn"
        rowThi_8("Hinh_thuc_thi") = "Vấn đáp"
        rowThi_8("Ten_hinh_thuc_thi") = "Vấn đáp"
        ' The "not set" entry stores a single space rather than its label, so a cell holding " "
        ' shows Chưa xác định. Choosing that entry writes the space back to Hinh_thuc_thi.
        rowThi_9("Hinh_thuc_thi") = " "
        rowThi_9("Ten_hinh_thuc_thi") = "Chưa xác định"
        dt_hinhthucthi.Rows.Add(rowThi_1)
        dt_hinhthucthi.Rows.Add(rowThi_2)
        dt_hinhthucthi.Rows.Add(rowThi_3)
        dt_hinhthucthi.Rows.Add(rowThi_4)
        dt_hinhthucthi.Rows.Add(rowThi_5)
        dt_hinhthucthi.Rows.Add(rowThi_6)
        dt_hinhthucthi.Rows.Add(rowThi_7)
        dt_hinhthucthi.Rows.Add(rowThi_8)
        dt_hinhthucthi.Rows.Add(rowThi_9)

        ' Clears any grid-wide read-only flag, so that each column's own ReadOnly setting below
        ' decides which cells can be edited.
        grdView.ReadOnly = False
        Dim dtThu As New DataTable
        ' The column is Int32 while the values below are assigned as strings; DataRow converts
        ' each one to the column type, so "-1" is stored as -1. Days run from 0 for Thứ 2 to 6 for
        ' Chủ nhật, with -1 meaning not set; a bound value of 3 therefore shows Thứ 5.
        dtThu.Columns.Add("Thu_mac_dinh", GetType(Int32))
        dtThu.Columns.Add("Ten_thu", GetType(String))
        Dim rowThu As DataRow

        rowThu = dtThu.NewRow
        rowThu("Thu_mac_dinh") = "-1"
        rowThu("Ten_thu") = "Chưa xác định"
        dtThu.Rows.Add(rowThu)

        rowThu = dtThu.NewRow
        rowThu("Thu_mac_dinh") = "0"
        rowThu("Ten_thu") = "Thứ 2"
        dtThu.Rows.Add(rowThu)

        rowThu = dtThu.NewRow
        rowThu("Thu_mac_dinh") = "1"
        rowThu("Ten_thu") = "Thứ 3"
        dtThu.Rows.Add(rowThu)

        rowThu = dtThu.NewRow
        rowThu("Thu_mac_dinh") = "2"
        rowThu("Ten_thu") = "Thứ 4"
        dtThu.Rows.Add(rowThu)

        rowThu = dtThu.NewRow
        rowThu("Thu_mac_dinh") = "3"
        rowThu("Ten_thu") = "Thứ 5"
        dtThu.Rows.Add(rowThu)

        rowThu = dtThu.NewRow
        rowThu("Thu_mac_dinh") = "4"
        rowThu("Ten_thu") = "Thứ 6"
        dtThu.Rows.Add(rowThu)

        rowThu = dtThu.NewRow
        rowThu("Thu_mac_dinh") = "5"
        rowThu("Ten_thu") = "Thứ 7"
        dtThu.Rows.Add(rowThu)

        rowThu = dtThu.NewRow
        rowThu("Thu_mac_dinh") = "6"
        rowThu("Ten_thu") = "Chủ nhật"
        dtThu.Rows.Add(rowThu)


        ' Selection checkbox bound to the Chon field. Ticking writes 1 and clearing writes 0,
        ' rather than True/False, so the source field must accept those integers.
        Dim grdChon As New DataGridViewCheckBoxColumn
        With grdChon
            .Name = "Chon"
            .HeaderText = "Chọn"
            .DataPropertyName = "Chon"
            .Visible = True
            .ReadOnly = False
            .TrueValue = 1
            .FalseValue = 0
            .Width = 50
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
            ' Frozen columns stay in place at the left while the rest scroll horizontally. This
            ' and the other identity columns up to So_sv_lop_ghep are frozen.
            .Frozen = True
        End With

        Dim grdTen_lop As New DataGridViewTextBoxColumn
        With grdTen_lop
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

        Dim grdKy_hieu As New DataGridViewTextBoxColumn
        With grdKy_hieu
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

        ' Only the non-LANNEREN column set contains this column.
        Dim grdSTT_mon As New DataGridViewTextBoxColumn
        With grdSTT_mon
            .Name = "STT_mon"
            .HeaderText = "STT"
            .DataPropertyName = "STT_mon"
            ' Stays editable even when isReadOnly is True, unlike the hour and week columns
            ' further on.
            .ReadOnly = False
            .Width = 60
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
            .Frozen = True
        End With

        Dim grdSo_sv As New DataGridViewTextBoxColumn
        With grdSo_sv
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

        Dim grdTen_mon As New DataGridViewTextBoxColumn
        With grdTen_mon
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

        Dim grdSo_hoc_trinh As New DataGridViewTextBoxColumn
        With grdSo_hoc_trinh
            .Name = "So_hoc_trinh"
            .HeaderText = "Số tín chỉ"
            .DataPropertyName = "So_hoc_trinh"
            .Visible = True
            ' From here on, most plan columns take their lock state from isReadOnly, so one flag
            ' switches the whole plan portion between view and edit.
            .ReadOnly = isReadOnly
            .Width = 50
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
            .Frozen = True
        End With

        Dim grdTen_lop_gep As New DataGridViewTextBoxColumn
        With grdTen_lop_gep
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

        ' Only the LANNEREN column set contains this column.
        Dim grdSo_sv_lop_ghep As New DataGridViewTextBoxColumn
        With grdSo_sv_lop_ghep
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

        Dim grdLoai_gio As New DataGridViewComboBoxColumn
        With grdLoai_gio
            .Name = "Loai_gio"
            .DataPropertyName = "Loai_gio"
            .HeaderText = "Loại giờ"
            .Width = 100
            .ReadOnly = isReadOnly
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
            .MaxDropDownItems = 5
            .FlatStyle = FlatStyle.Flat
            .DropDownWidth = 100
            ' The hour-type table is used directly rather than copied, since this is the only
            ' column bound to it.
            .DataSource = dt_thugian
            .ValueMember = "Loai_gio"
            .DisplayMember = "Ten_loai_gio"
        End With

        Dim grdTop_thu As New DataGridViewTextBoxColumn
        With grdTop_thu
            .Name = "Top_thu"
            .HeaderText = "Tốp thứ"
            .DataPropertyName = "Top_thu"
            .Visible = True
            .ReadOnly = isReadOnly
            .Width = 40
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With

        Dim grdTong_so_tiet As New DataGridViewTextBoxColumn
        With grdTong_so_tiet
            .Name = "Tong_so_tiet"
            .HeaderText = "Tổng số tiết"
            .DataPropertyName = "Tong_so_tiet"
            .Visible = True
            .ReadOnly = isReadOnly
            .Width = 50
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With

        Dim grdSo_tiet_ctdt As New DataGridViewTextBoxColumn
        With grdSo_tiet_ctdt
            .Name = "So_tiet_ctdt"
            .HeaderText = "S.tiết X.Lịch"
            .DataPropertyName = "So_tiet_ctdt"
            .Visible = True
            .ReadOnly = isReadOnly
            .Width = 50
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With

        Dim grdSo_tiet_tuan As New DataGridViewTextBoxColumn
        With grdSo_tiet_tuan
            .Name = "So_tiet_tuan"
            .HeaderText = "S.tiết/ tuần"
            .DataPropertyName = "So_tiet_tuan"
            .Visible = True
            .ReadOnly = isReadOnly
            .Width = 50
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With

        Dim grdChia_cap_tiet As New DataGridViewTextBoxColumn
        With grdChia_cap_tiet
            .Name = "Chia_cap_tiet"
            .HeaderText = "Chia cặp tiết"
            .DataPropertyName = "Chia_cap_tiet"
            .Visible = True
            .ReadOnly = isReadOnly
            .Width = 50
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With

        Dim grdSo_tiet_kh As New DataGridViewTextBoxColumn
        With grdSo_tiet_kh
            .Name = "So_tiet_kh"
            .HeaderText = "S.tiết xếp KH"
            .DataPropertyName = "So_tiet_kh"
            .Visible = True
            .ReadOnly = isReadOnly
            .Width = 60
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With

        Dim grdSo_tiet_chua_xep As New DataGridViewTextBoxColumn
        With grdSo_tiet_chua_xep
            .Name = "So_tiet_chua_xep"
            .HeaderText = "S.tiết chưa xếp KH"
            .DataPropertyName = "So_tiet_chua_xep"
            .Visible = True
            .ReadOnly = isReadOnly
            .Width = 60
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With

        Dim grdSo_tiet_tkb As New DataGridViewTextBoxColumn
        With grdSo_tiet_tkb
            .Name = "So_tiet_tkb"
            .HeaderText = "S.tiết xếp TKB"
            .DataPropertyName = "So_tiet_tkb"
            .Visible = True
            .ReadOnly = isReadOnly
            .Width = 50
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With

        Dim grdCa_hoc As New DataGridViewComboBoxColumn
        With grdCa_hoc
            .Name = "Ca_hoc"
            .DataPropertyName = "Ca_hoc"
            .HeaderText = "Ca học"
            .Width = 100
            .ReadOnly = isReadOnly
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
            .MaxDropDownItems = 5
            .FlatStyle = FlatStyle.Flat
            .DropDownWidth = 100
            ' Each shift combo gets its own copy of the loaded table, so Ca_hoc and Ca_thi do not
            ' share one list object.
            .DataSource = dt.Copy
            .ValueMember = "Ca"
            .DisplayMember = "Ten_ca"
        End With

        Dim grdGiai_doan As New DataGridViewTextBoxColumn
        With grdGiai_doan
            .Name = "Giai_doan"
            .HeaderText = "Giai đoạn"
            .DataPropertyName = "Giai_doan"
            .Visible = True
            .ReadOnly = isReadOnly
            .Width = 40
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With

        Dim grdTu_tuan As New DataGridViewTextBoxColumn
        With grdTu_tuan
            .Name = "Tu_tuan"
            .HeaderText = "Từ tuần"
            .DataPropertyName = "Tu_tuan"
            .Visible = True
            .ReadOnly = isReadOnly
            .Width = 40
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With

        Dim grdDen_tuan As New DataGridViewTextBoxColumn
        With grdDen_tuan
            .Name = "Den_tuan"
            .HeaderText = "Đến tuần"
            .DataPropertyName = "Den_tuan"
            .Visible = True
            .ReadOnly = isReadOnly
            .Width = 40
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With

        Dim grdTu_ngay As New DataGridViewTextBoxColumn
        With grdTu_ngay
            .Name = "Tu_ngay"
            .HeaderText = "Từ ngày"
            .DataPropertyName = "Tu_ngay"
            .Visible = True
            .ReadOnly = isReadOnly
            .Width = 80
            ' The dd/MM/yyyy format only affects date values: a DateTime shows as a two-digit day
            ' and month and a four-digit year, while text in the source is shown unchanged.
            .DefaultCellStyle.Format = "dd/MM/yyyy"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With

        Dim grdDen_ngay As New DataGridViewTextBoxColumn
        With grdDen_ngay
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

        Dim grdID_cb As New DataGridViewComboBoxColumn
        With grdID_cb
            .Name = "ID_cb"
            .DataPropertyName = "ID_cb"
            .HeaderText = "Giáo viên"
            .ReadOnly = False
            .Width = 150
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
            .MaxDropDownItems = 20
            .FlatStyle = FlatStyle.Flat
            .DropDownWidth = 300
            ' Both teacher columns bind to the same DefaultView of dtGiaoVien. Any sort or
            ' RowFilter applied to that view changes the choices in both dropdowns at once. A
            ' stored ID_cb that the view does not contain has no name to display.
            .DataSource = dtGiaoVien.DefaultView
            .ValueMember = "ID_cb"
            .DisplayMember = "Ho_ten"
        End With

        ' Support-teacher choices come from the same teacher list and key as ID_cb, so either
        ' column can hold any teacher's ID_cb.
        Dim grdID_cb_ho_tro As New DataGridViewComboBoxColumn
        With grdID_cb_ho_tro
            .Name = "ID_cb_ho_tro"
            .DataPropertyName = "ID_cb_ho_tro"
            .HeaderText = "Giáo viên hỗ trợ/KTV"
            .ReadOnly = False
            .Width = 150
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
            .MaxDropDownItems = 20
            .FlatStyle = FlatStyle.Flat
            .DropDownWidth = 300
            .DataSource = dtGiaoVien.DefaultView
            .ValueMember = "ID_cb"
            .DisplayMember = "Ho_ten"
        End With

        Dim grdID_phong As New DataGridViewComboBoxColumn
        With grdID_phong
            .Name = "ID_phong"
            .DataPropertyName = "ID_phong"
            .HeaderText = "Phòng học"
            .ReadOnly = False
            .Width = 150
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
            .MaxDropDownItems = 20
            .FlatStyle = FlatStyle.Flat
            .DropDownWidth = 250
            ' Rooms are keyed by ID_phong and shown by Ten_phong. As with teachers, the live
            ' DefaultView is bound, so filtering dtPhongHoc's view narrows this dropdown.
            .DataSource = dtPhongHoc.DefaultView
            .ValueMember = "ID_phong"
            .DisplayMember = "Ten_phong"
        End With

        ' Only the non-LANNEREN column set contains this column.
        Dim grdThu_mac_dinh As New DataGridViewComboBoxColumn
        With grdThu_mac_dinh
            .Name = "Thu_mac_dinh"
            .DataPropertyName = "Thu_mac_dinh"
            .HeaderText = "Thứ"
            .ReadOnly = False
            .Width = 100
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
            .MaxDropDownItems = 20
            .FlatStyle = FlatStyle.Flat
            .DropDownWidth = 250
            ' Bound to a copy of the weekday table, with values -1 to 6 as built above.
            .DataSource = dtThu.Copy
            .ValueMember = "Thu_mac_dinh"
            .DisplayMember = "Ten_thu"
        End With

        Dim grdID_kh_mon As New DataGridViewTextBoxColumn
        With grdID_kh_mon
            .Name = "ID_kh_mon"
            .DataPropertyName = "ID_kh_mon"
            .HeaderText = "ID_kh_mon"
            ' Hidden and locked, but still bound, so each row keeps its ID_kh_mon value in the
            ' grid where other code can read it by column name.
            .Visible = False
            .ReadOnly = True
            .Width = 100
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With

        Dim grdHinh_thuc_thi As New DataGridViewComboBoxColumn
        With grdHinh_thuc_thi
            .Name = "Hinh_thuc_thi"
            .DataPropertyName = "Hinh_thuc_thi"
            .HeaderText = "Hình thức thi"
            .Width = 100
            .ReadOnly = isReadOnly
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
            .MaxDropDownItems = 5
            .FlatStyle = FlatStyle.Flat
            .DropDownWidth = 120
            ' The exam-form combo gets a copy of the table, keyed by the stored text itself.
            .DataSource = dt_hinhthucthi.Copy
            .ValueMember = "Hinh_thuc_thi"
            .DisplayMember = "Ten_hinh_thuc_thi"
        End With


        Dim grdNgay_thi As New DataGridViewTextBoxColumn
        With grdNgay_thi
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

        Dim grdTuan_thi As New DataGridViewTextBoxColumn
        With grdTuan_thi
            .Name = "Tuan_thi"
            .HeaderText = "Tuần thi"
            .DataPropertyName = "Tuan_thi"
            .Visible = True
            .ReadOnly = isReadOnly
            .Width = 80
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With

        Dim grdca_thi As New DataGridViewComboBoxColumn
        With grdca_thi
            .Name = "Ca_thi"
            .DataPropertyName = "Ca_thi"
            .HeaderText = "Ca thi"
            .Width = 100
            .ReadOnly = isReadOnly
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
            .DefaultCellStyle.NullValue = "Chưa xác định"

            .MaxDropDownItems = 5
            .FlatStyle = FlatStyle.Flat
            .DropDownWidth = 200
            .DataSource = dt.Copy
            .ValueMember = "Ca"
            .DisplayMember = "Ten_ca"
        End With

        Dim grdghi_chu As New DataGridViewTextBoxColumn
        With grdghi_chu
            .Name = "Ghi_chu"
            .DataPropertyName = "Ghi_chu"
            .HeaderText = "Ghi chú"
            .Visible = True
            .ReadOnly = isReadOnly
            .Width = 150
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With

        ' No TrueValue or FalseValue is set, so the checkbox works with the bound field's own
        ' boolean-like values. It has no ReadOnly setting and does not follow isReadOnly.
        Dim grdLocked_kh As New DataGridViewCheckBoxColumn
        With grdLocked_kh
            .Name = "Locked_kh"
            .DataPropertyName = "Locked_kh"
            .HeaderText = "Khóa"
            .Visible = True
            .Width = 60
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With

        ' None of the four audit columns set ReadOnly, so isReadOnly does not lock them. Whether
        ' they can be edited depends on the grid and the bound data.
        Dim grdCreateUserName As New DataGridViewTextBoxColumn
        With grdCreateUserName
            .Name = "CreateUserName"
            .DataPropertyName = "CreateUserName"
            .HeaderText = "Người tạo"
            .Visible = True
            .Width = 150
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With

        Dim grdCreateDate As New DataGridViewTextBoxColumn
        With grdCreateDate
            .Name = "CreateDate"
            .DataPropertyName = "CreateDate"
            .HeaderText = "Ngày tạo"
            .Visible = True
            .Width = 150

            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With

        Dim grdModifyUserName As New DataGridViewTextBoxColumn
        With grdModifyUserName
            .Name = "ModifyUserName"
            .DataPropertyName = "ModifyUserName"
            .HeaderText = "Người sửa"
            .Visible = True
            .Width = 150
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With

        Dim grdModifyDate As New DataGridViewTextBoxColumn
        With grdModifyDate
            .Name = "ModifyDate"
            .DataPropertyName = "ModifyDate"
            .HeaderText = "Ngày sửa"
            .Visible = True
            .Width = 150
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With

        ' Removing the old columns first keeps a repeated call from stacking a second full set
        ' after the first.
        grdView.Columns.Clear()

        ' Columns built but not added here are absent for that unit, and Columns("name") returns
        ' Nothing for them. For LANNEREN that means STT_mon, Top_thu, So_tiet_kh, So_tiet_chua_xep,
        ' Giai_doan, Thu_mac_dinh, Locked_kh and the audit columns. For the other units it means
        ' So_sv_lop_ghep. In both branches every frozen column comes before the first unfrozen one
        ' (Loai_gio). DataGridView rejects a frozen column added after an unfrozen one, so keep
        ' that order.
        If Don_vi_su_dung = "LANNEREN" Then
            ' Column order on screen follows the Add order. In this set, So_sv comes before
            ' Ky_hieu, and So_sv_lop_ghep follows Lớp ghép as the last frozen column.
            With grdView.Columns
                .Add(grdChon)
                .Add(grdTen_lop)
                .Add(grdSo_sv)
                .Add(grdKy_hieu)
                .Add(grdTen_mon)
                .Add(grdSo_hoc_trinh)
                .Add(grdTen_lop_gep)
                .Add(grdSo_sv_lop_ghep)
                .Add(grdLoai_gio)
                .Add(grdTong_so_tiet)
                .Add(grdSo_tiet_ctdt)
                .Add(grdSo_tiet_tuan)
                .Add(grdChia_cap_tiet)
                .Add(grdSo_tiet_tkb)
                .Add(grdCa_hoc)
                .Add(grdTu_tuan)
                .Add(grdDen_tuan)
                .Add(grdTu_ngay)
                .Add(grdDen_ngay)
                .Add(grdID_cb)
                .Add(grdID_cb_ho_tro)
                .Add(grdID_phong)
                .Add(grdID_kh_mon)
                .Add(grdTuan_thi)
                .Add(grdHinh_thuc_thi)
                .Add(grdNgay_thi)
                .Add(grdca_thi)
                .Add(grdghi_chu)
            End With
        Else

            ' In this set, STT_mon sits right after the checkbox among the frozen columns.
            ' Top_thu, So_tiet_kh, So_tiet_chua_xep, Giai_doan and the weekday combo are placed
            ' among the plan columns, and the lock and audit columns close the grid.
            With grdView.Columns
                .Add(grdChon)
                .Add(grdSTT_mon)
                .Add(grdTen_lop)
                .Add(grdSo_sv)
                .Add(grdKy_hieu)
                .Add(grdTen_mon)
                .Add(grdSo_hoc_trinh)
                .Add(grdTen_lop_gep)
                .Add(grdLoai_gio)
                .Add(grdTop_thu)
                .Add(grdTong_so_tiet)
                .Add(grdSo_tiet_ctdt)
                .Add(grdSo_tiet_tuan)
                .Add(grdChia_cap_tiet)
                .Add(grdSo_tiet_kh)
                .Add(grdSo_tiet_chua_xep)
                .Add(grdSo_tiet_tkb)
                .Add(grdCa_hoc)
                .Add(grdGiai_doan)
                .Add(grdTu_tuan)
                .Add(grdDen_tuan)
                .Add(grdTu_ngay)
                .Add(grdDen_ngay)
                .Add(grdID_cb)
                .Add(grdID_cb_ho_tro)
                .Add(grdID_phong)
                .Add(grdThu_mac_dinh)
                .Add(grdID_kh_mon)
                .Add(grdTuan_thi)
                .Add(grdHinh_thuc_thi)
                .Add(grdNgay_thi)
                .Add(grdca_thi)
                .Add(grdghi_chu)
                .Add(grdLocked_kh)
                .Add(grdCreateUserName)
                .Add(grdCreateDate)
                .Add(grdModifyUserName)
                .Add(grdModifyDate)
            End With
        End If
    End Sub


End Class
