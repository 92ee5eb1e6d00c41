' Shows, in a grid, the semester timetable of the entry chosen in cmbGiaoVien, with one column per
' planned week, and can export that grid to Excel. ShowDialog stores the semester, school year,
' mID_kh and an optional ID_cb before the form opens, and Load uses them to fill the two combos,
' register grid styles and, when an ID_cb was given, load its timetable at once.
' Load_TKB_HocKy_GiaoVien binds the table from Scheduling_BLL, then FormatFlexgrid builds three
' header rows from KeHoachTuan_BLL, then Set_Style colours overloaded cells. Choosing a cmbBo_mon
' entry refilters cmbGiaoVien, and cmdHienthiTKB reloads the grid for the current cmbGiaoVien
' choice.
Imports C1.Win.C1FlexGrid
Imports GarviLin.BLL.Business
Imports System.Drawing.Printing
Imports GarviLin.UniLibrary
Imports GarviLin.UniLibrary.Const
Imports GarviLin.Entity.model
Imports System.Data.SqlClient
Public Class frmThoiKhoaBieuGiaoVienHocKy
    ''' <summary>
    ''' Pixel width given to each week column that has a header and, with Hei, the size used by
    ''' Set_WidHei; Hei is also the default height of data rows.
    ''' </summary>
    Dim Wid As Integer = 90
    Dim Hei As Integer = 60
    ''' <summary>
    ''' Passed to both Scheduling_BLL and KeHoachTuan_BLL, so the rows and the week headers come
    ''' from the same plan.
    ''' </summary>
    Dim mID_kh As Integer = 0
    Dim mHoc_ky As Integer = 0
    Dim mNam_hoc As String = ""
    Private mdsID_lops As String = "0"
    Dim loader As Boolean = False
    Private ID_lops As String = "0"
    Dim mCa_hoc As Double = -1
    Private mID_cb As Integer = 0
    Private mHo_ten_gv As String = ""
    ''' <summary>
    ''' Last person list loaded; each combo gets a Copy, so the combo's source and this field are
    ''' separate tables.
    ''' </summary>
    Private mdtGiaoVien As DataTable
    ''' <summary>
    ''' The fields must be set before MyBase.ShowDialog, because the Load handler runs inside that
    ''' call and reads them.
    ''' </summary>
    Public Sub ShowDialog(ByVal ID_kh As Integer, ByVal Hoc_ky As Integer, ByVal Nam_hoc As String, Optional ByVal ID_cb As Integer = 0, Optional ByVal Ho_ten As String = "")
        mHoc_ky = Hoc_ky
        mNam_hoc = Nam_hoc
        mID_kh = ID_kh
        mID_cb = ID_cb
        mHo_ten_gv = Ho_ten
        MyBase.ShowDialog()
    End Sub

    Private Sub frmLapKeHoachNamList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Delete Then HandleCombo_Delkey(Me)
    End Sub
    ''' <summary>
    ''' Read only by Set_Style, which takes the weekly period total from it.
    ''' </summary>
    Private ReadOnly mThamSoHeThong As ThamSoHeThong_BLL = New ThamSoHeThong_BLL(1)

    Private Sub frmLapKeHoachNam_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim mTeaching_DL As New DanhMuc_BLL()
            Dim dt As DataTable = mTeaching_DL.LoadDanhMuc("Select ID_bm, Bo_mon from tkbBoMon")
            FillCombo(cmbBo_mon, dt.Copy, "ID_bm", "Bo_mon")
            ' The left joins keep every tkbGiaoVien row even without a department (Bo_mon becomes
            ' "" and id_bm 0, shown as "X()"); someone linked to two departments appears twice,
            ' once per department.
            mdtGiaoVien = mTeaching_DL.LoadDanhMuc("Select tkbGiaoVien.ID_cb ,tkbGiaoVien.Ho_ten, tkbGiaoVien.Ho_ten + '(' +ISNULL( tkbBoMon.Bo_mon,'') + ')' as Ho_ten_gv, Isnull(tkbBoMon.id_bm,0) id_bm from tkbGiaoVien left join tkbBoMonGiangVien ON tkbGiaoVien.ID_cb= tkbBoMonGiangVien.ID_cb left join tkbBoMon ON tkbBoMonGiangVien.ID_bm = tkbBoMon.ID_bm order by tkbBoMon.Bo_mon")
            FillCombo(cmbGiaoVien, mdtGiaoVien.Copy, "ID_cb", "Ho_ten_gv")
            ' Named styles and the fixed/normal look are set before any data is bound;
            ' Format_fix_region's default row size of 25 is later replaced by Hei in
            ' FormatFlexgrid.
            Flexgrid_setup(fg)
            Format_fix_region(fg)
            If mID_cb > 0 Then
                ' The combo is set only for display; the load uses mID_cb directly rather than
                ' waiting for a button click.
                cmbGiaoVien.SelectedValue = mID_cb
                Load_TKB_HocKy_GiaoVien(mID_cb)
            End If
            ' Reached only if every step above succeeded, since an exception jumps to the message
            ' instead.
            loader = True
        Catch ex As System.Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub frmLapKeHoachNam_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Using br As Brush = New Drawing2D.LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height), gBgColor1, gBgColor2, 90.0F)
            e.Graphics.FillRectangle(br, 0, 0, Me.Width, Me.Height)
        End Using
    End Sub

    Private Sub cmdHienthiTKB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHienthiTKB.Click
        Try
            ' Values of zero or less load nothing and leave the previous grid in place.
            If Me.cmbGiaoVien.SelectedValue > 0 Then Load_TKB_HocKy_GiaoVien(Me.cmbGiaoVien.SelectedValue)
        Catch ex As System.Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try

    End Sub

    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub cmdExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExcel.Click
        Me.Cursor = Cursors.WaitCursor
        Excel_Export()
        ' Excel_Export catches its own exceptions, so the cursor is always restored here.
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    Private Sub Load_TKB_HocKy_GiaoVien(ByVal ID_cb As Integer)
        Try
            Dim mTkbBLL As New Scheduling_BLL
            Dim dt As DataTable
            ' The returned table must contain Thu, CapTiet and T<week> columns, because
            ' FormatFlexgrid looks them up by name.
            dt = mTkbBLL.Load_TKB_HocKy_GiaoVien(mHoc_ky, mNam_hoc, ID_cb, mID_kh)
            fg.DataSource = dt.DefaultView
            ' Order matters: headers are written after binding, and Set_Style then reads the cell
            ' values already in the grid.
            FormatFlexgrid(dt.DefaultView)
            Set_Style(fg)
        Catch ex As System.Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub


    Private Sub Excel_Export()
        Try

            Dim xls As New ExportToExcel
            Dim params As ArrayList = New ArrayList()
            ' Title text is placed across A1:AD1 in the sheet, built from the semester number and
            ' school year.
            params.Add(New Xls_title("A1", "AD1", "THỜI KHÓA BIỂU GIÁO VIÊN HỌC KỲ " + mHoc_ky.ToString() + " NĂM HỌC " + mNam_hoc.ToString(), New Font("Arial", 16, FontStyle.Bold), Color.Black))
            xls.OfficeXP = False
            xls.ExportFromC1flexgridToExcel(fg, params, 2, 1, False, "Times New Roman", 12, "", "")
        Catch ex As System.Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub


    Private Sub FormatFlexgrid(ByVal dv As DataView)
        Try
            fg.AllowMerging = AllowMergingEnum.RestrictRows
            fg.DataSource = dv
            ' Four fixed rows: row 0 holds the bound column captions and is hidden (height 0),
            ' rows 1 to 3 carry month, week number and day range; the two fixed columns show day
            ' and period pair.
            fg.Rows.Fixed = 4
            fg.Cols.Fixed = 2
            fg.Rows.DefaultSize = Hei
            fg.Rows(0).Height = 0
            fg.Rows(1).Height = 20
            fg.Rows(2).Height = 20
            fg.Rows(3).Height = 35
            fg.Rows(1).AllowMerging = True
            fg.AllowResizing = AllowResizingEnum.Columns
            fg.Cols(0).Width = 40
            fg.Cols(1).Width = 40
            ' Thu and CapTiet are hidden because their values are copied into fixed columns 0 and
            ' 1 below.
            fg.Cols("Thu").Width = 0
            fg.Cols("CapTiet").Width = 0
            ' With merging on in rows 1 and columns 0 and 1, adjacent cells holding equal text are
            ' drawn as one cell, so repeated months and repeated Thu values collapse.
            fg.Cols(0).AllowMerging = True
            fg.Cols(1).AllowMerging = True
            '...............
            For i As Integer = 0 To fg.Cols.Count - 1
                fg.Cols(i).TextAlign = TextAlignEnum.CenterCenter
            Next
            For i As Integer = 0 To fg.Rows.Fixed - 1
                fg.Rows(i).TextAlign = TextAlignEnum.CenterCenter
            Next
            ' Setting Data on a range writes the same text into rows 1 to 3, so the identical
            ' cells merge into one caption block.
            Dim r1 As CellRange = fg.GetCellRange(1, 0, 3, 0)
            r1.Data = "Thứ"
            r1.StyleDisplay.TextAlign = TextAlignEnum.LeftCenter
            Dim r2 As CellRange = fg.GetCellRange(1, 1, 3, 1)
            r2.Data = "Cặp tiết"
            r2.StyleDisplay.WordWrap = True
            '...............
            If dv.Count > 0 Then

                ' Weeks numbered up to 26 belong to semester 1 and weeks above 26 to semester 2;
                ' any other mHoc_ky writes no week headers. For example, week 27 running from day
                ' 3 to day 9 fills column T27 with "Tháng <month>", 27 and "03 09".
                Dim obj As New KeHoachTuan_BLL(mID_kh)
                For i As Integer = 0 To obj.Count - 1
                    If mHoc_ky = 1 Then
                        If obj.KeHoachTuan(i).Tuan_thu <= 26 Then
                            fg.Item(1, "T" + obj.KeHoachTuan(i).Tuan_thu.ToString) = "Tháng " & obj.KeHoachTuan(i).Tu_ngay.Month
                            fg.Item(2, "T" + obj.KeHoachTuan(i).Tuan_thu.ToString) = obj.KeHoachTuan(i).Tuan_thu
                            fg.Item(3, "T" + obj.KeHoachTuan(i).Tuan_thu.ToString) = obj.KeHoachTuan(i).Tu_ngay.Day.ToString.PadLeft(2, "0") + " " + obj.KeHoachTuan(i).Den_ngay.Day.ToString.PadLeft(2, "0")
                            fg.Cols("T" + obj.KeHoachTuan(i).Tuan_thu.ToString).Width = Wid
                            fg.Cols("T" + obj.KeHoachTuan(i).Tuan_thu.ToString).TextAlign = TextAlignEnum.CenterCenter
                        End If
                    Else
                        If mHoc_ky = 2 Then
                            If obj.KeHoachTuan(i).Tuan_thu > 26 Then
                                fg.Item(1, "T" + obj.KeHoachTuan(i).Tuan_thu.ToString) = "Tháng " & obj.KeHoachTuan(i).Tu_ngay.Month
                                fg.Item(2, "T" + obj.KeHoachTuan(i).Tuan_thu.ToString) = obj.KeHoachTuan(i).Tuan_thu
                                fg.Item(3, "T" + obj.KeHoachTuan(i).Tuan_thu.ToString) = obj.KeHoachTuan(i).Tu_ngay.Day.ToString.PadLeft(2, "0") + " " + obj.KeHoachTuan(i).Den_ngay.Day.ToString.PadLeft(2, "0")
                                fg.Cols("T" + obj.KeHoachTuan(i).Tuan_thu.ToString).Width = Wid
                                fg.Cols("T" + obj.KeHoachTuan(i).Tuan_thu.ToString).TextAlign = TextAlignEnum.CenterCenter
                            End If
                        End If
                    End If
                Next
                Dim dem As Integer = 1
                ' Data rows start at row 4. Odd rows get a trailing newline added to CapTiet, so
                ' two consecutive rows never hold equal text in column 1 and never merge there,
                ' even when their CapTiet values match.
                For i As Integer = fg.Rows.Fixed To fg.Rows.Count - 1
                    fg.Item(i, 0) = fg.Item(i, "Thu")
                    If i Mod 2 <> 0 Then
                        fg.Item(i, 1) = fg.Item(i, "CapTiet").ToString + vbNewLine
                    Else
                        fg.Item(i, 1) = fg.Item(i, "CapTiet")
                    End If
                Next
            End If

        Catch ex As System.Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub
    ''' <summary>
    ''' Applies Hei to every data row and Wid to every scrollable column, then widens column 0 to
    ''' 70; any exception is swallowed without a message.
    ''' </summary>
    Private Sub Set_WidHei(ByVal fg As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            For i As Integer = fg.Rows.Fixed To fg.Rows.Count - 1
                fg.Rows(i).Height = Hei
            Next
            For i As Integer = fg.Cols.Fixed To fg.Cols.Count - 1
                fg.Cols(i).Width = Wid
            Next
            fg.Cols(0).Width = 70
        Catch ex As System.Exception
        End Try
    End Sub
    Private Sub Set_Style(ByVal fg As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            '/*------------------------------------------
            Dim s As C1.Win.C1FlexGrid.CellStyle
            Dim diem As Integer
            '-----------------------------------------
            Dim dtSys As DataTable = mThamSoHeThong.Load_ThamSoHeThong
            Dim tong As Integer = 0
            For i As Integer = 0 To dtSys.Rows.Count - 1
                If dtSys.Rows(i)("ID_tham_so") = "Tongso_tiet_tuan" Then
                    tong = dtSys.Rows(i)("Gia_tri")
                End If
            Next
            '-------------------------------
            For i As Integer = fg.Rows.Fixed To fg.Rows.Count - 1
                For j As Integer = fg.Cols.Fixed To fg.Cols.Count - 1
                    diem = 0
                    ' Empty and non-numeric cells count as 0, so they are never highlighted.
                    If fg.Item(i, j).ToString <> "" Then
                        If IsNumeric(fg.Item(i, j)) Then diem = fg.Item(i, j)
                    End If
                    ' The threshold is twice the weekly total: with tong = 20, a cell holding 41
                    ' turns red and a cell holding 40 does not.
                    If diem > tong * 2 Then
                        s = fg.Styles.Add("MyCellStyleSucCang")
                        s.Font = New Font("Arial", 9, FontStyle.Bold)
                        s.BackColor = Color.Red
                        s.TextAlign = TextAlignEnum.CenterCenter
                        fg.SetCellStyle(i, j, s)
                    End If
                Next
            Next

        Catch ex As System.Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

#Region "         FLEX GRID SET UP"


    ''' <summary>
    ''' Registers named styles (Hoc_Style, Free_Style, Normal_Style, LyThuyet_Style, ThucHanh_Style,
    ''' Chon_Style, ReadOnly_Style) in the grid's style collection, where they can be looked up by
    ''' name; despite its name, FontBoldUS is regular-weight Arial 8.
    ''' </summary>
    Public Shared Sub Flexgrid_setup(ByVal fg As C1FlexGrid)
        Dim FontBoldUS As New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)

        Dim CsNormal, CsLyThuyet, CsChon, CsReadOnly, CsHoc As CellStyle

        '/*-------------------------------------------------------------------------------------------
        CsHoc = fg.Styles.Add("Hoc_Style")
        CsHoc.BackColor = Color.Gray
        CsHoc.Border.Color = Color.Gray
        CsHoc.ForeColor = Color.Red
        CsHoc.Font = FontBoldUS
        CsHoc.TextAlign = TextAlignEnum.CenterCenter
        '/*-------------------------------------------------------------------------------------------
        Dim CsFree As CellStyle
        CsFree = fg.Styles.Add("Free_Style")
        CsFree.BackColor = Color.LemonChiffon
        '/*-------------------------------------------------------------------------------------------
        CsNormal = fg.Styles.Add("Normal_Style")
        CsNormal.BackColor = Color.Azure
        CsNormal.Border.Style = BorderStyleEnum.Dotted
        CsNormal.ForeColor = Color.Black
        CsNormal.Font = FontBoldUS
        CsNormal.TextAlign = TextAlignEnum.CenterCenter
        '/*-------------------------------------------------------------------------------------------
        CsLyThuyet = fg.Styles.Add("LyThuyet_Style")
        CsLyThuyet.BackColor = Color.CornflowerBlue
        CsLyThuyet.ForeColor = Color.White
        CsLyThuyet.Font = FontBoldUS
        CsLyThuyet.TextAlign = TextAlignEnum.CenterCenter
        CsLyThuyet.ImageAlign = ImageAlignEnum.RightBottom
        CsLyThuyet.Border.Style = BorderStyleEnum.Raised
        CsLyThuyet.Border.Color = Color.Blue
        '/*-------------------------------------------------------------------------------------------
        Dim CsThucHanh As CellStyle
        CsThucHanh = fg.Styles.Add("ThucHanh_Style")
        CsThucHanh.BackColor = Color.Peru
        CsThucHanh.ForeColor = Color.White
        CsThucHanh.Font = FontBoldUS
        CsThucHanh.TextAlign = TextAlignEnum.CenterCenter
        CsThucHanh.ImageAlign = ImageAlignEnum.RightBottom
        CsThucHanh.Border.Style = BorderStyleEnum.Raised
        CsThucHanh.Border.Color = Color.Blue
        '/*-------------------------------------------------------------------------------------------
        CsChon = fg.Styles.Add("Chon_Style")
        CsChon.BackColor = Color.Tomato
        CsChon.ForeColor = Color.White
        CsChon.Font = FontBoldUS
        CsChon.TextAlign = TextAlignEnum.CenterCenter
        CsChon.ImageAlign = ImageAlignEnum.RightBottom
        CsChon.Border.Style = BorderStyleEnum.Raised
        CsChon.Border.Color = Color.Blue
        '/*-------------------------------------------------------------------------------------------
        CsReadOnly = fg.Styles.Add("ReadOnly_Style")
        CsReadOnly.BackColor = Color.Gainsboro
        CsReadOnly.ForeColor = Color.Black
        CsReadOnly.Font = FontBoldUS
        CsReadOnly.TextAlign = TextAlignEnum.CenterCenter
        CsReadOnly.ImageAlign = ImageAlignEnum.RightBottom
        CsReadOnly.Border.Style = BorderStyleEnum.Raised
        '-----------------------------------------------------------------------------------------------


    End Sub
    ''' <summary>
    ''' Sets the look of fixed (bold Times New Roman 10) and normal cells for any grid passed in;
    ''' the row size set here is a default that callers may replace.
    ''' </summary>
    Public Shared Sub Format_fix_region(ByVal fg As C1.Win.C1FlexGrid.C1FlexGrid)
        fg.Rows.DefaultSize = 25
        fg.Styles.Fixed.BackColor = Color.FromName("Control")
        fg.Styles.Fixed.Border.Color = Color.SandyBrown

        fg.Styles.Fixed.Font = New Font("Times New Roman", 10, FontStyle.Bold)
        fg.Styles.Fixed.TextAlign = TextAlignEnum.CenterCenter

        fg.Styles.Normal.BackColor = Color.White
        fg.Styles.Normal.Border.Style = 1
        fg.Styles.Normal.Border.Color = Color.SandyBrown
        fg.Styles.Normal.Font = New Font("Times New Roman", 10, FontStyle.Regular)
        fg.Styles.Normal.TextAlign = TextAlignEnum.CenterCenter

    End Sub

