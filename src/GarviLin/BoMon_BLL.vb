Imports GarviLin.DAL

Namespace GarviLin.BLL.Business
    ''' <summary>Departments (tkbBoMon), of one faculty or all.</summary>
    Partial Public Class BoMon_BLL
        Private ReadOnly mID_khoa As Integer

        Public Sub New()
        End Sub

        ''' <summary>ID_khoa: only that faculty's departments; 0 = all.</summary>
        Public Sub New(ByVal ID_khoa As Integer)
            mID_khoa = ID_khoa
        End Sub

        ''' <summary>ID_bm, Bo_mon by name; ID_bm 0 = every department, else that one.</summary>
        Public Function DanhMucBoMon(ByVal ID_bm As Integer) As DataTable
            Return DataAccess.GetDataTable("SELECT ID_bm, Bo_mon FROM tkbBoMon WHERE (@p0 = 0 OR ID_khoa = @p0) AND (@p1 = 0 OR ID_bm = @p1) ORDER BY Bo_mon, ID_bm", mID_khoa, ID_bm)
        End Function
    End Class
End Namespace
