' Shows, for one semester and school year, a grid of weekly teaching periods for each combination
' of teacher, subject, class, hour type and group, with tools to filter, print and export it.
' ShowDialog stores the plan id, semester, year and a subject-plan view, and then opens the form.
' The Load handler fills the faculty and teacher combos, styles the grid, loads the class selector
' and builds the table through HienThiTongHopMonTheoGiaoVien. That method adds one "T.n" column
' per week and fills each cell with a period sum or a special symbol. It then removes duplicate
' rows into dtKeHoach, which FormatFlexgrid binds and labels and Set_Style highlights. Changing
' the class selector rebuilds the table, while the faculty, teacher and course controls only
' refilter a copy of dtKeHoach through FillterKeHoachMonGiaoVien.
Imports GarviLin

Public Class frmKeHoachTongTheMonTheoGiaoVien

#Region "Khai bao bien cuc bo"
    ''' <summary>
    ''' Wid is the pixel width given to each week column and each scrollable column, and Hei is the
    ''' default height of a data row.
    ''' </summary>
    Private Wid As Integer = 35
    Private Hei As Integer = 30

    ''' <summary>
    ''' ShowDialog fills these four fields before the form opens, because the Load handler reads
    ''' them while the base ShowDialog is running.
    ''' </summary>
    Private mID_kh As Integer = 0
    Private mHoc_ky As Integer = 0
    Private mNam_hoc As String = ""
    Private mdsID_lops As String = "0"
    ''' <summary>
    ''' Stays False until the Load handler has filled every control. The combo handlers check it
    ''' because FillCombo raises SelectedIndexChanged during loading, before any plan data exists.
    ''' </summary>
    Private loader As Boolean = False
    ''' <summary>
    ''' Holds either the class list from the selector or a SELECT text that lists matching class
    ''' ids, as built in HeKhoaKhoaLop_select.
    ''' </summary>
    Private ID_lops As String = "0"
    ''' <summary>
    ''' Subject-plan view passed in by the caller. Each rebuild works on a copy of its table, so the
    ''' caller's view and filters are left as they were.
    ''' </summary>
    Private mdvKHMon As DataView

    ''' <summary>
    ''' Full teacher list. Its DefaultView is narrowed by faculty to refill cmbID_cb when the
    ''' faculty changes.
    ''' </summary>
    Private dtGiaoVien As New DataTable
    ''' <summary>
    ''' Rows returned for the selected classes, widened with one week column per week of the
    ''' semester and filled in place.
    ''' </summary>
    Private dtKeHoachGiaoVien As New DataTable
    ''' <summary>
    ''' Copy of dtKeHoachGiaoVien without duplicate rows. It is the source for both the first
    ''' display and every later filter.
    ''' </summary>
    Private dtKeHoach As New DataTable
    Private clsGiaoVien As New BLL.Business.GiangVien_BLL
    Private mThamSoHeThong As New BLL.Business.ThamSoHeThong_BLL(1)
#End Region

