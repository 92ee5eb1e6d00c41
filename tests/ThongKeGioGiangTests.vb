Imports System.IO
Imports GarviLin.DAL
Imports NPOI.SS.UserModel

''' <summary>Teaching hours per lecturer from the main menu, over the timetable of a term and
''' dates, and over the term plan; exported.</summary>
<Collection("db")>
Public Class ThongKeGioGiangTests
    <Fact>
    Public Sub TeachingHours_TotalledFromTheTimetableAndFromThePlanAndExported()
        Dim s As New SchoolData
        Dim xlsx As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString & ".xlsx")
        ' Plan rows (class, subject, lecturer, term, periods) and their sessions (week, periods).
        Dim rows(,) As Integer = {{0, 0, 0, 1, 30}, {1, 0, 0, 1, 30}, {0, 1, 1, 1, 45}, {3, 4, 3, 2, 90}}
        ' Each session is (plan row, week number, periods). Weeks 1 and 2 are the first two weeks
        ' from the plan's Monday, week 20 falls later in term 1, and week 30 in term 2.
        Dim sessions(,) As Integer = {{0, 1, 3}, {1, 1, 3}, {2, 2, 2}, {0, 20, 3}, {3, 30, 4}}
        Dim khm(3) As Integer
        For k As Integer = 0 To 3
            ' The plan totals are held in Tong_so_tiet. Rows 0 and 1 give GV0 30 periods each, row
            ' 2 gives GV1 45, and row 3 gives GV3 90 in term 2.
            khm(k) = Id("INSERT INTO tkbKeHoachMon (ID_lop, ID_mon, ID_kh, Hoc_ky, Nam_hoc, Tong_so_tiet, ID_cb) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6) RETURNING ID_kh_mon",
                s.Lop(rows(k, 0)), s.Mon(rows(k, 1)), s.ID_kh, rows(k, 3), s.Nam_hoc, rows(k, 4), s.Gv(rows(k, 2)))
        Next
        For i As Integer = 0 To 4
            Dim k As Integer = sessions(i, 0)
            ' The week's ID is taken from Tuan at index week minus one, so week 20 uses Tuan(19).
            DataAccess.ExecuteNonQuery("INSERT INTO tkbThoiKhoaBieu (ID_kh_tuan, Tuan_thu, ID_kh_mon, Buoi, ID_lop, ID_mon, ID_cb, Thu, Tu_tiet, So_tiet) VALUES (@p0, @p1, @p2, 0, @p3, @p4, @p5, 0, 1, @p6)",
                s.Tuan(sessions(i, 1) - 1), sessions(i, 1), khm(k), s.Lop(rows(k, 0)), s.Mon(rows(k, 1)), s.Gv(rows(k, 2)), sessions(i, 2))
        Next
        Using main As New frmMain
            main.Show()
            Assert.Empty(Messages(Sub() main.mnuThongKeGioGiang.PerformClick()))
            Dim f As frmThongKeGioGiang = main.MdiChildren.OfType(Of frmThongKeGioGiang).Single
            ' Each result row becomes code, name, birth year and total periods with the run's tag
            ' removed, and the rows are joined by semicolons in view order.
            Dim shown As Func(Of String) = Function() String.Join(";", CType(f.grdViewKetQua.DataSource, DataView).Cast(Of DataRowView).Select(
                Function(r) (r("Ma_cb") & "," & r("Ho_ten") & "," & CDate(r("Ngay_sinh")).Year & "," & r("Tongso_tiet")).Replace(s.Tag, "")))
            f.cmbNam_hoc.SelectedValue = s.ID_kh
            f.cmbID_he.SelectedValue = s.He
            f.cmbID_khoa.SelectedValue = s.Khoa
            f.cmbKhoa_hoc.SelectedValue = s.Year
            f.cmbHoc_ky.SelectedIndex = 0
            ' Timetable, term 1 (weeks up to 26), from week 1 to the end of week 2.
            Dim start As Date = CDate(DataAccess.ExecuteScalar("SELECT Tu_ngay FROM tkbKeHoachTuan WHERE ID_kh_tuan = @p0", s.Tuan(0)))
            f.optTKB.Checked = True
            f.dtpTu_ngay.Checked = True : f.dtpTu_ngay.Value = start
            ' Week 1's Monday plus 13 days covers weeks 1 and 2. GV0 gets 3 periods from each of
            ' rows 0 and 1, 6 in all, and GV1 gets row 2's 2.
            f.dtpDen_ngay.Checked = True : f.dtpDen_ngay.Value = start.AddDays(13)
            Assert.Empty(Messages(Sub() f.cmdThongKe.PerformClick()))
            Assert.Equal("GV0,Giáo viên 0,1980,6;GV1,Giáo viên 1,1981,2", shown())
            ' Running to day 363 takes in week 20 as well, so GV0 gains row 0's 3 periods there: 6
            ' + 3 = 9.
            f.dtpDen_ngay.Value = start.AddDays(363)
            Assert.Empty(Messages(Sub() f.cmdThongKe.PerformClick()))
            Assert.Equal("GV0,Giáo viên 0,1980,9;GV1,Giáo viên 1,1981,2", shown())
            f.cmbHoc_ky.SelectedIndex = 1
            Assert.Empty(Messages(Sub() f.cmdThongKe.PerformClick()))
            ' Term 2 keeps only row 3's session of week 30, 4 periods for GV3.
            Assert.Equal("GV3,Giáo viên 3,1983,4", shown())
            ' Department 0's subjects only.
            f.cmbHoc_ky.SelectedIndex = 0
            ' Subject m goes to department Bm(m \ 4), so M0 and M1 both belong to Bm(0), and
            ' choosing Bm(1) leaves no lecturer.
            f.cmbID_bm.SelectedValue = s.Bm(1)
            Assert.Empty(Messages(Sub() f.cmdThongKe.PerformClick()))
            Assert.Equal("", shown())

            ' The plan of term 1, then of both terms; the dates do not count.
            f.cmbID_bm.SelectedIndex = -1 : f.cmbID_bm.SelectedIndex = -1
            f.optKe_hoach.Checked = True
            Assert.Empty(Messages(Sub() f.cmdThongKe.PerformClick()))
            ' From the plan, GV0 gets 30 + 30 = 60 and GV1 gets 45. The date pickers are still set
            ' but do not count.
            Assert.Equal("GV0,Giáo viên 0,1980,60;GV1,Giáo viên 1,1981,45", shown())
            f.cmbHoc_ky.SelectedIndex = -1
            Assert.Empty(Messages(Sub() f.cmdThongKe.PerformClick()))
            ' With no term chosen, both terms count, which adds GV3's 90 from term 2.
            Assert.Equal("GV0,Giáo viên 0,1980,60;GV1,Giáo viên 1,1981,45;GV3,Giáo viên 3,1983,90", shown())

            SaveAs(xlsx, Sub() f.cmdExcel.PerformClick())
            f.Close()
        End Using
        Using fs As New FileStream(xlsx, FileMode.Open)
            Dim sheet As ISheet = WorkbookFactory.Create(fs).GetSheetAt(0)
            Assert.Equal({"Mã CB", "Họ tên", "Ngày sinh", "Tổng số tiết"}, sheet.GetRow(0).Cells.Select(Function(c) c.ToString))
            ' Sheet row 3 is the third data row, GV3. Cell 2, the birth date, is left out of the
            ' comparison.
            Assert.Equal({"GV3" & s.Tag, "Giáo viên 3" & s.Tag, "90"}, sheet.GetRow(3).Cells.Where(Function(c, i) i <> 2).Select(Function(c) c.ToString))
        End Using
    End Sub
End Class
