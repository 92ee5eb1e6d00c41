Imports GarviLin.DAL

Namespace GarviLin.BLL.Business
    ''' <summary>Departments (tkbBoMon).</summary>
    Partial Public Class BoMon_BLL
        ''' <summary>The departments (of faculty ID_khoa's lecturers when above 0): ID_bm, Bo_mon.</summary>
        Public Function DanhMucBoMon(ByVal ID_khoa As Integer) As DataTable
            Return DataAccess.GetDataTable("SELECT b.ID_bm, b.Bo_mon FROM tkbBoMon b WHERE @p0 <= 0 OR EXISTS (SELECT 1 FROM tkbBoMonGiangVien x" &
                " JOIN tkbGiaoVien g ON g.ID_cb = x.ID_cb WHERE x.ID_bm = b.ID_bm AND g.ID_khoa = @p0) ORDER BY b.Bo_mon", ID_khoa)
        End Function
    End Class
End Namespace