#Region "Form Event"
    ''' <summary>
    ''' Cap nhat thong tin frm lap ke hoach nam
    ''' Mo hinh:              Mo hinh 2 lop( Khoa&Lop)
    ''' </summary>
    Public Overloads Sub ShowDialog(ByVal ID_kh As Integer, ByVal Hoc_ky As Integer, ByVal Nam_hoc As String, ByVal dvKHMon As DataView)
        ' These must be set before MyBase.ShowDialog, because the Load event fires inside that
        ' call.
        mID_kh = ID_kh
        mHoc_ky = Hoc_ky
        mNam_hoc = Nam_hoc
        mdvKHMon = dvKHMon
        MyBase.ShowDialog()
    End Sub

    Private Sub frmLapKeHoachNamList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Delete Then
            HandleCombo_Delkey(Me)
        End If
    End Sub

    ''' <summary>
    ''' Order matters here. The combos are filled while loader is still False, so their change
    ''' handlers do nothing. Named styles and base styles are registered before any data is bound,
    ''' and loader becomes True only after the class selector has loaded.
    ''' </summary>
    Private Sub frmLapKeHoachNam_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Cai dat FPT
        LoadComboBox()
        Flexgrid_setup(fg)
        Format_fix_region(fg)
        SetControlForm(False)

        'Do du lieu cho Khoa&Lop
        HeKhoaKhoaLop1.Load_HeKhoaKhoa()
        loader = True
        'Do du lieu cho Flexgrid
        HienThiTongHopMonTheoGiaoVien(mHoc_ky, mNam_hoc, mdvKHMon)

    End Sub
    ''' <summary>
    ''' Fills the faculty combo and the teacher combo. Any failure is shown as a message rather than
    ''' stopping the form from loading.
    ''' </summary>
    Private Sub LoadComboBox()
        Try
            'He dao tao
            Dim KHLop As New BLL.Business.KeHoachLop_BLL
            Dim dtLop As New DataTable
            Dim khoa As New BLL.Business.Khoa_BLL
            Dim dtkhoa As DataTable = khoa.DanhMucKhoa()
            FillCombo(cmbKhoa, dtkhoa.DefaultView, "ID_khoa", "Ten_khoa")

            ' Kept in a field because cmbKhoa_SelectedIndexChanged later filters this same table's
            ' DefaultView.
            dtGiaoVien = clsGiaoVien.DanhSachGiangVien(0, 0)
            FillCombo(cmbID_cb, dtGiaoVien.DefaultView, "ID_cb", "Ho_ten")
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub
    Private Sub frmLapKeHoachNam_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim gr As Brush
        ' Paints a vertical gradient (angle 90) from gBgColor1 to gBgColor2 across the full form
        ' size. The brush is disposed after every paint.
        gr = New Drawing2D.LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height), gBgColor1, gBgColor2, 90)
        e.Graphics.FillRectangle(gr, 0, 0, Me.Width, Me.Height)
        gr.Dispose()
    End Sub
#End Region

#Region "Xu ly su kien"
    ''' <summary>
    ''' Runs when the class selector reports a selection. Each selector combo whose value is greater
    ''' than 0 adds a condition to the WHERE text. For example, he 2 and lop 15 give "where
    ''' ra_truong=0 And l.ID_he=2 And l.ID_lop=15". The rebuild itself reads
    ''' HeKhoaKhoaLop1.ID_lop_list directly.
    ''' </summary>
    Private Sub HeKhoaKhoaLop_select() Handles HeKhoaKhoaLop1.HeKhoaKhoaChuyenNganhLop_Selected_
        If Not HeKhoaKhoaLop1.ID_lop_list Is Nothing Then
            ID_lops = HeKhoaKhoaLop1.ID_lop_list
            If Not HeKhoaKhoaLop1.ID_lop_list Is Nothing Then
                Dim str_where As String = "where ra_truong=0"
                If HeKhoaKhoaLop1.cmbID_he.SelectedValue > 0 Then
                    str_where += " And l.ID_he=" & HeKhoaKhoaLop1.cmbID_he.SelectedValue
                End If
                If HeKhoaKhoaLop1.cmbID_khoa.SelectedValue > 0 Then
                    str_where += " And l.ID_khoa=" & HeKhoaKhoaLop1.cmbID_khoa.SelectedValue
                End If
                If HeKhoaKhoaLop1.cmbKhoa_hoc.SelectedValue > 0 Then
                    str_where += " And l.Khoa_hoc=" & HeKhoaKhoaLop1.cmbKhoa_hoc.SelectedValue
                End If
                If HeKhoaKhoaLop1.cmbID_chuyen_nganh.SelectedValue > 0 Then
                    str_where += " And l.ID_chuyen_nganh=" & HeKhoaKhoaLop1.cmbID_chuyen_nganh.SelectedValue
                End If
                If HeKhoaKhoaLop1.cmbID_lop.SelectedValue > 0 Then
                    str_where += " And l.ID_lop=" & HeKhoaKhoaLop1.cmbID_lop.SelectedValue
                End If

                ID_lops = "select distinct ID_lop from svLop l " & str_where
                HienThiTongHopMonTheoGiaoVien(mHoc_ky, mNam_hoc, mdvKHMon)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Prints whatever view is currently bound to the grid. The title is built from the semester,
    ''' the year and the class text shown in the selector. The inner Try lets the cursor reset even
    ''' when building the report fails.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Try
                ' This is the DataView last bound by FormatFlexgrid or FillterKeHoachMonGiaoVien,
                ' so any active filter and sort carry into the report.
                Dim dvKH As DataView = fg.DataSource
                Dim Tieu_de As String = "THỜI KHÓA BIỂU HỌC KỲ " & mHoc_ky.ToString() & " NĂM HỌC " & mNam_hoc.ToString() & " LỚP " & HeKhoaKhoaLop1.cmbID_lop.Text
                Dim CaoDang_DaiHoc As String = HeKhoaKhoaLop1.Tieu_de
                TaoBaoCaoKeHoachLop_HocKy(C1Report1, "KeHoachLopHocKyTheoTuan", dvKH, mID_kh, mHoc_ky, Tieu_de, CaoDang_DaiHoc)
                Dim frm As New frmReportView
                frm.mReportName = "KeHoachLopHocKyTheoTuan"
                frm.mdtData = dvKH
                frm.ShowDialog(C1Report1)
            Catch ex As Exception
                Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
            End Try
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    ''' <summary>
    ''' Excel_Export catches its own exceptions, so the cursor is always restored afterwards.
    ''' </summary>
    Private Sub cmdExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExcel.Click
        Me.Cursor = Cursors.WaitCursor
        Excel_Export()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    Private Sub fg_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim keyCode As Integer = e.KeyCode
    End Sub
#End Region

