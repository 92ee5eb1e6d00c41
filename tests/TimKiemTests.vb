Imports System.IO
Imports GarviLin.DAL
Imports NPOI.SS.UserModel

''' <summary>The search of free and busy classes, lecturers and rooms (frmTimKiem from the
''' main menu) on a scheduled week, and moving an event from it (FENDATEC).</summary>
<Collection("db")>
Public Class TimKiemTests
    ''' <summary>
    ''' xUnit builds the test class anew for each test, so every test gets its own tagged school and
    ''' its own three sessions.
    ''' </summary>
    Private s As New SchoolData
    Private Nha As Integer, Phong(3) As Integer

    ''' <summary>Four rooms in a building; week 1 (from Monday): L0 M0 GV0 P0 Monday periods 1-3,
    ''' L1 M1 GV1 P1 Monday 4-6, L2 M2 GV2 P2 Tuesday 1-3.</summary>
    Public Sub New()
        Nha = Id("INSERT INTO tkbToaNha (Ten_nha) VALUES (@p0) RETURNING ID_nha", "Nhà " & s.Tag)
        For p As Integer = 0 To 3
            ' Each room gets capacity 40 and belongs to this run's building, so the building
            ' filter in Mo shows only these four rooms.
            Phong(p) = Id("INSERT INTO tkbPhongHoc (So_phong, ID_nha, Suc_chua) VALUES (@p0, @p1, 40) RETURNING ID_phong", "P" & p & s.Tag, Nha)
        Next
        ' The day is i \ 2 and the first period is 1 + 3 * (i Mod 2). So i=0 gives day 0 from
        ' period 1, i=1 gives day 0 from period 4, and i=2 gives day 1 from period 1, each three
        ' periods long in week 1 only.
        For i As Integer = 0 To 2
            Dim khm As Integer = Id("INSERT INTO tkbKeHoachMon (ID_lop, ID_mon, ID_kh, Hoc_ky, Nam_hoc, ID_cb, ID_phong) VALUES (@p0, @p1, @p2, 1, @p3, @p4, @p5) RETURNING ID_kh_mon",
                s.Lop(i), s.Mon(i), s.ID_kh, s.Nam_hoc, s.Gv(i), Phong(i))
            DataAccess.ExecuteNonQuery("INSERT INTO tkbThoiKhoaBieu (ID_kh_tuan, Tuan_thu, ID_kh_mon, Buoi, ID_lop, ID_mon, ID_cb, ID_phong, Thu, Tu_tiet, So_tiet)" &
                " VALUES (@p0, 1, @p1, 0, @p2, @p3, @p4, @p5, @p6, @p7, 3)", s.Tuan(0), khm, s.Lop(i), s.Mon(i), s.Gv(i), Phong(i), i \ 2, 1 + 3 * (i Mod 2))
        Next
    End Sub

    ''' <summary>frmTimKiem from the main menu, on week 1 of the term with this school's filters.</summary>
    Private Function Mo(ByVal main As frmMain) As frmTimKiem
        main.mnuTimKiem.PerformClick()
        Dim f As frmTimKiem = main.MdiChildren.OfType(Of frmTimKiem).Single
        ' The filters are set inside Messages, so any message box they raise fails the test.
        ' Department Bm(0) keeps lecturers GV0 to GV2, and the building keeps rooms P0 to P3.
        Assert.Empty(Messages(Sub()
                                  f.cmbNam_hoc.SelectedValue = s.ID_kh
                                  f.cmbHoc_ky.SelectedIndex = 0
                                  f.cmbTuan_thu.SelectedValue = s.Tuan(0)
                                  f.cmbID_he.SelectedValue = s.He
                                  f.cmbID_khoa.SelectedValue = s.Khoa
                                  f.cmbKhoa_hoc.SelectedValue = s.Year
                                  f.cmbID_bm.SelectedValue = s.Bm(0)
                                  f.cmbID_nha.SelectedValue = Nha
                              End Sub))
        Return f
    End Function

    ''' <summary>Searches with option opt and returns column col of the rows found.</summary>
    Private Function Tim(ByVal f As frmTimKiem, ByVal opt As RadioButton, ByVal col As String) As String()
        opt.Checked = True
        Assert.Empty(Messages(Sub() f.cmdTimKiem.PerformClick()))
        ' Reads the named column of every row in the bound view. The record-count label must agree
        ' with the number of rows.
        Dim rows() As String = CType(f.grdViewKetQua.DataSource, DataView).Cast(Of DataRowView).Select(Function(r) r(col).ToString).ToArray
        Assert.Equal(rows.Length.ToString, f.lblSo_banghi.Text)
        Return rows
    End Function

    <Fact>
    Public Sub TimKiem_FindsFreeAndBusyInTheChosenTimeClearsExportsAndPrints()
        Using main As New frmMain
            main.Show()
            Dim f As frmTimKiem = Mo(main)
            Dim T As Func(Of String, String) = Function(x) x & s.Tag
            f.cmbThu.SelectedIndex = 0
            f.cmbCa.SelectedIndex = 0
            ' On Monday morning L0 (periods 1-3) and L1 (periods 4-6) are busy. Every other class
            ' is free, L2 included, since it studies on Tuesday.
            Assert.Equal({T("L0"), T("L1")}, Tim(f, f.optLop_ban, "Ten_lop"))
            Dim v As DataView = CType(f.grdViewKetQua.DataSource, DataView)
            ' Day index 0 is shown as "2", the shift as "Sáng", and the session as periods 1-3 in
            ' room P0.
            Assert.Equal({"2", "Sáng", "1", "3", "P0" & s.Tag}, {v(0)("Thu"), v(0)("Ten_ca_hoc"), v(0)("Tu_tiet"), v(0)("Den_tiet"), v(0)("So_phong")}.Select(Function(x) x.ToString))
            ' The study date of a Monday session equals the week's Tu_ngay.
            Assert.Equal(CDate(DataAccess.ExecuteScalar("SELECT Tu_ngay FROM tkbKeHoachTuan WHERE ID_kh_tuan = @p0", s.Tuan(0))), CDate(v(0)("Ngay_hoc")))
            Assert.Equal({T("L2"), T("L3"), T("L4"), T("L5")}, Tim(f, f.optLop_roi, "Ten_lop"))
            Assert.Equal({T("Giáo viên 0"), T("Giáo viên 1")}, Tim(f, f.optGiao_vien_ban, "Ho_ten"))
            ' Only GV2 is free, because GV3 and GV4 belong to department Bm(1), which the filter
            ' excludes.
            Assert.Equal({T("Giáo viên 2")}, Tim(f, f.optGiao_vien_roi, "Ho_ten"))
            Assert.Equal({T("P0"), T("P1")}, Tim(f, f.optPhong_hoc_ban, "So_phong"))
            Assert.Equal({T("P2"), T("P3")}, Tim(f, f.optPhong_hoc_roi, "So_phong"))
            ' From period 4 on: the session of periods 1-3 has ended, the one of 4-6 runs.
            f.cmbTu_tiet.SelectedIndex = 3
            ' From period 4 (index 3) on, only L1's session of periods 4-6 still runs.
            Assert.Equal({T("L1")}, Tim(f, f.optLop_ban, "Ten_lop"))
            Assert.Equal({T("L0"), T("L2"), T("L3"), T("L4"), T("L5")}, Tim(f, f.optLop_roi, "Ten_lop"))
            ' Up to period 3 only.
            f.cmbTu_tiet.SelectedIndex = -1
            ' Index 2 of the end list is period 3, so only L0's session of periods 1-3 lies inside
            ' the range.
            f.cmbDen_tiet.SelectedIndex = 2
            Assert.Equal({T("L0")}, Tim(f, f.optLop_ban, "Ten_lop"))
            ' A lecturer's name narrows it; on Tuesday only L2 studies.
            f.cmbDen_tiet.SelectedIndex = -1
            ' The lecturer's name keeps only sessions taught by GV1, which is L1's.
            f.txtHo_ten.Text = "Giáo viên 1"
            Assert.Equal({T("L1")}, Tim(f, f.optLop_ban, "Ten_lop"))
            f.txtHo_ten.Text = ""
            f.cmbThu.SelectedIndex = 1
            Assert.Equal({T("L2")}, Tim(f, f.optLop_ban, "Ten_lop"))

            ' The result exports and prints with each report.
            Dim xlsx As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString & ".xlsx")
            SaveAs(xlsx, Sub() f.cmdExcel.PerformClick())
            ' The exported sheet has its header in row 0, and L2 is in row 1, column 0.
            Assert.Equal(T("L2"), O_excel(xlsx, 1, 0))
            For Each item As ToolStripItem In {f.cmdLich_lop, f.cmdLich_phong, f.cmdLich_giao_vien}
                ' Each of the class, room and lecturer reports prints one row, for the single
                ' Tuesday session found.
                Assert.Equal(1, In_bao_cao(AddressOf item.PerformClick).Count)
            Next

            ' "Xóa điều kiện" clears the conditions and the result.
            f.txtSo_phong.Text = "P0"
            f.cmdTimMoi.PerformClick()
            ' The week, day, shift and building lists are all deselected.
            Assert.Equal({-1, -1, -1, -1}, {f.cmbTuan_thu.SelectedIndex, f.cmbThu.SelectedIndex, f.cmbCa.SelectedIndex, f.cmbID_nha.SelectedIndex})
            Assert.Equal("", f.txtSo_phong.Text)
            Assert.Null(f.grdViewKetQua.DataSource)
        End Using
    End Sub

    <Fact>
    Public Sub ChuyenTKB_Fendatec_MovesAnEventToAFreeSlotAndRefusesAClash()
        ' Don_vi_su_dung is set to the unit code named in the test, which shows the move button.
        ' Finally sets it back to an empty value so other tests run without it.
        Param("Don_vi_su_dung", "FENDATEC")
        Try
            Using main As New frmMain
                main.Show()
                Dim f As frmTimKiem = Mo(main)
                Assert.True(f.cmdChuyenTKB.Visible)
                f.cmbThu.SelectedIndex = 0
                Assert.Equal({"L0" & s.Tag, "L1" & s.Tag}, Tim(f, f.optLop_ban, "Ten_lop"))
                ' The first row found, L0's Monday session, becomes the event the dialog moves.
                f.grdViewKetQua.CurrentCell = f.grdViewKetQua.Rows(0).Cells(0)
                Dim seen As New List(Of String)
                WithDialog(Of frmTKB_ChuyenSukiens)(Sub(d)
                                                        Assert.Equal("L0" & s.Tag & " - Môn 0" & s.Tag & " - Giáo viên 0" & s.Tag, d.lblSu_kien.Text)
                                                        ' Monday periods 4-6 in room P1: L1 is there.
                                                        d.cmbNhom.SelectedIndex = 1
                                                        d.cmbPhong.SelectedValue = Phong(1)
                                                        ' The first save targets group 1 of Monday in room
                                                        ' P1, where L1 already is, so it is refused with a
                                                        ' message naming L1 and its subject.
                                                        seen.AddRange(Messages(Sub() d.cmdSave.PerformClick()))
                                                        ' Tuesday periods 1-3 in room P3 is free.
                                                        d.cmbThu.SelectedIndex = 1
                                                        d.cmbNhom.SelectedIndex = 0
                                                        d.cmbPhong.SelectedValue = Phong(3)
                                                        ' Tuesday group 0 in room P3 is free, so this save
                                                        ' moves the event and reports success.
                                                        seen.AddRange(Messages(Sub() d.cmdSave.PerformClick()))
                                                    End Sub, Sub() f.cmdChuyenTKB.PerformClick())
                Assert.Equal({"Lịch chuyển đến bị trùng với: L1" & s.Tag & " - Môn 1" & s.Tag, "Chuyển lịch thành công!"}, seen)
                ' After the move, L1 is the only class busy on Monday.
                Assert.Equal({"L1" & s.Tag}, Tim(f, f.optLop_ban, "Ten_lop"))
                f.cmbThu.SelectedIndex = 1
                ' FENDATEC sorts the busy classes by day, shift and room.
                Assert.Equal({"L2" & s.Tag, "L0" & s.Tag}, Tim(f, f.optLop_ban, "Ten_lop"))
                ' The second row of the Tuesday result is L0, now in room P3.
                Assert.Equal("P3" & s.Tag, CType(f.grdViewKetQua.DataSource, DataView)(1)("So_phong"))
                ' The free rooms print, less those of building 12.
                Dim free As Integer = Tim(f, f.optPhong_hoc_roi, "So_phong").Length, printed As Integer = -1
                Assert.Empty(Messages(Sub() printed = In_bao_cao(AddressOf f.cmdLich_phong.PerformClick).Count))
                Assert.Equal(If(Nha = 12, 0, free), printed)
            End Using
        Finally
            Param("Don_vi_su_dung", "")
        End Try
    End Sub
End Class
