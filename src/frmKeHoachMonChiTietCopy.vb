' A modal dialog for picking a source class to copy from, narrowed to the caller's education
' system, course year and specialization. The caller uses the ShowDialog overload, which stores
' those filters before the form's Load event builds the class combo and grid from them. Clicking
' copy records the selected class in ID_lop1 and sets Copy to True, while exit leaves Copy False,
' so the caller reads both properties after the dialog closes.
Imports GarviLin.BLL.Business
Public Class frmKeHoachMonChiTietCopy

    Dim Loader As Boolean = False
    Dim mID_lop1 As Integer = 0, mID_lop As Integer = 0, mID_he As Integer = 0, mKhoa_hoc As Integer = 0, mID_chuyen_nganh As Integer = 0
    Dim mCopy As Boolean = False


    
#Region "Common"
    ''' <summary>
    ''' Any filter value of zero is left out of the row filter. For example, ID_he=2 and Khoa_hoc=0
    ''' give "1=1 AND ID_he=2".
    ''' </summary>
    Private Sub LoadComboBox()
        Try
            Dim lop As New Lop_BLL(gobjUser.dsID_lop)
            Dim dv1 As DataView = lop.Danh_sach_lop_dang_hoc.DefaultView
            Dim dv As DataView = lop.Danh_sach_lop_dang_hoc.DefaultView
            Dim where As String = "1=1", where_ As String = "1=1"
            If mID_he > 0 Then where &= " AND ID_he=" & mID_he.ToString
            If mKhoa_hoc > 0 Then where &= " AND Khoa_hoc=" & mKhoa_hoc.ToString
            If mID_chuyen_nganh > 0 Then where &= " AND ID_chuyen_nganh=" & mID_chuyen_nganh.ToString

            ' The grid filter omits the specialization condition, so the grid can list more
            ' classes than the combo.
            If mID_he > 0 Then where_ &= " AND ID_he=" & mID_he.ToString
            If mKhoa_hoc > 0 Then where_ &= " AND Khoa_hoc=" & mKhoa_hoc.ToString

            dv1.RowFilter = where
            dv.RowFilter = where_
            FillCombo(cmbID_lop1, dv1, "ID_lop", "Ten_lop")
            ' Preselects the caller's current class when it passes the combo filter.
            cmbID_lop1.SelectedValue = mID_lop
            dg.DataSource = dv

        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    ''' <summary>
    ''' Returns False and refocuses the combo when no source class is selected.
    ''' </summary>
    Public Function ValidDate() As Boolean
        ValidDate = True
        If cmbID_lop1.SelectedIndex < 0 Then
            Thongbao("Bạn phải chọn từ lớp để sao chép !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
            cmbID_lop1.Focus()
            Return False
        End If
    End Function

    ''' <summary>
    ''' The fields must be set before MyBase.ShowDialog, because the Load handler reads them.
    ''' </summary>
    Public Overloads Sub ShowDialog(ByVal ID_he As Integer, ByVal Khoa_hoc As Integer, ByVal ID_chuyen_nganh As Integer, ByVal ID_lop As Integer)
        mID_he = ID_he
        mKhoa_hoc = Khoa_hoc
        mID_chuyen_nganh = ID_chuyen_nganh
        mID_lop = ID_lop
        MyBase.ShowDialog()
    End Sub
    Private Sub frmKeHoachMonChiTietCopy_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetUpDataGridView(dg)
        LoadComboBox()
        Loader = True
    End Sub

#End Region

#Region "Event"
    Private Sub frmKeHoachMonChiTietCopy_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Me.Paint
        ' The 90-degree angle paints the form with a vertical gradient.
        Using mpaint As System.Drawing.Brush = New System.Drawing.Drawing2D.LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height), gBgColor1, gBgColor2, 90)
            e.Graphics.FillRectangle(mpaint, 0, 0, Me.Width, Me.Height)
        End Using
    End Sub

    Private Sub cmdCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopy.Click
        If ValidDate() Then
            cmbID_lop1.Focus()
            ' SelectedValue holds an ID_lop value because the combo is bound with "ID_lop" as its
            ' value member.
            ID_lop1 = CInt(cmbID_lop1.SelectedValue)
            Copy = True
            Me.Close()
        End If

    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Copy = False
        Me.Close()
    End Sub
#End Region

#Region "Properties"
    Public Property ID_lop1() As Integer
        Set(ByVal Value As Integer)
            mID_lop1 = Value
        End Set
        Get
            Return Me.mID_lop1
        End Get
    End Property

    Public Property Copy() As Boolean
        Set(ByVal Value As Boolean)
            mCopy = Value
        End Set
        Get
            Return Me.mCopy
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Handling DataError suppresses the grid's default error dialog.
    ''' </summary>
    Private Sub dg_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dg.DataError

    End Sub

    Private Sub chkAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAll.CheckedChanged
        Try
            Dim dv As DataView = CType(dg.DataSource, DataView)
            ' Only rows that pass the grid's current row filter have their Chon column set.
            For i As Integer = 0 To dv.Count - 1
                dv(i)("Chon") = chkAll.Checked
            Next
            dg.DataSource = dv

        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub
End Class
