' A WinForms form that links subjects to a certificate type across the training programs picked in
' the HeKhoaKhoaLop1 selector. When the selector reports a selection, grdMonHoc is filled with the
' subjects of those programs, and grdMonHocChungChi with the subjects already linked to the type
' chosen in cmbLoaiChungChi. The add button flags the checked subjects as certificate subjects
' through clsCTDT, which the caller must assign first. The delete button removes the checked
' links. The Loader flag, set once the certificate combo is filled, keeps filtering and
' certificate loading idle during startup.
Imports GarviLin.BLL
Imports GarviLin.BLL.Business
Imports GarviLin.UniLibrary
Public Class frmChungChiAddMonHoc
    Dim dsID_lop As String = "0"
    ''' <summary>
    ''' Stays False until FillComboBox finishes, so text filtering and Load_ChungChi do nothing
    ''' while the form is still loading.
    ''' </summary>
    Dim Loader As Boolean = False
    ''' <summary>
    ''' Comma-separated program IDs taken from the selector's ID_dt_list; it starts as "0", and
    ''' btnThem skips that value.
    ''' </summary>
    Dim dsID_dt As String = "0"
    Dim clsMonHoc As MonHoc_BLL
    ''' <summary>
    ''' Must be set by the caller before the add button is used, since btnThem calls it without
    ''' creating it.
    ''' </summary>
    Public clsCTDT As ChuongTrinhDaoTao_BLL
    Private mThoat As Boolean = False
    ''' <summary>
    ''' These presets, like the three fields below, are applied in Load only when greater than zero.
    ''' </summary>
    Public mID_he As Integer = 0
    Public mID_khoa As Integer = 0
    Public mKhoa_hoc As Integer = 0
    Public mID_chuyen_nganh As Integer = 0
    Private Sub frmChungChiAddMonHoc_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The selector's combos are filled first so that the preset SelectedValue assignments have
        ' items to match.
        HeKhoaKhoaLop1.Load_HeKhoaKhoa()
        If (mID_he > 0) Then
            HeKhoaKhoaLop1.cmbID_he.SelectedValue = mID_he
        End If
        If (mID_khoa > 0) Then
            HeKhoaKhoaLop1.cmbID_khoa.SelectedValue = mID_khoa
        End If
        If (mKhoa_hoc > 0) Then
            HeKhoaKhoaLop1.cmbKhoa_hoc.SelectedValue = mKhoa_hoc
        End If
        If (mID_chuyen_nganh > 0) Then
            HeKhoaKhoaLop1.cmbID_chuyen_nganh.SelectedValue = mID_chuyen_nganh
        End If
        FillComboBox()
        SetUpDataGridView(grdMonHocChungChi)
    End Sub

    Private Sub frmChungChiAddMonHoc_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Draws a 90-degree gradient from gBgColor1 to gBgColor2 over the whole form; Using
        ' disposes the brush after each paint.
        Using Bg As System.Drawing.Brush = New System.Drawing.Drawing2D.LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height), mdlCommon.gBgColor1, mdlCommon.gBgColor2, 90)
            e.Graphics.FillRectangle(Bg, 0, 0, Me.Width, Me.Height)
        End Using
    End Sub

    ''' <summary>
    ''' Raised by the selector when a selection is complete; it reloads the subject list and the
    ''' certificate list for the new program IDs.
    ''' </summary>
    Private Sub HeKhoaKhoaLop1_HeKhoaKhoaChuyenNganhLop_Selected_() Handles HeKhoaKhoaLop1.HeKhoaKhoaChuyenNganhLop_Selected_
        Load_MonHoc()
        Load_ChungChi()
    End Sub
    Private Sub frmChungChiAddMonHoc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If (e.KeyCode = Keys.Delete) Then
            mdlCommon.HandleCombo_Delkey(Me)
        End If
    End Sub
    Private Sub FillComboBox()
        Dim oDM As New DanhMuc_BLL
        Dim dt As DataTable
        ' Loads the certificate types, with ID_chung_chi as the value and Loai_chung_chi as the
        ' display text.
        dt = oDM.DanhMuc_Load("svLoaiChungchi", "ID_chung_chi", "Loai_chung_chi")
        FillCombo(cmbLoaiChungChi, dt)

        mdlCommon.SetQuyenTruyCap(Nothing, btnThem, Nothing, btnXoa)
        ' Set last, so earlier selection events cannot run the filter or certificate load before
        ' the combo has items.
        Loader = True
    End Sub
    Sub Load_MonHoc()
        Try
            dsID_dt = HeKhoaKhoaLop1.ID_dt_list
            clsMonHoc = New MonHoc_BLL(dsID_dt, 0)
            SetUpDataGridView(grdMonHoc)
            ' Binding DefaultView lets the text boxes apply RowFilter, and lets btnThem and the
            ' check-all box cast DataSource back to a DataView.
            grdMonHoc.DataSource = clsMonHoc.DanhSachMonHoc.DefaultView
        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    ''' <summary>
    ''' Handles both text boxes; each keystroke rebuilds the whole filter from both fields.
    ''' </summary>
    Private Sub txtKy_hieu_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKy_hieu.TextChanged, txtTen_mh.TextChanged
        If (Loader) Then
            Dim strFilter As String = "1=1"
            If (txtKy_hieu.Text.Trim <> "") Then
                ' Quotes are doubled so they stay literal, and the trailing % makes it a prefix
                ' match: "AB" and "To" give "1=1 AND Ky_hieu LIKE 'AB%' AND Ten_mon LIKE 'To%'".
                strFilter = strFilter + " AND Ky_hieu LIKE '" + txtKy_hieu.Text.Trim.Replace("'", "''") + "%'"
            End If
            If (txtTen_mh.Text.Trim <> "") Then
                strFilter = strFilter + " AND Ten_mon LIKE '" + txtTen_mh.Text.Trim.Replace("'", "''") + "%'"
            End If
            ' Late-bound; this relies on DataSource being the DataView bound by Load_MonHoc.
            grdMonHoc.DataSource.RowFilter = strFilter
        End If
    End Sub

    ''' <summary>
    ''' An empty handler stops the grid from showing its default error dialog for bad cell values.
    ''' </summary>
    Private Sub dgvMonHoc_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles grdMonHoc.DataError

    End Sub

    Private Sub btnThem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnThem.Click
        Try
            txtKy_hieu.Focus()
            ' With the initial "0" this yields one element, which the positive check below skips.
            Dim arID_dt() As String = dsID_dt.Split(CChar(","))

            Thoat = False
            grdMonHocChungChi.EndEdit()
            If Not cmbLoaiChungChi.SelectedValue Is Nothing Then
                Dim dv As DataView = CType(grdMonHoc.DataSource, DataView)
                Dim ID_mon As Integer = 0
                Dim ID_chung_chi As Integer = 0
                ' The view is filtered, so rows hidden by the text filter are not processed even
                ' if they are checked.
                For i As Integer = 0 To dv.Count - 1
                    If CBool(dv.Item(i)("Chon")) Then
                        ID_mon = dv.Item(i)("ID_mon").ToString
                        ID_chung_chi = CInt(cmbLoaiChungChi.SelectedValue)
                        For iPos As Integer = 0 To arID_dt.Length - 1
                            If arID_dt(iPos) > 0 Then
                                ' Only programs that already contain the subject (nonzero result)
                                ' get the certificate type updated.
                                Dim ID_Temp As Integer = clsCTDT.CheckExist_ChuongTrinhDaoTao_Mon(arID_dt(iPos), ID_mon)
                                If ID_Temp <> 0 Then
                                    Call clsCTDT.Update_ChuongTrinhDaoTao_MonChungChi(arID_dt(iPos), ID_mon, ID_chung_chi)
                                    Dim idxTemp As Integer = 0
                                    idxTemp = clsCTDT.Tim_idx(arID_dt(iPos))
                                    If idxTemp >= 0 Then
                                        ' Also flags the cached program detail held by clsCTDT,
                                        ' when Tim_idx finds that program in its list.
                                        clsCTDT.get_ChuongTrinhDaoTao(idxTemp).ChuongTrinhDaoTaoChiTiet.Khong_tinh_TBCHT = True
                                    End If
                                End If
                            End If
                        Next
                    End If
                Next
                cmbLoaiChungChi_SelectedIndexChanged(sender, e)

                Thongbao("Bạn đã gán thành công môn chứng chỉ!", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                chkCheck_all.Checked = False

                ' Reloading clears every Chon tick, and a new DefaultView has no filter, so the
                ' text filter is reapplied right after.
                Load_MonHoc()
                txtKy_hieu_TextChanged(sender, e)
            Else
                Thongbao("Bạn phải chọn loại chứng chỉ!", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
            End If
        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    Private Sub btnXoa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXoa.Click
        Try

            grdMonHocChungChi.EndEdit()
            ' This is Nothing until Load_ChungChi has bound a view, and the sub exits in that
            ' case.
            Dim dv As DataView = CType(grdMonHocChungChi.DataSource, DataView)
            If dv Is Nothing Then Exit Sub
            Dim clsLoai As New LoaiChungChiDanhSachMon_BLL
            For i As Integer = 0 To dv.Count - 1
                If dv.Item(i)("Chon") = 1 Then
                    ' Each link is deleted by its certificate, subject and program keys.
                    clsLoai.Delete_LoaiChungChiDanhSachMon(CInt(dv.Item(i)("ID_chung_chi")), CInt(dv.Item(i)("ID_mon")), CInt(dv.Item(i)("ID_dt")))
                End If
            Next

            ' Reloads the certificate grid so deleted links disappear.
            cmbLoaiChungChi_SelectedIndexChanged(sender, e)
            chkCheck_all1.Checked = False
        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    Private Sub Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Excel.Click
        Me.Cursor = Cursors.WaitCursor

        Try
            Dim dv_excel As DataView = grdMonHocChungChi.DataSource
            Dim clsExcel As New ExportToExcel
            Dim ArrTieuDe As New ArrayList

            ' Two bold title rows: a fixed heading over C1:F1 and the selector's Tieu_de in upper
            ' case over B2:K2.
            ArrTieuDe.Add(New Xls_title("C1", "F1", "DANH SÁCH MÔN HỌC CHỨNG CHỈ", New Font("Arial", 12, FontStyle.Bold), Drawing.Color.Black))
            ArrTieuDe.Add(New Xls_title("B2", "K2", HeKhoaKhoaLop1.Tieu_de.ToUpper, New Font("Arial", 12, FontStyle.Bold), Drawing.Color.Black))


            Dim sHeadText As String = ""
            clsExcel.ExportFromDataGridViewToExcel(grdMonHocChungChi, ArrTieuDe, 4, 1, "Times New Roman", 12)
        Catch ex As Exception
            ' Export errors are shown to the user rather than rethrown, so the cursor below is
            ' still restored.
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
        Me.Cursor = Cursors.Default
    End Sub


    Private Sub chkCheck_all_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCheck_all.CheckedChanged
        Dim dv As DataView = CType(grdMonHoc.DataSource, DataView)
        If dv Is Nothing Then Exit Sub
        For i As Integer = 0 To dv.Count - 1
            ' Only rows visible under the current filter are ticked or unticked.
            dv.Item(i)("Chon") = chkCheck_all.Checked

        Next
        grdMonHoc.DataSource = dv
    End Sub

    Private Sub chkCheck_all1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCheck_all1.CheckedChanged
        Dim dv As DataView = CType(grdMonHocChungChi.DataSource, DataView)
        If dv Is Nothing Then Exit Sub
        For i As Integer = 0 To dv.Count - 1
            dv.Item(i)("Chon") = chkCheck_all1.Checked

        Next
        grdMonHocChungChi.DataSource = dv
    End Sub

    Private Sub cmbLoaiChungChi_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLoaiChungChi.SelectedIndexChanged
        ' Also called directly by the add and delete buttons to refresh the right-hand grid.
        Load_ChungChi()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        ' Set before closing so the caller can tell the form was closed with this button; btnThem
        ' sets it back to False.
        Thoat = True
        Me.Close()
    End Sub

    Public Property Thoat() As Boolean
        Get
            Return mThoat
        End Get
        Set(ByVal Value As Boolean)
            mThoat = Value
        End Set
    End Property

    Public Sub Load_ChungChi()
        Try
            If Loader Then
                dsID_dt = HeKhoaKhoaLop1.ID_dt_list
                Dim cls_CC As New LoaiChungChiDanhSachMon_BLL
                Dim ID_chung_chi As Integer

                ' If no type is selected, CInt(Nothing) gives 0, and the load is made with 0.
                ID_chung_chi = CInt(cmbLoaiChungChi.SelectedValue)
                Dim dt_CC As DataTable = cls_CC.Load_LoaiChungChiDSChuongTrinhDaoTao(dsID_dt, ID_chung_chi)
                grdMonHocChungChi.DataSource = dt_CC.DefaultView
            End If
        Catch ex As Exception
            Throw (ex)
        End Try

    End Sub
End Class
