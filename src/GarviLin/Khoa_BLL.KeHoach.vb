Imports GarviLin.DAL

Namespace GarviLin.BLL.Business
    ''' <summary>Faculties (svKhoa).</summary>
    Partial Public Class Khoa_BLL
        ''' <summary>ID_khoa, Ten_khoa.</summary>
        Public Function DanhMucKhoa() As DataTable
            Return DataAccess.GetDataTable("SELECT ID_khoa, Ten_khoa FROM svKhoa ORDER BY Ten_khoa")
        End Function
    End Class
End Namespace
