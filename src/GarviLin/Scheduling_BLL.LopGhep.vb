Imports GarviLin.DAL

Namespace GarviLin.BLL.Business
    Partial Public Class Scheduling_BLL
        ''' <summary>Deletes the week's timetable events of the merged classes (comma list).</summary>
        Public Sub DeleteDB_LopGhep(ByVal ID_kh_tuan As Integer, ByVal dsID_lop_gep As String)
            DataAccess.ExecuteNonQuery("DELETE FROM tkbSuKien WHERE ID_kh_tuan = @p0 AND ID_lop_gep = ANY(@p1)", ID_kh_tuan, KeHoachMon_BLL.Ids(dsID_lop_gep))
        End Sub
    End Class
End Namespace
