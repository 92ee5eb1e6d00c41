' Assigns teachers to class subject-plan rows for a chosen school year and term. Changing the year
' or term combo rebuilds mclsKHM and binds its rows to fgLop, while fgGiaoVien holds a teacher
' list bound once at load. Dragging a teacher row onto a class row copies the teacher's ID and
' name into that row, Delete clears them, and Save writes every row's teacher ID back. The mouse
' handlers and the drop handler share the drag fields, and Loader stops filtering until Load has
' finished. A single filter handler builds RowFilter strings for both grids from the hierarchy
' control and the local combos.
Imports GarviLin.BLL.Business
Imports C1.Win.C1FlexGrid

Public Class frmPhanGiaoVien
    ''' <summary>
    ''' Stays False until the end of Load, so filter calls fired while the combos are being filled
    ''' do nothing before both grids have a DataView bound.
    ''' </summary>
    Dim Loader As Boolean = False
    Dim mKy_dang_ky As Integer = 0
    Dim mSave As Boolean = False
    'Biến để kéo và thả
    Dim dndMouseDownRow As Integer
    Dim dndMouseDownCol As Integer
    ''' <summary>
    ''' Teacher being dragged; the drop handler reads these fields, not the drag data string.
    ''' </summary>
    Dim ID_cb As Integer = 0
    Dim Ho_ten As String = ""
    ''' <summary>
    ''' True only while DoDragDrop runs from fgGiaoVien, so drops that did not start in this form's
    ''' teacher grid are ignored by fgLop.
    ''' </summary>
    Dim Drop As Boolean = False
    '---------------------------------------
    Dim mclsGiaoVien As New GiangVien_BLL
    ''' <summary>
    ''' Replaced on every term or year change; Save calls the current instance.
    ''' </summary>
    Dim mclsKHM As New KeHoachMon_BLL
    '---------------------------------------
    Private Sub LoadComboBox()
        Try
            Dim clsCB As New DanhMuc_BLL()
            Dim clsLop As New Lop_BLL()
            Dim clsKHL As New KeHoachLop_BLL()
            Dim dtbNam As New DataTable()
            dtbNam = clsKHL.Load_KeHoachNam_List()
            ' Value member ID_kh, display member Nam_hoc; the year's text is what LoadKeHoachMon
            ' later receives.
            FillCombo(cmbNam_hoc, dtbNam, "ID_kh", "Nam_hoc")
            dtbNam = clsCB.DanhMuc_Load("tkbBoMon", "ID_bm", "Bo_mon")
            FillCombo(cmbID_bm, dtbNam)
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub
    '***********************************************
    Private Sub LoadKeHoachMon(ByVal Hoc_ky As Integer, ByVal Nam_hoc As String)
        ' The last two constructor arguments are passed as 0.
        mclsKHM = New KeHoachMon_BLL(Hoc_ky, Nam_hoc, 0, 0)
        ' Binds the DefaultView so the filter handler can cast DataSource to DataView and Save can
        ' reach its Table.
        fgLop.DataSource = mclsKHM.PhanBoGiaoVien().DefaultView
        FormatFlexGridLop()
        ' A freshly bound view has no filter, so the current filters are reapplied straight away.
        HeKhoaKhoaLop1_HeKhoaKhoaChuyenNganhLop_Selected_()
    End Sub
    '***********************************************
    Private Sub frmPhanGiaoVien_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Delete Then HandleCombo_Delkey(Me)
    End Sub
    Private Sub frmPhanGiaoVien_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Load order matters: combos first, then grid styles, then the teacher grid binding and
        ' permissions, and only then Loader is set True.
        Call HeKhoaKhoaLop1.Load_HeKhoaKhoa()
        'Load data from table to combo box
        LoadComboBox()
        'Set up Flex handling
        Flexgrid_setup(fgLop)
        'Fixed Region
        Format_fix_region(fgLop)
        Flexgrid_setup(fgGiaoVien)
        'Fixed Region
        Format_fix_region(fgGiaoVien)
        ' Bound once; changing year or term does not reload the teacher list.
        fgGiaoVien.DataSource = mclsGiaoVien.DanhSachPhanGiaoVien().DefaultView
        FormatFlexGridGiaoVien()

        'Phan quyen truy cap tinh nang
        SetQuyenTruyCap(cmdSave, Nothing, Nothing, Nothing)
        Loader = True
    End Sub
    Private Sub frmPhanGiaoVien_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' Angle 90 gives a vertical gradient over the whole form on each paint; the brush is
        ' disposed right after filling.
        Dim Brush As Brush = New System.Drawing.Drawing2D.LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height), gBgColor1, gBgColor2, 90)
        e.Graphics.FillRectangle(Brush, 0, 0, Me.Width, Me.Height)
        Brush.Dispose()
    End Sub
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            Dim dtb As DataTable
            ' Uses the underlying Table, not the view, so rows hidden by the current filter are
            ' saved too.
            dtb = fgLop.DataSource.Table
            For i As Integer = 0 To dtb.Rows.Count - 1
                ' Every row is written whether it changed or not; a row cleared with Delete sends
                ' ID_cb 0. If one update throws, rows already written stay written and the error
                ' is shown.
                mclsKHM.Update_KeHoachMon_GiaoVien(CInt(dtb.Rows(i)("ID_kh_mon")), CInt(dtb.Rows(i)("ID_cb")))

            Next
            Thongbao("Đã lưu thành công !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Adds named cell styles with a shared 8pt Arial font to the given grid; shared so other forms
    ''' can call it with their own grid.
    ''' </summary>
    Public Shared Sub Flexgrid_setup(ByVal fg As C1.Win.C1FlexGrid.C1FlexGrid)
        Dim DefaultFont As New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)

        ' This is style for CaHoc render.
        Dim hoc As CellStyle = fg.Styles.Add("Hoc_Style")
        hoc.BackColor = Color.Gray
        hoc.Border.Color = Color.Gray
        hoc.ForeColor = Color.Red
        hoc.Font = DefaultFont
        hoc.TextAlign = TextAlignEnum.CenterCenter

        ' This is style for free region.
        Dim free As CellStyle = fg.Styles.Add("Free_Style")
        free.BackColor = Color.LemonChiffon

        ' This is style for normal free grid region.
        Dim NormalRegion As CellStyle = fg.Styles.Add("Normal_Style")
        NormalRegion.BackColor = Color.Azure
        NormalRegion.Border.Style = BorderStyleEnum.Dotted
        NormalRegion.ForeColor = Color.Black
        NormalRegion.Font = DefaultFont
        NormalRegion.TextAlign = TextAlignEnum.CenterCenter

        ' This is style for LyThuyet.
        Dim LyThuyet_Style As CellStyle = fg.Styles.Add("LyThuyet_Style")
        LyThuyet_Style.BackColor = Color.CornflowerBlue
        LyThuyet_Style.ForeColor = Color.White
        LyThuyet_Style.Font = DefaultFont
        LyThuyet_Style.TextAlign = TextAlignEnum.CenterCenter
        LyThuyet_Style.ImageAlign = ImageAlignEnum.RightBottom
        LyThuyet_Style.Border.Style = BorderStyleEnum.Raised
        LyThuyet_Style.Border.Color = Color.Blue

        ' This is style for ThucHanh.
        Dim ThucHanh_Style As CellStyle = fg.Styles.Add("ThucHanh_Style")
        ThucHanh_Style.BackColor = Color.Peru
        ThucHanh_Style.ForeColor = Color.White
        ThucHanh_Style.Font = DefaultFont
        ThucHanh_Style.TextAlign = TextAlignEnum.CenterCenter
        ThucHanh_Style.ImageAlign = ImageAlignEnum.RightBottom
        ThucHanh_Style.Border.Style = BorderStyleEnum.Raised
        ThucHanh_Style.Border.Color = Color.Blue

        ' This is style for selected cell.
        Dim Chon_Style As CellStyle = fg.Styles.Add("Chon_Style")
        Chon_Style.BackColor = Color.Tomato
        Chon_Style.ForeColor = Color.White
        Chon_Style.Font = DefaultFont
        Chon_Style.TextAlign = TextAlignEnum.CenterCenter
        Chon_Style.ImageAlign = ImageAlignEnum.RightBottom
        Chon_Style.Border.Style = BorderStyleEnum.Raised
        Chon_Style.Border.Color = Color.Blue


        Dim ReadOnly_Style As CellStyle = fg.Styles.Add("ReadOnly_Style")
        ReadOnly_Style.BackColor = Color.Gainsboro
        ReadOnly_Style.ForeColor = Color.Black
        ReadOnly_Style.Font = DefaultFont
        ReadOnly_Style.TextAlign = TextAlignEnum.CenterCenter
        ReadOnly_Style.ImageAlign = ImageAlignEnum.RightBottom
        ReadOnly_Style.Border.Style = BorderStyleEnum.Raised
    End Sub
    ''' <summary>
    ''' Styles the fixed header row and column: powder blue, bold 10pt Arial, centred.
    ''' </summary>
    Public Shared Sub Format_fix_region(ByVal fg As C1.Win.C1FlexGrid.C1FlexGrid)
        fg.Styles.Fixed.BackColor = Color.PowderBlue
        fg.Styles.Fixed.Font = New Font("Arial", 10, FontStyle.Bold)
        fg.Styles.Fixed.TextAlign = TextAlignEnum.CenterCenter
    End Sub
    Private Sub FormatFlexGridLop()
        Try
            ' Free merging plus merging on the class and subject-name columns joins adjacent cells
            ' with equal text, so a class's subjects show under one class cell.
            fgLop.AllowMerging = AllowMergingEnum.Free
            fgLop.Rows.Fixed = 1
            fgLop.Cols.Fixed = 1
            fgLop.Cols("Ten_mon").AllowMerging = True
            fgLop.Cols("Ten_lop").AllowMerging = True
            '
            fgLop.Cols("Ten_lop").Caption = "Tên lớp"
            fgLop.Cols("Ca_hoc").Caption = "Ca học"
            fgLop.Cols("Ten_mon").Caption = "Tên học phần"
            fgLop.Cols("So_tiet").Caption = "Số tiết"
            fgLop.Cols("Ho_ten").Caption = "Giáo viên"
            '
            fgLop.Rows(0).Height = 40
            '
            fgLop.Cols("ID_kh_mon").Width = 0
            fgLop.Cols("ID_he").Width = 0
            fgLop.Cols("ID_khoa").Width = 0
            fgLop.Cols("Khoa_hoc").Width = 0
            fgLop.Cols("ID_cb").Width = 0
            fgLop.Cols("ID_bm").Width = 0
            '
            fgLop.Cols("Ten_lop").Width = 100
            fgLop.Cols("Ca_hoc").Width = 50
            fgLop.Cols("Ten_mon").Width = 350
            fgLop.Cols("So_tiet").Width = 50
            fgLop.Cols("Ho_ten").Width = 150
            fgLop.Cols("Ten_lop").TextAlign = TextAlignEnum.CenterCenter
            fgLop.Cols("Ca_hoc").TextAlign = TextAlignEnum.CenterCenter
            fgLop.Cols("So_tiet").TextAlign = TextAlignEnum.CenterCenter
        Catch ex As Exception
            ' A column name missing from the bound table throws here and stops the remaining
            ' formatting.
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub
    Private Sub FormatFlexGridGiaoVien()
        Try
            fgGiaoVien.Rows.Fixed = 1
            fgGiaoVien.Cols.Fixed = 1
            '
            fgGiaoVien.Cols("Chon").Caption = "Chọn"
            fgGiaoVien.Cols("Chon").StyleDisplay.WordWrap = True
            fgGiaoVien.Cols("Chon").AllowMerging = True
            fgGiaoVien.Cols("Chon").AllowEditing = True
            fgGiaoVien.Cols("Chon").Visible = True
            '
            fgGiaoVien.Cols("Ma_cb").Caption = "Mã cán bộ"
            fgGiaoVien.Cols("Ho_ten").Caption = "Họ và tên"
            '
            fgGiaoVien.Rows(0).Height = 40
            '
            fgGiaoVien.Cols("ID_cb").Width = 0
            fgGiaoVien.Cols("ID_bm").Width = 0
            '
            fgGiaoVien.Cols("Chon").Width = 40
            fgGiaoVien.Cols("Ma_cb").Width = 80
            fgGiaoVien.Cols("Ho_ten").Width = 150
            '
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub
    Private Sub fgGiaoVien_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fgGiaoVien.MouseDown
        Try
            Dim ht As HitTestInfo
            ' HitTest returns -1 for a row or column outside the cells; the stored values gate the
            ' drag in MouseMove.
            ht = fgGiaoVien.HitTest(e.X, e.Y)
            dndMouseDownRow = ht.Row
            dndMouseDownCol = ht.Column
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub
    Private Sub fgGiaoVien_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fgGiaoVien.MouseMove
        Try
            Dim ht As HitTestInfo
            ht = fgGiaoVien.HitTest(e.X, e.Y)

            If e.Button = Windows.Forms.MouseButtons.Left Then

                ' Row 0 is the header, so a press on it or outside the cells never starts a drag.
                If dndMouseDownRow > 0 And dndMouseDownCol <> -1 Then
                    ' No drag while the pointer is still inside the pressed cell; it starts once
                    ' the pointer leaves it with the left button held.
                    If ht.Row = dndMouseDownRow And ht.Column = dndMouseDownCol Then
                        Exit Sub
                    End If

                    ID_cb = CInt(fgGiaoVien(dndMouseDownRow, "ID_cb"))
                    Ho_ten = CStr(fgGiaoVien(dndMouseDownRow, "Ho_ten"))

                    Drop = True
                    ' Data is "ID-name", e.g. ID 12 and name A give "12-A". DoDragDrop blocks
                    ' until the drop ends, so Drop is reset right after it.
                    Me.DoDragDrop(ID_cb.ToString + "-" + Ho_ten.ToString, DragDropEffects.Copy)
                    Drop = False
                End If
            End If
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub
    Private Sub fgLop_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles fgLop.DragDrop
        Dim Screen As New Point(e.X, e.Y)

        ' DragEventArgs gives screen coordinates, so they are converted to fgLop client
        ' coordinates before the hit test.
        Dim ht As HitTestInfo = fgLop.HitTest(fgLop.PointToClient(Screen).X, fgLop.PointToClient(Screen).Y)

        ' Writes only into data rows and only for a drag that started in fgGiaoVien; the change
        ' reaches the bound table and is stored only when Save is pressed.
        If ht.Row > 0 And Drop = True Then
            fgLop(ht.Row, "ID_cb") = ID_cb
            fgLop(ht.Row, "Ho_ten") = Ho_ten
            Drop = False
        End If

    End Sub
    Private Sub fgLop_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles fgLop.DragOver
        ' Every drag over fgLop is shown as a copy; the Drop check in DragDrop decides what is
        ' actually accepted.
        e.Effect = DragDropEffects.Copy
    End Sub
    Private Sub fgLop_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles fgLop.KeyDown
        If e.KeyCode = Keys.Delete Then
            ' Clears only when the selection's rightmost column index is 11; every row from the
            ' selection's top to bottom then gets ID_cb 0 and an empty name, which Save writes.
            If fgLop.Selection.RightCol = 11 Then
                Dim TopRow As Integer = fgLop.Selection.TopRow
                Dim BottomRow As Integer = fgLop.Selection.BottomRow
                For i As Integer = TopRow To BottomRow
                    fgLop(i, "ID_cb") = 0
                    fgLop(i, "Ho_ten") = ""
                Next
            End If
        End If
    End Sub
    '*************************************************
    Private Sub cmbHoc_ky_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbNam_hoc.SelectedIndexChanged, cmbHoc_ky.SelectedIndexChanged
        Try
            ' Handles both combos. Term number is the index plus one, e.g. index 0 gives term 1,
            ' and no selection (index -1) gives 0; the year goes as its display text.
            LoadKeHoachMon(cmbHoc_ky.SelectedIndex + 1, cmbNam_hoc.Text)
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub
    '***************************************************
    Private Sub HeKhoaKhoaLop1_HeKhoaKhoaChuyenNganhLop_Selected_() Handles HeKhoaKhoaLop1.HeKhoaKhoaChuyenNganhLop_Selected_
        Try
            If Loader Then
                Dim dvw As DataView = fgLop.DataSource
                Dim dvw2 As DataView = fgGiaoVien.DataSource
                ' Starting from "1=1" lets each condition be appended with " AND " whether or not
                ' an earlier one was added.
                Dim str As String = "1=1"
                Dim str2 As String = "1=1"
                '******************************Loc theo he, khoa, khoahoc *****************
                If HeKhoaKhoaLop1.cmbID_he.SelectedValue > 0 Then
                    str = str + " AND ID_he=" + HeKhoaKhoaLop1.cmbID_he.SelectedValue.ToString
                End If
                If HeKhoaKhoaLop1.cmbID_khoa.SelectedValue > 0 Then
                    str = str + " AND ID_khoa=" + HeKhoaKhoaLop1.cmbID_khoa.SelectedValue.ToString
                End If
                If HeKhoaKhoaLop1.cmbKhoa_hoc.SelectedValue > 0 Then
                    str = str + " AND Khoa_hoc=" + HeKhoaKhoaLop1.cmbKhoa_hoc.SelectedValue.ToString
                End If
                '*************************************************************************************
                If cmbCa_hoc.SelectedIndex >= 0 Then
                    ' The shift filter compares against the enum member name for the combo index,
                    ' quoted as a string, e.g. index 0 gives the name of enum value 0.
                    str = str + " AND Ca_hoc='" + CType(cmbCa_hoc.SelectedIndex, UniSchedule.EnumNConst.eCA_HOC).ToString + "'"
                End If
                '*************************************************************************************
                If cmbID_bm.SelectedValue > 0 Then
                    str = str + " AND ID_bm=" + cmbID_bm.SelectedValue.ToString
                End If
                If cmbID_bm.SelectedValue > 0 Then
                    str2 = str2 + " AND ID_bm=" + cmbID_bm.SelectedValue.ToString
                End If
                ' Filtering only hides rows in the bound views; Save still reads every row of the
                ' table.
                dvw.RowFilter = str
                dvw2.RowFilter = str2

            End If
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

End Class
