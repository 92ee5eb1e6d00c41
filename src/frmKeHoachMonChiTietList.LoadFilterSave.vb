' Loads the whole-school subject plan for a term into grdViewKHMon, adjusts each row's period
' counts for weeks already taken by other class-plan entries, and then narrows the grid with a
' filter built from the form's controls. The grid's DataSource is a DataView that all other
' methods read back: the filter casts it, the create, add and combined-class routines pass its
' rows or table to the business layer, and the save routine sends it whole. State shared across
' calls includes mID_kh, strMamonnghi, dvNghiToanTruong and the loader flag, which must be True
' before any filtering happens. The create, add and combine methods reload through
' LoadKeHoachMonToanTruong afterwards, so the grid and the recomputed counts reflect what was
' written.
Imports GarviLin
Imports GarviLin.BLL
Imports GarviLin.BLL.Business
Imports GarviLin.DAL
Imports GarviLin.Entity.Entity

Partial Public Class frmKeHoachMonChiTietList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each plan row's week range Tu_tuan..Den_tuan is matched against the class plan table for the
    ''' same ID_lop, and every matching week moves So_tiet_tuan periods from So_tiet_kh into
    ''' So_tiet_chua_xep. Any exception is shown as a message and the grid keeps its previous
    ''' source.
    ''' </summary>
    Private Sub LoadKeHoachMonToanTruong(ByVal Hoc_ky As Integer, ByVal Nam_hoc As String)
        Try
            Dim i As Integer
            clsKHMon = New KeHoachMon_BLL
            Dim dt As DataTable
            ' The user's department and faculty IDs are passed so the business layer can limit
            ' which plan rows come back.
            dt = clsKHMon.LoadKeHoachMonToanTruong(Hoc_ky, Nam_hoc, gobjUser.ID_Bomon, gobjUser.ID_khoa)
            '----------------------------------
            Dim clsKHLop As New KeHoachLop_BLL
            Dim dtKeHoach As DataTable = clsKHLop.Load_KeHoachLop_List(mID_kh)
            ' This single view is re-filtered once per plan row inside the loop below; only its
            ' Count is used.
            Dim dv As DataView = dtKeHoach.DefaultView
            Dim clsKHKyHieu As New KeHoachKyHieu_BLL
            ' The symbols loaded here are excluded from the counted weeks, so rows carrying them
            ' do not reduce the planned periods.
            Dim dtLoaiTiet As DataTable = clsKHKyHieu.Load_KeHoachKyHieu_HocVanHoa_List(True)
            ' Kept in a field; it is only consulted for one particular Don_vi_su_dung value
            ' further down.
            dvNghiToanTruong = clsKHLop.Load_SkKhacTruongHocKy_List(mID_kh).DefaultView
            'Đưa danh sách loại tiết nghỉ vào chuỗi
            strMamonnghi = ""

            If dtLoaiTiet.Rows.Count > 0 Then
                ' Builds a quoted, comma-separated list for the IN clause, e.g. two symbols X and
                ' Y give 'X','Y'.
                For i = 0 To dtLoaiTiet.Rows.Count - 1
                    If strMamonnghi = "" Then
                        strMamonnghi = strMamonnghi & "'" & dtLoaiTiet.Rows(i)("Ky_hieu").ToString & "'"
                    Else
                        strMamonnghi = strMamonnghi & "," & "'" & dtLoaiTiet.Rows(i)("Ky_hieu").ToString & "'"
                    End If
                Next
            End If
            For j As Integer = 0 To dt.Rows.Count - 1
                ' With no symbols the Not In clause is left out entirely, because an empty list
                ' cannot be written inside IN ( ).
                If strMamonnghi <> "" Then
                    dv.RowFilter = "ID_lop = " & dt.Rows(j)("ID_lop").ToString & " And Ky_hieu Not in (" & strMamonnghi & ") And Tuan_thu" & " >= " & dt.Rows(j)("Tu_tuan").ToString & " And Tuan_thu <= " & dt.Rows(j)("Den_tuan").ToString
                Else
                    dv.RowFilter = "ID_lop = " & dt.Rows(j)("ID_lop").ToString & " And Tuan_thu >= " & dt.Rows(j)("Tu_tuan").ToString & " And Tuan_thu <= " & dt.Rows(j)("Den_tuan").ToString
                End If
                Dim iTietNghiTuan As Integer = 0
                Dim iTietNghiChuNhat As Integer = 0
                ' Only for this Don_vi_su_dung value, each whole-school entry whose Tuan_thu lies
                ' inside the row's week range adds 4 periods; three such weeks give iTietNghiTuan
                ' = 12.
                If Don_vi_su_dung = "CDKTVDHT" Then
                    dvNghiToanTruong.RowFilter = " 1 = 1 And Tuan_thu >= " & dt.Rows(j)("Tu_tuan").ToString & " And Tuan_thu <= " & dt.Rows(j)("Den_tuan").ToString
                    If dvNghiToanTruong.Count > 0 Then
                        iTietNghiTuan = iTietNghiTuan + (dvNghiToanTruong.Count * 4)
                    End If
                End If

                'Cap nhat so tiet thay vi so tiet qui chuan
                dt.Rows(j)("So_tiet_chua_xep") = dt.Rows(j)("So_tiet_ctdt") - (dt.Rows(j)("So_tuan") * dt.Rows(j)("So_tiet_tuan")) + (dv.Count * dt.Rows(j)("So_tiet_tuan")) + iTietNghiTuan
                ' The same amount, dv.Count * So_tiet_tuan + iTietNghiTuan, is subtracted here
                ' that was added to So_tiet_chua_xep above; with the example numbers So_tiet_kh
                ' drops by 8.
                dt.Rows(j)("So_tiet_kh") = dt.Rows(j)("So_tiet_kh") - (dv.Count * dt.Rows(j)("So_tiet_tuan")) - iTietNghiTuan
            Next

            ' The grid must be bound to a DataView, because FillterKeHoachMonToan and the other
            ' methods cast DataSource back to that type.
            Dim dv1 As DataView = dt.DefaultView
            dv1.Sort = "Ten_lop, STT_mon, Ten_mon, Loai_gio,Top_thu, giai_doan"
            grdViewKHMon.DataSource = dv1
            ' Reapplies the current filter controls to the freshly bound view and refreshes the
            ' totals labels.
            FillterKeHoachMonToan()
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing until loader is True. The filter starts as "1=1" so every condition can be
    ''' appended with a leading AND, then it is set as the RowFilter of the grid's view, the view is
    ''' re-sorted, and three columns are summed over the visible rows into the totals labels.
    ''' </summary>
    Private Sub FillterKeHoachMonToan()
        If loader = True Then
            Dim strKey As String = "1=1"
            'Loc theo he
            If HeKhoaKhoaLop1.ID_he > 0 Then
                strKey = strKey & " AND ID_he=" & HeKhoaKhoaLop1.ID_he.ToString
            End If
            'Loc theo khoa
            If HeKhoaKhoaLop1.ID_khoa > 0 Then
                strKey = strKey & " AND ID_khoa=" & HeKhoaKhoaLop1.ID_khoa.ToString
            End If
            'Loc theo khoa hoc
            If HeKhoaKhoaLop1.Khoa_hoc > 0 Then
                strKey = strKey & " AND Khoa_hoc=" & HeKhoaKhoaLop1.Khoa_hoc.ToString
            End If
            'Loc theo chuyen nganh
            If HeKhoaKhoaLop1.ID_chuyen_nganh > 0 Then
                strKey = strKey & " AND ID_chuyen_nganh=" & HeKhoaKhoaLop1.ID_chuyen_nganh.ToString
            End If

            'Loc theo lop
            If HeKhoaKhoaLop1.cmbID_lop.Text <> "" Then
                ' The IN clause is added only when the class combobox shows text and ID_lop_list
                ' passes IsNumeric.
                If IsNumeric(HeKhoaKhoaLop1.ID_lop_list) = True Then
                    strKey = strKey & " AND ID_lop IN(" & HeKhoaKhoaLop1.ID_lop_list.ToString & ")"
                End If
            End If
            'Loc theo ca hoc
            If cmbCa_hoc.SelectedIndex >= 1 And cmbCa_hoc.SelectedIndex <= 3 Then
                strKey = strKey & " AND Ca_hoc=" & (cmbCa_hoc.SelectedIndex - 1).ToString
            End If
            If cmbCa_hoc.SelectedIndex = 4 Then
                strKey = strKey & " AND Ca_hoc= -1"
            End If
            'Loc theo loai gio
            If cmbLoai_gio.SelectedIndex >= 1 Then
                ' Index 0 means all; any other index maps to Loai_gio = index - 1, so index 3
                ' filters Loai_gio=2.
                strKey = strKey & " AND Loai_gio=" & (cmbLoai_gio.SelectedIndex - 1).ToString
            End If
            'Loc theo bo mon
            If cmbID_bm.SelectedIndex >= 0 Then
                ' Plan rows are narrowed by department only for this Don_vi_su_dung value,
                ' preferring the user's own department over the selection and always keeping rows
                ' with ID_bm 0. The teacher list below is narrowed for every unit.
                If Don_vi_su_dung = "DHDAINAM" Then
                    If gobjUser.ID_Bomon > 0 Then
                        strKey = strKey & " AND (ID_bm=" & gobjUser.ID_Bomon.ToString & "OR ID_bm = 0)"
                    Else
                        strKey = strKey & " AND (ID_bm=" & cmbID_bm.SelectedValue.ToString & "OR ID_bm = 0)"
                    End If
                End If
                dtGiaoVien.DefaultView.RowFilter = "(ID_bm = " & cmbID_bm.SelectedValue.ToString & " OR ID_bm = 0)"
            Else
                dtGiaoVien.DefaultView.RowFilter = "1 = 1"
            End If

            'Loc theo ma mon
            If txtKy_hieu.Text <> "" Then
                ' Single quotes are doubled so the user's text stays inside the LIKE literal, and
                ' % on both sides makes it a contains match.
                strKey = strKey & " And Ky_hieu Like '%" & txtKy_hieu.Text.Trim.Replace("'", "''") & "%'"
            End If
            'Loc theo hoc phan
            If txtHoc_phan.Text <> "" Then
                strKey = strKey & " AND Ten_mon Like '%" & txtHoc_phan.Text.Trim.Replace("'", "''") & "%'"
            End If
            'Loc theo phong hoc
            If txtPhong_hoc.Text <> "" Then
                strKey = strKey & " AND Ten_phong Like '%" & txtPhong_hoc.Text.Trim.Replace("'", "''") & "%'"
            End If
            'Loc theo giao vien
            If txtGiao_vien.Text <> "" Then
                ' One search box matches either the teacher's name or staff code; unlike the other
                ' text boxes this text is not trimmed.
                strKey = strKey & " AND (Ho_ten Like '%" & txtGiao_vien.Text.Replace("'", "''") & "%' OR Ma_cb Like '%" & txtGiao_vien.Text.Replace("'", "''") & "%')"
            End If
            'Loc nhung lop chua hoan thanh
            If chkLoc_chua_hoan_thanh.Checked = True Then
                ' Keeps only rows whose planned periods still exceed the periods placed on the
                ' timetable.
                strKey = strKey & " And So_tiet_kh > So_tiet_tkb"
            End If
            If chkKiemTraLichThi.Checked = True Then
                ' Keeps rows that have no exam week yet, whether the column is null or 0.
                strKey = strKey & " And (Tuan_thi Is Null Or Tuan_thi = 0)"
            End If
            'Loc theo chua phan phong
            If chkChua_phan_phong.Checked = True Then
                strKey = strKey & " And ID_phong = 0"
            End If
            'Loc theo giai doan, tu tuan, den tuan
            If txtGiai_doan.Text <> "" Then
                ' The IsNumeric checks keep non-numeric text out of the expression, where it would
                ' make RowFilter throw.
                If IsNumeric(txtGiai_doan.Text) = True Then
                    strKey = strKey & " AND Giai_doan=" & txtGiai_doan.Text
                End If
            End If
            If txtTu_tuan.Text <> "" Then
                If IsNumeric(txtTu_tuan.Text) = True Then
                    ' Selects plans whose week range covers the given week: entering 5 keeps rows
                    ' with Tu_tuan <= 5 and Den_tuan >= 5.
                    strKey = strKey & " AND Tu_tuan<=" & txtTu_tuan.Text & " AND Den_tuan >=" & txtTu_tuan.Text
                End If
            End If
            If txtDen_tuan.Text <> "" Then
                If IsNumeric(txtDen_tuan.Text) = True Then
                    strKey = strKey & " AND Den_tuan>=" & txtDen_tuan.Text
                End If
            End If
            'Loc theo ten lop
            If txtTen_lop.Text.Trim <> "" Then
                ' Matches the text in either the class name or the combined-class name.
                strKey = strKey & " AND( Ten_lop like '%" & txtTen_lop.Text.Replace("'", "''") & "%'  OR Ten_lop_gep like '%" & txtTen_lop.Text.Replace("'", "''") & "%')"
            End If


            Dim dv As DataView = Nothing
            ' DataSource is Nothing until the first load has bound a view.
            If Me.grdViewKHMon.DataSource IsNot Nothing Then
                dv = CType(Me.grdViewKHMon.DataSource, DataView)
            End If
            If Not dv Is Nothing Then
                dv.RowFilter = strKey
                ' This sort drops STT_mon, so the ordering set at load time is replaced once a
                ' filter is applied.
                dv.Sort = "Ten_lop,Ten_mon, Loai_gio, Top_thu, giai_doan"
            End If
            'Tinh tong cac tiet
            Dim i As Integer
            Dim iSo_tiet_tuan As Integer = 0
            Dim iTong_so_tiet As Integer = 0
            Dim iSo_tiet_kh As Integer = 0
            ' Sums cover only rows passing the filter. Note the mapping: the Tong_so_tiet total
            ' goes to lblTong_so_tiet_ctdt and the So_tiet_ctdt total goes to lblTong_so_tiet_kh.
            For i = 0 To dv.Count - 1
                iSo_tiet_tuan += dv.Item(i)("So_tiet_tuan")
                iTong_so_tiet += dv.Item(i)("Tong_so_tiet")
                iSo_tiet_kh += dv.Item(i)("So_tiet_ctdt")
            Next
            Me.lblTong_so_tiet_ctdt.Text = iTong_so_tiet.ToString
            Me.lblTong_so_tiet_kh.Text = iSo_tiet_kh.ToString
            Me.lblTong_so_tiet_tuan.Text = iSo_tiet_tuan.ToString
        End If
    End Sub

    ''' <summary>
    ''' Builds a filter from the same controls but applies it to a view the caller passes in and
    ''' computes no totals. Its rules differ from FillterKeHoachMonToan: the department filter is an
    ''' exact ID_bm match for every unit, the class list needs no combobox text, and the unfinished
    ''' check compares So_tiet_ctdt with So_tiet_tkb. It also has no room filter, and the class-name
    ''' search covers only Ten_lop.
    ''' </summary>
    Private Sub FillterKeHoachMonToan_In_TKB(ByVal dv As DataView)
        If loader = True Then
            Dim strKey As String = "1=1"
            'Loc theo he
            If HeKhoaKhoaLop1.ID_he > 0 Then
                strKey = strKey & " And ID_he=" & HeKhoaKhoaLop1.ID_he.ToString
            End If
            'Loc theo khoa
            If HeKhoaKhoaLop1.ID_khoa > 0 Then
                strKey = strKey & " And ID_khoa=" & HeKhoaKhoaLop1.ID_khoa.ToString
            End If
            'Loc theo khoa hoc
            If HeKhoaKhoaLop1.Khoa_hoc > 0 Then
                strKey = strKey & " And Khoa_hoc=" & HeKhoaKhoaLop1.Khoa_hoc.ToString
            End If

            'Loc theo chuyen nganh
            If HeKhoaKhoaLop1.ID_chuyen_nganh > 0 Then
                strKey = strKey & " And ID_chuyen_nganh=" & HeKhoaKhoaLop1.ID_chuyen_nganh.ToString
            End If
            'Loc theo lop
            If IsNumeric(HeKhoaKhoaLop1.ID_lop_list) = True Then
                strKey = strKey & " And ID_lop In(" & HeKhoaKhoaLop1.ID_lop_list.ToString & ")"
            End If
            'Loc theo ca hoc
            If cmbCa_hoc.SelectedIndex >= 1 And cmbCa_hoc.SelectedIndex <= 3 Then
                strKey = strKey & " And Ca_hoc=" & (cmbCa_hoc.SelectedIndex - 1).ToString
            End If
            If cmbCa_hoc.SelectedIndex = 4 Then
                strKey = strKey & " And Ca_hoc= -1"
            End If
            'Loc theo loai gio
            If cmbLoai_gio.SelectedIndex >= 1 Then
                strKey = strKey & " And Loai_gio=" & (cmbLoai_gio.SelectedIndex - 1).ToString
            End If
            'Loc theo bo mon
            If cmbID_bm.SelectedIndex >= 0 Then
                strKey = strKey & " And ID_bm=" & cmbID_bm.SelectedValue.ToString
                dtGiaoVien.DefaultView.RowFilter = "(ID_bm = " & cmbID_bm.SelectedValue.ToString & " Or ID_bm = 0)"
            Else
                dtGiaoVien.DefaultView.RowFilter = "1 = 1"
            End If

            'Loc theo ma mon
            If txtKy_hieu.Text <> "" Then
                strKey = strKey & " And Ky_hieu Like '%" & txtKy_hieu.Text.Trim & "%'"
            End If
            'Loc theo hoc phan
            If txtHoc_phan.Text <> "" Then
                strKey = strKey & " AND Ten_mon Like '%" & txtHoc_phan.Text.Trim & "%'"
            End If
            'Loc theo phong hoc
            If txtPhong_hoc.Text <> "" Then
                strKey = strKey & " AND Ten_phong Like '%" & txtPhong_hoc.Text.Trim & "%'"
            End If
            'Loc theo giao vien
            If txtGiao_vien.Text <> "" Then
                strKey = strKey & " AND (Ho_ten Like '%" & txtGiao_vien.Text & "%' OR Ma_cb Like '%" & txtGiao_vien.Text & "%')"
            End If

            'Loc nhung lop chua hoan thanh
            If chkLoc_chua_hoan_thanh.Checked = True Then
                strKey = strKey & " And So_tiet_ctdt > So_tiet_tkb"
            End If
            If chkKiemTraLichThi.Checked = True Then
                strKey = strKey & " And (Tuan_thi Is Null Or Tuan_thi = 0)"
            End If
            'Loc theo giai doan, tu tuan, den tuan
            If txtGiai_doan.Text <> "" Then
                If IsNumeric(txtGiai_doan.Text) = True Then
                    strKey = strKey & " AND Giai_doan=" & txtGiai_doan.Text
                End If
            End If
            If txtTu_tuan.Text <> "" Then
                If IsNumeric(txtTu_tuan.Text) = True Then
                    strKey = strKey & " AND Tu_tuan<=" & txtTu_tuan.Text & " AND Den_tuan >=" & txtTu_tuan.Text
                End If
            End If
            If txtDen_tuan.Text <> "" Then
                If IsNumeric(txtDen_tuan.Text) = True Then
                    strKey = strKey & " AND Den_tuan>=" & txtDen_tuan.Text
                End If
            End If
            'Loc theo ten lop
            If txtTen_lop.Text.Trim <> "" Then
                strKey = strKey & " AND Ten_lop like '%" & txtTen_lop.Text & "%'"
            End If

            If Not dv Is Nothing Then
                dv.RowFilter = strKey
            End If
            dv.Sort = "Ten_lop,Ten_mon, Loai_gio, Top_thu, giai_doan"
        End If
    End Sub

    ''' <summary>
    ''' Runs only when the grid's view has rows. It passes ID_lop2 before ID_lop1 to the business
    ''' layer along with the form's term, year and mID_kh, and shows the wait cursor meanwhile.
    ''' </summary>
    Private Sub SaoChepKeHoach(ByVal ID_lop1 As Integer, ByVal ID_lop2 As String)
        Me.Cursor = Cursors.WaitCursor
        Dim dv As DataView = CType(grdViewKHMon.DataSource, DataView)
        If dv.Count > 0 Then
            clsKHMon = New GarviLin.BLL.Business.KeHoachMon_BLL(mHoc_ky, mNam_hoc, 0, 0)
            clsKHMon.SaoChep_KehoachChiTietMon(mHoc_ky, mNam_hoc, ID_lop2.ToString, ID_lop1.ToString, mID_kh)
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub XepKeHoachTuDongKhongOnDinh()
        Try

        Catch ex As Exception

            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try

    End Sub

