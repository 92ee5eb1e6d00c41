' Shows, in a modal window, a grid of planned teaching periods per week for each class, subject,
' teacher and group in one semester of a school year, and lets the user filter it, print it or
' export it to Excel. The caller passes the plan ID, semester, year and a view of subject-plan
' rows through the ShowDialog overload, and Load then styles the grid and builds the table.
' HienThiTongHopMonTheoLop fills the shared dtLop table with one T.n column per week.
' FormatFlexgrid binds that table and writes the three-row week header, and Set_Style paints cells
' whose count exceeds twice a system parameter. Selection changes rebuild dtLop, while the two
' text boxes only filter a copy of it.
Imports C1.Win.C1FlexGrid
Imports System.Windows.Forms.Cursor
Imports System.Data.OleDb
Imports GarviLin.DAL
Imports GarviLin.BLL.Business
Imports GarviLin.Entity
Imports System.Collections
Imports GarviLin.UniLibrary

Public Class frmKeHoachTongTheMonTheoLop
    ''' <summary>
    ''' Width in pixels given to every week column (T.n) in FormatFlexgrid and Set_WidHei.
    ''' </summary>
    Dim Wid As Integer = 35
    ''' <summary>
    ''' Default height of data rows, applied in FormatFlexgrid after Format_fix_region has set 25.
    ''' </summary>
    Dim Hei As Integer = 30
    ''' <summary>
    ''' Plan ID, semester and school year received through ShowDialog. Semester 1 versus any other
    ''' value chooses the week range, and the plan ID selects the week list and the symbol rows.
    ''' </summary>
    Dim mID_kh As Integer = 0
    Dim mHoc_ky As Integer = 0
    Dim mNam_hoc As String = ""
    Dim mdsID_lops As String = "0"
    ''' <summary>
    ''' Set to True at the end of Load, just before the first build. Until then FillterKeHoachMonLop
    ''' does nothing, so text-change events raised while the form is being created cannot filter a
    ''' table that has not been built.
    ''' </summary>
    Dim loader As Boolean = False
    ''' <summary>
    ''' Receives the class subquery text built in HeKhoaKhoaLop_select; the rebuild itself reads
    ''' HeKhoaKhoaLop1.ID_lop_list.
    ''' </summary>
    Dim ID_lops As String = "0"
    ''' <summary>
    ''' Stays at -1, which Load passes on so the first build applies no Ca_hoc filter.
    ''' </summary>
    Dim mCa_hoc As Double = -1
    ''' <summary>
    ''' The caller's subject-plan rows. Each build works on a copy of their table, so row filters
    ''' set here never touch the caller's view.
    ''' </summary>
    Dim mdvKHMon As DataView
    ''' <summary>
    ''' Result table shared by the build, the print and the text filter. It is replaced on every
    ''' rebuild, so the week columns added to it are always fresh.
    ''' </summary>
    Dim dtLop As DataTable = New DataTable
    ''' <summary>
    ''' System-parameter access used by Set_Style to read Tongso_tiet_tuan.
    ''' </summary>
    Dim mThamSoHeThong As ThamSoHeThong_BLL = New ThamSoHeThong_BLL(1)
    ''' <summary>
    ''' Stores the arguments before MyBase.ShowDialog because the Load event that reads them fires
    ''' inside that call; the call blocks until the form closes.
    ''' </summary>
    Public Overloads Sub ShowDialog(ByVal ID_kh As Integer, ByVal Hoc_ky As Integer, _
              ByVal Nam_hoc As String, ByVal dvKHMon As DataView)
        mID_kh = ID_kh
        mHoc_ky = Hoc_ky
        mNam_hoc = Nam_hoc
        mdvKHMon = dvKHMon
        MyBase.ShowDialog()
    End Sub
    Private Sub frmLapKeHoachNamList_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Delete Then
            HandleCombo_Delkey(Me)
        End If
    End Sub

    ''' <summary>
    ''' Order matters here. Named styles and fixed-region styles go on the grid before any binding,
    ''' then the class selector is filled, and only then is loader raised so the text filter may
    ''' run. CInt(mCa_hoc) gives -1, meaning no shift filter.
    ''' </summary>
    Private Sub frmLapKeHoachNam_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Flexgrid_setup(fg)
        Format_fix_region(fg)
        SetControlForm(False)
        HeKhoaKhoaLop1.Load_HeKhoaKhoa()
        loader = True
        HienThiTongHopMonTheoLop(mHoc_ky, mNam_hoc, mdvKHMon, CInt(mCa_hoc))
    End Sub
    Private Sub frmLapKeHoachNam_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim blueBrush As System.Drawing.Brush
        ' An angle of 90 makes the gradient run top to bottom from gBgColor1 to gBgColor2 over the
        ' whole form size; the brush is disposed after each paint.
        blueBrush = New System.Drawing.Drawing2D.LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height), gBgColor1, gBgColor2, 90)
        e.Graphics.FillRectangle(blueBrush, 0, 0, Me.Width, Me.Height)
        blueBrush.Dispose()
    End Sub
    ''' <summary>
    ''' Runs both for a class-selector choice and for a change of cmbCa_hoc, and rebuilds the whole
    ''' table. Combo index 0 means all shifts (-1), and index n &gt;= 1 maps to shift n-1, so index
    ''' 3 filters Ca_hoc = 2.
    ''' </summary>
    Private Sub HeKhoaKhoaLop_select() Handles HeKhoaKhoaLop1.HeKhoaKhoaChuyenNganhLop_Selected_, cmbCa_hoc.SelectedIndexChanged
        Dim strID_lops As String
        If HeKhoaKhoaLop1.ID_lop_list Is Nothing Then Exit Sub
        ID_lops = HeKhoaKhoaLop1.ID_lop_list
        Dim Ca_hoc As Integer = -1
        If cmbCa_hoc.SelectedIndex >= 1 Then
            Ca_hoc = cmbCa_hoc.SelectedIndex - 1
        End If
        If Not HeKhoaKhoaLop1.ID_lop_list Is Nothing Then
            ' Only selector values above zero narrow the query. For example, ID_he 2 with all
            ' others 0 gives "where ra_truong=0 And l.ID_he=2".
            Dim cond As String = "where ra_truong=0"
            If HeKhoaKhoaLop1.cmbID_he.SelectedValue > 0 Then
                cond += " And l.ID_he=" & HeKhoaKhoaLop1.cmbID_he.SelectedValue
            End If
            If HeKhoaKhoaLop1.cmbID_khoa.SelectedValue > 0 Then
                cond += " And l.ID_khoa=" & HeKhoaKhoaLop1.cmbID_khoa.SelectedValue
            End If
            If HeKhoaKhoaLop1.cmbKhoa_hoc.SelectedValue > 0 Then
                cond += " And l.Khoa_hoc=" & HeKhoaKhoaLop1.cmbKhoa_hoc.SelectedValue
            End If
            If HeKhoaKhoaLop1.cmbID_chuyen_nganh.SelectedValue > 0 Then
                cond += " And l.ID_chuyen_nganh=" & HeKhoaKhoaLop1.cmbID_chuyen_nganh.SelectedValue
            End If
            If HeKhoaKhoaLop1.cmbID_lop.SelectedValue > 0 Then
                cond += " And l.ID_lop=" & HeKhoaKhoaLop1.cmbID_lop.SelectedValue
            End If
            strID_lops = "select distinct ID_lop from svLop l " & cond
            ID_lops = strID_lops
            ' The shift chosen in the combo is passed here, whereas Load always passes -1.
            HienThiTongHopMonTheoLop(mHoc_ky, mNam_hoc, mdvKHMon, Ca_hoc)
        End If
    End Sub

    Private Sub cmdPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        ' The inner Try reports report-building errors itself, so the cursor reset after it still
        ' runs; the outer Try covers only the cursor calls.
        Try
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            Try
                Dim tieude As String
                ' Prints whatever view the grid is bound to, so an active text filter carries into
                ' the report.
                Dim dvData As DataView = fg.DataSource
                ' The title combines semester, year and the displayed text of the class combo.
                tieude = "THỜI KHÓA BIỂU HỌC KỲ " & mHoc_ky.ToString & " NĂM HỌC " & _
                                                mNam_hoc.ToString & " LỚP " & HeKhoaKhoaLop1.cmbID_lop.Text
                Dim strTieu_de As String
                strTieu_de = HeKhoaKhoaLop1.Tieu_de
                TaoBaoCaoKeHoachLop_HocKy(C1Report1, "KeHoachLopHocKyTheoTuan", dvData, mID_kh, mHoc_ky, tieude, strTieu_de)
                Dim frm As New frmReportView
                frm.mReportName = "KeHoachLopHocKyTheoTuan"
                frm.mdtData = dvData
                frm.ShowDialog(C1Report1)
            Catch ex As Exception
                Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
            End Try

            Me.Cursor = System.Windows.Forms.Cursors.Default
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub cmdExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExcel.Click
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        ' Excel_Export catches its own errors, so the cursor is always restored.
        Excel_Export()
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    Private Sub fg_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Select Case e.KeyCode

        End Select
    End Sub

    ''' <summary>
    ''' Rebuilds dtLop from the data layer, adds a text column T.n for each week of the semester,
    ''' then fills every cell. For each class row and week it first looks for a symbol row for that
    ''' class and week, and if one exists the cell shows its Ky_hieu. Otherwise it totals
    ''' So_tiet_tuan over the subject-plan rows whose Tu_tuan..Den_tuan range covers the week and
    ''' whose class, subject, lesson type and group match the row, plus the shift when Ca_hoc &gt;=
    ''' 0.
    ''' </summary>
    Private Sub HienThiTongHopMonTheoLop(ByVal Hoc_ky As Integer, ByVal Nam_hoc As String, ByVal dvKHMon As DataView, ByVal Ca_hoc As Integer)
        Try
            Dim tkbBll As KeHoachMon_BLL = New KeHoachMon_BLL()
            ' A copy, so the DefaultView.RowFilter changes below stay on this private table.
            Dim dt As DataTable = dvKHMon.Table.Copy()

            Dim cur_So_tiet As Integer = 0
            Dim cur_So_tiet_tkb As Integer = 0
            ' A new table on each call, so the Columns.Add below never meets an existing T.n
            ' column.
            dtLop = tkbBll.LoadLopHocKeHoachMonTheoLop_List(Hoc_ky, Nam_hoc, HeKhoaKhoaLop1.ID_lop_list)
            Dim _from As Integer
            Dim _to As Integer
            Dim keBll As New KeHoachLop_BLL()
            Dim dvKH As DataView = keBll.Load_KeHoachLop_KyHieuKhac_List(mID_kh).DefaultView
            Dim dtTuan As DataTable = New DataTable
            Dim tuanBll As KeHoachTuan_BLL = New KeHoachTuan_BLL()
            dtTuan = tuanBll.Load_KeHoachTuan_List(mID_kh)
            Dim keNamBll As New KeHoachLop_BLL()
            Dim dvKeNam As DataView = keNamBll.Load_KeHoachLop_NamHoc_List(Nam_hoc).DefaultView
            ' With no class rows, no week columns are added and the grid is bound without
            ' formatting.
            If dtLop.Rows.Count > 0 Then
                ' Semester 1 covers weeks 1-26 (T.1..T.26). Any other semester starts at week 25
                ' and ends at the Tuan_thu of the last week row; for example, a last Tuan_thu of
                ' 52 gives T.25..T.52, which is 28 columns. The last row is taken as the highest
                ' week.
                If Hoc_ky = 1 Then
                    _from = 0
                    _to = 26
                Else
                    _from = 24
                    _to = dtTuan.Rows(dtTuan.Rows.Count - 1)("Tuan_thu")
                End If
                Dim i As Integer, j As Integer

                For t As Integer = _from To _to - 1
                    ' Columns added by name only are string columns, so the counts below are
                    ' stored as text and empty weeks are left blank.
                    dtLop.Columns.Add("T." & (t + 1).ToString)
                Next

                For i = 0 To dtLop.Rows.Count - 1
                    For j = _from To _to - 1
                        ' The loop variable j is zero-based; week numbers in filters and column
                        ' names are j+1.
                        dvKH.RowFilter = "ID_lop = " & dtLop.Rows(i)("ID_lop").ToString() _
                            & " And Tuan_thu = " & (j + 1).ToString()
                        ' Both filters require the week to lie inside Tu_tuan..Den_tuan and
                        ' require class, subject, Top_thu and Loai_gio to match, with Loai_gio
                        ' compared against the row's ID_loai_gio. The first filter also restricts
                        ' to the chosen shift.
                        If Ca_hoc >= 0 Then
                            dt.DefaultView.RowFilter = "Tu_tuan<=" & (j + 1).ToString() & _
                                                        " AND Den_tuan>=" & (j + 1).ToString() & _
                                                        " AND ID_lop=" & dtLop.Rows(i)("ID_lop").ToString() & _
                                                        " And ID_mon = " & dtLop.Rows(i)("ID_mon").ToString() & _
                                                        " AND Loai_gio =" & dtLop.Rows(i)("ID_loai_gio").ToString() & _
                                                        " And Top_thu = " & dtLop.Rows(i)("Top_thu").ToString & _
                                                        " And Ca_hoc = " & Ca_hoc.ToString
                        Else
                            dt.DefaultView.RowFilter = "Tu_tuan<=" & (j + 1).ToString() & _
                                                        " AND Den_tuan>=" & (j + 1).ToString() & _
                                                        " AND ID_lop=" & dtLop.Rows(i)("ID_lop").ToString() & _
                                                        " And ID_mon = " & dtLop.Rows(i)("ID_mon").ToString() & _
                                                        " AND Loai_gio=" & dtLop.Rows(i)("ID_loai_gio").ToString() & _
                                                        " And Top_thu = " & dtLop.Rows(i)("Top_thu").ToString()

                        End If

                        ' The counters restart for every cell.
                        cur_So_tiet = 0
                        cur_So_tiet_tkb = 0
                        ' A symbol row for this class and week takes precedence over any period
                        ' count.
                        If dvKH.Count = 0 Then
                            For k As Integer = 0 To dt.DefaultView.Count - 1
                                ' Both branches do the same thing: So_tiet_tuan is summed, while
                                ' So_tiet_tkb keeps the last matching row's value. For example,
                                ' matching rows with 4 and 2 weekly periods give 6 in T.n.
                                If dt.DefaultView(k)("Loai_gio") = 1 Then
                                    cur_So_tiet += dt.DefaultView(k)("So_tiet_tuan")
                                    cur_So_tiet_tkb = dt.DefaultView(k)("So_tiet_tkb")
                                Else
                                    cur_So_tiet += dt.DefaultView(k)("So_tiet_tuan")
                                    cur_So_tiet_tkb = dt.DefaultView(k)("So_tiet_tkb")
                                End If
                            Next
                            ' A zero total leaves the cell blank rather than showing 0.
                            If cur_So_tiet > 0 Then
                                dtLop.Rows(i)("T." & (j + 1).ToString()) = cur_So_tiet
                            Else
                                dtLop.Rows(i)("T." & (j + 1).ToString()) = ""
                            End If
                            ' The row's So_tiet_tkb is overwritten only by a positive value, so a
                            ' later week with no match keeps the value from an earlier week.
                            If cur_So_tiet_tkb > 0 Then
                                dtLop.Rows(i)("So_tiet_tkb") = cur_So_tiet_tkb
                            End If
                        Else
                            dtLop.Rows(i)("T." & (j + 1).ToString()) = dvKH(0)("Ky_hieu")
                        End If

                    Next
                Next
            End If
            ' This sort lives on dtLop's own view; the text filter works on a copy and sets its
            ' own sort.
            dtLop.DefaultView.Sort = " Ten_lop, Ten_mon, Ho_ten, Loai_gio"
            fg.DataSource = dtLop.DefaultView
            If dtLop.Rows.Count > 0 Then
                ' Header writing and styling need rows; FormatFlexgrid binds the same view again.
                FormatFlexgrid(dtLop.DefaultView)
                Set_Style(fg)
            End If

        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub Excel_Export()
        Try
            Dim ExportExcel As ExportToExcel = New ExportToExcel
            Dim arrXls_title As ArrayList = New ArrayList

            ' The title spans columns A to BE of the first sheet row, and the year is appended
            ' directly after the title text.
            arrXls_title.Add(New Xls_title("A1", "BE1", "KẾ HOẠCH HỌC TẬP TỔNG THỂ THEO MÔN HỌC" & _
                                    mNam_hoc.ToString, New Font("Arial", 16, FontStyle.Bold), Color.Black))
            ExportExcel.OfficeXP = False
            ExportExcel.ExportFromC1flexgridToExcel(fg, arrXls_title, 3, 1, False, "Times New Roman", 12, "", "")
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub
    ''' <summary>
    ''' Lays out the bound grid with 4 fixed rows and 9 fixed columns. Row 0 is hidden, and rows 1-3
    ''' form a three-level week header. Columns 0-8 show copies of selected data columns, while the
    ''' raw data columns of the same names are hidden with width 0. Week headers and copied values
    ''' are written only when the view has rows.
    ''' </summary>
    Private Sub FormatFlexgrid(ByVal dv As DataView)
        Try
            fg.AllowMerging = AllowMergingEnum.Nodes

            fg.DataSource = dv
            fg.Rows.Fixed = 4
            fg.Cols.Fixed = 9


            fg.Rows.DefaultSize = Hei
            fg.Rows(0).Height = 0
            fg.Rows(1).Height = 20
            fg.Rows(2).Height = 20
            fg.Rows(3).Height = 35
            ' Row 1 carries month labels, so neighbouring weeks of the same month can merge there.
            fg.Rows(1).AllowMerging = True

            fg.AllowResizing = AllowResizingEnum.Columns

            fg.Cols(0).Width = 100

            fg.Cols(1).Width = 80

            fg.Cols(2).Width = 250

            fg.Cols(3).Width = 150
            fg.Cols(4).Width = 80

            fg.Cols(5).Width = 80
            fg.Cols(5).TextAlign = TextAlignEnum.CenterCenter
            fg.Cols(6).Width = 80
            fg.Cols(6).TextAlign = TextAlignEnum.CenterCenter
            fg.Cols(7).Width = 80
            fg.Cols(7).TextAlign = TextAlignEnum.CenterCenter
            fg.Cols(8).Width = 80
            fg.Cols(8).TextAlign = TextAlignEnum.CenterCenter

            ' These names must exist in the bound view. A missing one throws, the catch shows the
            ' message, and the rest of the layout is left undone.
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
            fg.Cols("ID_cb").Width = 0
            fg.Cols("Ho_ten").Width = 0
            fg.Cols("So_tiet_ctdt").Width = 0
            fg.Cols("So_tiet_tkb").Width = 0
            fg.Cols("Hoc_ky").Width = 0
            fg.Cols("Nam_hoc").Width = 0
            fg.Cols("ID_kh_mon").Width = 0
            fg.Cols("Ca_hoc").Width = 0
            fg.Cols("ID_loai_gio").Width = 0
            fg.Cols("Loai_gio").Width = 0
            fg.Cols("Top_thu").Width = 0

            ' Columns 0-4 (class, symbol, subject, teacher, room) may merge equal neighbours;
            ' columns 5-9 stay separate.
            fg.Cols(0).AllowMerging = True
            fg.Cols(1).AllowMerging = True
            fg.Cols(2).AllowMerging = True
            fg.Cols(3).AllowMerging = True
            fg.Cols(4).AllowMerging = True
            fg.Cols(5).AllowMerging = False
            fg.Cols(6).AllowMerging = False
            fg.Cols(7).AllowMerging = False
            fg.Cols(8).AllowMerging = False
            fg.Cols(9).AllowMerging = False

            Dim rgFlexgrid1 As CellRange

            ' Each caption is written into rows 1 to 3 of its column, so all three header rows
            ' hold the same text.
            rgFlexgrid1 = fg.GetCellRange(1, 0, 3, 0)
            rgFlexgrid1.Data = "Tên lớp"
            rgFlexgrid1.StyleDisplay.TextAlign = TextAlignEnum.CenterBottom

            Dim rgFlexgrid2 As CellRange

            rgFlexgrid2 = fg.GetCellRange(1, 1, 3, 1)
            rgFlexgrid2.Data = "Ký hiệu"
            rgFlexgrid2.StyleDisplay.WordWrap = True
            Dim rgFlexgrid3 As CellRange

            rgFlexgrid3 = fg.GetCellRange(1, 2, 3, 2)
            rgFlexgrid3.Data = "Tên môn"
            rgFlexgrid3.StyleDisplay.WordWrap = True
            Dim rgFlexgrid4 As CellRange

            rgFlexgrid4 = fg.GetCellRange(1, 3, 3, 3)
            rgFlexgrid4.Data = "Giáo viên"
            rgFlexgrid4.StyleDisplay.WordWrap = True
            Dim rgFlexgrid5 As CellRange

            rgFlexgrid5 = fg.GetCellRange(1, 4, 3, 4)
            rgFlexgrid5.Data = "Số phòng"
            rgFlexgrid5.StyleDisplay.WordWrap = True
            Dim rgFlexgrid6 As CellRange

            rgFlexgrid6 = fg.GetCellRange(1, 5, 3, 5)
            rgFlexgrid6.Data = "Loại giờ"
            rgFlexgrid6.StyleDisplay.WordWrap = True

            Dim rgFlexgrid7 As CellRange

            rgFlexgrid7 = fg.GetCellRange(1, 6, 3, 6)
            rgFlexgrid7.Data = "Nhóm"
            rgFlexgrid7.StyleDisplay.WordWrap = True

            Dim rgFlexgrid8 As CellRange

            rgFlexgrid8 = fg.GetCellRange(1, 7, 3, 7)
            rgFlexgrid8.Data = "Số tiết"
            rgFlexgrid8.StyleDisplay.WordWrap = True
            Dim rgFlexgrid9 As CellRange

            rgFlexgrid9 = fg.GetCellRange(1, 8, 3, 8)
            rgFlexgrid9.Data = "Số tiết TKB"
            rgFlexgrid9.StyleDisplay.WordWrap = True
            If dv.Count > 0 Then

                ' The plan's week list. Semester 1 labels weeks up to 26 and semester 2 labels
                ' weeks above 24, matching the columns created by HienThiTongHopMonTheoLop; any
                ' other semester value leaves the week headers empty.
                Dim tuan_bll As KeHoachTuan_BLL = New KeHoachTuan_BLL(mID_kh)

                Dim i As Integer
                For i = 0 To tuan_bll.Count - 1
                    If mHoc_ky = 1 Then
                        If tuan_bll.get_KeHoachTuan(i).Tuan_thu <= 26 Then
                            ' For example, a week from the 5th to the 11th of March gets "Tháng
                            ' 3", its week number and "05 11" in rows 1-3.
                            fg(1, "T." & tuan_bll.get_KeHoachTuan(i).Tuan_thu.ToString()) = "Tháng " & tuan_bll.get_KeHoachTuan(i).Tu_ngay.Month
                            fg(2, "T." & tuan_bll.get_KeHoachTuan(i).Tuan_thu.ToString()) = tuan_bll.get_KeHoachTuan(i).Tuan_thu
                            fg(3, "T." & tuan_bll.get_KeHoachTuan(i).Tuan_thu.ToString()) = tuan_bll.get_KeHoachTuan(i).Tu_ngay.Day.ToString.PadLeft(2, "0") _
                            & " " & tuan_bll.get_KeHoachTuan(i).Den_ngay.Day.ToString.PadLeft(2, "0")
                            fg.Cols("T." & tuan_bll.get_KeHoachTuan(i).Tuan_thu.ToString()).Width = Wid
                            fg.Cols("T." & tuan_bll.get_KeHoachTuan(i).Tuan_thu.ToString()).TextAlign = TextAlignEnum.CenterCenter

                        End If
                    ElseIf mHoc_ky = 2 Then
                        If tuan_bll.get_KeHoachTuan(i).Tuan_thu > 24 Then
                            fg(1, "T." & tuan_bll.get_KeHoachTuan(i).Tuan_thu.ToString()) = "Tháng " & tuan_bll.get_KeHoachTuan(i).Tu_ngay.Month
                            fg(2, "T." & tuan_bll.get_KeHoachTuan(i).Tuan_thu.ToString()) = tuan_bll.get_KeHoachTuan(i).Tuan_thu
                            fg(3, "T." & tuan_bll.get_KeHoachTuan(i).Tuan_thu.ToString()) = tuan_bll.get_KeHoachTuan(i).Tu_ngay.Day.ToString.PadLeft(2, "0") _
                            & " " & tuan_bll.get_KeHoachTuan(i).Den_ngay.Day.ToString.PadLeft(2, "0")
                            fg.Cols("T." & tuan_bll.get_KeHoachTuan(i).Tuan_thu.ToString()).Width = Wid
                            fg.Cols("T." & tuan_bll.get_KeHoachTuan(i).Tuan_thu.ToString()).TextAlign = TextAlignEnum.CenterCenter

                        End If
                    End If
                Next
                Dim stt As Integer = 1
                ' Copies values from the hidden data columns into display columns 0-8 for every
                ' data row.
                For j As Integer = fg.Rows.Fixed To fg.Rows.Count - 1
                    fg(j, 0) = fg(j, "Ten_lop")
                    ' On odd grid rows a line break is appended to the symbol and subject. As a
                    ' result, two neighbouring rows with the same subject never hold equal text in
                    ' these merge-enabled columns.
                    If j Mod 2 <> 0 Then
                        fg(j, 1) = fg(j, "Ky_hieu").ToString & vbCrLf
                    Else
                        fg(j, 1) = fg(j, "Ky_hieu")
                    End If
                    If j Mod 2 <> 0 Then
                        fg(j, 2) = fg(j, "Ten_mon").ToString & vbCrLf
                    Else
                        fg(j, 2) = fg(j, "Ten_mon")
                    End If

                    fg(j, 3) = fg(j, "Ho_ten")
                    fg(j, 4) = fg(j, "So_phong")
                    fg(j, 5) = fg(j, "Loai_gio")

                    fg(j, 6) = fg(j, "Top_thu")
                    fg(j, 7) = fg(j, "So_tiet_ctdt")
                    fg(j, 8) = fg(j, "So_tiet_tkb")
                Next
            End If

        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub
    ''' <summary>
    ''' Resets data rows to Hei and every non-fixed column to Wid, then sets column 0 to 70; any
    ''' error is ignored.
    ''' </summary>
    Private Sub Set_WidHei(ByVal fg As C1FlexGrid)
        Try
            For j As Integer = fg.Rows.Fixed To fg.Rows.Count - 1
                fg.Rows(j).Height = Hei
            Next
            For i As Integer = fg.Cols.Fixed To fg.Cols.Count - 1
                fg.Cols(i).Width = Wid
            Next

            fg.Cols(0).Width = 70
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Marks cells whose count is above twice the Tongso_tiet_tuan parameter with a red bold style.
    ''' The last parameter row with that ID wins, and if none is found the limit is 0, so any
    ''' positive count is marked. For example, a parameter of 30 marks 61 but not 60. Symbol text
    ''' such as Ky_hieu is not numeric and counts as 0.
    ''' </summary>
    Private Sub Set_Style(ByVal fg As C1FlexGrid)
        Try
            Dim dem As Integer
            Dim style As CellStyle
            Dim dt As DataTable = mThamSoHeThong.Load_ThamSoHeThong()
            Dim soTiet As Integer = 0
            For i As Integer = 0 To dt.Rows.Count - 1
                If dt.Rows(i)("ID_tham_so") = "Tongso_tiet_tuan" Then
                    soTiet = dt.Rows(i)("Gia_tri")
                End If
            Next
            For j As Integer = fg.Rows.Fixed To fg.Rows.Count - 1
                For i As Integer = fg.Cols.Fixed To fg.Cols.Count - 1
                    dem = 0
                    If fg(j, i).ToString <> "" Then
                        If IsNumeric(fg(j, i)) Then
                            dem = CInt(fg(j, i))
                        End If

                    End If
                    If dem > soTiet * 2 Then
                        style = fg.Styles.Add("MyCellStyleSucCang")
                        style.Font = New Font("Arial", 10, FontStyle.Bold)
                        style.BackColor = Color.Red
                        style.TextAlign = TextAlignEnum.CenterCenter
                        fg.SetCellStyle(j, i, style)
                    End If
                Next

            Next
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub SetControlForm(ByVal flag As Boolean)
    End Sub

    ''' <summary>
    ''' Registers named cell styles on the grid so later code can refer to them by name; it needs no
    ''' form state. The variable LyThuyet_Style registers the name Hoc_Style, and LyThuyet_BStyle
    ''' registers the name LyThuyet_Style.
    ''' </summary>
    Public Shared Sub Flexgrid_setup(ByVal fg As C1.Win.C1FlexGrid.C1FlexGrid)
        'This routine sets the style elements as follows: background color, foreground color, border type, border color, and format.

        Dim s_VNText_Font As New Font("Arial", 8, FontStyle.Regular Or FontStyle.Regular, GraphicsUnit.Point)

        Dim LyThuyet_Style As CellStyle = fg.Styles.Add("Hoc_Style")
        LyThuyet_Style.BackColor = System.Drawing.Color.Gray
        LyThuyet_Style.Border.Color = System.Drawing.Color.Gray
        LyThuyet_Style.ForeColor = System.Drawing.Color.Red
        LyThuyet_Style.Font = s_VNText_Font
        LyThuyet_Style.TextAlign = TextAlignEnum.CenterCenter

        Dim Free_Style As C1.Win.C1FlexGrid.CellStyle
        Free_Style = fg.Styles.Add("Free_Style")
        Free_Style.BackColor = System.Drawing.Color.LemonChiffon

        Dim Normal_Style As CellStyle
        Normal_Style = fg.Styles.Add("Normal_Style")
        Normal_Style.BackColor = Color.Azure
        Normal_Style.Border.Style = BorderStyleEnum.Dotted
        Normal_Style.ForeColor = Color.Black
        Normal_Style.Font = s_VNText_Font
        Normal_Style.TextAlign = TextAlignEnum.CenterCenter

        Dim LyThuyet_BStyle As C1.Win.C1FlexGrid.CellStyle
        LyThuyet_BStyle = fg.Styles.Add("LyThuyet_Style")
        LyThuyet_BStyle.BackColor = System.Drawing.Color.CornflowerBlue
        LyThuyet_BStyle.ForeColor = System.Drawing.Color.White
        LyThuyet_BStyle.Font = s_VNText_Font
        LyThuyet_BStyle.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        LyThuyet_BStyle.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.RightBottom
        LyThuyet_BStyle.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Raised
        LyThuyet_BStyle.Border.Color = Color.Blue

        Dim ThucHanh_BStyle As C1.Win.C1FlexGrid.CellStyle
        ThucHanh_BStyle = fg.Styles.Add("ThucHanh_Style")
        ThucHanh_BStyle.BackColor = System.Drawing.Color.Peru
        ThucHanh_BStyle.ForeColor = System.Drawing.Color.White
        ThucHanh_BStyle.Font = s_VNText_Font
        ThucHanh_BStyle.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        ThucHanh_BStyle.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.RightBottom
        ThucHanh_BStyle.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Raised
        ThucHanh_BStyle.Border.Color = Color.Blue

        Dim Chon_Style As C1.Win.C1FlexGrid.CellStyle
        Chon_Style = fg.Styles.Add("Chon_Style")
        Chon_Style.BackColor = System.Drawing.Color.Tomato
        Chon_Style.ForeColor = System.Drawing.Color.White
        Chon_Style.Font = s_VNText_Font
        Chon_Style.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        Chon_Style.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.RightBottom
        Chon_Style.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Raised
        Chon_Style.Border.Color = Color.Blue

        Dim ReadOnly_Style As C1.Win.C1FlexGrid.CellStyle
        ReadOnly_Style = fg.Styles.Add("ReadOnly_Style")
        ReadOnly_Style.BackColor = System.Drawing.Color.Gainsboro
        ReadOnly_Style.ForeColor = System.Drawing.Color.Black
        ReadOnly_Style.Font = s_VNText_Font
        ReadOnly_Style.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        ReadOnly_Style.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.RightBottom
        ReadOnly_Style.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Raised
    End Sub
    ''' <summary>
    ''' Sets the fixed and normal styles; the default row size of 25 set here is replaced by Hei
    ''' when FormatFlexgrid runs.
    ''' </summary>
    Public Shared Sub Format_fix_region(ByVal fg As C1.Win.C1FlexGrid.C1FlexGrid)
        fg.Rows.DefaultSize = 25 : fg.Styles.Fixed.BackColor = System.Drawing.Color.FromName("Control")
        fg.Styles.Fixed.Border.Color = System.Drawing.Color.SandyBrown
        fg.Styles.Fixed.Font = New Font("Times New Roman", 10, FontStyle.Bold)
        fg.Styles.Fixed.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

        fg.Styles.Normal.BackColor = System.Drawing.Color.White
        fg.Styles.Normal.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Flat
        fg.Styles.Normal.Border.Color = System.Drawing.Color.SandyBrown
        fg.Styles.Normal.Font = New Font("Times New Roman", 11, FontStyle.Regular)
        fg.Styles.Normal.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

    End Sub

    ''' <summary>
    ''' Both text boxes trigger the same filter, and exceptions are ignored so typing never shows an
    ''' error.
    ''' </summary>
    Private Sub txtTen_lop_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTen_lop.TextChanged, txtHoc_phan.TextChanged
        Try
            FillterKeHoachMonLop()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Filters a copy of dtLop using the class selector and the two text boxes, then rebinds and
    ''' reformats the grid without querying the data layer. The filter names ID_he, ID_khoa,
    ''' Khoa_hoc, ID_chuyen_nganh and ID_lop must exist as columns of dtLop.
    ''' </summary>
    Private Sub FillterKeHoachMonLop()
        If loader Then
            Dim cond As String = "1=1"
            If HeKhoaKhoaLop1.ID_he > 0 Then
                cond += " AND ID_he=" & HeKhoaKhoaLop1.ID_he.ToString
            End If
            If HeKhoaKhoaLop1.ID_khoa > 0 Then
                cond += " AND ID_khoa=" & HeKhoaKhoaLop1.ID_khoa.ToString
            End If
            If HeKhoaKhoaLop1.Khoa_hoc > 0 Then
                cond += " AND Khoa_hoc=" & HeKhoaKhoaLop1.Khoa_hoc.ToString
            End If
            If HeKhoaKhoaLop1.ID_chuyen_nganh > 0 Then
                cond += " AND ID_chuyen_nganh=" & HeKhoaKhoaLop1.ID_chuyen_nganh.ToString
            End If
            ' The class restriction is added only when the selector's ID list text is numeric; for
            ' example, "12" gives ID_lop IN(12).
            If IsNumeric(HeKhoaKhoaLop1.ID_lop_list) Then
                cond += " AND ID_lop IN(" & HeKhoaKhoaLop1.ID_lop_list.ToString & ")"
            End If
            If txtHoc_phan.Text <> "" Then
                ' Single quotes are doubled so the typed text stays inside the Like literal; the
                ' text may match anywhere in either Ten_mon or Ky_hieu.
                cond += " AND (Ten_mon Like '%" & txtHoc_phan.Text.Replace("'", "''") & "%' OR Ky_hieu Like '%" & txtHoc_phan.Text.Replace("'", "''") & "%')"
            End If
            ' Whitespace-only text adds no condition; any other text is matched as typed,
            ' including its spaces.
            If txtTen_lop.Text.Trim() <> "" Then cond += " AND Ten_lop like '%" & txtTen_lop.Text.Replace("'", "''") & "%'"
            Dim dvData As DataView = Nothing
            If Not dtLop Is Nothing Then
                ' Copying leaves dtLop's own view and sort unchanged for later filters and prints.
                dvData = dtLop.Copy().DefaultView
            End If
            If Not dvData Is Nothing Then
                dvData.RowFilter = cond
            End If
            dvData.Sort = " Ten_lop, Ky_hieu"
            fg.DataSource = dvData
            If dvData.Count > 0 Then
                FormatFlexgrid(dvData)
                Set_Style(fg)
            End If
        End If
    End Sub
End Class
