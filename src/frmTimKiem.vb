' Provides a timetable search screen that finds classes, teachers or rooms that are busy or free
' in a chosen school year, semester and week, and shows the hits in one shared grid. The search
' handler builds SQL-style condition strings from the combos and text boxes, sends them to one of
' six business-layer query methods picked by the checked option button, then adds display columns
' and calls the matching Format_* method to rebuild the grid columns. The grid's DataView is
' reused by the Excel export, the report buttons and the timetable transfer dialog, so those
' buttons act on whatever the last search returned. Week choices depend on the selected year and
' semester and are reloaded whenever either changes once the form has loaded.
Imports GarviLin.BLL.Business
Imports GarviLin.UniLibrary.MsgBox
Imports GarviLin.Entity
Imports System.Drawing.Drawing2D
Public Class frmTimKiem

    ''' <summary>
    ''' Gate for the year/semester change handler; it is False until frmTimKiem_Load sets it, so
    ''' selection changes raised before that do not load weeks.
    ''' </summary>
    Dim Loader As Boolean = False
    ''' <summary>
    ''' Teacher name the caller can set before showing the form; on load it is copied into txtHo_ten
    ''' and, if not empty, switches the search to busy teachers.
    ''' </summary>
    Public mHo_ten_gv As String = ""

    ''' <summary>
    ''' Grid layout for the free-teacher result: six bound columns for code, name, department,
    ''' academic title, degree and position. Each Format_* method is called after DataSource is
    ''' assigned and replaces every existing column with its own fixed set, so the grid always
    ''' matches the current search mode.
    ''' </summary>
    Private Sub Format_giaovien_roi()
        ' Clearing first keeps columns from an earlier mode or from auto-generation from piling up
        ' beside the new ones.
        grdViewKetQua.Columns.Clear()
        grdViewKetQua.AllowUserToOrderColumns = False
        Dim Col1 As New DataGridViewTextBoxColumn
        Dim Col2, Col3, Col4, Col5, Col6 As DataGridViewTextBoxColumn
        With Col1
            .DataPropertyName = "Ma_cb"
            .HeaderText = "Mã CB"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Width = 70
        End With
        grdViewKetQua.Columns.Add(Col1)
        Col2 = New DataGridViewTextBoxColumn
        With Col2
            .DataPropertyName = "Ho_ten"
            .HeaderText = "Họ tên"
            .Width = 180
        End With
        grdViewKetQua.Columns.Add(Col2)
        Col3 = New DataGridViewTextBoxColumn
        With Col3
            .DataPropertyName = "Bo_mon"
            .HeaderText = "Bộ môn"
            ' A DBNull cell shows as blank text instead of the grid's default null display.
            .DefaultCellStyle.NullValue = ""
            .Width = 150
        End With
        grdViewKetQua.Columns.Add(Col3)
        Col4 = New DataGridViewTextBoxColumn
        With Col4
            .DataPropertyName = "Hoc_ham"
            .HeaderText = "Học hàm"
            .DefaultCellStyle.NullValue = ""
            .Width = 100
        End With
        grdViewKetQua.Columns.Add(Col4)
        Col5 = New DataGridViewTextBoxColumn
        With Col5
            .DataPropertyName = "Hoc_vi"
            .HeaderText = "Học vị"
            .DefaultCellStyle.NullValue = ""
            .Width = 100
        End With
        grdViewKetQua.Columns.Add(Col5)
        Col6 = New DataGridViewTextBoxColumn
        With Col6
            .DataPropertyName = "Chuc_vu"
            .HeaderText = "Chức vụ"
            .DefaultCellStyle.NullValue = ""
            .Width = 100
        End With
        grdViewKetQua.Columns.Add(Col6)
    End Sub

    ''' <summary>
    ''' Grid layout for the busy-teacher result: teacher, subject, class, room, shift, weekday,
    ''' period pair, first and last period, week and period count. Ten_ca_hoc is not returned by the
    ''' query as such; btnSearch adds and fills it before this runs.
    ''' </summary>
    Private Sub Format_giaovien_ban()
        grdViewKetQua.Columns.Clear()
        grdViewKetQua.AllowUserToOrderColumns = False
        Dim Col1 As New DataGridViewTextBoxColumn
        Dim Col2, Col3, Col4, Col5, Col6, Col7, Col8, Col9, Col10, Col11, Col12 As DataGridViewTextBoxColumn
        With Col1
            .DataPropertyName = "Ma_cb"
            .HeaderText = "Mã CB"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Width = 100
        End With
        grdViewKetQua.Columns.Add(Col1)
        Col2 = New DataGridViewTextBoxColumn
        With Col2
            .DataPropertyName = "Ho_ten"
            .HeaderText = "Họ tên"
            .Width = 150
        End With
        grdViewKetQua.Columns.Add(Col2)
        Col3 = New DataGridViewTextBoxColumn
        With Col3
            .DataPropertyName = "Ten_mon"
            .HeaderText = "Môn học"
            .DefaultCellStyle.NullValue = ""
            .Width = 300
        End With
        grdViewKetQua.Columns.Add(Col3)
        Col4 = New DataGridViewTextBoxColumn
        With Col4
            .DataPropertyName = "Ten_lop"
            .HeaderText = "Tên lớp"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.NullValue = ""
            .Width = 100
        End With
        grdViewKetQua.Columns.Add(Col4)
        Col5 = New DataGridViewTextBoxColumn
        With Col5
            .DataPropertyName = "So_phong"
            .HeaderText = "Tên phòng"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.NullValue = ""
            .Width = 70
        End With
        grdViewKetQua.Columns.Add(Col5)
        Col6 = New DataGridViewTextBoxColumn
        With Col6
            .DataPropertyName = "Ten_ca_hoc"
            .HeaderText = "Ca học"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.NullValue = ""
            .Width = 60
        End With
        grdViewKetQua.Columns.Add(Col6)
        Col7 = New DataGridViewTextBoxColumn
        With Col7
            .DataPropertyName = "Thu"
            .HeaderText = "Thứ"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.NullValue = ""
            .Width = 30
        End With
        grdViewKetQua.Columns.Add(Col7)
        Col8 = New DataGridViewTextBoxColumn
        With Col8
            .DataPropertyName = "Tiet"
            .HeaderText = "Cặp tiết"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.NullValue = ""
            .Width = 50
        End With
        grdViewKetQua.Columns.Add(Col8)
        Col9 = New DataGridViewTextBoxColumn
        With Col9
            .DataPropertyName = "Tu_tiet"
            .HeaderText = "Từ tiết"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.NullValue = ""
            .Width = 50
        End With
        grdViewKetQua.Columns.Add(Col9)
        Col10 = New DataGridViewTextBoxColumn
        With Col10
            .DataPropertyName = "Den_tiet"
            .HeaderText = "Đến tiết"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.NullValue = ""
            .Width = 50
        End With
        grdViewKetQua.Columns.Add(Col10)
        Col11 = New DataGridViewTextBoxColumn
        With Col11
            .DataPropertyName = "Tuan_thu"
            .HeaderText = "Tuần thứ"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.NullValue = ""
            .Width = 70
        End With
        grdViewKetQua.Columns.Add(Col11)
        Col12 = New DataGridViewTextBoxColumn
        With Col12
            .DataPropertyName = "So_tiet"
            .HeaderText = "Số tiết"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.NullValue = ""
            .Width = 50
        End With
        grdViewKetQua.Columns.Add(Col12)
    End Sub

    ''' <summary>
    ''' Grid layout for the free-room result: room number, So_sv under the capacity header, floor,
    ''' building, room type and equipment.
    ''' </summary>
    Private Sub Format_phong_roi()
        grdViewKetQua.Columns.Clear()
        grdViewKetQua.AllowUserToOrderColumns = False
        Dim Col1 As New DataGridViewTextBoxColumn
        Dim Col2, Col3, Col4, Col5, Col6 As DataGridViewTextBoxColumn
        With Col1
            .DataPropertyName = "So_phong"
            .HeaderText = "Số phòng"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Width = 100
        End With
        grdViewKetQua.Columns.Add(Col1)
        Col2 = New DataGridViewTextBoxColumn
        With Col2
            .DataPropertyName = "So_sv"
            .HeaderText = "Sức chứa"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Width = 70
        End With
        grdViewKetQua.Columns.Add(Col2)

        Col3 = New DataGridViewTextBoxColumn
        With Col3
            .DataPropertyName = "ID_tang"
            .HeaderText = "Tầng"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.NullValue = ""
            .Width = 70
        End With
        grdViewKetQua.Columns.Add(Col3)

        Col4 = New DataGridViewTextBoxColumn
        With Col4
            .DataPropertyName = "Ten_nha"
            .HeaderText = "Toà nhà"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.NullValue = ""
            .Width = 100
        End With
        grdViewKetQua.Columns.Add(Col4)
        Col5 = New DataGridViewTextBoxColumn
        With Col5
            .DataPropertyName = "Ten_loai_phong"
            .HeaderText = "Loại phòng"
            .DefaultCellStyle.NullValue = ""
            .Width = 200
        End With
        grdViewKetQua.Columns.Add(Col5)
        Col6 = New DataGridViewTextBoxColumn
        With Col6
            .DataPropertyName = "Thiet_bi"
            .HeaderText = "Thiết bị"
            .DefaultCellStyle.NullValue = ""
            .Width = 300
        End With
        grdViewKetQua.Columns.Add(Col6)
    End Sub

    ''' <summary>
    ''' Grid layout for the busy-room result, combining room and building with the class, teacher
    ''' and period details of each booking.
    ''' </summary>
    Private Sub Format_phong_ban()
        grdViewKetQua.Columns.Clear()
        grdViewKetQua.AllowUserToOrderColumns = False
        Dim Col1 As New DataGridViewTextBoxColumn
        Dim Col2, Col3, Col4, Col5, Col6, Col7, Col8, Col9, Col10, Col11 As DataGridViewTextBoxColumn
        With Col1
            .DataPropertyName = "So_phong"
            .HeaderText = "Số phòng"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Width = 120
        End With
        grdViewKetQua.Columns.Add(Col1)
        Col2 = New DataGridViewTextBoxColumn
        With Col2
            .DataPropertyName = "ID_tang"
            .HeaderText = "Tầng"
            .DefaultCellStyle.NullValue = ""
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Width = 70
        End With
        grdViewKetQua.Columns.Add(Col2)

        Col3 = New DataGridViewTextBoxColumn
        With Col3
            .DataPropertyName = "Ten_nha"
            .HeaderText = "Toà nhà"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.NullValue = ""
            .Width = 100
        End With
        grdViewKetQua.Columns.Add(Col3)
        Col4 = New DataGridViewTextBoxColumn
        With Col4
            .DataPropertyName = "Ten_lop"
            .HeaderText = "Tên lớp"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.NullValue = ""
            .Width = 100
        End With
        grdViewKetQua.Columns.Add(Col4)
        Col5 = New DataGridViewTextBoxColumn
        With Col5
            .DataPropertyName = "Ho_ten"
            .HeaderText = "Giáo viên"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.NullValue = ""
            .Width = 120
        End With
        grdViewKetQua.Columns.Add(Col5)
        Col6 = New DataGridViewTextBoxColumn
        With Col6
            .DataPropertyName = "Ten_ca_hoc"
            .HeaderText = "Ca học"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.NullValue = ""
            ' The 60-pixel widths here keep the shift, weekday and period columns equally narrow.
            .Width = 60

        End With
        grdViewKetQua.Columns.Add(Col6)
        Col7 = New DataGridViewTextBoxColumn
        With Col7
            .DataPropertyName = "Thu"
            .HeaderText = "Thứ"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.NullValue = ""
            .Width = 60
        End With
        grdViewKetQua.Columns.Add(Col7)
        Col8 = New DataGridViewTextBoxColumn
        With Col8
            .DataPropertyName = "Tiet"
            .HeaderText = "Cặp tiết"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.NullValue = ""
            .Width = 60
        End With
        grdViewKetQua.Columns.Add(Col8)
        Col9 = New DataGridViewTextBoxColumn
        With Col9
            .DataPropertyName = "Tu_tiet"
            .HeaderText = "Từ tiết"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.NullValue = ""
            .Width = 60
        End With
        grdViewKetQua.Columns.Add(Col9)
        Col10 = New DataGridViewTextBoxColumn
        With Col10
            .DataPropertyName = "Den_tiet"
            .HeaderText = "Đến tiết"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.NullValue = ""
            .Width = 60
        End With
        grdViewKetQua.Columns.Add(Col10)
        Col11 = New DataGridViewTextBoxColumn
        With Col11
            .DataPropertyName = "So_tiet"
            .HeaderText = "Số tiết"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.NullValue = ""
            .Width = 60
        End With
        grdViewKetQua.Columns.Add(Col11)
    End Sub

    ''' <summary>
    ''' Grid layout for the free-class result: class name, training system, faculty and intake year.
    ''' </summary>
    Private Sub Format_lop_roi()
        grdViewKetQua.Columns.Clear()
        grdViewKetQua.AllowUserToOrderColumns = False
        Dim Col1 As New DataGridViewTextBoxColumn
        Dim Col2, Col3, Col4 As DataGridViewTextBoxColumn
        With Col1
            .DataPropertyName = "Ten_lop"
            .HeaderText = "Tên lớp"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Width = 150
        End With
        grdViewKetQua.Columns.Add(Col1)
        Col2 = New DataGridViewTextBoxColumn
        With Col2
            .DataPropertyName = "Ten_he"
            .HeaderText = "Hệ đào tạo"
            .Width = 200
        End With
        grdViewKetQua.Columns.Add(Col2)
        Col3 = New DataGridViewTextBoxColumn
        With Col3
            .DataPropertyName = "Ten_khoa"
            .HeaderText = "Tên khoa"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.NullValue = ""
            .Width = 150
        End With
        grdViewKetQua.Columns.Add(Col3)
        Col4 = New DataGridViewTextBoxColumn
        With Col4
            .DataPropertyName = "Khoa_hoc"
            .HeaderText = "Khóa học"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.NullValue = ""
            .Width = 70
        End With
        grdViewKetQua.Columns.Add(Col4)
    End Sub

    ''' <summary>
    ''' Grid layout for the busy-class result, the widest of the six; it includes Ngay_hoc, which
    ''' btnSearch computes from Tu_ngay and Thu.
    ''' </summary>
    Private Sub Format_lop_ban()
        grdViewKetQua.Columns.Clear()
        grdViewKetQua.AllowUserToOrderColumns = False
        Dim Col1 As New DataGridViewTextBoxColumn
        Dim Col2, Col3, Col4, Col5, Col6, Col7, Col8, Col9, Col10, Col11, Col12 As DataGridViewTextBoxColumn
        With Col1
            ' Only this column gets a Name, so it can be found by name as well as by index in this
            ' mode.
            .Name = "Ten_lop"
            .DataPropertyName = "Ten_lop"
            .HeaderText = "Tên lớp"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Width = 120
        End With
        grdViewKetQua.Columns.Add(Col1)
        Col2 = New DataGridViewTextBoxColumn
        With Col2
            .DataPropertyName = "Ten_mon"
            .HeaderText = "Tên môn"
            .Width = 300
        End With
        grdViewKetQua.Columns.Add(Col2)
        Col3 = New DataGridViewTextBoxColumn
        With Col3
            .DataPropertyName = "Ho_ten"
            .HeaderText = "Giáo viên"
            .DefaultCellStyle.NullValue = ""
            .Width = 120
        End With
        grdViewKetQua.Columns.Add(Col3)
        Col4 = New DataGridViewTextBoxColumn
        With Col4
            .DataPropertyName = "So_phong"
            .HeaderText = "Phòng học"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.NullValue = ""
            .Width = 100
        End With
        grdViewKetQua.Columns.Add(Col4)
        Col5 = New DataGridViewTextBoxColumn
        With Col5
            ' Bound to the column btnSearch adds, holding the calendar date of each session.
            .DataPropertyName = "Ngay_hoc"
            .HeaderText = "Ngày học"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.NullValue = ""
            .Width = 100
        End With
        grdViewKetQua.Columns.Add(Col5)
        Col6 = New DataGridViewTextBoxColumn
        With Col6
            ' Holds the shift label text that btnSearch derives from Ca_hoc.
            .DataPropertyName = "Ten_ca_hoc"
            .HeaderText = "Ca học"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.NullValue = ""
            .Width = 60

        End With
        grdViewKetQua.Columns.Add(Col6)
        Col7 = New DataGridViewTextBoxColumn
        With Col7
            .DataPropertyName = "Tuan_thu"
            .HeaderText = "Tuần thứ"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.NullValue = ""
            .Width = 60
        End With
        grdViewKetQua.Columns.Add(Col7)
        Col8 = New DataGridViewTextBoxColumn
        With Col8
            .DataPropertyName = "Thu"
            .HeaderText = "Thứ"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.NullValue = ""
            .Width = 50
        End With
        grdViewKetQua.Columns.Add(Col8)
        Col9 = New DataGridViewTextBoxColumn
        With Col9
            .DataPropertyName = "Tiet"
            .HeaderText = "Cặp tiết"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.NullValue = ""
            .Width = 60
        End With
        grdViewKetQua.Columns.Add(Col9)

        Col10 = New DataGridViewTextBoxColumn
        With Col10
            .DataPropertyName = "Tu_tiet"
            .HeaderText = "Từ tiết"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.NullValue = ""
            .Width = 60
        End With
        grdViewKetQua.Columns.Add(Col10)
        Col11 = New DataGridViewTextBoxColumn
        With Col11
            .DataPropertyName = "Den_tiet"
            .HeaderText = "Đến tiết"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.NullValue = ""
            .Width = 60
        End With
        grdViewKetQua.Columns.Add(Col11)
        Col12 = New DataGridViewTextBoxColumn
        With Col12
            .DataPropertyName = "So_tiet"
            .HeaderText = "Số tiết"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.NullValue = ""
            .Width = 50
        End With
        grdViewKetQua.Columns.Add(Col12)

    End Sub

    ''' <summary>
    ''' Fills every lookup combo once at load. A single DataTable variable is reused for each
    ''' source. The year combo is bound with explicit value and display columns (ID_kh, Nam_hoc);
    ''' the others use FillCombo's shorter overload. Department and building lists come from the
    ''' generic DanhMuc_Load call with a table name and its id and name columns.
    ''' </summary>
    Private Sub LoadComboBox()
        Try
            Dim objLoadComBo As New DanhMuc_BLL
            Dim obj_Lop As New Lop_BLL
            Dim KeHoach_BLL As New KeHoachLop_BLL
            Dim dtCombo As New DataTable
            ' Year plans supply the year combo; its ID_kh value later drives both the week list
            ' and the ID_kh condition in the search.
            dtCombo = KeHoach_BLL.Load_KeHoachNam_List()
            mdlCommon.FillCombo(cmbNam_hoc, dtCombo, "ID_kh", "Nam_hoc")

            dtCombo = obj_Lop.He_dao_tao()
            mdlCommon.FillCombo(cmbID_he, dtCombo)

            dtCombo = obj_Lop.Khoa()
            mdlCommon.FillCombo(cmbID_khoa, dtCombo)

            dtCombo = obj_Lop.Khoa_hoc()
            mdlCommon.FillCombo(cmbKhoa_hoc, dtCombo)

            ' Same loader for two lookup tables: first argument is the table, then its key column
            ' and its text column.
            dtCombo = objLoadComBo.DanhMuc_Load("tkbBoMon", "ID_bm", "Bo_mon")
            mdlCommon.FillCombo(cmbID_bm, dtCombo)

            dtCombo = objLoadComBo.DanhMuc_Load("tkbToaNha", "ID_nha", "Ten_nha")
            mdlCommon.FillCombo(cmbID_nha, dtCombo)
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    ''' <summary>
    ''' Public check used with a state code. For state 0 it only requires a selected year, showing a
    ''' message when none is chosen. For any other state nothing assigns the result, so it returns
    ''' False, the default Boolean value.
    ''' </summary>
    Public Function Check_Valid(ByVal Trangthai As Integer) As Boolean

        Dim Ctrl As Control = Nothing

        If Trangthai = 0 Then
            Check_Valid = True
            If cmbNam_hoc.SelectedIndex = -1 Then
                Thongbao("Bạn phải nhập năm học !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                Check_Valid = False
            End If

        End If

    End Function

#Region "VALID FORM ...."

    ''' <summary>
    ''' Validation run before each search. Every check runs with no early exit, so each missing
    ''' field gets its own ErrorProvider marker, and focus ends on the last failing control. For
    ''' example, with semester and week both empty, both get markers and focus stays on cmbTuan_thu.
    ''' </summary>
    Private Function ValidForm() As Boolean
        Dim vReturn As Boolean
        Dim vMsg As String = ""
        vReturn = True
        ErrPro.Dispose()
        ' Semester, year and week are required because the week list and the ID_kh and ID_kh_tuan
        ' conditions depend on them.
        If cmbHoc_ky.SelectedIndex < 0 Then
            ErrPro.SetError(cmbHoc_ky, "Bạn phải chọn học kỳ!")
            cmbHoc_ky.Focus()
            vReturn = False
        End If
        If cmbNam_hoc.SelectedIndex < 0 Then
            ErrPro.SetError(cmbNam_hoc, "Bạn phải chọn năm học!")
            cmbNam_hoc.Focus()
            vReturn = False
        End If
        If cmbTuan_thu.SelectedIndex < 0 Then
            ErrPro.SetError(cmbTuan_thu, "Bạn phải chọn tuần học!")
            cmbTuan_thu.Focus()
            vReturn = False
        End If
        If cmbTuan_thu.SelectedIndex < 0 Then
            ErrPro.SetError(cmbTuan_thu, "Bạn phải chọn tuần học!")
            cmbTuan_thu.Focus()
            vReturn = False
        End If
        ' The period order is compared only when both indexes are above 0. Example: from-index 5
        ' and to-index 3 sets the error; from-index 0 with any to-index is never compared.
        If cmbTu_tiet.SelectedIndex > 0 And cmbDen_tiet.SelectedIndex > 0 Then
            If cmbTu_tiet.SelectedIndex > cmbDen_tiet.SelectedIndex Then
                ErrPro.SetError(cmbTu_tiet, "Bạn phải chọn từ tiết nhỏ hơn đến tiết!")
                cmbTu_tiet.Focus()
                vReturn = False
            End If
        End If
        Return vReturn
    End Function

