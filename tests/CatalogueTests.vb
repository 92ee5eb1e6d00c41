Imports GarviLin.DAL

''' <summary>The lecturer dialog, plan symbols, lecturers per subject and class
''' shifts, each from where the program opens it.</summary>
<Collection("db")>
Public Class CatalogueTests
    Private Tag As String = Guid.NewGuid.ToString("N").Substring(0, 6)

    ''' <summary>
    ''' Every test starts signed in as admin; an empty result from SignIn is treated as a successful
    ''' login. The login form is disposed before the test body runs.
    ''' </summary>
    Public Sub New()
        Using frm As New frmLogin
            frm.Show()
            Assert.Empty(SignIn(frm, "admin", "admin"))
        End Using
    End Sub

    ''' <summary>Answers frmGiaoVien, opened by the menu item, with fill; returns the messages of the Lưu clicks.</summary>
    Private Function GiaoVienDialog(ByVal item As ToolStripItem, ByVal fill As Action(Of frmGiaoVien)) As List(Of String)
        Dim seen As New List(Of String)
        WithDialog(Of frmGiaoVien)(Sub(f)
                                       seen.AddRange(Messages(Sub() f.cmdAdd.PerformClick()))
                                       fill(f)
                                       seen.AddRange(Messages(Sub() f.cmdAdd.PerformClick()))
                                   End Sub, Sub() item.PerformClick())
        Return seen
    End Function

    <Fact>
    Public Sub GiaoVien_AddedWithRequiredFieldsThenEditedAndSavedAgain()
        Dim khoa As Integer = Id("INSERT INTO svKhoa (Ten_khoa) VALUES (@p0) RETURNING ID_khoa", "K" & Tag)
        Dim bm As Integer = Id("INSERT INTO tkbBoMon (Bo_mon, ID_khoa) VALUES (@p0, @p1) RETURNING ID_bm", "BM" & Tag, khoa)
        Using main As New frmMain
            main.Show()
            ' Lưu with an empty Mã cán bộ is refused; then the fields are filled and saved.
            Dim seen As List(Of String) = GiaoVienDialog(main.mnuThemGiaoVien, Sub(f)
                                                                                  f.txtMaCanBo.Text = "CB" & Tag
                                                                                  f.txtHoTen.Text = "Nguyễn Thị " & Tag
                                                                                  f.rdbNu.Checked = True
                                                                                  f.dtpNgaySinh.Value = New Date(1980, 5, 17)
                                                                                  f.dtpNgaySinh.Checked = True
                                                                                  f.cmbKhoa.SelectedValue = khoa
                                                                                  f.cmbBoMon.SelectedValue = bm
                                                                                  ' Index 3 of cmbHocVi is expected to be stored as
                                                                                  ' ID_hoc_vi 3, and the edit dialog later shows it as
                                                                                  ' "Thạc sĩ".
                                                                                  f.cmbHocVi.SelectedIndex = 3
                                                                                  f.chkCo_huu.Checked = True
                                                                              End Sub)
            ' Exactly one message is expected: the refusal from the first, empty click. The second
            ' click, after fill, must save silently.
            Assert.Equal({"Bạn phải nhập đầy đủ thông tin có dấu đỏ bên cạnh!"}, seen)
            Dim gv As DataRow = DataAccess.GetDataTable("SELECT * FROM tkbGiaoVien WHERE Ma_cb = @p0", "CB" & Tag).Rows(0)
            ' rdbNu is stored as ID_gioi_tinh 1. Ngay_cap_CMND was never set, so it comes back as
            ' DBNull, whose ToString is the empty string expected last.
            Assert.Equal({"Nguyễn Thị " & Tag, "1", "17/05/1980", khoa.ToString, "3", "True", ""},
                {gv("Ho_ten"), gv("ID_gioi_tinh"), CDate(gv("Ngay_sinh")).ToString("dd/MM/yyyy"), gv("ID_khoa"), gv("ID_hoc_vi"), gv("Co_huu"), gv("Ngay_cap_CMND")}.Select(Function(v) v.ToString))
            ' The chosen bộ môn is saved in the separate tkbBoMonGiangVien link table, keyed by
            ' the new lecturer's ID_cb, not in tkbGiaoVien itself.
            Assert.Equal(bm, Id("SELECT ID_bm FROM tkbBoMonGiangVien WHERE ID_cb = @p0", gv("ID_cb")))

            ' Sửa giảng viên lists the lecturer; the dialog shows what was saved and saves the edit.
            main.mnuSuaGiaoVien.ShowDropDown()
            ' The items are read while the drop-down is open. Each item's Tag holds a lecturer
            ' ID_cb, and Single also proves this lecturer is listed exactly once.
            Dim item As ToolStripItem = main.mnuSuaGiaoVien.DropDownItems.Cast(Of ToolStripItem).Single(Function(i) CInt(i.Tag) = CInt(gv("ID_cb")))
            main.mnuSuaGiaoVien.HideDropDown()
            Dim shown As String = ""
            ' Assert.Empty requires that neither Lưu click on the loaded lecturer gives any
            ' message.
            Assert.Empty(GiaoVienDialog(item, Sub(f)
                                                  shown = String.Join("|", f.txtHoTen.Text, f.rdbNu.Checked, f.dtpNgaySinh.Value.ToString("dd/MM/yyyy"), f.cmbBoMon.Text, f.cmbHocVi.Text)
                                                  f.txtHoTen.Text = "Trần Văn " & Tag
                                                  f.rdbNam.Checked = True
                                              End Sub))
            Assert.Equal("Nguyễn Thị " & Tag & "|True|17/05/1980|BM" & Tag & "|Thạc sĩ", shown)
            ' count(*) OVER () must be 1, so both Lưu clicks in the edit dialog updated the same
            ' row rather than inserting a second lecturer with the same Ma_cb. rdbNam is stored as
            ' ID_gioi_tinh 0.
            Assert.Equal("Trần Văn " & Tag & "|0|1", String.Join("|", DataAccess.GetDataTable("SELECT Ho_ten, ID_gioi_tinh, count(*) OVER () FROM tkbGiaoVien WHERE Ma_cb = @p0", "CB" & Tag).Rows(0).ItemArray))
        End Using
    End Sub

    <Fact>
    Public Sub GiaoVien_DaiNamNeedsDepartmentAndVisitingLecturersBankDetails()
        ' The Don_vi_su_dung setting switches the dialog to DHDAINAM's stricter checks. The
        ' Finally block resets it to the empty string even when an assertion fails, so later tests
        ' in the collection see the default.
        Param("Don_vi_su_dung", "DHDAINAM")
        Try
            Using main As New frmMain
                main.Show()
                Dim refused As Boolean, saved As Boolean
                WithDialog(Of frmGiaoVien)(Sub(f)
                                               f.txtMaCanBo.Text = "DN" & Tag
                                               f.txtHoTen.Text = "Thỉnh giảng " & Tag
                                               ' The department is cleared and the
                                               ' visiting-lecturer box ticked, while
                                               ' txtSo_tai_khoan is filled. Refusal is then
                                               ' expected as exactly one message, an error on
                                               ' txtEmail, and none on the filled account number.
                                               f.cmbBoMon.SelectedIndex = -1
                                               f.chkThinh_giang.Checked = True
                                               f.txtSo_tai_khoan.Text = "0123"
                                               refused = Messages(Sub() f.cmdAdd.PerformClick()).Count = 1 AndAlso f.ErrorProvider1.GetError(f.txtEmail) <> "" AndAlso
                                                   f.ErrorProvider1.GetError(f.txtSo_tai_khoan) = ""
                                               f.cmdClose.PerformClick()
                                               ' f.Thoat is expected to be True after the refused
                                               ' save and Close, which the test reads as nothing
                                               ' having been saved. The count query below confirms
                                               ' that no row reached the table.
                                               saved = Not f.Thoat
                                           End Sub, Sub() main.mnuThemGiaoVien.PerformClick())
                Assert.True(refused)
                Assert.False(saved)
                Assert.Equal(0, Id("SELECT count(*) FROM tkbGiaoVien WHERE Ma_cb = @p0", "DN" & Tag))
            End Using
        Finally
            Param("Don_vi_su_dung", "")
        End Try
    End Sub

    <Fact>
    Public Sub KeHoachKyHieu_AddsRefusesDuplicateEditsCancelsAndDeletes()
        Using main As New frmMain
            main.Show()
            main.mnuKeHoachKyHieu.PerformClick()
            Dim f As frmKeHoachKyHieu = main.MdiChildren.OfType(Of frmKeHoachKyHieu).Single
            ' Each call starts a new symbol with Thêm, fills the three fields and returns the
            ' messages of Lưu. Adding the same Ky_hieu a second time must produce the duplicate
            ' warning.
            Dim Add As Func(Of String, List(Of String)) = Function(kh)
                                                               f.cmdAdd.PerformClick()
                                                               f.txtKy_hieu.Text = kh
                                                               f.txtTen_ky_hieu.Text = "Thi " & kh
                                                               f.txtbgColorName.Text = "Red"
                                                               Return Messages(Sub() f.cmdSave.PerformClick())
                                                           End Function
            ' Only this test's symbols (Ky_hieu ending in Tag) are kept, in grid order. The
            ' expected array lists H before T, so the grid is expected to order symbols by
            ' Ky_hieu.
            Dim Rows As Func(Of String()) = Function() f.grdKyHieu.Rows.Cast(Of DataGridViewRow).Where(Function(r) r.Cells("Ky_hieu").Value.ToString.EndsWith(Tag)).
                Select(Function(r) $"{r.Cells("Ky_hieu").Value}|{r.Cells("Ten_ky_hieu").Value}|{r.Cells("bgColorName").Value}").ToArray
            Assert.Empty(Add("T" & Tag))
            Assert.Equal({"Ký hiệu đã tồn tại, bạn không thể thêm mới!"}, Add("T" & Tag))
            Assert.Empty(Add("H" & Tag))
            Assert.Equal({"H" & Tag & "|Thi H" & Tag & "|Red", "T" & Tag & "|Thi T" & Tag & "|Red"}, Rows())

            ' Edit the first row; Cancel leaves edit mode without saving.
            Dim Chon As Action(Of String) = Sub(kh) f.grdKyHieu.CurrentCell = f.grdKyHieu.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("Ky_hieu").Value = kh).Cells("Ky_hieu")
            Chon("H" & Tag)
            f.cmdEdit.PerformClick()
            f.txtTen_ky_hieu.Text = "Học " & Tag
            f.cmdCancel.PerformClick()
            ' cmdAdd visible again and txtKy_hieu disabled are the signs that the form has left
            ' edit mode. The next assertion checks that the typed name was thrown away.
            Assert.True(f.cmdAdd.Visible And Not f.txtKy_hieu.Enabled)
            Assert.Equal("Thi H" & Tag, f.txtTen_ky_hieu.Text)
            Chon("H" & Tag)
            f.cmdEdit.PerformClick()
            f.txtTen_ky_hieu.Text = "Học " & Tag
            f.chkHoc_van_hoa.Checked = True
            Assert.Empty(Messages(Sub() f.cmdSave.PerformClick()))
            Assert.Equal("H" & Tag & "|Học " & Tag & "|Red", Rows()(0))

            Chon("T" & Tag)
            ' DialogResult.Yes is supplied as the answer to the delete confirmation, which must be
            ' the only message shown.
            Assert.Equal({"Chắc chắn bạn muốn xóa không?"}, Messages(Sub() f.cmdDelete.PerformClick(), DialogResult.Yes))
            Assert.Equal({"H" & Tag & "|Học " & Tag & "|Red"}, Rows())
            ' Exactly one of the test's symbols has Hoc_van_hoa set: H, ticked during the edit.
            ' Deleted T is gone.
            Assert.Equal(1, Id("SELECT count(*) FROM tkbKeHoachKyHieu WHERE Ky_hieu LIKE @p0 AND Hoc_van_hoa", "%" & Tag))

            ' Opened again: Sửa straight away edits the highlighted symbol, and Lưu updates it.
            f.Close()
            main.mnuKeHoachKyHieu.PerformClick()
            f = main.MdiChildren.OfType(Of frmKeHoachKyHieu).Single
            ' The total row count is taken before an unchanged Sửa then Lưu. It must be the same
            ' afterwards, so saving an edit must not insert a row.
            Dim n As Integer = Id("SELECT count(*) FROM tkbKeHoachKyHieu")
            f.cmdEdit.PerformClick()
            Assert.Equal(f.grdKyHieu.CurrentRow.Cells("Ky_hieu").Value, f.txtKy_hieu.Text)
            Assert.Empty(Messages(Sub() f.cmdSave.PerformClick()))
            Assert.Equal(n, Id("SELECT count(*) FROM tkbKeHoachKyHieu"))
        End Using
    End Sub

    <Fact>
    Public Sub MonGiaoVien_FromTheTimetableSavesTheLecturerCountsOfTheTermAndShowsThemAgain()
        Dim nh As String = "NH" & Tag, kh As Integer = Id("INSERT INTO tkbKeHoachNam (Nam_hoc) VALUES (@p0) RETURNING ID_kh", nh)
        ' ON CONFLICT DO NOTHING lets every run share the 2023 khóa học row, instead of failing
        ' when an earlier run already inserted it.
        DataAccess.ExecuteNonQuery("INSERT INTO svKhoaHoc (Khoa_hoc) VALUES (2023) ON CONFLICT DO NOTHING")
        Dim lop As Integer = Id("INSERT INTO svLop (Ten_lop, ID_he, ID_khoa, Khoa_hoc, ID_chuyen_nganh) VALUES (@p0, @p1, @p2, 2023, @p3) RETURNING ID_lop", "L" & Tag,
            Id("INSERT INTO svHe (Ten_he) VALUES (@p0) RETURNING ID_he", "He" & Tag), Id("INSERT INTO svKhoa (Ten_khoa) VALUES (@p0) RETURNING ID_khoa", "K" & Tag),
            Id("INSERT INTO svChuyenNganh (Ma_chuyen_nganh, Chuyen_nganh) VALUES (@p0, @p0) RETURNING ID_chuyen_nganh", "CN" & Tag))
        Dim mon(2) As Integer
        For i As Integer = 0 To 2
            mon(i) = Id("INSERT INTO tkbMonHoc (Ky_hieu, Ten_mon, So_hoc_trinh) VALUES (@p0, @p1, 3) RETURNING ID_mon", "M" & i & Tag, "Môn " & i)
            ' Subjects 0 and 1 in term 1 (subject 0 twice: two plan rows), subject 2 in term 2.
            For k As Integer = 0 To If(i = 0, 1, 0)
                DataAccess.ExecuteNonQuery("INSERT INTO tkbKeHoachMon (ID_lop, ID_mon, ID_kh, Hoc_ky, Nam_hoc) VALUES (@p0, @p1, @p2, @p3, @p4)", lop, mon(i), kh, If(i = 2, 2, 1), nh)
            Next
        Next
        ' Opened from the timetable's "Nhập số lượng giáo viên giảng dạy" for the term shown there.
        Dim main As New frmMain
        main.Show()
        Assert.Empty(Messages(Sub() main.mnuThoiKhoaBieu.PerformClick()))
        Dim tkb As frmThoiKhoaBieuMain = main.MdiChildren.OfType(Of frmThoiKhoaBieuMain).Single
        ' Messages is used here only to absorb any message raised while choosing the year and
        ' term; its result is not checked.
        Messages(Sub()
                     tkb.cmbNam_hoc.SelectedValue = kh
                     tkb.cmbHoc_ky.SelectedIndex = 0
                 End Sub)
        ' Each call opens a fresh frmMonGiaoVien from the timetable menu, runs act on it and
        ' closes it. The form is returned so its state can be checked after it closes.
        Dim Open As Func(Of Action(Of frmMonGiaoVien), frmMonGiaoVien) = Function(act)
                                                                           Dim frm As frmMonGiaoVien = Nothing
                                                                           WithDialog(Of frmMonGiaoVien)(Sub(f)
                                                                                                             frm = f
                                                                                                             act(f)
                                                                                                             f.Close()
                                                                                                         End Sub, Sub() tkb.mnuGiaoVienDay.PerformClick())
                                                                           Return frm
                                                                       End Function
        Dim Grid As Func(Of frmMonGiaoVien, String()) = Function(f) f.grdLop.Rows.Cast(Of DataGridViewRow).Select(Function(r) $"{r.Cells("Ky_hieu").Value}={r.Cells("So_giao_vien").Value}").ToArray
        Dim saved As List(Of String) = Nothing, before() As String = Nothing, combos As String = ""
        Dim first As frmMonGiaoVien = Open(Sub(f)
                                               before = Grid(f)
                                               combos = f.cmbHoc_ky.Text & "|" & f.cmbNam_hoc.Text
                                               f.grdLop.Rows(0).Cells("So_giao_vien").Value = "3"
                                               saved = Messages(Sub() f.cmdSave.PerformClick())
                                           End Sub)
        ' Only term 1 subjects are listed, and M0 appears once even though it has two plan rows.
        ' The initial count for each subject is 1.
        Assert.Equal({"M0" & Tag & "=1", "M1" & Tag & "=1"}, before)
        Assert.Equal("1|" & nh, combos)
        Assert.Equal({"Bạn đã cập nhật số lượng giáo viên thành công !"}, saved)
        Assert.True(first.Save)
        Dim again() As String = Nothing
        Open(Sub(f) again = Grid(f))
        Assert.Equal({"M0" & Tag & "=3", "M1" & Tag & "=1"}, again)
        ' Two rows are saved for term 1, one per listed subject. This includes M1, whose count was
        ' left at 1.
        Assert.Equal(2, Id("SELECT count(*) FROM tkbMonGiaoVien WHERE Nam_hoc = @p0 AND Hoc_ky = 1", nh))
        ' The same menu's "Thêm ngày nghỉ…" opens the lecturers' calendar beside the timetable.
        Assert.Empty(Messages(Sub() tkb.mnuNgayNghi.PerformClick()))
        Assert.Single(main.MdiChildren.OfType(Of frmLichNgoaiKhoaGiaoVien))
        main.Close()
    End Sub

    <Fact>
    Public Sub PhanBoCaHoc_MovesClassesBetweenShiftsAndSaves()
        DataAccess.ExecuteNonQuery("INSERT INTO svKhoaHoc (Khoa_hoc) VALUES (2023) ON CONFLICT DO NOTHING")
        Dim he As Integer = Id("INSERT INTO svHe (Ten_he) VALUES (@p0) RETURNING ID_he", "He" & Tag)
        Dim khoa As Integer = Id("INSERT INTO svKhoa (Ten_khoa) VALUES (@p0) RETURNING ID_khoa", "K" & Tag)
        Dim cn As Integer = Id("INSERT INTO svChuyenNganh (Ma_chuyen_nganh, Chuyen_nganh) VALUES (@p0, @p0) RETURNING ID_chuyen_nganh", "CN" & Tag)
        Dim lop(2) As Integer
        For i As Integer = 0 To 2
            ' L0 and L1 without a shift, L2 in the afternoon.
            lop(i) = Id("INSERT INTO svLop (Ten_lop, ID_he, ID_khoa, Khoa_hoc, ID_chuyen_nganh, Ca_hoc) VALUES (@p0, @p1, @p2, 2023, @p3, @p4) RETURNING ID_lop",
                "L" & i & Tag, he, khoa, cn, If(i = 2, 1, -1))
        Next
        ' Column 1 holds the class name. Only this test's classes (names ending in Tag) are kept,
        ' in grid order.
        Dim Names As Func(Of DataGridView, String()) = Function(g) g.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(1).Value.ToString).Where(Function(n) n.EndsWith(Tag)).ToArray
        ' Pass 0 moves L0 into the chosen shift and saves. Pass 1 opens a new main form to check
        ' that the saved assignment is read back from the database, then leaves the loop. Exit For
        ' still disposes main through the Using block.
        For pass As Integer = 0 To 1
            Using main As New frmMain
                main.Show()
                main.mnuPhanBoCaHoc.PerformClick()
                Dim f As frmPhanBoCaHoc = main.MdiChildren.OfType(Of frmPhanBoCaHoc).Single
                ' Index 1 of cmbCa_hoc is the shift stored as Ca_hoc 1, L2's shift. The left grid
                ' lists classes with no shift (Ca_hoc -1), and the right grid lists those in the
                ' chosen shift.
                f.cmbCa_hoc.SelectedIndex = 1
                If pass = 1 Then
                    Assert.Equal({"L1" & Tag}, Names(f.grdViewLop))
                    Assert.Equal({"L0" & Tag, "L2" & Tag}, Names(f.grdViewLopCaHoc))
                    Exit For
                End If
                Assert.Equal({"L0" & Tag, "L1" & Tag}, Names(f.grdViewLop))
                Assert.Equal({"L2" & Tag}, Names(f.grdViewLopCaHoc))
                ' The filters narrow both grids to this test's classes; tick L0 and move it.
                f.cmbID_he.SelectedValue = he
                f.cmbID_khoa.SelectedValue = khoa
                f.cmbKhoa_hoc.SelectedValue = 2023
                ' The filters leave L0 first in the left grid's DataView, as the order asserted
                ' above shows. Ticking its Chon column marks it for btnAdd.
                CType(f.grdViewLop.DataSource, DataView)(0)("Chon") = True
                f.btnAdd.PerformClick()
                ' Another shift before saving drops the move from both grids; move L0 again.
                f.cmbCa_hoc.SelectedIndex = 0
                f.cmbCa_hoc.SelectedIndex = 1
                Assert.Equal({"L0" & Tag, "L1" & Tag}, Names(f.grdViewLop))
                Assert.Equal({"L2" & Tag}, Names(f.grdViewLopCaHoc))
                CType(f.grdViewLop.DataSource, DataView)(0)("Chon") = True
                f.btnAdd.PerformClick()
                Assert.Equal({"L1" & Tag}, Names(f.grdViewLop))
                ' After the filters, the chosen shift holds L2 and the moved L0, so the label
                ' counts 2.
                Assert.Equal("2", f.lblSo_lop.Text)
                Assert.Equal({"Đã cập nhật ca học thành công !"}, Messages(Sub() f.cmdSave.PerformClick()))
            End Using
        Next
        ' L0 is saved into shift 1, L1 keeps -1 (no shift), and L2 stays in shift 1.
        Assert.Equal({1, -1, 1}, lop.Select(Function(l) Id("SELECT Ca_hoc FROM svLop WHERE ID_lop = @p0", l)))
    End Sub
End Class
