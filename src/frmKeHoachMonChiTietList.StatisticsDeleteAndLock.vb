' Prints plan reports, checks an edited plan row for teacher or room clashes, deletes plans or
' only their timetable events, locks or unlocks plans, and works out an end date from a start date
' and a period count. Most handlers take the grid's DataSource as a DataView and act only on rows
' whose Chon column is True. The delete-timetable, lock and unlock handlers then reload the grid
' by calling cmbHoc_ky_SelectedIndexChanged. The clash check reads the mEmpty_cb, mEmpty_ph and
' mEmpty_thu flags, which the dirty-state handler sets while a cell is still being edited; both
' handlers do nothing unless loader is True.
Imports GarviLin.UniLibrary
Imports GarviLin.BLL.Business
Imports GarviLin.Entity
Imports GarviLin.Entity.Entity
Partial Public Class frmKeHoachMonChiTietList
    Inherits System.Windows.Forms.Form

#Region "KHAI BAO BIEN - THUOC TINH"
    'Khai báo các biến

#End Region

#Region "SU DUNG SU KIEN CAC CONTROL TREN FORM"
    ''' <summary>
    ''' One Don_vi_su_dung value gets a room-based report built from a fresh load; any other value
    ''' prints the grid's own rows grouped by class.
    ''' </summary>
    Private Sub cmdKeHoachTKBPhongHoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If Don_vi_su_dung = "FENDATEC" Then
                ' An empty room box puts an error mark on the box and returns before anything is
                ' loaded, so no report opens.
                If txtPhong_hoc.Text.Trim() = "" Then
                    ErrorProvider1.SetError(txtPhong_hoc, "Bạn phải nhập phòng học để lọc danh sách kế hoạch theo phòng học!")
                    txtPhong_hoc.Focus()
                    Exit Sub
                End If
                ' This loads the whole-school plan for the term rather than the grid rows, and keeps
                ' the rows of the entered room, matched as the room filter matches it.
                Dim dtReport As DataView = LoadKeHoachMonToanTruong_TKB(mHoc_ky, mNam_hoc)
                ' Single quotes in the typed room are doubled so the Like filter stays a valid
                ' string, and the % on both sides matches the text anywhere in Ten_phong.
                dtReport.RowFilter = "Ten_phong Like '%" & txtPhong_hoc.Text.Trim.Replace("'", "''") & "%'"
                dtReport.Sort = "Ten_lop,Tu_tuan, Den_tuan, Ten_mon, giai_doan, Thu, Tu_tiet"
                Dim tieu_de_bao_cao As String = "KẾ HOẠCH CHI TIẾT PHÒNG "
                Dim thoi_gian As String = "HỌC KỲ " & mHoc_ky & " - NĂM HỌC " & mNam_hoc
                Dim frm As New frmReportView
                frm.ShowDialog("KeHoachChiTietPhongHocHocKy", dtReport, tieu_de_bao_cao, thoi_gian, "", "", Nothing, "", Nothing, "", Nothing, Nothing)
            Else
                ' This is the DataView the grid is bound to, so the Sort set next also reorders
                ' the grid itself after the report closes.
                Dim dtReport As DataView = grdViewKHMon.DataSource
                dtReport.Sort = "Ten_lop,Tu_tuan, Den_tuan, Ten_mon, giai_doan, Thu, Tu_tiet"
                Dim tieu_de_bao_cao As String = "KẾ HOẠCH CHI TIẾT MÔN THEO LỚP"
                Dim thoi_gian As String = "HỌC KỲ " & mHoc_ky & " - NĂM HỌC " & mNam_hoc
                Dim frm As New frmReportView
                frm.ShowDialog("KeHoachChiTietMon_Lop", dtReport, tieu_de_bao_cao, thoi_gian, "", "", Nothing, "", Nothing, "", Nothing, Nothing)
            End If

        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try

    End Sub

    Private Sub cmdThongKeMoLop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdThongKeMoLop.Click
        Try
            Dim bll As New KeHoachMon_BLL

            ' HeKhoaKhoaLop1.ID_lop_list chooses the classes counted; the returned table's
            ' DefaultView goes straight to the report, with no term or year line.
            Dim dtReport As DataView = bll.ThongKeKeHoachMoLop_ChuongTrinhDaoTao(HeKhoaKhoaLop1.ID_lop_list).DefaultView
            Dim tieu_de_bao_cao As String = "THỐNG KÊ SỐ LIỆU MỞ LỚP THEO CHƯƠNG TRÌNH ĐÀO TẠO"

            Dim frm As New frmReportView
            frm.ShowDialog("ThongKeSoLieuMoLopTheoChuongTrinhKhung", dtReport, tieu_de_bao_cao, "", "", "", Nothing, "", Nothing, "", Nothing, Nothing)
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try

    End Sub

    ''' <summary>
    ''' After a cell value is committed, reads the current row and, for the week columns 19 and 20
    ''' or the teacher column 23, looks for another plan with the same teacher; for 19, 20 or the
    ''' room column 25 it does the same for the room. The first clash shows a message naming that
    ''' plan's class and subject and ends the handler.
    ''' </summary>
    Private Sub grdViewKHMon_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdViewKHMon.CellValueChanged
        Try
            If loader = False Then Exit Sub

            Dim dtKeHoachMon As DataView = grdViewKHMon.DataSource
            ' The clash search runs on a copy of the table, so the RowFilter set below never hides
            ' rows in the grid, and the copy's rows are not limited by the grid view's own filter.
            Dim dtKiemTraTrung As DataView = dtKeHoachMon.Table.Copy.DefaultView
            Dim row_index As Integer = -1
            If grdViewKHMon.CurrentRow IsNot Nothing Then
                ' row_index indexes the same view the grid shows, so dtKeHoachMon.Item(row_index)
                ' is the row being edited even when the view is sorted.
                row_index = grdViewKHMon.CurrentRow.Index

                Dim Tu_tuan, Den_tuan, Ca_hoc, ID_cb, ID_phong, Thu_mac_dinh, ID_kh_mon, ID_lop, ID_lop_gep As Integer
                ' A flag set True by the dirty-state handler turns the value into 0, and the
                ' checks below run only for values above 0, so an emptied teacher or room is never
                ' tested for clashes.
                If mEmpty_ph = True Then
                    ID_phong = 0
                ElseIf mEmpty_ph = False Then
                    ID_phong = dtKeHoachMon.Item(row_index)("ID_phong")
                End If

                If mEmpty_cb = True Then
                    ID_cb = 0
                ElseIf mEmpty_cb = False Then
                    ID_cb = dtKeHoachMon.Item(row_index)("ID_cb")
                End If

                If mEmpty_thu = True Then
                    Thu_mac_dinh = 0
                ElseIf mEmpty_thu = False Then
                    Thu_mac_dinh = dtKeHoachMon.Item(row_index)("Thu_mac_dinh")
                End If

                ID_kh_mon = dtKeHoachMon.Item(row_index)("ID_kh_mon")
                ID_lop_gep = dtKeHoachMon.Item(row_index)("ID_lop_gep")
                ID_lop = dtKeHoachMon.Item(row_index)("ID_lop")
                Ca_hoc = dtKeHoachMon.Item(row_index)("Ca_hoc")
                Tu_tuan = dtKeHoachMon.Item(row_index)("Tu_tuan")
                Den_tuan = dtKeHoachMon.Item(row_index)("Den_tuan")
                'Kiem tra giao vien hoặc phòng học có đưọc dạy 2 lớp cùng tiết cùng ca cùng thứ trong 1 kế hoạch
                If grdViewKHMon.CurrentCell.ColumnIndex = 23 Or grdViewKHMon.CurrentCell.ColumnIndex = 19 Or grdViewKHMon.CurrentCell.ColumnIndex = 20 Then
                    If ID_cb > 0 Then
                        Dim filter As String = ""
                        ' A clash needs the same Ca_hoc and teacher, a different ID_kh_mon, and a
                        ' week range that overlaps this row's Tu_tuan to Den_tuan.
                        filter = "Ca_hoc = '" & Ca_hoc.ToString & "' And ID_cb = '" & ID_cb.ToString & "' And Tu_tuan <='" & Den_tuan.ToString & "' And Den_tuan >='" & Tu_tuan.ToString & "' And ID_kh_mon <>'" & ID_kh_mon.ToString & "'"

                        ' Worked case: this row spans weeks 3 to 6 and another plan with the same
                        ' Ca_hoc and teacher spans 5 to 8; 5 <= 6 and 8 >= 3, so it clashes, while
                        ' a plan spanning 7 to 9 fails 7 <= 6 and passes.
                        dtKiemTraTrung.RowFilter = filter
                        If dtKiemTraTrung.Count > 0 Then
                            Thongbao("Giáo viện đã có được xếp kế hoạch ở lớp: " & dtKiemTraTrung(0).Item("Ten_lop").ToString & "- Tên môn: " & dtKiemTraTrung(0).Item("Ten_mon").ToString(), MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                            Exit Sub
                        End If
                    End If
                End If
                If grdViewKHMon.CurrentCell.ColumnIndex = 25 Or grdViewKHMon.CurrentCell.ColumnIndex = 19 Or grdViewKHMon.CurrentCell.ColumnIndex = 20 Then
                    If ID_phong > 0 Then
                        Dim filter As String = ""
                        ' Same overlap rule as the teacher check, on ID_phong; for columns 19 and
                        ' 20 the teacher check runs first, so a teacher clash ends the handler
                        ' before rooms are tested.
                        filter = "Ca_hoc = '" & Ca_hoc.ToString & "' And ID_phong = '" & ID_phong.ToString & "' And Tu_tuan <='" & Den_tuan.ToString & "' And Den_tuan >='" & Tu_tuan.ToString & "' And ID_kh_mon <>'" & ID_kh_mon.ToString & "'"

                        dtKiemTraTrung.RowFilter = filter
                        If dtKiemTraTrung.Count > 0 Then
                            Thongbao("Phòng học đã có được xếp kế hoạch ở lớp: " & dtKiemTraTrung(0).Item("Ten_lop").ToString & "- Tên môn: " & dtKiemTraTrung(0).Item("Ten_mon").ToString(), MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                            Exit Sub
                        End If
                    End If
                End If
            End If
            ' Reached when no clash is found or there is no current row, and refreshes the export
            ' grid's layout.
            FormatGridview_KeHoach_Excel(grdExport_Excel, False)
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    ''' <summary>
    ''' Runs while a cell is still being edited, before its value is committed, which is why it
    ''' reads EditedFormattedValue; the flags it sets decide which checks CellValueChanged runs.
    ''' Once a flag is True this handler returns early for that column and does not set it back.
    ''' </summary>
    Private Sub grdViewKHMon_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdViewKHMon.CurrentCellDirtyStateChanged
        If loader = False Then Exit Sub
        If grdViewKHMon.CurrentCell.ColumnIndex = 23 Then 'Giao vien   
            If mEmpty_cb = True Then Exit Sub
            ' Empty text or "0" in the teacher cell counts as no teacher chosen.
            If grdViewKHMon.CurrentRow.Cells("ID_cb").EditedFormattedValue.ToString = "" Or grdViewKHMon.CurrentRow.Cells("ID_cb").EditedFormattedValue.ToString = "0" Then
                mEmpty_cb = True
            Else
                mEmpty_cb = False
            End If
        End If
        If grdViewKHMon.CurrentCell.ColumnIndex = 25 Then 'Phong hoc
            If mEmpty_ph = True Then Exit Sub
            If grdViewKHMon.CurrentRow.Cells("ID_phong").EditedFormattedValue.ToString = "" Or grdViewKHMon.CurrentRow.Cells("ID_phong").EditedFormattedValue.ToString = "0" Then
                mEmpty_ph = True
            Else
                mEmpty_ph = False
            End If
        End If
        If gDon_vi_su_dung = "FENDATEC" Then
            If grdViewKHMon.CurrentCell.ColumnIndex = 26 Then 'Thứ
                If mEmpty_ph = True Then Exit Sub
                ' A formatted value of "-1" in the day column counts as no day chosen.
                If grdViewKHMon.CurrentRow.Cells("Thu_mac_dinh").EditedFormattedValue.ToString = "-1" Then
                    mEmpty_thu = True
                Else
                    mEmpty_thu = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Passes the selected year value, the term number (SelectedIndex + 1, so the first list item
    ''' is term 1), the year text and the grid's view; any exception is caught and no message is
    ''' shown.
    ''' </summary>
    Private Sub cmdKeHoachTongTheMonTheoGV_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdKeHoachTongTheMonTheoGV.Click
        Try
            Dim frm As New frmKeHoachTongTheMonTheoGiaoVien
            Dim dtKehoachMon As DataView = CType(grdViewKHMon.DataSource, DataView)


            frm.ShowDialog(Me.cmbNam_hoc.SelectedValue, Me.cmbHoc_ky.SelectedIndex + 1, Me.cmbNam_hoc.Text, dtKehoachMon)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same arguments as the teacher summary, for the per-room summary form.
    ''' </summary>
    Private Sub cmdKeHoachTongTheMonPhongHoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdKeHoachTongTheMonPhongHoc.Click
        Try
            Dim frm As New frmKeHoachTongTheMonTheoPhongHoc
            Dim dtKehoachMon As DataView = CType(grdViewKHMon.DataSource, DataView)


            frm.ShowDialog(Me.cmbNam_hoc.SelectedValue, Me.cmbHoc_ky.SelectedIndex + 1, Me.cmbNam_hoc.Text, dtKehoachMon)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdDelete_KeHoach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete_KeHoach.Click
        Try
            ' Moving focus and calling EndEdit commit a checkbox still being edited, so the Chon
            ' values read below match what the user ticked.
            Me.cmbHoc_ky.Focus()
            grdViewKHMon.EndEdit()
            If Thongbao("Bạn có chắc chắn muốn xóa kế hoạch môn hay không?", vbYesNo + vbCritical, "Thông báo", ContentAlignment.MiddleCenter) = vbYes Then
                Dim dtKeHoachMon As DataView = grdViewKHMon.DataSource
                Dim bll As New KeHoachMon_BLL
                Dim i As Integer
                Dim bChon As Boolean = False
                ' This first pass only proves that at least one row is ticked, so with none ticked
                ' nothing is deleted and only a hint is shown.
                For i = 0 To dtKeHoachMon.Count - 1
                    If CBool(dtKeHoachMon.Item(i)("Chon")) = True Then
                        bChon = True
                        Exit For
                    End If
                Next
                If bChon = False Then
                    Thongbao("Bạn phải chọn kế hoạch môn cần xóa!", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                    Exit Sub
                End If
                Dim ten_ke_hoach_mon_tbao As String = ""
                Dim j As Integer
                ' Walks from the end because deleting a DataRowView removes it from the view and
                ' shifts every later index down by one; counting down keeps the indices not yet
                ' visited valid.
                For j = dtKeHoachMon.Count - 1 To 0 Step -1
                    If CBool(dtKeHoachMon.Item(j)("Chon")) = True Then
                        ' A plan is deleted only when CheckExits_KeHoachMon_DaXepLich returns 0;
                        ' any other result keeps the row and adds its class and subject to one
                        ' message shown at the end.
                        If bll.CheckExits_KeHoachMon_DaXepLich(dtKeHoachMon.Item(j)("ID_kh_mon")) = 0 Then
                            Dim str_ke_hoach_mon As String = ""
                            Dim sk As New SuKienNguoiDung
                            ' The log text is built before the delete, while the row's values can
                            ' still be read.
                            str_ke_hoach_mon = "Xóa thông tin kế hoạch môn: Lớp: " & dtKeHoachMon.Item(j)("Ten_lop").ToString() & "- Tên môn:" & dtKeHoachMon.Item(j)("Ten_mon").ToString() & "- Giáo viên: " & dtKeHoachMon.Item(j)("Ho_ten").ToString() & "- Phòng học:" & dtKeHoachMon.Item(j)("Ten_phong").ToString()

                            ' Order is database delete, then log, then removal from the view; an
                            ' exception stops the loop in the catch, and plans deleted before it
                            ' stay deleted.
                            bll.Delete_KeHoachMon(dtKeHoachMon.Item(j)("ID_kh_mon"))
                            SaveLog(LoaiSuKien.Xoa, str_ke_hoach_mon)
                            dtKeHoachMon.Item(j).Delete()
                        Else
                            ' Names are joined as "class - subject" with ", " between entries, in
                            ' the bottom-up order of the loop.
                            If ten_ke_hoach_mon_tbao = "" Then
                                ten_ke_hoach_mon_tbao = ten_ke_hoach_mon_tbao & dtKeHoachMon.Item(j)("Ten_lop").ToString() & " - " & dtKeHoachMon.Item(j)("Ten_mon").ToString()
                            Else
                                ten_ke_hoach_mon_tbao = ten_ke_hoach_mon_tbao & ", " & dtKeHoachMon.Item(j)("Ten_lop").ToString() & " - " & dtKeHoachMon.Item(j)("Ten_mon").ToString()
                            End If
                        End If
                    End If
                Next
                ' If any ticked plan was kept, only the kept list is shown, even when other ticked
                ' plans were deleted.
                If ten_ke_hoach_mon_tbao <> "" Then
                    Thongbao("Các kế hoạch môn: " & ten_ke_hoach_mon_tbao & " đã xếp TKB nên không thể xóa, vui lòng xóa TKB trước khi xóa kế hoạch môn!", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                Else
                    Thongbao("Đã xóa thành công kế hoạch lớp - môn học!", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                End If
            End If
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    ''' <summary>
    ''' Same confirmation and ticked-row check as the plan delete, but this one removes only the
    ''' timetable events of each ticked plan and keeps the plan rows, then reloads the grid.
    ''' </summary>
    Private Sub cmdDelete_SK_KeHoach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete_SK_KeHoach.Click
        Try
            Me.cmbHoc_ky.Focus()
            grdViewKHMon.EndEdit()
            If Thongbao("Bạn có chắc chắn muốn xóa TKB của môn hay không?", vbYesNo + vbCritical, "Thông báo", ContentAlignment.MiddleCenter) = vbYes Then
                Dim dtKeHoachMon As DataView = grdViewKHMon.DataSource
                Dim bll As New KeHoachMon_BLL
                Dim i As Integer
                Dim bChon As Boolean = False
                For i = 0 To dtKeHoachMon.Count - 1
                    If CBool(dtKeHoachMon.Item(i)("Chon")) = True Then
                        bChon = True
                        Exit For
                    End If
                Next
                If bChon = False Then
                    Thongbao("Bạn phải chọn kế hoạch môn cần xóa TKB!", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                    Exit Sub
                End If
                Dim ten_ke_hoach_mon_tbao As String = ""
                Dim j As Integer
                ' No rows leave the view in this loop, so its direction does not change which
                ' plans are processed.
                For j = dtKeHoachMon.Count - 1 To 0 Step -1
                    If CBool(dtKeHoachMon.Item(j)("Chon")) = True Then
                        bll.Delete_Sukien_KeHoachMon(dtKeHoachMon.Item(j)("ID_kh_mon"))

                    End If
                Next
                ' The reload runs before the success message, so the grid already shows the
                ' cleared timetable when the message appears.
                cmbHoc_ky_SelectedIndexChanged(sender, e)
                Thongbao("Xóa TKB thành công!", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
            End If
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    ''' <summary>
    ''' No confirmation and no ticked-row check: with nothing ticked, no update is made but the
    ''' success message still shows, followed by the reload.
    ''' </summary>
    Private Sub cmdKhoaKeHoach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKhoaKeHoach.Click
        Try
            grdViewKHMon.EndEdit()
            Dim dtKeHoachMon As DataView = grdViewKHMon.DataSource
            Dim bll As New KeHoachMon_BLL
            Dim i As Integer
            For i = 0 To dtKeHoachMon.Count - 1
                If CBool(dtKeHoachMon.Item(i)("Chon")) = True Then
                    bll.Update_KeHoachMon_Locked(dtKeHoachMon.Item(i)("ID_kh_mon"), True)
                End If
            Next
            Thongbao("Khóa dữ liệu thành công!", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
            cmbHoc_ky_SelectedIndexChanged(Nothing, Nothing)
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of the lock handler, passing False for each ticked plan.
    ''' </summary>
    Private Sub cmdMoKhoaKeHoach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMoKhoaKeHoach.Click
        Try
            grdViewKHMon.EndEdit()
            Dim dtKeHoachMon As DataView = grdViewKHMon.DataSource
            Dim bll As New KeHoachMon_BLL
            Dim i As Integer
            For i = 0 To dtKeHoachMon.Count - 1
                If CBool(dtKeHoachMon.Item(i)("Chon")) = True Then
                    bll.Update_KeHoachMon_Locked(dtKeHoachMon.Item(i)("ID_kh_mon"), False)
                End If
            Next
            Thongbao("Mở khóa dữ liệu thành công!", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
            cmbHoc_ky_SelectedIndexChanged(Nothing, Nothing)
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    'Kế hoạch theo ngày
    Private Sub grdViewKHMon_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles grdViewKHMon.CellValidating
        ' For the start-date column 21 of a ticked row, it works out the end date from the period
        ' count in column 11 and writes start, end and their week numbers into columns 21, 22, 19
        ' and 20. For the end-date column 22 it only updates the end week. Both run only for one
        ' Don_vi_su_dung value and when Tu_ngay_khong_sinh_tu_dong_theo_tuan is 1.
        Try

            If e.ColumnIndex = 21 Then
                If Don_vi_su_dung = "GARLARIA" Then
                    If Tu_ngay_khong_sinh_tu_dong_theo_tuan = 1 Then 'không đặt tuần tự sinh
                        If CBool(grdViewKHMon.Rows(grdViewKHMon.CurrentRow.Index).Cells(0).Value) = True Then
                            Dim Tu_ngay, Den_ngay As Date
                            Dim tong_so_tiet_can_xep As Integer = 0
                            ' e.FormattedValue is the text being validated, not yet stored in the
                            ' cell; text CDate cannot parse throws and ends in the catch message.
                            Tu_ngay = CDate(e.FormattedValue.ToString)
                            tong_so_tiet_can_xep = Me.grdViewKHMon.Rows(grdViewKHMon.CurrentRow.Index).Cells(11).Value
                            Dim ss_thu As Integer
                            ' Weekday with its default first day gives Sunday 1, Monday 2 through
                            ' Saturday 7.
                            ss_thu = Weekday(Tu_ngay)
                            'Tính toán số tuần theo số tiết
                            If chkChia_ke_hoach_cuon_chieu.Checked = True Then
                                ' These are shared fields, so the values set here stay in effect
                                ' after this handler.
                                Thu_ket_thuc = 4 ' là thứ 4 không chia cuôn
                                So_tiet_xep_tkb_mot_ngay = 4
                            End If
                            ' Periods that fit from the start day to the week's last teaching day.
                            ' With Thu_bat_dau 0, Thu_ket_thuc 4 and 4 periods a day, a Wednesday
                            ' start (ss_thu 4) gives 4 * (4 - 0 + 1 + 2 - 4) = 12.
                            Dim so_tiet_so_sanh_trong_1_tuan As Integer = So_tiet_xep_tkb_mot_ngay * (Thu_ket_thuc - Thu_bat_dau + 1 + 2 - ss_thu)
                            'Tính số tuần theo số tiết
                            Dim so_tuan_thu As Integer = 0
                            ' When the total exceeds the first week, so_tuan_thu is the first
                            ' week's day count; otherwise it is the total divided by periods per
                            ' day, rounded up. 10 periods from that Wednesday: 10 < 12, 10 Mod 4 =
                            ' 2, so Fix(2.5) + 1 = 3 days.
                            If so_tiet_so_sanh_trong_1_tuan < tong_so_tiet_can_xep Then
                                so_tuan_thu = Fix(so_tiet_so_sanh_trong_1_tuan / So_tiet_xep_tkb_mot_ngay)
                            Else
                                If tong_so_tiet_can_xep Mod So_tiet_xep_tkb_mot_ngay > 0 Then
                                    so_tuan_thu = Fix(tong_so_tiet_can_xep / So_tiet_xep_tkb_mot_ngay) + 1
                                Else
                                    so_tuan_thu = Fix(tong_so_tiet_can_xep / So_tiet_xep_tkb_mot_ngay)
                                End If
                            End If

                            '2->4 'tổng số tiết trong 1 tuần
                            'Tính số tuần
                            Dim so_tuan_2 As Integer = 0
                            ' Whole weeks of So_tiet_tuan_mac_dinh periods that follow the first
                            ' week; 0 when the total fits in the first week.
                            If tong_so_tiet_can_xep - so_tiet_so_sanh_trong_1_tuan > 0 Then
                                so_tuan_2 = Fix((tong_so_tiet_can_xep - so_tiet_so_sanh_trong_1_tuan) / So_tiet_tuan_mac_dinh)
                            End If
                            ' Periods left after the first week and the whole weeks; it is zero or
                            ' negative when the total fits in the first week, so so_tuan_con_lai
                            ' stays 0.
                            Dim tong_so_tiet_con_lai As Integer = tong_so_tiet_can_xep - (so_tiet_so_sanh_trong_1_tuan + so_tuan_2 * So_tiet_tuan_mac_dinh)
                            Dim so_tuan_con_lai As Integer = 0
                            If tong_so_tiet_con_lai > 0 Then
                                If tong_so_tiet_con_lai Mod So_tiet_xep_tkb_mot_ngay > 0 Then
                                    so_tuan_con_lai = Fix(tong_so_tiet_con_lai / So_tiet_xep_tkb_mot_ngay) + 1
                                Else
                                    so_tuan_con_lai = Fix(tong_so_tiet_con_lai / So_tiet_xep_tkb_mot_ngay)
                                End If
                            End If
                            'tính số tuần
                            Dim so_tuan As Integer = 0
                            If tong_so_tiet_can_xep > so_tiet_so_sanh_trong_1_tuan Then
                                ' With the settings above and 30 periods from a Monday: the first
                                ' week holds 20, so_tuan_thu is 5, so_tuan_2 is Fix(10 / 20) = 0,
                                ' the remaining 10 give so_tuan_con_lai 3, and so_tuan = 5 + 2 + 0
                                ' + 3 - 1 = 9 days added to the start: the 2 are the days from the
                                ' last teaching day to the next week's first, Saturday and Sunday.
                                so_tuan = (so_tuan_thu + (6 - Thu_ket_thuc + Thu_bat_dau) + so_tuan_2 * 7 + so_tuan_con_lai - 1)
                            Else
                                ' The 10-period Wednesday case gives 3 + 0 + 0 - 1 = 2, so the end
                                ' is that Friday.
                                so_tuan = so_tuan_thu + so_tuan_2 * 7 + so_tuan_con_lai - 1
                            End If
                            ' With whole weeks and no remainder, 2 days come off: 40 periods from
                            ' a Monday with 20 a week give 5 + 2 + 7 + 0 - 1 = 13, less 2 is 11,
                            ' the Friday of the second week.
                            If so_tuan_con_lai = 0 And so_tuan_2 > 0 Then
                                so_tuan = so_tuan - 2
                            End If
                            Den_ngay = Tu_ngay.AddDays(so_tuan)
                            ' Each entry in dvNghiToanTruong from the start to the current end
                            ' that is not a Saturday or Sunday pushes the end one day later.
                            ' Because the end grows inside the loop, a holiday just past the first
                            ' end is counted once the end reaches it. Dates go through
                            ' "dd/MM/yyyy" text so their time parts are dropped.
                            For i As Integer = 0 To dvNghiToanTruong.Count - 1
                                If (CDate(dvNghiToanTruong(i)("Ngay_nghi").ToString) >= CDate(Tu_ngay.ToString("dd/MM/yyyy")) And CDate(dvNghiToanTruong(i)("Ngay_nghi").ToString) <= CDate(Den_ngay.ToString("dd/MM/yyyy"))) Then
                                    If CDate(dvNghiToanTruong(i)("Ngay_nghi").ToString).DayOfWeek = DayOfWeek.Saturday Or CDate(dvNghiToanTruong(i)("Ngay_nghi").ToString).DayOfWeek = DayOfWeek.Sunday Then

                                    Else
                                        Den_ngay = Den_ngay.AddDays(1)
                                    End If
                                End If
                            Next

                            ' An end date after the week's last teaching day (Saturday or Sunday when
                            ' Thu_ket_thuc is 6, Sunday only when it is 7) moves forward by the days
                            ' from that day to the next week's first, 2 for Monday to Friday.
                            If Weekday(Den_ngay, FirstDayOfWeek.Monday) - 1 + Thu_bat_dau > Thu_ket_thuc Then
                                ' With Thu_bat_dau 0 and Thu_ket_thuc 4, a Saturday end gives 6 -
                                ' 1 + 0 = 5 > 4 and moves 2 days to Monday; a Sunday end gives 6
                                ' and moves to Tuesday.
                                Den_ngay = Den_ngay.AddDays(6 - Thu_ket_thuc + Thu_bat_dau)
                            End If
                            ' The start parsed from the typed text and the computed end are
                            ' written back into columns 21 and 22.
                            grdViewKHMon.Rows(grdViewKHMon.CurrentRow.Index).Cells(21).Value = Tu_ngay
                            grdViewKHMon.Rows(grdViewKHMon.CurrentRow.Index).Cells(22).Value = Den_ngay
                            ' dvKhTuan holds weeks with Tu_ngay and Den_ngay; the week containing
                            ' the start supplies Tuan_thu for column 19, and when none matches,
                            ' column 19 keeps its old value. The filter stays set on dvKhTuan
                            ' after this handler.
                            dvKhTuan.RowFilter = "Tu_ngay <='" & Tu_ngay.ToString("dd/MM/yyyy") & "' And Den_ngay >='" & Tu_ngay.ToString("dd/MM/yyyy") & "'"
                            If dvKhTuan.Count > 0 Then
                                Dim Tuan_thu As Integer
                                Tuan_thu = CInt(dvKhTuan(0).Item("Tuan_thu"))
                                grdViewKHMon.Rows(grdViewKHMon.CurrentRow.Index).Cells(19).Value = Tuan_thu
                            End If
                            ' Same lookup for the end date, giving the end week in column 20.
                            dvKhTuan.RowFilter = "Tu_ngay <='" & Den_ngay.ToString("dd/MM/yyyy") & "' And Den_ngay >='" & Den_ngay.ToString("dd/MM/yyyy") & "'"
                            If dvKhTuan.Count > 0 Then
                                Dim Tuan_thu As Integer
                                Tuan_thu = CInt(dvKhTuan(0).Item("Tuan_thu"))
                                grdViewKHMon.Rows(grdViewKHMon.CurrentRow.Index).Cells(20).Value = Tuan_thu
                            End If
                        End If
                    End If
                End If
            End If
            ' Editing the end date directly updates only the end week in column 20; it does not
            ' need a ticked row and changes neither the start date nor the start week.
            If e.ColumnIndex = 22 Then
                If Don_vi_su_dung = "GARLARIA" Then
                    If Tu_ngay_khong_sinh_tu_dong_theo_tuan = 1 Then 'không đặt tuần tự sinh
                        Dim Den_ngay As Date
                        Den_ngay = CDate(e.FormattedValue.ToString)
                        dvKhTuan.RowFilter = "Tu_ngay <='" & Den_ngay.ToString("dd/MM/yyyy") & "' And Den_ngay >='" & Den_ngay.ToString("dd/MM/yyyy") & "'"
                        If dvKhTuan.Count > 0 Then
                            Dim Tuan_thu As Integer
                            Tuan_thu = dvKhTuan(0).Item("Tuan_thu")
                            grdViewKHMon.Rows(grdViewKHMon.CurrentRow.Index).Cells(20).Value = Tuan_thu
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try

    End Sub
#End Region

End Class
