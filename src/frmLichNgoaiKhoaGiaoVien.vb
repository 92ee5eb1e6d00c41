' Shows and edits a lecturer's weekly extracurricular timetable in a C1FlexGrid, with one row per
' day and period pair and one column per week of the chosen plan. On load, the form registers the
' named cell styles and fills the filter combos, and only then sets Loader. After that, any change
' of semester, year or lecturer calls LoadSuKienNgoaiKhoa, which stores the plan and semester in
' mID_kh and mHoc_ky, fetches a DataTable from Scheduling_BLL, lays it out with FormatFlexgrid and
' colours it with Set_Style. The add and delete buttons turn the selected cell block into
' Sukien_gv records, one per week cell, and then reload the grid the same way.
Imports GarviLin.BLL.Business
Imports GarviLin.Entity.Entity
Imports GarviLin.Entity
Imports System.Drawing.Drawing2D

Public Class frmLichNgoaiKhoaGiaoVien
    ''' <summary>
    ''' Wid is the pixel width given to each visible week column in FormatFlexgrid, and Hei is the
    ''' default height of data rows.
    ''' </summary>
    Dim Wid As Integer = 36
    Dim Hei As Integer = 20
    ''' <summary>
    ''' mID_kh and mHoc_ky are written by LoadSuKienNgoaiKhoa and read by FormatFlexgrid, so they
    ''' must be set before the grid is formatted.
    ''' </summary>
    Dim mID_kh As Integer = 0
    Dim mHoc_ky As Integer = 0
    Dim mNam_hoc As String = ""
    ''' <summary>
    ''' Loader stays False while the combos are being filled, so the SelectedIndexChanged handlers
    ''' ignore the events raised by that filling.
    ''' </summary>
    Dim Loader As Boolean = False
    Private Sub frmLichNgoaiKhoaLop_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Flexgrid_setup must run before any call to Set_Style, because Set_Style looks up the
        ' named styles that Flexgrid_setup adds.
        Flexgrid_setup(fg)
        Format_fix_region(fg)
        LoadComboBox()
        EnumNConst.Doc_tham_so_he_thong()
        ' Setting Loader last means no schedule is loaded until the user changes one of the filter
        ' combos.
        Loader = True
    End Sub

    Private Sub frmLichNgoaiKhoaLop_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles MyBase.Paint
        ' With an angle of 90 the gradient runs vertically across the whole client size, from
        ' gBgColor1 to gBgColor2; the brush is disposed straight after the fill.
        Dim brush As Brush = New LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height), gBgColor1, gBgColor2, 90)
        e.Graphics.FillRectangle(brush, 0, 0, Me.Width, Me.Height)
        brush.Dispose()
    End Sub

    Private Sub frmLichNgoaiKhoaLop_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Delete Then
            HandleCombo_Delkey(Me)
        End If
    End Sub

    ''' <summary>
    ''' A single handler serves the semester, year and lecturer combos, so changing any one of them
    ''' rebuilds the whole grid from the data layer.
    ''' </summary>
    Private Sub LoadSuKienNgoaiKhoa(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbHoc_ky.SelectedIndexChanged, cmbNam_hoc.SelectedIndexChanged, cmbID_cb.SelectedIndexChanged
        If Loader Then
            Dim _third_party As New Scheduling_BLL
            Dim dtData As DataTable
            ''LẤY NĂM HỌC
            mID_kh = cmbNam_hoc.SelectedValue
            ' The semester number is the combo position plus one, so index 0 gives semester 1 and
            ' index 1 gives semester 2, the two values FormatFlexgrid checks.
            mHoc_ky = cmbHoc_ky.SelectedIndex + 1
            mNam_hoc = cmbNam_hoc.Text
            ' The value in mID_kh comes from the ID_kh member bound to cmbNam_hoc, and it is
            ' passed along with the lecturer's ID_cb to select this lecturer's events.
            dtData = _third_party.LoadLichNgoaiKhoa(eLOAI_SK.SK_giao_vien, mID_kh, mHoc_ky, mNam_hoc, cmbID_cb.SelectedValue)
            FormatFlexgrid(dtData)
            Set_Style(fg)
        End If
    End Sub

    ' cmdKehoach_Click: Click event of Buoi Hoc
    Private Sub cmdKeHoach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKeHoach.Click
        ' Any exception raised in the loops, such as a failed conversion of a grid value, ends the
        ' whole operation and shows only its message. Records already written stay written.
        Try
            ' The lecturer must be chosen first, because every record gets its ID_cb from
            ' cmbID_cb.
            If cmbID_cb.SelectedIndex >= 0 Then
                Dim _third_party As New Scheduling_BLL
                Dim GV As Integer = cmbID_cb.SelectedValue
                Dim Thu As Integer = -1
                Dim Tiet As Integer = -1
                Dim tuan As Integer = -1
                Dim dt As Sukien_gv
                Dim oRange As C1.Win.C1FlexGrid.CellRange
                ' The selection is taken before the note dialog opens, so the block the user had
                ' marked is the one that is written.
                oRange = fg.Selection
                Dim frmNote As New frmNote
                frmNote.ShowDialog()
                ' Nothing is written unless the note dialog was confirmed; its Note text becomes
                ' Mo_ta on every record created.
                If frmNote.OK_Click = True Then
                    Dim strTemp() As String
                    For i As Integer = oRange.TopRow To oRange.BottomRow
                        ' The grid's Thu and Tiet values are shifted to the stored numbering. For
                        ' example, Thu 3 and Tiet 1 become Thu 1 and Tiet 0.
                        Thu = fg(i, "Thu") - 2
                        Tiet = fg(i, "Tiet") - 1
                        For j As Integer = oRange.LeftCol To oRange.RightCol
                            ' Rows 0 to 3 are fixed header rows, and columns 0 to 5 are the three
                            ' display columns plus three hidden data columns. Only cells past
                            ' both, which are week cells, produce records.
                            If i > 3 And j > 5 Then
                                ' Row 0 holds the bound column name, which has the form
                                ' "T.<ID_kh_tuan>". Splitting "T.57" on "." gives "57", the week
                                ' id.
                                strTemp = Split(fg(0, j), ".")
                                tuan = strTemp(1)
                                dt = New Sukien_gv
                                dt.ID_kh_tuan = tuan
                                dt.Thu = Thu
                                dt.Tiet = Tiet
                                dt.ID_cb = GV
                                ' So_tiet is always written as 3 for added events.
                                dt.So_tiet = 3
                                dt.Mo_ta = frmNote.Note
                                ' A call is made for each selected week cell, so a block of 2 rows
                                ' by 3 week columns makes 6 calls.
                                _third_party.ThemLichNgoaiKhoaGiaoVien(tuan, dt)
                            End If
                        Next
                    Next
                    ' The grid is reloaded through the combo handler, which runs because Loader is
                    ' already True, so the new events and their styles appear.
                    LoadSuKienNgoaiKhoa(Nothing, Nothing)
                    Thongbao("Đã thêm sự kiện ngoại khóa thành công !", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Thông báo", ContentAlignment.MiddleCenter)
                End If
            Else
                Thongbao("Bạn phải chọn giảng viên để thêm sự kiện !", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Thông báo", ContentAlignment.MiddleCenter)
                cmbID_cb.Focus()
                Return
            End If
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    ''' <summary>
    ''' Deletion walks the selection exactly as the add does, but it asks for confirmation first and
    ''' sends only the week, Thu, Tiet and ID_cb key.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            If cmbID_cb.SelectedIndex >= 0 Then
                Dim _third_party As New Scheduling_BLL
                Dim dt As Sukien_gv
                Dim GV As Integer = cmbID_cb.SelectedValue
                Dim Thu As Integer = -1
                Dim Tiet As Integer = -1
                Dim tuan As Integer = -1
                Dim oRange As C1.Win.C1FlexGrid.CellRange
                oRange = fg.Selection
                If Thongbao("Chắc chắn bạn muốn xóa không?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Thông báo", ContentAlignment.MiddleCenter) = MsgBoxResult.Yes Then
                    Dim strTemp() As String
                    For i As Integer = oRange.TopRow To oRange.BottomRow
                        ' The offsets here must match those used when adding, or the key would
                        ' point at a different slot.
                        Thu = fg(i, "Thu") - 2
                        Tiet = fg(i, "Tiet") - 1
                        For j As Integer = oRange.LeftCol To oRange.RightCol
                            If i > 3 And j > 5 Then
                                strTemp = Split(fg(0, j), ".")
                                tuan = strTemp(1)

                                dt = New Sukien_gv
                                dt.ID_kh_tuan = tuan
                                dt.Thu = Thu
                                dt.Tiet = Tiet
                                dt.ID_cb = GV
                                ' Cells that hold no event still cause a delete call with their
                                ' key.
                                _third_party.XoaLichNgoaiKhoaGiaoVien(tuan, dt)
                            End If
                        Next
                    Next
                    LoadSuKienNgoaiKhoa(Nothing, Nothing)
                    Thongbao("Đã xóa sự kiện ngoại khóa thành công !", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Thông báo", ContentAlignment.MiddleCenter)
                End If
            Else
                Thongbao("Bạn phải chọn lớp để xóa sự kiện !", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Thông báo", ContentAlignment.MiddleCenter)
                cmbID_cb.Focus()
                Return
            End If
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub


    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub
    ' LoadComboBox: Load du lieu len combo box

    Private Sub LoadComboBox()
        Try
            Dim dt As New DataTable
            Dim bolKHL As New KeHoachLop_BLL
            Dim bolGV As New GiangVien_BLL
            ' FillComboHocky fills the semester list in order, and its positions are mapped to
            ' semester numbers in LoadSuKienNgoaiKhoa.
            Dim bolLop As New Lop_BLL(gobjUser.dsID_lop)

            FillComboHocky(cmbHoc_ky)
            dt = bolKHL.Load_KeHoachNam_List
            ' The year combo shows Nam_hoc but yields ID_kh as its value, and that value is later
            ' used to build KeHoachTuan_BLL.
            FillCombo(cmbNam_hoc, dt, "ID_kh", "Nam_hoc")
            '--------------------------------------------------------------------------
            Dim bm As New BoMon_BLL
            Dim dt_bomon As DataTable
            dt_bomon = bm.DanhMucBoMon(0)
            FillCombo(cmbBo_mon, dt_bomon)
            Dim khoa As New Khoa_BLL
            Dim dtK As DataTable = khoa.DanhMucKhoa
            FillCombo(cmbID_khoa, dtK)
            '-----------------------------------------------------------------------------
            dt = bolGV.DanhSachGiangVien(0, 0)
            ' The lecturer list starts unfiltered. The department and faculty combos can replace
            ' it later.
            FillCombo(cmbID_cb, dt, "ID_cb", "Ho_ten")
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub
    ' Xu ly FlexGrid
    Private Sub FormatFlexgrid(ByVal dt As DataTable)
        Try
            ' Binding the DefaultView first creates the columns, including the "T.<id>" week
            ' columns, that the named lookups below depend on.
            fg.DataSource = dt.DefaultView
            ' Format Flexgrid -------------------------------------------------------
            fg.Rows.Fixed = 4
            fg.Cols.Fixed = 3
            fg.Rows.DefaultSize = Hei
            fg.Rows(0).Height = 0
            fg.Rows(1).Height = 20
            fg.Rows(2).Height = 20
            fg.Rows(3).Height = 35
            ' Set grid layout
            CType(fg.Rows(1), C1.Win.C1FlexGrid.RowCol).AllowMerging = True
            fg.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Rows
            fg.Cols(0).Width = 30
            CType(fg.Cols(0), C1.Win.C1FlexGrid.RowCol).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            CType(fg.Cols(0), C1.Win.C1FlexGrid.RowCol).AllowMerging = True
            fg.Cols(1).Width = 45
            CType(fg.Cols(1), C1.Win.C1FlexGrid.RowCol).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            CType(fg.Cols(1), C1.Win.C1FlexGrid.RowCol).AllowMerging = True
            fg.Cols(2).Width = 30
            CType(fg.Cols(2), C1.Win.C1FlexGrid.RowCol).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            CType(fg.Cols(2), C1.Win.C1FlexGrid.RowCol).AllowMerging = True
            ' Columns 3 to 5 are bound data columns that are kept but hidden. Their values are
            ' copied into the visible columns 0 to 2 at the end.
            fg.Cols(3).Width = 0
            fg.Cols(4).Width = 0
            fg.Cols(5).Width = 0

            '--------------------------------------------------------
            Dim cr As C1.Win.C1FlexGrid.CellRange
            ' Each of the three row-header captions spans fixed rows 1 to 3 in its column, and
            ' free merging then joins these equal cells into one.
            cr = fg.GetCellRange(1, 0, 3, 0)
            cr.Data = "Thứ"
            cr.StyleDisplay.WordWrap = True
            cr = fg.GetCellRange(1, 1, 3, 1)
            cr.Data = "Ca"
            cr.StyleDisplay.WordWrap = True
            cr = fg.GetCellRange(1, 2, 3, 2)
            cr.Data = "Cặp tiết"
            cr.StyleDisplay.WordWrap = True
            fg.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Free
            ' The week plan is loaded for the year id held in mID_kh, so that field must be set
            ' first.
            Dim _third_party As New KeHoachTuan_BLL(mID_kh)
            Dim i As Integer
            For i = 0 To _third_party.Count - 1
                ' Semester 1 shows weeks with Tuan_thu up to 26, and semester 2 shows weeks from
                ' 24 upward, so weeks 24 to 26 appear in both. Week columns outside the range get
                ' no header text and no explicit width.
                If mHoc_ky = 1 Then
                    If Not _third_party.get_KeHoachTuan(i).Tuan_thu > 26 Then
                        ' Row 1 gets the month of Tu_ngay. Consecutive weeks in the same month
                        ' hold equal text, so free merging shows one month label over them.
                        fg(1, "T." & _third_party.get_KeHoachTuan(i).ID_kh_tuan.ToString()) = "Tháng " & _third_party.get_KeHoachTuan(i).Tu_ngay.Month
                        fg(2, "T." & _third_party.get_KeHoachTuan(i).ID_kh_tuan.ToString()) = _third_party.get_KeHoachTuan(i).Tuan_thu
                        'Ngày đầu và ngày cuối; ngày đầu cột tu_ngay, ngày cuối cột den_ngay
                        fg(3, "T." & _third_party.get_KeHoachTuan(i).ID_kh_tuan.ToString()) = _third_party.get_KeHoachTuan(i).Tu_ngay.Day.ToString.PadLeft(2, "0"c) & " " & _third_party.get_KeHoachTuan(i).Den_ngay.Day.ToString().PadLeft(2, "0"c)
                        fg.Cols("T." & _third_party.get_KeHoachTuan(i).ID_kh_tuan.ToString()).Width = Wid
                        CType(fg.Cols("T." & _third_party.get_KeHoachTuan(i).ID_kh_tuan.ToString()), C1.Win.C1FlexGrid.RowCol).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    End If
                ElseIf mHoc_ky = 2 Then
                    If Not _third_party.get_KeHoachTuan(i).Tuan_thu < 24 Then
                        fg(1, "T." & _third_party.get_KeHoachTuan(i).ID_kh_tuan.ToString()) = "Tháng " & _third_party.get_KeHoachTuan(i).Tu_ngay.Month
                        fg(2, "T." & _third_party.get_KeHoachTuan(i).ID_kh_tuan.ToString()) = _third_party.get_KeHoachTuan(i).Tuan_thu
                        'Ngày đầu và ngày cuối; ngày đầu cột tu_ngay, ngày cuối cột den_ngay
                        fg(3, "T." & _third_party.get_KeHoachTuan(i).ID_kh_tuan.ToString()) = _third_party.get_KeHoachTuan(i).Tu_ngay.Day.ToString.PadLeft(2, "0"c) & " " & _third_party.get_KeHoachTuan(i).Den_ngay.Day.ToString().PadLeft(2, "0"c)
                        fg.Cols("T." & _third_party.get_KeHoachTuan(i).ID_kh_tuan.ToString()).Width = Wid
                        CType(fg.Cols("T." & _third_party.get_KeHoachTuan(i).ID_kh_tuan.ToString()), C1.Win.C1FlexGrid.RowCol).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    End If
                End If
            Next
            'Hien thi Thu
            For i = fg.Rows.Fixed To fg.Rows.Count - 1
                fg(i, 0) = fg(i, "thu")
                fg(i, 1) = Get_Ca(fg(i, "Ca"))
                fg(i, 2) = fg(i, "tiet")
            Next
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    ' Set_Style: To format flexgrid
    Private Sub Set_Style(ByVal fg As C1.Win.C1FlexGrid.C1FlexGrid)
        ' Styling starts at column Cols.Fixed + 3, which is 6. That skips the three visible header
        ' columns and the three hidden data columns, so only week cells are styled.
        For i As Integer = fg.Rows.Fixed To fg.Rows.Count - 1
            ' tuần
            For j As Integer = fg.Cols.Fixed + 3 To fg.Cols.Count - 1
                ' An empty week cell gets Normal_Style. A filled cell whose text ends in a line
                ' feed gets ThucHanh_Style, and any other filled cell gets LyThuyet_Style.
                If fg(i, j) Is System.DBNull.Value Then
                    fg.SetCellStyle(i, j, fg.Styles("Normal_Style"))
                Else
                    Dim l_str As String = fg(i, j).ToString()
                    If l_str.EndsWith(ControlChars.Lf) Then
                        fg.SetCellStyle(i, j, fg.Styles("ThucHanh_Style"))
                    Else
                        fg.SetCellStyle(i, j, fg.Styles("LyThuyet_Style"))
                    End If
                End If
            Next
        Next
    End Sub

    ' Flexgrid_setup: Tao mau style
    ' Date: 24.09.2008
    Public Shared Sub Flexgrid_setup(ByVal fg As C1.Win.C1FlexGrid.C1FlexGrid)
        '__________________________________________________________________________________________
        'KIEU HIEN THI
        Dim oFont As New Font("Arial", 10, FontStyle.Regular, GraphicsUnit.Point)

        ' Each Styles.Add call registers a named style on this grid. Set_Style looks up three of
        ' these names, Normal_Style, ThucHanh_Style and LyThuyet_Style, so those names must stay
        ' in step with it.
        Dim cs As C1.Win.C1FlexGrid.CellStyle = fg.Styles.Add("Hoc_Style")
        cs.BackColor = Color.Gray
        cs.Border.Color = Color.Gray
        cs.ForeColor = Color.Red
        cs.Font = oFont
        cs.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        'Free_Style
        Dim csFree As C1.Win.C1FlexGrid.CellStyle = fg.Styles.Add("Free_Style")
        csFree.BackColor = Color.LemonChiffon
        'Normal_Style
        Dim csNormal As C1.Win.C1FlexGrid.CellStyle = fg.Styles.Add("Normal_Style")
        csNormal.BackColor = Color.Azure
        csNormal.ForeColor = Color.Black
        csNormal.Font = oFont
        csNormal.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        'Tong_Style
        Dim csTong As C1.Win.C1FlexGrid.CellStyle = fg.Styles.Add("Tong_Style")
        csTong.BackColor = Color.Azure
        csTong.ForeColor = Color.Black
        ' oFont is replaced with a bold font here. Hoc_Style and Normal_Style keep the regular
        ' font, and every style created after this point uses bold.
        oFont = New Font("Arial", 10, FontStyle.Bold, GraphicsUnit.Point)
        csTong.Font = oFont
        csTong.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        csTong.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Flat
        csTong.Border.Color = Color.Azure
        'Lop_Style
        Dim csLop As C1.Win.C1FlexGrid.CellStyle = fg.Styles.Add("Lop_Style")
        csLop.BackColor = Color.Peru
        csLop.ForeColor = Color.White
        csLop.Font = oFont
        csLop.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        csLop.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.RightBottom
        csLop.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Flat
        csLop.Border.Color = Color.Peru
        'LyThuyet_Style
        Dim csLyThuyet As C1.Win.C1FlexGrid.CellStyle = fg.Styles.Add("LyThuyet_Style")
        csLyThuyet.BackColor = Color.CornflowerBlue
        csLyThuyet.ForeColor = Color.White
        csLyThuyet.Font = oFont
        csLyThuyet.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        csLyThuyet.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.RightBottom
        csLyThuyet.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Raised
        csLyThuyet.Border.Color = Color.Blue

        'ThucHanh_Style
        Dim csThucHanh As C1.Win.C1FlexGrid.CellStyle = fg.Styles.Add("ThucHanh_Style")
        csThucHanh.BackColor = Color.Peru
        csThucHanh.ForeColor = Color.White
        csThucHanh.Font = oFont
        csThucHanh.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        csThucHanh.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.RightBottom
        csThucHanh.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Raised
        csThucHanh.Border.Color = Color.Blue


        ' Chon_Style
        Dim csChon As C1.Win.C1FlexGrid.CellStyle = fg.Styles.Add("Chon_Style")
        csChon.BackColor = Color.Tomato
        csChon.ForeColor = Color.White
        csChon.Font = oFont
        csChon.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        csChon.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.RightBottom
        csChon.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Raised
        csChon.Border.Color = Color.Blue

        'ReadOnly_Style
        Dim csReadOnly As C1.Win.C1FlexGrid.CellStyle = fg.Styles.Add("ReadOnly_Style")
        csReadOnly.BackColor = Color.Gainsboro
        csReadOnly.ForeColor = Color.Black
        csReadOnly.Font = oFont
        csReadOnly.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        csReadOnly.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.RightBottom
        csReadOnly.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Raised


    End Sub
    Public Shared Sub Format_fix_region(ByVal fg As C1.Win.C1FlexGrid.C1FlexGrid)
        ' This changes the shared Fixed style, so it affects every fixed header row and column of
        ' the grid passed in.
        fg.Styles.Fixed.BackColor = Color.PowderBlue
        fg.Styles.Fixed.Font = New Font("Arial", 10, FontStyle.Regular)
        fg.Styles.Fixed.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
    End Sub

    Private Sub cmbBo_mon_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBo_mon.SelectedIndexChanged
        Try
            If Loader Then
                Dim dt_gv As New DataTable
                ' Selecting a department rebinds the lecturer combo to the staff of that
                ' department, or to the full list when the selection is cleared. Any exception is
                ' discarded without a message.
                Dim objGv As New GiangVien_BLL(True)
                If cmbBo_mon.SelectedIndex >= 0 Then
                    dt_gv = objGv.DanhSachGiangVienTrongBoMon_ThoiKhoaBieu(cmbBo_mon.SelectedValue)
                    cmbID_cb.DataSource = dt_gv
                    ' Setting SelectedIndex to -1 clears the lecturer choice, so the user has to
                    ' pick a lecturer from the new list before adding or deleting.
                    cmbID_cb.SelectedIndex = -1
                Else
                    dt_gv = objGv.DanhSachGiaoVien_ThoiKhoaBieu
                    cmbID_cb.DataSource = dt_gv
                    cmbID_cb.SelectedIndex = -1
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmbBo_mon_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbBo_mon.KeyDown
        If e.KeyCode = Keys.Delete Then
            HandleCombo_Delkey(Me)
        End If
    End Sub

    Private Sub cmbID_khoa_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbID_khoa.KeyDown
        If e.KeyCode = Keys.Delete Then
            HandleCombo_Delkey(Me)
        End If
    End Sub

    Private Sub cmbID_khoa_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbID_khoa.SelectedIndexChanged
        Try
            If Loader Then
                Dim dt_gv As New DataTable
                Dim objGv As New GiangVien_BLL(True)
                If cmbID_khoa.SelectedIndex >= 0 Then

                    ' The faculty combo filters the lecturer list in the same way as the
                    ' department combo. Whichever of the two combos was changed last decides the
                    ' list.
                    dt_gv = objGv.DanhSachGiangVien_Khoa(cmbID_khoa.SelectedValue)
                    cmbID_cb.DataSource = dt_gv
                    cmbID_cb.SelectedIndex = -1

                Else
                    dt_gv = objGv.DanhSachGiaoVien_ThoiKhoaBieu
                    cmbID_cb.DataSource = dt_gv
                    cmbID_cb.SelectedIndex = -1
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
