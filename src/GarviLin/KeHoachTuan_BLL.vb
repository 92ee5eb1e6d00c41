Imports GarviLin.DAL

Namespace GarviLin.BLL.Business
    ''' <summary>The weeks of a year plan (tkbKeHoachTuan), loaded in week order.</summary>
    Partial Public Class KeHoachTuan_BLL
        Private ReadOnly mKeHoachTuan As New List(Of Entity.Entity.KeHoachTuan)

        Public Sub New(ByVal ID_kh As Integer)
            For Each r As DataRow In DataAccess.GetDataTable("SELECT ID_kh_tuan, Tuan_thu, Tu_ngay, Den_ngay FROM tkbKeHoachTuan WHERE ID_kh = @p0 ORDER BY Tuan_thu", ID_kh).Rows
                mKeHoachTuan.Add(New Entity.Entity.KeHoachTuan With {.ID_kh_tuan = r("ID_kh_tuan"), .Tuan_thu = r("Tuan_thu"), .Tu_ngay = r("Tu_ngay"), .Den_ngay = r("Den_ngay")})
            Next
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return mKeHoachTuan.Count
            End Get
        End Property

        Public Function KeHoachTuan(ByVal i As Integer) As Entity.Entity.KeHoachTuan
            Return mKeHoachTuan(i)
        End Function

        Public Function get_KeHoachTuan(ByVal i As Integer) As Entity.Entity.KeHoachTuan
            Return mKeHoachTuan(i)
        End Function
    End Class
End Namespace
