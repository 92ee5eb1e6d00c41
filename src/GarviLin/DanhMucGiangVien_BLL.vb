Imports GarviLin.DAL

Namespace GarviLin.BLL.Business
    ''' <summary>Faculties (svKhoa): ID_khoa, Ten_khoa.</summary>
    Public Class Khoa_BLL
        Public ReadOnly Property DanhMucKhoa() As DataTable
            Get
                Return DataAccess.GetDataTable("SELECT ID_khoa, Ten_khoa FROM svKhoa ORDER BY ID_khoa")
            End Get
        End Property
    End Class

    ''' <summary>Departments (tkbBoMon): ID_bm, Bo_mon, of one faculty or of all.</summary>
    Public Class BoMon_BLL
        Private ReadOnly mID_khoa As Integer

        Public Sub New()
        End Sub

        ''' <summary>The departments of faculty ID_khoa (0: all faculties).</summary>
        Public Sub New(ByVal ID_khoa As Integer)
            mID_khoa = ID_khoa
        End Sub

        ''' <summary>The departments of faculty ID_khoa, else of the faculty given at New; 0 = all.</summary>
        Public Function DanhMucBoMon(ByVal ID_khoa As Integer) As DataTable
            If ID_khoa <= 0 Then ID_khoa = mID_khoa
            Return DataAccess.GetDataTable("SELECT ID_bm, Bo_mon FROM tkbBoMon WHERE @p0 <= 0 OR ID_khoa = @p0 ORDER BY Bo_mon", ID_khoa)
        End Function
    End Class

    ''' <summary>Lecturers' titles: ID_chuc_danh, Chuc_danh.</summary>
    Public Class ChucDanhCanBo_BLL
        Public ReadOnly Property ChucDanhCanBo() As DataTable
            Get
                Return DataAccess.GetDataTable("SELECT ID_chuc_danh, Chuc_danh FROM tkbChucDanh ORDER BY ID_chuc_danh")
            End Get
        End Property
    End Class

    ''' <summary>Positions: ID_chuc_vu, Chuc_vu.</summary>
    Public Class ChucVu_BLL
        Public ReadOnly Property DanhMucChucVu() As DataTable
            Get
                Return DataAccess.GetDataTable("SELECT ID_chuc_vu, Chuc_vu FROM tkbChucVu ORDER BY ID_chuc_vu")
            End Get
        End Property
    End Class

    ''' <summary>Academic ranks: ID_hoc_ham, Hoc_ham.</summary>
    Public Class HocHam_BLL
        Public ReadOnly Property DanhMucHocHam() As DataTable
            Get
                Return DataAccess.GetDataTable("SELECT ID_hoc_ham, Hoc_ham FROM tkbHocHam ORDER BY ID_hoc_ham")
            End Get
        End Property
    End Class

    ''' <summary>Degrees: ID_hoc_vi, Hoc_vi.</summary>
    Public Class HocVi_BLL
        Public ReadOnly Property DanhMucHocVi() As DataTable
            Get
                Return DataAccess.GetDataTable("SELECT ID_hoc_vi, Hoc_vi FROM tkbHocVi ORDER BY ID_hoc_vi")
            End Get
        End Property
    End Class
End Namespace
