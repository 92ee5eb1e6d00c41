Imports GarviLin.DAL

''' <summary>The term plan frmKeHoachMonChiTietList, opened from the main menu, on a year
''' plan "2024-…" of 20 weeks, faculties K0 (classes L0, L1 of major CN0, programme DT0) and K1
''' (L2, CN1, DT1), subjects M0–M2 of department BM taught by GV0 and GV1, rooms P0, P1.</summary>
<Collection("db")>
Public Class KeHoachMonTests
    ''' <summary>
    ''' A short GUID prefix is appended to every name, so checks can pick this test's rows out of
    ''' the shared database.
    ''' </summary>
    Private Tag As String = Guid.NewGuid.ToString("N").Substring(0, 6)
    ''' <summary>
    ''' The year name carries the tag, so the year-plan lookups find only this test's plan.
    ''' </summary>
    Private Nam_hoc As String = "2024-" & Tag
    Private ID_kh, he, bm As Integer
    ''' <summary>
    ''' Index i of khoa, cn and dt is filled together, so each faculty has its own major and
    ''' programme. lop holds three classes, and mon three subjects of department bm.
    ''' </summary>
    Private khoa(1), cn(1), dt(1), lop(2), mon(2), gv(1), phong(1) As Integer

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this setup runs and creates fresh rows before
    ''' every test.
    ''' </summary>
    Public Sub New()
        Using frm As New frmLogin
            frm.Show()
            Assert.Empty(SignIn(frm, "admin", "admin"))
        End Using
        ' ON CONFLICT DO NOTHING keeps the shared intake year from failing when another test
        ' inserted it.
        DataAccess.ExecuteNonQuery("INSERT INTO svKhoaHoc (Khoa_hoc) VALUES (2023) ON CONFLICT DO NOTHING")
        he = Id("INSERT INTO svHe (Ten_he) VALUES (@p0) RETURNING ID_he", "He" & Tag)
        bm = Id("INSERT INTO tkbBoMon (Bo_mon) VALUES (@p0) RETURNING ID_bm", "BM" & Tag)
        For i As Integer = 0 To 1
            khoa(i) = Id("INSERT INTO svKhoa (Ten_khoa) VALUES (@p0) RETURNING ID_khoa", "K" & i & Tag)
            cn(i) = Id("INSERT INTO svChuyenNganh (Ma_chuyen_nganh, Chuyen_nganh) VALUES (@p0, @p0) RETURNING ID_chuyen_nganh", "CN" & i & Tag)
            dt(i) = Id("INSERT INTO svChuongTrinhDaoTao (ID_he, ID_khoa, Khoa_hoc, ID_chuyen_nganh) VALUES (@p0, @p1, 2023, @p2) RETURNING ID_dt", he, khoa(i), cn(i))
            ' Each lecturer belongs to the faculty of the same index and is linked to department
            ' bm just below.
            gv(i) = Id("INSERT INTO tkbGiaoVien (Ma_cb, Ho_ten, ID_khoa) VALUES (@p0, @p1, @p2) RETURNING ID_cb", "GV" & i & Tag, "Giáo viên " & i & Tag, khoa(i))
            DataAccess.ExecuteNonQuery("INSERT INTO tkbBoMonGiangVien (ID_cb, ID_bm) VALUES (@p0, @p1)", gv(i), bm)
            phong(i) = Id("INSERT INTO tkbPhongHoc (So_phong) VALUES (@p0) RETURNING ID_phong", "P" & i & Tag)
        Next
        For i As Integer = 0 To 2
            ' Integer division i \ 2 maps classes 0 and 1 to faculty, major and programme 0, and
            ' class 2 to index 1.
            lop(i) = Id("INSERT INTO svLop (Ten_lop, ID_he, ID_khoa, Khoa_hoc, ID_chuyen_nganh, ID_dt, So_sv) VALUES (@p0, @p1, @p2, 2023, @p3, @p4, 30) RETURNING ID_lop",
                "L" & i & Tag, he, khoa(i \ 2), cn(i \ 2), dt(i \ 2))
            ' Each subject has three credits and belongs to bm, so the department filter later
            ' shows every row.
            mon(i) = Id("INSERT INTO tkbMonHoc (Ky_hieu, Ten_mon, So_hoc_trinh, ID_bm) VALUES (@p0, @p1, 3, @p2) RETURNING ID_mon", "M" & i & Tag, "Môn " & i & Tag, bm)
        Next
        ID_kh = Id("INSERT INTO tkbKeHoachNam (Nam_hoc) VALUES (@p0) RETURNING ID_kh", Nam_hoc)
        ' These are two week symbols built from the first four tag characters. The H one has
        ' Hoc_van_hoa true, and the T one false.
        Dim hoc As String = "H" & Tag.Substring(0, 4), nghi As String = "T" & Tag.Substring(0, 4)
        DataAccess.ExecuteNonQuery("INSERT INTO tkbKeHoachKyHieu (Ky_hieu, Hoc_van_hoa) VALUES (@p0, true), (@p1, false)", hoc, nghi)
        ' Twenty Monday-to-Sunday weeks run from 2 Sep 2024. Week t starts on 2/9 plus 7(t−1)
        ' days, so week 5 is 30/9 to 6/10.
        For t As Integer = 1 To 20
            DataAccess.ExecuteNonQuery("INSERT INTO tkbKeHoachTuan (ID_kh, Tuan_thu, Tu_ngay, Den_ngay) VALUES (@p0, @p1, @p2, @p3)",
                ID_kh, t, New Date(2024, 9, 2).AddDays(7 * (t - 1)), New Date(2024, 9, 8).AddDays(7 * (t - 1)))
            For Each l As Integer In lop
                ' Every class studies each week except week 5, which gets the break symbol that
                ' the period counts and overall plans react to.
                DataAccess.ExecuteNonQuery("INSERT INTO tkbKeHoachLop (ID_kh, ID_lop, Tuan_thu, Ky_hieu) VALUES (@p0, @p1, @p2, @p3)", ID_kh, l, t, If(t = 5, nghi, hoc))
            Next
        Next
    End Sub

    ''' <summary>A plan row of the year's term 1; returns its ID_kh_mon.</summary>
    Private Function Plan(ByVal l As Integer, ByVal m As Integer, ByVal Loai_gio As Integer, ByVal So_tiet As Integer, ByVal So_tiet_tuan As Integer,
            ByVal Tu_tuan As Integer, ByVal Den_tuan As Integer, Optional ByVal ID_cb As Integer = 0, Optional ByVal ID_phong As Integer = 0) As Integer
        ' @p5 fills both Tong_so_tiet and So_tiet_ctdt. Term is 1 and Ca_hoc 0, and an omitted
        ' lecturer or room is stored as 0, which the grids show as none chosen.
        Return Id("INSERT INTO tkbKeHoachMon (ID_lop, ID_mon, ID_kh, Hoc_ky, Nam_hoc, Loai_gio, Tong_so_tiet, So_tiet_ctdt, So_tiet_tuan, Tu_tuan, Den_tuan, ID_cb, ID_phong, Ca_hoc)" &
            " VALUES (@p0, @p1, @p2, 1, @p3, @p4, @p5, @p5, @p6, @p7, @p8, @p9, @p10, 0) RETURNING ID_kh_mon", lop(l), mon(m), ID_kh, Nam_hoc, Loai_gio, So_tiet, So_tiet_tuan, Tu_tuan, Den_tuan, ID_cb, ID_phong)
    End Function

    ''' <summary>Opens the form from the main menu and chooses the year (term 1).</summary>
    Private Function Open(ByVal main As frmMain) As frmKeHoachMonChiTietList
        ' Opening the form from the menu must show no message.
        main.Show()
        Assert.Empty(Messages(Sub() main.mnuKeHoachMonChiTietList.PerformClick()))
        Dim f As frmKeHoachMonChiTietList = main.MdiChildren.OfType(Of frmKeHoachMonChiTietList).Single
        Assert.Empty(Messages(Sub()
                                  ' The term index is set to 1 and then 0. This is a real change
                                  ' even if 0 is already selected, so the form loads term 1 for
                                  ' the chosen year.
                                  f.cmbNam_hoc.SelectedValue = ID_kh
                                  f.cmbHoc_ky.SelectedIndex = 1
                                  f.cmbHoc_ky.SelectedIndex = 0
                              End Sub))
        Return f
    End Function

    Private Function View(ByVal f As frmKeHoachMonChiTietList) As DataView
        ' The grid is bound to a DataView, so rows come back in the form's own sort and filter
        ' order.
        Return CType(f.grdViewKHMon.DataSource, DataView)
    End Function

    Private Function Rows(ByVal f As frmKeHoachMonChiTietList, ByVal ParamArray cols() As String) As String()
        ' Rows joins the named columns of each visible row with "|", which makes whole-row
        ' comparisons possible.
        Return View(f).Cast(Of DataRowView).Select(Function(r) String.Join("|", cols.Select(Function(c) r(c).ToString))).ToArray
    End Function

    <Fact>
    Public Sub OpensChoosesTheTermAndFiltersWithTotals()
        ' The arguments are class, subject, Loai_gio, total periods, periods per week, and first
        ' and last week. This row is L0, Môn 0, theory, 30 periods at 3 a week over weeks 1 to 10.
        Plan(0, 0, 1, 30, 3, 1, 10)
        Plan(1, 1, 1, 45, 3, 1, 15)
        ' L2's practice row runs weeks 6 to 13 at 2 a week and misses break week 5.
        Plan(2, 2, 2, 15, 2, 6, 13)
        Using main As New frmMain
            Dim f As frmKeHoachMonChiTietList = Open(main)
            ' Week 5 of every class is a break (its symbol is no "học văn hóa" one): one week's
            ' periods move from So_tiet_kh to So_tiet_chua_xep for the rows running then.
            Assert.Equal({"L0" & Tag & "|Môn 0" & Tag & "|27|3", "L1" & Tag & "|Môn 1" & Tag & "|42|3", "L2" & Tag & "|Môn 2" & Tag & "|16|-1"},
                Rows(f, "Ten_lop", "Ten_mon", "So_tiet_kh", "So_tiet_chua_xep"))
            ' The rows above are consistent with the break week. L0 runs through week 5, so 30 − 3
            ' = 27 with 3 left over, and L1 gives 45 − 3 = 42. L2 skips it, planning 8 × 2 = 16
            ' against 15, which is −1. The labels give 30 + 45 + 15 = 90 and 3 + 3 + 2 = 8 a week.
            Assert.Equal({"90", "90", "8"}, {f.lblTong_so_tiet_ctdt.Text, f.lblTong_so_tiet_kh.Text, f.lblTong_so_tiet_tuan.Text})
            ' Faculty K0 keeps L0 and L1, so the totals become 75 and 3 + 3 = 6.
            f.HeKhoaKhoaLop1.cmbID_khoa.SelectedValue = khoa(0)
            Assert.Equal({"L0" & Tag, "L1" & Tag}, Rows(f, "Ten_lop"))
            Assert.Equal({"75", "75", "6"}, {f.lblTong_so_tiet_ctdt.Text, f.lblTong_so_tiet_kh.Text, f.lblTong_so_tiet_tuan.Text})
            ' The subject text filter applies on typing and narrows the view to Môn 1.
            f.txtHoc_phan.Text = "Môn 1"
            Assert.Equal({"L1" & Tag}, Rows(f, "Ten_lop"))
            Assert.Equal("45", f.lblTong_so_tiet_ctdt.Text)
            ' An apostrophe is searched for, not read as the filter's quote.
            Assert.Empty(Messages(Sub() f.txtHoc_phan.Text = "Môn 1'"))
            Assert.Empty(Rows(f, "Ten_lop"))
            f.txtHoc_phan.Text = ""
            ' With K0 still chosen, a start week of 12 keeps L1, whose weeks reach 15, and drops
            ' L0, which ends at week 10.
            f.txtTu_tuan.Text = "12"
            Assert.Equal({"L1" & Tag}, Rows(f, "Ten_lop"))
            f.txtTu_tuan.Text = ""
            f.HeKhoaKhoaLop1.cmbID_khoa.SelectedIndex = -1
            f.HeKhoaKhoaLop1.cmbID_khoa.SelectedIndex = -1
            ' The department filter keeps all three rows, since every subject is bm's.
            f.cmbID_bm.SelectedValue = bm
            Assert.Equal(3, View(f).Count)
            ' The lecturer column's list holds 0 (none) followed by gv0 and gv1 in that order.
            ' Lecturers from other tests are dropped by the Where.
            Assert.Equal({0, gv(0), gv(1)}, CType(CType(f.grdViewKHMon.Columns("ID_cb"), DataGridViewComboBoxColumn).DataSource, DataView).Cast(Of DataRowView).Select(Function(r) CInt(r("ID_cb"))).Where(Function(x) x = 0 OrElse gv.Contains(x)).ToArray)
        End Using
    End Sub

    Private Sub Curriculum(ByVal d As Integer, ByVal m As Integer, ByVal Ky_thu As Integer, ByVal Ly_thuyet As Integer, ByVal Thuc_hanh As Integer, ByVal So_top As Integer)
        ' A programme detail gets STT_mon m + 1 and a total of theory plus practice. So_top is the
        ' number of practice groups and Ky_thu the programme term.
        DataAccess.ExecuteNonQuery("INSERT INTO svChuongTrinhDaoTaoChiTiet (ID_dt, ID_mon, STT_mon, So_hoc_trinh, Tong_so_tiet, Ly_thuyet, Thuc_hanh, So_top, Ky_thu)" &
            " VALUES (@p0, @p1, @p2, 3, @p3, @p4, @p5, @p6, @p7)", dt(d), mon(m), m + 1, Ly_thuyet + Thuc_hanh, Ly_thuyet, Thuc_hanh, So_top, Ky_thu)
    End Sub

    <Fact>
    Public Sub CreatesThePlanFromTheCurriculumAndAddsSubjects()
        ' Term 1 of 2024-… is the third term of intake 2023.
        Curriculum(0, 0, 3, 30, 15, 2)
        ' M1 is a term-4 subject, so creating term 3's plan skips it. M2 belongs to DT1, which
        ' faculty K0 does not cover.
        Curriculum(0, 1, 4, 45, 0, 1)
        Curriculum(1, 2, 3, 45, 0, 1)
        Using main As New frmMain
            Dim f As frmKeHoachMonChiTietList = Open(main)
            ' The reply is Yes to a confirmation; Skip(1) drops the first message so the refusal
            ' that follows is checked.
            Assert.Equal({"Bạn phải chọn hệ, khoa, học kỳ, năm học để tạo kế hoạch lớp - môn học !"}, Messages(Sub() f.cmdAdd.PerformClick(), DialogResult.Yes).Skip(1))
            f.HeKhoaKhoaLop1.cmbID_he.SelectedValue = he
            f.HeKhoaKhoaLop1.cmbID_khoa.SelectedValue = khoa(0)
            ' With hệ and khoa chosen, the plan is built after the confirmation.
            Assert.Equal({"Bạn có chắc chắn muốn tạo kế hoạch môn hay không?", "Đã tạo xong kế hoạch lớp - môn học !"}, Messages(Sub() f.cmdAdd.PerformClick(), DialogResult.Yes))
            Dim cols() As String = {"Ten_lop", "Ky_hieu", "Loai_gio", "Top_thu", "So_tiet_ctdt"}
            Dim L0 As String = "L0" & Tag & "|M0" & Tag, L1 As String = "L1" & Tag & "|M0" & Tag
            ' M0's programme has 30 theory periods and 15 practice in 2 groups. Each class
            ' therefore gets one theory row (type 1, group 0, 30) and two practice rows (type 2,
            ' groups 1 and 2, 15 each).
            Assert.Equal({L0 & "|1|0|30", L0 & "|2|1|15", L0 & "|2|2|15", L1 & "|1|0|30", L1 & "|2|1|15", L1 & "|2|2|15"}, Rows(f, cols))
            ' Made again, it adds nothing.
            Messages(Sub() f.cmdAdd.PerformClick(), DialogResult.Yes)
            ' Running the create step again leaves the same six rows, with no duplicates.
            Assert.Equal(6, View(f).Count)

            ' Subjects added from the programme of the chosen major's classes.
            f.HeKhoaKhoaLop1.cmbKhoa_hoc.SelectedValue = 2023
            ' Intake and major narrow the picker to DT0's classes, so the subject picker offers
            ' DT0's subjects.
            f.HeKhoaKhoaLop1.cmbID_chuyen_nganh.SelectedValue = cn(0)
            Dim offered As String() = Nothing
            Dim seen As List(Of String) = Nothing
            ' The picker is modal and opens inside the Messages call, which collects the
            ' confirmation shown after it closes.
            WithDialog(Of frmKeHoachMonChiTietChonMon)(Sub(c)
                                                           Dim dv As DataView = CType(c.grdViewCTDTChiTiet.DataSource, DataView)
                                                           offered = dv.Cast(Of DataRowView).Select(Function(r) r("Ky_hieu").ToString).ToArray
                                                           dv.Cast(Of DataRowView).Single(Function(r) CInt(r("ID_mon")) = mon(1))("Chon") = True
                                                           c.cmdSave.PerformClick()
                                                       End Sub, Sub() seen = Messages(Sub() f.cmdThemMonHoc.PerformClick()))
            ' Both DT0 subjects are offered whatever their term. M2 is DT1's and is absent.
            Assert.Equal({"M0" & Tag, "M1" & Tag}, offered)
            Assert.Equal({"Đã thêm môn vào kế hoạch lớp - môn học !"}, seen)
            ' The ticked M1 is added to each class of the major as one theory row of 45, its
            ' programme total.
            Assert.Equal({L0 & "|1|0|30", L0 & "|2|1|15", L0 & "|2|2|15", "L0" & Tag & "|M1" & Tag & "|1|0|45",
                L1 & "|1|0|30", L1 & "|2|1|15", L1 & "|2|2|15", "L1" & Tag & "|M1" & Tag & "|1|0|45"}, Rows(f, cols))
        End Using
    End Sub

    <Fact>
    Public Sub SavesEditsWarnsOfClashesDeletesAndLocks()
        ' a is L0 M0, weeks 2 to 9, with gv0 and P0. b is L1 M1, weeks 5 to 12, with gv0. c is L2
        ' M2, weeks 1 to 10, with no lecturer or room. All are in shift 0.
        Dim a As Integer = Plan(0, 0, 1, 30, 3, 2, 9, gv(0), phong(0)), b As Integer = Plan(1, 1, 1, 45, 3, 5, 12, gv(0)), c As Integer = Plan(2, 2, 1, 30, 3, 1, 10)
        ' The column name is concatenated into the SQL, so it is given only as the fixed names in
        ' this test.
        Dim Get_ As Func(Of String, Integer, Object) = Function(col, k) DataAccess.ExecuteScalar("SELECT " & col & " FROM tkbKeHoachMon WHERE ID_kh_mon = @p0", k)
        Using main As New frmMain
            Dim f As frmKeHoachMonChiTietList = Open(main)
            Dim row As Func(Of Integer, DataRowView) = Function(k) View(f).Cast(Of DataRowView).Single(Function(r) CInt(r("ID_kh_mon")) = k)
            Assert.Equal({"Bạn phải chọn kế hoạch môn cần chỉnh sửa trước khi lưu!"}, Messages(Sub() f.cmdSave.PerformClick()))
            ' Only ticked rows are saved. a is ticked and edited, while c is edited but left
            ' unticked.
            row(a)("Chon") = True
            row(a)("So_tiet_tuan") = 4
            row(c)("So_tiet_tuan") = 5
            Assert.Equal({"Lưu kế hoạch thành công"}, Messages(Sub() f.cmdSave.PerformClick()))
            ' a stores 4 and c stays at 3.
            Assert.Equal({4, 3}, {CInt(Get_("So_tiet_tuan", a)), CInt(Get_("So_tiet_tuan", c))})

            ' The drop-down columns show names; a shift, lecturer and room chosen in a ticked row
            ' are saved and shown by name.
            Dim at As Func(Of Integer, Integer) = Function(k) View(f).Cast(Of DataRowView).ToList.IndexOf(row(k))
            ' FormattedValue gives what the combo columns display, so names are checked instead of
            ' IDs.
            Dim shown As Func(Of Integer, String()) = Function(k) {"Loai_gio", "Ca_hoc", "ID_cb", "ID_phong"}.Select(Function(col) f.grdViewKHMon.Rows(at(k)).Cells(col).FormattedValue.ToString).ToArray
            ' b starts as Loai_gio 1, shift 0 and lecturer gv0, with room 0 shown as not yet
            ' chosen.
            Assert.Equal({"Lý thuyết", "Sáng", "Giáo viên 0" & Tag, "Chưa xác định"}, shown(b))
            row(b)("Chon") = True
            ' ChooseInCell goes through the editing combo as a click would. Shift 2 later reads
            ' "Tối".
            ChooseInCell(f.grdViewKHMon, at(b), "Ca_hoc", 2)
            ChooseInCell(f.grdViewKHMon, at(b), "ID_cb", gv(1))
            ChooseInCell(f.grdViewKHMon, at(b), "ID_phong", phong(1))
            Assert.Equal({"Lưu kế hoạch thành công"}, Messages(Sub() f.cmdSave.PerformClick()))
            Assert.Equal({2, gv(1), phong(1)}, {CInt(Get_("Ca_hoc", b)), CInt(Get_("ID_cb", b)), CInt(Get_("ID_phong", b))})
            Assert.Equal({"Lý thuyết", "Tối", "Giáo viên 1" & Tag, "P1" & Tag}, shown(b))

            ' Editing a lecturer or room warns when it has the same shift in weeks that overlap
            ' these (a's 2-9 lie inside c's 1-10).
            Dim cell As DataGridViewCell = f.grdViewKHMon.Rows(View(f).Cast(Of DataRowView).ToList.IndexOf(row(c))).Cells("ID_cb")
            f.grdViewKHMon.CurrentCell = cell
            ' Take(1) checks only the first message the edit raises.
            Assert.Equal({"Giáo viện đã có được xếp kế hoạch ở lớp: L0" & Tag & "- Tên môn: Môn 0" & Tag}, Messages(Sub() cell.Value = gv(0)).Take(1))
            cell = f.grdViewKHMon.Rows(cell.RowIndex).Cells("ID_phong")
            f.grdViewKHMon.CurrentCell = cell
            Assert.Equal({"Phòng học đã có được xếp kế hoạch ở lớp: L0" & Tag & "- Tên môn: Môn 0" & Tag}, Messages(Sub() cell.Value = phong(0)).Take(1))

            ' Delete: a row in the timetable stays, also when it is current below the deleted one;
            ' its events are deleted on their own.
            DataAccess.ExecuteNonQuery("INSERT INTO tkbThoiKhoaBieu (ID_kh_tuan, Tuan_thu, ID_kh_mon, Buoi, ID_lop, ID_mon, Thu, Tu_tiet, So_tiet)" &
                " SELECT w.ID_kh_tuan, w.Tuan_thu, k.ID_kh_mon, 0, k.ID_lop, k.ID_mon, 0, 1, 3 FROM tkbKeHoachMon k JOIN tkbKeHoachTuan w ON w.ID_kh = k.ID_kh AND w.Tuan_thu = 1 WHERE k.ID_kh_mon = @p0", b)
            ' Faculty K0 hides c, so only a and b are on screen when deleting. The insert above
            ' gave b one week-1 timetable event.
            f.HeKhoaKhoaLop1.cmbID_khoa.SelectedValue = khoa(0)
            row(a)("Chon") = True
            row(b)("Chon") = True
            ' The current cell is placed on b, the row below the deleted a, to cover the current
            ' row shifting as a goes.
            f.grdViewKHMon.CurrentCell = f.grdViewKHMon.Rows(at(b)).Cells("Chon")
            ' Yes confirms the delete. a goes, and b is refused by name because it has a timetable
            ' event.
            Assert.Equal({"Bạn có chắc chắn muốn xóa kế hoạch môn hay không?", "Các kế hoạch môn: L1" & Tag & " - Môn 1" & Tag & " đã xếp TKB nên không thể xóa, vui lòng xóa TKB trước khi xóa kế hoạch môn!"},
                Messages(Sub() f.cmdDelete_KeHoach.PerformClick(), DialogResult.Yes))
            Assert.Null(Get_("ID_kh_mon", a))
            Assert.Equal({"L1" & Tag}, Rows(f, "Ten_lop"))
            ' Deleting a writes exactly one log entry naming its class.
            Assert.Equal(1, CInt(DataAccess.ExecuteScalar("SELECT count(*) FROM htNhatKy WHERE Noi_dung LIKE @p0", "%L0" & Tag & "%")))
            ' The timetable is removed by its own button for the ticked b, again confirmed with
            ' Yes.
            Assert.Equal({"Bạn có chắc chắn muốn xóa TKB của môn hay không?", "Xóa TKB thành công!"}, Messages(Sub() f.cmdDelete_SK_KeHoach.PerformClick(), DialogResult.Yes))
            Assert.Equal(0, CInt(DataAccess.ExecuteScalar("SELECT count(*) FROM tkbThoiKhoaBieu WHERE ID_kh_mon = @p0", b)))

            ' A locked row is not saved; unlocked, it is.
            row(b)("Chon") = True
            ' Locking applies to the ticked row and sets Locked_kh in the database.
            Assert.Equal({"Khóa dữ liệu thành công!"}, Messages(Sub() f.cmdKhoaKeHoach.PerformClick()))
            Assert.True(CBool(Get_("Locked_kh", b)))
            row(b)("Chon") = True
            row(b)("So_tiet_tuan") = 6
            ' The messages are ignored; what matters is that the locked row keeps 3 in the
            ' database.
            Messages(Sub() f.cmdSave.PerformClick())
            Assert.Equal(3, CInt(Get_("So_tiet_tuan", b)))
            ' After a lock, the unlock button is enabled.
            Assert.True(f.cmdMoKhoaKeHoach.Enabled)
            row(b)("Chon") = True
            Assert.Equal({"Mở khóa dữ liệu thành công!"}, Messages(Sub() f.cmdMoKhoaKeHoach.PerformClick()))
            Assert.False(CBool(Get_("Locked_kh", b)))
        End Using

        ' CDKTVDHT checks lecturer and room clashes before saving; No keeps the plan as it was.
        Param("Don_vi_su_dung", "CDKTVDHT")
        ' Param writes the shared htThamSoHeThong table, so Finally clears the setting even when
        ' an assertion fails.
        Try
            Using main As New frmMain
                Dim f As frmKeHoachMonChiTietList = Open(main)
                Dim r As DataRowView = View(f).Cast(Of DataRowView).Single(Function(x) CInt(x("ID_kh_mon")) = c)
                r("Chon") = True
                r("ID_cb") = gv(0)
                ' a was deleted and b now has gv1 in shift 2, so giving c gv0 raises no clash
                ' question and the save goes through.
                Assert.Equal({"Lưu kế hoạch thành công"}, Messages(Sub() f.cmdSave.PerformClick(), DialogResult.No))
                Assert.Equal(gv(0), CInt(Get_("ID_cb", c)))
                ' This new L0 row has gv0, shift 0 and weeks 1 to 10, so it collides with c's.
                Plan(0, 0, 1, 30, 3, 1, 10, gv(0))
                ' The term is flipped and back to reload the grid with the new row.
                Messages(Sub() f.cmbHoc_ky.SelectedIndex = 1)
                Messages(Sub() f.cmbHoc_ky.SelectedIndex = 0)
                r = View(f).Cast(Of DataRowView).Single(Function(x) CInt(x("ID_kh_mon")) = c)
                r("Chon") = True
                r("So_tiet_tuan") = 7
                ' The clash question names the other row's lecturer, subject and class. Answering
                ' No leaves c's stored value at 3.
                Assert.Equal({"Trùng kế hoạch giáo viên: Giáo viên 0" & Tag & " - Tên môn:Môn 0" & Tag & " - Tên lớp: L0" & Tag & " trùng kế hoạch! bạn có muốn tiếp tục lưu hay không?"},
                    Messages(Sub() f.cmdSave.PerformClick(), DialogResult.No))
                Assert.Equal(3, CInt(Get_("So_tiet_tuan", c)))
            End Using
        Finally
            Param("Don_vi_su_dung", "")
        End Try
    End Sub

    Private Function Row(ByVal f As frmKeHoachMonChiTietList, ByVal ID_kh_mon As Integer) As DataRowView
        ' Single fails if the ID is missing from the current view, for example because it was
        ' filtered out.
        Return View(f).Cast(Of DataRowView).Single(Function(r) CInt(r("ID_kh_mon")) = ID_kh_mon)
    End Function

    <Fact>
    Public Sub MergesClassesListsAndDeletesTheMerge()
        ' a and b share subject M0 on L0 and L1. c is L1's M1.
        Dim a As Integer = Plan(0, 0, 1, 30, 3, 1, 10), b As Integer = Plan(1, 0, 1, 30, 3, 1, 10), c As Integer = Plan(1, 1, 1, 30, 3, 1, 10)
        ' The first class's name holds the second's whole.
        DataAccess.ExecuteNonQuery("UPDATE svLop SET Ten_lop = @p0 WHERE ID_lop = @p1", "AL1" & Tag, lop(0))
        Using main As New frmMain
            Dim f As frmKeHoachMonChiTietList = Open(main)
            Dim seen As List(Of String) = Nothing
            Row(f, a)("Chon") = True
            Row(f, c)("Chon") = True
            ' Merging rows of different subjects is refused. The dialog stays open and is closed
            ' by hand.
            WithDialog(Of frmTKB_GhepLop)(Sub(d)
                                              seen = Messages(Sub() d.cmdSave.PerformClick())
                                              d.cmdClose.PerformClick()
                                          End Sub, Sub() f.cmdGopLop.PerformClick())
            Assert.Equal({"Bạn phải chọn cùng môn học để ghép lớp!"}, seen)
            Row(f, a)("Chon") = True
            Row(f, b)("Chon") = True
            ' No close is needed here. If the dialog stayed open after a successful save, the
            ' modal menu click would not return.
            WithDialog(Of frmTKB_GhepLop)(Sub(d) seen = Messages(Sub() d.cmdSave.PerformClick()), Sub() f.cmdGopLop.PerformClick())
            Assert.Equal({"Đã tạo lớp ghép thành công !"}, seen)
            ' The merge name joins the class names with ";" and then adds the subject code in
            ' parentheses.
            Dim name As String = "AL1" & Tag & ";L1" & Tag & "(M0" & Tag & ")"
            Assert.Equal({name, name, ""}, {a, b, c}.Select(Function(k) Row(f, k)("Ten_lop_gep").ToString))

            ' The merge list opens modeless, so it is found through OpenForms and disposed by the
            ' Using.
            f.cmdGopLopList.PerformClick()
            Using list As frmLopGepList = Application.OpenForms.OfType(Of frmLopGepList).Single
                Dim dv As DataView = CType(list.grdViewLopGep.DataSource, DataView)
                Dim mine As DataRowView = dv.Cast(Of DataRowView).Single(Function(r) r("Ten_lop_gep").ToString = name)
                ' The merge holds 2 classes and 30 + 30 = 60 students.
                Assert.Equal({2, 60}, {CInt(mine("So_lop_ghep")), CInt(mine("So_sv"))})
                mine("Chon") = True
                Assert.Equal({"Chắc chắn bạn muốn xóa lớp gép này không, khi xóa sự kiện đã xếp TKB cũng bị xóa cùng?", "Đã xóa lớp gép thành công !"},
                    Messages(Sub() list.cmdDelete.PerformClick(), DialogResult.Yes))
                Assert.DoesNotContain(name, CType(list.grdViewLopGep.DataSource, DataView).Cast(Of DataRowView).Select(Function(r) r("Ten_lop_gep").ToString))
            End Using
            ' Deleting the merge resets ID_lop_gep on both rows.
            Assert.Equal(0, CInt(DataAccess.ExecuteScalar("SELECT count(*) FROM tkbKeHoachMon WHERE ID_lop_gep > 0 AND ID_kh_mon IN (@p0, @p1)", a, b)))
        End Using
    End Sub

    <Fact>
    Public Sub AddsGroupsAndStagesSplitsSessionsAndSetsTheShift()
        ' a is L0's practice row at 8 periods a week. b is L1's theory row at 7 a week over weeks
        ' 1 to 15.
        Dim a As Integer = Plan(0, 0, 2, 30, 8, 1, 10), b As Integer = Plan(1, 1, 1, 45, 7, 1, 15)
        Using main As New frmMain
            Dim f As frmKeHoachMonChiTietList = Open(main)
            Row(f, a)("Chon") = True
            ' Splitting groups turns a into two practice rows, groups 0 and 1.
            Assert.Equal({"Tách nhóm thực hành thành công"}, Messages(Sub() f.cmdTachLopThucHanh.PerformClick()))
            Row(f, b)("Chon") = True
            ' Splitting stages turns b into stages 1 and 2.
            Assert.Equal({"Tách giao đoạn thành công"}, Messages(Sub() f.cmdTachGiaiDoan.PerformClick()))
            Assert.Equal({"L0" & Tag & "|2|0|0", "L0" & Tag & "|2|1|0", "L1" & Tag & "|1|0|1", "L1" & Tag & "|1|0|2"}, Rows(f, "Ten_lop", "Loai_gio", "Top_thu", "Giai_doan"))
            Assert.Empty(Messages(Sub() f.cmdChiaCapTiet.PerformClick()))
            ' The weekly periods are split into blocks of 3 with the rest last: 8 gives 3-3-2 and
            ' 7 gives 3-3-1.
            Assert.Equal({"3-3-2", "3-3-2", "3-3-1", "3-3-1"}, Rows(f, "Chia_cap_tiet"))
        End Using
        ' CDCNQP sets the shift of every row shown, a shift filter on.
        Param("Don_vi_su_dung", "CDCNQP")
        ' The setting is cleared in Finally because the parameter table is shared.
        Try
            Using main As New frmMain
                Dim f As frmKeHoachMonChiTietList = Open(main)
                Assert.True(f.cmdCapNhatCaHoc.Available)
                ' Shift filter index 1 shows all four rows, each still in shift 0.
                f.cmbCa_hoc.SelectedIndex = 1
                Assert.Equal(4, View(f).Count)
                f.cmbCa_hoc_cap_nhat.SelectedIndex = 2
                ' Index 2 of the update combo stores Ca_hoc 1 in every row shown.
                Assert.Empty(Messages(Sub() f.cmdCapNhatCaHoc.PerformClick()))
                f.cmbCa_hoc.SelectedIndex = 0
                Assert.Equal({"1", "1", "1", "1"}, Rows(f, "Ca_hoc"))
            End Using
        Finally
            Param("Don_vi_su_dung", "")
        End Try
    End Sub

    <Fact>
    Public Sub AssignsLecturersAndRoomsAutomatically()
        ' There are three theory M0 rows, one per class, and L2's practice M1 row, which stays
        ' unticked.
        Dim k() As Integer = {Plan(0, 0, 1, 30, 3, 1, 10), Plan(1, 0, 1, 30, 3, 1, 10), Plan(2, 0, 1, 30, 3, 1, 10), Plan(2, 1, 2, 30, 3, 1, 10)}
        Using main As New frmMain
            Dim f As frmKeHoachMonChiTietList = Open(main)
            For i As Integer = 0 To 2
                Row(f, k(i))("Chon") = True
            Next
            ' Only the three ticked rows get a lecturer.
            Assert.Empty(Messages(Sub() f.cmdXepKeHoachGiaoVien.PerformClick()))
            ' The least loaded lecturer takes each row (a tie goes to the last).
            Assert.Equal({gv(1), gv(0), gv(1), 0}, k.Select(Function(x) CInt(Row(f, x)("ID_cb"))))
            ' Theory rooms go to the theory rows without one, the least used first, also when
            ' only the rows without a room are shown.
            f.chkChua_phan_phong.Checked = True
            ' Room assignment runs with the no-room filter on; the filter is then cleared so all
            ' four rows are read.
            Assert.Empty(Messages(Sub() f.cmdXepKeHoachPhongHoc.PerformClick()))
            f.chkChua_phan_phong.Checked = False
            Dim rooms() As Integer = k.Select(Function(x) CInt(Row(f, x)("ID_phong"))).ToArray
            Assert.True(rooms.Take(3).All(Function(p) p > 0))
            ' The number of distinct rooms is three, or fewer when the whole database holds fewer
            ' than three theory rooms.
            Assert.Equal(Math.Min(3, CInt(DataAccess.ExecuteScalar("SELECT count(*) FROM tkbPhongHoc WHERE Loai_phong = 1"))), rooms.Take(3).Distinct.Count)
            ' The unticked practice row gets no room.
            Assert.Equal(0, rooms(3))
        End Using
    End Sub

    <Fact>
    Public Sub CopiesAClassPlanToAnotherClass()
        ' L0 has M0 theory and M1 practice. L1 already has M0.
        Dim a As Integer = Plan(0, 0, 1, 30, 3, 1, 10), b As Integer = Plan(0, 1, 2, 15, 2, 1, 8)
        Plan(1, 0, 1, 30, 3, 1, 10)
        Using main As New frmMain
            Dim f As frmKeHoachMonChiTietList = Open(main)
            ' The picker is narrowed to major CN0, so L0 and L1 are the classes involved.
            f.HeKhoaKhoaLop1.cmbID_he.SelectedValue = he
            f.HeKhoaKhoaLop1.cmbID_khoa.SelectedValue = khoa(0)
            f.HeKhoaKhoaLop1.cmbKhoa_hoc.SelectedValue = 2023
            f.HeKhoaKhoaLop1.cmbID_chuyen_nganh.SelectedValue = cn(0)
            ' Making L0's row current sets the copy dialog's source class, as its first check
            ' shows.
            f.grdViewKHMon.CurrentCell = f.grdViewKHMon.Rows(0).Cells("Ten_lop")
            Dim seen As List(Of String) = Nothing
            WithDialog(Of frmKeHoachMonChiTietCopy)(Sub(d)
                                                        Assert.Equal(lop(0), CInt(d.cmbID_lop1.SelectedValue))
                                                        ' L1 is ticked as the copy target.
                                                        CType(d.dg.DataSource, DataView).Cast(Of DataRowView).Single(Function(r) CInt(r("ID_lop")) = lop(1))("Chon") = True
                                                        d.cmdCopy.PerformClick()
                                                    End Sub, Sub() seen = Messages(Sub() f.cmdSaoChepKeHoach.PerformClick(), DialogResult.Yes))
            Assert.Equal({"Bạn có chắc chắn muốn sao chép kế hoạch lớp hay không?", "Đã sao chép xong kế hoạch giữa 2 lớp"}, seen)
            ' L1 gains M1 with its practice type, and its existing M0 is not duplicated.
            Assert.Equal({"L0" & Tag & "|Môn 0" & Tag & "|1", "L0" & Tag & "|Môn 1" & Tag & "|2", "L1" & Tag & "|Môn 0" & Tag & "|1", "L1" & Tag & "|Môn 1" & Tag & "|2"},
                Rows(f, "Ten_lop", "Ten_mon", "Loai_gio"))
        End Using
    End Sub

    ''' <summary>The overall plan's rows of this test: class, weeks 4, 5 and 9.</summary>
    Private Function Weeks(ByVal fg As C1.Win.C1FlexGrid.C1FlexGrid) As String()
        ' The week columns are named "T." plus the week number. Only rows of this test's classes
        ' are kept.
        Return CType(fg.DataSource, DataView).Cast(Of DataRowView).Where(Function(r) r("Ten_lop").ToString.EndsWith(Tag)).
            Select(Function(r) String.Join("|", {r("Ten_lop"), r("T.4"), r("T.5"), r("T.9")})).ToArray
    End Function

    <Fact>
    Public Sub ShowTheWorkloadAndTheOverallPlanByClassLecturerAndRoom()
        ' L0 runs weeks 1 to 10 at 3 a week, and L1 weeks 4 to 8 at 2, both with gv0 and P0.
        Plan(0, 0, 1, 30, 3, 1, 10, gv(0), phong(0))
        Plan(1, 1, 1, 30, 2, 4, 8, gv(0), phong(0))
        Using main As New frmMain
            Dim f As frmKeHoachMonChiTietList = Open(main)
            ' Column 1 is the row's name, followed by weeks 4 and 9 and the total.
            Dim load As Func(Of frmKeHoachMonSucCang, String()) = Function(d) CType(d.grdView.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", {r(1), r("T.4"), r("T.9"), r("Tong")})).ToArray
            Dim seen As String() = Nothing
            WithDialog(Of frmKeHoachMonSucCangLop)(Sub(d)
                                                       seen = load(d)
                                                       d.Close()
                                                   End Sub, Sub() f.mnuXemSucCangTheoLop.PerformClick())
            ' L0 has 3, 3 and 30. L1 has 2 in week 4, nothing in week 9 since it ends at week 8,
            ' and 2 × 5 = 10.
            Assert.Equal({"L0" & Tag & "|3|3|30", "L1" & Tag & "|2||10"}, seen)
            WithDialog(Of frmKeHoachMonSucCangGiaoVien)(Sub(d)
                                                            seen = load(d)
                                                            d.Close()
                                                        End Sub, Sub() f.mnuXemSucCangTheoGiaoVien.PerformClick())
            ' The lecturer carries both rows: 3 + 2 = 5 in week 4, 3 in week 9, and 30 + 10 = 40
            ' in all.
            Assert.Equal({"Giáo viên 0" & Tag & "|5|3|40"}, seen)
            WithDialog(Of frmKeHoachMonSucCangPhongHoc)(Sub(d)
                                                            seen = load(d)
                                                            d.Close()
                                                        End Sub, Sub() f.mnuXemSucCangTheoPhongHoc.PerformClick())
            ' The room totals equal the lecturer's because both rows share P0.
            Assert.Equal({"P0" & Tag & "|5|3|40"}, seen)

            ' The overall plans: a row per class × subject (lecturer, room), a column per week with
            ' its periods, the class's break week (T…) shown by its symbol.
            Dim expected() As String = {"L0" & Tag & "|3|T" & Tag.Substring(0, 4) & "|3", "L1" & Tag & "|2|T" & Tag.Substring(0, 4) & "|"}
            ' Week 5 shows the break symbol in place of periods, and L1's week 9 is empty.
            WithDialog(Of frmKeHoachTongTheMonTheoLop)(Sub(d)
                                                           seen = Weeks(d.fg)
                                                           d.Close()
                                                       End Sub, Sub() f.cmdKeHoachTongTheMonTheoLop.PerformClick())
            Assert.Equal(expected, seen)
            ' By lecturer: it opens with no faculty or lecturer chosen, so every lecturer's rows.
            Dim chosen() As Integer = Nothing
            WithDialog(Of frmKeHoachTongTheMonTheoGiaoVien)(Sub(d)
                                                                chosen = {d.cmbKhoa.SelectedIndex, d.cmbID_cb.SelectedIndex}
                                                                seen = Weeks(d.fg)
                                                                d.Close()
                                                            End Sub, Sub() f.cmdKeHoachTongTheMonTheoGV.PerformClick())
            ' Index −1 in both combos means no faculty or lecturer is chosen.
            Assert.Equal({-1, -1}, chosen)
            Assert.Equal(expected, seen)
            ' Its export: the room view's title, then the shown header rows (not the hidden row of field names).
            Dim xlsx As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid.ToString & ".xlsx")
            WithDialog(Of frmKeHoachTongTheMonTheoPhongHoc)(Sub(d)
                                                                seen = Weeks(d.fg)
                                                                SaveAs(xlsx, Sub() d.cmdExcel.PerformClick())
                                                                d.Close()
                                                            End Sub, Sub() f.cmdKeHoachTongTheMonPhongHoc.PerformClick())
            Assert.Equal(expected, seen)
            Using fs As New IO.FileStream(xlsx, IO.FileMode.Open)
                Dim sheet As NPOI.SS.UserModel.ISheet = NPOI.SS.UserModel.WorkbookFactory.Create(fs).GetSheetAt(0)
                ' The export's first cell holds the room view's title.
                Assert.StartsWith("KẾ HOẠCH HỌC TẬP TỔNG THỂ THEO PHÒNG HỌC", sheet.GetRow(0).GetCell(0).StringCellValue)
                ' Row 2 holds the shown headers, so the hidden "T.1" field-name row is not
                ' exported.
                Assert.DoesNotContain("T.1", sheet.GetRow(2).Cells.Select(Function(c) c.ToString))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub PrintsTheTermPlanFourWays()
        ' DT0's M0 gets 30 theory and 15 practice periods in one group, in programme term 3.
        Curriculum(0, 0, 3, 30, 15, 1)
        Plan(0, 0, 1, 30, 3, 1, 10)
        Plan(1, 0, 1, 30, 3, 1, 10)
        ' This is L0's practice row of 15 periods, beside the two theory rows.
        Plan(0, 0, 2, 15, 3, 1, 5)
        Using main As New frmMain
            Dim f As frmKeHoachMonChiTietList = Open(main)
            ' 1: per subject and major, theory periods plus practice, classes, their product.
            Dim cn0 As String = "CN0" & Tag
            ' In_bao_cao returns the rows handed to the report viewer. Its columns are prefixed
            ' with the major's code.
            Dim m0 As DataRowView = In_bao_cao(AddressOf f.cmdKeHoachMonTrongKy.PerformClick).Cast(Of DataRowView).Single(Function(r) CInt(r("ID_mon")) = mon(0))
            ' The numbers match the plan rows: 30 + 30 + 15 = 75 periods, 2 classes, and 75 × 2 =
            ' 150.
            Assert.Equal({75, 2, 150}, {CInt(m0(cn0 & "_So_tiet")), CInt(m0(cn0 & "_So_lop")), CInt(m0(cn0 & "_tong_So_tiet"))})
            f.txtTen_lop.Text = "L1" & Tag
            m0 = In_bao_cao(AddressOf f.cmdKeHoachMonTrongKy.PerformClick).Cast(Of DataRowView).Single(Function(r) CInt(r("ID_mon")) = mon(0))
            ' The class-name filter leaves L1's one theory row, giving 30, 1 and 30.
            Assert.Equal({30, 1, 30}, {CInt(m0(cn0 & "_So_tiet")), CInt(m0(cn0 & "_So_lop")), CInt(m0(cn0 & "_tong_So_tiet"))})
            f.txtTen_lop.Text = ""
            ' 2: the rows on screen by department.
            Assert.Equal(3, In_bao_cao(AddressOf f.cmdPrintTheoBoMon.PerformClick).Count)
            ' 3: the chosen class's plan; 4: its programme against its plan.
            f.HeKhoaKhoaLop1.cmbID_lop.SelectedValue = lop(0)
            ' L0 has two M0 rows, theory and practice.
            Assert.Equal({"Môn 0" & Tag, "Môn 0" & Tag}, In_bao_cao(AddressOf f.cmdPrintKH_giangday.PerformClick).Cast(Of DataRowView).Select(Function(r) r("Ten_mon").ToString))
            Dim s As DataRowView = In_bao_cao(AddressOf f.cmdThongKeMoLop.PerformClick).Cast(Of DataRowView).Single
            ' The comparison shows 45 planned periods (30 + 15) and 2 opened rows.
            Assert.Equal({"L0" & Tag, "45", "2"}, {s("Ten_lop").ToString, s("So_tiet_ke_hoach").ToString, s("So_lop_mo").ToString})
        End Using
    End Sub

    <Fact>
    Public Sub ExportsThePlanToExcelAndImportsItBack()
        ' a has gv1 and P1. b is L1's practice row at 2 a week, weeks 2 to 9, with neither
        ' lecturer nor room.
        Dim a As Integer = Plan(0, 0, 1, 30, 3, 1, 10, gv(1), phong(1)), b As Integer = Plan(1, 1, 2, 15, 2, 2, 9)
        Dim xlsx As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid.ToString & ".xlsx")
        Using main As New frmMain
            Dim f As frmKeHoachMonChiTietList = Open(main)
            Assert.Empty(Messages(Sub() SaveAs(xlsx, Sub() f.cmdExcel.PerformClick())))
            ' The stored rows are changed after the export, so the import must bring the exported
            ' values back.
            DataAccess.ExecuteNonQuery("UPDATE tkbKeHoachMon SET So_tiet_tuan = 9, Tu_tuan = 4, ID_cb = 0, ID_phong = 0 WHERE ID_kh_mon IN (@p0, @p1)", a, b)
            ' The term is flipped to reload the grid from the changed database.
            Messages(Sub() f.cmbHoc_ky.SelectedIndex = 1)
            Messages(Sub() f.cmbHoc_ky.SelectedIndex = 0)
            Dim seen As List(Of String) = Nothing
            WithDialog(Of frmImportKeHoachTu_Excel)(Sub(d)
                                                        d.txtFile.Text = xlsx
                                                        seen = Messages(Sub() d.cmdImport.PerformClick())
                                                    End Sub, Sub() f.cmbImport.PerformClick())
            Assert.Equal({"Đã nhập 2 kế hoạch môn học kỳ 1 năm học " & Nam_hoc & " từ Excel!"}, seen)
            ' Both rows again hold their exported week values, lecturer and room.
            Assert.Equal({"3|1|" & gv(1) & "|" & phong(1), "2|2|0|0"}, Rows(f, "So_tiet_tuan", "Tu_tuan", "ID_cb", "ID_phong"))
        End Using
    End Sub

    <Fact>
    Public Sub SavesTopicSessionsAndExamRoomsOfThePlanRow()
        Dim a As Integer = Plan(0, 0, 1, 30, 3, 1, 10), b As Integer = Plan(1, 0, 1, 30, 3, 1, 10)
        Using main As New frmMain
            Dim f As frmKeHoachMonChiTietList = Open(main)
            ' choose makes a row current, and the topic and exam-room grids follow the current
            ' row.
            Dim choose As Action(Of Integer) = Sub(k) f.grdViewKHMon.CurrentCell = f.grdViewKHMon.Rows(View(f).Cast(Of DataRowView).ToList.IndexOf(Row(f, k))).Cells("Ten_lop")
            choose(a)
            Dim topics As DataView = CType(f.grdViewKHMonChuyenDe.DataSource, DataView)
            For Each grid As DataGridView In {f.grdViewKHMonChuyenDe, f.grdViewKHThiPhong}
                ' GetChildAtPoint returns the top control at a grid's corner, proving neither grid
                ' is covered by another control.
                Assert.Same(grid, f.GetChildAtPoint(New Drawing.Point(grid.Left + 5, grid.Top + 5)))
            Next
            Assert.Equal(0, topics.Count)
            Dim t As DataRow = topics.Table.NewRow
            t("ID_kh_mon") = a
            t("Ten_chuyen_de") = "Chuyên đề 1"
            t("So_tiet") = 5
            t("Ca_hoc") = 1
            t("Thu_hoc") = "Thứ 3"
            ' The topic is added to the bound table, and saving writes it.
            topics.Table.Rows.Add(t)
            Assert.Equal({"Bạn đã cập nhật chuyên đề thành công !"}, Messages(Sub() f.cmdLuuChuyenDe.PerformClick()))
            ' The values follow the table's column order: ID_kh_mon, ID_phong, Ghi_chu.
            CType(f.grdViewKHThiPhong.DataSource, DataView).Table.Rows.Add(a, phong(0), "Phòng thi 1")
            Assert.Equal({"Bạn đã cập nhật phòng thi thành công !"}, Messages(Sub() f.cmdSaveKHThi.PerformClick()))

            ' Shown again for the row; a second row's exam in the same room at the same time is
            ' a clash once the room holds two.
            choose(b)
            Assert.Equal(0, CType(f.grdViewKHMonChuyenDe.DataSource, DataView).Count)
            ' b's exam row is put in the same room as a's.
            CType(f.grdViewKHThiPhong.DataSource, DataView).Table.Rows.Add(b, phong(0), "")
            Messages(Sub() f.cmdSaveKHThi.PerformClick())
            ' The first save's messages are ignored. The second is checked and must report the
            ' room clash, trimmed of padding.
            Assert.Equal({"Trùng phòng thi P0" & Tag}, Messages(Sub() f.cmdSaveKHThi.PerformClick()).Select(Function(m) m.Trim))
            choose(a)
            ' Returning to a reloads its saved topic from the database.
            Assert.Equal({"Chuyên đề 1|5|1|Thứ 3"}, CType(f.grdViewKHMonChuyenDe.DataSource, DataView).Cast(Of DataRowView).Select(Function(r) String.Join("|", {r("Ten_chuyen_de"), r("So_tiet"), r("Ca_hoc"), r("Thu_hoc")})))
            Assert.Equal({"Phòng thi 1"}, CType(f.grdViewKHThiPhong.DataSource, DataView).Cast(Of DataRowView).Select(Function(r) r("Ghi_chu").ToString))

            ' A topic's shift and lecturer and an exam room chosen in their cells are saved.
            ChooseInCell(f.grdViewKHMonChuyenDe, 0, "Ca_hoc", 2)
            ' The topic's lecturer is chosen through its combo, like its shift above.
            ChooseInCell(f.grdViewKHMonChuyenDe, 0, "ID_cb", gv(1))
            Assert.Equal({"Bạn đã cập nhật chuyên đề thành công !"}, Messages(Sub() f.cmdLuuChuyenDe.PerformClick()))
            ChooseInCell(f.grdViewKHThiPhong, 0, "ID_phong", phong(1))
            Assert.Equal({"Bạn đã cập nhật phòng thi thành công !"}, Messages(Sub() f.cmdSaveKHThi.PerformClick()))
            ' The join shows the stored shift and lecturer of a's topic together with its exam
            ' room.
            Assert.Equal("2|" & gv(1) & "|" & phong(1), String.Join("|", DataAccess.GetDataTable("SELECT c.Ca_hoc, c.ID_cb, t.ID_phong FROM tkbKeHoachMonChuyenDe c" &
                " JOIN tkbKeHoachMonThiPhong t ON t.ID_kh_mon = c.ID_kh_mon WHERE c.ID_kh_mon = @p0", a).Rows(0).ItemArray))
        End Using
    End Sub

    <Fact>
    Public Sub ShowsTheTermPlanPerRoom()
        Plan(0, 0, 1, 30, 3, 1, 10, gv(0), phong(1))
        ' L1's row has room P0 and no lecturer, over weeks 2 to 8.
        Plan(1, 1, 1, 30, 3, 2, 8, 0, phong(0))
        ' L2's row has no room and does not appear in the per-room view.
        Plan(2, 2, 1, 30, 3, 1, 10)
        Param("Don_vi_su_dung", "CDCNQP")
        Try
            Using main As New frmMain
                Dim f As frmKeHoachMonChiTietList = Open(main)
                Dim seen As String() = Nothing
                WithDialog(Of frmThoiKhoaBieuPhongHocHocKy)(Sub(d)
                                                                seen = CType(d.grdView.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", {r(0), r(1), r(2), r(4)})).ToArray
                                                                d.Close()
                                                            End Sub, Sub() f.cmdXemKeHoachPhongHoc.PerformClick())
                ' There is one row per room in room order, with first and last week and the class.
                ' P0 has L1 over weeks 2 to 8, and P1 has L0 over weeks 1 to 10.
                Assert.Equal({"P0" & Tag & "|2|8|L1" & Tag, "P1" & Tag & "|1|10|L0" & Tag}, seen)
            End Using
        Finally
            Param("Don_vi_su_dung", "")
        End Try
    End Sub

    <Fact>
    Public Sub GarlariaWorksOutTheEndDateAndWeeksFromTheStartDate()
        ' Weeks 0 to 0 leave the weeks to be computed from the start date.
        Dim a As Integer = Plan(0, 0, 1, 30, 3, 0, 0), b As Integer = Plan(1, 1, 1, 20, 3, 0, 0)
        Param("Don_vi_su_dung", "GARLARIA")
        Param("Tu_ngay_khong_sinh_tu_dong_theo_tuan", "1")
        ' The culture is saved so Finally can restore it.
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ApplyShortDate()
        ' A start date entered in a ticked row's Tu_ngay works out its end date and weeks.
        Dim Den As Func(Of frmKeHoachMonChiTietList, Integer, String()) =
            Function(f, k)
                ' Only a ticked row is recalculated. Its start date is set on the bound row first.
                Dim r As DataRowView = Row(f, k)
                r("Chon") = True
                r("Tu_ngay") = New Date(2024, 9, 2)
                Dim i As Integer = View(f).Cast(Of DataRowView).ToList.IndexOf(r)
                ' This checks that index 21 is Tu_ngay, since the cells are read by index below.
                Assert.Equal("Tu_ngay", f.grdViewKHMon.Columns(21).Name)
                f.grdViewKHMon.CurrentCell = f.grdViewKHMon.Rows(i).Cells(21)
                f.grdViewKHMon.BeginEdit(True)
                ' Leaving the Tu_ngay cell triggers the calculation, which must not raise any
                ' message.
                Assert.Empty(Messages(Sub() f.grdViewKHMon.CurrentCell = f.grdViewKHMon.Rows(i).Cells(2)))
                ' The grid's cells show the same end date and weeks before the edit is ended.
                Dim cells As DataGridViewCellCollection = f.grdViewKHMon.Rows(i).Cells
                ' Cells 22, 19 and 20 are Den_ngay, Tu_tuan and Den_tuan. They are read while the
                ' edit is still open.
                Dim shown() As String = {CDate(cells(22).Value).ToString("dd/MM/yyyy"), cells(19).Value.ToString, cells(20).Value.ToString}
                f.grdViewKHMon.EndEdit()
                ' The bound row must hold the same values once the edit is ended.
                Assert.Equal(shown, {CDate(r("Den_ngay")).ToString("dd/MM/yyyy"), r("Tu_tuan").ToString, r("Den_tuan").ToString})
                Return shown
            End Function
        Try
            ' Under the default settings, 30 periods at 5 a day take the six days from 2 Sep to 7
            ' Sep, all in week 1.
            Using main As New frmMain
                ' 30 periods from Monday 2/9 at 5 a day, Monday to Saturday: six days, in week 1.
                Assert.Equal({"07/09/2024", "1", "1"}, Den(Open(main), a))
            End Using
            ' Monday to Friday at 4 a day with Wednesday 4/9 off: 30 periods run over the weekend
            ' to Thursday 12/9; 20 end on Saturday 7/9, which moves to Monday 9/9.
            Param("Thu_ket_thuc", "6")
            ' There are now 4 periods a day and a default of 20 a week, with Friday as the last
            ' teaching day.
            Param("So_tiet_xep_tkb_mot_ngay", "4")
            Param("So_tiet_tuan_mac_dinh", "20")
            ' Wednesday 4 Sep is entered as a day off in this year plan.
            DataAccess.ExecuteNonQuery("INSERT INTO tkbSkKhacTruong (ID_kh, Ngay_nghi) VALUES (@p0, @p1)", ID_kh, New Date(2024, 9, 4))
            Using main As New frmMain
                Dim f As frmKeHoachMonChiTietList = Open(main)
                ' Teaching on 2, 3, 5 and 6 Sep gives 16 periods; 9, 10, 11 and 12 Sep add 16 more
                ' and pass 30 on the 12th. That date is in week 2 (9 to 15 Sep), so Den_tuan is 2.
                Assert.Equal({"12/09/2024", "1", "2"}, Den(f, a))
                Assert.Equal({"09/09/2024", "1", "2"}, Den(f, b))
            End Using
        Finally
            ' The culture and every changed setting are reset, since the thread and parameter
            ' table are shared with later tests.
            Threading.Thread.CurrentThread.CurrentCulture = culture
            Globalization.CultureInfo.DefaultThreadCurrentCulture = Nothing
            Param("Don_vi_su_dung", "")
            Param("Tu_ngay_khong_sinh_tu_dong_theo_tuan", "0")
            Param("Thu_ket_thuc", "7")
            Param("So_tiet_xep_tkb_mot_ngay", "5")
            Param("So_tiet_tuan_mac_dinh", "5")
        End Try
    End Sub
End Class
