' Partial form code that manages the subject-plan screen's grids and its automatic assignment
' commands. It builds the columns for the topic-session and exam-room child grids, and reloads
' them whenever the current row of the plan grid grdViewKHMon moves to another plan, remembering
' the loaded plan in mID_kh_mon. The DataView behind grdViewKHMon is the shared source for every
' command. The room and lecturer commands sort that view in place and give each unassigned row the
' least-loaded room or lecturer. Those assignments are written only into the in-memory rows. The
' remaining commands copy a class plan through a dialog and print the plan grouped by department.
Imports GarviLin.BLL.Business
Imports GarviLin.BLL.Common
Imports GarviLin.Entity
Imports GarviLin.Machine
Imports GarviLin.UniLibrary
Partial Public Class frmKeHoachMonChiTietList
    Inherits System.Windows.Forms.Form

#Region "Kế hoạch chuyên đề mới"
    ''' <summary>
    ''' Replaces the columns of a topic-session grid. isReadOnly locks periods, shift, weekday,
    ''' dates and notes, but the topic name and lecturer columns stay editable either way.
    ''' </summary>
    Private Sub FormatGridview_KeHoach_ChuyenDe(ByVal grdView As DataGridView, Optional ByVal isReadOnly As Boolean = False)
        Dim dt_CaHoc, dt_Thu As DataTable
        dt_CaHoc = New DataTable()
        dt_Thu = New DataTable()
        Dim dmBLL As New DanhMuc_BLL()
        ' The shift combo takes its items from this catalogue table, so a row's Ca_hoc must match
        ' one of its Ca values to show a Ten_ca.
        dt_CaHoc = dmBLL.DanhMuc_CaHoc_Load()
        dt_Thu.Columns.Add("Loai_gio", GetType(Integer))
        dt_Thu.Columns.Add("Ten_loai_gio", GetType(String))
        Dim drow As DataRow = dt_Thu.NewRow()
        Dim drow1 As DataRow = dt_Thu.NewRow()
        Dim drow2 As DataRow = dt_Thu.NewRow()
        drow("Loai_gio") = 0
        drow("Ten_loai_gio") = "Chưa xác định"
        drow1("Loai_gio") = 1
        drow1("Ten_loai_gio") = "Lý thuyết"
        drow2("Loai_gio") = 2
        drow2("Ten_loai_gio") = "Thực hành"
        dt_Thu.Rows.Add(drow1)
        dt_Thu.Rows.Add(drow2)

        dt_Thu.Rows.Add(drow)

        ' Seven weekday items whose value and display text are the same column, so the stored
        ' Thu_hoc is the label itself, for example "Thứ 2".
        Dim dt_thu_hoc As New DataTable()
        dt_thu_hoc.Columns.Add("Thu_hoc")
        Dim drow_thu2 As DataRow = dt_thu_hoc.NewRow()
        drow_thu2("Thu_hoc") = "Thứ 2"
        dt_thu_hoc.Rows.Add(drow_thu2)
        drow_thu2 = dt_thu_hoc.NewRow()
        drow_thu2("Thu_hoc") = "Thứ 3"
        dt_thu_hoc.Rows.Add(drow_thu2)
        drow_thu2 = dt_thu_hoc.NewRow()
        drow_thu2("Thu_hoc") = "Thứ 4"
        dt_thu_hoc.Rows.Add(drow_thu2)
        drow_thu2 = dt_thu_hoc.NewRow()
        drow_thu2("Thu_hoc") = "Thứ 5"
        dt_thu_hoc.Rows.Add(drow_thu2)
        drow_thu2 = dt_thu_hoc.NewRow()
        drow_thu2("Thu_hoc") = "Thứ 6"
        dt_thu_hoc.Rows.Add(drow_thu2)
        drow_thu2 = dt_thu_hoc.NewRow()
        drow_thu2("Thu_hoc") = "Thứ 7"
        dt_thu_hoc.Rows.Add(drow_thu2)
        drow_thu2 = dt_thu_hoc.NewRow()
        drow_thu2("Thu_hoc") = "Chủ nhật"
        dt_thu_hoc.Rows.Add(drow_thu2)

        ' The grid as a whole is made editable; each column's own ReadOnly setting below decides
        ' what the user can change.
        grdView.ReadOnly = False
        grdView.AllowUserToAddRows = True
        grdView.AllowUserToDeleteRows = True

        ' Cột chọn
        Dim colChonChuyenDe As New DataGridViewCheckBoxColumn
        With colChonChuyenDe
            .HeaderText = "Chọn"
            .DataPropertyName = "Chon"
            .Visible = True
            .ReadOnly = False
            .TrueValue = 1
            .FalseValue = 0
            .Width = 50
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
            .Frozen = True
        End With

        Dim colTen_chuyen_de As New DataGridViewTextBoxColumn
        With colTen_chuyen_de
            .HeaderText = "Tên chuyên đề"
            .DataPropertyName = "Ten_chuyen_de"
            .Visible = True
            .ReadOnly = False
            .Width = 120
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
            ' Name and period count are the first two columns added, so these are the ones pinned
            ' on the left when the grid scrolls sideways.
            .Frozen = True
        End With

        Dim colSo_tiet_chuyen_de As New DataGridViewTextBoxColumn
        With colSo_tiet_chuyen_de
            .HeaderText = "Số tiết"
            .DataPropertyName = "So_tiet"
            .Visible = True
            .ReadOnly = isReadOnly
            .Width = 50
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
            .Frozen = True
        End With

        Dim colCaHoc_cd As New DataGridViewComboBoxColumn
        With colCaHoc_cd
            .Name = "Ca_hoc"
            .DataPropertyName = "Ca_hoc"
            .HeaderText = "Ca học"
            .Width = 100
            .ReadOnly = isReadOnly
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
            ' A DBNull Ca_hoc shows as an empty cell instead of an unmatched value.
            .DefaultCellStyle.NullValue = ""
            .MaxDropDownItems = 5
            .FlatStyle = FlatStyle.Flat
            .DropDownWidth = 100
            .DataSource = dt_CaHoc
            .ValueMember = "Ca"
            .DisplayMember = "Ten_ca"
        End With

        Dim colThuhoc_cd As New DataGridViewComboBoxColumn
        With colThuhoc_cd
            .Name = "Thu_hoc"
            .DataPropertyName = "Thu_hoc"
            .HeaderText = "Thứ"
            .Width = 100
            .ReadOnly = isReadOnly
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
            .DefaultCellStyle.NullValue = ""
            .MaxDropDownItems = 5
            .FlatStyle = FlatStyle.Flat
            .DropDownWidth = 100
            .DataSource = dt_thu_hoc
            .ValueMember = "Thu_hoc"
            .DisplayMember = "Thu_hoc"
        End With

        Dim colTu_ngay_cd As New DataGridViewTextBoxColumn
        With colTu_ngay_cd
            .HeaderText = "Từ ngày"
            .DataPropertyName = "Tu_ngay"
            .Visible = True
            .ReadOnly = isReadOnly
            .Width = 80
            ' The dd/MM/yyyy format only affects values bound as dates; text values are shown as
            ' they are.
            .DefaultCellStyle.Format = "dd/MM/yyyy"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With

        Dim colDen_ngay_cd As New DataGridViewTextBoxColumn
        With colDen_ngay_cd
            .HeaderText = "Đến ngày"
            .DataPropertyName = "Den_ngay"
            .Visible = True
            .ReadOnly = isReadOnly
            .Width = 80
            .DefaultCellStyle.Format = "dd/MM/yyyy"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With

        ' Bound straight to the form's dtGiaoVien, not a copy. An ID_cb that is missing from that
        ' table makes the grid raise DataError for the cell.
        Dim colID_GV_cd As New DataGridViewComboBoxColumn
        With colID_GV_cd
            .Name = "ID_cb"
            .DataPropertyName = "ID_cb"
            .HeaderText = "Giáo viên"
            .ReadOnly = False
            .Width = 150
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
            .DefaultCellStyle.NullValue = ""
            .MaxDropDownItems = 20
            .FlatStyle = FlatStyle.Flat
            .DropDownWidth = 200
            .DataSource = dtGiaoVien
            .ValueMember = "ID_cb"
            .DisplayMember = "Ho_ten"
        End With

        Dim colGhi_chu_cd As New DataGridViewTextBoxColumn
        With colGhi_chu_cd
            .Name = "Ghi_chu_chuyen_de"
            .DataPropertyName = "Ghi_chu_chuyen_de"
            .HeaderText = "Ghi chú"
            .Visible = True
            .ReadOnly = isReadOnly
            .Width = 150
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With
        ' Clearing first lets the method be called again on the same grid without appending
        ' duplicate columns.
        grdView.Columns.Clear()
        With grdView.Columns
            .Add(colTen_chuyen_de)
            .Add(colSo_tiet_chuyen_de)

            .Add(colCaHoc_cd)
            .Add(colThuhoc_cd)
            .Add(colTu_ngay_cd)
            .Add(colDen_ngay_cd)
            .Add(colID_GV_cd)
            .Add(colGhi_chu_cd)
        End With
    End Sub
