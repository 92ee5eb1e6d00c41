Imports System.IO
Imports GarviLin.DAL
Imports NPOI.SS.UserModel

''' <summary>The term's lecturer assignment plan from the main menu: generated from the
''' curricula, a subject added through frmKeHoachMonChiTietChonMon, filtered, hours and lecturer
''' saved, a row deleted, exported.</summary>
<Collection("db")>
Public Class KeHoachPhanGiaoVienTests
    <Fact>
    Public Sub AssignmentPlan_GeneratedSubjectAddedEditedSavedDeletedAndExported()
        ' s supplies the seeded IDs and the Tag suffix. The readers below strip that suffix so the
        ' expected values read L0, M0 and so on.
        Dim s As New SchoolData
        ' A unique temporary path for the Excel export, read back at the end.
        Dim xlsx As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString & ".xlsx")
        ' plan reads the stored term-1 rows for the year as "class,code,hours,lecturer" joined by
        ' ";", sorted by class then code. A lecturer of 0 means none is assigned.
        Dim plan As Func(Of String) = Function() String.Join(";", DataAccess.GetDataTable("SELECT l.Ten_lop, m.Ky_hieu, p.So_tiet_ke_hoach, p.ID_cb FROM tkbKeHoachPhanGiaoVien p" &
            " JOIN svLop l ON l.ID_lop = p.ID_lop JOIN tkbMonHoc m ON m.ID_mon = p.ID_mon WHERE p.Nam_hoc = @p0 AND p.Hoc_ky = 1 ORDER BY 1, 2", s.Nam_hoc).Rows.Cast(Of DataRow).Select(
            Function(r) String.Join(",", r.ItemArray).Replace(s.Tag, "")))
        Using main As New frmMain
            main.Show()
            Assert.Empty(Messages(Sub() main.mnuKeHoachPhanGiaoVien.PerformClick()))
            ' The menu opens the form as an MDI child; Single also asserts only one was opened.
            Dim f As frmKeHoachPhanGiaoVien = main.MdiChildren.OfType(Of frmKeHoachPhanGiaoVien).Single
            ' shown reads what the grid's DataView currently exposes after its filters, as
            ' class,code pairs. plan, by contrast, reads what is stored.
            Dim shown As Func(Of String) = Function() String.Join(";", CType(f.grdViewKHGiaoVien.DataSource, DataView).Cast(Of DataRowView).Select(
                Function(r) (r("Ten_lop") & "," & r("Ky_hieu")).Replace(s.Tag, "")))
            Assert.Empty(Messages(Sub()
                                      f.cmbNam_hoc.SelectedValue = s.ID_kh
                                      f.cmbHoc_ky.SelectedIndex = 0
                                      f.HeKhoaKhoaLop1.cmbID_he.SelectedValue = s.He
                                      f.HeKhoaKhoaLop1.cmbID_khoa.SelectedValue = s.Khoa
                                      f.HeKhoaKhoaLop1.cmbKhoa_hoc.SelectedValue = s.Year
                                      f.HeKhoaKhoaLop1.cmbID_chuyen_nganh.SelectedValue = s.Cn(0)
                                  End Sub))
            ' Classes 0 and 1 get curriculum 0's first-term subjects; class 2 has no curriculum.
            Assert.Equal({"Bạn có chắc chắn muốn tạo kế hoạch môn hay không?", "Đã tạo xong kế hoạch lớp - môn học !"}, Messages(Sub() f.cmdAdd.PerformClick(), DialogResult.Yes))
            ' Hours 30 and 45 come from the curriculum, and no lecturer is set yet.
            Assert.Equal("L0,M0,30,0;L0,M1,45,0;L1,M0,30,0;L1,M1,45,0", plan())
            Assert.Equal("L0,M0;L0,M1;L1,M0;L1,M1", shown())

            ' Add the second-term theory subject of the first knowledge block to the three classes.
            Assert.Equal({"Đã thêm môn vào kế hoạch lớp - môn học !"},
                         Messages(Sub() WithDialog(Of frmKeHoachMonChiTietChonMon)(Sub(c)
                                                                                       Dim dv As DataView = c.grdViewCTDTChiTiet.DataSource
                                                                                       ' Before filtering, the choice dialog lists four
                                                                                       ' curriculum rows.
                                                                                       Assert.Equal(4, dv.Count)
                                                                                       c.cmbKien_thuc.SelectedValue = 1
                                                                                       c.cmbKy_thu.SelectedIndex = 1
                                                                                       ' With block 1 and the second term chosen, exactly
                                                                                       ' one row remains, M2; Single fails otherwise.
                                                                                       Assert.Equal("M2" & s.Tag, dv.Cast(Of DataRowView).Single()("Ten_mon").ToString.Replace("Môn ", "M"))
                                                                                       ' Ticking Chon on the view's row is what marks it
                                                                                       ' for saving.
                                                                                       dv(0)("Chon") = True
                                                                                       c.cmdSave.PerformClick()
                                                                                   End Sub, Sub() f.cmdThemMonHoc.PerformClick())))
            ' M2 is added at 60 hours to all three classes, including L2, which had no curriculum.
            ' The earlier rows are untouched.
            Assert.Equal("L0,M0,30,0;L0,M1,45,0;L0,M2,60,0;L1,M0,30,0;L1,M1,45,0;L1,M2,60,0;L2,M2,60,0", plan())

            ' Filters: subject code, then department 0 with its lecturers (and none) to choose from.
            f.txtKy_hieu.Text = "M2"
            Assert.Equal("L0,M2;L1,M2;L2,M2", shown())
            ' Clearing the code filter and choosing department 0 still leaves all seven rows, as
            ' the next check shows.
            f.txtKy_hieu.Text = ""
            f.cmbID_bm.SelectedValue = s.Bm(0)
            Assert.Equal(7, CType(f.grdViewKHGiaoVien.DataSource, DataView).Count)
            Dim gv As DataView = CType(f.grdViewKHGiaoVien.Columns("ID_cb"), DataGridViewComboBoxColumn).DataSource
            ' The lecturer choices are 0 (none) plus three lecturers. They are sorted before
            ' comparing, so the expected order assumes Gv(0) < Gv(1) < Gv(2).
            Assert.Equal({0, s.Gv(0), s.Gv(1), s.Gv(2)}, gv.Cast(Of DataRowView).Select(Function(r) CInt(r("ID_cb"))).OrderBy(Function(x) x))

            ' The lecturer of L1×M0, chosen in its cell, and hours typed into the first row (its edit
            ' begun, as Mono begins it), saved straight away; shown by name.
            ChooseInCell(f.grdViewKHGiaoVien, 3, "ID_cb", s.Gv(1))
            f.grdViewKHGiaoVien.CurrentCell = f.grdViewKHGiaoVien.Rows(0).Cells("So_tiet_ke_hoach")
            ' The row's DataRowView is put into edit first, and then the grid cell enters editing.
            CType(f.grdViewKHGiaoVien.Rows(0).DataBoundItem, DataRowView).BeginEdit()
            Assert.True(f.grdViewKHGiaoVien.BeginEdit(False))
            ' The typed text replaces the row's 30 hours; Save below must commit this pending
            ' edit.
            f.grdViewKHGiaoVien.EditingControl.Text = "40"
            Assert.Equal({"Lưu kế hoạch thành công"}, Messages(Sub() f.cmdSave.PerformClick()))
            ' Only the two edited values change: L0×M0 now has 40 hours and L1×M0 has lecturer
            ' Gv(1).
            Assert.Equal("L0,M0,40,0;L0,M1,45,0;L0,M2,60,0;L1,M0,30," & s.Gv(1) & ";L1,M1,45,0;L1,M2,60,0;L2,M2,60,0", plan())
            ' The combo column shows the lecturer's name, not the stored ID.
            Assert.Equal("Giáo viên 1" & s.Tag, f.grdViewKHGiaoVien.Rows(3).Cells("ID_cb").FormattedValue)
            Assert.Equal("40", f.grdViewKHGiaoVien.Rows(0).Cells("So_tiet_ke_hoach").FormattedValue)

            ' Tick all, untick all but L2×M2, delete it.
            f.chkAll1.Checked = True
            ' Chon holds the integer 1 when ticked.
            Assert.True(CType(f.grdViewKHGiaoVien.DataSource, DataView).Cast(Of DataRowView).All(Function(r) CInt(r("Chon")) = 1))
            f.chkAll1.Checked = False
            ' Index 6 is the last of the seven rows, L2×M2.
            CType(f.grdViewKHGiaoVien.DataSource, DataView)(6)("Chon") = 1
            Assert.Equal({"Bạn có chắc chắn muốn xóa kế hoạch môn hay không?", "Đã xóa thành công kế môn phân công giáo viên!"}, Messages(Sub() f.cmdDelete.PerformClick(), DialogResult.Yes))
            ' Only the ticked L2×M2 row is deleted.
            Assert.Equal("L0,M0,40,0;L0,M1,45,0;L0,M2,60,0;L1,M0,30," & s.Gv(1) & ";L1,M1,45,0;L1,M2,60,0", plan())

            SaveAs(xlsx, Sub() f.cmdExcel.PerformClick())
            f.Close()
        End Using
        Using fs As New FileStream(xlsx, FileMode.Open)
            Dim sheet As ISheet = WorkbookFactory.Create(fs).GetSheetAt(0)
            ' LastRowNum is zero-based, so 6 means seven rows: a header row and the six plan rows.
            Assert.Equal(6, sheet.LastRowNum)
            ' Row 4 is the fourth data row, L1×M0. Of the five cells after the first, the third is
            ' skipped, leaving class, code, hours and the lecturer's name.
            Assert.Equal({"L1" & s.Tag, "M0" & s.Tag, "30", "Giáo viên 1" & s.Tag}, sheet.GetRow(4).Cells.Skip(1).Take(5).Where(Function(c, i) i <> 2).Select(Function(c) c.ToString))
        End Using
    End Sub
End Class
