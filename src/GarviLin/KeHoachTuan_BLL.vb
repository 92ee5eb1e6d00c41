Imports GarviLin.DAL
Imports GarviLin.Entity.Entity

Namespace GarviLin.BLL.Business
    ''' <summary>The weeks of a year plan (tkbKeHoachTuan).</summary>
    Partial Public Class KeHoachTuan_BLL
        Private ReadOnly mTuan As New List(Of KeHoachTuan)

        Public Sub New()
        End Sub

        ''' <summary>Loads the year's weeks, in week order.</summary>
        Public Sub New(ByVal ID_kh As Integer)
            For Each r As DataRow In Load_KeHoachTuan_List(ID_kh).Rows
                mTuan.Add(New KeHoachTuan With {.ID_kh_tuan = r("ID_kh_tuan"), .Tuan_thu = r("Tuan_thu"), .Tu_ngay = r("Tu_ngay"), .Den_ngay = r("Den_ngay")})
            Next
        End Sub

        ''' <summary>The weeks of year plan ID_kh by week: ID_kh_tuan, Tuan_thu, Tu_ngay, Den_ngay.</summary>
        Public Function Load_KeHoachTuan_List(ByVal ID_kh As Integer) As DataTable
            Return DataAccess.GetDataTable("SELECT ID_kh_tuan, ID_kh, Tuan_thu, Tu_ngay, Den_ngay FROM tkbKeHoachTuan WHERE ID_kh = @p0 ORDER BY Tuan_thu", ID_kh)
        End Function

        Public ReadOnly Property Count() As Integer
            Get
                Return mTuan.Count
            End Get
        End Property

        Public Function KeHoachTuan(ByVal i As Integer) As KeHoachTuan
            Return mTuan(i)
        End Function

        Public Function get_KeHoachTuan(ByVal i As Integer) As KeHoachTuan
            Return mTuan(i)
        End Function

        ''' <summary>The weeks of term Hoc_ky (1: weeks up to 26, 2: later ones) of year plan ID_kh:
        ''' ID_kh_tuan, Tuan_thu, Ten_tuan ("Tuần 5 (02/09/2024 - 08/09/2024)").</summary>
        Public Function Load_KeHoachTuanChiTiet_List(ByVal ID_kh As Integer, ByVal Hoc_ky As Integer) As DataTable
            Return DataAccess.GetDataTable("SELECT ID_kh_tuan, Tuan_thu, 'Tuần ' || Tuan_thu || ' (' || to_char(Tu_ngay, 'DD/MM/YYYY') || ' - ' || to_char(Den_ngay, 'DD/MM/YYYY') || ')' AS ""Ten_tuan""" &
                " FROM tkbKeHoachTuan WHERE ID_kh = @p0 AND (Tuan_thu <= 26) = (@p1 = 1) ORDER BY Tuan_thu", ID_kh, Hoc_ky)
        End Function
    End Class
End Namespace
