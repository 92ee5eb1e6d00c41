' Shows the merged classes for one term and school year, and lets the user tick rows to delete
' those merged classes or their timetable events. ShowDialog stores the term and year, and the
' Load handler then fills the grid with them through LopGep_BLL. The Chon column of the grid's
' DataView is the shared selection state: the select-all checkbox sets it, and both delete buttons
' read it row by row.
Imports System.Data
Imports System.Data.SqlClient
Imports GarviLin.BLL
Imports GarviLin.BLL.Business
Imports System


Public Class frmLopGepList
    ''' <summary>
    ''' Set by ShowDialog and passed to DanhSachLopGep on both the first load and the reload after a
    ''' delete; if ShowDialog was not used, 0 and "" are sent.
    ''' </summary>
    Private mHoc_ky As Integer = 0
    Private mNam_hoc As String = ""
    ''' <summary>
    ''' Public so the caller can set the week plan; cmdXoaTKB does nothing while it is 0 or less.
    ''' </summary>
    Public mID_kh_tuan As Integer = 0


    '------------------------------------------------------
    'Purpose:   Load dữ liệu vào ComboBox
    '------------------------------------------------------
    Private Sub LoadComboBox()
        Try
            Dim objBo As New KeHoachLop_BLL
            Dim dtb As New DataTable

            dtb = objBo.Load_KeHoachNam_List
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

   
    ''' <summary>
    ''' Sets the fields before calling Show, so Load reads them. Because Show is used, the call
    ''' returns without waiting for the form to close.
    ''' </summary>
    Public Overloads Sub ShowDialog(ByVal Hoc_ky As Integer, ByVal Nam_hoc As String)
        mHoc_ky = Hoc_ky
        mNam_hoc = Nam_hoc
        MyBase.Show()
    End Sub

    Private Sub frmLopGepList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Delete Then HandleCombo_Delkey(Me)
    End Sub

    Private Sub frmLopGepList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            SetUpDataGridView(grdViewLopGep)
            LoadComboBox()
            '-------------------------------------
            Dim objBO As New LopGep_BLL
            Dim dtb As DataTable
            'Load du lieu vao luoi
            objBO = New LopGep_BLL
            dtb = objBO.DanhSachLopGep(mHoc_ky, mNam_hoc)
            grdViewLopGep.DataSource = dtb.DefaultView
            ' Shows the number of rows in the view, for example 4 when four merged classes are
            ' listed.
            labSo_lop.Text = dtb.DefaultView.Count
            '-------------------------------
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub frmLopGepList_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        'Tạo hình nền chương trình (được vẽ khi Form_Paint)
        Dim brush As Brush
        ' The 90-degree angle gives a top-to-bottom gradient across the whole form; the brush is
        ' disposed right after the fill.
        brush = New System.Drawing.Drawing2D.LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height), gBgColor1, gBgColor2, 90)
        e.Graphics.FillRectangle(brush, 0, 0, Me.Width, Me.Height)
        brush.Dispose()
    End Sub


    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        ' Commits a checkbox edit still open in the grid so the Chon value read below matches the
        ' last click.
        grdViewLopGep.EndEdit()
        cmdDelete.Select()

        Dim dtv As DataView = grdViewLopGep.DataSource

        Dim ID_lop_gep As Integer = 0

        Dim objBO As New LopGep_BLL

        If Thongbao("Chắc chắn bạn muốn xóa lớp gép này không, khi xóa sự kiện đã xếp TKB cũng bị xóa cùng?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Thông báo", ContentAlignment.MiddleCenter) = MsgBoxResult.Yes Then
            For i As Integer = 0 To dtv.Count - 1
                If CBool(dtv.Item(i).Item("Chon")) Then
                    ID_lop_gep = dtv.Item(i).Item("ID_lop_gep")

                    ' For each ticked row, the merged class is deleted first and its subject plan
                    ' is updated with the same ID; with rows 0 to 2 and only row 1 ticked, one
                    ' such pair of calls is made.
                    objBO.Delete_LopGep(ID_lop_gep)
                    objBO.Update_LopGep_KeHoachMon(ID_lop_gep)
                End If
            Next

            'Load du lieu vao luoi
            objBO = New LopGep_BLL
            Dim dtb As DataTable
            'Load du lieu vao luoi
            dtb = objBO.DanhSachLopGep(mHoc_ky, mNam_hoc)
            grdViewLopGep.DataSource = dtb.DefaultView
            labSo_lop.Text = dtb.DefaultView.Count

            Thongbao("Đã xóa lớp gép thành công !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End If
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub chkAll1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAll1.CheckedChanged
        Try
            Dim dtv As DataView = grdViewLopGep.DataSource
            For i As Integer = 0 To dtv.Count - 1
                ' Writes the checkbox state into every row of the current view.
                dtv.Item(i).Item("Chon") = chkAll1.Checked
            Next
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub cmdXoaTKB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdXoaTKB.Click
        Try
            grdViewLopGep.EndEdit()
            ' With no week plan set, the click has no effect and shows no message.
            If mID_kh_tuan > 0 Then
                Dim dtv As DataView = grdViewLopGep.DataSource

                Dim ID_lop_gep As Integer = 0

                Dim objBO As New Scheduling_BLL

                If Thongbao("Chắc chắn bạn muốn Thời khóa biểu của các lớp đã chọn?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Thông báo", ContentAlignment.MiddleCenter) = MsgBoxResult.Yes Then
                    For i As Integer = 0 To dtv.Count - 1
                        If CBool(dtv.Item(i).Item("Chon")) Then
                            ID_lop_gep = dtv.Item(i).Item("ID_lop_gep")

                            ' Each ticked merged-class ID is sent as a string together with the
                            ' week plan ID; the rows stay in the grid.
                            objBO.DeleteDB_LopGhep(mID_kh_tuan, CStr(ID_lop_gep))
                        End If
                    Next

                    Thongbao("Đã xóa Thời khóa biểu lớp ghép thành công !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                End If
            End If
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

End Class
