Imports GarviLin.BLL.Business
''' <summary>Hand scheduling of the lecturer on row i of the week's lecturer view.</summary>
Public Class frmLich_gv
    Inherits frmLich_su_kien
    Public Sub New(ByVal us4 As Scheduling_BLL, ByVal i As Integer, ByVal Ten_tuan As String)
        MyBase.New()
        us = us4
        mCot = "ID_cb"
        mID = CInt(us4.Baocao_TKB_GiaoVien().Rows(i)("STT"))
        Me.Text = "Xếp lịch giáo viên " & us4.Baocao_TKB_GiaoVien().Rows(i)("Ten_giaovien").ToString & " - " & Ten_tuan
    End Sub
End Class
