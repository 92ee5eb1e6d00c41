Namespace GarviLin.BLL.Business
    ''' <summary>The lecturer assignment plan of a term (frmKeHoachPhanGiaoVien).</summary>
    Partial Public Class KeHoachPhanGiaoVien_BLL
    End Class
End Namespace