#Region "Xu ly chuc nang"
    ''' <summary>
    ''' Hien thi tong hop kh mon
    ''' </summary>
    Private Sub HienThiTongHopMonTheoGiaoVien(ByVal Hoc_ky As Integer, ByVal Nam_hoc As String, ByVal dvKHMon As DataView)
        ' Rebuilds dtKeHoachGiaoVien and dtKeHoach from scratch and redraws the grid. The same
        ' week-column layout is assumed by FormatFlexgrid and Set_Style. Every error ends in a
        ' message box, which leaves the previous grid in place.
        Try
            'Hiển thị bảng tổng hợp môn
            'Hiển thị bảng lịch học kỳ
            'Kiểm tra xem đã tồn kế hoạch học kỳ theo tuần chưa nếu chưa thì tạo kế hoạch học kỳ = cách duyệt số tiết môn
            'Do du lieu
            Dim clsKHMon As New BLL.Business.KeHoachMon_BLL
            ' Filtering a copy keeps the caller's DataView from being changed by the RowFilter set
            ' in the loop below.
            Dim dtKeHoachMon As DataTable = dvKHMon.Table.Copy
            ' One row per teacher, subject, class, hour type and group for the selected classes.
            ' The week columns are added to this table, not to a copy.
            dtKeHoachGiaoVien = clsKHMon.LoadLopHocKeHoachMonTheoGiaoVien_List(Hoc_ky, Nam_hoc, HeKhoaKhoaLop1.ID_lop_list)
            Dim min_tuan, max_tuan As Integer
            'Tạo Table ke hoach hoc kỳ
            Dim clsKH_Lop As New BLL.Business.KeHoachLop_BLL
            ' Special symbols recorded per class and week. Where one exists, it replaces the
            ' period count in that cell.
            Dim dvKHLop_ky_hieu_khac As DataView = clsKH_Lop.Load_KeHoachLop_KyHieuKhac_List(mID_kh).DefaultView
            Dim dtKH_Tuan As New DataTable
            Dim clsKH_Tuan As New BLL.Business.KeHoachTuan_BLL
            ' The week list for the plan. Its last row's Tuan_thu is taken as the final week when
            ' working out the semester 2 range.
            dtKH_Tuan = clsKH_Tuan.Load_KeHoachTuan_List(mID_kh)
            'Tạo Table Kế hoạch
            Dim clsKH_Ky As New BLL.Business.KeHoachLop_BLL
            Dim dvKHLop_nam_hoc As DataView = clsKH_Ky.Load_KeHoachLop_NamHoc_List(Nam_hoc).DefaultView
            ' With no rows, no week columns are added. The remaining steps still run on the base
            ' columns only, and FormatFlexgrid then skips the week headers because the view is
            ' empty.
            If dtKeHoachGiaoVien.Rows.Count > 0 Then
                ' Semester 1 covers weeks 1 to 26 (i runs 0 to 25). For semester 2, min_tuan is 26
                ' and max_tuan is the count of weeks after 26; if the last week is 52, then
                ' max_tuan is 26, i runs 26 to 51 and the columns are T.27 to T.52. Any semester
                ' other than 1 takes the second branch, and an empty week list makes Rows(-1)
                ' throw into the catch.
                If Hoc_ky = 1 Then
                    min_tuan = 0
                    max_tuan = 26
                Else
                    min_tuan = 26
                    max_tuan = CInt(dtKH_Tuan.Rows(dtKH_Tuan.Rows.Count - 1).Item("Tuan_thu")) - min_tuan
                End If
                ' Columns are named "T." plus the week number. They are added without a type, so
                ' they hold strings, and Set_Style later relies on IsNumeric to read counts from
                ' them.
                For i As Integer = min_tuan To min_tuan + max_tuan - 1 'Duyệt từng khối lop
                    dtKeHoachGiaoVien.Columns.Add("T." & (i + 1).ToString()) 'Và theo chiều ngang h (mỗi thời điiểm) 
                Next
                For j As Integer = 0 To dtKeHoachGiaoVien.Rows.Count - 1
                    For i As Integer = min_tuan To min_tuan + max_tuan - 1 'Duyệt từng khối lop
                        'Với mỗi lop ta lấy dữ liệu từ kế hoach môn và hiển thị nó vào Table ke hoach Lop - Tuan
                        dvKHLop_ky_hieu_khac.RowFilter = "ID_lop = " & dtKeHoachGiaoVien.Rows(j)("ID_lop").ToString() & " And Tuan_thu = " & (i + 1).ToString()
                        ' Selects subject-plan rows whose range covers week i+1 and that match
                        ' this row's teacher, subject, class, hour type and group. For week 5 this
                        ' gives Tu_tuan<=5 AND Den_tuan>=5.
                        dtKeHoachMon.DefaultView.RowFilter = "Tu_tuan<=" & (i + 1).ToString() & " AND Den_tuan>=" & (i + 1).ToString() & " AND ID_cb=" & dtKeHoachGiaoVien.Rows(j)("ID_cb").ToString() & " AND ID_mon=" & dtKeHoachGiaoVien.Rows(j)("ID_mon").ToString() & " And ID_lop = " & dtKeHoachGiaoVien.Rows(j)("ID_lop").ToString() & " AND Loai_gio = " & dtKeHoachGiaoVien.Rows(j)("ID_loai_gio").ToString() & " And Top_thu = " & dtKeHoachGiaoVien.Rows(j)("Top_thu").ToString()
                        Dim so_tiet As Integer = 0
                        ' The period sum is used only when no symbol exists for that class and
                        ' week.
                        If dvKHLop_ky_hieu_khac.Count = 0 Then
                            'Mỗi lần lấy dữ liệu từ kế hoàch mon ta phải biết tổng số tiết của cả tuần đó, tạm thời do chưa làm được chức năng chia kế hoạch giáo viên lên đành trượng hợp này giá trị là do so_tiet_ctdt
                            For iLoaiGio As Integer = 0 To dtKeHoachMon.DefaultView.Count - 1
                                If dtKeHoachMon.DefaultView(iLoaiGio)("Loai_gio") = 1 Then
                                    so_tiet += dtKeHoachMon.DefaultView(iLoaiGio)("So_tiet_tuan")
                                Else
                                    so_tiet += dtKeHoachMon.DefaultView(iLoaiGio)("So_tiet_tuan")
                                End If
                            Next
                            ' A zero total is written as an empty string so that the cell shows
                            ' blank instead of 0.
                            If so_tiet > 0 Then
                                dtKeHoachGiaoVien.Rows(j)("T." & (i + 1).ToString()) = so_tiet
                            Else
                                dtKeHoachGiaoVien.Rows(j)("T." & (i + 1).ToString()) = ""
                            End If
                        Else
                            ' When several symbols match, only the first row of the filtered view
                            ' is used.
                            dtKeHoachGiaoVien.Rows(j)("T." & (i + 1).ToString()) = dvKHLop_ky_hieu_khac(0)("Ky_hieu")
                        End If
                    Next
                Next
            End If
            Dim dvAllLich As DataView
            dvAllLich = dtKeHoachGiaoVien.Copy.DefaultView
            ' Clone copies the schema, including the new week columns, but none of the rows.
            dtKeHoach = dtKeHoachGiaoVien.Clone
            ' Removes duplicates. A row is added only when no row with the same ID_cb, ID_mon,
            ' ID_lop, ID_loai_gio and Top_thu is already present, so the first occurrence is the
            ' one that stays.
            For i As Integer = 0 To dtKeHoachGiaoVien.Rows.Count - 1
                Dim row As DataRow = dtKeHoach.NewRow
                row.ItemArray = dtKeHoachGiaoVien.Rows(i).ItemArray
                ' The first row needs no duplicate check, because the table is still empty.
                If dtKeHoach.Rows.Count > 0 Then
                    dtKeHoach.DefaultView.RowFilter = "ID_cb=" & dtKeHoachGiaoVien.Rows(i)("ID_cb").ToString() & " AND ID_mon=" & dtKeHoachGiaoVien.Rows(i)("ID_mon").ToString() & " And ID_lop = " & dtKeHoachGiaoVien.Rows(i)("ID_lop").ToString() & " AND ID_loai_gio = " & dtKeHoachGiaoVien.Rows(i)("ID_loai_gio").ToString() & " And Top_thu = " & dtKeHoachGiaoVien.Rows(i)("Top_thu").ToString()
                    If dtKeHoach.DefaultView.Count = 0 Then
                        dtKeHoach.Rows.Add(row)
                    End If
                Else
                    dtKeHoach.Rows.Add(row)
                End If
                dtKeHoach.AcceptChanges()
            Next

            ' Clears the filter left over from the duplicate check before the display filter is
            ' applied.
            dtKeHoach.DefaultView.RowFilter = "1 = 1"
            Dim _RowFilter As String = "1 = 1"
            ' A SelectedValue greater than 0 means the user has picked a faculty or teacher.
            ' Otherwise that condition is left out.
            If cmbKhoa.SelectedValue > 0 Then
                _RowFilter &= " And ID_khoa_gv = " & cmbKhoa.SelectedValue.ToString()
            End If
            If cmbID_cb.SelectedValue > 0 Then
                _RowFilter &= " And ID_cb = " & cmbID_cb.SelectedValue.ToString()
            End If
            dtKeHoach.DefaultView.RowFilter = _RowFilter
            ' The sort keeps each teacher's rows next to each other, so merged fixed cells can
            ' span them.
            dtKeHoach.DefaultView.Sort = " Ma_cb, Ho_ten, Bo_mon, Ten_mon, Ten_lop, ID_loai_gio"
            FormatFlexgrid(dtKeHoach.DefaultView)
            'Set màu min, min + max
            Set_Style(fg)
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub Excel_Export()
        Try
            Dim exportTo As New UniLibrary.ExportToExcel
            Dim arlTitle As New ArrayList
            ' The title spans cells A1 to BE1, with the school year appended directly after the
            ' heading text.
            arlTitle.Add(New UniLibrary.Xls_title("A1", "BE1", "KẾ HOẠCH HỌC TẬP TỔNG THỂ THEO GIÁO VIÊN" & mNam_hoc.ToString(), New Font("Arial", 16, FontStyle.Bold), Color.Black))
            exportTo.OfficeXP = False
            exportTo.ExportFromC1flexgridToExcel(fg, arlTitle, 3, 1, False, "Times New Roman", 12, "", "")
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    ''' <summary>
    ''' Binds the view and lays out the grid. Rows 1 to 3 are headers for month, week number and day
    ''' range, and row 0 is hidden with a height of 0. Columns 0 to 7 are display slots, filled by
    ''' the loop at the end from named bound columns, and those source columns are hidden with a
    ''' width of 0.
    ''' </summary>
    Private Sub FormatFlexgrid(ByVal dv As DataView)
        Try
            fg.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
            ' Clearing DataSource first forces a full rebind, even when the same view object is
            ' set again.
            fg.DataSource = Nothing
            fg.DataSource = dv
            fg.Rows.Fixed = 4
            fg.Cols.Fixed = 7

            fg.Rows.DefaultSize = Hei
            fg.Rows(0).Height = 0
            fg.Rows(1).Height = 20
            fg.Rows(2).Height = 20
            fg.Rows(3).Height = 35
            fg.Rows(1).AllowMerging = True
            fg.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Columns
            fg.Cols(0).Width = 80
            fg.Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            fg.Cols(1).Width = 200
            fg.Cols(2).Width = 100
            fg.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            fg.Cols(3).Width = 300
            fg.Cols(4).Width = 80
            fg.Cols(5).Width = 80
            fg.Cols(5).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            fg.Cols(6).Width = 60
            fg.Cols(6).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            fg.Cols(7).Width = 60
            fg.Cols(7).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            fg.Cols("ID_bm_gan_gv").Width = 0
            fg.Cols("ID_cb").Width = 0
            fg.Cols("ID_he").Width = 0
            fg.Cols("ID_khoa").Width = 0
            fg.Cols("Khoa_hoc").Width = 0
            fg.Cols("ID_chuyen_nganh").Width = 0
            fg.Cols("ID_lop").Width = 0
            fg.Cols("Ten_lop").Width = 0

            fg.Cols("Ten_mon").Width = 0
            fg.Cols("So_sv").Width = 0
            fg.Cols("ID_mon").Width = 0
            fg.Cols("Ky_hieu").Width = 0
            fg.Cols("So_phong").Width = 0
            fg.Cols("Ho_ten").Width = 0
            fg.Cols("So_tiet_ctdt").Width = 0
            fg.Cols("Hoc_ky").Width = 0
            fg.Cols("Nam_hoc").Width = 0
            fg.Cols("ID_kh_mon").Width = 0
            fg.Cols("ID_loai_gio").Width = 0
            fg.Cols("ID_khoa_gv").Width = 0
            fg.Cols("Loai_gio").Width = 0
            fg.Cols("Ky_hieu").Width = 0
            fg.Cols("Ma_cb").Width = 0
            fg.Cols("Bo_mon").Width = 0
            fg.Cols("ID_loai_gio").Width = 0
            fg.Cols("Top_thu").Width = 0
            'Tạo tính năng merge cell
            fg.Cols(0).AllowMerging = True
            fg.Cols(1).AllowMerging = True
            fg.Cols(2).AllowMerging = True
            fg.Cols(3).AllowMerging = True
            fg.Cols(4).AllowMerging = True
            fg.Cols(5).AllowMerging = True
            fg.Cols(6).AllowMerging = True
            fg.Cols(7).AllowMerging = True
            'Đặt hàng tiêu đề
            Dim rangeMaCB As C1.Win.C1FlexGrid.CellRange = fg.GetCellRange(1, 0, 3, 0)
            rangeMaCB.Data = "Mã CB"
            rangeMaCB.StyleDisplay.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

            Dim rangeHoTen As C1.Win.C1FlexGrid.CellRange = fg.GetCellRange(1, 1, 3, 1)
            rangeHoTen.Data = "Giáo viên"
            rangeHoTen.StyleDisplay.WordWrap = True

            Dim rangeKyHieu As C1.Win.C1FlexGrid.CellRange = fg.GetCellRange(1, 2, 3, 2)
            rangeKyHieu.Data = "Ký hiệu"
            rangeKyHieu.StyleDisplay.WordWrap = True

            Dim rangeTenMon As C1.Win.C1FlexGrid.CellRange = fg.GetCellRange(1, 3, 3, 3)
            rangeTenMon.Data = "Tên môn"
            rangeTenMon.StyleDisplay.WordWrap = True

            Dim rangeTenLop As C1.Win.C1FlexGrid.CellRange = fg.GetCellRange(1, 4, 3, 4)
            rangeTenLop.Data = "Tên lớp"
            rangeTenLop.StyleDisplay.WordWrap = True

            Dim range_So_sv As C1.Win.C1FlexGrid.CellRange = fg.GetCellRange(1, 5, 3, 5)
            range_So_sv.Data = "Số SV"
            range_So_sv.StyleDisplay.WordWrap = True

            Dim range_Ten_Loai_gio As C1.Win.C1FlexGrid.CellRange = fg.GetCellRange(1, 6, 3, 6)
            range_Ten_Loai_gio.Data = "Loại giờ"
            range_Ten_Loai_gio.StyleDisplay.WordWrap = True

            Dim rangeNhom As C1.Win.C1FlexGrid.CellRange = fg.GetCellRange(1, 7, 3, 7)
            rangeNhom.Data = "Nhóm"
            rangeNhom.StyleDisplay.WordWrap = True

            ' Week headers and display slots are filled only when the view has rows.
            If dv.Count > 0 Then
                'Đặt thứ của tuần
                Dim KHTuan As New BLL.Business.KeHoachTuan_BLL(mID_kh)

                For i As Integer = 0 To KHTuan.Count - 1
                    ' Semester 1 labels weeks up to 26 and semester 2 labels weeks after 26,
                    ' matching the columns built earlier. Row 1 gets "Tháng" plus the start month,
                    ' row 2 the week number, and row 3 the start and end days padded to two
                    ' digits; days 5 and 11 become "05 11".
                    If mHoc_ky = 1 Then
                        If KHTuan.KeHoachTuan(i).Tuan_thu <= 26 Then
                            fg(1, "T." & KHTuan.KeHoachTuan(i).Tuan_thu.ToString()) = "Tháng " & KHTuan.KeHoachTuan(i).Tu_ngay.Month
                            fg(2, "T." & KHTuan.KeHoachTuan(i).Tuan_thu.ToString()) = KHTuan.KeHoachTuan(i).Tuan_thu
                            fg(3, "T." & KHTuan.KeHoachTuan(i).Tuan_thu.ToString()) = KHTuan.KeHoachTuan(i).Tu_ngay.Day.ToString().PadLeft(2, "0"c) & " " & KHTuan.KeHoachTuan(i).Den_ngay.Day.ToString().PadLeft(2, "0"c)
                            fg.Cols("T." & KHTuan.KeHoachTuan(i).Tuan_thu.ToString()).Width = Wid
                            fg.Cols("T." & KHTuan.KeHoachTuan(i).Tuan_thu.ToString()).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                        End If
                    ElseIf mHoc_ky = 2 Then
                        If KHTuan.KeHoachTuan(i).Tuan_thu > 26 Then
                            fg(1, "T." & KHTuan.KeHoachTuan(i).Tuan_thu.ToString()) = "Tháng " & KHTuan.KeHoachTuan(i).Tu_ngay.Month
                            fg(2, "T." & KHTuan.KeHoachTuan(i).Tuan_thu.ToString()) = KHTuan.KeHoachTuan(i).Tuan_thu
                            fg(3, "T." & KHTuan.KeHoachTuan(i).Tuan_thu.ToString()) = KHTuan.KeHoachTuan(i).Tu_ngay.Day.ToString().PadLeft(2, "0"c) & " " & KHTuan.KeHoachTuan(i).Den_ngay.Day.ToString().PadLeft(2, "0"c)
                            fg.Cols("T." & KHTuan.KeHoachTuan(i).Tuan_thu.ToString()).Width = Wid
                            fg.Cols("T." & KHTuan.KeHoachTuan(i).Tuan_thu.ToString()).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                        End If
                    End If
                Next

                'Đặt thứ ma mon
                For i As Integer = fg.Rows.Fixed To fg.Rows.Count - 1
                    fg(i, 0) = fg(i, "Ma_cb")
                    fg(i, 1) = fg(i, "Ho_ten")
                    fg(i, 2) = fg(i, "Ky_hieu")

                    ' Odd rows get a trailing line break after the subject name. This makes the
                    ' text in consecutive rows differ, so merging does not join them.
                    If i Mod 2 <> 0 Then
                        fg(i, 3) = fg(i, "Ten_mon").ToString() & vbCrLf
                    Else
                        fg(i, 3) = fg(i, "Ten_mon")
                    End If
                    fg(i, 4) = fg(i, "Ten_lop")
                    fg(i, 5) = fg(i, "So_sv")
                    fg(i, 6) = fg(i, "Loai_gio")
                    fg(i, 7) = fg(i, "Top_thu")
                Next
            End If
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub
    ''' <summary>
    ''' Dinh dang kich co cua cac cot 
    ''' </summary>
    ''' <param name="fg">Flexgrid can dinh dang</param>
    Private Sub Set_WidHei(ByVal fg As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            For i As Integer = fg.Rows.Fixed To fg.Rows.Count - 1
                fg.Rows(i).Height = Hei
            Next
            For j As Integer = fg.Cols.Fixed To fg.Cols.Count - 1
                fg.Cols(j).Width = Wid
            Next
            fg.Cols(0).Width = 70
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Tao kieu cho Flexgrid
    ''' </summary>
    ''' <param name="fg">Flexgrid can thiet lap</param>
    Private Sub Set_Style(ByVal fg As C1.Win.C1FlexGrid.C1FlexGrid)
        ' Reads Tongso_tiet_tuan from the system parameters and paints red and bold every
        ' scrollable cell whose number is more than twice that value. With a value of 30, only
        ' cells above 60 are highlighted. When the parameter is missing the limit is 0, so any
        ' positive count is marked. Symbols and blank cells fail the IsNumeric test and count as
        ' 0.
        Try
            Dim iTongSoTietCuaThu As Integer

            Dim cs As C1.Win.C1FlexGrid.CellStyle     'Kieu dinh dang moi
            Dim dtThamSoHeThong As DataTable = mThamSoHeThong.Load_ThamSoHeThong()
            Dim TongSoTietTuanUTE As Integer = 0
            For i As Integer = 0 To dtThamSoHeThong.Rows.Count - 1
                If dtThamSoHeThong.Rows(i)("ID_tham_so") = "Tongso_tiet_tuan" Then
                    TongSoTietTuanUTE = CInt(dtThamSoHeThong.Rows(i)("Gia_tri"))
                End If
            Next
            For j As Integer = fg.Rows.Fixed To fg.Rows.Count - 1
                For i As Integer = fg.Cols.Fixed To fg.Cols.Count - 1
                    iTongSoTietCuaThu = 0
                    If fg(j, i).ToString <> "" AndAlso IsNumeric(fg(j, i)) Then
                        iTongSoTietCuaThu = CInt(fg(j, i))
                    End If
                    If iTongSoTietCuaThu > 2 * TongSoTietTuanUTE Then
                        cs = fg.Styles.Add("MyCellStyleSucCang")
                        cs.Font = New Font("Arial", 10, FontStyle.Bold)
                        cs.BackColor = Color.Red
                        cs.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                        fg.SetCellStyle(j, i, cs)
                    End If
                Next
            Next
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    ''' <summary>
    ''' Khoa hoac mo khoa khi thay doi KeHoachTuanID
    ''' </summary>
    ''' <param name="flag">Khoa hay mo khoa</param>
    Private Sub SetControlForm(ByVal flag As Boolean)
    End Sub

    ''' <summary>
    ''' Registers named cell styles on the given grid so they can later be applied by name. All of
    ''' them share one 8-point Arial font. It is Shared, so it takes the grid as a parameter instead
    ''' of using form state.
    ''' </summary>
    Public Shared Sub Flexgrid_setup(ByVal fg As C1.Win.C1FlexGrid.C1FlexGrid)
        Dim fntThreeDots As New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
        Dim csHeader As C1.Win.C1FlexGrid.CellStyle = fg.Styles.Add("Hoc_Style")
        csHeader.BackColor = Color.Gray
        csHeader.Border.Color = Color.Gray
        csHeader.ForeColor = Color.Red
        csHeader.Font = fntThreeDots
        csHeader.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

        Dim csFree As C1.Win.C1FlexGrid.CellStyle = fg.Styles.Add("Free_Style")
        csFree.BackColor = Color.LemonChiffon
        Dim csNormal As C1.Win.C1FlexGrid.CellStyle = fg.Styles.Add("Normal_Style")
        csNormal.BackColor = Color.Azure
        csNormal.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Dotted
        csNormal.ForeColor = Color.Black
        csNormal.Font = fntThreeDots
        csNormal.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        Dim csLythuyet As C1.Win.C1FlexGrid.CellStyle = fg.Styles.Add("LyThuyet_Style")
        csLythuyet.BackColor = Color.CornflowerBlue
        csLythuyet.ForeColor = Color.White
        csLythuyet.Font = fntThreeDots
        csLythuyet.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        csLythuyet.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.RightBottom
        csLythuyet.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Raised
        csLythuyet.Border.Color = Color.Blue

        Dim csThuchanh As C1.Win.C1FlexGrid.CellStyle = fg.Styles.Add("ThucHanh_Style")
        csThuchanh.BackColor = Color.Peru
        csThuchanh.ForeColor = Color.White
        csThuchanh.Font = fntThreeDots
        csThuchanh.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        csThuchanh.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.RightBottom
        csThuchanh.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Raised
        csThuchanh.Border.Color = Color.Blue

        Dim csChonLop As C1.Win.C1FlexGrid.CellStyle = fg.Styles.Add("Chon_Style")
        csChonLop.BackColor = Color.Tomato
        csChonLop.ForeColor = Color.White
        csChonLop.Font = fntThreeDots
        csChonLop.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        csChonLop.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.RightBottom
        csChonLop.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Raised
        csChonLop.Border.Color = Color.Blue

        Dim csReadOnly As C1.Win.C1FlexGrid.CellStyle = fg.Styles.Add("ReadOnly_Style")
        csReadOnly.BackColor = Color.Gainsboro
        csReadOnly.ForeColor = Color.Black
        csReadOnly.Font = fntThreeDots
        csReadOnly.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        csReadOnly.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.RightBottom
        csReadOnly.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Raised
    End Sub
    ''' <summary>
    ''' Sets the base Fixed and Normal styles and a default row size of 25. FormatFlexgrid later
    ''' overrides that size with Hei.
    ''' </summary>
    Public Shared Sub Format_fix_region(ByVal fg As C1.Win.C1FlexGrid.C1FlexGrid)
        fg.Rows.DefaultSize = 25
        fg.Styles.Fixed.BackColor = Color.FromName("Control")
        fg.Styles.Fixed.Border.Color = Color.SandyBrown
        fg.Styles.Fixed.Font = New Font("Times New Roman", 10, FontStyle.Bold)
        fg.Styles.Fixed.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

        fg.Styles.Normal.BackColor = Color.White
        fg.Styles.Normal.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Flat
        fg.Styles.Normal.Border.Color = Color.SandyBrown
        fg.Styles.Normal.Font = New Font("Times New Roman", 11, FontStyle.Regular)
        fg.Styles.Normal.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
    End Sub
