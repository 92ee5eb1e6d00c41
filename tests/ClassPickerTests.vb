Imports GarviLin.DAL

''' <summary>The class tree (TreeViewLopCheck) and the cascading class picker (HeKhoaKhoaLop) on
''' classes of two hệ and two khoa.</summary>
<Collection("db")>
Public Class ClassPickerTests
    ' He(0..1), Khoa(0..1), Dt(0..1), Lop(0..4) of the rows made by MakeClasses.
    Private He(1), Khoa(1), Dt(1), Lop(4) As Integer
    ''' <summary>
    ''' Six hex characters of a new GUID are appended to every name this class creates. Assertions
    ''' can then tell these rows from rows other tests left in the shared database.
    ''' </summary>
    Private Tag As String = Guid.NewGuid.ToString("N").Substring(0, 6)

    ''' <summary>Classes: 0, 1 (hệ 0, khoa 0, 2022, major 0, programme 0); 2 (hệ 0, khoa 1, 2023,
    ''' major 1, programme 1); 3 (hệ 1, khoa 0, 2023, major 0, no programme); 4 graduated.</summary>
    Private Sub MakeClasses()
        ' The intake years are inserted first. ON CONFLICT DO NOTHING lets the statement run again
        ' when another test already added a year.
        DataAccess.ExecuteNonQuery("INSERT INTO svKhoaHoc (Khoa_hoc) VALUES (2022), (2023) ON CONFLICT DO NOTHING")
        ' cn holds the two majors' IDs, which are used only while the classes are built.
        Dim cn(1) As Integer
        For i As Integer = 0 To 1
            He(i) = Id("INSERT INTO svHe (Ten_he) VALUES (@p0) RETURNING ID_he", "He" & i & Tag)
            Khoa(i) = Id("INSERT INTO svKhoa (Ten_khoa) VALUES (@p0) RETURNING ID_khoa", "Khoa" & i & Tag)
            cn(i) = Id("INSERT INTO svChuyenNganh (Ma_chuyen_nganh, Chuyen_nganh) VALUES (@p0, @p0) RETURNING ID_chuyen_nganh", "CN" & i & Tag)
        Next
        ' Only two programmes exist: hệ 0, khoa 0, 2022, major 0, and hệ 0, khoa 1, 2023, major 1.
        ' Classes 3 and 4 get none.
        Dt(0) = Id("INSERT INTO svChuongTrinhDaoTao (ID_he, ID_khoa, Khoa_hoc, ID_chuyen_nganh) VALUES (@p0, @p1, 2022, @p2) RETURNING ID_dt", He(0), Khoa(0), cn(0))
        Dt(1) = Id("INSERT INTO svChuongTrinhDaoTao (ID_he, ID_khoa, Khoa_hoc, ID_chuyen_nganh) VALUES (@p0, @p1, 2023, @p2) RETURNING ID_dt", He(0), Khoa(1), cn(1))
        ' Each row holds hệ, khoa, Khoa_hoc, major, programme (Nothing for none) and Ra_truong,
        ' where 1 marks class 4 as graduated.
        Dim rows(,) As Object = {{He(0), Khoa(0), 2022, cn(0), Dt(0), 0}, {He(0), Khoa(0), 2022, cn(0), Dt(0), 0},
            {He(0), Khoa(1), 2023, cn(1), Dt(1), 0}, {He(1), Khoa(0), 2023, cn(0), Nothing, 0}, {He(1), Khoa(1), 2022, cn(1), Nothing, 1}}
        For i As Integer = 0 To 4
            ' Nien_khoa is derived from Khoa_hoc. For example, 2022 & "-" & (2022 + 3) gives
            ' "2022-2025", which the picker test reads back.
            Lop(i) = Id("INSERT INTO svLop (Ten_lop, ID_he, ID_khoa, Khoa_hoc, ID_chuyen_nganh, ID_dt, Nien_khoa, Ra_truong) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7) RETURNING ID_lop",
                "L" & i & Tag, rows(i, 0), rows(i, 1), rows(i, 2), rows(i, 3), rows(i, 4), rows(i, 2) & "-" & (rows(i, 2) + 3), rows(i, 5))
        Next
    End Sub

    Private Sub SignInAndMake()
        Using frm As New frmLogin
            frm.Show()
            ' An empty message list means admin signed in without any notice. The controls below
            ' read the signed-in user from gobjUser.
            Assert.Empty(SignIn(frm, "admin", "admin"))
        End Using
        MakeClasses()
    End Sub

    Private Function Ids(ByVal ParamArray i() As Integer) As String
        ' Ids maps class indexes to their IDs in argument order. For example, Ids(1, 2) gives
        ' "Lop(1),Lop(2)", the form the controls build their lists in.
        Return String.Join(",", i.Select(Function(k) Lop(k).ToString))
    End Function

    <Fact>
    Public Sub Tree_ShowsTheUsersClassesByHeKhoaKhoaNganhAndListsTheTicked()
        SignInAndMake()
        Using f As New Form, tv As New TreeViewLopCheck
            f.Controls.Add(tv)
            f.Show()
            Try
                ' An access list: exactly those classes, the graduated one left out.
                gobjUser.LopAaccess.ID_lop.AddRange(Lop)
                tv.Load_TreeView()
                ' The top level holds one node per hệ, in name order.
                Assert.Equal({"Hệ: He0" & Tag, "Hệ: He1" & Tag}, tv.trvLop.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
                Dim he0 As TreeNode = tv.trvLop.Nodes(0)
                Assert.Equal({"Khoa: Khoa0" & Tag, "Khoa: Khoa1" & Tag}, he0.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
                ' The path is hệ, then khoa, then khoá (intake), then chuyên ngành, with the
                ' classes as the leaves.
                Dim nganh As TreeNode = he0.Nodes(0).Nodes(0).Nodes(0)
                Assert.Equal("Khoá: 2022", he0.Nodes(0).Nodes(0).Text)
                Assert.Equal("C.Ngành: CN0" & Tag, nganh.Text)
                Assert.Equal({"L0" & Tag, "L1" & Tag}, nganh.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
                Assert.Equal("L3" & Tag, tv.trvLop.Nodes(1).Nodes(0).Nodes(0).Nodes(0).Nodes(0).Text)
                ' The list begins with -1 even when nothing is ticked, so it is never empty.
                Assert.Equal("-1", tv.ID_lop_list)
                nganh.Nodes(1).Checked = True
                ' This ticks L2, under hệ 0, khoa 1.
                he0.Nodes(1).Nodes(0).Nodes(0).Nodes(0).Checked = True
                ' Ticking adds a class's ID after the -1 in class order, here L1 then L2.
                Assert.Equal("-1," & Ids(1, 2), tv.ID_lop_list)
                ' chkAll1 ticks every class shown, which is four, since L4 is not in the tree.
                tv.chkAll1.Checked = True
                Assert.Equal("-1," & Ids(0, 1, 2, 3), tv.ID_lop_list)
                ' A faculty user sees that faculty's classes still studying.
                gobjUser.LopAaccess.ID_lop.Clear()
                ' With the access list empty, the user's faculty decides which classes load.
                gobjUser.ID_khoa = Khoa(1)
                tv.Load_TreeView()
                ' Each chained Single asserts exactly one node at that level, so khoa 1 holds only
                ' L2.
                Assert.Equal("L2" & Tag, tv.trvLop.Nodes.Cast(Of TreeNode).Single.Nodes(0).Nodes(0).Nodes(0).Nodes.Cast(Of TreeNode).Single.Text)
                ' No restriction: every class still studying.
                gobjUser.ID_khoa = 0
                ' With neither an access list nor a faculty, the hệ-1 branch with L3 comes back.
                tv.Load_TreeView()
                Assert.Contains("Hệ: He1" & Tag, tv.trvLop.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
            Finally
                gobjUser.LopAaccess.ID_lop.Clear()
                gobjUser.ID_khoa = 0
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Picker_CascadesAndRaisesItsEventOnEachChange()
        SignInAndMake()
        Dim raised As Integer = 0
        Using f As New Form, p As New HeKhoaKhoaLop
            f.Controls.Add(p)
            f.Show()
            ' The handler counts events. Each cascading change below must raise exactly one.
            AddHandler p.HeKhoaKhoaChuyenNganhLop_Selected_, Sub() raised += 1
            ' The class list is Nothing before anything is loaded.
            Assert.Null(p.ID_lop_list)
            Try
                ' The access list is cleared right after loading. The cascading checks that follow
                ' pass without it, working on what was loaded.
                gobjUser.LopAaccess.ID_lop.AddRange(Lop)
                p.Load_HeKhoaKhoa()
            Finally
                gobjUser.LopAaccess.ID_lop.Clear()
            End Try
            Assert.Equal(2, p.cmbID_he.Items.Count)
            Assert.Equal(4, p.cmbID_lop.Items.Count)
            Assert.Equal(-1, p.cmbID_he.SelectedIndex)
            ' With no hệ chosen, the list holds every class but the graduated L4.
            Assert.Equal(Ids(0, 1, 2, 3), p.ID_lop_list)
            ' The programme list starts with 0 and then holds the two programmes in order.
            Assert.Equal("0," & Dt(0) & "," & Dt(1), p.ID_dt_list)
            Assert.Equal("", p.Tieu_de)

            ' Each SelectedValue assignment raises the event once, which the running count checks.
            p.cmbID_he.SelectedValue = He(0)
            Assert.Equal(1, raised)
            Assert.Equal(He(0), p.ID_he)
            Assert.Equal(2, p.cmbID_khoa.Items.Count)
            ' Choosing hệ 0 narrows the classes to L0, L1 and L2.
            Assert.Equal(3, p.cmbID_lop.Items.Count)
            Assert.Equal(Ids(0, 1, 2), p.ID_lop_list)

            p.cmbID_khoa.SelectedValue = Khoa(0)
            Assert.Equal(2, raised)
            ' Hệ 0 with khoa 0 has only the 2022 intake.
            Assert.Equal(1, p.cmbKhoa_hoc.Items.Count)
            Assert.Equal(Ids(0, 1), p.ID_lop_list)
            Assert.Equal("0," & Dt(0), p.ID_dt_list)
            ' The title joins the chosen hệ and khoa names.
            Assert.Equal("Hệ He0" & Tag & " - Khoa Khoa0" & Tag, p.Tieu_de)
            ' The class title stays empty until a class is chosen.
            Assert.Equal("", p.Tieu_de_lop)

            p.cmbID_lop.SelectedValue = Lop(1)
            Assert.Equal(3, raised)
            ' ID_lop_list narrows to the chosen class. ID_lop_list_new keeps the list of the level
            ' above it.
            Assert.Equal(Lop(1).ToString, p.ID_lop_list)
            Assert.Equal(Ids(0, 1), p.ID_lop_list_new)
            Assert.Equal("L1" & Tag, p.Tieu_de_lop)
            ' Nien_khoa is taken from the chosen class's row.
            Assert.Equal("2022-2025", p.Nien_khoa)

            ' A new hệ empties the choices below it.
            p.cmbID_he.SelectedValue = He(1)
            Assert.Equal(4, raised)
            Assert.Equal(0, p.ID_khoa)
            Assert.Equal(-1, p.cmbID_lop.SelectedIndex)
            Assert.Null(p.cmbID_khoa.SelectedValue)
            Assert.Equal("", p.cmbID_lop.Text)
            Assert.Equal(Ids(3), p.ID_lop_list)
            ' L3 has no programme, so the programme list is just "0".
            Assert.Equal("0", p.ID_dt_list)
            Assert.Equal("", p.Nien_khoa)
        End Using
    End Sub
End Class