#End Region
#Region "Thi học phòng "
    ''' <summary>
    ''' Sets up the exam-room grid with two columns: the room picker, which is always editable, and
    ''' a note that follows isReadOnly.
    ''' </summary>
    Private Sub FormatGridview_KeHoach_Thi_Phong(ByVal grdView As DataGridView, Optional ByVal isReadOnly As Boolean = False)

        grdView.ReadOnly = False
        grdView.AllowUserToAddRows = True
        grdView.AllowUserToDeleteRows = True
        Dim colPhongHoc As New DataGridViewComboBoxColumn
        With colPhongHoc
            .Name = "ID_phong"
            .DataPropertyName = "ID_phong"
            .HeaderText = "Phòng thi"
            .ReadOnly = False
            .Width = 100
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
            .DefaultCellStyle.NullValue = ""
            .MaxDropDownItems = 20
            .FlatStyle = FlatStyle.Flat
            .DropDownWidth = 100
            ' The combo gets its own copy of dtPhongHoc, so its item list is separate from any
            ' other control bound to that table.
            .DataSource = dtPhongHoc.Copy()
            .ValueMember = "ID_phong"
            .DisplayMember = "Ten_phong"
        End With
        Dim colGhi_chu_phong As New DataGridViewTextBoxColumn
        With colGhi_chu_phong
            .Name = "Ghi_chu"
            .DataPropertyName = "Ghi_chu"
            .HeaderText = "Ghi chú"
            .Visible = True
            .ReadOnly = isReadOnly
            .Width = 100
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With

        grdView.Columns.Clear()
        With grdView.Columns
            .Add(colPhongHoc)
            .Add(colGhi_chu_phong)
        End With
    End Sub
