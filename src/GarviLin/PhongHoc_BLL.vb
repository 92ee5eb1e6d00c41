Namespace GarviLin.BLL.Business
    ''' <summary>Rooms (tkbPhongHoc).</summary>
    Partial Public Class PhongHoc_BLL
    End Class
End Namespace
