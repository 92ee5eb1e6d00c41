Imports GarviLin.BLL.Business
''' <summary>Hand scheduling of the lecturer on data row i (as last drawn) of the week's lecturer view.</summary>
Public Class frmLich_gv
    Inherits frmLich_su_kien
    Public Sub New(ByVal us_tuan As Scheduling_BLL, ByVal i As Integer, ByVal Ten_tuan As String)
        MyBase.New()
        us = us_tuan
        mCot = "ID_cb"
        mID = CInt(us_tuan.Dong_giaovien(i)("STT"))
        Me.Text = "Xếp lịch giáo viên " & us_tuan.Dong_giaovien(i)("Ten_giaovien").ToString & " - " & Ten_tuan
    End Sub
End Class
