''' <summary>The weekly load of the plan per class.</summary>
Public Class frmKeHoachMonSucCangLop
    Inherits frmKeHoachMonSucCang

    Public Sub New()
        mKey = "ID_lop"
        mName = "Ten_lop"
        mCaption = "Lớp"
    End Sub
End Class
