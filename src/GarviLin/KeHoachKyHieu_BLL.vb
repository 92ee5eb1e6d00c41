Imports GarviLin.DAL
Imports GarviLin.Entity.Entity

Namespace GarviLin.BLL.Business
    ''' <summary>Plan symbols (tkbKeHoachKyHieu).</summary>
    Partial Public Class KeHoachKyHieu_BLL
        ''' <summary>ID_ky_hieu, Ky_hieu, Ten_ky_hieu, bgColorName, txtColorName, Hoc_van_hoa.</summary>
        Public Function Load_KeHoachKyHieu_List() As DataTable
            Return DataAccess.GetDataTable("SELECT ID_ky_hieu, Ky_hieu, Ten_ky_hieu, bgColorName, txtColorName, Hoc_van_hoa FROM tkbKeHoachKyHieu ORDER BY Ky_hieu")
        End Function

        ''' <summary>How many symbols are written Ky_hieu (0: the symbol is free).</summary>
        Public Function KeHoachKyHieu_CheckExits(ByVal Ky_hieu As String) As Integer
            ' The result is a count, so when checking a symbol being edited, a count of 1 may be
            ' that same row.
            Return CInt(DataAccess.ExecuteScalar("SELECT count(*) FROM tkbKeHoachKyHieu WHERE Ky_hieu = @p0", Ky_hieu))
        End Function

        Public Sub Insert_KeHoachKyHieu(ByVal e As KeHoachKyHieu)
            ' No duplicate check is made here; KeHoachKyHieu_CheckExits is the way to test a
            ' symbol first.
            DataAccess.ExecuteNonQuery("INSERT INTO tkbKeHoachKyHieu (Ky_hieu, Ten_ky_hieu, bgColorName, txtColorName, Hoc_van_hoa) VALUES (@p0, @p1, @p2, @p3, @p4)",
                e.Ky_hieu, e.Ten_ky_hieu, e.bgColorName, e.txtColorName, e.Hoc_van_hoa)
        End Sub

        Public Sub Update_KeHoachKyHieu(ByVal e As KeHoachKyHieu, ByVal ID_ky_hieu As Integer)
            ' tkbKeHoachLop rows refer to symbols by their Ky_hieu text, as in
            ' KeHoachLop_BLL.Load_KeHoachLop_KyHieuKhac_List. Renaming a symbol here leaves those
            ' rows unchanged.
            DataAccess.ExecuteNonQuery("UPDATE tkbKeHoachKyHieu SET Ky_hieu = @p0, Ten_ky_hieu = @p1, bgColorName = @p2, txtColorName = @p3, Hoc_van_hoa = @p4 WHERE ID_ky_hieu = @p5",
                e.Ky_hieu, e.Ten_ky_hieu, e.bgColorName, e.txtColorName, e.Hoc_van_hoa, ID_ky_hieu)
        End Sub

        Public Sub Delete_KeHoachKyHieu(ByVal ID_ky_hieu As Integer)
            ' Deleting a symbol leaves alone any tkbKeHoachLop rows that use its Ky_hieu text.
            DataAccess.ExecuteNonQuery("DELETE FROM tkbKeHoachKyHieu WHERE ID_ky_hieu = @p0", ID_ky_hieu)
        End Sub

        ''' <summary>The symbols whose Hoc_van_hoa flag is the one given: Ky_hieu, Ten_ky_hieu.</summary>
        Public Function Load_KeHoachKyHieu_HocVanHoa_List(ByVal Hoc_van_hoa As Boolean) As DataTable
            ' Load_KeHoachLop_KyHieuKhac_List treats weeks as study weeks by this same Hoc_van_hoa
            ' flag.
            Return DataAccess.GetDataTable("SELECT Ky_hieu, Ten_ky_hieu FROM tkbKeHoachKyHieu WHERE Hoc_van_hoa = @p0 ORDER BY Ky_hieu", Hoc_van_hoa)
        End Function
    End Class
End Namespace
