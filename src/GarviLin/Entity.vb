Namespace GarviLin.Entity.Entity
    ''' <summary>A user of the program, as frmLogin keeps it in gobjUser.</summary>
    Public Class Users
        Public UserID As Integer
        Public UserName As String = ""
        Public Password As String = ""
        Public Active As Integer
        Public ID_khoa As Integer
        Public ID_Bomon As Integer
        Public LopAaccess As New LopAaccess
        Public Quyen As New List(Of Quyen)

        ''' <summary>The classes the user may see: "-1,id,…" from the access list, else the
        ''' classes of the user's faculty, else "-1" (no restriction).</summary>
        Public ReadOnly Property dsID_lop() As String
            Get
                If LopAaccess.Count > 0 Then Return "-1," & String.Join(",", LopAaccess.ID_lop)
                If ID_khoa > 0 Then Return "SELECT ID_lop FROM svLop WHERE ID_khoa=" & ID_khoa.ToString
                Return "-1"
            End Get
        End Property

        ''' <summary>The same choice written as a subquery for ID_lop IN (…).</summary>
        Public ReadOnly Property dsID_lop_sql() As String
            Get
                If LopAaccess.Count > 0 Then Return "SELECT ID_lop FROM svLop WHERE ID_lop IN (" & dsID_lop & ")"
                Return dsID_lop
            End Get
        End Property
    End Class

    ''' <summary>The classes a user is given access to.</summary>
    Public Class LopAaccess
        Public ReadOnly ID_lop As New List(Of Integer)
        Public ReadOnly Property Count() As Integer
            Get
                Return ID_lop.Count
            End Get
        End Property
        Public Function UsersLopAcess(ByVal i As Integer) As Integer
            Return ID_lop(i)
        End Function
    End Class

    ''' <summary>One right of a user: the function (ID_quyen) and what it allows.</summary>
    Public Class Quyen
        Public ID_quyen As Integer
        Public Them As Integer
        Public Sua As Integer
        Public Xoa As Integer
    End Class

    ''' <summary>A merged class (lớp ghép) of one subject in a term.</summary>
    Public Class LopGep
        Public Hoc_ky As Integer
        Public Nam_hoc As String = ""
        Public ID_mon As Integer
        Public Ten_lop_gep As String = ""
        Public So_sv_lop_ghep As Integer
    End Class

    ''' <summary>A class of a merged class.</summary>
    Public Class LopGepChiTiet
        Public ID_lop_gep As Integer
        Public ID_lop As Integer
    End Class

    ''' <summary>A logged user action (htNhatKy; SaveLog writes it).</summary>
    Public Class SuKienNguoiDung
    End Class

    ''' <summary>A week of a year plan.</summary>
    Public Class KeHoachTuan
        Public Tuan_thu As Integer
        Public Tu_ngay As Date
        Public Den_ngay As Date
    End Class
End Namespace
