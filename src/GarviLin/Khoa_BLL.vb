Imports GarviLin.DAL

Namespace GarviLin.BLL.Business
    ''' <summary>Faculties (svKhoa).</summary>
    Partial Public Class Khoa_BLL
        ''' <summary>ID_khoa, Ten_khoa by name.</summary>
        Public ReadOnly Property DanhMucKhoa() As DataTable
            Get
                ' Each read of the property runs this query; the second key, ID_khoa, orders
                ' faculties that share the same Ten_khoa.
                Return DataAccess.GetDataTable("SELECT ID_khoa, Ten_khoa FROM svKhoa ORDER BY Ten_khoa, ID_khoa")
            End Get
        End Property
    End Class
End Namespace
