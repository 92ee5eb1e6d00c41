' Shows, filters, edits, saves, deletes and exports a grid of teacher-assignment plan rows for one
' term and one plan year. Each row holds a class, a subject, planned periods and a teacher.
' Choosing a year or term stores mID_kh, mHoc_ky and mNam_hoc, then reloads the grid through
' LoadKeHoachPhanGiaoVien. That method binds a sorted DataView and reapplies
' FillterKeHoachPhanGiaoVien. Create, add-subject and save all reuse those stored values and
' reload afterwards. The teacher combo column is bound to dtGiaoVien.DefaultView, so the filter
' step also narrows the teacher choices.
Imports GarviLin

Public Class frmKeHoachPhanGiaoVien

    ''' <summary>
    ''' ID_kh of the selected plan year, copied from cmbNam_hoc.SelectedValue. It is passed to the
    ''' create, add and save calls of KeHoachPhanGiaoVien_BLL.
    ''' </summary>
    Private mID_kh As Integer = 0
    Private mHoc_ky As Integer = 0
    Private mNam_hoc As String = ""

    Private mdsID_lops As String = "0"
    ''' <summary>
    ''' Stays False until form setup finishes, so FillterKeHoachPhanGiaoVien does nothing while
    ''' combos are being filled and raising their change events.
    ''' </summary>
    Private loader As Boolean = False

    Private ID_lops As String = "0"
    Private clsKHGV As BLL.Business.KeHoachPhanGiaoVien_BLL
    Private mdtLop As DataTable
    Private dtPhongHoc As DataTable
    ''' <summary>
    ''' Teacher list shared by the grid's combo column and the subject-group filter; it must be
    ''' loaded before any column is built.
    ''' </summary>
    Private dtGiaoVien As DataTable

    Private mID_kh_mon As Integer = 0
    Private dtChuyenDe As DataTable = Nothing
    Private Don_vi_su_dung As String = ""

    ''' <summary>
    ''' Order matters here. dtGiaoVien is read before LoadComboBox, because filling the year combo
    ''' can raise its change event, which reloads the grid and builds the teacher column from
    ''' dtGiaoVien. FormatGridview_KeHoach then rebuilds the columns once more.
    ''' </summary>
    Private Sub frmKeHoachPhanGiaoVien_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim clsThamSoHeThong As New BLL.Business.ThamSoHeThong_BLL
            Don_vi_su_dung = clsThamSoHeThong.Doc_tham_so("Don_vi_su_dung").ToString()
            HeKhoaKhoaLop1.Load_HeKhoaKhoa()

            ' The constructor argument is True only when the current user has a nonzero ID_khoa.
            Dim clsGiangVien As New BLL.Business.GiangVien_BLL(gobjUser.ID_khoa <> 0)
            dtGiaoVien = clsGiangVien.DanhSachGiaoVien_GanKeHoachMon()
            LoadComboBox()
            SetUpDataGridView(Me.grdViewKHGiaoVien)
            SetUpComboBoxColumns(Me.grdViewKHGiaoVien)
            FormatGridview_KeHoach(Me.grdViewKHGiaoVien)
            SetQuyenTruyCap(cmdAdd, cmdSave, cmdDelete, Nothing)
            ' Set last, so rows bound during loading stay unfiltered until the next filter event.
            loader = True
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the subject-group combo, the term combo and the plan-year combo, then preselects a
    ''' plan year.
    ''' </summary>
    Private Sub LoadComboBox()
        Try
            Dim clsBoMon As New BLL.Business.BoMon_BLL(gobjUser.ID_khoa)
            Dim dt As DataTable = clsBoMon.DanhMucBoMon(0)
            FillCombo(Me.cmbID_bm, dt, "ID_bm", "Bo_mon")

            Dim clsDanhMuc As New BLL.Business.DanhMuc_BLL
            Dim clsKeHoachLop As New BLL.Business.KeHoachLop_BLL()
            Dim dtKeHoachNamHoc As DataTable = New DataTable

            ' Đưa dữ liệu vào combo học kỳ
            Add_Hocky(Me.cmbHoc_ky)

            ' Dữ liệu năm học
            dtKeHoachNamHoc = clsKeHoachLop.Load_KeHoachNam_List()
            FillCombo(Me.cmbNam_hoc, dtKeHoachNamHoc, "ID_kh", "Nam_hoc")
            ' The current school year is built from the server year Y as "Y-(Y+1)", for example
            ' 2024 gives "2024-2025". It is preselected when a plan year with exactly that text
            ' exists, else the first year is.
            Dim Namhoctucthoi As String = Year(clsDanhMuc.GetDateServer()).ToString + "-" + (Year(clsDanhMuc.GetDateServer()) + 1).ToString
            ' The match is searched on a copy so that setting RowFilter leaves the original
            ' table's DefaultView, which may back the combo, unchanged.
            Dim dtKeHoachNamHoc1 As DataTable = dtKeHoachNamHoc.Copy()
            dtKeHoachNamHoc1.DefaultView.RowFilter = "Nam_hoc='" & Namhoctucthoi & "'"
            If dtKeHoachNamHoc1.DefaultView.Count > 0 Then
                ' Setting SelectedValue raises cmbNam_hoc_SelectedIndexChanged, which loads the
                ' grid once a term is selected.
                cmbNam_hoc.SelectedValue = dtKeHoachNamHoc1.DefaultView(0)("ID_kh")
            ElseIf cmbNam_hoc.Items.Count > 0 Then
                cmbNam_hoc.SelectedIndex = 0
            End If

        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub
    ''' <summary>
    ''' Creates the class-subject plan for the given term, year and class list, against the year
    ''' stored in mID_kh, then reloads and shows it. A hệ, khoa, term and year must be chosen first;
    ''' otherwise only a message appears.
    ''' </summary>
    Private Sub TaoKeHoachMon(ByVal Hoc_ky As Integer, ByVal Nam_hoc As String, ByVal dsID_lop As String)
        Try
            Try

                If Me.HeKhoaKhoaLop1.ID_he > 0 And Me.HeKhoaKhoaLop1.ID_khoa > 0 And cmbHoc_ky.Text <> "" And cmbNam_hoc.Text <> "" Then

                    Dim clsKeHoachMon As New BLL.Business.KeHoachPhanGiaoVien_BLL()
                    clsKeHoachMon.TaoKehoachMonPhanGiaoVien(Hoc_ky, Nam_hoc, dsID_lop, mID_kh)

                    ' Show kế hoạch lên màn hình
                    LoadKeHoachPhanGiaoVien(Hoc_ky, Nam_hoc)
                    Thongbao("Đã tạo xong kế hoạch lớp - môn học !", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                Else
                    Thongbao("Bạn phải chọn hệ, khoa, học kỳ, năm học để tạo kế hoạch lớp - môn học !", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                End If

            Catch ex As Exception
                Thongbao(ex.Message, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Thông báo", ContentAlignment.MiddleCenter)
            End Try
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the grid columns, then binds a new sorted view of plan rows. The rows are fetched
    ''' by term, year and the current user's ID_Bomon and ID_khoa. Afterwards the grid's DataSource
    ''' is always a DataView, which the other handlers cast back to.
    ''' </summary>
    Private Sub LoadKeHoachPhanGiaoVien(ByVal Hoc_ky As Integer, ByVal Nam_hoc As String)
        Try
            clsKHGV = New BLL.Business.KeHoachPhanGiaoVien_BLL()
            Dim dt As DataTable = clsKHGV.Load_KeHoachPhanGiaoVien_List(Hoc_ky, Nam_hoc, gobjUser.ID_Bomon, gobjUser.ID_khoa)
            Dim view As DataView = dt.DefaultView
            view.Sort = "Ten_he,Khoa_hoc,Ten_lop, Ten_mon"

            ' Columns are recreated before binding so that their DataPropertyName values match the
            ' new view's columns.
            FormatGridview_KeHoach(Me.grdViewKHGiaoVien)
            Me.grdViewKHGiaoVien.DataSource = view
            'Filter cac thong tin (theo he, khoa, lop cua nguoi dung)
            FillterKeHoachPhanGiaoVien()
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    ''' <summary>
    ''' Builds one DataView RowFilter expression from the selector control and the text boxes. For
    ''' example, ID_he 2, ID_khoa 5 and class text "A" give "1=1 AND ID_he=2 AND ID_khoa=5 AND
    ''' Ten_lop like '%A%'".
    ''' </summary>
    Private Sub FillterKeHoachPhanGiaoVien()
        If loader Then
            ' "1=1" lets every condition be appended with " AND " whether or not an earlier one
            ' was added.
            Dim Filter As String = "1=1"
            If Me.HeKhoaKhoaLop1.ID_he > 0 Then
                Filter = Filter + " AND ID_he=" + Me.HeKhoaKhoaLop1.ID_he.ToString()
            End If
            If Me.HeKhoaKhoaLop1.ID_khoa > 0 Then
                Filter = Filter + " AND ID_khoa=" + Me.HeKhoaKhoaLop1.ID_khoa.ToString()
            End If
            If Me.HeKhoaKhoaLop1.Khoa_hoc > 0 Then
                Filter = Filter + " AND Khoa_hoc=" + Me.HeKhoaKhoaLop1.Khoa_hoc.ToString()
            End If
            If Me.HeKhoaKhoaLop1.ID_chuyen_nganh > 0 Then
                Filter = Filter + " AND ID_chuyen_nganh=" + Me.HeKhoaKhoaLop1.ID_chuyen_nganh.ToString()
            End If
            ' When ID_lop_list is not numeric, no class condition is added.
            If IsNumeric(Me.HeKhoaKhoaLop1.ID_lop_list) Then
                Filter = Filter + " AND ID_lop IN(" + Me.HeKhoaKhoaLop1.ID_lop_list.ToString() + ")"
            End If
            If cmbID_bm.SelectedIndex >= 0 Then
                Filter = Filter + " AND ID_bm=" + cmbID_bm.SelectedValue.ToString
                ' Narrows the teacher dropdown of every row to the chosen subject group. Rows
                ' whose ID_cb is 0 are kept whatever their group.
                dtGiaoVien.DefaultView.RowFilter = "ID_bm = " + cmbID_bm.SelectedValue.ToString + " OR ID_cb = 0"
            Else
                dtGiaoVien.DefaultView.RowFilter = "1 = 1"
            End If
            If txtTen_lop.Text.Trim <> "" Then
                ' Single quotes are doubled so the text stays inside the filter literal, for
                ' example O'Hara becomes O''Hara. This box is trimmed only for the emptiness test,
                ' unlike the two below.
                Filter = Filter + " AND Ten_lop like '%" + Me.txtTen_lop.Text.Replace("'", "''") + "%'"
            End If
            If txtKy_hieu.Text <> "" Then
                Filter = Filter + " And Ky_hieu Like '%" + Me.txtKy_hieu.Text.Trim.Replace("'", "''") + "%'"
            End If

            If txtHoc_phan.Text <> "" Then
                Filter = Filter + " AND Ten_mon Like '%" + Me.txtHoc_phan.Text.Trim.Replace("'", "''") & "%'"
            End If
            Dim dv As DataView = Nothing
            ' Before the first load, DataSource is Nothing and only the teacher filter takes
            ' effect.
            If grdViewKHGiaoVien.DataSource IsNot Nothing Then
                dv = grdViewKHGiaoVien.DataSource
            End If
            If Not dv Is Nothing Then
                dv.RowFilter = Filter
            End If
        End If
    End Sub

    ''' <summary>
    ''' Defines the seven grid columns. Only Chon, So_tiet_ke_hoach and ID_cb are editable, and the
    ''' first four columns are frozen so they stay visible when scrolling sideways.
    ''' </summary>
    Private Sub FormatGridview_KeHoach(ByVal grdView As System.Windows.Forms.DataGridView)

        Dim mChon As DataGridViewCheckBoxColumn = New DataGridViewCheckBoxColumn
        With mChon
            .Name = "Chon"
            .HeaderText = "Chọn"
            .DataPropertyName = "Chon"
            .Visible = True
            .ReadOnly = False
            ' Chon stores 1 or 0; cmdDelete_Click compares the value to 1 to find checked rows.
            .TrueValue = 1
            .FalseValue = 0
            .Width = 50
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
            .Frozen = True
        End With

        Dim mTen_lop As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn
        With mTen_lop
            .Name = "Ten_lop"
            .HeaderText = "Tên lớp"
            .DataPropertyName = "Ten_lop"
            .Visible = True
            .ReadOnly = True
            .Width = 120
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
            .Frozen = True
        End With

        Dim mKy_hieu As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn
        With mKy_hieu
            .Name = "Ky_hieu"
            .HeaderText = "Ký hiệu"
            .DataPropertyName = "Ky_hieu"
            .Visible = True
            .ReadOnly = True
            .Width = 120
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
            .Frozen = True
        End With

        Dim mTen_mon As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn
        With mTen_mon
            .Name = "Ten_mon"
            .HeaderText = "Tên môn"
            .DataPropertyName = "Ten_mon"
            .Visible = True
            .ReadOnly = True
            .Width = 250
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
            .Frozen = True

        End With
        Dim mSo_tiet_ke_hoach As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn
        With mSo_tiet_ke_hoach
            .Name = "So_tiet_ke_hoach"
            .HeaderText = "Số tiết kế hoạch"
            .DataPropertyName = "So_tiet_ke_hoach"
            .Visible = True
            .ReadOnly = False
            .Width = 120
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With

        Dim mID_cb As DataGridViewComboBoxColumn = New DataGridViewComboBoxColumn
        With mID_cb
            .Name = "ID_cb"
            .DataPropertyName = "ID_cb"
            .HeaderText = "Giáo viên"
            .ReadOnly = False
            .Width = 250
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
            .DefaultCellStyle.NullValue = ""
            .MaxDropDownItems = 20
            .FlatStyle = FlatStyle.Flat
            .DropDownWidth = 300

            ' Binding to the DefaultView, not the table, is what lets the RowFilter set in
            ' FillterKeHoachPhanGiaoVien change the choices shown.
            .DataSource = dtGiaoVien.DefaultView
            .ValueMember = "ID_cb"
            .DisplayMember = "Ho_ten"
        End With

        Dim IDMon As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn
        With IDMon
            ' Hidden key of each plan row, read by cmdDelete_Click to delete it in the database.
            .Name = "ID_kh_giao_vien"
            .DataPropertyName = "ID_kh_giao_vien"
            .HeaderText = "ID_kh_giao_vien"
            .Visible = False
            .ReadOnly = True
            .Width = 100
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        End With

        ' Called on every reload, so any column changes made elsewhere are discarded each time.
        grdView.Columns.Clear()
        With grdView.Columns
            .Add(mChon)
            .Add(mTen_lop)
            .Add(mKy_hieu)
            .Add(mTen_mon)
            .Add(mSo_tiet_ke_hoach)
            .Add(mID_cb)
            .Add(IDMon)
        End With
    End Sub

    ''' <summary>An error of the save goes to cmdSave_Click, which shows it instead of the success message.</summary>
    Private Sub LuuKeHoachPhanGiaoVien()
        Dim clsKeHoachMon As New BLL.Business.KeHoachPhanGiaoVien_BLL()
        ' The view is the one bound by LoadKeHoachPhanGiaoVien; the term is passed as the combo's
        ' text, not its index.
        Dim dv As DataView = grdViewKHGiaoVien.DataSource
        ' Lưu kế hoạch giảng viên đối với từng lớp
        clsKeHoachMon.LuuKeHoachPhanGiangVien(dv, mID_kh, cmbHoc_ky.Text)
    End Sub
    ''' <summary>
    ''' Adds the subjects chosen in the dialog to the plan for the given classes, then reloads the
    ''' grid. Only hệ and khoa are checked here; cmdThemMonHoc_Click has already checked the rest.
    ''' </summary>
    Private Sub ThemKeHoachPhanGiaoVien(ByVal Hoc_ky As Integer, ByVal Nam_hoc As String, ByVal dsID_lop As String, ByVal dtKHMon As DataTable)
        Try
            Try

                If Me.HeKhoaKhoaLop1.ID_he > 0 And Me.HeKhoaKhoaLop1.ID_khoa > 0 Then
                    Dim clsKeHoachGiaoVien As New BLL.Business.KeHoachPhanGiaoVien_BLL()
                    ' DataView.Table is the underlying table, so rows hidden by the current filter
                    ' are passed too.
                    Dim dtKHL As DataTable = grdViewKHGiaoVien.DataSource.Table
                    clsKeHoachGiaoVien.ThemKehoachChiTietPhanGiaoVien(Hoc_ky, Nam_hoc, dsID_lop, dtKHMon, dtKHL, mID_kh)
                    ' Show kế hoạch lên màn hình

                    LoadKeHoachPhanGiaoVien(Hoc_ky, Nam_hoc)
                    Thongbao("Đã thêm môn vào kế hoạch lớp - môn học !", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                Else
                    Thongbao("Bạn phải chọn hệ, khoa để tạo kế hoạch lớp - môn học !", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                End If

            Catch ex As Exception
                Thongbao(ex.Message, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Thông báo", ContentAlignment.MiddleCenter)
            End Try
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        If Thongbao("Bạn có chắc chắn muốn tạo kế hoạch môn hay không?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Thông báo", ContentAlignment.MiddleCenter) = MsgBoxResult.Yes Then
            ' The term number is the combo index plus one, for example index 0 gives term 1. The
            ' year is the combo text.
            TaoKeHoachMon(cmbHoc_ky.SelectedIndex + 1, cmbNam_hoc.Text, HeKhoaKhoaLop1.ID_lop_list)
        End If
    End Sub

    ''' <summary>
    ''' One handler for the three text boxes and the subject-group combo: any change refilters the
    ''' bound view without querying the database again.
    ''' </summary>
    Private Sub txtTen_lop_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTen_lop.TextChanged, cmbID_bm.SelectedIndexChanged, txtHoc_phan.TextChanged, txtKy_hieu.TextChanged
        FillterKeHoachPhanGiaoVien()
    End Sub

    Private Sub cmbNam_hoc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbNam_hoc.SelectedIndexChanged, cmbHoc_ky.SelectedIndexChanged
        Try
            ' The grid reloads only once both a term and a year are chosen. The values stored here
            ' are reused by save, add-subject and the create path's mID_kh.
            If cmbHoc_ky.SelectedIndex >= 0 And cmbNam_hoc.Text <> "" Then
                mID_kh = cmbNam_hoc.SelectedValue
                mHoc_ky = cmbHoc_ky.SelectedIndex + 1
                mNam_hoc = cmbNam_hoc.Text
                LoadKeHoachPhanGiaoVien(mHoc_ky, mNam_hoc)
            End If
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            ' Moving focus off the grid and calling EndEdit commits a cell still being edited, so
            ' that value reaches the DataView before it is saved.
            cmbHoc_ky.Focus()
            grdViewKHGiaoVien.EndEdit()

            Dim IsChanged As Boolean = False
            Dim dv As DataView = grdViewKHGiaoVien.DataSource

            LuuKeHoachPhanGiaoVien()
            ' Reloads from the database with the stored term and year. The success message appears
            ' only when neither the save nor the reload throws.
            LoadKeHoachPhanGiaoVien(mHoc_ky, mNam_hoc)
            Thongbao("Lưu kế hoạch thành công", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            cmbHoc_ky.Focus()
            grdViewKHGiaoVien.EndEdit()
            If Thongbao("Bạn có chắc chắn muốn xóa kế hoạch môn hay không?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Thông báo", ContentAlignment.MiddleCenter) = MsgBoxResult.Yes Then
                Dim dv As DataView = grdViewKHGiaoVien.DataSource
                Dim clsKH As New BLL.Business.KeHoachPhanGiaoVien_BLL()
                ' Iterates backwards because deleting a row removes it from the view and shifts
                ' later indices. With three rows, deleting index 2 leaves indices 0 and 1 in
                ' place.
                For I As Integer = dv.Count - 1 To 0 Step -1
                    ' Neu muc Chon = 1 thi xoa muc do
                    If dv.Item(I).Item("Chon") = 1 Then
                        ' Each checked row is deleted in the database first, then marked deleted
                        ' in the view; the grid is not reloaded afterwards.
                        clsKH.Delete_KeHoachPhanGiaoVien(dv.Item(I).Item("ID_kh_giao_vien"))
                        ' Xóa trên view
                        dv.Item(I).Delete()
                    End If
                Next
                Thongbao("Đã xóa thành công kế môn phân công giáo viên!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Thông báo", ContentAlignment.MiddleCenter)
            End If
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub frmKeHoachPhanGiaoVien_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If Not e.KeyCode = Keys.Delete Then Return
        ' Only the Delete key is passed on to HandleCombo_Delkey.
        HandleCombo_Delkey(Me)
    End Sub

    Private Sub cmdThemMonHoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdThemMonHoc.Click
        Try
            ' Adding subjects needs hệ, khoa, khóa học, chuyên ngành, a term and a plan year with
            ' a positive ID.
            If HeKhoaKhoaLop1.ID_he > 0 And HeKhoaKhoaLop1.ID_khoa > 0 And HeKhoaKhoaLop1.Khoa_hoc > 0 And HeKhoaKhoaLop1.ID_chuyen_nganh > 0 And cmbHoc_ky.Text <> "" And cmbNam_hoc.SelectedValue > 0 Then


                Dim clsLop As New BLL.Business.Lop_BLL(HeKhoaKhoaLop1.ID_lop_list)
                mdtLop = clsLop.Danh_sach_lop_dang_hoc()
                Dim Id_dt As Integer = 0
                ' The ID_dt of the first class in the list is used; it stays 0 when the list is
                ' empty.
                If mdtLop.Rows.Count > 0 Then Id_dt = mdtLop.Rows(0)("ID_dt")

                ' Sau do lay danh sach ke hoach mon trong Ke_hoach_mon-> Ke_hoach_mon_chi_tiet

                Dim clsKeHoachMon As New BLL.Business.KeHoachMon_BLL
                ' Đưa kế hoạch mon vào form đã chọn học phần
                Dim frmKeHoachMon As New frmKeHoachMonChiTietChonMon
                ' The stored mHoc_ky and mNam_hoc are passed, which are the values from the last
                ' year or term change, not read from the combos again.
                frmKeHoachMon.ShowDialog(clsKeHoachMon, Id_dt, mHoc_ky, mNam_hoc)

                ' The chosen subjects are read from the dialog only when its OK flag is set;
                ' otherwise nothing is added.
                If frmKeHoachMon.OK Then
                    Dim dtKHMon As DataTable = frmKeHoachMon.dtKHMon

                    ' Giờ lấy danh sách ID-ke-hoach_phan_giao_Gv
                    ' Lấy danh sach ID lop, dua vao ID_he, Id_khoa, Id_chuyen-nganh, Khoa_hoc.
                    ' Sau đó lấy lấy tập ID-lop. Tạo kế hoạch phân công  giảng viên

                    ThemKeHoachPhanGiaoVien(mHoc_ky, mNam_hoc, HeKhoaKhoaLop1.ID_lop_list, dtKHMon)
                End If

            Else
                Thongbao("Bạn phải chọn hệ, khoa, khóa học, chuyên ngành, học kỳ, năm học để tạo kế hoạch lớp - môn học !", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
            End If
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub cmdExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExcel.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            Dim clsExcel As New UniLibrary.ExportToExcel
            ' Exports the grid as shown, including its current filter and column set.
            clsExcel.ExportFromDataGridViewToExcel(grdViewKHGiaoVien, Nothing, 1, 1, "Times New Roman", 12)
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
        ' Restored after the Try block, so the cursor also returns to normal when the export
        ' fails.
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub chkAll1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAll1.CheckedChanged
        Try
            Dim dv As DataView = DirectCast(grdViewKHGiaoVien.DataSource, DataView)
            ' Sets Chon on every row the current filter shows; rows hidden by the filter keep
            ' their value.
            For i As Integer = 0 To dv.Count - 1
                dv(i).Item("Chon") = chkAll1.Checked
            Next
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub
End Class
