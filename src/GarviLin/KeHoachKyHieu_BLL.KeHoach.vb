Imports GarviLin.DAL

Namespace GarviLin.BLL.Business
    Partial Public Class KeHoachKyHieu_BLL
        ''' <summary>The week symbols whose Hoc_van_hoa flag is the one given: Ky_hieu.</summary>
        Public Function Load_KeHoachKyHieu_HocVanHoa_List(ByVal Hoc_van_hoa As Boolean) As DataTable
            Return DataAccess.GetDataTable("SELECT Ky_hieu FROM tkbKeHoachKyHieu WHERE Hoc_van_hoa = @p0 ORDER BY Ky_hieu", Hoc_van_hoa)
        End Function
    End Class
End Namespace