#End Region

#Region "Lọc bảng kế hoạch môn theo mã bộ môn hoặc mã giáo viên"
#Region "Lọc bảng tổng hợp giáo viên theo Mã cán bộ/ tên cán bộ"
    ''' <summary>
    ''' Filters a copy of dtKeHoach, so the full table stays available for the next filter, then
    ''' rebinds the grid and restyles it. The course text matches either the subject name or the
    ''' symbol; "Toán" gives "(Ten_mon Like '%Toán%' OR Ky_hieu Like '%Toán%')". Apostrophes are
    ''' doubled to keep the filter expression valid.
    ''' </summary>
    Private Sub FillterKeHoachMonGiaoVien()
        ' Controls raise their change events during Load, before any plan table exists. This guard
        ' ignores those events.
        If loader = True Then    'da do du lieu cho cac control
            Dim _ChuoiLoc As String = "1=1"
            If HeKhoaKhoaLop1.ID_he > 0 Then
                _ChuoiLoc &= " AND ID_he=" & HeKhoaKhoaLop1.ID_he.ToString
            End If
            If HeKhoaKhoaLop1.ID_khoa > 0 Then
                _ChuoiLoc &= " AND ID_khoa=" & HeKhoaKhoaLop1.ID_khoa.ToString
            End If
            If HeKhoaKhoaLop1.Khoa_hoc > 0 Then
                _ChuoiLoc &= " AND Khoa_hoc=" & HeKhoaKhoaLop1.Khoa_hoc.ToString
            End If
            If HeKhoaKhoaLop1.ID_chuyen_nganh > 0 Then
                _ChuoiLoc &= " AND ID_chuyen_nganh=" & HeKhoaKhoaLop1.ID_chuyen_nganh.ToString
            End If
            ' A class condition is added only when ID_lop_list is a single number. For example,
            ' "12" gives "ID_lop IN(12)", while a list such as "12,15" is not numeric and adds no
            ' class condition.
            If IsNumeric(HeKhoaKhoaLop1.ID_lop_list) Then
                _ChuoiLoc &= " AND ID_lop IN(" & HeKhoaKhoaLop1.ID_lop_list.ToString & ")"
            End If
            If txtHoc_phan.Text <> "" Then
                Dim sHoc_phan As String = txtHoc_phan.Text.Replace("'", "''")
                _ChuoiLoc &= " AND (Ten_mon Like '%" & sHoc_phan & "%' OR Ky_hieu Like '%" & sHoc_phan & "%')"
            End If
            If cmbKhoa.SelectedValue > 0 Then
                _ChuoiLoc &= " AND ID_khoa_gv = " & cmbKhoa.SelectedValue.ToString()
            End If
            If cmbID_cb.SelectedValue > 0 Then
                _ChuoiLoc &= " AND ID_cb = " & cmbID_cb.SelectedValue.ToString()
            End If
            Dim dvMain As DataView = Nothing
            If Not dtKeHoachGiaoVien Is Nothing Then
                dvMain = dtKeHoach.Copy().DefaultView
            End If
            If Not dvMain Is Nothing Then
                dvMain.RowFilter = _ChuoiLoc
            End If
            Dim row As Integer = dvMain.Count
            dvMain.Sort = "Ma_cb, Ho_ten, Bo_mon, Ten_mon, Ten_lop, ID_loai_gio"
            ' FormatFlexgrid rebinds this same view and rebuilds the headers and display slots for
            ' the filtered rows.
            fg.DataSource = dvMain
            FormatFlexgrid(dvMain)
            'Set màu min, min + max
            Set_Style(fg)
        End If
    End Sub

    ''' <summary>
    ''' The course filter is applied when focus leaves the text box, not on every keystroke.
    ''' </summary>
    Private Sub txtBoMon_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHoc_phan.Leave
        Try
            FillterKeHoachMonGiaoVien()
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    ''' <summary>
    ''' Once loading is done, narrows the teacher combo to the chosen faculty and clears the teacher
    ''' selection, then refilters the grid.
    ''' </summary>
    Private Sub cmbKhoa_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKhoa.SelectedIndexChanged
        Try
            If loader Then
                If cmbKhoa.SelectedIndex >= 0 Then
                    dtGiaoVien.DefaultView.RowFilter = "ID_khoa = " & cmbKhoa.SelectedValue.ToString()
                Else
                    dtGiaoVien.DefaultView.RowFilter = "1 = 1"
                End If
                FillCombo(cmbID_cb, dtGiaoVien.DefaultView, "ID_cb", "Ho_ten")
                cmbID_cb.SelectedIndex = -1
            End If
            FillterKeHoachMonGiaoVien()
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    ''' <summary>
    ''' Refilters the grid for the chosen teacher. Any error here is silently ignored.
    ''' </summary>
    Private Sub cmbID_cb_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbID_cb.SelectedIndexChanged
        Try
            FillterKeHoachMonGiaoVien()
        Catch ex As Exception
        End Try
    End Sub

#End Region
#End Region

End Class
