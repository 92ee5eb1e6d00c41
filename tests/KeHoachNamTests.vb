Imports GarviLin.DAL

''' <summary>The year plan and its weeks, created and re-created through frmLapKeHoachNamCreate
''' from the main menu.</summary>
<Collection("db")>
Public Class KeHoachNamTests
    ''' <summary>Checks the plan's weeks: numbered from 1, the first from Tu_ngay, each ending on a
    ''' Sunday and the next starting the Monday after, the last within a week of Den_ngay.</summary>
    Private Function CheckWeeks(ByVal ID_kh As Integer, ByVal Tu_ngay As Date, ByVal Den_ngay As Date, ByVal n As Integer) As List(Of Integer)
        ' Rows come back ordered by Tuan_thu, so row index i is week i + 1 and the checks below
        ' can walk them in order.
        Dim dt As DataTable = DataAccess.GetDataTable("SELECT ID_kh_tuan, Tuan_thu, Tu_ngay, Den_ngay FROM tkbKeHoachTuan WHERE ID_kh = @p0 ORDER BY Tuan_thu", ID_kh)
        ' At least n rows are required, not exactly n. After a re-creation to 52 weeks, rows left
        ' over from a longer first plan may still follow the 52 that are checked.
        Assert.True(dt.Rows.Count >= n)
        ' Only the first week's start is pinned to Tu_ngay. It need not be a Monday, so the first
        ' week can be shorter than seven days.
        Assert.Equal(Tu_ngay, CDate(dt.Rows(0)("Tu_ngay")))
        For i As Integer = 0 To n - 1
            Dim r As DataRow = dt.Rows(i)
            Assert.Equal(i + 1, CInt(r("Tuan_thu")))
            ' Every checked week ends on a Sunday, whatever weekday the plan starts on.
            Assert.Equal(DayOfWeek.Sunday, CDate(r("Den_ngay")).DayOfWeek)
            ' Each later week begins the day after the previous one ends, which is always a
            ' Monday, so the weeks leave no gaps.
            If i > 0 Then Assert.Equal(CDate(dt.Rows(i - 1)("Den_ngay")).AddDays(1), CDate(r("Tu_ngay")))
        Next
        Dim last As Date = CDate(dt.Rows(n - 1)("Den_ngay"))
        ' Because the last week ends on a Sunday, this pins it to the single Sunday in the seven
        ' days up to Den_ngay. For example, if Den_ngay is a Saturday, the last week must end six
        ' days earlier.
        Assert.True(last <= Den_ngay AndAlso last.AddDays(7) > Den_ngay)
        ' Returns the IDs of the first n weeks in week order, so a caller can check that a
        ' re-creation reuses the same rows.
        Return dt.Rows.Cast(Of DataRow).Take(n).Select(Function(r) CInt(r("ID_kh_tuan"))).ToList
    End Function

    <Fact>
    Public Sub YearPlan_CreatedWithMondayToSundayWeeksAndRecreated()
        Using frm As New frmLogin
            frm.Show()
            ' An empty result means the admin sign-in succeeded, and it must happen before the
            ' main menu is used.
            Assert.Empty(SignIn(frm, "admin", "admin"))
        End Using
        ApplyShortDate()
        Using main As New frmMain
            main.Show()
            Dim Nam_hoc As String = "", y As Integer
            WithDialog(Of frmLapKeHoachNamCreate)(Sub(f)
                                                      ' The first school year is taken. Its text starts
                                                      ' with the starting year before a hyphen: for
                                                      ' "2023-2024", y is 2023, so the expected dates are
                                                      ' 9 Aug 2023 and 8 Aug 2024.
                                                      f.cmbNam_hoc.SelectedIndex = 0
                                                      Nam_hoc = f.cmbNam_hoc.Text
                                                      y = CInt(Nam_hoc.Split("-"c)(0))
                                                      ' "9/8/" read as dd/MM: 9 August, and a year less a day on.
                                                      Assert.Equal(New Date(y, 8, 9), f.dtmFromDate.Value.Date)
                                                      Assert.Equal(New Date(y + 1, 8, 8), f.dtmToDate.Value.Date)
                                                      ' No plan exists yet for this year, so Create must
                                                      ' raise no message at all.
                                                      Assert.Empty(Messages(Sub() f.cmdCreate.PerformClick()))
                                                      Assert.True(f.OK)
                                                  End Sub, Sub() main.mnuLapKeHoachNam.PerformClick())
            ' The plan is found by its school year. ExecuteScalar gives the first column of the
            ' first row.
            Dim ID_kh As Integer = CInt(DataAccess.ExecuteScalar("SELECT ID_kh FROM tkbKeHoachNam WHERE Nam_hoc = @p0", Nam_hoc))
            ' n is however many weeks the creation made, so every one of them is checked.
            Dim n As Integer = CInt(DataAccess.ExecuteScalar("SELECT count(*) FROM tkbKeHoachTuan WHERE ID_kh = @p0", ID_kh))
            ' The week IDs kept here are compared after the re-creation to show the rows are
            ' reused.
            Dim ids As List(Of Integer) = CheckWeeks(ID_kh, New Date(y, 8, 9), New Date(y + 1, 8, 8), n)

            ' Again from the first Monday of September: asked first, then the same plan and week
            ' rows get the new dates, 52 whole weeks.
            Dim monday As New Date(y, 9, 1)
            ' Moves forward a day at a time from 1 September; this takes at most six steps.
            While monday.DayOfWeek <> DayOfWeek.Monday : monday = monday.AddDays(1) : End While
            WithDialog(Of frmLapKeHoachNamCreate)(Sub(f)
                                                      f.cmbNam_hoc.SelectedItem = Nam_hoc
                                                      f.dtmFromDate.Value = monday
                                                      ' Setting the start moves the end to start + 364
                                                      ' days. That day is itself a Monday, so the 52nd
                                                      ' week ends the Sunday before, at start + 363, which
                                                      ' meets CheckWeeks' rule for the last week.
                                                      Assert.Equal(monday.AddDays(364), f.dtmToDate.Value.Date)
                                                      ' The plan already exists, so Create asks first;
                                                      ' answering Yes goes on with the re-creation.
                                                      Assert.Equal({"Kế hoạch này đã được tạo, bạn có tạo lại không?"}, Messages(Sub() f.cmdCreate.PerformClick(), DialogResult.Yes))
                                                      ' The form keeps the existing plan's ID rather than
                                                      ' inserting a new plan.
                                                      Assert.Equal(ID_kh, f.ID_kh)
                                                  End Sub, Sub() main.mnuLapKeHoachNam.PerformClick())
            ' The count comes back boxed as a Long, so the expected value must be a Long for the
            ' comparison to hold.
            Assert.Equal(1L, DataAccess.ExecuteScalar("SELECT count(*) FROM tkbKeHoachNam WHERE Nam_hoc = @p0", Nam_hoc))
            Assert.Equal(monday.AddDays(364), CDate(DataAccess.ExecuteScalar("SELECT Den_ngay FROM tkbKeHoachNam WHERE ID_kh = @p0", ID_kh)))
            ' The first 52 week IDs are unchanged while their dates follow the new start, showing
            ' the rows were updated in place.
            Assert.Equal(ids.Take(52), CheckWeeks(ID_kh, monday, monday.AddDays(364), 52))

            ' Answering No leaves the plan and its weeks as they are.
            WithDialog(Of frmLapKeHoachNamCreate)(Sub(f)
                                                      f.cmbNam_hoc.SelectedItem = Nam_hoc
                                                      ' The start moves a week later, but the No answer
                                                      ' below must leave the stored dates as they were.
                                                      f.dtmFromDate.Value = monday.AddDays(7)
                                                      Assert.Equal({"Kế hoạch này đã được tạo, bạn có tạo lại không?"}, Messages(Sub() f.cmdCreate.PerformClick(), DialogResult.No))
                                                  End Sub, Sub() main.mnuLapKeHoachNam.PerformClick())
            ' Checking against the dates from the Yes run shows nothing changed after No.
            Assert.Equal(ids.Take(52), CheckWeeks(ID_kh, monday, monday.AddDays(364), 52))
        End Using
    End Sub
End Class
