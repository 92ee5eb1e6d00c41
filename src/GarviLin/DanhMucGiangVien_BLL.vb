Namespace GarviLin.BLL.Business
    ''' <summary>Lecturers' titles: ID_chuc_danh, Chuc_danh.</summary>
    Public Class ChucDanhCanBo_BLL
        ''' <summary>
        ''' Each read builds a new DanhMuc_BLL and queries tkbChucDanh again, ordered by
        ''' ID_chuc_danh; nothing is cached.
        ''' </summary>
        Public ReadOnly Property ChucDanhCanBo() As DataTable
            Get
                Return New DanhMuc_BLL().DanhMuc_Load("tkbChucDanh", "ID_chuc_danh", "Chuc_danh")
            End Get
        End Property
    End Class

    ''' <summary>Positions: ID_chuc_vu, Chuc_vu.</summary>
    Public Class ChucVu_BLL
        ''' <summary>
        ''' Queries tkbChucVu afresh on every read, ordered by ID_chuc_vu.
        ''' </summary>
        Public ReadOnly Property DanhMucChucVu() As DataTable
            Get
                Return New DanhMuc_BLL().DanhMuc_Load("tkbChucVu", "ID_chuc_vu", "Chuc_vu")
            End Get
        End Property
    End Class

    ''' <summary>Academic ranks: ID_hoc_ham, Hoc_ham.</summary>
    Public Class HocHam_BLL
        ''' <summary>
        ''' Queries tkbHocHam afresh on every read, ordered by ID_hoc_ham.
        ''' </summary>
        Public ReadOnly Property DanhMucHocHam() As DataTable
            Get
                Return New DanhMuc_BLL().DanhMuc_Load("tkbHocHam", "ID_hoc_ham", "Hoc_ham")
            End Get
        End Property
    End Class

    ''' <summary>Degrees: ID_hoc_vi, Hoc_vi.</summary>
    Public Class HocVi_BLL
        ''' <summary>
        ''' Queries tkbHocVi afresh on every read, ordered by ID_hoc_vi.
        ''' </summary>
        Public ReadOnly Property DanhMucHocVi() As DataTable
            Get
                Return New DanhMuc_BLL().DanhMuc_Load("tkbHocVi", "ID_hoc_vi", "Hoc_vi")
            End Get
        End Property
    End Class
End Namespace
