Imports GarviLin.DAL
Imports GarviLin.Entity.Entity

Namespace GarviLin.BLL.Business
    ''' <summary>Merged classes (tkbLopGep): several classes taught one subject together in a term;
    ''' their classes in tkbLopGepChiTiet, their plan rows carry ID_lop_gep.</summary>
    Public Class LopGep_BLL
        ''' <summary>True when the class is in a merged class of the subject in that term already.</summary>
        Public Function CheckExist_LopGep(ByVal ID_lop As Object, ByVal Hoc_ky As Integer, ByVal Nam_hoc As String, ByVal ID_mon As Object) As Boolean
            Return CInt(DataAccess.ExecuteScalar("SELECT count(*) FROM tkbLopGep g JOIN tkbLopGepChiTiet c ON c.ID_lop_gep = g.ID_lop_gep" &
                " WHERE c.ID_lop = @p0 AND g.Hoc_ky = @p1 AND g.Nam_hoc = @p2 AND g.ID_mon = @p3", CInt(ID_lop), Hoc_ky, Nam_hoc, CInt(ID_mon))) > 0
        End Function

        ''' <summary>Stores the merged class; returns its new ID_lop_gep.</summary>
        Public Function Insert_LopGep(ByVal obj As LopGep) As Integer
            Return CInt(DataAccess.ExecuteScalar("INSERT INTO tkbLopGep (Hoc_ky, Nam_hoc, ID_mon, Ten_lop_gep, So_sv_lop_ghep) VALUES (@p0, @p1, @p2, @p3, @p4) RETURNING ID_lop_gep",
                obj.Hoc_ky, obj.Nam_hoc, obj.ID_mon, obj.Ten_lop_gep, obj.So_sv_lop_ghep))
        End Function

        Public Sub Delete_LopGepChiTiet(ByVal ID_lop_gep As Integer, ByVal ID_lop As Object)
            DataAccess.ExecuteNonQuery("DELETE FROM tkbLopGepChiTiet WHERE ID_lop_gep = @p0 AND ID_lop = @p1", ID_lop_gep, CInt(ID_lop))
        End Sub

        Public Sub Insert_LopGepChiTiet(ByVal obj As LopGepChiTiet)
            DataAccess.ExecuteNonQuery("INSERT INTO tkbLopGepChiTiet (ID_lop_gep, ID_lop) VALUES (@p0, @p1)", obj.ID_lop_gep, obj.ID_lop)
        End Sub

        ''' <summary>The term's merged classes (Chon False): ID_lop_gep, Ten_lop_gep, Ten_mon,
        ''' So_lop_ghep (its classes), So_sv.</summary>
        Public Function DanhSachLopGep(ByVal Hoc_ky As Integer, ByVal Nam_hoc As String) As DataTable
            Return DataAccess.GetDataTable("SELECT false AS ""Chon"", g.ID_lop_gep, g.Ten_lop_gep, m.Ten_mon, g.ID_mon," &
                " CAST((SELECT count(*) FROM tkbLopGepChiTiet c WHERE c.ID_lop_gep = g.ID_lop_gep) AS integer) AS ""So_lop_ghep"", g.So_sv_lop_ghep AS ""So_sv""" &
                " FROM tkbLopGep g JOIN tkbMonHoc m ON m.ID_mon = g.ID_mon WHERE g.Hoc_ky = @p0 AND g.Nam_hoc = @p1 ORDER BY g.Ten_lop_gep", Hoc_ky, Nam_hoc)
        End Function

        ''' <summary>Deletes the merged class, its classes and its timetable events.</summary>
        Public Sub Delete_LopGep(ByVal ID_lop_gep As Integer)
            DataAccess.ExecuteNonQuery("DELETE FROM tkbThoiKhoaBieu WHERE ID_lop_gep = @p0 AND @p0 > 0", ID_lop_gep)
            DataAccess.ExecuteNonQuery("DELETE FROM tkbLopGep WHERE ID_lop_gep = @p0", ID_lop_gep)
        End Sub

        ''' <summary>Takes the merged class off its plan rows.</summary>
        Public Sub Update_LopGep_KeHoachMon(ByVal ID_lop_gep As Integer)
            DataAccess.ExecuteNonQuery("UPDATE tkbKeHoachMon SET ID_lop_gep = 0 WHERE ID_lop_gep = @p0", ID_lop_gep)
        End Sub
    End Class
End Namespace
