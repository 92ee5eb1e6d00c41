Imports System.Reflection
Imports C1.Win.C1FlexGrid
Imports GarviLin.DAL

''' <summary>The weekly timetable frmThoiKhoaBieuMain from the main menu, on a year plan
''' with three weeks and a term plan of six classes, ten subjects, five lecturers and four rooms.</summary>
<Collection("db")>
Public Class TimetableTests
    ''' <summary>
    ''' The tag ends every name made here, so lookups by name find this run's rows and not those of
    ''' earlier runs.
    ''' </summary>
    Private Tag As String = Guid.NewGuid.ToString("N").Substring(0, 6)
    Private ID_kh As Integer
    ''' <summary>
    ''' Holds the ID_kh_tuan keys of weeks 1 to 3. Trung and the count queries take a week by its
    ''' index.
    ''' </summary>
    Private tuan(2) As Integer

    ''' <summary>L0–L3 study in the morning, L4–L5 in the afternoon; L0 and L1 take M9 together as
    ''' a merged class. 21 sessions a week.</summary>
    Public Sub New()
        Using frm As New frmLogin
            frm.Show()
            Assert.Empty(SignIn(frm, "admin", "admin"))
        End Using
        ' ON CONFLICT DO NOTHING lets each test reuse intake 2023 when an earlier run has already
        ' stored it.
        DataAccess.ExecuteNonQuery("INSERT INTO svKhoaHoc (Khoa_hoc) VALUES (2023) ON CONFLICT DO NOTHING")
        Dim he As Integer = Id("INSERT INTO svHe (Ten_he) VALUES (@p0) RETURNING ID_he", "He" & Tag)
        Dim khoa As Integer = Id("INSERT INTO svKhoa (Ten_khoa) VALUES (@p0) RETURNING ID_khoa", "K" & Tag)
        Dim cn As Integer = Id("INSERT INTO svChuyenNganh (Ma_chuyen_nganh, Chuyen_nganh) VALUES (@p0, @p0) RETURNING ID_chuyen_nganh", "CN" & Tag)
        Dim lop(5), mon(9), gv(4), phong(3) As Integer
        For i As Integer = 0 To 5
            ' Ca_hoc is the shift that Trung compares against: 0 for the first four classes and 1
            ' for the last two.
            lop(i) = Id("INSERT INTO svLop (Ten_lop, ID_he, ID_khoa, Khoa_hoc, ID_chuyen_nganh, Ca_hoc) VALUES (@p0, @p1, @p2, 2023, @p3, @p4) RETURNING ID_lop",
                "L" & i & Tag, he, khoa, cn, If(i < 4, 0, 1))
        Next
        For i As Integer = 0 To 9
            mon(i) = Id("INSERT INTO tkbMonHoc (Ky_hieu, Ten_mon) VALUES (@p0, @p1) RETURNING ID_mon", "M" & i & Tag, "Môn " & i & Tag)
        Next
        For i As Integer = 0 To 4
            gv(i) = Id("INSERT INTO tkbGiaoVien (Ma_cb, Ho_ten) VALUES (@p0, @p1) RETURNING ID_cb", "GV" & i & Tag, "Giáo viên " & i & Tag)
        Next
        Dim nha As Integer = Id("INSERT INTO tkbToaNha (Ten_nha) VALUES (@p0) RETURNING ID_nha", "Nhà " & Tag)
        For i As Integer = 0 To 3
            phong(i) = Id("INSERT INTO tkbPhongHoc (So_phong, ID_nha) VALUES (@p0, @p1) RETURNING ID_phong", "P" & i & Tag, nha)
        Next
        Dim Nam_hoc As String = "NH" & Tag
        ID_kh = Id("INSERT INTO tkbKeHoachNam (Nam_hoc) VALUES (@p0) RETURNING ID_kh", Nam_hoc)
        For w As Integer = 0 To 2
            ' Week w runs from the first Monday plus 7w days to the Sunday six days later, so the
            ' three weeks follow each other with no gap.
            tuan(w) = Id("INSERT INTO tkbKeHoachTuan (ID_kh, Tuan_thu, Tu_ngay, Den_ngay) VALUES (@p0, @p1, @p2, @p3) RETURNING ID_kh_tuan",
                ID_kh, w + 1, New Date(2024, 9, 2).AddDays(7 * w), New Date(2024, 9, 8).AddDays(7 * w))
        Next
        ' One merged class for subject index 9 in term 1. Only the plan rows that carry its ID,
        ' L0's and L1's M9, share its sessions.
        Dim gep As Integer = Id("INSERT INTO tkbLopGep (Ten_lop_gep, ID_mon, Hoc_ky, Nam_hoc) VALUES (@p0, @p1, 1, @p2) RETURNING ID_lop_gep", "G" & Tag, mon(9), Nam_hoc)
        ' class, subject, periods a week, split, lecturer, room, merged class
        Dim plan(,) As Object = {{0, 0, 6, "", 0, 0, 0}, {0, 1, 3, "", 1, 0, 0}, {0, 9, 3, "", 4, 3, gep},
            {1, 0, 6, "", 0, 1, 0}, {1, 2, 5, "3-2", 2, 1, 0}, {1, 9, 3, "", 4, 3, gep},
            {2, 3, 6, "", 1, 2, 0}, {2, 4, 3, "", 2, 2, 0}, {3, 5, 3, "", 3, 0, 0}, {3, 6, 6, "", 0, 2, 0},
            {4, 7, 6, "", 3, 0, 0}, {4, 8, 3, "", 1, 1, 0}, {5, 7, 3, "", 3, 1, 0}, {5, 8, 6, "", 2, 2, 0}}
        ' Each row becomes a term-1 plan row for weeks 1 to 3, with 0 where there is no merged
        ' class. The expected counts follow the periods: 6 gives two sessions of three, 3 gives
        ' one, and 5 split "3-2" gives two. Over the 14 rows that makes 21 sessions a week.
        For k As Integer = 0 To plan.GetLength(0) - 1
            DataAccess.ExecuteNonQuery("INSERT INTO tkbKeHoachMon (ID_lop, ID_mon, ID_kh, Hoc_ky, Nam_hoc, So_tiet_tuan, Chia_cap_tiet, Tu_tuan, Den_tuan, Loai_gio, ID_cb, ID_phong, ID_lop_gep)" &
                " VALUES (@p0, @p1, @p2, 1, @p3, @p4, @p5, 1, 3, 1, @p6, @p7, @p8)", lop(plan(k, 0)), mon(plan(k, 1)), ID_kh, Nam_hoc, plan(k, 2), plan(k, 3),
                gv(plan(k, 4)), phong(plan(k, 5)), plan(k, 6))
        Next
    End Sub

    ''' <summary>Opens the timetable from the main menu on week 2 of the plan.</summary>
    Private Function Mo(ByVal main As frmMain) As frmThoiKhoaBieuMain
        main.Show()
        ' Opening the timetable and choosing the year, term 1 and week 2 must raise no message.
        ' cmbTuan is given the value 2 for week 2.
        Assert.Empty(Messages(Sub() main.mnuThoiKhoaBieu.PerformClick()))
        Dim f As frmThoiKhoaBieuMain = main.MdiChildren.OfType(Of frmThoiKhoaBieuMain).Single
        Assert.Empty(Messages(Sub()
                                  f.cmbNam_hoc.SelectedValue = ID_kh
                                  f.cmbHoc_ky.SelectedIndex = 0
                                  f.cmbTuan.SelectedValue = 2
                              End Sub))
        Return f
    End Function

    Private Sub XepTuDong(ByVal f As frmThoiKhoaBieuMain)
        Dim seen As List(Of String) = Nothing
        ' Every class is checked in the auto-scheduling dialog before confirming. The scheduler's
        ' single message must report that no event is left unplaced.
        WithDialog(Of frmTKB_sapxep_auto_lop)(Sub(d)
                                                   d.TreeViewLopCheck1.chkAll1.Checked = True
                                                   d.cmdOK.PerformClick()
                                               End Sub, Sub() seen = Messages(Sub() f.cmdSchedulingAuto.PerformClick()))
        Assert.Equal({"Số lượng sự kiện chưa thể xếp lịch là : 0"}, seen)
    End Sub

    ''' <summary>Places stored in week w that share a slot with another session of the same class,
    ''' lecturer or room (a merged class's sessions count once), or sit outside the class's shift.</summary>
    Private Function Trung(ByVal w As Integer) As Integer
        ' For each of class, lecturer and room, counts the groups of stored sessions that share a
        ' day and first period but hold more than one distinct entry.
        Dim n As Integer = 0
        For Each col As String In {"ID_lop", "ID_cb", "ID_phong"}
            ' For the lecturer and room columns, a merged-class session maps to minus its
            ' ID_lop_gep, so L0's and L1's shared M9 session counts once. For the class column
            ' every ID_tkb counts on its own. The column name is compared as a quoted literal
            ' inside the SQL.
            n += Id("SELECT count(*) FROM (SELECT 1 FROM tkbThoiKhoaBieu WHERE ID_kh_tuan = @p0 GROUP BY " & col & ", Thu, Tu_tiet" &
                " HAVING count(DISTINCT CASE WHEN ID_lop_gep > 0 AND '" & col & "' <> 'ID_lop' THEN -ID_lop_gep ELSE ID_tkb END) > 1) x", tuan(w))
        Next
        ' (Tu_tiet - 1) / 6 is integer division that gives the shift: periods 1-6 give 0 and 7-12
        ' give 1. So a session of a morning class at Tu_tiet 7 adds one.
        Return n + Id("SELECT count(*) FROM tkbThoiKhoaBieu t JOIN svLop l ON l.ID_lop = t.ID_lop WHERE t.ID_kh_tuan = @p0 AND (t.Tu_tiet - 1) / 6 <> l.Ca_hoc", tuan(w))
    End Function

    <Fact>
    Public Sub Week_ShowsItsUnscheduledEventsAndCounter()
        Using main As New frmMain
            Dim f As frmThoiKhoaBieuMain = Mo(main)
            ' The counter reads unplaced over total; week 2 has nothing stored yet.
            Assert.Equal("21/21", f.lblNo.Text)
            ' One header row plus one row per session of the week.
            Assert.Equal(22, f.fgSuKien.Rows.Count)
            Dim mons As List(Of String) = Enumerable.Range(1, 21).Select(Function(r) f.fgSuKien(r, "Ten_mon").ToString).ToList
            ' Môn 2's five periods split "3-2" give it two sessions, the only subject of L1 with a
            ' split.
            Assert.Equal(2, mons.Where(Function(m) m = "Môn 2" & Tag).Count())
            ' The class view lists the six classes, one row each, with nothing placed.
            Assert.Equal(Enumerable.Range(0, 6).Select(Function(i) "L" & i & Tag), Enumerable.Range(2, f.fgLop.Rows.Count - 2).Select(Function(r) f.fgLop(r, 0).ToString))
        End Using
    End Sub

    <Fact>
    Public Sub AutoScheduling_PlacesEveryEventWithoutClashAndSavesWeekRanges()
        Using main As New frmMain
            Dim f As frmThoiKhoaBieuMain = Mo(main)
            XepTuDong(f)
            Assert.Equal("0/21", f.lblNo.Text)
            ' After auto-scheduling, all 21 sessions are stored in week 2.
            Assert.Equal(21, Id("SELECT count(*) FROM tkbThoiKhoaBieu WHERE ID_kh_tuan = @p0", tuan(1)))
            Assert.Equal(0, Trung(1))
            ' The merged class's two sessions share their slot.
            Assert.Equal(1, Id("SELECT count(DISTINCT (Thu, Tu_tiet)) FROM tkbThoiKhoaBieu WHERE ID_kh_tuan = @p0 AND ID_lop_gep > 0", tuan(1)))

            ' Weeks 1 to 3 at once ("Chuyển TKB"): each week placed in full, week 3 keeping week 2's slots.
            Assert.Equal({"Đã sắp xếp xong TKB các tuần !!!"}, Nhieu_tuan(f.cmdChuyenTKB, 0, 2))
            ' Weeks 1 to 3 each hold all 21 sessions, with no clash or shift breach.
            For w As Integer = 0 To 2
                Assert.Equal(21, Id("SELECT count(*) FROM tkbThoiKhoaBieu WHERE ID_kh_tuan = @p0", tuan(w)))
                Assert.Equal(0, Trung(w))
            Next
            ' Looks for any week-2 session whose plan row and Buoi appear in week 3 at another day
            ' or period; none may exist.
            Assert.Equal(0, Id("SELECT count(*) FROM tkbThoiKhoaBieu a JOIN tkbThoiKhoaBieu b ON b.ID_kh_mon = a.ID_kh_mon AND b.Buoi = a.Buoi" &
                " WHERE a.ID_kh_tuan = @p0 AND b.ID_kh_tuan = @p1 AND (a.Thu, a.Tu_tiet) <> (b.Thu, b.Tu_tiet)", tuan(1), tuan(2)))
        End Using
    End Sub

    ''' <summary>Raises the grid's KeyPress as the keyboard does.</summary>
    Private Sub Phim(ByVal fg As C1FlexGrid, ByVal row As Integer, ByVal col As Integer, ByVal key As Char)
        ' Row and Col are set first, since the key handler acts on the current cell.
        fg.Row = row
        fg.Col = col
        ' OnKeyPress is protected, so it is reached through reflection on Control. ChrW(24) and
        ' ChrW(22) are the characters that Ctrl+X and Ctrl+V produce.
        GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(fg, {New KeyPressEventArgs(key)})
    End Sub

    Private Function Cot(ByVal fg As C1FlexGrid, ByVal row As Integer, ByVal has As Func(Of String, Boolean)) As Integer
        ' Slot columns are those whose name holds a dot, "day.group". A Nothing cell counts as an
        ' empty string, so has("") can find a free slot. First throws if no column matches.
        Return Enumerable.Range(fg.Cols.Fixed, fg.Cols.Count - fg.Cols.Fixed).First(Function(j) fg.Cols(j).Name.Contains(".") AndAlso has(If(fg(row, j), "").ToString))
    End Function

    <Fact>
    Public Sub CutAndPaste_MovesAnEventInItsRowAndRefusesAClash()
        Using main As New frmMain
            Dim f As frmThoiKhoaBieuMain = Mo(main)
            XepTuDong(f)
            Dim fg As C1FlexGrid = f.fgLop
            ' Class rows start after the grid's two fixed rows; column 0 holds the class name.
            Dim r0 As Integer = Enumerable.Range(2, fg.Rows.Count - 2).First(Function(r) fg(r, 0).ToString = "L0" & Tag)
            ' Môn 1 (Giáo viên 1) of L0 to an empty slot of L0's row.
            Dim a As Integer = Cot(fg, r0, Function(s) s.StartsWith("Môn 1" & Tag)), b As Integer = Cot(fg, r0, Function(s) s = "")
            Dim text As String = fg(r0, a).ToString
            ' Ctrl+X on Môn 1's cell, then Ctrl+V on the empty cell b of the same row.
            Phim(fg, r0, a, ChrW(24))
            Assert.Equal({"Đã chuyển xong giữa 2 ô lịch !"}, Messages(Sub() Phim(fg, r0, b, ChrW(22))))
            Assert.Equal(text, fg(r0, b))
            Assert.Equal("", If(fg(r0, a), "").ToString)

            ' Môn 0 of L0 (Giáo viên 0) onto the slot where Giáo viên 0 teaches L1: refused, nothing moves.
            Dim r1 As Integer = Enumerable.Range(2, fg.Rows.Count - 2).First(Function(r) fg(r, 0).ToString = "L1" & Tag)
            ' c is the column where L1 has Môn 0, taught by GV0, and m is L0's own Môn 0 cell,
            ' which is also GV0's.
            Dim c As Integer = Cot(fg, r1, Function(s) s.StartsWith("Môn 0" & Tag)), m As Integer = Cot(fg, r0, Function(s) s.StartsWith("Môn 0" & Tag))
            Dim before As String = If(fg(r0, c), "").ToString
            Phim(fg, r0, m, ChrW(24))
            ' Pasting there would give GV0 two classes in one slot, so exactly one refusal is
            ' expected and the target cell keeps its earlier text.
            Dim refused As List(Of String) = Messages(Sub() Phim(fg, r0, c, ChrW(22)))
            Assert.Single(refused)
            Assert.StartsWith("Không chuyển được lịch giữa 2 ô lịch", refused(0))
            Assert.Equal(before, If(fg(r0, c), "").ToString)

            ' Saving writes the grid back to week 2, and no clash may be stored afterwards.
            Assert.Equal({"Đã lưu thành công !"}, Messages(Sub() f.cmdSave.PerformClick()))
            Assert.Equal(0, Trung(1))
            ' A slot column is named "day.group", and a group is three periods. For example, "0.1"
            ' gives Thu 0 and Tu_tiet 1*3+1 = 4.
            Dim slot() As String = fg.Cols(b).Name.Split("."c)
            Assert.Equal(1, Id("SELECT count(*) FROM tkbThoiKhoaBieu t JOIN tkbMonHoc m ON m.ID_mon = t.ID_mon WHERE t.ID_kh_tuan = @p0 AND m.Ten_mon = @p1 AND t.Thu = @p2 AND t.Tu_tiet = @p3",
                tuan(1), "Môn 1" & Tag, CInt(slot(0)), CInt(slot(1)) * 3 + 1))
        End Using
    End Sub
    Private Function Dong(ByVal fg As C1FlexGrid, ByVal text As String) As Integer
        ' Returns the first non-fixed row whose column 0 text equals text; First throws when there
        ' is none.
        Return Enumerable.Range(fg.Rows.Fixed, fg.Rows.Count - fg.Rows.Fixed).First(Function(r) fg(r, 0).ToString = text)
    End Function

    ''' <summary>Picks unplaced session mon in the hand-scheduling form and places it at (Thu,
    ''' Nhom); returns the messages shown.</summary>
    Private Function Xep(ByVal d As frmLich_su_kien, ByVal mon As String, ByVal Thu As Integer, ByVal Nhom As Integer) As List(Of String)
        ' Only sessions without a Lich value count, so after a refusal the same unplaced session
        ' is picked again.
        Dim r As DataGridViewRow = d.grdSuKien.Rows.Cast(Of DataGridViewRow).First(Function(x) x.Cells("Ten_mon").Value.ToString = mon & Tag AndAlso x.Cells("Lich").Value Is DBNull.Value)
        d.grdSuKien.CurrentCell = r.Cells("Ten_mon")
        d.cmbThu.SelectedIndex = Thu
        d.cmbNhom.SelectedIndex = Nhom
        ' An empty result means the session was placed without any message.
        Return Messages(Sub() d.cmdXep.PerformClick())
    End Function

    <Fact>
    Public Sub ManualScheduling_OfAClassALecturerAndARoom()
        ' frmLich_lop goes into the program's main window (My.Forms.frmMain).
        Using main As frmMain = Global.UniSchedule.My.MyProject.Forms.frmMain
            ' main is the program's default frmMain instance, so the Using block disposes it at
            ' the end.
            Dim f As frmThoiKhoaBieuMain = Mo(main)
            ' L2 by hand (an MDI child): Môn 4 on Monday's first morning group, saved.
            f.fgLop.Row = Dong(f.fgLop, "L2" & Tag)
            ' With L2's row current, manual scheduling opens frmLich_lop as an MDI child of main,
            ' so it is found among main's children rather than through WithDialog.
            Assert.Empty(Messages(Sub() f.cmdSchedulingManual.PerformClick()))
            Dim lop As frmLich_lop = main.MdiChildren.OfType(Of frmLich_lop).Single
            ' Day index 0 and group index 0 are Monday's first morning group.
            Assert.Empty(Xep(lop, "Môn 4", 0, 0))
            Assert.Equal({"Đã lưu thành công !"}, Messages(Sub() lop.cmdSave.PerformClick()))
            lop.Close()
            ' The saved session is stored for L2 in week 2 at Thu 0, Tu_tiet 1.
            Assert.Equal(1, Id("SELECT count(*) FROM tkbThoiKhoaBieu t JOIN svLop l ON l.ID_lop = t.ID_lop WHERE t.ID_kh_tuan = @p0 AND l.Ten_lop = @p1 AND t.Thu = 0 AND t.Tu_tiet = 1", tuan(1), "L2" & Tag))

            ' Giáo viên 1: Môn 3 of L2 on the same slot clashes with L2's Môn 4; the next group is free.
            f.TabControl1.SelectedTab = f.TabGiaoVien
            f.fgGiaoVien.Row = Dong(f.fgGiaoVien, "Giáo viên 1" & Tag)
            Dim refused As List(Of String) = Nothing, placed As List(Of String) = Nothing
            WithDialog(Of frmLich_gv)(Sub(d)
                                          refused = Xep(d, "Môn 3", 0, 0)
                                          placed = Xep(d, "Môn 3", 0, 1)
                                          d.cmdClose.PerformClick()
                                      End Sub, Sub() f.cmdSchedulingManual.PerformClick())
            ' The first try hits the slot L2 already uses for Môn 4; the second, group 1, is free
            ' and gives no message.
            Assert.StartsWith("Không xếp được sự kiện vào ô lịch này", Assert.Single(refused))
            Assert.Empty(placed)
            ' Two of the 21 sessions are now placed, Môn 4 and one of Môn 3's two, so 19 remain.
            Assert.Equal("19/21", f.lblNo.Text)

            ' Room P3 holds the merged class: placing its session places it for L0 and L1.
            f.TabControl1.SelectedTab = f.TabPhong
            f.fgPhong.Row = Dong(f.fgPhong, "P3" & Tag)
            WithDialog(Of frmLich_phong)(Sub(d)
                                             ' Day index 1 and group 0 are Tuesday's first group,
                                             ' free for room P3.
                                             Assert.Empty(Xep(d, "Môn 9", 1, 0))
                                             ' Placing the merged session from the room's dialog
                                             ' fills both L0's and L1's M9 sessions.
                                             Assert.Equal(2, d.grdSuKien.Rows.Cast(Of DataGridViewRow).Where(Function(x) x.Cells("Lich").Value IsNot DBNull.Value).Count())
                                             d.cmdClose.PerformClick()
                                         End Sub, Sub() f.cmdSchedulingManual.PerformClick())
            ' Those two placements take the count from 19 to 17.
            Assert.Equal("17/21", f.lblNo.Text)
            ' Column "1.0" is Tuesday's first group in the room grid.
            Assert.Contains("Môn 9" & Tag, f.fgPhong(Dong(f.fgPhong, "P3" & Tag), "1.0").ToString)
        End Using
    End Sub

    ''' <summary>The class node named text in the class tree (hệ / khoa / khóa / ngành / lớp).</summary>
    Private Function Nut(ByVal tv As TreeView, ByVal text As String) As TreeNode
        ' The root nodes are the hệ level. Four SelectMany steps descend through khoa, khóa and
        ' ngành, so only the class nodes are searched.
        Dim all As IEnumerable(Of TreeNode) = tv.Nodes.Cast(Of TreeNode)()
        For i As Integer = 1 To 4
            all = all.SelectMany(Function(n) n.Nodes.Cast(Of TreeNode))
        Next
        Return all.First(Function(n) n.Text = text)
    End Function

    <Fact>
    Public Sub Delete_ChosenClassesWeekAndAMergedClassWeek()
        Using main As New frmMain
            Dim f As frmThoiKhoaBieuMain = Mo(main)
            XepTuDong(f)
            Dim seen As List(Of String) = Nothing
            WithDialog(Of frmTKB_Delete_lop)(Sub(d)
                                                 ' Only L2 is checked, so only its sessions are
                                                 ' deleted.
                                                 Nut(d.TreeViewLopCheck1.trvLop, "L2" & Tag).Checked = True
                                                 d.cmdDelete.PerformClick()
                                             End Sub, Sub() seen = Messages(Sub() f.cmdDelete.PerformClick()))
            Assert.Equal({"Đã xóa thời khóa biểu thành công !"}, seen)
            ' L2 had three sessions in week 2, two of Môn 3 and one of Môn 4. So 21 - 3 = 18
            ' remain, and the counter shows 3 unplaced.
            Assert.Equal(18, Id("SELECT count(*) FROM tkbThoiKhoaBieu WHERE ID_kh_tuan = @p0", tuan(1)))
            Assert.Equal("3/21", f.lblNo.Text)

            ' "Xoá TKB lớp ghép": the merged class's week goes, its classes' other sessions stay.
            f.cmdXoaTKBLopGhep.PerformClick()
            ' The merged-class list is looked up among all of the application's open forms.
            Dim lg As frmLopGepList = Application.OpenForms.OfType(Of frmLopGepList).Single
            Dim dv As DataView = lg.grdViewLopGep.DataSource
            Assert.Equal(1, dv.Count)
            dv(0)("Chon") = True
            ' The confirmation box is answered Yes, and both messages are expected in this order.
            Assert.Equal({"Chắc chắn bạn muốn Thời khóa biểu của các lớp đã chọn?", "Đã xóa Thời khóa biểu lớp ghép thành công !"}, Messages(Sub() lg.cmdXoaTKB.PerformClick(), DialogResult.Yes))
            lg.Close()
            ' The merged class's two sessions, one each for L0 and L1, are removed: 18 - 2 = 16.
            Assert.Equal(16, Id("SELECT count(*) FROM tkbThoiKhoaBieu WHERE ID_kh_tuan = @p0", tuan(1)))
            Assert.Equal(0, Id("SELECT count(*) FROM tkbThoiKhoaBieu WHERE ID_lop_gep > 0 AND ID_kh_tuan = @p0", tuan(1)))
        End Using
    End Sub

    <Fact>
    Public Sub Statistics_PerLecturerPerClassAndWeeklyHours()
        Using main As New frmMain
            Dim f As frmThoiKhoaBieuMain = Mo(main)
            XepTuDong(f)
            Dim gv As String = Nothing, lop As String = Nothing, tuan2 As Object = Nothing
            WithDialog(Of frmThoiKhoaBieuThongKeGiaoVien)(Sub(d)
                                                              Dim r As Integer = Enumerable.Range(1, d.fg.Rows.Count - 1).First(Function(x) d.fg(x, "Ten_giaovien").ToString = "Giáo viên 0" & Tag)
                                                              ' Reads the morning, afternoon, evening and total
                                                              ' cells of GV0's row.
                                                              gv = String.Join("|", {"Sang", "Chieu", "Toi", "Tong"}.Select(Function(c) d.fg(r, c)))
                                                              d.Close()
                                                          End Sub, Sub() f.mnuThongKeGiaoVien.PerformClick())
            ' These figures count sessions. GV0 has two morning sessions in each of three plan
            ' rows (L0 M0, L1 M0, L3 M6), which gives 6, not 18 periods.
            Assert.Equal("6|0|0|6", gv)
            WithDialog(Of frmThoiKhoaBieuThongKeLop)(Sub(d)
                                                         Dim r As Integer = Enumerable.Range(1, d.fg.Rows.Count - 1).First(Function(x) d.fg(x, "Ten_lop").ToString = "L5" & Tag)
                                                         lop = String.Join("|", {"Sang", "Chieu", "Toi", "Tong"}.Select(Function(c) d.fg(r, c)))
                                                         d.Close()
                                                     End Sub, Sub() f.mnuThongKeLop.PerformClick())
            ' L5, an afternoon class, has one session of M7 and two of M8, which gives 3.
            Assert.Equal("0|3|0|3", lop)
            WithDialog(Of frmThongKeGioGiangGiaoVienTuan)(Sub(d)
                                                              tuan2 = d.grdGioGiang.Rows.Cast(Of DataGridViewRow).First(Function(x) x.Cells("Ho_ten").Value.ToString = "Giáo viên 2" & Tag).Cells("T2").Value
                                                              d.Close()
                                                          End Sub, Sub() f.cmdThongKeGioGiangTheoTuan.PerformClick())
            ' The weekly view counts periods. GV2 teaches L1's M2 (5), L2's M4 (3) and L5's M8
            ' (6), so column T2 shows 14.
            Assert.Equal(14, tuan2)
        End Using
    End Sub
    <Fact>
    Public Sub LecturerTermGrid_ShowsTheWeeksAndExports()
        Using main As New frmMain
            Dim f As frmThoiKhoaBieuMain = Mo(main)
            XepTuDong(f)
            Dim xlsx As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid.ToString & ".xlsx")
            Dim t2 As Integer = 0, head As Object = Nothing, seen As List(Of String) = Nothing, ten As String = Nothing
            WithDialog(Of frmThoiKhoaBieuGiaoVienHocKy)(Sub(d)
                                                            seen = Messages(Sub()
                                                                                d.cmbGiaoVien.SelectedValue = Id("SELECT ID_cb FROM tkbGiaoVien WHERE Ma_cb = @p0", "GV2" & Tag)
                                                                                d.cmdHienthiTKB.PerformClick()
                                                                            End Sub)
                                                            ' Sums column T2 over all data rows, with empty
                                                            ' cells as 0, giving GV2's 14 periods of week 2.
                                                            t2 = Enumerable.Range(d.fg.Rows.Fixed, d.fg.Rows.Count - d.fg.Rows.Fixed).Sum(Function(r) CInt(If(IsDBNull(d.fg(r, "T2")), 0, d.fg(r, "T2"))))
                                                            head = d.fg(2, "T2")
                                                            ten = d.cmbGiaoVien.Text
                                                            SaveAs(xlsx, Sub() d.cmdExcel.PerformClick())
                                                            d.Close()
                                                        End Sub, Sub() f.cmdXemLichGV.PerformClick())
            Assert.Empty(seen)
            Assert.Equal("Giáo viên 2" & Tag & "()", ten)
            Assert.Equal(14, t2)
            Assert.Equal(2, CInt(head))
            ' The exported sheet begins with the title for term 1 and the plan's year name.
            Assert.Equal("THỜI KHÓA BIỂU GIÁO VIÊN HỌC KỲ 1 NĂM HỌC NH" & Tag, O_excel(xlsx, 0, 0))
        End Using
    End Sub

    <Fact>
    Public Sub Prints_TheWeekTheTermPlansAndAClassTermAndExportsTheWeek()
        Using main As New frmMain
            Dim f As frmThoiKhoaBieuMain = Mo(main)
            XepTuDong(f)
            Dim week As DataView = In_bao_cao(Sub() f.cmdPrint.PerformClick())
            ' The whole-school week prints one row per class.
            Assert.Equal(6, week.Count)
            ' Each slot column is captioned by its header alone.
            Assert.Equal("Thứ 2 Tiết 1-3", week.Table.Columns(1).Caption)
            Dim xlsx As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid.ToString & ".xlsx")
            SaveAs(xlsx, Sub() f.cmdExportExcel.PerformClick())
            ' The Excel export of the week begins with the whole-school title.
            Assert.Equal("THỜI KHOÁ BIỂU TOÀN TRƯỜNG", O_excel(xlsx, 0, 0))

            ' Term plan of class L0: its four sessions, each taught in week 2.
            Dim L0 As Integer = Id("SELECT ID_lop FROM svLop WHERE Ten_lop = @p0", "L0" & Tag)
            f.HeKhoaKhoaLop1.cmbID_lop.SelectedValue = L0
            Dim lop As DataView = In_bao_cao(Sub() f.cmdTKB_Lop.PerformClick())
            ' L0 has two M0 sessions, one of M1 and one of the merged M9, which makes four.
            Assert.Equal(4, lop.Count)
            Assert.True(lop.Cast(Of DataRowView).All(Function(r) r("Tuan_hoc").ToString = "2"))
            f.TabControl1.SelectedTab = f.TabGiaoVien
            Assert.Equal(4, In_bao_cao(Sub() f.cmdTKB_GiaoVien.PerformClick()).Count)
            f.TabControl1.SelectedTab = f.TabPhong
            f.cmbPhongHoc.SelectedIndex = 0
            Assert.Equal(4, In_bao_cao(Sub() f.cmdTKB_PhongHoc.PerformClick()).Count)

            ' Unplaced rows print their default day, Thứ 3 as 3, and no day where none is set.
            For Each d As Integer In {1, -1}
                ' d=1 inserts a plan row for M2 (subject "M" & 3-1) with default day 1, and d=-1
                ' inserts one for M4 with -1. Neither row has a session.
                DataAccess.ExecuteNonQuery("INSERT INTO tkbKeHoachMon (ID_lop, ID_mon, ID_kh, Hoc_ky, Nam_hoc, Thu_mac_dinh) SELECT @p0, ID_mon, @p1, 1, @p2, @p3 FROM tkbMonHoc WHERE Ky_hieu = @p4",
                    L0, ID_kh, "NH" & Tag, d, "M" & (3 - d) & Tag)
            Next
            f.TabControl1.SelectedTab = f.TabLop
            ' Rows with Tu_tiet 0 are the unplaced plan rows. Default day 1 prints as "3", and -1
            ' prints as an empty day.
            Assert.Equal({"3", ""}, In_bao_cao(Sub() Messages(Sub() f.cmdTKB_Lop.PerformClick())).Cast(Of DataRowView).Where(Function(r) CInt(r("Tu_tiet")) = 0).Select(Function(r) r("Thu").ToString))

            ' A class's term timetable.
            Dim term As DataView = Nothing
            WithDialog(Of frmThoiKhoaBieuInLopHocKy)(Sub(d)
                                                         d.HeKhoaKhoaLop1.cmbID_lop.SelectedValue = L0
                                                         term = In_bao_cao(Sub() d.cmdPrint.PerformClick())
                                                         d.Close()
                                                     End Sub, Sub() f.cmdInTKB_lop_KH.PerformClick())
            Assert.Equal(4, term.Count)
        End Using
    End Sub
    ''' <summary>Runs one of the week-range menus through frmTKB_Chuyen over weeks 1 to 3 (indices
    ''' from, to) for every class; returns the messages shown.</summary>
    Private Function Nhieu_tuan(ByVal item As ToolStripItem, ByVal tu As Integer, ByVal den As Integer) As List(Of String)
        Dim seen As List(Of String) = Nothing
        WithDialog(Of frmTKB_Chuyen)(Sub(d)
                                         ' The week lists are indexed from 0, so indices 0 to 2
                                         ' mean weeks 1 to 3.
                                         d.cmbTu_tuan.SelectedIndex = tu
                                         d.cmbDen_tuan.SelectedIndex = den
                                         d.TreeViewLopCheck1.chkAll1.Checked = True
                                         d.cmdOK.PerformClick()
                                     End Sub, Sub() seen = Messages(Sub() item.PerformClick()))
        Return seen
    End Function

    <Fact>
    Public Sub WeekRanges_TheWeekSavedIntoOthersThenDeleted()
        Using main As New frmMain
            Dim f As frmThoiKhoaBieuMain = Mo(main)
            XepTuDong(f)
            ' Copies the current week 2 into weeks 1 to 3.
            Assert.Equal({"Đã lưu TKB thành nhiều tuần !"}, Nhieu_tuan(f.mnuSave_as, 0, 2))
            For Each w As Integer In {0, 2}
                ' For each week-2 session, counts those with no match of the same plan row, Buoi,
                ' day and period in week w. Zero means week w repeats week 2's slots.
                Assert.Equal(0, Id("SELECT count(*) FROM tkbThoiKhoaBieu a LEFT JOIN tkbThoiKhoaBieu b ON b.ID_kh_mon = a.ID_kh_mon AND b.Buoi = a.Buoi AND b.Thu = a.Thu AND b.Tu_tiet = a.Tu_tiet AND b.ID_kh_tuan = @p1" &
                    " WHERE a.ID_kh_tuan = @p0 AND b.ID_tkb IS NULL", tuan(1), tuan(w)))
                Assert.Equal(21, Id("SELECT count(*) FROM tkbThoiKhoaBieu WHERE ID_kh_tuan = @p0", tuan(w)))
            Next
            ' Indices 1 to 2 delete weeks 2 and 3, and week 1 keeps its copy.
            Assert.Equal({"Đã xóa thời khóa biểu các tuần !"}, Nhieu_tuan(f.mnuDelete_as, 1, 2))
            Assert.Equal({21, 0, 0}, tuan.Select(Function(w) Id("SELECT count(*) FROM tkbThoiKhoaBieu WHERE ID_kh_tuan = @p0", w)))
            ' Week 2, still the one shown, now has all 21 sessions unplaced.
            Assert.Equal("21/21", f.lblNo.Text)
        End Using
    End Sub

    ''' <summary>MELVOZA: a subject's sessions of the week are placed side by side on one day.</summary>
    <Fact>
    Public Sub AutoScheduling_Melvoza_KeepsASubjectsSessionsTogether()
        ' The unit code switches the scheduler's rules, and Finally resets it so later tests
        ' schedule with the default rules.
        Param("Don_vi_su_dung", "MELVOZA")
        Try
            Using main As New frmMain
                Dim f As frmThoiKhoaBieuMain = Mo(main)
                ' Schedules week 2 alone through the week-range command.
                Assert.Equal({"Đã sắp xếp xong TKB các tuần !!!"}, Nhieu_tuan(f.cmdChuyenTKB, 1, 1))
                Assert.Equal(21, Id("SELECT count(*) FROM tkbThoiKhoaBieu WHERE ID_kh_tuan = @p0", tuan(1)))
                ' Fourteen of the 21 sessions come in pairs, from the six rows of six periods and
                ' Môn 2's split row. A pair in consecutive groups starts three periods apart, for
                ' example at periods 1 and 4.
                Assert.Equal(0, Trung(1))
                ' The seven plan rows with two sessions: one day, consecutive period groups.
                Assert.Equal(7, Id("SELECT count(*) FROM (SELECT ID_kh_mon FROM tkbThoiKhoaBieu WHERE ID_kh_tuan = @p0 GROUP BY ID_kh_mon" &
                    " HAVING count(*) = 2 AND count(DISTINCT Thu) = 1 AND max(Tu_tiet) - min(Tu_tiet) = 3) x", tuan(1)))
            End Using
        Finally
            Param("Don_vi_su_dung", "")
        End Try
    End Sub
End Class
