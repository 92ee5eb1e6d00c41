Imports GarviLin.DAL

Namespace GarviLin.BLL.Business
    ''' <summary>Merged classes (tkbLopGep): plan rows of several classes
    ''' taught together share an ID_lop_gep.</summary>
    Partial Public Class LopGep_BLL
        ''' <summary>The term's merged classes: Chon (False), ID_lop_gep, Ten_lop_gep, Ten_mon, So_lop_ghep, So_sv.</summary>
        Public Function DanhSachLopGep(ByVal Hoc_ky As Integer, ByVal Nam_hoc As String) As DataTable
            Return DataAccess.GetDataTable("SELECT false AS ""Chon"", g.ID_lop_gep, g.Ten_lop_gep, m.Ten_mon, count(DISTINCT k.ID_lop) AS ""So_lop_ghep"", coalesce(sum(l.So_sv), 0) AS ""So_sv""" &
                " FROM tkbLopGep g JOIN tkbMonHoc m ON m.ID_mon = g.ID_mon LEFT JOIN tkbKeHoachMon k ON k.ID_lop_gep = g.ID_lop_gep LEFT JOIN svLop l ON l.ID_lop = k.ID_lop" &
                " WHERE g.Hoc_ky = @p0 AND g.Nam_hoc = @p1 GROUP BY g.ID_lop_gep, g.Ten_lop_gep, m.Ten_mon ORDER BY g.Ten_lop_gep", Hoc_ky, Nam_hoc)
        End Function

        ''' <summary>Deletes the merged class and its timetable.</summary>
        Public Sub Delete_LopGep(ByVal ID_lop_gep As Integer)
            DataAccess.ExecuteNonQuery("DELETE FROM tkbThoiKhoaBieu WHERE ID_lop_gep = @p0", ID_lop_gep)
            DataAccess.ExecuteNonQuery("DELETE FROM tkbLopGep WHERE ID_lop_gep = @p0", ID_lop_gep)
        End Sub

        ''' <summary>The plan rows that were merged under it stand alone again.</summary>
        Public Sub Update_LopGep_KeHoachMon(ByVal ID_lop_gep As Integer)
            DataAccess.ExecuteNonQuery("UPDATE tkbKeHoachMon SET ID_lop_gep = 0 WHERE ID_lop_gep = @p0", ID_lop_gep)
        End Sub
    End Class
End Namespace