#End Region

    ''' <summary>
    ''' Startup order: Doc_tham_so_he_thong runs before the Don_vi_su_dung test below, and Loader is
    ''' raised before the combos are filled.
    ''' </summary>
    Private Sub frmTimKiem_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Doc_tham_so_he_thong()
        ' Setting this before LoadComboBox means selection changes raised while the year combo is
        ' filled already run the week reload.
        Loader = True
        txtHo_ten.Text = mHo_ten_gv
        ' A preset teacher name means the caller wants that teacher's busy schedule, so that
        ' option is checked for them.
        If Not mHo_ten_gv = "" Then
            optGiao_vien_ban.Checked = True
        End If
        ' The transfer button appears only for one Don_vi_su_dung value; the same value also
        ' changes the busy-class sort and the room report rows.
        If Don_vi_su_dung = "FENDATEC" Then
            cmdChuyenTKB.Visible = True
        Else
            cmdChuyenTKB.Visible = False
        End If
        Call LoadComboBox() ' Đổ Dữ liệu vào combo    
        SetUpDataGridView(grdViewKetQua)

    End Sub

    ''' <summary>
    ''' Paints a vertical gradient (90 degrees) from gBgColor1 to gBgColor2 over the whole form and
    ''' disposes the brush after each paint.
    ''' </summary>
    Private Sub frmTimKiem_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim br As Brush = New LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height), gBgColor1, gBgColor2, 90S)
        e.Graphics.FillRectangle(br, 0, 0, Me.Width, Me.Height)
        br.Dispose()
    End Sub

    ''' <summary>
    ''' Delete is passed to HandleCombo_Delkey with the form itself as argument.
    ''' </summary>
    Private Sub frmTimKiem_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Delete Then
            HandleCombo_Delkey(Me)
        End If
    End Sub

    ''' <summary>
    ''' Despite its name, this handler listens to the year and semester combos and reloads the week
    ''' list whenever either changes, after load only.
    ''' </summary>
    Private Sub cmbID_he_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbNam_hoc.SelectedIndexChanged, cmbHoc_ky.SelectedIndexChanged
        Try
            If Loader Then
                Dim KeHoach_BLL As New KeHoachTuan_BLL
                ' The semester is sent as its index plus one, so the first semester item gives 1
                ' and the second gives 2. The year is sent as its selected ID_kh.
                Dim dt As DataTable = KeHoach_BLL.Load_KeHoachTuanChiTiet_List(CInt(cmbNam_hoc.SelectedValue), cmbHoc_ky.SelectedIndex + 1)
                mdlCommon.FillCombo(cmbTuan_thu, dt, "ID_kh_tuan", "Ten_tuan")
            End If

        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs one search. It builds four condition strings, picks the query from the checked option
    ''' button, adds derived columns where needed, binds the result to the grid, shows the row count
    ''' and then sets the matching column layout.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTimKiem.Click
        ' The grid is emptied before validation, so a failed validation leaves it empty rather
        ' than showing stale results.
        grdViewKetQua.DataSource = Nothing
        If Not ValidForm() Then Exit Sub
        Dim objTK As TimKiemThongKeTKB_BLL
        objTK = New TimKiemThongKeTKB_BLL

        ' Each string starts as "1=1" so every filter can be appended as " AND ..." without
        ' checking whether it is the first. Where holds time filters; dk_Lop, dk_Cb and dk_Phong
        ' hold class, teacher and room filters.
        Dim Where, dk_Lop, dk_Cb, dk_Phong As String
        Where = "1=1"
        dk_Lop = "1=1"
        dk_Cb = "1=1"
        dk_Phong = "1=1"
        '********************** ComboBox
        If cmbNam_hoc.SelectedValue > 0 Then
            Where &= " AND ID_kh=" & cmbNam_hoc.SelectedValue.ToString
        End If
        ' The week filter uses the sk table alias, so the query it is passed to must expose that
        ' alias.
        If cmbTuan_thu.SelectedValue > 0 Then
            Where &= " AND sk.ID_kh_tuan=" & cmbTuan_thu.SelectedValue.ToString
        End If
        ' Weekday and shift send the combo index, not the item text, so the order of items must
        ' match the stored Thu and Ca_hoc numbers.
        If Not cmbThu.SelectedIndex < 0 Then
            Where &= " AND Thu=" & cmbThu.SelectedIndex.ToString
        End If
        If Not cmbCa.SelectedIndex < 0 Then
            Where &= " AND sk.Ca_hoc=" & cmbCa.SelectedIndex.ToString
        End If
        ' Periods are sent as combo indexes, not item text: picking "4" sends 3. A row passes if
        ' it starts at or after that value, or if it still runs then (Tu_tiet + So_tiet passes
        ' it). Example: Tu_tiet 2 with So_tiet 3 gives 5, which passes for 3 but not for 5.
        If Not cmbTu_tiet.SelectedIndex < 0 Then
            Where &= " AND (Tu_tiet>=" & cmbTu_tiet.SelectedIndex.ToString & " OR (Tu_tiet + So_tiet) > " & cmbTu_tiet.SelectedIndex.ToString & ")"
        End If
        ' A row passes when it starts at or before the chosen index. Example: index 6 keeps rows
        ' with Tu_tiet 1 to 6.
        If Not cmbDen_tiet.SelectedIndex < 0 Then
            Where &= " AND Tu_tiet<=" & cmbDen_tiet.SelectedIndex.ToString
        End If
        ' Teacher filters use the bm and gv aliases; a positive department id restricts to that
        ' department.
        If cmbID_bm.SelectedValue > 0 Then
            dk_Cb &= " AND bm.ID_bm=" & cmbID_bm.SelectedValue.ToString
        End If
        If Not txtHo_ten.Text = "" Then
            ' Name search is a partial match: any name containing the typed text passes. Single
            ' quotes are doubled so the text stays inside the N'...' literal.
            dk_Cb &= " AND gv.Ho_ten LIKE N'%" & txtHo_ten.Text.Replace("'", "''") & "%'"
        End If
        If cmbID_nha.SelectedValue > 0 Then
            dk_Phong &= " AND p.ID_nha=" & cmbID_nha.SelectedValue.ToString
        End If
        ' Room number must match exactly, unlike the partial name search.
        If Not txtSo_phong.Text = "" Then
            dk_Phong &= " AND p.So_phong = N'" & txtSo_phong.Text.Replace("'", "''") & "'"
        End If
        ' Class filters cover training system, faculty and intake year, each only when its combo
        ' value is positive.
        If cmbID_he.SelectedValue > 0 Then
            dk_Lop &= " AND l.ID_he=" & cmbID_he.SelectedValue.ToString
        End If
        If cmbID_khoa.SelectedValue > 0 Then
            dk_Lop &= " AND l.ID_khoa=" & cmbID_khoa.SelectedValue.ToString
        End If
        If cmbKhoa_hoc.SelectedValue > 0 Then
            dk_Lop &= " AND l.Khoa_hoc=" & cmbKhoa_hoc.SelectedValue.ToString
        End If
        ' Busy modes receive every condition group joined together, since a booking links a class,
        ' a teacher and a room. Free modes receive Where plus only their own group.
        If optLop_ban.Checked Then
            Dim strSQL As String
            strSQL = Where & " AND " & dk_Lop & " AND " & dk_Cb & " AND " & dk_Phong
            Dim dtResults As DataView = objTK.TimKiemLopDangHoc(strSQL).DefaultView
            If Not dtResults.Table.Columns.Contains("Ten_ca_hoc") Then dtResults.Table.Columns.Add("Ten_ca_hoc")
            ' Ngay_hoc is added only when the query did not return it, and then filled row by row.
            If Not dtResults.Table.Columns.Contains("Ngay_hoc") Then
                dtResults.Table.Columns.Add("Ngay_hoc", GetType(Date))
                For i As Integer = 0 To dtResults.Table.Rows.Count - 1
                    ' Thu is treated as a weekday number where 2 falls on Tu_ngay. Example: Thu 2
                    ' gives Tu_ngay itself, Thu 5 gives Tu_ngay plus 3 days.
                    dtResults.Table.Rows(i)("Ngay_hoc") = CDate(dtResults.Table.Rows(i)("Tu_ngay")).AddDays(dtResults.Table.Rows(i)("Thu") - 2)
                Next
            End If
            If dtResults.Table.Columns.Contains("Ca_hoc") Then
                For i As Integer = 0 To dtResults.Table.Rows.Count - 1
                    ' Maps the three known shift values to their labels. Any other Ca_hoc value
                    ' leaves Ten_ca_hoc empty, which the grid's NullValue setting shows as blank.
                    If dtResults.Table.Rows(i)("Ca_hoc") = EnumNConst.eCA_HOC.Sang Then
                        dtResults.Table.Rows(i)("Ten_ca_hoc") = "Sáng"
                    ElseIf dtResults.Table.Rows(i)("Ca_hoc") = EnumNConst.eCA_HOC.Chieu Then
                        dtResults.Table.Rows(i)("Ten_ca_hoc") = "Chiều"
                    ElseIf dtResults.Table.Rows(i)("Ca_hoc") = EnumNConst.eCA_HOC.Toi Then
                        dtResults.Table.Rows(i)("Ten_ca_hoc") = "Tối"
                    End If
                Next
            End If
            ' For the one unit value, rows are ordered by weekday, then shift, then room;
            ' otherwise the query's order is kept.
            If Don_vi_su_dung = "FENDATEC" Then
                dtResults.Sort = "Thu, Ca_hoc, So_phong"
            End If
            grdViewKetQua.DataSource = dtResults
            lblSo_banghi.Text = dtResults.Count
            ' Columns are rebuilt after binding, so the layout follows the mode of the search just
            ' run.
            Format_lop_ban()
        ElseIf optLop_roi.Checked Then
            ' Free classes use only time filters and class filters; teacher and room inputs are
            ' ignored in this mode.
            Dim dtResults As DataView = objTK.TimKiemLopRoi(Where, dk_Lop).DefaultView
            grdViewKetQua.DataSource = dtResults
            lblSo_banghi.Text = dtResults.Count
            Format_lop_roi()
        ElseIf optGiao_vien_ban.Checked Then
            Dim strSQL As String
            strSQL = Where & " AND " & dk_Lop & " AND " & dk_Cb & " AND " & dk_Phong

            Dim dtResults As DataView = objTK.TimKiemGiaoVienDangDay(strSQL).DefaultView
            ' Same shift label step as the busy-class branch, but without a date column.
            If Not dtResults.Table.Columns.Contains("Ten_ca_hoc") Then dtResults.Table.Columns.Add("Ten_ca_hoc")
            If dtResults.Table.Columns.Contains("Ca_hoc") Then
                For i As Integer = 0 To dtResults.Table.Rows.Count - 1
                    If dtResults.Table.Rows(i)("Ca_hoc") = EnumNConst.eCA_HOC.Sang Then
                        dtResults.Table.Rows(i)("Ten_ca_hoc") = "Sáng"
                    ElseIf dtResults.Table.Rows(i)("Ca_hoc") = EnumNConst.eCA_HOC.Chieu Then
                        dtResults.Table.Rows(i)("Ten_ca_hoc") = "Chiều"
                    ElseIf dtResults.Table.Rows(i)("Ca_hoc") = EnumNConst.eCA_HOC.Toi Then
                        dtResults.Table.Rows(i)("Ten_ca_hoc") = "Tối"
                    End If
                Next
            End If
            grdViewKetQua.DataSource = dtResults
            lblSo_banghi.Text = CStr(dtResults.Count)
            Format_giaovien_ban()
        ElseIf optGiao_vien_roi.Checked Then
            ' Free teachers use only time filters and teacher filters.
            Dim dtResults As DataView = objTK.TimKiemGiaoVienRoi(Where, dk_Cb).DefaultView
            grdViewKetQua.DataSource = dtResults
            lblSo_banghi.Text = CStr(dtResults.Count)
            Format_giaovien_roi()
        ElseIf optPhong_hoc_ban.Checked Then
            Dim strSQL As String
            strSQL = Where & " AND " & dk_Lop & " AND " & dk_Cb & " AND " & dk_Phong
            Dim dtResults As DataView = objTK.TimKiemPhongDangHoc(strSQL).DefaultView
            ' Same shift label step for booked rooms.
            If Not dtResults.Table.Columns.Contains("Ten_ca_hoc") Then dtResults.Table.Columns.Add("Ten_ca_hoc")
            If dtResults.Table.Columns.Contains("Ca_hoc") Then
                For i As Integer = 0 To dtResults.Table.Rows.Count - 1
                    If dtResults.Table.Rows(i)("Ca_hoc") = EnumNConst.eCA_HOC.Sang Then
                        dtResults.Table.Rows(i)("Ten_ca_hoc") = "Sáng"
                    ElseIf dtResults.Table.Rows(i)("Ca_hoc") = EnumNConst.eCA_HOC.Chieu Then
                        dtResults.Table.Rows(i)("Ten_ca_hoc") = "Chiều"
                    ElseIf dtResults.Table.Rows(i)("Ca_hoc") = EnumNConst.eCA_HOC.Toi Then
                        dtResults.Table.Rows(i)("Ten_ca_hoc") = "Tối"
                    End If
                Next
            End If
            grdViewKetQua.DataSource = dtResults
            lblSo_banghi.Text = CStr(dtResults.Count)
            Format_phong_ban()
        ElseIf optPhong_hoc_roi.Checked Then
            ' Free rooms use only time filters and room filters.
            Dim dtResults As DataView = objTK.TimKiemPhongRoi(Where, dk_Phong).DefaultView
            grdViewKetQua.DataSource = dtResults
            lblSo_banghi.Text = CStr(dtResults.Count)
            Format_phong_roi()
        End If
    End Sub

    ''' <summary>
    ''' Resets the text boxes and combos to no selection and clears the grid. Clearing year and
    ''' semester also raises the week reload handler, because Loader is already True.
    ''' </summary>
    Private Sub btnNew_search_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTimMoi.Click
        txtHo_ten.Text = ""
        txtSo_phong.Text = ""
        cmbTuan_thu.SelectedIndex = -1
        cmbTu_tiet.SelectedIndex = -1
        cmbDen_tiet.SelectedIndex = -1
        cmbCa.SelectedIndex = -1
        cmbThu.SelectedIndex = -1

        cmbID_bm.SelectedIndex = -1
        cmbKhoa_hoc.SelectedIndex = -1
        cmbID_nha.SelectedIndex = -1


        cmbID_khoa.SelectedIndex = -1
        cmbID_he.SelectedIndex = -1
        cmbHoc_ky.SelectedIndex = -1
        cmbNam_hoc.SelectedIndex = -1
        cmbID_khoa.SelectedIndex = -1
        grdViewKetQua.DataSource = Nothing
    End Sub

    ''' <summary>
    ''' Exports the grid as it stands to Excel with a Times New Roman 12 font. The wait cursor is
    ''' shown during the export.
    ''' </summary>
    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExcel.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            Dim objEx As New GarviLin.UniLibrary.ExportToExcel
            Dim stitle As String
            ' A title is picked from the checked option, but only the grid, a Nothing argument and
            ' fixed layout values are passed to the export.
            If optGiao_vien_roi.Checked Then
                stitle = "DANH SÁCH GIÁO VIÊN KHÔNG THAM GIA GIẢNG DẠY"
            End If
            If optGiao_vien_ban.Checked Then
                stitle = "DANH SÁCH GIÁO VIÊN THAM GIA GIẢNG DẠY"
            End If

            If optPhong_hoc_ban.Checked Then
                stitle = "DANH SÁCH PHÒNG HỌC ĐANG BẬN"
            End If
            If optPhong_hoc_roi.Checked Then
                stitle = "DANH SÁCH PHÒNG HỌC ĐANG RỖI"
            End If
            If optLop_ban.Checked Then
                stitle = "DANH SÁCH LỚP ĐANG HỌC TRÊN GIẢNG ĐƯỜNG"
            End If
            If optLop_roi.Checked Then
                stitle = "DANH SÁCH LỚP KHÔNG HỌC TRÊN GIẢNG ĐƯỜNG"
            End If
            If optGiao_vien_ban.Checked Then
                stitle = "DANH SÁCH GIÁO VIÊN THAM GIA GIẢNG DẠY"
            End If
            objEx.ExportFromDataGridViewToExcel(grdViewKetQua, Nothing, 1, 1, "Times New Roman", 12)
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
        ' Placed after the Try block, so the cursor is restored whether or not the export failed.
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens the timetable transfer dialog for the selected busy-class row. The busy-class mode is
    ''' required because only its result carries the booking ids copied below.
    ''' </summary>
    Private Sub cmdChuyenTKB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChuyenTKB.Click

        Try
            If Not optLop_ban.Checked Then
                Thongbao("Bạn phải chọn lớp đang học để chuyển lịch!", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                Exit Sub
            End If
            ' The grid's source is read back as the DataView bound by the last search; an empty or
            ' missing result shows a message instead.
            Dim dvList As DataView = CType(grdViewKetQua.DataSource(), DataView)

            If Not dvList Is Nothing AndAlso dvList.Count > 0 Then
                ' The grid's current row index is used as the row position in dvList, so both are
                ' read at the same position.
                Dim indx As Integer = grdViewKetQua.CurrentRow.Index
                Dim objChuyen As New GarviLin.Entity.Entity.Su_kien
                ' The booking, room, subject plan, subject, period type, teacher and class ids are
                ' copied into a Su_kien entity handed to the dialog.
                objChuyen.ID = dvList(indx)("ID")
                objChuyen.ID_phong = dvList(indx)("ID_phong")
                objChuyen.ID_kh_mon = dvList(indx)("ID_kh_mon")
                objChuyen.ID_mon = dvList(indx)("ID_mon")
                objChuyen.Loai_tiet = dvList(indx)("Loai_tiet")
                objChuyen.ID_cb = dvList(indx)("ID_cb")
                objChuyen.ID_lop = dvList(indx)("ID_lop")
                Dim frm_chuyen As New frmTKB_ChuyenSukiens
                frm_chuyen.mSu_kien = objChuyen
                ' The dialog gets the year id, the semester text and the year text along with the
                ' entity.
                frm_chuyen.ShowDialog(cmbNam_hoc.SelectedValue, cmbHoc_ky.Text, cmbNam_hoc.Text)
            Else
                Thongbao("Không có TKB cần chuyển!", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                Exit Sub
            End If
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    ''' <summary>
    ''' Prints the current grid rows with the class schedule report. The title is built from the
    ''' semester and year text, the time frame from the week text, and the note from weekday and
    ''' shift text.
    ''' </summary>
    Private Sub cmdLich_lop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLich_lop.Click
        Try
            ' Tạo tham số
            Dim Tieu_de As String = "LỊCH HỌC CÁC LỚP " & " HỌC KỲ " & cmbHoc_ky.Text & " - NĂM HỌC " & cmbNam_hoc.Text
            Dim Khung_thoi_gian As String = cmbTuan_thu.Text
            Dim Ghi_chu As String = cmbThu.Text & " - Ca học: " & cmbCa.Text

            Dim dtPrint As DataView = CType(grdViewKetQua.DataSource(), DataView)
            Dim frm As New frmReportView
            frm.ShowDialog("rpThoiKhoaBieuTimKiemLop", dtPrint, Tieu_de, Khung_thoi_gian, Ghi_chu, "", Nothing, "", Nothing, "", Nothing, Nothing)
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    ''' <summary>
    ''' Prints the current grid rows with the room schedule report, sorted by room number.
    ''' </summary>
    Private Sub cmdLich_phong_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLich_phong.Click
        Try
            ' Tạo tham số
            Dim Tieu_de As String = "LỊCH HỌC PHÒNG " & " HỌC KỲ " & cmbHoc_ky.Text & " - NĂM HỌC " & cmbNam_hoc.Text
            Dim Khung_thoi_gian As String = cmbTuan_thu.Text
            Dim Ghi_chu As String = cmbThu.Text & " - Ca học: " & cmbCa.Text
            Dim dtPrint As DataView = CType(grdViewKetQua.DataSource(), DataView)
            If Don_vi_su_dung = "FENDATEC" Then
                ' For the one unit value, a copy of the table is filtered so the grid's own rows
                ' stay untouched.
                Dim tbl As DataTable = dtPrint.Table.Copy
                If tbl.Rows.Count > 0 Then
                    ' Walking from the last row down to 0 keeps the indexes not yet visited valid
                    ' while rows are deleted. Every row with ID_nha equal to 12 is dropped.
                    For i As Integer = tbl.Rows.Count - 1 To 0 Step -1
                        If tbl.Rows(i)("ID_nha") = 12 Then tbl.Rows(i).Delete()
                    Next
                End If
                ' AcceptChanges removes the rows marked deleted, so the view and the report only
                ' see the rows that remain.
                tbl.AcceptChanges()
                Dim dv As DataView = tbl.DefaultView
                dv.Sort = "So_phong"
                Dim frm2 As New frmReportView
                frm2.ShowDialog("rpThoiKhoaBieuTimKiemPhong", dv, Tieu_de, Khung_thoi_gian, Ghi_chu, "", Nothing, "", Nothing, "", Nothing, Nothing)
            Else
                ' Sorting the grid's own view here also reorders the rows shown in the grid.
                dtPrint.Sort = "So_phong"
                Dim frm As New frmReportView
                frm.ShowDialog("rpThoiKhoaBieuTimKiemPhong", dtPrint, Tieu_de, Khung_thoi_gian, Ghi_chu, "", Nothing, "", Nothing, "", Nothing, Nothing)
            End If

        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    ''' <summary>
    ''' Prints the current grid rows with the teacher schedule report, using the same title, time
    ''' frame and note pattern as the other report buttons.
    ''' </summary>
    Private Sub cmdLich_giao_vien_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLich_giao_vien.Click
        Try
            ' Tạo tham số
            Dim Tieu_de As String = "LỊCH GIẢNG GIÁO VIÊN " & " HỌC KỲ " & cmbHoc_ky.Text & " - NĂM HỌC " & cmbNam_hoc.Text
            Dim Khung_thoi_gian As String = cmbTuan_thu.Text
            Dim Ghi_chu As String = cmbThu.Text & " - Ca học: " & cmbCa.Text

            Dim dtPrint As DataView = CType(grdViewKetQua.DataSource(), DataView)
            Dim frm As New frmReportView
            frm.ShowDialog("rpThoiKhoaBieuTimKiemGiaoVien", dtPrint, Tieu_de, Khung_thoi_gian, Ghi_chu, "", Nothing, "", Nothing, "", Nothing, Nothing)
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

End Class