#End Region
    Private Sub cmbBo_mon_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbBo_mon.SelectedIndexChanged
        Try
            ' The WHERE on tkbBoMon.ID_bm drops people with no department, which the unfiltered
            ' query in the Else branch keeps; CInt makes sure only a number is put into the SQL
            ' text.
            If cmbBo_mon.SelectedValue > 0 Then
                Dim mTeaching_DL As New DanhMuc_BLL()
                mdtGiaoVien = mTeaching_DL.LoadDanhMuc("Select tkbGiaoVien.ID_cb ,tkbGiaoVien.Ho_ten, tkbGiaoVien.Ho_ten + '(' +ISNULL( tkbBoMon.Bo_mon,'') + ')' as Ho_ten_gv, Isnull(tkbBoMon.id_bm,0) id_bm from tkbGiaoVien left join tkbBoMonGiangVien ON tkbGiaoVien.ID_cb= tkbBoMonGiangVien.ID_cb left join tkbBoMon ON tkbBoMonGiangVien.ID_bm = tkbBoMon.ID_bm  where tkbBoMon.ID_bm =" & CInt(cmbBo_mon.SelectedValue).ToString & " order by tkbBoMon.Bo_mon")
                ' Refilling the combo replaces its list, so the previous cmbGiaoVien choice is
                ' replaced, while the grid keeps the last loaded timetable until cmdHienthiTKB is
                ' clicked.
                FillCombo(cmbGiaoVien, mdtGiaoVien.Copy, "ID_cb", "Ho_ten_gv")
            Else
                Dim mTeaching_DL As New DanhMuc_BLL()
                mdtGiaoVien = mTeaching_DL.LoadDanhMuc("Select tkbGiaoVien.ID_cb ,tkbGiaoVien.Ho_ten, tkbGiaoVien.Ho_ten + '(' +ISNULL( tkbBoMon.Bo_mon,'') + ')' as Ho_ten_gv, Isnull(tkbBoMon.id_bm,0) id_bm from tkbGiaoVien left join tkbBoMonGiangVien ON tkbGiaoVien.ID_cb= tkbBoMonGiangVien.ID_cb left join tkbBoMon ON tkbBoMonGiangVien.ID_bm = tkbBoMon.ID_bm order by tkbBoMon.Bo_mon")
                FillCombo(cmbGiaoVien, mdtGiaoVien.Copy, "ID_cb", "Ho_ten_gv")
            End If
        Catch ex As System.Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try

    End Sub
End Class
