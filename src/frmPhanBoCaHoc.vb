''' <summary>
''' Assigns classes to a study shift using two grids: one lists classes with no shift (loaded with
''' code -1) and the other lists classes of the shift picked in cmbCa_hoc. The add and remove
''' buttons move checked rows between the two in-memory tables, stamping each with the shift code or
''' -1, and the save button writes every visible row of both grids back through Lop_BLL. Three combo
''' boxes build one row filter that is applied to both grids. The Loader flag holds back filtering
''' until Load has bound the grids and filled the combos.
''' </summary>
Public Class frmPhanBoCaHoc
    Dim clsLop As GarviLin.BLL.Business.Lop_BLL
    ''' <summary>
    ''' Stays False until Load finishes, so the filter handler ignores combo change events raised
    ''' while the form is still being built.
    ''' </summary>
    Private Loader As Boolean = False

    Private Sub frmPhanBoCaHoc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Call mdlCommon.SetUpDataGridView(grdViewLop)
            Call mdlCommon.SetUpDataGridView(grdViewLopCaHoc)
            clsLop = New GarviLin.BLL.Business.Lop_BLL()

            ' Shift code -1 returns the classes with no shift; this grid is the pool that classes
            ' are picked from.
            Dim dtb As DataTable = clsLop.DanhSachLopCaHoc(-1)
            grdViewLop.DataSource = dtb.DefaultView

            ' Setting index 0 raises SelectedIndexChanged, which loads the shift grid; Loader is
            ' still False at this point, so the filter call made there does nothing.
            cmbCa_hoc.SelectedIndex = 0
            LoadComboBox()
            ' Only from here on do combo changes apply filters.
            Loader = True
        Catch ex As Exception

            Call mdlMsg.Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)

        End Try
    End Sub
    Private Sub frmPhanBoCaHoc_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim br As Brush

        ' The brush paints the whole form with a vertical gradient (angle 90) between the two
        ' shared colors. A new brush is made on each paint and disposed right after filling.
        br = New System.Drawing.Drawing2D.LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height), mdlCommon.gBgColor1, mdlCommon.gBgColor2, 90)
        e.Graphics.FillRectangle(br, 0, 0, Me.Width, Me.Height)
        br.Dispose()
    End Sub

    Private Sub frmPhanBoCaHoc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Delete Then
            ' The Delete key is passed to the shared helper along with the whole form.
            mdlCommon.HandleCombo_Delkey(Me)
        End If
    End Sub

    Private Sub cmbCa_hoc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCa_hoc.SelectedIndexChanged
        Try
            If cmbCa_hoc.SelectedIndex >= 0 Then
                clsLop = New GarviLin.BLL.Business.Lop_BLL()

                ' The combo index is the shift code: 0, 1 and 2 follow the order of the items.
                ' Changing the shift reloads both grids from the database, so any moves not yet
                ' saved are dropped, and the filters are applied again.
                Dim dtb As DataTable = clsLop.DanhSachLopCaHoc(cmbCa_hoc.SelectedIndex)
                grdViewLopCaHoc.DataSource = dtb.DefaultView
                ' This counts every row of the shift before filtering; the filter call below sets
                ' the label again to the filtered count.
                lblSo_lop.Text = dtb.Rows.Count
                ' The pool is reloaded as well, so both grids match the database again.
                grdViewLop.DataSource = clsLop.DanhSachLopCaHoc(-1).DefaultView
                ' The filter handler is called directly to reapply the current filters to the new
                ' views; it reads neither argument.
                cmbID_he_SelectedIndexChanged(Nothing, Nothing)
            Else
                grdViewLopCaHoc.DataSource = Nothing
            End If

        Catch ex As Exception
            Call mdlMsg.Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Try
            Dim dtv As New DataView
            Dim dtvCaHoc As New DataView
            dtv = grdViewLop.DataSource
            dtvCaHoc = grdViewLopCaHoc.DataSource
            ' The loop walks backwards because deleting a row drops it from the view and shifts
            ' the later indexes; going forward would skip the row after each one that is moved.
            For i As Int32 = dtv.Count - 1 To 0 Step -1
                If dtv.Item(i).Item("Chon") Then
                    Dim dtrNew As DataRow
                    ' The new row comes from the target table, so it has that table's schema;
                    ' copying ItemArray relies on both tables having the same columns in the same
                    ' order.
                    dtrNew = dtvCaHoc.Table.NewRow
                    dtrNew.ItemArray = dtv.Item(i).Row.ItemArray
                    dtrNew.Item("Chon") = False
                    ' The combo index is stored as the shift code; for example, index 2 stores 2.
                    dtrNew.Item("Ca_hoc") = CType(cmbCa_hoc.SelectedIndex, EnumNConst.eCA_HOC)
                    dtv.Item(i).Row.Delete()
                    dtvCaHoc.Table.Rows.Add(dtrNew)
                End If
            Next
            ' AcceptChanges commits the deletes and adds, so deleted rows leave the tables for
            ' good. The database is not touched until save.
            dtv.Table.AcceptChanges()
            dtvCaHoc.Table.AcceptChanges()
            lblSo_lop.Text = dtvCaHoc.Count
        Catch ex As Exception
            Call mdlMsg.Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try
            Dim dtv As New DataView
            Dim dtvCaHoc As New DataView
            dtv = grdViewLop.DataSource
            dtvCaHoc = grdViewLopCaHoc.DataSource
            For i As Int32 = dtvCaHoc.Count - 1 To 0 Step -1
                If dtvCaHoc.Item(i).Item("Chon") Then
                    Dim dtrNew As DataRow
                    dtrNew = dtv.Table.NewRow
                    dtrNew.ItemArray = dtvCaHoc.Item(i).Row.ItemArray
                    dtrNew.Item("Chon") = False
                    ' -1 marks no shift, which is the same code the pool is loaded with.
                    dtrNew.Item("Ca_hoc") = -1
                    dtv.Table.Rows.Add(dtrNew)
                    dtvCaHoc.Item(i).Row.Delete()
                End If
            Next
            dtv.Table.AcceptChanges()
            dtvCaHoc.Table.AcceptChanges()
            ' The label shows the filtered count of the shift grid.
            lblSo_lop.Text = dtvCaHoc.Count
        Catch ex As Exception
            Call mdlMsg.Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            Dim dtv As DataView
            dtv = grdViewLop.DataSource

            ' The loop runs over the view, so only rows that pass the current filter are written,
            ' one call per row.
            For i As Int32 = 0 To dtv.Count - 1
                clsLop.Update_Lop_CaHoc(dtv.Item(i).Item("ID_lop"), -1)
            Next

            dtv = grdViewLopCaHoc.DataSource

            For i As Int32 = 0 To dtv.Count - 1
                ' Each row in the shift grid is saved with the currently selected combo index as
                ' its shift.
                clsLop.Update_Lop_CaHoc(dtv.Item(i).Item("ID_lop"), cmbCa_hoc.SelectedIndex)
            Next
            ' This is reached only after every call succeeds; an exception partway through stops
            ' the loop, and rows written before it stay written.
            Call mdlMsg.Thongbao("Đã cập nhật ca học thành công !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        Catch ex As Exception
            Call mdlMsg.Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub chkAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAll.CheckedChanged
        Try
            Dim dtv As New DataView
            dtv = grdViewLop.DataSource
            For i As Int32 = 0 To dtv.Count - 1
                ' Only rows visible through the current filter are marked.
                dtv.Item(i).Item("Chon") = chkAll.CheckState
            Next
        Catch ex As Exception
            Call mdlMsg.Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub chkAll1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAll1.CheckedChanged
        Try
            Dim dtv As New DataView
            dtv = grdViewLopCaHoc.DataSource
            For i As Int32 = 0 To dtv.Count - 1
                ' As above, only the filtered rows of the shift grid are marked.
                dtv.Item(i).Item("Chon") = chkAll1.CheckState
            Next
        Catch ex As Exception
            Call mdlMsg.Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub cmbID_he_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbID_he.SelectedIndexChanged, cmbID_khoa.SelectedIndexChanged, cmbKhoa_hoc.SelectedIndexChanged
        Try
            If Loader Then
                Dim dtv As DataView
                Dim dtv1 As DataView
                dtv = grdViewLop.DataSource
                dtv1 = grdViewLopCaHoc.DataSource
                ' "1=1" keeps the filter valid when no combo is chosen and lets each condition be
                ' added with a leading AND.
                Dim strfilter As String = "1=1"
                ' A value of 0 or less means no condition on that field; for example, ID_he 3 with
                ' the other two at 0 gives "1=1 AND ID_he=3".
                If cmbID_he.SelectedValue > 0 Then
                    strfilter += " AND ID_he=" & cmbID_he.SelectedValue.ToString
                End If
                If cmbID_khoa.SelectedValue > 0 Then
                    strfilter += " AND ID_khoa=" & cmbID_khoa.SelectedValue.ToString
                End If
                If cmbKhoa_hoc.SelectedValue > 0 Then
                    strfilter += " AND Khoa_hoc=" & cmbKhoa_hoc.SelectedValue.ToString
                End If
                dtv.RowFilter = strfilter
                ' The same filter on both grids keeps the same set of classes in view when rows
                ' move between them.
                dtv1.RowFilter = strfilter
                lblSo_lop.Text = dtv1.Count
            End If
        Catch ex As Exception
            Call mdlMsg.Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the three filter combos from Lop_BLL. clsLop must already be set, which Load does
    ''' before calling this.
    ''' </summary>
    Private Sub LoadComboBox()
        Try
            Dim dtb As New DataTable
            dtb = clsLop.He_dao_tao()
            Call mdlCommon.FillCombo(cmbID_he, dtb)
            dtb = clsLop.Khoa()
            Call mdlCommon.FillCombo(cmbID_khoa, dtb)
            dtb = clsLop.Khoa_hoc()
            Call mdlCommon.FillCombo(cmbKhoa_hoc, dtb)
        Catch ex As Exception
            Call mdlMsg.Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub
End Class
