Imports System.IO
Imports GarviLin.DAL
Imports NPOI.SS.UserModel

''' <summary>The screens of a curriculum chosen from the main menu: its classes, and
''' its certificate subjects.</summary>
<Collection("db")>
Public Class ChuongTrinhDaoTaoTests
    ''' <summary>Opens the main menu's item for curriculum 0 of the school under the given item.</summary>
    Private Function Item(ByVal main As frmMain, ByVal parent As ToolStripMenuItem, ByVal s As SchoolData) As ToolStripItem
        ' The parent menu is dropped down before its child items are searched. Single makes the
        ' lookup fail outright when no item, or more than one item, ends with "CN0" plus the
        ' school's tag, so a wrong item is never clicked.
        main.mnuKeHoach.ShowDropDown()
        Return parent.DropDownItems.Cast(Of ToolStripItem).Single(Function(i) i.Text.EndsWith("CN0" & s.Tag))
    End Function

    <Fact>
    Public Sub Curriculum_ClassesTickedSavedAndPushedToTheirGradeRows()
        ' Every name built below carries s.Tag, so the assertions can pick this test's rows out of
        ' the shared database.
        Dim s As New SchoolData
        ' Students of classes 0 and 2 (curriculum 0's major) and 3 (curriculum 1), with a grade row each.
        Dim diem As New Dictionary(Of Integer, Integer)
        ' Class 1 gets no student. Class 3 belongs to the other curriculum and is the control
        ' whose grade row must keep no ID_dt.
        For Each l As Integer In {0, 2, 3}
            ' Id runs the INSERT … RETURNING and converts the returned scalar with CInt. @p0 is
            ' used twice, so the student code doubles as the name.
            Dim sv As Integer = Id("INSERT INTO svSinhVien (Ma_sv, Ho_ten, ID_lop) VALUES (@p0, @p0, @p1) RETURNING ID_sv", "SV" & l & s.Tag, s.Lop(l))
            ' Each grade row is for s.Mon(0) with a mark of 8. The dictionary keys it by class
            ' number so the final checks can find each one.
            diem(l) = Id("INSERT INTO svDiem (ID_sv, ID_mon, Diem) VALUES (@p0, @p1, 8) RETURNING ID_diem", sv, s.Mon(0))
        Next
        Using main As New frmMain
            main.Show()
            ' WithDialog starts a 20 ms timer and then runs the menu click given last. The lambda
            ' runs once the assignment dialog is visible, and the test fails if the dialog never
            ' shows.
            WithDialog(Of frmChuongTrinhDaoTaoGanLop)(Sub(f)
                                                          Dim dv As DataView = f.grdViewLop.DataSource
                                                          ' Rows come in class order. L0 and L1 start ticked
                                                          ' and L2 unticked, so L2 is the only change the
                                                          ' buttons below can push.
                                                          Assert.Equal({"L0" & s.Tag & "|True", "L1" & s.Tag & "|True", "L2" & s.Tag & "|False"},
                                                                       dv.Cast(Of DataRowView).Select(Function(r) r("Ten_lop") & "|" & r("Chon")))
                                                          ' L2 ticked in its cell, still being edited, then pushed and saved.
                                                          f.grdViewLop.CurrentCell = f.grdViewLop.Rows(2).Cells("Chon")
                                                          ' Ticking through the editing cell, instead of
                                                          ' writing the DataView, leaves the new value in the
                                                          ' editor and not yet committed to the bound row.
                                                          f.grdViewLop.BeginEdit(True)
                                                          CType(f.grdViewLop.CurrentCell, DataGridViewCheckBoxCell).EditingCellFormattedValue = True
                                                          ' NotifyCurrentCellDirty marks the uncommitted tick
                                                          ' as a change. This is the state in which the update
                                                          ' and save buttons must still pick it up.
                                                          f.grdViewLop.NotifyCurrentCellDirty(True)
                                                          ' Messages records each frmThongbao text shown
                                                          ' during the click and answers it with OK. Exactly
                                                          ' one success text is expected here.
                                                          Assert.Equal({"Cập nhật chương trình đào tạo ở bảng điểm thành công !"}, Messages(Sub() f.btnUpdateCTDT.PerformClick()))
                                                          Assert.Equal({"Đã cập nhật thành công !"}, Messages(Sub() f.cmdSave.PerformClick()))
                                                          ' Closing the dialog ends its modal loop, which lets
                                                          ' the menu click passed to WithDialog return.
                                                          f.cmdClose.PerformClick()
                                                      End Sub, Sub() Item(main, main.mnuChuongTrinhDaoTaoGanLop, s).PerformClick())
            ' The drop-down opened by Item is closed before main is disposed.
            main.mnuKeHoach.HideDropDown()
        End Using
        ' Saving wrote s.Dt(0) into class L2's svLop row.
        Assert.Equal(s.Dt(0), Id("SELECT ID_dt FROM svLop WHERE ID_lop = @p0", s.Lop(2)))
        ' Pushing to the grade table set the curriculum on the grade row of class 0.
        Assert.Equal(s.Dt(0), Id("SELECT ID_dt FROM svDiem WHERE ID_diem = @p0", diem(0)))
        ' The newly ticked class 2 got the same curriculum on its grade row.
        Assert.Equal(s.Dt(0), Id("SELECT ID_dt FROM svDiem WHERE ID_diem = @p0", diem(2)))
        ' This goes through ExecuteScalar directly because Id's CInt would throw on DBNull. The
        ' class-3 row stays NULL.
        Assert.Equal(DBNull.Value, DataAccess.ExecuteScalar("SELECT ID_dt FROM svDiem WHERE ID_diem = @p0", diem(3)))
    End Sub

    <Fact>
    Public Sub Certificate_SubjectsAddedFilteredDeletedAndExported()
        Dim s As New SchoolData
        ' A GUID file name in the temp folder keeps runs from reusing an existing workbook.
        Dim xlsx As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString & ".xlsx")
        ' list reads what is stored for certificate type 3 and s.Dt(0), sorted by code and joined
        ' by commas. The grid can then be checked against the database.
        Dim list As Func(Of String) = Function() String.Join(",", DataAccess.GetDataTable("SELECT m.Ky_hieu FROM svLoaiChungChiDanhSachMon x JOIN tkbMonHoc m ON m.ID_mon = x.ID_mon" &
                                                                " WHERE x.ID_chung_chi = 3 AND x.ID_dt = @p0 ORDER BY 1", s.Dt(0)).Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString))
        Using main As New frmMain
            main.Show()
            WithDialog(Of frmChungChiAddMonHoc)(Sub(f)
                                                    ' shown walks a grid's bound DataView in its current
                                                    ' order and strips s.Tag. Expectations can then be
                                                    ' written as plain M0..M3.
                                                    Dim shown As Func(Of DataGridView, String) = Function(g) String.Join(",", CType(g.DataSource, DataView).Cast(Of DataRowView).Select(Function(r) r("Ky_hieu").ToString.Replace(s.Tag, "")))
                                                    ' The picker stands on the curriculum's classes: its four subjects.
                                                    Assert.Equal(s.He, f.HeKhoaKhoaLop1.ID_he)
                                                    Assert.Equal("M0,M1,M2,M3", shown(f.grdMonHoc))
                                                    ' Type 3 is the same certificate type that list
                                                    ' queries.
                                                    f.cmbLoaiChungChi.SelectedValue = 3
                                                    Assert.Equal("", shown(f.grdMonHocChungChi))
                                                    ' Text in txtKy_hieu filters the subject grid at
                                                    ' once, with no search button.
                                                    f.txtKy_hieu.Text = "M1"
                                                    Assert.Equal("M1", shown(f.grdMonHoc))
                                                    ' With the filter on, check-all and add assign only
                                                    ' M1, as the next check shows.
                                                    f.chkCheck_all.Checked = True
                                                    Assert.Equal({"Bạn đã gán thành công môn chứng chỉ!"}, Messages(Sub() f.btnThem.PerformClick()))
                                                    Assert.Equal("M1", shown(f.grdMonHocChungChi))
                                                    ' The form's in-memory curriculum, found by Tim_idx
                                                    ' of s.Dt(0), has its detail flagged
                                                    ' Khong_tinh_TBCHT as soon as a certificate subject
                                                    ' is added.
                                                    Assert.True(f.clsCTDT.get_ChuongTrinhDaoTao(f.clsCTDT.Tim_idx(s.Dt(0))).ChuongTrinhDaoTaoChiTiet.Khong_tinh_TBCHT)
                                                    ' Clearing the filter shows all four subjects again,
                                                    ' including M1, which is already assigned.
                                                    f.txtKy_hieu.Text = ""
                                                    f.chkCheck_all.Checked = True
                                                    Assert.Equal({"Bạn đã gán thành công môn chứng chỉ!"}, Messages(Sub() f.btnThem.PerformClick()))
                                                    ' M1 appears once after the second add, so adding it
                                                    ' again does not duplicate it.
                                                    Assert.Equal("M0,M1,M2,M3", shown(f.grdMonHocChungChi))
                                                    Assert.Equal("M0,M1,M2,M3", list().Replace(s.Tag, ""))
                                                    ' Delete the ticked M2.
                                                    CType(f.grdMonHocChungChi.DataSource, DataView)(2)("Chon") = 1
                                                    ' Xoa removes only the ticked row and leaves M0, M1
                                                    ' and M3.
                                                    f.btnXoa.PerformClick()
                                                    Assert.Equal("M0,M1,M3", shown(f.grdMonHocChungChi))
                                                    ' SaveAs answers the save dialog with the temp path.
                                                    ' The workbook is read back after the form closes.
                                                    SaveAs(xlsx, Sub() f.Excel.PerformClick())
                                                    f.cmdClose.PerformClick()
                                                    ' Thoat is set by closing through cmdClose.
                                                    Assert.True(f.Thoat)
                                                End Sub, Sub() Item(main, main.mnuChungChiAddMonHoc, s).PerformClick())
            main.mnuKeHoach.HideDropDown()
        End Using
        ' The deletion reached the database, not only the grid.
        Assert.Equal("M0,M1,M3", list().Replace(s.Tag, ""))
        ' The flag seen on the in-memory object was also stored in svChuongTrinhDaoTaoChiTiet for
        ' M1.
        Assert.True(CBool(DataAccess.ExecuteScalar("SELECT Khong_tinh_TBCHT FROM svChuongTrinhDaoTaoChiTiet WHERE ID_dt = @p0 AND ID_mon = @p1", s.Dt(0), s.Mon(1))))
        Using fs As New FileStream(xlsx, FileMode.Open)
            Dim sheet As ISheet = WorkbookFactory.Create(fs).GetSheetAt(0)
            ' The title sits in row 0, column 2 of the first sheet.
            Assert.Equal("DANH SÁCH MÔN HỌC CHỨNG CHỈ", sheet.GetRow(0).GetCell(2).StringCellValue)
            ' Row 1 carries the hệ heading in upper case.
            Assert.StartsWith("HỆ HỆ " & s.Tag.ToUpper, sheet.GetRow(1).GetCell(1).StringCellValue)
            ' LastRowNum is zero-based, so 6 means seven rows. The last of them holds M3, the last
            ' of the three remaining subjects.
            Assert.Equal(6, sheet.LastRowNum)
            Assert.Contains("M3" & s.Tag, sheet.GetRow(6).Cells.Select(Function(c) c.ToString))
        End Using
    End Sub
End Class
