Imports System.Reflection
Imports System.Drawing
Imports C1.Win.C1FlexGrid
Imports GarviLin.DAL

''' <summary>frmPhanGiaoVien from the main menu assigns lecturers to a term's plan rows by drag
''' and drop, clears them with Delete and saves.</summary>
<Collection("db")>
Public Class PhanGiaoVienTests
    Private Tag As String = Guid.NewGuid.ToString("N").Substring(0, 6)

    ''' <summary>Raises a control's protected On… event method, as its input does.</summary>
    Private Sub Raise(ByVal c As Control, ByVal name As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {e})
    End Sub

    ''' <summary>Mono's drag loop (X11) runs until the left button goes up: posts that mouse-up.</summary>
    Private Sub ReleaseButton(ByVal c As Control)
        Dim swf As Assembly = GetType(Control).Assembly, msg As Type = swf.GetType("System.Windows.Forms.Msg")
        swf.GetType("System.Windows.Forms.XplatUI").GetMethod("PostMessage", BindingFlags.NonPublic Or BindingFlags.Static, Nothing,
            {GetType(IntPtr), msg, GetType(IntPtr), GetType(IntPtr)}, Nothing).Invoke(Nothing, {c.Handle, [Enum].ToObject(msg, &H202), IntPtr.Zero, IntPtr.Zero})
    End Sub

    ''' <summary>A client point of the grid's cell (row, column named col), by the grid's hit test;
    ''' the mouse wheel scrolls down to it when it is below the rows shown.</summary>
    Private Function CellPoint(ByVal fg As C1FlexGrid, ByVal row As Integer, ByVal col As String) As Point
        Dim c As Integer = Enumerable.Range(0, fg.Cols.Count).First(Function(i) fg.Cols(i).Name = col)
        For k As Integer = 0 To fg.Rows.Count
            For y As Integer = 0 To fg.ClientSize.Height - 1 Step 2
                For x As Integer = 0 To fg.ClientSize.Width - 1 Step 4
                    If fg.HitTest(x, y).Row = row AndAlso fg.HitTest(x, y).Column = c Then Return New Point(x, y)
                Next
            Next
            Raise(fg, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 0, 0, -120))
        Next
        Throw New Exception("cell not shown")
    End Function

    Private Function Rows(ByVal fg As C1FlexGrid) As String()
        Return Enumerable.Range(1, fg.Rows.Count - 1).Select(Function(r) String.Join("|", {"Ten_lop", "Ca_hoc", "Ten_mon", "So_tiet", "Ho_ten"}.Select(Function(c) fg(r, c)))).ToArray
    End Function

    <Fact>
    Public Sub PhanGiaoVien_FiltersAssignsByDragAndDropClearsWithDeleteAndSaves()
        Using frm As New frmLogin
            frm.Show()
            Assert.Empty(SignIn(frm, "admin", "admin"))
        End Using
        ' Classes L0 (hệ 0, morning), L1 (hệ 1, afternoon); lecturer GVi in department BMi, which
        ' teaches subject Mi. Term 1: L0×M0 (GV0), L0×M1, L1×M0; term 2: L1×M1 (GV1).
        Dim he(1), lop(1), gv(1), mon(1), khm(3) As Integer
        DataAccess.ExecuteNonQuery("INSERT INTO svKhoaHoc (Khoa_hoc) VALUES (2023) ON CONFLICT DO NOTHING")
        For i As Integer = 0 To 1
            he(i) = Id("INSERT INTO svHe (Ten_he) VALUES (@p0) RETURNING ID_he", "He" & i & Tag)
            lop(i) = Id("INSERT INTO svLop (Ten_lop, ID_he, ID_khoa, Khoa_hoc, ID_chuyen_nganh, Ca_hoc) VALUES (@p0, @p1, @p2, 2023, @p3, @p4) RETURNING ID_lop",
                "L" & i & Tag, he(i), Id("INSERT INTO svKhoa (Ten_khoa) VALUES (@p0) RETURNING ID_khoa", "K" & i & Tag),
                Id("INSERT INTO svChuyenNganh (Ma_chuyen_nganh, Chuyen_nganh) VALUES (@p0, @p0) RETURNING ID_chuyen_nganh", "CN" & i & Tag), i)
            Dim bm As Integer = Id("INSERT INTO tkbBoMon (Bo_mon) VALUES (@p0) RETURNING ID_bm", "BM" & i & Tag)
            gv(i) = Id("INSERT INTO tkbGiaoVien (Ma_cb, Ho_ten) VALUES (@p0, @p1) RETURNING ID_cb", "GV" & i & Tag, "Giáo viên " & i & Tag)
            DataAccess.ExecuteNonQuery("INSERT INTO tkbBoMonGiangVien (ID_cb, ID_bm) VALUES (@p0, @p1)", gv(i), bm)
            mon(i) = Id("INSERT INTO tkbMonHoc (Ky_hieu, Ten_mon, So_hoc_trinh, ID_bm) VALUES (@p0, @p1, 3, @p2) RETURNING ID_mon", "M" & i & Tag, "Môn " & i & Tag, bm)
        Next
        Dim Nam_hoc As String = "NH" & Tag, ID_kh As Integer = Id("INSERT INTO tkbKeHoachNam (Nam_hoc) VALUES (@p0) RETURNING ID_kh", Nam_hoc)
        Dim plan(,) As Integer = {{0, 0, 1, gv(0)}, {0, 1, 1, 0}, {1, 0, 1, 0}, {1, 1, 2, gv(1)}}
        For k As Integer = 0 To 3
            khm(k) = Id("INSERT INTO tkbKeHoachMon (ID_lop, ID_mon, ID_kh, Hoc_ky, Nam_hoc, Tong_so_tiet, ID_cb) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6) RETURNING ID_kh_mon",
                lop(plan(k, 0)), mon(plan(k, 1)), ID_kh, plan(k, 2), Nam_hoc, 30 + 15 * k, plan(k, 3))
        Next

        Using main As New frmMain
            main.Show()
            Assert.Empty(Messages(Sub() main.mnuPhanGiaoVien.PerformClick()))
            Dim f As frmPhanGiaoVien = main.MdiChildren.OfType(Of frmPhanGiaoVien).Single
            Dim fg As C1FlexGrid = f.fgLop
            Assert.Empty(Messages(Sub()
                                      f.cmbNam_hoc.SelectedValue = ID_kh
                                      f.cmbHoc_ky.SelectedIndex = 0
                                  End Sub))
            Dim L0M0 As String = "L0" & Tag & "|Sang|Môn 0" & Tag & "|30|Giáo viên 0" & Tag, L0M1 As String = "L0" & Tag & "|Sang|Môn 1" & Tag & "|45|"
            Dim L1M0 As String = "L1" & Tag & "|Chieu|Môn 0" & Tag & "|60|"
            Assert.Equal({L0M0, L0M1, L1M0}, Rows(fg))
            Assert.Equal(1, fg.Rows.Fixed)
            Assert.Equal("Giáo viên", fg(0, 11))

            ' Delete empties the department combo.
            f.cmbID_bm.SelectedIndex = 1
            f.ActiveControl = f.cmbID_bm
            Raise(f, "OnKeyDown", New KeyEventArgs(Keys.Delete))
            Assert.Equal(-1, f.cmbID_bm.SelectedIndex)
            ' The class picker's choice filters the rows, with the shift chosen.
            Dim picker As HeKhoaKhoaLop = f.HeKhoaKhoaLop1
            picker.cmbID_he.SelectedValue = he(1)
            Assert.Equal({L1M0}, Rows(fg))
            f.cmbCa_hoc.SelectedIndex = 0
            picker.cmbID_he.SelectedValue = he(0)
            Assert.Equal({L0M0, L0M1}, Rows(fg))
            picker.cmbID_he.SelectedValue = he(1)
            Assert.Empty(Rows(fg))
            f.cmbCa_hoc.SelectedIndex = -1
            picker.cmbID_he.SelectedValue = he(0)
            Assert.Equal({L0M0, L0M1}, Rows(fg))
            ' Another term and back keeps the choice.
            Assert.Empty(Messages(Sub()
                                      f.cmbHoc_ky.SelectedIndex = 1
                                      f.cmbHoc_ky.SelectedIndex = 0
                                  End Sub))
            Assert.Equal({L0M0, L0M1}, Rows(fg))

            ' Drag GV1 onto L0×M1's lecturer cell: press on GV1's name, move to the next cell (the
            ' form starts the drag there), and inside the drag drop on the row and let go.
            Dim gvRow As Integer = Enumerable.Range(1, f.fgGiaoVien.Rows.Count - 1).First(Function(r) CInt(f.fgGiaoVien(r, "ID_cb")) = gv(1))
            Dim p As Point = CellPoint(f.fgGiaoVien, gvRow, "Ho_ten"), q As Point = CellPoint(f.fgGiaoVien, gvRow, "Ma_cb")
            Dim drop As Point = fg.PointToScreen(CellPoint(fg, 2, "Ho_ten"))
            Dim effect As DragDropEffects, failed As Exception = Nothing
            f.BeginInvoke(Sub()
                              Try
                                  Dim e As New DragEventArgs(New DataObject("GV"), 1, drop.X, drop.Y, DragDropEffects.Copy, DragDropEffects.None)
                                  Raise(fg, "OnDragOver", e)
                                  effect = e.Effect
                                  Raise(fg, "OnDragDrop", e)
                              Catch ex As Exception
                                  failed = ex
                              End Try
                              ReleaseButton(f.fgGiaoVien)
                          End Sub)
            Assert.Empty(Messages(Sub()
                                      Raise(f.fgGiaoVien, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0))
                                      Raise(f.fgGiaoVien, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, q.X, q.Y, 0))
                                  End Sub))
            Assert.Null(failed)
            Assert.Equal(DragDropEffects.Copy, effect)
            Assert.Equal(L0M1 & "Giáo viên 1" & Tag, Rows(fg)(1))

            ' Delete on L0×M0's lecturer cell clears it.
            fg.Row = 1
            fg.Col = 11
            Raise(fg, "OnKeyDown", New KeyEventArgs(Keys.Delete))
            Assert.Equal("L0" & Tag & "|Sang|Môn 0" & Tag & "|30|", Rows(fg)(0))

            Assert.Equal({"Đã lưu thành công !"}, Messages(Sub() f.cmdSave.PerformClick()))
            Assert.Equal({0, gv(1), 0, gv(1)}, khm.Select(Function(k) Id("SELECT ID_cb FROM tkbKeHoachMon WHERE ID_kh_mon = @p0", k)))
        End Using
    End Sub
End Class
