''' <summary>The weekly load of the plan per lecturer.</summary>
Public Class frmKeHoachMonSucCangGiaoVien
    Inherits frmKeHoachMonSucCang

    Public Sub New()
        mKey = "ID_cb"
        mName = "Ho_ten"
        mCaption = "Giáo viên"
    End Sub
End Class
