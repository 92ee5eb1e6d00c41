' A statistics form that tallies lecturers' teaching periods and lets the user narrow the figures
' by academic year, department, training system, faculty, intake and semester. On load it fills
' the filter combo boxes from the business layer. The statistics button checks the date range,
' then builds a filter expression from the chosen filters. It sends that expression to one of two
' queries, picked by optTKB, binds the result to the grid and rebuilds the grid's columns. The
' export button writes whatever the grid currently shows to Excel.
Imports GarviLin.UniLibrary
Imports GarviLin.BLL.Business
Public Class frmThongKeGioGiang
    Private Loader As Boolean = False
    ''' <summary>
    ''' Fills the academic-year combo with ID_kh as value and Nam_hoc as text; the other combos use
    ''' FillCombo's default columns. An exception stops the remaining combos from being filled and
    ''' shows its message instead.
    ''' </summary>
    Private Sub LoadComboBox()
        Try
            Dim dm As New DanhMuc_BLL
            Dim objLBL As New Lop_BLL
            Dim objKHL As New KeHoachLop_BLL
            Dim dt As New DataTable

            dt = objKHL.Load_KeHoachNam_List()
            FillCombo(cmbNam_hoc, dt, "ID_kh", "Nam_hoc")

            dt = objLBL.He_dao_tao()
            FillCombo(cmbID_he, dt)

            dt = objLBL.Khoa()
            FillCombo(cmbID_khoa, dt)

            dt = objLBL.Khoa_hoc()
            FillCombo(cmbKhoa_hoc, dt)

            dt = dm.DanhMuc_Load("tkbBoMon", "ID_bm", "Bo_mon")
            FillCombo(cmbID_bm, dt)

        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub
    ''' <summary>
    ''' Dates are compared only when both pickers are checked, and only a strictly later start date
    ''' fails. For example, from the 10th to the 5th shows the message, focuses the start picker and
    ''' returns False, while equal dates pass.
    ''' </summary>
    Private Function CheckValiDate() As Boolean
        If (dtpTu_ngay.Checked And dtpDen_ngay.Checked) Then
            If (dtpTu_ngay.Value > dtpDen_ngay.Value) Then
                Thongbao("Bạn phải nhập từ ngày nhỏ hơn đến ngày!", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                dtpTu_ngay.Focus()
                Return False
            End If
        End If
        Return True
    End Function
    Private Sub frmTimKiem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Loader = True
        ' The combos are filled before the grid is set up, so the filters are ready when the form
        ' appears.
        LoadComboBox()
        SetUpDataGridView(grdViewKetQua)
    End Sub

    Private Sub frmTimKiem_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' Paints a vertical (90 degree) gradient over the whole form and disposes the brush after
        ' each paint.
        Dim gbrush As Brush = New System.Drawing.Drawing2D.LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height), gBgColor1, gBgColor2, 90.0F)
        e.Graphics.FillRectangle(gbrush, 0, 0, Me.Width, Me.Height)
        gbrush.Dispose()
    End Sub

    Private Sub frmThongKeGioGiang_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Delete Then
            HandleCombo_Delkey(Me)
        End If
    End Sub

    Private Sub cmdThong_ke_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdThongKe.Click
        'nếu người dùng có lỗi trong lúc nhập giá trị tìm kiếm hoặc có lỗi xảy ra
        If CheckValiDate() = False Then
            Exit Sub
        End If
        ' Starting from "1=1" lets every later filter append " AND ..." without checking whether
        ' it is the first condition.
        Dim str_Search As String = "1=1"
        Dim objAsBLL As New TimKiemThongKeTKB_BLL
        ' A SelectedValue of zero or less means no filter. The academic year is matched on its
        ' displayed text, while the other filters use their IDs.
        If cmbNam_hoc.SelectedValue > 0 Then
            str_Search &= " AND Nam_hoc='" & cmbNam_hoc.Text.ToString & "'"
        End If
        If cmbID_bm.SelectedValue > 0 Then
            str_Search &= " AND ID_bm=" & cmbID_bm.SelectedValue.ToString
        End If
        If cmbID_he.SelectedValue > 0 Then
            str_Search &= " AND l.ID_he=" & cmbID_he.SelectedValue.ToString
        End If
        If cmbID_khoa.SelectedValue > 0 Then
            str_Search &= " AND l.ID_khoa=" & cmbID_khoa.SelectedValue.ToString
        End If
        If cmbKhoa_hoc.SelectedValue > 0 Then
            str_Search &= " AND l.Khoa_hoc=" & cmbKhoa_hoc.SelectedValue.ToString
        End If
        Dim dv As DataView
        If optTKB.Checked Then
            ' In timetable mode, semester index 0 keeps weeks up to 26 and any other selected
            ' index keeps weeks above 26. Index -1 (nothing selected) adds no week condition.
            If (cmbHoc_ky.SelectedIndex = 0) Then
                If cmbHoc_ky.SelectedIndex >= 0 Then
                    str_Search &= " AND Tuan_thu<=26"
                End If
            Else
                If cmbHoc_ky.SelectedIndex >= 0 Then
                    str_Search &= " AND Tuan_thu>26"
                End If
            End If

            ' Dates are inserted with DateTime.ToString, so their text follows the current
            ' culture's format.
            If dtpTu_ngay.Checked Then
                str_Search &= " AND b.Tu_ngay>='" & dtpTu_ngay.Value.ToString & "'"
            End If

            If dtpDen_ngay.Checked Then
                str_Search &= " AND b.Den_ngay<='" & dtpDen_ngay.Value.ToString & "'"
            End If
            dv = objAsBLL.ThongKeGioGiangTKB(str_Search).DefaultView
        Else
            ' Plan mode converts the zero-based combo index to a semester number: index 1 gives
            ' Hoc_ky=2. The date pickers play no part in this mode.
            If cmbHoc_ky.SelectedIndex >= 0 Then
                str_Search &= " AND Hoc_ky=" & (cmbHoc_ky.SelectedIndex + 1).ToString
            End If
            dv = objAsBLL.ThongKeGioGiangKeHoach(str_Search).DefaultView
        End If
        ' The data is bound before Format_giaovien runs, and that method then replaces the grid
        ' columns with its own four bound columns.
        grdViewKetQua.DataSource = dv
        Format_giaovien()
    End Sub
    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExcel.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            Dim ExportGV As New ExportToExcel
            Dim Caption As String = "THỐNG KÊ GIỜ GIẢNG CỦA GIÁO VIÊN"
            ' Exports the grid as it is shown, so a statistics run must come first for the sheet
            ' to hold results.
            ExportGV.ExportFromDataGridViewToExcel(grdViewKetQua, Nothing, 1, 1, "Times New Roman", 12)
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
        ' The cursor is reset after the Try block, so it also returns to normal when the export
        ' fails.
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub cmdThoat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub
    Private Sub Format_giaovien()
        ' Clearing the columns first keeps repeated statistics runs from stacking duplicate
        ' columns.
        grdViewKetQua.Columns.Clear()
        grdViewKetQua.AllowUserToOrderColumns = False

        Dim Ma_nv As New DataGridViewTextBoxColumn
        With Ma_nv
            .DataPropertyName = "Ma_cb"
            .HeaderText = "Mã CB"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Width = 100
        End With
        grdViewKetQua.Columns.Add(Ma_nv)

        Dim Ho_ten As New DataGridViewTextBoxColumn
        With Ho_ten
            .DataPropertyName = "Ho_ten"
            .HeaderText = "Họ tên"
            .Width = 200
        End With
        grdViewKetQua.Columns.Add(Ho_ten)

        Dim Ngay_sinh As New DataGridViewTextBoxColumn
        With Ngay_sinh
            .DataPropertyName = "Ngay_sinh"
            .HeaderText = "Ngày sinh"
            ' Null values from the data show as blank cells rather than the grid's default null
            ' display.
            .DefaultCellStyle.NullValue = ""
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Width = 100
        End With
        grdViewKetQua.Columns.Add(Ngay_sinh)

        Dim Tongso_tiet As New DataGridViewTextBoxColumn
        With Tongso_tiet
            .DataPropertyName = "Tongso_tiet"
            .HeaderText = "Tổng số tiết"
            .DefaultCellStyle.NullValue = ""
            .Width = 100
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With
        grdViewKetQua.Columns.Add(Tongso_tiet)

    End Sub
End Class
