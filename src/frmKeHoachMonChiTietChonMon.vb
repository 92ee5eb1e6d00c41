' Lets the user tick subjects from one training-program detail list, filter that list, and return
' the ticked rows to the caller. The caller opens it through the overloaded ShowDialog, which
' stores the BLL object and program id before Load runs. Load fills the knowledge combo, binds the
' grid to the detail table's DefaultView, rebuilds the grid columns, and only then sets Loader.
' After that, the combo and text handlers rewrite the view's RowFilter. Save copies the ticked
' visible rows into dtKHMon and sets OK, and the caller reads both once the dialog closes.
Imports GarviLin.BLL.Business
Imports GarviLin.Client.Utility
Public Class frmKeHoachMonChiTietChonMon
    Dim mkhMon As KeHoachMon_BLL
    Dim mkhGV As KeHoachPhanGiaoVien_BLL
    ''' <summary>
    ''' Program id handed to ChuongtrinhDaotao_ChiTiet in Load; stays 0 unless the overloaded
    ''' ShowDialog sets it.
    ''' </summary>
    Dim mID_dt As Integer = 0
    Dim mHoc_ky As Integer
    Dim mNam_hoc As String
    ''' <summary>
    ''' True only after Save has copied at least one ticked row, so a plain close or a save with
    ''' nothing ticked leaves it False.
    ''' </summary>
    Dim mOK As Boolean = False
    ''' <summary>
    ''' Stays False while LoadComboBox fills the combo, because that can raise SelectedIndexChanged
    ''' before the grid has a DataView to filter.
    ''' </summary>
    Dim Loader As Boolean = False
    ''' <summary>
    ''' Filled by Save with one row per ticked subject, as strings in the nine columns added there,
    ''' for the caller to read after the dialog closes.
    ''' </summary>
    Public dtKHMon As New DataTable
    ''' <summary>
    ''' Every value must be stored before MyBase.ShowDialog, because that call raises Load, which
    ''' reads mkhMon and mID_dt at once; the outcome is reported through OK rather than the returned
    ''' DialogResult.
    ''' </summary>
    Public Overloads Sub ShowDialog(ByVal khMon As KeHoachMon_BLL, ByVal ID_dt As Integer, ByVal Hoc_ky As Integer, ByVal Nam_hoc As String)
        mkhMon = khMon
        mID_dt = ID_dt
        mHoc_ky = Hoc_ky
        mNam_hoc = Nam_hoc
        MyBase.ShowDialog()
    End Sub

    Private Sub frmKeHoachMonChiTietChonMon_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call LoadComboBox()
        Call mdlCommon.SetUpDataGridView(grdViewCTDTChiTiet)
        ' The grid holds the table's DefaultView, so both filter handlers can cast DataSource back
        ' to a DataView and filter it in place.
        grdViewCTDTChiTiet.DataSource = mkhMon.ChuongtrinhDaotao_ChiTiet(mID_dt).DefaultView
        Call FormatDataGridView(grdViewCTDTChiTiet)
        Loader = True
    End Sub

    Private Sub frmKeHoachMonChiTietChonMon_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' Angle 90 runs the gradient from gBgColor1 at the top to gBgColor2 at the bottom across
        ' the whole form.
        Using objBrush As Brush = New System.Drawing.Drawing2D.LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height), gBgColor1, gBgColor2, 90)
            e.Graphics.FillRectangle(objBrush, 0, 0, Me.Width, Me.Height)
        End Using
    End Sub

    Private Sub frmKeHoachMonChiTietChonMon_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Only Delete is forwarded, with the form itself; other keys get default handling.
        If e.KeyCode = Keys.Delete Then Call HandleCombo_Delkey(Me)
    End Sub

    ''' <summary>
    ''' One handler serves both combos and rebuilds the whole filter each time, so clearing a combo
    ''' (index -1) drops its condition.
    ''' </summary>
    Private Sub cmbKien_thuc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKien_thuc.SelectedIndexChanged, cmbKy_thu.SelectedIndexChanged
        If Loader Then
            Dim dv As DataView = grdViewCTDTChiTiet.DataSource
            Dim ss As String = "1=1 "
            If cmbKien_thuc.SelectedIndex >= 0 Then
                ' Knowledge is matched by the combo's bound value, but the Ky_thu test below uses
                ' the item position plus one, so index 1 filters on Ky_thu=2.
                ss += " AND Kien_thuc=" + cmbKien_thuc.SelectedValue.ToString
            End If
            If cmbKy_thu.SelectedIndex >= 0 Then
                ss += " AND Ky_thu=" + (cmbKy_thu.SelectedIndex + 1).ToString
            End If
            ' Quotes are doubled to keep the literal intact; with value 3, index 1 and text To'an
            ' the filter reads 1=1  AND Kien_thuc=3 AND Ky_thu=2 AND Ten_mon like'%To''an%'.
            If txtTen_mon.Text <> "" Then ss += " AND Ten_mon like'%" + txtTen_mon.Text.Trim().Replace("'", "''") + "%'"
            dv.RowFilter = ss
        End If
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Moving focus off the grid ends any cell edit in progress, so a box just ticked reaches
        ' the view before the loop reads Chon.
        cmbKien_thuc.Focus()
        dtKHMon.Columns.Add("ID_mon")
        dtKHMon.Columns.Add("So_hoc_trinh")
        dtKHMon.Columns.Add("STT_mon")
        dtKHMon.Columns.Add("Tong_so_tiet")
        dtKHMon.Columns.Add("Ly_thuyet")
        dtKHMon.Columns.Add("Thuc_hanh")
        dtKHMon.Columns.Add("Bai_tap")
        dtKHMon.Columns.Add("Bai_tap_lon")
        dtKHMon.Columns.Add("Thuc_tap")
        Dim dv As DataView = grdViewCTDTChiTiet.DataSource
        ' Only rows that pass the current RowFilter are walked, so a ticked subject hidden by the
        ' filter is not returned.
        For i As Integer = 0 To dv.Count - 1
            If dv(i)("Chon") Then
                Dim drNewRow As DataRow = dtKHMon.NewRow()
                drNewRow("ID_mon") = dv(i)("ID_mon")
                drNewRow("So_hoc_trinh") = dv(i)("So_hoc_trinh")
                drNewRow("STT_mon") = dv(i)("STT_mon")
                drNewRow("Tong_so_tiet") = dv(i)("Tong_so_tiet")
                ' A null or empty breakdown value turns into "" through ToString and is saved as
                ' 0; the same holds for the four lines below.
                drNewRow("Ly_thuyet") = IIf(dv(i)("Ly_thuyet").ToString = "", 0, dv(i)("Ly_thuyet"))
                drNewRow("Thuc_hanh") = IIf(dv(i)("Thuc_hanh").ToString = "", 0, dv(i)("Thuc_hanh"))
                drNewRow("Bai_tap") = IIf(dv(i)("Bai_tap").ToString = "", 0, dv(i)("Bai_tap"))
                drNewRow("Bai_tap_lon") = IIf(dv(i)("Bai_tap_lon").ToString = "", 0, dv(i)("Bai_tap_lon"))
                drNewRow("Thuc_tap") = IIf(dv(i)("Thuc_tap").ToString = "", 0, dv(i)("Thuc_tap"))
                dtKHMon.Rows.Add(drNewRow)
                mOK = True
            End If
        Next
        ' Closes even when nothing was ticked; the caller tells the two cases apart through OK.
        Me.Close()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub LoadComboBox()
        Try
            Dim dnmuc As New DanhMuc_BLL
            Dim dtDM As New DataTable
            ' Reads id and name pairs from the named knowledge table for the combo; on failure the
            ' message is shown and the combo stays empty.
            dtDM = dnmuc.DanhMuc_Load("svChuongTrinhDaoTaoKienThuc", "ID_kien_thuc", "Ten_kien_thuc")
            Call mdlCommon.FillCombo(cmbKien_thuc, dtDM)
        Catch ex As Exception
            mdlMsg.Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub FormatDataGridView(ByVal grdView As DataGridView)
        Try
            ' Removes any existing columns so that only the columns below are shown, each bound by
            ' DataPropertyName to a column of the same name in the view.
            grdView.Columns.Clear()
            grdView.AllowUserToOrderColumns = False
            Dim chkchoose As New DataGridViewCheckBoxColumn
            With chkchoose
                .Name = "Chon"
                .DataPropertyName = "Chon"
                .HeaderText = "Chọn"
                .Width = 40
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                ' The Chon tick box must stay editable, since Save picks rows by its value.
                .ReadOnly = False
            End With
            grdView.Columns.Add(chkchoose)

            Dim STTmonCol As New DataGridViewTextBoxColumn
            With STTmonCol
                .Name = "STT_mon"
                .DataPropertyName = "STT_mon"
                .HeaderText = "STT"
                .Width = 40
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .ReadOnly = False
            End With
            grdView.Columns.Add(STTmonCol)

            Dim monCol As New DataGridViewTextBoxColumn
            With monCol
                .Name = "Ten_mon"
                .DataPropertyName = "Ten_mon"
                .HeaderText = "Tên học phần"
                .Width = 300
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .DefaultCellStyle.NullValue = ""
                ' Subject name is the one read-only text column; the rest can be edited and Save
                ' copies the edited values.
                .ReadOnly = True
            End With
            grdView.Columns.Add(monCol)

            Dim SohoctrinhCol As New DataGridViewTextBoxColumn
            With SohoctrinhCol
                .Name = "So_hoc_trinh"
                .DataPropertyName = "So_hoc_trinh"
                .HeaderText = "Số học trình"
                .Width = 50
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .DefaultCellStyle.NullValue = ""
                .ReadOnly = False
            End With
            grdView.Columns.Add(SohoctrinhCol)

            Dim tongtietCol As New DataGridViewTextBoxColumn
            With tongtietCol
                .Name = "Tong_so_tiet"
                .DataPropertyName = "Tong_so_tiet"
                .HeaderText = "Tổng số tiết"
                .Width = 60
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .DefaultCellStyle.NullValue = ""
                .ReadOnly = False
            End With
            grdView.Columns.Add(tongtietCol)

            Dim LTheoryCol As New DataGridViewTextBoxColumn
            With LTheoryCol
                .Name = "Ly_thuyet"
                .DataPropertyName = "Ly_thuyet"
                .HeaderText = "Lý thuyết"
                .Width = 60
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .DefaultCellStyle.NullValue = ""
                .ReadOnly = False
            End With
            grdView.Columns.Add(LTheoryCol)

            Dim thuchanhCol As New DataGridViewTextBoxColumn
            With thuchanhCol
                .Name = "Thuc_hanh"
                .DataPropertyName = "Thuc_hanh"
                .HeaderText = "Thực hành"
                .Width = 60
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .DefaultCellStyle.NullValue = ""
                .ReadOnly = False
            End With
            grdView.Columns.Add(thuchanhCol)

            Dim baitapCol As New DataGridViewTextBoxColumn
            With baitapCol
                .Name = "Bai_tap"
                .DataPropertyName = "Bai_tap"
                .HeaderText = "Bài tập"
                .Width = 60
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .DefaultCellStyle.NullValue = ""
                .ReadOnly = False
            End With
            grdView.Columns.Add(baitapCol)

            Dim baitaplonCol As New DataGridViewTextBoxColumn
            With baitaplonCol
                .Name = "Bai_tap_lon"
                .DataPropertyName = "Bai_tap_lon"
                .HeaderText = "Bài tập lớn"
                .Width = 60
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .DefaultCellStyle.NullValue = ""
                .ReadOnly = False
            End With
            grdView.Columns.Add(baitaplonCol)

            Dim thuctapCol As New DataGridViewTextBoxColumn
            With thuctapCol
                .Name = "Thuc_tap"
                .DataPropertyName = "Thuc_tap"
                .HeaderText = "Thực tập"
                .Width = 60
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .DefaultCellStyle.NullValue = ""
                .ReadOnly = False
            End With
            grdView.Columns.Add(thuctapCol)

            Dim SoTopCol As New DataGridViewTextBoxColumn
            With SoTopCol
                .Name = "So_top"
                .DataPropertyName = "So_top"
                .HeaderText = "Số tốp"
                .Width = 60
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .DefaultCellStyle.NullValue = ""
                .ReadOnly = False
            End With
            grdView.Columns.Add(SoTopCol)

        Catch ex As Exception
            mdlMsg.Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    '-----khai bao thuoc tinh-----------
    Public Property OK() As Boolean
        Get
            ' The caller may also set this, for example to reset it before showing the form again.
            Return mOK
        End Get
        Set(ByVal Value As Boolean)
            mOK = Value
        End Set
    End Property

    ''' <summary>
    ''' Builds the same filter expression as the combo handler, so a change to one must be repeated
    ''' in the other; here a bad expression is caught and shown as a message.
    ''' </summary>
    Private Sub txtTen_mon_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtTen_mon.TextChanged
        Try
            If Loader Then
                Dim dv As DataView = grdViewCTDTChiTiet.DataSource
                Dim ss As String = "1=1 "
                If cmbKien_thuc.SelectedIndex >= 0 Then
                    ss += " AND Kien_thuc=" + cmbKien_thuc.SelectedValue.ToString
                End If
                If cmbKy_thu.SelectedIndex >= 0 Then
                    ss += " AND Ky_thu=" + (cmbKy_thu.SelectedIndex + 1).ToString
                End If
                ' The empty check uses the untrimmed text while the pattern is trimmed, so spaces
                ' alone still add a like'%%' condition.
                If txtTen_mon.Text <> "" Then ss += " AND Ten_mon like'%" + txtTen_mon.Text.Trim().Replace("'", "''") + "%'"
                dv.RowFilter = ss
            End If
        Catch ex As Exception
            mdlMsg.Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub
End Class
