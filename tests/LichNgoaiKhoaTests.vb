Imports GarviLin.DAL

''' <summary>A lecturer's extra-curricular calendar from the main menu: shown by week, an event
''' added over selected cells with a note (frmNote), one deleted.</summary>
<Collection("db")>
Public Class LichNgoaiKhoaTests
    <Fact>
    Public Sub Calendar_ShowsWeeksAddsAnEventWithANoteAndDeletesIt()
        Dim s As New SchoolData
        ' Lecturer 1's practice session in week 3, Monday periods 4-8: the second and third pairs.
        Dim khm As Integer = Id("INSERT INTO tkbKeHoachMon (ID_lop, ID_mon, ID_kh, Hoc_ky, Nam_hoc, ID_cb) VALUES (@p0, @p1, @p2, 1, @p3, @p4) RETURNING ID_kh_mon", s.Lop(0), s.Mon(0), s.ID_kh, s.Nam_hoc, s.Gv(1))
        ' Thu 0 with Tu_tiet 4 and So_tiet 5 is the Monday session; s.Tuan(2) is week 3, which
        ' appears in grid column 8.
        DataAccess.ExecuteNonQuery("INSERT INTO tkbThoiKhoaBieu (ID_kh_tuan, Tuan_thu, ID_kh_mon, Buoi, ID_lop, ID_mon, ID_cb, Thu, Tu_tiet, So_tiet, Loai_tiet) VALUES (@p0, 3, @p1, 0, @p2, @p3, @p4, 0, 4, 5, 1)",
            s.Tuan(2), khm, s.Lop(0), s.Mon(0), s.Gv(1))
        Using main As New frmMain
            main.Show()
            Assert.Empty(Messages(Sub() main.mnuLichNgoaiKhoaGiaoVien.PerformClick()))
            Dim f As frmLichNgoaiKhoaGiaoVien = main.MdiChildren.OfType(Of frmLichNgoaiKhoaGiaoVien).Single
            Dim fg As C1.Win.C1FlexGrid.C1FlexGrid = f.fg
            Assert.Empty(Messages(Sub()
                                      f.cmbNam_hoc.SelectedValue = s.ID_kh
                                      f.cmbHoc_ky.SelectedIndex = 0
                                      f.cmbID_cb.SelectedValue = s.Gv(1)
                                  End Sub))
            ' Term 1: weeks 1-26 after the day, shift and pair columns; Monday to Saturday, six pairs a day.
            Assert.Equal(6 + 26, fg.Cols.Count)
            ' Four header rows, then six days of six pairs. Monday's pair p is at row 3 + p, and
            ' the other days follow.
            Assert.Equal(4 + 6 * 6, fg.Rows.Count)
            Assert.Equal("T." & s.Tuan(0), fg(0, 6))
            Assert.Equal("Tháng 9", fg(1, 6))
            ' Header row 2 holds the week's ordinal, which is 2 in column 7.
            Assert.Equal(2, fg(2, 7))
            Dim w2 As Date = CDate(DataAccess.ExecuteScalar("SELECT Tu_ngay FROM tkbKeHoachTuan WHERE ID_kh_tuan = @p0", s.Tuan(1)))
            ' Header row 3 shows the week's first and last day of the month as two digits each,
            ' e.g. "05 11".
            Assert.Equal(w2.Day.ToString("00") & " " & w2.AddDays(6).Day.ToString("00"), fg(3, 7))
            Assert.Equal({"2", "Sáng", "1"}, {fg(4, 0).ToString, fg(4, 1).ToString, fg(4, 2).ToString})
            ' Row 15 is the twelfth body row, Tuesday's sixth pair.
            Assert.Equal({"3", "Tối", "6"}, {fg(15, 0).ToString, fg(15, 1).ToString, fg(15, 2).ToString})
            Dim session As String = "M0" & s.Tag & " L0" & s.Tag & vbLf
            ' Week 3's Monday pairs 2 and 3 show the session; pairs 1 and 4 stay empty.
            Assert.Equal({DBNull.Value, session, session, DBNull.Value}, {fg(4, 8), fg(5, 8), fg(6, 8), fg(7, 8)})

            ' Monday's first two pairs in weeks 1 and 2.
            fg.Row = 4 : fg.Col = 6 : fg.RowSel = 5 : fg.ColSel = 7
            Assert.Equal({"Đã thêm sự kiện ngoại khóa thành công !"},
                         Messages(Sub() WithDialog(Of frmNote)(Sub(n)
                                                                   n.txtNote.Text = "Họp khoa"
                                                                   n.cmdOK.PerformClick()
                                                               End Sub, Sub() f.cmdKeHoach.PerformClick())))
            Dim events As Func(Of String) = Function() String.Join(";", DataAccess.GetDataTable("SELECT ID_kh_tuan, Thu, Tiet, So_tiet, Mo_ta FROM tkbLichNgoaiKhoa WHERE ID_cb = @p0 ORDER BY 1, 3", s.Gv(1)).Rows.Cast(Of DataRow).Select(Function(r) String.Join(",", r.ItemArray)))
            ' One event row is stored per week and pair, each with Thu 0, Tiet 0 or 1, and So_tiet
            ' 3. They are sorted by week ID, then pair.
            Assert.Equal(String.Format("{0},0,0,3,Họp khoa;{0},0,1,3,Họp khoa;{1},0,0,3,Họp khoa;{1},0,1,3,Họp khoa", s.Tuan(0), s.Tuan(1)), events())
            Assert.Equal({"Họp khoa", "Họp khoa"}, {fg(5, 6), fg(4, 7)})
            ' Pair 3 lies outside the selection, so it stays empty.
            Assert.Equal(DBNull.Value, fg(6, 6))

            ' Another lecturer's calendar is empty.
            f.cmbID_cb.SelectedValue = s.Gv(2)
            ' The grid reloads for the chosen lecturer and shows none of Gv(1)'s events.
            Assert.Equal(DBNull.Value, fg(4, 6))
            f.cmbID_cb.SelectedValue = s.Gv(1)

            ' The cursor is on week 2, pair 2; only that event is deleted, and its neighbour at
            ' (4, 7) stays.
            fg.Row = 5 : fg.Col = 7
            Assert.Equal({"Chắc chắn bạn muốn xóa không?", "Đã xóa sự kiện ngoại khóa thành công !"}, Messages(Sub() f.cmdDelete.PerformClick(), DialogResult.Yes))
            Assert.Equal(String.Format("{0},0,0,3,Họp khoa;{0},0,1,3,Họp khoa;{1},0,0,3,Họp khoa", s.Tuan(0), s.Tuan(1)), events())
            Assert.Equal(DBNull.Value, fg(5, 7))
            Assert.Equal("Họp khoa", fg(4, 7))
        End Using
    End Sub
End Class
