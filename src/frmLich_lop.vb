Imports GarviLin.BLL.Business
''' <summary>Hand scheduling of a class (an MDI child of the main window); saves the class's week.</summary>
Public Class frmLich_lop
    Inherits frmLich_su_kien
    Public mID_lops As String = ""
    Public mID_kh_tuan As Integer
    Public mHoc_ky As String = ""
    Public mNam_hoc As String = ""
    Public mID_kh As Integer
    Public mtuan_thu As Integer

    ''' <summary>
    ''' Only us_tuan, ID_lop and Ten_tuan are used here. us is the week's scheduling object that the
    ''' base form lists from and places into, and mCot with mID make it show this class's sessions.
    ''' </summary>
    Public Sub New(ByVal us_tuan As Scheduling_BLL, ByVal us_tuan_truoc As Scheduling_BLL, ByVal ID_lop As Integer, ByVal Tuan As Object, ByVal Ten_tuan As String, ByVal Hoc_ky As Integer, ByVal Nam_hoc As String)
        MyBase.New()
        us = us_tuan
        mCot = "ID_lop"
        mID = ID_lop
        Me.Text = "Xếp lịch lớp - " & Ten_tuan
        ' Of the three hand-scheduling forms shown, only the class form makes its save button
        ' visible.
        cmdSave.Visible = True
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            ' Saves through the same us the placements were made on, passing the class id as text;
            ' any failure is shown as a message instead of propagating.
            us.SaveDB(mID.ToString)
            Thongbao("Đã lưu thành công !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub
End Class