#Region "Insert Function"

    ''' <summary>
    ''' Requires he and khoa to be chosen and both term and year comboboxes to have text. It creates
    ''' plan rows for the class list through the business layer, then reloads so the new rows appear
    ''' with adjusted counts.
    ''' </summary>
    Private Sub TaoKeHoachMon(ByVal Hoc_ky As Integer, ByVal Nam_hoc As String, ByVal dsID_lop As String)
        Try
            Try
                If HeKhoaKhoaLop1.ID_he > 0 And HeKhoaKhoaLop1.ID_khoa > 0 And cmbHoc_ky.Text <> "" And cmbNam_hoc.Text <> "" Then
                    Dim clsKHM As New KeHoachMon_BLL
                    clsKHM.TaoKehoachChiTietMon(Hoc_ky, Nam_hoc, dsID_lop, mID_kh)
                    LoadKeHoachMonToanTruong(Hoc_ky, Nam_hoc)
                    Thongbao("Đã tạo xong kế hoạch lớp - môn học !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                Else
                    Thongbao("Bạn phải chọn hệ, khoa, học kỳ, năm học để tạo kế hoạch lớp - môn học !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                End If
            Catch ex As Exception
                Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)

            End Try
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)

        End Try
    End Sub

    ''' <summary>
    ''' Passes both the new rows in dtKHMon and the grid's full underlying table, reached through a
    ''' late-bound Table call on the DataSource, together with mID_kh and the user name. The grid is
    ''' then reloaded.
    ''' </summary>
    Private Sub ThemKeHoachMon(ByVal Hoc_ky As Integer, ByVal Nam_hoc As String, ByVal dsID_lop As String, ByVal dtKHMon As DataTable, Optional ByVal Lop_hoc_lai As Boolean = False)
        Try
            Try
                If HeKhoaKhoaLop1.ID_he > 0 And HeKhoaKhoaLop1.ID_khoa > 0 Then
                    Dim clsKHM As New KeHoachMon_BLL
                    Dim dtKeHoachMon As DataTable
                    dtKeHoachMon = grdViewKHMon.DataSource.Table()
                    clsKHM.ThemKehoachChiTietMon(Hoc_ky, Nam_hoc, dsID_lop, dtKHMon, dtKeHoachMon, mID_kh, gobjUser.UserName)
                    LoadKeHoachMonToanTruong(Hoc_ky, Nam_hoc)
                    Thongbao("Đã thêm môn vào kế hoạch lớp - môn học !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                Else
                    Thongbao("Bạn phải chọn hệ, khoa để tạo kế hoạch lớp - môn học !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                End If
            Catch ex As Exception
                Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
            End Try
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try

    End Sub


    ''' <summary>
    ''' Merges the checked grid rows into one combined class. All checked rows must share one
    ''' ID_mon, at least two must be checked, and none may already belong to a combined class for
    ''' that subject and term. It then inserts the header and one detail per class, writes the new
    ''' ID and name back to the grid, saves and reloads.
    ''' </summary>
    Private Sub TaoLopGhep()
        Try
            Dim clsLopGepObj As LopGep = New LopGep
            Dim clsLopGep As LopGep_BLL = New LopGep_BLL
            Dim strTen_lop_gep As String = ""
            Dim ID_lop_gep As Integer = 0
            Dim boolCheck_empty_string As Boolean = False
            Dim dtgrdView As DataView = CType(grdViewKHMon.DataSource, DataView)
            Dim strKy_hieu As String = ""
            Dim i As Integer = 0
            Dim iSo_ke_hoach As Integer = 0
            Dim strID_mon As String = "0"
            Dim blnCheck As Boolean = True
            'Kiem tra tren luoi da chon la mon hoc chung chua
            For i = 0 To dtgrdView.Count - 1
                If CType(dtgrdView.Item(i)("Chon"), Boolean) = True Then
                    For j As Integer = 0 To dtgrdView.Count - 1
                        If CType(dtgrdView.Item(j)("Chon"), Boolean) = True Then
                            If dtgrdView.Item(i)("ID_mon") <> dtgrdView.Item(j)("ID_mon") Then
                                blnCheck = False
                            End If
                        End If
                    Next
                End If
            Next
            If blnCheck = False Then
                Thongbao("Bạn phải chọn cùng môn học để ghép lớp!", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                Exit Sub
            End If
            For i = 0 To dtgrdView.Count - 1
                If CType(dtgrdView.Item(i)("Chon"), Boolean) = True Then
                    strKy_hieu = dtgrdView.Item(i)("Ky_hieu")
                    ' The term number is the combobox index plus one, so index 0 means term 1.
                    clsLopGepObj.Hoc_ky = cmbHoc_ky.SelectedIndex + 1
                    clsLopGepObj.Nam_hoc = cmbNam_hoc.Text
                    clsLopGepObj.ID_mon = dtgrdView.Item(i)("ID_mon")
                    ' Prefixing ";" makes the test match whole names only: for "A;B;" the search
                    ' for ";A;" runs against ";A;B;", so a class named AB would not be taken for
                    ' A.
                    If (";" & clsLopGepObj.Ten_lop_gep).Contains(";" & dtgrdView.Item(i)("Ten_lop").ToString & ";") = False Then
                        clsLopGepObj.Ten_lop_gep += dtgrdView.Item(i)("Ten_lop") + ";"
                    End If
                    clsLopGepObj.So_sv_lop_ghep += dtgrdView.Item(i)("So_sv")
                    ' A checked class already in a combined class stops the scan, and that row is
                    ' not counted in iSo_ke_hoach.
                    If clsLopGep.CheckExist_LopGep(dtgrdView.Item(i)("ID_lop"), cmbHoc_ky.SelectedIndex + 1, cmbNam_hoc.Text, dtgrdView.Item(i)("ID_mon")) = True Then
                        boolCheck_empty_string = True
                        Exit For
                    End If
                    iSo_ke_hoach += 1
                End If
            Next
            ' If the scan stopped at the first or second checked row, the count is at most 1, so
            ' this message covers both too few rows and an existing combination.
            If iSo_ke_hoach <= 1 Then
                Thongbao("Bạn phải chọn hai kế hoạch môn trở lên để ghép lớp hoặc lớp đó đã được ghép rồi vui lòng kiểm tra lại!", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                Exit Sub
            End If

            If boolCheck_empty_string = False And iSo_ke_hoach >= 2 And blnCheck = True Then
                If clsLopGepObj.ID_mon > 0 Then
                    ' Removes the trailing ";" and then appends the subject symbol, e.g. classes A
                    ' and B with symbol X give "A;B(X)".
                    clsLopGepObj.Ten_lop_gep = Mid(clsLopGepObj.Ten_lop_gep, 1, clsLopGepObj.Ten_lop_gep.Length - 1)
                    clsLopGepObj.Ten_lop_gep += "(" & strKy_hieu & ")"
                    ' The ID returned by the insert links every detail row below to this header.
                    ID_lop_gep = clsLopGep.Insert_LopGep(clsLopGepObj)
                    For i = 0 To dtgrdView.Count - 1
                        If CType(dtgrdView.Item(i)("Chon"), Boolean) = True Then
                            Dim clsLopGepChiTietObj As New LopGepChiTiet
                            clsLopGepChiTietObj.ID_lop_gep = ID_lop_gep
                            clsLopGepChiTietObj.ID_lop = dtgrdView.Item(i)("ID_lop")
                            'Xóa chi tiết để insert tránh bug insert nhiều lần
                            clsLopGep.Delete_LopGepChiTiet(ID_lop_gep, dtgrdView.Item(i)("ID_lop"))
                            clsLopGep.Insert_LopGepChiTiet(clsLopGepChiTietObj)
                            'Cập nhật lại thông tin tên lớp ghép trên lưới cho cả 2 lớp ghép
                            dtgrdView.Item(i)("ID_lop_gep") = ID_lop_gep
                            dtgrdView.Item(i)("Ten_lop_gep") = clsLopGepObj.Ten_lop_gep
                        End If
                    Next
                    Thongbao("Đã tạo lớp ghép thành công !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                    ' Saving first writes the new ID_lop_gep values from the grid, then the reload
                    ' recomputes the counts from stored data.
                    LuuKeHoachMon()
                    LoadKeHoachMonToanTruong(cmbHoc_ky.SelectedIndex + 1, cmbNam_hoc.Text)
                End If

            Else
                Thongbao("Một trong những lớp bạn chọn đã được tạo lớp ghép rồi, bạn kiểm tra lại !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                Exit Sub
            End If
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try

    End Sub

#End Region

#Region "Update Function"

    ''' <summary>
    ''' Sends the grid's whole view to the business layer. A non-empty result names entries already
    ''' on the detailed timetable and is shown with a warning, yet the function still returns True;
    ''' it returns False only when an exception occurs.
    ''' </summary>
    Private Function LuuKeHoachMon() As Boolean
        Try
            Dim clsKHMonObj As New KeHoachMon_BLL
            Dim dtgrdView As DataView = CType(grdViewKHMon.DataSource, DataView)
            Dim strKT As String = clsKHMonObj.LuuKeHoachMon(dtgrdView, mID_kh, cmbHoc_ky.Text, gobjUser.UserName)
            If strKT <> "" Then
                strKT += vbCrLf & " đã xếp TKB chi tiết, vui lòng kiểm tra lại trước khi điều chỉnh?"
                Thongbao(strKT, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
            End If
            Return True
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
            Return False
        End Try
    End Function

#End Region

#Region "Delete Function"

    Private Sub XoaKeHoach()
        Try
            If Thongbao("Chắc chắn bạn muốn xóa kế hoạch không?", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, "Thông báo", ContentAlignment.MiddleCenter) = MsgBoxResult.Yes Then

            End If
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

#End Region

    Private Sub Excel_Export()
        Dim objExport As New UniLibrary.ExportToExcel
        Dim arr As New ArrayList

        ' The title spans cells A1 to AN1 and includes the form's term and school year.
        arr.Add(New UniLibrary.Xls_title("A1", "AN1", "KẾ HOẠCH HỌC TẬP HỌC KỲ " & mHoc_ky.ToString & " NĂM HỌC" & mNam_hoc.ToString, New Font("Arial", 16, FontStyle.Bold), Color.Black))
        objExport.OfficeXP = False
        objExport.ExportFromDataGridViewToExcel(grdExport_Excel, arr, 3, 1, "Times New Roman", 12)

    End Sub

    Private Sub InKeHoachHocKy()
        Try

        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub


End Class