#End Region
    Private Sub grdViewKHMon_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdViewKHMon.CurrentCellChanged
        Try
            ' The chosen plan row's topic sessions and exam rooms, for the two save commands. A
            ' current row the view no longer holds (a row above it just deleted) is left alone.
            If grdViewKHMon.CurrentRow Is Nothing OrElse clsKHMon Is Nothing OrElse grdViewKHMon.CurrentRow.Index >= CType(grdViewKHMon.DataSource, DataView).Count Then Exit Sub
            ' The grid row index is used as an index into its DataView, which holds because the
            ' grid is bound to that same view and shows it in view order.
            Dim id As Integer = CInt(CType(grdViewKHMon.DataSource, DataView)(grdViewKHMon.CurrentRow.Index)("ID_kh_mon"))
            ' Moving between cells of the same plan row does not reload the children; a reload
            ' would swap in freshly loaded tables and drop unsaved edits in the two child grids.
            If id = mID_kh_mon AndAlso grdViewKHMonChuyenDe.DataSource IsNot Nothing Then Exit Sub
            mID_kh_mon = id
            grdViewKHMonChuyenDe.DataSource = clsKHMon.LoadKeHoachMon_ChuyenDe(id).DefaultView
            grdViewKHThiPhong.DataSource = clsKHMon.LoadKeHoachMon_Thi_Phong(id).DefaultView
            ' Adding rows is re-enabled and both child grids are brought above any controls they
            ' overlap, so the freshly bound data is visible.
            grdViewKHMonChuyenDe.AllowUserToAddRows = True
            grdViewKHThiPhong.AllowUserToAddRows = True
            grdViewKHMonChuyenDe.Visible = True
            grdViewKHThiPhong.Visible = True
            grdViewKHMonChuyenDe.BringToFront()
            grdViewKHThiPhong.BringToFront()
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    ''' <summary>
    ''' Because this handler exists, the grid does not show its default error dialog when a cell
    ''' value cannot be displayed or committed.
    ''' </summary>
    Private Sub grdViewKHMon_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles grdViewKHMon.DataError

    End Sub
    Private Sub cmdXepKeHoachPhongHoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdXepKeHoachPhongHoc.Click
        Try
            ' xét trường hợp ID_phong=0 và loại giờ=1
            Dim bll_PH As New PhongHoc_BLL()
            Dim dv_Lop As DataView = CType(grdViewKHMon.DataSource, DataView)
            ' The BLL receives a copy of the underlying table taken before any room is set, so its
            ' load figures do not include assignments made in this run.
            Dim dt_Lop As DataTable = CType(grdViewKHMon.DataSource.Table.copy, DataTable)

            ' Sorting the grid's own view groups rows by class, subject and hour type, and also
            ' reorders the plan grid on screen.
            dv_Lop.Sort = "Ten_lop,Ten_mon, Loai_gio, Top_thu, giai_doan"
            Dim dv_Phong As DataView = bll_PH.DanhSachPhanPhongHocLyThuyet_GanKeHoach(dt_Lop).DefaultView
            Dim i As Integer
            ' From the end, so a row that leaves the view once given a room (filter ID_phong = 0) skips none.
            For i = dv_Lop.Count - 1 To 0 Step -1
                ' Only theory rows (Loai_gio = 1) that have no room yet (ID_phong of 0 or less)
                ' are given one.
                If CType(dv_Lop.Item(i).Item("ID_phong") <= 0 And dv_Lop.Item(i).Item("Loai_gio") = 1, Boolean) Then
                    If Not dv_Phong Is Nothing AndAlso dv_Phong.Count > 0 Then
                        ' The sort is redone on every pass because the counts updated below change
                        ' which room is least loaded, so item 0 is always the current minimum.
                        dv_Phong.Sort = "So_tiet_da_gan"
                        Dim k As Integer = 0
                        dv_Lop.Item(i)("ID_phong") = dv_Phong.Item(k).Item("ID_phong")
                        ' So_mon_da_gan counts the subjects a room has been given; a blank count
                        ' starts at 1.
                        If dv_Phong.Item(0).Item("So_mon_da_gan").ToString <> "" Then
                            dv_Phong.Item(0).Item("So_mon_da_gan") = IIf(dv_Phong.Item(0).Item("So_mon_da_gan").ToString = "", 0, dv_Phong.Item(0).Item("So_mon_da_gan")) + 1
                        Else
                            dv_Phong.Item(0).Item("So_mon_da_gan") = 1
                        End If
                        ' Adds the row's So_tiet_ctdt, with blank counting as 0. For example,
                        ' rooms at 10 and 4 periods with a 3-period row: the 4 becomes 7, and the
                        ' next row still goes to that room because 7 < 10.
                        If dv_Phong.Item(0).Item("So_tiet_da_gan").ToString <> "" Then
                            dv_Phong.Item(0).Item("So_tiet_da_gan") += IIf(dv_Lop.Item(i).Item("So_tiet_ctdt").ToString = "", 0, dv_Lop.Item(i).Item("So_tiet_ctdt"))
                        Else
                            dv_Phong.Item(0).Item("So_tiet_da_gan") = IIf(dv_Lop.Item(i).Item("So_tiet_ctdt").ToString = "", 0, dv_Lop.Item(i).Item("So_tiet_ctdt"))

                        End If

                    End If

                End If

            Next
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try

    End Sub
    Private Sub cmdXepKeHoachGiaoVien_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdXepKeHoachGiaoVien.Click
        Try
            Dim mGiangVienBLL As New GiangVien_BLL()
            Dim dv_mon As DataView = CType(grdViewKHMon.DataSource, DataView)
            Dim dt_mon As DataTable = CType(grdViewKHMon.DataSource.Table.copy, DataTable)
            Dim dv_GV As DataView = Nothing
            ' Sorting by ID_mon puts rows of the same subject next to each other, so each
            ' subject's lecturer list is fetched once per run of rows.
            dv_mon.Sort = "ID_mon"
            Dim mCurrent As Integer = 0
            Dim mChonMon As Integer = -1
            Dim k As Integer
            For k = 0 To dv_mon.Count - 1
                ' Only checked rows whose ID_cb is 0 (no lecturer yet) are assigned.
                If dv_mon.Item(k).Item("Chon") And dv_mon.Item(k).Item("ID_cb") = 0 Then
                    ' A new subject fetches a fresh list built from the dt_mon snapshot, so load
                    ' counts added to lecturers under the previous subject are not carried over.
                    If dv_mon.Item(k).Item("ID_mon") <> mCurrent Then
                        dv_GV = mGiangVienBLL.DanhSachGiangVien_DayMon(dv_mon.Item(k).Item("ID_mon"), dt_mon).DefaultView
                    End If
                    If Not dv_GV Is Nothing AndAlso dv_GV.Count > 0 Then
                        ' Tìm ID_cb giáo viên có số tiết gán thấp nhất
                        Dim idx_GV As Integer = 0
                        idx_GV = Tim_idx_Giao_vien_so_tiet_da_gan_min(dv_GV)
                        dv_mon.Item(k)("ID_cb") = dv_GV.Item(idx_GV).Item("ID_cb")
                        dv_GV.Item(idx_GV).Item("So_mon_da_gan") += 1
                        ' The added load is So_tiet_tuan × its weeks (Tu_tuan..Den_tuan). For example, 3
                        ' periods a week from week 1 to week 11 adds 3 × 11 = 33 to the lecturer's
                        ' So_tiet_da_gan.
                        dv_GV.Item(idx_GV).Item("So_tiet_da_gan") += dv_mon.Item(k)("So_tiet_tuan") * (dv_mon.Item(k)("Den_tuan") - dv_mon.Item(k)("Tu_tuan") + 1)
                    End If
                    ' mCurrent moves only on rows that qualified, so the list stays loaded across
                    ' skipped rows of the same subject.
                    mCurrent = dv_mon.Item(k).Item("ID_mon")

                End If

            Next
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub
    ''' <summary>
    ''' Scans the view in its current order and returns the index of the lowest So_tiet_da_gan,
    ''' treating a blank value as 0; an empty view returns 0.
    ''' </summary>
    Private Function Tim_idx_Giao_vien_so_tiet_da_gan_min(ByVal dvGV As DataView) As Integer
        Dim mmin As Double = 0
        Dim midx_min As Integer = 0
        Dim k As Integer
        For k = 0 To dvGV.Count - 1
            If k = 0 Then
                mmin = IIf(dvGV.Item(k)("So_tiet_da_gan").ToString = "", 0, dvGV.Item(k)("So_tiet_da_gan"))
            End If
            ' Using <= means ties go to the last matching row. For example, loads 5, 3, 3 give
            ' index 2.
            If IIf(dvGV.Item(k)("So_tiet_da_gan").ToString = "", 0, dvGV.Item(k)("So_tiet_da_gan")) <= mmin Then
                midx_min = k
                mmin = IIf(dvGV.Item(k)("So_tiet_da_gan").ToString = "", 0, dvGV.Item(k)("So_tiet_da_gan"))
            End If
        Next
        Return midx_min
    End Function
    Private Function Tim_idx_Phong_hoc_So_tiet_da_gan_min(ByVal dvPhong As DataView, ByVal Loai_gio As Integer) As Integer
        Dim mmin As Double = 0
        Dim midx_min As Integer = 0
        Dim k As Integer
        ' This sets the caller's view sort order as a side effect, ascending by So_tiet_da_gan.
        dvPhong.Sort = "So_tiet_da_gan"
        For k = 0 To dvPhong.Count - 1
            If Loai_gio = 1 Then
                mmin = IIf(dvPhong.Item(k)("So_tiet_da_gan").ToString = "", 0, dvPhong.Item(k)("So_tiet_da_gan"))
                If IIf(dvPhong.Item(k)("So_tiet_da_gan").ToString = "", 0, dvPhong.Item(k)("So_tiet_da_gan")) < mmin Then
                    midx_min = k
                    mmin = IIf(dvPhong.Item(k)("So_tiet_da_gan").ToString = "", 0, dvPhong.Item(k)("So_tiet_da_gan"))
                End If
            End If

        Next
        Return midx_min
    End Function
    Private Sub cmdCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSaoChepKeHoach.Click
        Try
            ' A specialization must be chosen in the selector before copying.
            If HeKhoaKhoaLop1.ID_chuyen_nganh <= 0 Then
                Thongbao("Bạn phải chọn đến lớp cần sao chép!", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                Exit Sub
            End If

            If Thongbao("Bạn có chắc chắn muốn sao chép kế hoạch lớp hay không?", MsgBoxStyle.Critical + MsgBoxStyle.YesNo, "Thông báo", ContentAlignment.MiddleCenter) = MsgBoxResult.Yes Then

                Dim dv As DataView = CType(grdViewKHMon.DataSource, DataView)
                If dv.Count <= 0 Then Exit Sub

                Dim id_he As Integer = HeKhoaKhoaLop1.ID_he
                Dim id_khoa_hoc As Integer = HeKhoaKhoaLop1.Khoa_hoc
                Dim id_chuyen_nganh As Integer = HeKhoaKhoaLop1.ID_chuyen_nganh
                ' The source class is the current plan row, read by grid index from the view; a
                ' missing current row ends up in the Catch message.
                Dim id_lop As Integer = CType(dv.Item(grdViewKHMon.CurrentRow.Index)("ID_lop"), Integer)
                Dim frm As New frmKeHoachMonChiTietCopy
                ' The dialog receives the selector's system, course and specialization plus the
                ' current class, and reports back through Copy, ID_lop1 and its grid dg.
                frm.ShowDialog(id_he, id_khoa_hoc, id_chuyen_nganh, id_lop)
                ' Từ form mới -> form cũ
                If frm.Copy Then
                    Dim ID_lop_new As Integer = frm.ID_lop1
                    Dim dv_new As DataView = CType(frm.dg.DataSource, DataView)

                    Dim i As Integer
                    ' SaoChepKeHoach runs once for each checked class in the dialog's grid, with
                    ' the dialog's ID_lop1 as the first argument.
                    For i = 0 To dv_new.Count - 1
                        If dv_new(i)("Chon") = True Then
                            SaoChepKeHoach(ID_lop_new, dv_new(i)("ID_lop"))
                        End If
                    Next
                    ' The completion message and the reload of the whole-school plan for the
                    ' current term run even when no class was checked.
                    Thongbao("Đã sao chép xong kế hoạch giữa 2 lớp", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                    LoadKeHoachMonToanTruong(mHoc_ky, mNam_hoc)
                End If
            End If
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub cmdPrintTheoBoMon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPrintTheoBoMon.Click
        Try
            Dim dv As DataView = CType(grdViewKHMon.DataSource, DataView)
            ' Sorting the shared view by Bo_mon groups the report by department and also reorders
            ' the plan grid on screen.
            dv.Sort = "Bo_mon"
            Dim mTen_khoa_hoc As String = "KẾ HOẠCH CHI TIẾT MÔN THEO BỘ MÔN"
            ' For mHoc_ky = 1 the subtitle reads "HỌC KỲ 1 - NĂM HỌC " followed by mNam_hoc.
            Dim mHoc_ky_nam_hoc As String = "HỌC KỲ " & mHoc_ky & " - NĂM HỌC " & mNam_hoc
            Dim frm As New frmReportView()
            frm.ShowDialog("KeHoachChiTietMon_Mon", dv, mTen_khoa_hoc, mHoc_ky_nam_hoc, "", "", Nothing, "", Nothing, "", Nothing, Nothing)
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub
End Class
