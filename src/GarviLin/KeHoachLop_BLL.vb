Imports GarviLin.DAL

Namespace GarviLin.BLL.Business
    ''' <summary>Year plans (tkbKeHoachNam) and the classes' plans.</summary>
    Partial Public Class KeHoachLop_BLL
        ''' <summary>The year plans: ID_kh, Nam_hoc.</summary>
        Public Function Load_KeHoachNam_List() As DataTable
            Return DataAccess.GetDataTable("SELECT ID_kh, Nam_hoc FROM tkbKeHoachNam ORDER BY Nam_hoc")
        End Function
    End Class
End Namespace
