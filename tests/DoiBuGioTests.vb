Imports System.IO
Imports GarviLin.DAL
Imports NPOI.SS.UserModel

''' <summary>Swapped and make-up hours (frmQuanLyDoiBuGio from the main menu): filtered,
''' approved and withdrawn with a reason, printed and exported.</summary>
<Collection("db")>
Public Class DoiBuGioTests
    ''' <summary>
    ''' A GUID prefix is appended to the names this test creates, so its rows can be told apart in
    ''' the shared database.
    ''' </summary>
    Private Tag As String = Guid.NewGuid.ToString("N").Substring(0, 6)

    <Fact>
    Public Sub QuanLyDoiBuGio_FiltersApprovesWithdrawsPrintsAndExports()
        Using frm As New frmLogin
            frm.Show()
            Assert.Empty(SignIn(frm, "admin", "admin"))
        End Using
        ' Intake 2023 is inserted first. ON CONFLICT DO NOTHING lets this rerun when another test
        ' already added it.
        DataAccess.ExecuteNonQuery("INSERT INTO svKhoaHoc (Khoa_hoc) VALUES (2023) ON CONFLICT DO NOTHING")
        ' The nested Id calls create the hệ, khoa and major inline, and their returned IDs go
        ' straight into the class row.
        Dim lop As Integer = Id("INSERT INTO svLop (Ten_lop, ID_he, ID_khoa, Khoa_hoc, ID_chuyen_nganh) VALUES (@p0, @p1, @p2, 2023, @p3) RETURNING ID_lop", "L" & Tag,
            Id("INSERT INTO svHe (Ten_he) VALUES (@p0) RETURNING ID_he", "He" & Tag), Id("INSERT INTO svKhoa (Ten_khoa) VALUES (@p0) RETURNING ID_khoa", "K" & Tag),
            Id("INSERT INTO svChuyenNganh (Ma_chuyen_nganh, Chuyen_nganh) VALUES (@p0, @p0) RETURNING ID_chuyen_nganh", "CN" & Tag))
        ' nh is both the year plan's Nam_hoc and the Nam_hoc stored on each subject plan row.
        Dim nh As String = "NH" & Tag, kh As Integer = Id("INSERT INTO tkbKeHoachNam (Nam_hoc) VALUES (@p0) RETURNING ID_kh", nh)
        Dim gvA As Integer = Id("INSERT INTO tkbGiaoVien (Ma_cb, Ho_ten) VALUES (@p0, @p1) RETURNING ID_cb", "A" & Tag, "A " & Tag)
        Dim gvB As Integer = Id("INSERT INTO tkbGiaoVien (Ma_cb, Ho_ten) VALUES (@p0, @p1) RETURNING ID_cb", "B" & Tag, "B " & Tag)
        Dim khm(1) As Integer
        For i As Integer = 0 To 1
            ' There are two term-1 subject plans for the one class: index 0 is Toán and index 1 is
            ' Văn, each with the tag.
            khm(i) = Id("INSERT INTO tkbKeHoachMon (ID_lop, ID_mon, ID_kh, Hoc_ky, Nam_hoc) VALUES (@p0, @p1, @p2, 1, @p3) RETURNING ID_kh_mon", lop,
                Id("INSERT INTO tkbMonHoc (Ky_hieu, Ten_mon) VALUES (@p0, @p1) RETURNING ID_mon", "M" & i & Tag, {"Toán", "Văn"}(i) & Tag), kh, nh)
        Next
        ' A swaps Toán today and took leave for Văn ten days ago; B swaps Văn today.
        Dim dk As Func(Of Integer, Integer, Integer, Integer, Integer) = Function(k, gv, daysAgo, tt) Id("INSERT INTO tkbDoiBuGio (ID_kh_mon, ID_cb, Tu_ngay, Tu_tiet, Den_ngay, Den_tiet, Ly_do, ID_trang_thai)" &
            " VALUES (@p0, @p1, current_date - @p2, 1, current_date + 1, 3, 'Công tác', @p3) RETURNING ID_doi_gio", khm(k), gv, daysAgo, tt)
        ' dk sets Tu_ngay to current_date minus daysAgo, Den_ngay to tomorrow, and periods 1 to 3.
        ' ID_trang_thai 2 shows as "Đăng ký đổi, bù giờ" and 3 as "Đăng ký nghỉ". So r(0) is A's
        ' Toán today, r(1) is A's Văn ten days ago and r(2) is B's Văn today.
        Dim r() As Integer = {dk(0, gvA, 0, 2), dk(1, gvA, 10, 3), dk(1, gvB, 0, 2)}

        Using main As New frmMain
            main.Show()
            main.mnuQuanLyDoiBuGio.PerformClick()
            ' The form opens as an MDI child. Single asserts that exactly one is open.
            Dim f As frmQuanLyDoiBuGio = main.MdiChildren.OfType(Of frmQuanLyDoiBuGio).Single
            ' Shown reads the grid's DataView in display order as lecturer, subject, registration
            ' type and approval state.
            Dim Shown As Func(Of String()) = Function() CType(f.grdViewDoiBuGio.DataSource, DataView).Cast(Of DataRowView).
                Select(Function(v) $"{v("Ho_ten")}|{v("Ten_mon")}|{v("Trang_thai_dang_ky")}|{v("Trang_thai_duyet")}").ToArray
            ' Choosing the year and term loads the list without any message.
            Assert.Empty(Messages(Sub()
                                      f.cmbNam_hoc.SelectedValue = kh
                                      f.cmbHoc_ky.SelectedIndex = 0
                                  End Sub))
            ' The dates default to today and no lecturer is chosen: today's registrations of both.
            Assert.Equal({"A " & Tag & "|Toán" & Tag & "|Đăng ký đổi, bù giờ|Chưa duyệt", "B " & Tag & "|Văn" & Tag & "|Đăng ký đổi, bù giờ|Chưa duyệt"}, Shown())
            ' Picking a lecturer filters at once, with no search click.
            Assert.Empty(Messages(Sub() f.cmbID_cb.SelectedValue = gvA))
            ' A's registration of today only.
            Assert.Equal({"A " & Tag & "|Toán" & Tag & "|Đăng ký đổi, bù giờ|Chưa duyệt"}, Shown())
            ' A changed start date takes effect only on search. Thirty days back reaches r(1),
            ' which is listed first.
            f.dtpTu_ngay.Value = Date.Today.AddDays(-30)
            f.cmdTim_kiem.PerformClick()
            Assert.Equal({"A " & Tag & "|Văn" & Tag & "|Đăng ký nghỉ|Chưa duyệt", "A " & Tag & "|Toán" & Tag & "|Đăng ký đổi, bù giờ|Chưa duyệt"}, Shown())
            ' The subject text filter with the lecturer cleared leaves both Văn rows, A's and B's.
            f.txtHoc_phan.Text = "Văn"
            f.cmbID_cb.SelectedIndex = -1
            f.cmdTim_kiem.PerformClick()
            Assert.Equal({"A " & Tag & "|Văn" & Tag & "|Đăng ký nghỉ|Chưa duyệt", "B " & Tag & "|Văn" & Tag & "|Đăng ký đổi, bù giờ|Chưa duyệt"}, Shown())

            ' Approve nothing ticked, then B's; withdraw it with a reason.
            Assert.Equal({"Bạn phải chọn thông tin đổi, bù giờ để duyệt!"}, Messages(Sub() f.cmdDuyet.PerformClick()))
            ' Row 1 of the current view is B's registration, r(2).
            CType(f.grdViewDoiBuGio.DataSource, DataView)(1)("Chon") = True
            ' Approving with a tick succeeds where the same click with none ticked was refused.
            Assert.Equal({"Duyệt thành công!"}, Messages(Sub() f.cmdDuyet.PerformClick()))
            Assert.Equal("B " & Tag & "|Văn" & Tag & "|Đăng ký đổi, bù giờ|Đã duyệt", Shown()(1))
            ' Approval filter index 1 leaves only approved rows, here B's alone.
            f.cmbID_trang_thai_duyet.SelectedIndex = 1
            Assert.Equal({"B " & Tag & "|Văn" & Tag & "|Đăng ký đổi, bù giờ|Đã duyệt"}, Shown())
            ' Index 0 is the only row left in this filtered view.
            CType(f.grdViewDoiBuGio.DataSource, DataView)(0)("Chon") = True
            ' Typing the reason and leaving its box keeps the tick.
            f.ActiveControl = f.txtLy_do_duyet
            f.txtLy_do_duyet.Text = "Trùng lịch thi"
            f.ActiveControl = f.grdViewDoiBuGio
            Assert.Equal({"Hủy duyệt thành công!"}, Messages(Sub() f.cmdHuyDuyet.PerformClick()))
            ' After withdrawal the row holds Duyet 2, the typed reason, and the signed-in user as
            ' approver.
            Assert.Equal("2|Trùng lịch thi|admin", String.Join("|", DataAccess.GetDataTable("SELECT Duyet, Ly_do_huy_duyet, Nguoi_duyet FROM tkbDoiBuGio WHERE ID_doi_gio = @p0", r(2)).Rows(0).ItemArray))
            ' A's Văn row, never approved, still holds Duyet 0.
            Assert.Equal(0, Id("SELECT Duyet FROM tkbDoiBuGio WHERE ID_doi_gio = @p0", r(1)))

            ' The list prints through the report viewer and exports to Excel.
            f.cmbID_trang_thai_duyet.SelectedIndex = 2
            Dim printed As Integer = 0
            ' The report viewer opens modally, and its print button opens a second dialog whose
            ' type name is DialogForm; clicking its OK prints. PrintedText then polls ~/PDF up to
            ' 150 times, 200 ms apart, and returns pdftotext's output of the new file.
            Dim text As String = PrintedText(Sub() WithDialog(Of frmReportView)(Sub(v)
                                             printed = v.mdtData.Count
                                             WithDialog(Of Form)(Sub(d) d.Controls.OfType(Of Button).First(Function(x) x.Text = "OK").PerformClick(),
                                                                 Sub() v.cmdPrint.PerformClick(), "DialogForm")
                                             v.Close()
                                         End Sub, Sub() f.cmdKeHoachMonTrongKy.PerformClick()))
            Assert.Equal(1, printed)
            ' Its leave and teaching days each fit their column on one line.
            Assert.Contains(Date.Today.ToString("dd/MM/yyyy"), text)
            Assert.Contains(Date.Today.AddDays(1).ToString("dd/MM/yyyy"), text)
            Dim xlsx As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString & ".xlsx")
            ' The export writes the currently filtered list.
            SaveAs(xlsx, Sub() f.cmdExcel.PerformClick())
            Using fs As New FileStream(xlsx, FileMode.Open)
                ' Row 1 of the exported sheet holds the withdrawn state's label.
                Assert.Contains("Hủy duyệt", WorkbookFactory.Create(fs).GetSheetAt(0).GetRow(1).Cells.Select(Function(c) c.ToString))
            End Using
        End Using
    End Sub
End Class
