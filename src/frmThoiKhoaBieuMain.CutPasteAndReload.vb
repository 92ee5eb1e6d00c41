' Handles the weekly timetable form's grid work: Excel export of the active grid, moving a
' scheduled event between two slots in one row, reloading the week, and automatic scheduling for
' one week or a range of weeks. rptType chooses which grid (class, teacher or room) export, cut
' and paste act on. src holds the cut cell between a Cut_Cell call and the following Paste_Cell
' call, so a cut must come before a paste. us_tuan is the scheduling object for the shown week and
' validates every move; us_truoc is the previous week's object, which is handed to the scheduling
' algorithm. Slot columns are named "Thu.Nhom", and that name gives the day and period group used
' in every business call.
Imports GarviLin.Catalogue.Catalogue_BLL
Imports GarviLin.Entity.Common_Entity
Imports GarviLin.BLL.Business
Imports GarviLin.UniLibrary

Partial Public Class frmThoiKhoaBieuMain
    Inherits System.Windows.Forms.Form

#Region "Export_Excel"
    ''' <summary>
    ''' Builds two title rows, merged over A1:W1 and A2:W2, holding the heading and then the term,
    ''' school year and selected week text, and exports the grid that matches rptType under them. In
    ''' the event-list view no case matches, so nothing is exported.
    ''' </summary>
    Private Sub Excel_Export()
        Dim ex_1 As New ExportToExcel
        Dim lstTitle1 As ArrayList = New ArrayList
        lstTitle1.Add(New Xls_title("A1", "W1", "THỜI KHOÁ BIỂU TOÀN TRƯỜNG", New Font("Arial", 20, FontStyle.Bold), Color.Black))
        lstTitle1.Add(New Xls_title("A2", "W2", "Học kỳ " & Hoc_ky.ToString & " Năm học " & Nam_hoc & " " & cmbTuan.Text, New Font("Arial", 10, FontStyle.Bold), Color.Black))

        ex_1.OfficeXP = False
        Select Case rptType
            Case EnumNConst.REPORT_TYPE.THEO_LOP
                ex_1.ExportFromC1flexgridToExcel(fgLop, lstTitle1, 4, 1, False, "Times New Roman", 12, "", "")
            Case EnumNConst.REPORT_TYPE.THEO_GIAOVIEN
                ex_1.ExportFromC1flexgridToExcel(fgGiaoVien, lstTitle1, 4, 1, False, "Times New Roman", 12, "", "")
            Case EnumNConst.REPORT_TYPE.THEO_PHONG
                ex_1.ExportFromC1flexgridToExcel(fgPhong, lstTitle1, 4, 1, False, "Times New Roman", 12, "", "")
        End Select
    End Sub
#End Region
#Region "Don't merge with c1flexgird"

#Region "Function (Cut Paste)"
    ''' <summary>
    ''' Marks the selected cell as the source of a move. The event number comes from the row's STT
    ''' column and the slot comes from the column name. The source is stored and highlighted only
    ''' when the business layer reports that the slot may be moved.
    ''' </summary>
    Private Sub Cut_Cell(ByVal fg As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            Dim STT As Integer
            Dim temp As String()
            Dim Thu, Nhom As Integer

            Select Case rptType
                Case EnumNConst.REPORT_TYPE.THEO_GIAOVIEN
                    ' Any earlier source is restyled and reset before the lock check. A refused
                    ' cut therefore leaves no source selected, and a later paste exits at its
                    ' first guard.
                    If (src.Row <> -1) And (src.Col <> -1) Then Clear_move(fgGiaoVien)
                    ' STT is the event's number in us_tuan, not the visible row number.
                    STT = CInt(fg.Item(fg.RowSel, "STT"))
                    ' Slot columns are named "Thu.Nhom", so "2.1" gives Thu 2 and Nhom 1. A
                    ' column name without a dot throws here, and the exception goes to the caller.
                    temp = fg.Cols(fg.ColSel).Name.Split(CChar("."))
                    Thu = CInt(temp(0))
                    Nhom = CInt(temp(1))
                    'dd-mm lop he da chot dang ky ko cho di chuyen
                    If us_tuan.Loai_sk_gv(STT, Thu, Nhom) Then
                        ' src stays unset, so Paste_Cell will do nothing until a movable cell is
                        ' cut.
                        Exit Sub
                    End If
                    src = New EnumNConst.my_Cell(fg.RowSel, fg.ColSel, False)
                    ' Style 2 (Chon_Style) marks the cut cell until Clear_move restyles it.
                    Set_Cell(fgGiaoVien, src.Row, src.Col, 2)
                Case EnumNConst.REPORT_TYPE.THEO_LOP
                    If (src.Row <> -1) And (src.Col <> -1) Then Clear_move(fgLop)
                    STT = CInt(fg.Item(fg.RowSel, "STT"))
                    temp = fg.Cols(fg.ColSel).Name.Split(CChar("."))
                    Thu = CInt(temp(0))
                    Nhom = CInt(temp(1))
                    'dd-mm lop he da chot dang ky ko cho di chuyen
                    If us_tuan.Loai_sk_lop(STT, Thu, Nhom) Then
                        Exit Sub
                    End If
                    src = New EnumNConst.my_Cell(fg.RowSel, fg.ColSel, False)
                    Set_Cell(fgLop, src.Row, src.Col, 2)
                Case EnumNConst.REPORT_TYPE.THEO_PHONG
                    If (src.Row <> -1) And (src.Col <> -1) Then Clear_move(fgPhong)
                    STT = CInt(fg.Item(fg.RowSel, "STT"))
                    temp = fg.Cols(fg.ColSel).Name.Split(CChar("."))
                    Thu = CInt(temp(0))
                    Nhom = CInt(temp(1))
                    'dd-mm lop he da chot dang ky ko cho di chuyen
                    If us_tuan.Loai_sk_phong(STT, Thu, Nhom) Then
                        Exit Sub
                    End If
                    src = New EnumNConst.my_Cell(fg.RowSel, fg.ColSel, False)
                    Set_Cell(fgPhong, src.Row, src.Col, 2)
                ' Cutting in the event-list view has no effect.
                Case EnumNConst.REPORT_TYPE.THEO_SUKIEN
            End Select
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Moves the cut event to the selected slot and swaps the two cell contents when us_tuan
    ''' accepts the move. The destination must be in the same row as the source (same teacher, class
    ''' or room) and in a different column. Example: cut at row 5 column "2.1", paste at row 5
    ''' column "4.3"; Move_gv gets the STT of row 5, source Thu 2 Nhom 1, destination Thu 4 Nhom 3.
    ''' </summary>
    Private Sub Paste_Cell(ByVal fg As C1.Win.C1FlexGrid.C1FlexGrid)
        ' A src row of -1 means no cell has been cut.
        If src.Row = -1 Then Exit Sub
        ' A paste into another row is ignored, and the cut cell stays selected.
        If fg.RowSel <> src.Row Then Exit Sub
        ' Pasting onto the cut cell itself is ignored.
        If fg.ColSel = src.Col Then Exit Sub
        Try
            Dim temp As String()
            Dim src_Thu, src_Nhom, dest_Thu, dest_Nhom As Integer
            Dim tmp_item As Object
            Dim src_STT As String
            Select Case rptType
                Case EnumNConst.REPORT_TYPE.THEO_GIAOVIEN
                    'Lay ra STT cua su kien cung
                    src_STT = fg.Item(src.Row, "STT").ToString
                    'Lay Thu va Nhom cua o dich
                    temp = fg.Cols(fg.ColSel).Name.Split(CChar("."))
                    dest_Thu = CInt(temp(0))
                    dest_Nhom = CInt(temp(1))

                    temp = fg.Cols(src.Col).Name.Split(CChar("."))
                    src_Thu = CInt(temp(0))
                    src_Nhom = CInt(temp(1))

                    ' The grid is changed only after the business layer accepts the move, so the
                    ' display cannot show a swap that us_tuan refused.
                    If us_tuan.Move_gv(CInt(src_STT), src_Thu, src_Nhom, dest_Thu, dest_Nhom) Then
                        'saoLuu tmep theo thu tu o dich truoc
                        tmp_item = fg.Item(src.Row, src.Col)
                        'ghi de o nguon
                        fg.Item(src.Row, src.Col) = fg.Item(fg.RowSel, fg.ColSel)
                        'ghi de o dich
                        fg.Item(fg.RowSel, fg.ColSel) = tmp_item
                        Thongbao("Đã chuyển xong giữa 2 ô lịch !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                    Else
                        ' On refusal the grid cells are not swapped and the user sees the possible
                        ' clash reasons.
                        Thongbao("Không chuyển được lịch giữa 2 ô lịch do 2 nguyên nhân sau: " & vbNewLine & " - Trùng giáo viên" & vbNewLine & " - Trùng phòng học" & vbNewLine & " - Không cùng ca học", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                    End If
                    ' Runs on success and on refusal. Both cells get styles that match their new
                    ' content, and src is reset, so every new move needs a new cut.
                    Clear_move(fgGiaoVien)
                Case EnumNConst.REPORT_TYPE.THEO_LOP
                    'Lay ra STT cua su kien cung
                    src_STT = fg.Item(src.Row, "STT").ToString
                    'Lay Thu va Nhom cua o dich
                    temp = fg.Cols(fg.ColSel).Name.Split(CChar("."))
                    dest_Thu = CInt(temp(0))
                    dest_Nhom = CInt(temp(1))

                    temp = fg.Cols(src.Col).Name.Split(CChar("."))
                    src_Thu = CInt(temp(0))
                    src_Nhom = CInt(temp(1))

                    ' Same flow as the teacher view, checked against the class schedule.
                    If us_tuan.Move_lp(CInt(src_STT), src_Thu, src_Nhom, dest_Thu, dest_Nhom) Then
                        'saoLuu tmep theo thu tu o dich truoc
                        tmp_item = fg.Item(src.Row, src.Col)
                        'ghi de o nguon
                        fg.Item(src.Row, src.Col) = fg.Item(fg.RowSel, fg.ColSel)
                        'ghi de o dich
                        fg.Item(fg.RowSel, fg.ColSel) = tmp_item
                        Thongbao("Đã chuyển xong giữa 2 ô lịch !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                    Else
                        Thongbao("Không chuyển được lịch giữa 2 ô lịch do 2 nguyên nhân sau: " & vbNewLine & " - Trùng giáo viên" & vbNewLine & " - Trùng phòng học" & vbNewLine & " - Không cùng ca học", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                    End If
                    Clear_move(fgLop)
                Case EnumNConst.REPORT_TYPE.THEO_PHONG
                    'Lay ra STT cua su kien cung
                    src_STT = fg.Item(src.Row, "STT").ToString
                    'Lay Thu va Nhom cua o dich
                    temp = fg.Cols(fg.ColSel).Name.Split(CChar("."))
                    dest_Thu = CInt(temp(0))
                    dest_Nhom = CInt(temp(1))

                    temp = fg.Cols(src.Col).Name.Split(CChar("."))
                    src_Thu = CInt(temp(0))
                    src_Nhom = CInt(temp(1))

                    ' Same flow, checked against the room schedule.
                    If us_tuan.Move_ph(CInt(src_STT), src_Thu, src_Nhom, dest_Thu, dest_Nhom) Then
                        'saoLuu tmep theo thu tu o dich truoc
                        tmp_item = fg.Item(src.Row, src.Col)
                        'ghi de o nguon
                        fg.Item(src.Row, src.Col) = fg.Item(fg.RowSel, fg.ColSel)
                        'ghi de o dich
                        fg.Item(fg.RowSel, fg.ColSel) = tmp_item
                        Thongbao("Đã chuyển xong giữa 2 ô lịch !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                    Else
                        Thongbao("Không chuyển được lịch giữa 2 ô lịch do 2 nguyên nhân sau: " & vbNewLine & " - Trùng giáo viên" & vbNewLine & " - Trùng phòng học" & vbNewLine & " - Không cùng ca học", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                    End If
                    Clear_move(fgPhong)
                Case EnumNConst.REPORT_TYPE.THEO_SUKIEN
            End Select
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Restyles the source cell and the currently selected cell by content: an empty or Nothing
    ''' value gives Normal_Style, anything else gives LyThuyet_Style. It then resets src. It reads
    ''' the src coordinates, so callers use it only while a source is set.
    ''' </summary>
    Private Sub Clear_move(ByVal fg As C1.Win.C1FlexGrid.C1FlexGrid)
        If ((fg.Item(src.Row, src.Col) Is Nothing) OrElse fg.Item(src.Row, src.Col).ToString = "") Then Set_Cell(fg, src.Row, src.Col, 0) Else Set_Cell(fg, src.Row, src.Col, 1)
        If ((fg.Item(fg.RowSel, fg.ColSel) Is Nothing) OrElse fg.Item(fg.RowSel, fg.ColSel).ToString = "") Then Set_Cell(fg, fg.RowSel, fg.ColSel, 0) Else Set_Cell(fg, fg.RowSel, fg.ColSel, 1)
        src = New EnumNConst.my_Cell
    End Sub 'Clear_move

    ''' <summary>
    ''' Maps loai 0, 1 and 2 to named styles that the grid must already hold. Any other value leaves
    ''' the cell style unchanged.
    ''' </summary>
    Private Sub Set_Cell(ByVal fg As C1.Win.C1FlexGrid.C1FlexGrid, ByVal row As Integer, ByVal col As Integer, ByVal loai As Integer)
        '0:             bo chon
        '1 :            chi dao tao
        '2:             chon
        Select Case loai
            Case 0
                fg.SetCellStyle(row, col, fg.Styles.Item("Normal_Style"))
            Case 1
                fg.SetCellStyle(row, col, fg.Styles.Item("LyThuyet_Style"))
            Case 2
                fg.SetCellStyle(row, col, fg.Styles.Item("Chon_Style"))
        End Select
    End Sub

#End Region

#Region "Reload data"
    ''' <summary>
    ''' Rebuilds us_tuan for the current week, term, year and faculty, so earlier in-memory changes
    ''' are replaced by what the business layer loads. It then shows the event list and the class
    ''' timetable and refreshes the unscheduled counter.
    ''' </summary>
    Private Sub Reload()
        Try
            us_tuan = New Scheduling_BLL(tuan_no, CInt(Hoc_ky), Nam_hoc, tuan_thu, gobjUser.ID_khoa)
            show_sukien(us_tuan.List_su_kien().DefaultView)
            ' An empty list or "0" from the filter control means no explicit choice, so the user's
            ' own class list is shown instead.
            If HeKhoaKhoaLop1.ID_lop_list <> "" AndAlso HeKhoaKhoaLop1.ID_lop_list <> "0" Then
                ' lop dc chon hien thi
                Dim dv As DataView = (us_tuan.Baocao_TKB_Lop_new(Nothing, HeKhoaKhoaLop1.ID_lop_list)).DefaultView
                ' The sort keeps rows of the same system, faculty, cohort and specialization
                ' together, then orders them by class name and session.
                dv.Sort = "ID_he, ID_khoa, Khoa_hoc, ID_chuyen_nganh, Ten_lop, ID_ca_hoc"
                show_lop_new(dv)
            Else 'hien thi lien tuc
                Dim dv As DataView = (us_tuan.Baocao_TKB_Lop_new(Nothing, gobjUser.dsID_lop)).DefaultView
                dv.Sort = "ID_he, ID_khoa, Khoa_hoc, ID_chuyen_nganh, Ten_lop, ID_ca_hoc"
                show_lop_new(dv)
            End If

            Set_Style(fgLop)
            Update_SK_chua_xep_lich()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub Update_SK_chua_xep_lich()
        ' Shows unscheduled over total events; for example, 3 of 40 events without a slot reads
        ' "3/40".
        lblNo.Text = us_tuan.So_su_kien_chua_xep_lich.ToString & "/" & us_tuan.So_su_kien.ToString
    End Sub
#End Region
#Region "Tu dong xep lich"
    ''' <summary>
    ''' Goi ham xep lich tu dong
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Tudong()
        Try
            ' Without a loaded week there is nothing to schedule.
            If us_tuan Is Nothing Then Exit Sub
            ' The previous week's object is built only from week 2 on. In week 1, us_truoc keeps
            ' whatever value it already had.
            If tuan_thu > 1 Then us_truoc = New Scheduling_BLL(tuan_no - 1, CInt(Hoc_ky), Nam_hoc, tuan_thu - 1, gobjUser.ID_khoa)

            Dim frm As frmTKB_sapxep_auto_lop = New frmTKB_sapxep_auto_lop
            frm.ShowDialog()
            ' The algorithm runs only if the dialog was confirmed. SaveDB is then given the same
            ' class list that Algo used.
            If frm.OK_click Then
                us_tuan.Algo(frm.dsID_lops, us_truoc)
                us_tuan.SaveDB(frm.dsID_lops)

                ' Redisplays the classes chosen in the filter control, not frm.dsID_lops, and
                ' applies no sort.
                show_lop_new(us_tuan.Baocao_TKB_Lop_new(Nothing, HeKhoaKhoaLop1.ID_lop_list).DefaultView)
                Set_Style(fgLop)
                Thongbao("Số lượng sự kiện chưa thể xếp lịch là : " & us_tuan.So_su_kien_chua_xep_lich.ToString, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                Update_SK_chua_xep_lich()
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Xep thoi khoa bieu cho tung tuan tuong ung
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub TKB_sapxep_auto(ByVal ID_kh_tuans() As Integer, ByVal Tu_tuan As Integer, ByVal Den_tuan As Integer, ByVal dsID_lop As String)
        Try
            ' Loads the system parameters before the loop, because Don_vi_su_dung chooses the
            ' algorithm below.
            EnumNConst.Doc_tham_so_he_thong()
            Dim Kh_tuan As Integer
            ' Kh_tuan steps through the plan-week IDs from Tu_tuan to Den_tuan, and each ID gets
            ' its own scheduling object, run and save.
            For Kh_tuan = Tu_tuan To Den_tuan

                Dim i_auto_algo As Integer = Kh_tuan
                Dim Tuan_thu_temp As Integer

                Dim bll As New GarviLin.BLL.Business.DanhMuc_BLL
                ' This always queries the week number of Tu_tuan, not Kh_tuan. The query throws if
                ' that ID has no row.
                Dim dt_temp As DataTable = bll.LoadDanhMuc("Select Tuan_thu from tkbKeHoachTuan where ID_kh_tuan = " & Tu_tuan.ToString)
                Tuan_thu_temp = CInt(dt_temp.Rows(0).Item(0))


                ' The week number is derived by offset from the first week. Example: if ID 120 is
                ' week 5, then Kh_tuan 122 becomes week 7, provided the IDs are consecutive.
                Dim Tuan_thu_tu_dong As Integer = Tuan_thu_temp + (Kh_tuan - Tu_tuan)
                Dim sch_bll As Scheduling_BLL
                sch_bll = New Scheduling_BLL(i_auto_algo, CInt(Hoc_ky), Nam_hoc, Tuan_thu_tu_dong, gobjUser.ID_khoa)

                If Tuan_thu_tu_dong > 1 Then
                    ' The previous week's object uses the ID and the week number one lower. For
                    ' week 1 this is skipped, and us_truoc keeps its earlier value.
                    us_truoc = New Scheduling_BLL(i_auto_algo - 1, CInt(Hoc_ky), Nam_hoc, Tuan_thu_tu_dong - 1, gobjUser.ID_khoa)
                End If

                ' For this configured unit the algorithm variant takes no previous week; every
                ' other unit uses Algo with us_truoc.
                If EnumNConst.Don_vi_su_dung = "MELVOZA" Then
                    'Loai cac su kien duoc lien tuc
                    sch_bll.Algo_VDHT(dsID_lop)
                    sch_bll.SaveDB(dsID_lop)
                Else
                    sch_bll.Algo(dsID_lop, us_truoc)
                    sch_bll.SaveDB(dsID_lop)
                End If

            Next

        Catch ex As Exception
            Throw ex
        End Try


    End Sub

#End Region

#Region "Hien thi bao cao"

    ''' <summary>
    ''' Binds the event list and sets rptType to the event view, which disables cut, paste and
    ''' export.
    ''' </summary>
    Private Sub show_sukien(ByVal dv As DataView)
        '1. hien thi ten bao cao
        rptType = EnumNConst.REPORT_TYPE.THEO_SUKIEN
        '2. tao header la module
        fgSuKien.Rows.Fixed = 1
        fgSuKien.Cols.Fixed = 1
        '3. nap du lieu vao fgSuKien
        fgSuKien.DataSource = dv
        fgSuKien.Rows.DefaultSize = 20
        Dim i As Integer
        ' Row 0 is the header, so the sequence numbers in the fixed column start at 1.
        For i = 1 To fgSuKien.Rows.Count - 1
            fgSuKien.Item(i, 0) = i.ToString
        Next
        fgSuKien.Rows(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        fgSuKien.Rows(0).Height = 20
        fgSuKien.Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        ' Columns are found by name, so the view is expected to contain every column named here.
        fgSuKien.Cols("Thu").Visible = False
        fgSuKien.Cols("Tiet").Visible = False
        fgSuKien.Cols(0).Width = 60
        fgSuKien.Cols("Ten_mon").Width = 290
        fgSuKien.Item(0, 0) = "STT"
        fgSuKien.Cols("ID_he").Visible = False
        fgSuKien.Cols("ID_khoa").Visible = False
        fgSuKien.Cols("Khoa_hoc").Visible = False
        fgSuKien.Cols("ID_chuyen_nganh").Visible = False
        fgSuKien.Cols("ID_lop").Visible = False
        fgSuKien.Cols("STT").Visible = False
        fgSuKien.Cols("Ten_phong").Caption = "Tên phòng"
        fgSuKien.Cols("Ten_mon").Caption = "Môn học"
        fgSuKien.Cols("Ky_hieu").Caption = "Ký hiệu"
        fgSuKien.Cols("Ten_giaovien").Caption = "Giáo viên"
        fgSuKien.Cols("Ten_lop").Caption = "Tên lớp"
        fgSuKien.Cols("Top_thu").Caption = "Tốp"
        fgSuKien.Cols("So_tiet").Caption = "Số tiết"
        fgSuKien.Cols("Loai_tiet").Caption = "Loại tiết"
        fgSuKien.Cols("Top_thu").TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
    End Sub

#End Region

#End Region

    ''' <summary>
    ''' Binds the room timetable under three fixed header rows, which hold the day, the session and
    ''' the period group for each slot column. The room name goes into fixed column 0, and rptType
    ''' becomes the room view.
    ''' </summary>
    Private Sub show_phong(ByVal dt As DataTable)
        '1. hien thi ten bao cao
        rptType = EnumNConst.REPORT_TYPE.THEO_PHONG
        '2. tao header la module
        fgPhong.Rows.Fixed = 3
        fgPhong.Cols.Fixed = 1
        fgPhong.Styles.Fixed.WordWrap = True
        '3. nap du lieu vao fgPhong
        fgPhong.DataSource = dt.DefaultView
        fgPhong.Cols("STT").Visible = False
        fgPhong.Cols("Ten_phong").Visible = False
        fgPhong.Cols("ID_nha").Visible = False
        Dim i As Integer
        For i = fgPhong.Rows.Fixed To fgPhong.Rows.Count - 1
            ' Grid row i shows data row i minus 3, because three header rows come before the data.
            fgPhong.Item(i, 0) = dt.Rows(i - fgPhong.Rows.Fixed).Item("Ten_phong").ToString()
        Next
        Dim temp As String()
        ' The first two data columns are skipped, and any column whose name has no dot gets no
        ' slot header.
        For j As Integer = 2 To dt.Columns.Count - 1
            temp = dt.Columns(j).ColumnName.Split(CChar("."))
            If temp.Length < 2 Then
                Continue For
            End If
            ' Example: a column named "3.2" at index 2 goes to grid column 3, with Get_Thu(3) in
            ' row 0, Get_Ca(2) in row 1 and Get_Nhom_tiet(2) in row 2.
            fgPhong.Item(0, fgPhong.Cols.Fixed + j) = fonction.Get_Thu(CInt(temp(0)))
            fgPhong.Item(1, fgPhong.Cols.Fixed + j) = fonction.Get_Ca(CInt(temp(1)))
            fgPhong.Item(2, fgPhong.Cols.Fixed + j) = fonction.Get_Nhom_tiet(CInt(temp(1)))

        Next
        ' All three header rows of column 0 get the same label.
        fgPhong.Item(0, 0) = "Phòng"
        fgPhong.Item(1, 0) = "Phòng"
        fgPhong.Item(2, 0) = "Phòng"
        Set_WidHei(fgPhong)
        Allow_merge(fgPhong)
    End Sub

End Class
