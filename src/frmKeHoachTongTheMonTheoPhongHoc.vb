' Shows, for one semester, a grid of subject-plan rows grouped by building and room, with one
' column per teaching week that holds either the periods scheduled that week or a class's week
' symbol. ShowDialog stores the plan id, semester, year and subject-plan view, and then Load
' styles the grid and calls HienThiTongHopMonTheoPhongHoc. That method loads the room rows, adds
' the T.n week columns, fills them, and hands a sorted copy to FormatFlexgrid and then Set_Style.
' dtKeHoachPhongHoc keeps the filled table: choosing classes in HeKhoaKhoaLop1 rebuilds it, while
' leaving a filter text box only re-filters a copy of it. The current grid can be printed as a
' report or exported to Excel.
Imports GarviLin.BLL.Business
Imports GarviLin.UniLibrary
Imports GarviLin.Entity
Imports C1.C1Report
Public Class frmKeHoachTongTheMonTheoPhongHoc
    Inherits System.Windows.Forms.Form
#Region " Declare variables "
    ''' <summary>
    ''' Width given to each visible T.n week column by FormatFlexgrid and Set_WidHei.
    ''' </summary>
    Private Wid As Integer = 35
    ''' <summary>
    ''' Default data-row height applied in FormatFlexgrid, which replaces the 25 set by
    ''' Format_fix_region.
    ''' </summary>
    Private Hei As Integer = 30
    ''' <summary>
    ''' Plan id passed to ShowDialog; it selects the week plan and class week symbols that are
    ''' loaded and printed.
    ''' </summary>
    Private mID_kh As Integer = 0
    Private mHoc_ky As Integer = 0
    Private mNam_hoc As String = ""
    Private mdsID_lops As String = "0"
    ''' <summary>
    ''' Set to True at the end of Load's setup, so FillterKeHoachMonGiaoVien does nothing for events
    ''' that fire before the form has loaded.
    ''' </summary>
    Private loader As Boolean = False
    Private ID_lops As String = "0"
    Private mdvKHMon As DataView
    Private dtGiaoVien As New DataTable
    ''' <summary>
    ''' Room rows plus the added T.n week columns as filled by HienThiTongHopMonTheoPhongHoc; every
    ''' text-box filter starts from a copy of this table.
    ''' </summary>
    Private dtKeHoachPhongHoc As New DataTable
    Dim mThamSoHeThong As New ThamSoHeThong_BLL(1)
#End Region

#Region "Public function"
    ''' <summary>
    ''' The fields must be set before MyBase.ShowDialog, because the Load handler runs inside that
    ''' call and reads mHoc_ky, mNam_hoc and mdvKHMon.
    ''' </summary>
    Public Sub ShowDialog(ByVal ID_kh As Integer, ByVal Hoc_ky As Integer, ByVal Nam_hoc As String, ByVal dvKHMon As DataView)
        mID_kh = ID_kh
        mHoc_ky = Hoc_ky
        mNam_hoc = Nam_hoc
        mdvKHMon = dvKHMon
        MyBase.ShowDialog()
    End Sub
#End Region
#Region " Form event"
    Private Sub frmLapKeHoachNamList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Delete Then
            mdlCommon.HandleCombo_Delkey(Me)
        End If
    End Sub

    Private Sub frmLapKeHoachNam_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Named cell styles and fixed/normal region styles are set up before any data is bound.
        Call Flexgrid_setup(fg)
        Call Format_fix_region(fg)
        Call SetControlForm(False)
        HeKhoaKhoaLop1.Load_HeKhoaKhoa()
        ' The flag is raised only after the class selector has loaded, so filter events raised
        ' while it fills are ignored.
        loader = True
        Call HienThiTongHopMonTheoPhongHoc(mHoc_ky, mNam_hoc, mdvKHMon)


    End Sub
    Private Sub frmLapKeHoachNam_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Fills the whole form with a gradient between the two shared colours at 90 degrees, that
        ' is top to bottom.
        Dim objBrush As Brush = New System.Drawing.Drawing2D.LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height), mdlCommon.gBgColor1, mdlCommon.gBgColor2, 90)
        e.Graphics.FillRectangle(objBrush, 0, 0, Me.Width, Me.Height)
        objBrush.Dispose()
    End Sub
#End Region

    Private Sub HeKhoaKhoaLop_select() Handles HeKhoaKhoaLop1.HeKhoaKhoaChuyenNganhLop_Selected_
        ' Builds a class-query text from each selector combo whose value is above 0, then rebuilds
        ' the whole summary, which reads the class list from HeKhoaKhoaLop1.ID_lop_list.
        If Not HeKhoaKhoaLop1.ID_lop_list Is Nothing Then
            ID_lops = HeKhoaKhoaLop1.ID_lop_list
            If Not HeKhoaKhoaLop1.ID_lop_list Is Nothing Then
                Dim dk As String
                dk = "where ra_truong=0"
                If HeKhoaKhoaLop1.cmbID_he.SelectedValue > 0 Then dk += " And l.ID_he=" & HeKhoaKhoaLop1.cmbID_he.SelectedValue
                If HeKhoaKhoaLop1.cmbID_khoa.SelectedValue > 0 Then dk += " And l.ID_khoa=" & HeKhoaKhoaLop1.cmbID_khoa.SelectedValue
                If HeKhoaKhoaLop1.cmbKhoa_hoc.SelectedValue > 0 Then dk += " And l.Khoa_hoc=" & HeKhoaKhoaLop1.cmbKhoa_hoc.SelectedValue
                If HeKhoaKhoaLop1.cmbID_chuyen_nganh.SelectedValue > 0 Then dk += " And l.ID_chuyen_nganh=" & HeKhoaKhoaLop1.cmbID_chuyen_nganh.SelectedValue
                If HeKhoaKhoaLop1.cmbID_lop.SelectedValue > 0 Then dk += " And l.ID_lop=" & HeKhoaKhoaLop1.cmbID_lop.SelectedValue
                ID_lops = "select distinct ID_lop from svLop l " & dk
                Call HienThiTongHopMonTheoPhongHoc(mHoc_ky, mNam_hoc, mdvKHMon)
            End If
        End If
    End Sub

    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' The inner Catch reports report-building errors, so the cursor reset after it still
            ' runs when printing fails.
            Try
                ' Prints exactly the rows currently bound, so any text-box filter and the sort in
                ' effect also apply to the report.
                Dim dv As DataView = fg.DataSource

                Dim tieudebc As String = "THỜI KHÓA BIỂU HỌC KỲ " & mHoc_ky.ToString & _
                    " NĂM HỌC " & mNam_hoc.ToString & " LỚP " & HeKhoaKhoaLop1.cmbID_lop.Text
                Dim tieude As String = HeKhoaKhoaLop1.Tieu_de

                Call TaoBaoCaoKeHoachLop_HocKy(C1Report1, "KeHoachLopHocKyTheoTuan", dv, mID_kh, mHoc_ky, tieudebc, tieude)

                Dim frm As New frmReportView
                frm.mReportName = "KeHoachLopHocKyTheoTuan"
                frm.mdtData = dv
                frm.ShowDialog(C1Report1)

            Catch ex As Exception
                Call ThongBao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
            End Try
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Call ThongBao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub cmdExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExcel.Click
        ' Excel_Export catches its own errors, so the default cursor is always restored.
        Me.Cursor = Cursors.WaitCursor
        Call Excel_Export()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    Private Sub fg_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Select Case e.KeyCode
        End Select
    End Sub

#Region "Private functions"
    Private Sub HienThiTongHopMonTheoPhongHoc(ByVal Hoc_ky As Integer, ByVal Nam_hoc As String, ByVal dvKHMon As DataView)
        Try
            Dim bo As New KeHoachMon_BLL
            ' The whole underlying table is copied, so a RowFilter on the caller's view does not
            ' apply here. Setting RowFilter on the copy's DefaultView also leaves the caller's
            ' table untouched.
            Dim tbKeHoachMon As DataTable = dvKHMon.Table.Copy
            ' Reloaded on every call, so the T.n columns added below belong to a freshly loaded
            ' table each time.
            dtKeHoachPhongHoc = bo.LoadLopHocKeHoachMonTheoPhongHoc_List(Hoc_ky, Nam_hoc, HeKhoaKhoaLop1.ID_lop_list)
            Dim vBatdau1, vBatdau2, vSotuan As Integer
            Dim boKLT As New KeHoachLop_BLL
            ' Rows carrying a Ky_hieu for a class in a given week; where one exists, it replaces
            ' the period count in that week's cell.
            Dim dvLop As DataView = boKLT.Load_KeHoachLop_KyHieuKhac_List(mID_kh).DefaultView
            Dim dtKLT As New DataTable
            Dim boKHT As New KeHoachTuan_BLL
            ' The week plan; its last row's Tuan_thu fixes how many semester-2 week columns are
            ' created.
            dtKLT = boKHT.Load_KeHoachTuan_List(mID_kh)
            Dim boKLTDB As New KeHoachLop_BLL
            Dim dvKHLSDB As DataView = boKLTDB.Load_KeHoachLop_NamHoc_List(Nam_hoc).DefaultView
            If dtKeHoachPhongHoc.Rows.Count > 0 Then
                ' Semester 1 covers weeks 1 to 26. Semester 2 starts at week 27 and runs up to
                ' the Tuan_thu of the last week-plan row. For example, a last Tuan_thu
                ' of 40 gives columns T.27 to T.40. If the week plan is empty, Rows(-1) throws and
                ' the Catch below reports it.
                If Hoc_ky = 1 Then
                    vBatdau1 = 0
                    vSotuan = 26
                Else
                    vBatdau1 = 26
                    vSotuan = dtKLT.Rows(dtKLT.Rows.Count - 1)("Tuan_thu") - 26
                End If
                For j As Integer = vBatdau1 To vBatdau1 + vSotuan - 1
                    ' Columns added by name only are String columns, so period counts are stored
                    ' as text and Set_Style has to test them with IsNumeric.
                    dtKeHoachPhongHoc.Columns.Add("T." & (j + 1).ToString)
                Next
                For j As Integer = 0 To dtKeHoachPhongHoc.Rows.Count - 1
                    For k As Integer = vBatdau1 To vBatdau1 + vSotuan - 1
                        ' Looks up a class week symbol for this row's class in week k+1.
                        dvLop.RowFilter = "ID_lop = " & dtKeHoachPhongHoc.Rows(j)("ID_lop").ToString & " And Tuan_thu = " & (k + 1).ToString
                        ' Matches subject-plan rows whose Tu_tuan..Den_tuan range contains week
                        ' k+1 and that share this row's room and ID_kh_mon.
                        tbKeHoachMon.DefaultView.RowFilter = "Tu_tuan<=" & (k + 1).ToString & " AND Den_tuan>=" & (k + 1).ToString & " AND ID_phong =" & dtKeHoachPhongHoc.Rows(j)("ID_phong").ToString & " AND ID_kh_mon=" & dtKeHoachPhongHoc.Rows(j)("ID_kh_mon").ToString
                        vBatdau2 = 0
                        If dvLop.Count = 0 Then
                            ' Sums So_tiet_tuan over every matching row; both branches add the
                            ' same field. For example, two matching rows with 3 and 2 periods put
                            ' 5 in that week's cell.
                            Dim n As Integer = tbKeHoachMon.DefaultView.Count - 1
                            For l As Integer = 0 To n
                                If tbKeHoachMon.DefaultView(l)("Loai_gio") = 1 Then
                                    vBatdau2 += tbKeHoachMon.DefaultView(l)("So_tiet_tuan")
                                Else
                                    vBatdau2 += tbKeHoachMon.DefaultView(l)("So_tiet_tuan")
                                End If
                            Next
                            If vBatdau2 > 0 Then
                                dtKeHoachPhongHoc.Rows(j)("T." & (k + 1).ToString) = vBatdau2
                            Else
                                ' A week with no periods is left blank rather than 0, so Set_Style
                                ' never treats it as numeric.
                                dtKeHoachPhongHoc.Rows(j)("T." & (k + 1).ToString) = ""
                            End If
                        Else
                            ' A class week symbol takes priority, and no periods are summed for
                            ' that week.
                            dtKeHoachPhongHoc.Rows(j)("T." & (k + 1).ToString) = dvLop.Item(0)("Ky_hieu")
                        End If
                    Next
                Next
            End If
            Dim strFilter As String
            strFilter = "1 = 1"
            ' The filter "1 = 1" keeps every row. Binding a copy leaves dtKeHoachPhongHoc
            ' unchanged for later filters.
            Dim dvTemp As DataView = dtKeHoachPhongHoc.Copy.DefaultView
            dvTemp.RowFilter = strFilter
            ' Sorting by building and room first keeps each room's rows adjacent, so the fixed
            ' columns can merge equal cells down the grid.
            dvTemp.Sort = " Ten_nha, So_phong, Ten_mon, Ten_lop, Ho_ten, ID_loai_gio"
            Call FormatFlexgrid(dvTemp)
            Call Set_Style(fg)
        Catch ex As Exception
            Call ThongBao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub Excel_Export()
        Try
            Dim obj As ExportToExcel = New ExportToExcel
            Dim arr As ArrayList = New ArrayList
            ' The title spans cells A1 to BE1, and the year is appended with no separating space.
            arr.Add(New Xls_title("A1", "BE1", "KẾ HOẠCH HỌC TẬP TỔNG THỂ THEO PHÒNG HỌC" & mNam_hoc.ToString, New Font("Arial", 16, FontStyle.Bold), Color.Black))
            obj.OfficeXP = False
            ' Exports the grid as it is shown, so the current filter and sort carry over into the
            ' workbook.
            obj.ExportFromC1flexgridToExcel(fg, arr, 3, 1, False, "Times New Roman", 12, "", "")
        Catch ex As Exception
            Call ThongBao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub FormatFlexgrid(ByVal dv As DataView)
        Try
            fg.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
            fg.DataSource = Nothing
            ' Setting DataSource to Nothing first forces a full rebind, so columns from a previous
            ' view do not linger.
            fg.DataSource = dv
            ' Four fixed rows: row 0, the bound caption row, is hidden by height 0, and rows 1 to
            ' 3 carry the headings. Six fixed columns keep building, room, teacher, subject, class
            ' and hour type in view while scrolling.
            fg.Rows.Fixed = 4
            fg.Cols.Fixed = 6
            fg.Rows.DefaultSize = Hei
            ' Hides the bound column captions; the merged headings in rows 1 to 3 replace them.
            fg.Rows(0).Height = 0
            fg.Rows(1).Height = 20
            fg.Rows(2).Height = 20
            fg.Rows(3).Height = 35
            ' Lets adjacent week headings with the same month text in row 1 merge into one band.
            fg.Rows(1).AllowMerging = True
            fg.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Columns
            '-----------------------
            fg.Cols(0).Width = 100
            fg.Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            fg.Cols(1).Width = 100
            fg.Cols(2).Width = 200
            fg.Cols(3).Width = 300
            fg.Cols(4).Width = 100
            fg.Cols(5).Width = 80
            fg.Cols(5).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            fg.Cols(6).Width = 80
            fg.Cols(6).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            '---Fields invisible
            fg.Cols("ID_bm_gan_gv").Width = 0
            fg.Cols("ID_cb").Width = 0
            fg.Cols("ID_he").Width = 0
            fg.Cols("ID_khoa").Width = 0
            fg.Cols("Khoa_hoc").Width = 0
            fg.Cols("ID_chuyen_nganh").Width = 0
            fg.Cols("ID_lop").Width = 0
            fg.Cols("Ten_lop").Width = 0
            fg.Cols("Ten_mon").Width = 0
            fg.Cols("So_sv").Width = 0
            fg.Cols("ID_mon").Width = 0
            fg.Cols("Ky_hieu").Width = 0
            fg.Cols("So_phong").Width = 0
            fg.Cols("Ho_ten").Width = 0
            fg.Cols("So_tiet_ctdt").Width = 0
            fg.Cols("Hoc_ky").Width = 0
            fg.Cols("Nam_hoc").Width = 0
            fg.Cols("ID_kh_mon").Width = 0
            fg.Cols("ID_loai_gio").Width = 0
            fg.Cols("Loai_gio").Width = 0
            fg.Cols("Ky_hieu").Width = 0
            fg.Cols("Ma_cb").Width = 0
            fg.Cols("Bo_mon").Width = 0
            fg.Cols("ID_nha").Width = 0
            fg.Cols("ID_phong").Width = 0
            fg.Cols("Ten_nha").Width = 0
            '-------------------------------------
            fg.Cols(0).AllowMerging = True
            fg.Cols(1).AllowMerging = True
            fg.Cols(2).AllowMerging = True
            fg.Cols(3).AllowMerging = True
            fg.Cols(4).AllowMerging = True
            fg.Cols(5).AllowMerging = True
            fg.Cols(6).AllowMerging = True
            '-----------------------
            With fg.GetCellRange(1, 0, 3, 0)
                .Data = "Giảng đường"
                .StyleDisplay.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            End With
            With fg.GetCellRange(1, 1, 3, 1)
                .Data = "Số phòng"
                .StyleDisplay.WordWrap = True
            End With
            With fg.GetCellRange(1, 2, 3, 2)
                .Data = "Giáo viên"
                .StyleDisplay.WordWrap = True
            End With
            With fg.GetCellRange(1, 3, 3, 3)
                .Data = "Tên môn"
                .StyleDisplay.WordWrap = True
            End With
            With fg.GetCellRange(1, 4, 3, 4)
                .Data = "Tên lớp"
                .StyleDisplay.WordWrap = True
            End With
            With fg.GetCellRange(1, 5, 3, 5)
                .Data = "Loại giờ"
                .StyleDisplay.WordWrap = True
            End With
            With fg.GetCellRange(1, 6, 3, 6)
                .Data = "Tổng số tiết"
                .StyleDisplay.WordWrap = True
            End With

            ' With no rows, the week headings and copied values are skipped and only the captions
            ' are shown.
            If dv.Count > 0 Then
                Dim boKHTuan As New KeHoachTuan_BLL(mID_kh)
                Dim i, vThu As Integer
                For i = 0 To boKHTuan.Count - 1
                    ' Semester 1 labels weeks up to 26 and semester 2 labels weeks after 26,
                    ' matching the T.n columns created in HienThiTongHopMonTheoPhongHoc.
                    If mHoc_ky = 1 Then
                        If boKHTuan.KeHoachTuan(i).Tuan_thu <= 26 Then
                            fg(1, "T." + boKHTuan.KeHoachTuan(i).Tuan_thu.ToString) = "Tháng " & boKHTuan.KeHoachTuan(i).Tu_ngay.Month
                            fg(2, "T." + boKHTuan.KeHoachTuan(i).Tuan_thu.ToString) = boKHTuan.KeHoachTuan(i).Tuan_thu
                            ' Row 3 holds the start and end day of the week, zero-padded: a week
                            ' from the 5th to the 11th shows "05 11".
                            fg(3, "T." + boKHTuan.KeHoachTuan(i).Tuan_thu.ToString) = boKHTuan.KeHoachTuan(i).Tu_ngay.Day.ToString.PadLeft(2, "0") & " " & _
                                boKHTuan.KeHoachTuan(i).Den_ngay.Day.ToString.PadLeft(2, "0")
                            fg.Cols("T." + boKHTuan.KeHoachTuan(i).Tuan_thu.ToString).Width = Wid
                            fg.Cols("T." + boKHTuan.KeHoachTuan(i).Tuan_thu.ToString).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                        End If
                    ElseIf mHoc_ky = 2 Then
                        If boKHTuan.KeHoachTuan(i).Tuan_thu > 26 Then
                            fg(1, "T." + boKHTuan.KeHoachTuan(i).Tuan_thu.ToString) = "Tháng " & boKHTuan.KeHoachTuan(i).Tu_ngay.Month
                            fg(2, "T." + boKHTuan.KeHoachTuan(i).Tuan_thu.ToString) = boKHTuan.KeHoachTuan(i).Tuan_thu
                            fg(3, "T." + boKHTuan.KeHoachTuan(i).Tuan_thu.ToString) = boKHTuan.KeHoachTuan(i).Tu_ngay.Day.ToString.PadLeft(2, "0") & " " & _
                                boKHTuan.KeHoachTuan(i).Den_ngay.Day.ToString.PadLeft(2, "0")
                            fg.Cols("T." + boKHTuan.KeHoachTuan(i).Tuan_thu.ToString).Width = Wid
                            fg.Cols("T." + boKHTuan.KeHoachTuan(i).Tuan_thu.ToString).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                        End If
                    End If
                Next
                ' Copies the display values into columns 0 to 6 for every data row, below the four
                ' fixed rows.
                vThu = 1
                For i = fg.Rows.Fixed To fg.Rows.Count - 1
                    fg(i, 0) = fg(i, "Ten_nha")
                    fg(i, 1) = fg(i, "So_phong")
                    fg(i, 2) = fg(i, "Ho_ten")
                    ' A line break is appended to the subject name on odd rows, so two adjacent
                    ' rows never hold identical text in column 3 and are not merged there.
                    If (i Mod 2) <> 0 Then
                        fg(i, 3) = fg(i, "Ten_mon").ToString & vbCrLf
                    Else
                        fg(i, 3) = fg(i, "Ten_mon")
                    End If
                    fg(i, 4) = fg(i, "Ten_lop")
                    fg(i, 5) = fg(i, "Loai_gio")
                    fg(i, 6) = fg(i, "So_tiet_ctdt")
                Next
            End If
        Catch ex As Exception
            Call ThongBao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    ''' <summary>
    ''' Puts every data row at Hei and every scrollable column at Wid, then widens column 0 to 70;
    ''' errors are ignored.
    ''' </summary>
    Private Sub Set_WidHei(ByVal fg As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            Dim i, j As Integer
            For i = fg.Rows.Fixed To fg.Rows.Count - 1
                fg.Rows(i).Height = Hei
            Next
            For j = fg.Cols.Fixed To fg.Cols.Count - 1
                fg.Cols(j).Width = Wid
            Next
            fg.Cols(0).Width = 70
        Catch ex As Exception
        End Try
    End Sub


    Private Sub Set_Style(ByVal fg As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            Dim Kieu_mon As Integer
            '--------- Tham so he thong
            Dim tbTSHT As DataTable = mThamSoHeThong.Load_ThamSoHeThong()
            Dim tong_so_gio As Integer = 0

            ' If the parameter is missing, tong_so_gio stays 0, and every week cell holding a
            ' positive number is highlighted.
            For j1 As Integer = 0 To tbTSHT.Rows.Count - 1
                If tbTSHT.Rows(j1)("ID_tham_so") = "Tongso_tiet_tuan" Then tong_so_gio = tbTSHT.Rows(j1)("Gia_tri")
            Next
            Dim iRow, icol As Integer
            Dim sThuChi As String
            Dim gtr As Integer = 0
            Dim oCellStyle As C1.Win.C1FlexGrid.CellStyle
            For iRow = fg.Rows.Fixed To fg.Rows.Count - 1
                ' Scanning starts at Cols.Fixed (6), but only the week columns "T.n" can be
                ' highlighted.
                For icol = fg.Cols.Fixed To fg.Cols.Count - 1
                    Kieu_mon = 0
                    sThuChi = fg(iRow, icol).ToString
                    ' Non-numeric cells, such as class week symbols, keep Kieu_mon at 0 and are
                    ' never highlighted.
                    If sThuChi <> "" Then
                        If IsNumeric(fg(iRow, icol)) Then
                            Kieu_mon = fg(iRow, icol)
                        End If
                    End If
                    ' Highlights a week cell whose period count is more than twice the limit: with
                    ' a limit of 30, 61 turns red and 60 does not.
                    If Kieu_mon > (tong_so_gio * 2) AndAlso fg.Cols(icol).Name.StartsWith("T.") Then
                        oCellStyle = fg.Styles.Add("MyCellStyleSucCang")
                        oCellStyle.Font = New Font("Arial", 10, FontStyle.Bold)
                        oCellStyle.BackColor = Color.Red
                        oCellStyle.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                        fg.SetCellStyle(iRow, icol, oCellStyle)
                    End If
                Next
            Next
        Catch ex As System.Exception
            ThongBao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub
    Private Sub SetControlForm(ByVal flag As Boolean)
    End Sub

    ''' <summary>
    ''' Registers named cell styles on the given grid; it is Shared and touches only the grid passed
    ''' in, so it can style any grid.
    ''' </summary>
    Public Shared Sub Flexgrid_setup(ByVal fg As C1.Win.C1FlexGrid.C1FlexGrid)
        Dim f As Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
        Dim style1 As C1.Win.C1FlexGrid.CellStyle = fg.Styles.Add("Hoc_Style")
        style1.BackColor = Color.Gray
        style1.Border.Color = Color.Gray
        style1.ForeColor = Color.Red
        style1.Font = f
        style1.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        Dim style11 As C1.Win.C1FlexGrid.CellStyle = fg.Styles.Add("Free_Style")
        style11.BackColor = Color.LemonChiffon
        Dim style2 As C1.Win.C1FlexGrid.CellStyle = fg.Styles.Add("Normal_Style")
        style2.BackColor = Color.Azure
        style2.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Dotted
        style2.ForeColor = Color.Black
        style2.Font = f
        style2.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        '
        Dim style3 As C1.Win.C1FlexGrid.CellStyle = fg.Styles.Add("LyThuyet_Style")
        style3.BackColor = Color.CornflowerBlue
        style3.ForeColor = Color.White
        style3.Font = f
        style3.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        style3.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.RightBottom
        style3.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Raised
        style3.Border.Color = Color.Blue

        Dim style4 As C1.Win.C1FlexGrid.CellStyle = fg.Styles.Add("ThucHanh_Style")
        style4.BackColor = Color.Peru
        style4.ForeColor = Color.White
        style4.Font = f
        style4.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        style4.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.RightBottom
        style4.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Raised
        style4.Border.Color = Color.Blue

        Dim style5 As C1.Win.C1FlexGrid.CellStyle = fg.Styles.Add("Chon_Style")
        style5.BackColor = Color.Tomato
        style5.ForeColor = Color.White
        style5.Font = f
        style5.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        style5.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.RightBottom
        style5.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Raised
        style5.Border.Color = Color.Blue
        '
        Dim style6 As C1.Win.C1FlexGrid.CellStyle = fg.Styles.Add("ReadOnly_Style")
        style6.BackColor = Color.Gainsboro
        style6.ForeColor = Color.Black
        style6.Font = f
        style6.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        style6.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.RightBottom
        style6.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Raised
    End Sub

    ''' <summary>
    ''' Sets the look of the fixed region and of normal cells for the given grid; FormatFlexgrid
    ''' later replaces the default row height set here.
    ''' </summary>
    Public Shared Sub Format_fix_region(ByVal fg As C1.Win.C1FlexGrid.C1FlexGrid)
        fg.Rows.DefaultSize = 25
        'Fix region Setting
        fg.Styles.Fixed.BackColor = Color.FromName("Control")
        fg.Styles.Fixed.Border.Color = Color.SandyBrown
        fg.Styles.Fixed.Font = New Font("Times New Roman", 10, FontStyle.Bold)
        fg.Styles.Fixed.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

        ' Normal region
        fg.Styles.Normal.BackColor = Color.White
        fg.Styles.Normal.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Flat
        fg.Styles.Normal.Border.Color = Color.SandyBrown
        fg.Styles.Normal.Font = New Font("Times New Roman", 11, FontStyle.Regular)
        fg.Styles.Normal.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
    End Sub

#End Region

#Region "Filter"

    Private Sub FillterKeHoachMonGiaoVien()
        ' Builds a DataView filter from the selector and the three text boxes, without reloading
        ' data; the week values come from the table already filled.
        If loader Then
            Dim sFilter As String
            sFilter = "1=1"
            If HeKhoaKhoaLop1.ID_he > 0 Then
                sFilter &= " AND ID_he=" & HeKhoaKhoaLop1.ID_he.ToString
            End If
            If HeKhoaKhoaLop1.ID_khoa > 0 Then
                sFilter &= " AND ID_khoa=" & HeKhoaKhoaLop1.ID_khoa.ToString
            End If
            If HeKhoaKhoaLop1.Khoa_hoc > 0 Then
                sFilter &= " AND Khoa_hoc=" & HeKhoaKhoaLop1.Khoa_hoc.ToString
            End If
            If HeKhoaKhoaLop1.ID_chuyen_nganh > 0 Then
                sFilter &= " AND ID_chuyen_nganh=" & HeKhoaKhoaLop1.ID_chuyen_nganh.ToString
            End If
            ' A single class id passes IsNumeric and filters to that class; a comma-separated list
            ' is not numeric and is skipped.
            If IsNumeric(HeKhoaKhoaLop1.ID_lop_list) Then
                sFilter &= " AND ID_lop IN(" & HeKhoaKhoaLop1.ID_lop_list.ToString & ")"
            End If
            ' Single quotes are doubled so that typed text stays inside the LIKE literal; matching
            ' is on subject name or symbol.
            If txtHoc_phan.Text <> "" Then
                sFilter &= " AND (Ten_mon Like '%" & txtHoc_phan.Text.Replace("'", "''") & "%' OR Ky_hieu Like '%" & txtHoc_phan.Text.Replace("'", "''") & "%')"
            End If
            If txtPhong_hoc.Text.Trim <> "" Then
                sFilter += " AND So_phong like '%" & txtPhong_hoc.Text.Replace("'", "''") & "%'"
            End If

            If txtToa_nha.Text.Trim <> "" Then
                sFilter += " AND Ten_nha like '%" & txtToa_nha.Text.Replace("'", "''") & "%'"
            End If
            Dim dv As DataView = Nothing
            ' Filtering a copy keeps the full computed table available for the next filter.
            If Not dtKeHoachPhongHoc Is Nothing Then dv = dtKeHoachPhongHoc.Copy.DefaultView
            If Not dv Is Nothing Then dv.RowFilter = sFilter
            Dim i As Integer = dv.Count
            ' Uses the same sort as the initial display, so merging of the fixed columns behaves
            ' the same after filtering.
            dv.Sort = " Ten_nha, So_phong, Ten_mon, Ten_lop, Ho_ten, ID_loai_gio"
            Call FormatFlexgrid(dv)
            Call Set_Style(fg)
        End If
    End Sub


    ''' <summary>
    ''' Leaving any of the three filter boxes re-applies the filter. Errors are swallowed here, but
    ''' FormatFlexgrid and Set_Style report their own.
    ''' </summary>
    Private Sub txtBoMon_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtToa_nha.Leave, txtHoc_phan.Leave, txtPhong_hoc.Leave
        Try
            Call FillterKeHoachMonGiaoVien()
        Catch ex As Exception
        End Try
    End Sub
#End Region

End Class
