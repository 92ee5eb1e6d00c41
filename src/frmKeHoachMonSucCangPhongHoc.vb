''' <summary>The weekly load of the plan per room.</summary>
Public Class frmKeHoachMonSucCangPhongHoc
    Inherits frmKeHoachMonSucCang

    Public Sub New()
        mKey = "ID_phong"
        mName = "Ten_phong"
        mCaption = "Phòng học"
    End Sub
End Class
