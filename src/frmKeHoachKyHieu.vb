' Maintains the KeHoachKyHieu records in a grid with an edit panel, switching between a browse
' mode and an edit mode. Load fills the grid from the business layer. Each change of current cell
' copies the selected row into the fields and into mID_ky_hieu, which delete and save then use.
' Add clears the fields and sets mID_ky_hieu to 0 so that save inserts, while Edit keeps the
' loaded ID so that save updates. After a save or delete, the grid is reloaded from the business
' layer.
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.DataGridView
Imports GarviLin
Imports GarviLin.BLL

Public Class frmKeHoachKyHieu
    ''' <summary>
    ''' Stays False until loading has finished, so CurrentCellChanged events raised while the grid
    ''' is being bound do not copy rows into the fields.
    ''' </summary>
    Private Loader As Boolean = False
    ''' <summary>
    ''' ID of the record shown in the fields; 0 means a new record, and cmdSave_Click updates only
    ''' when it is above 0.
    ''' </summary>
    Private mID_ky_hieu As Integer = 0
    Private mEdit As Boolean = False

    Private Sub frmMonHocList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' The Delete key is handed to HandleCombo_Delkey for the whole form before any other
        ' check.
        If e.KeyCode = Keys.Delete Then
            HandleCombo_Delkey(Me)
        End If
        If Not Loader Then Exit Sub
    End Sub

    Private Sub frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            SetUpDataGridView(grdKyHieu)
            Enable_controls(False)
            Dim obj As New BLL.Business.KeHoachKyHieu_BLL
            'Load dữ liệu cho gridview
            Dim table As DataTable = obj.Load_KeHoachKyHieu_List()
            grdKyHieu.DataSource = table.DefaultView
            SetQuyenTruyCap(Nothing, cmdAdd, cmdEdit, cmdDelete)
            ' Loader is set only after the grid is bound; CheckSelectedGridView then fills the
            ' fields from whichever row the binding made current.
            Loader = True
            CheckSelectedGridView()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmMonHocList_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' The 90 degree angle runs the gradient from gBgColor1 at the top to gBgColor2 at the
        ' bottom; the brush is disposed on every paint.
        Dim lgBrush As New LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height), gBgColor1, gBgColor2, 90.0F)
        e.Graphics.FillRectangle(lgBrush, 0, 0, Me.Width, Me.Height)
        lgBrush.Dispose()
    End Sub


    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Try
            Enable_controls(True)
            Clear_controls()
            ' Zero marks the record as new, so cmdSave_Click takes the insert path.
            mID_ky_hieu = 0
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        Try
            ' Only unlocks the fields; mID_ky_hieu keeps the selected row's ID, so a save updates
            ' that row.
            Enable_controls(True)
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            ' CheckSelectedGridView runs first and refreshes mID_ky_hieu from the current row;
            ' with no row it returns False, and AndAlso skips the confirmation box.
            If CheckSelectedGridView() AndAlso Thongbao("Chắc chắn bạn muốn xóa không?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Thông báo", ContentAlignment.MiddleCenter) = MsgBoxResult.Yes Then
                Dim obj As New BLL.Business.KeHoachKyHieu_BLL
                obj.Delete_KeHoachKyHieu(mID_ky_hieu)
                grdKyHieu.DataSource = obj.Load_KeHoachKyHieu_List().DefaultView
            End If
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Enable_controls(False)
        ' Re-reads the current row so typed or cleared fields show the stored values again, and
        ' mID_ky_hieu returns to the row's ID after Add set it to 0.
        CheckSelectedGridView()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
    Private Function CheckSelectedGridView() As Boolean
        Dim row As DataGridViewRow = grdKyHieu.CurrentRow
        If Not row Is Nothing Then
            ' Cells are read by column name, so the table from Load_KeHoachKyHieu_List must
            ' contain all six of these columns.
            mID_ky_hieu = CInt(row.Cells("ID_ky_hieu").Value)
            txtKy_hieu.Text = CStr(row.Cells("Ky_hieu").Value)
            txtTen_ky_hieu.Text = CStr(row.Cells("Ten_ky_hieu").Value)
            txtbgColorName.Text = CStr(row.Cells("bgColorName").Value)
            txttxtColorName.Text = CStr(row.Cells("txtColorName").Value)
            chkHoc_van_hoa.Checked = CBool(row.Cells("Hoc_van_hoa").Value)
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub Enable_controls(ByVal status As Boolean)
        txtKy_hieu.Enabled = status
        txtTen_ky_hieu.Enabled = status
        txtbgColorName.Enabled = status
        txttxtColorName.Enabled = status
        chkHoc_van_hoa.Enabled = status

        ' Add, Edit and Delete show only in browse mode, and Save and Cancel only in edit mode.
        cmdAdd.Visible = Not status
        cmdSave.Visible = status
        cmdEdit.Visible = Not status
        cmdDelete.Visible = Not status
        cmdCancel.Visible = status
    End Sub
    Private Sub Clear_controls()
        txtKy_hieu.Text = ""
        txtTen_ky_hieu.Text = ""
        txtbgColorName.Text = ""
        txttxtColorName.Text = ""
        chkHoc_van_hoa.Checked = False
    End Sub
    Private Function GetValueFormUI() As Entity.Entity.KeHoachKyHieu
        Dim obj As New Entity.Entity.KeHoachKyHieu
        obj.ID_ky_hieu = mID_ky_hieu
        obj.Ky_hieu = txtKy_hieu.Text.Trim
        obj.Ten_ky_hieu = txtTen_ky_hieu.Text.Trim
        obj.bgColorName = txtbgColorName.Text.Trim
        obj.txtColorName = txttxtColorName.Text.Trim()
        obj.Hoc_van_hoa = chkHoc_van_hoa.Checked
        Return obj
    End Function
    Private Sub grdKyHieu_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdKyHieu.CurrentCellChanged
        If Loader = True Then CheckSelectedGridView()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            Dim obj As New BLL.Business.KeHoachKyHieu_BLL
            Dim objEntity As Entity.Entity.KeHoachKyHieu

            objEntity = GetValueFormUI()

            ' For example, after Add the ID is 0, so the symbol is inserted only if
            ' KeHoachKyHieu_CheckExits returns 0; after Edit on a row with ID 5, that row is
            ' updated without the duplicate check.
            If objEntity.ID_ky_hieu > 0 Then
                obj.Update_KeHoachKyHieu(objEntity, objEntity.ID_ky_hieu)
            Else
                If obj.KeHoachKyHieu_CheckExits(objEntity.Ky_hieu) = 0 Then
                    obj.Insert_KeHoachKyHieu(objEntity)
                Else
                    Thongbao("Ký hiệu đã tồn tại, bạn không thể thêm mới!", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                End If
            End If

            ' Edit mode ends and the grid reloads even after the duplicate message, so the typed
            ' values are replaced by the current row.
            Enable_controls(False)
            'Load dữ liệu cho gridview
            Dim table As DataTable = obj.Load_KeHoachKyHieu_List()
            grdKyHieu.DataSource = table.DefaultView
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

End Class
