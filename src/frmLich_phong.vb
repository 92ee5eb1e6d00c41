Imports GarviLin.BLL.Business
''' <summary>Hand scheduling of the room on data row i (as last drawn) of the week's room view.</summary>
Public Class frmLich_phong
    Inherits frmLich_su_kien
    Public Sub New(ByVal us_tuan As Scheduling_BLL, ByVal i As Integer, ByVal Ten_tuan As String)
        MyBase.New()
        us = us_tuan
        mCot = "ID_phong"
        mID = CInt(us_tuan.Dong_phong(i)("STT"))
        Me.Text = "Xếp lịch phòng " & us_tuan.Dong_phong(i)("Ten_phong").ToString & " - " & Ten_tuan
    End Sub
End Class
