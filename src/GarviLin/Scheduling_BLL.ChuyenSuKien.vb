Imports GarviLin.DAL

Namespace GarviLin.BLL.Business
    Partial Public Class Scheduling_BLL
        ''' <summary>The event and, for a merged class, its other classes' events of the same session.</summary>
        Private Const Nhom_su_kien As String = " FROM tkbThoiKhoaBieu s JOIN tkbThoiKhoaBieu g ON g.ID_tkb = s.ID_tkb OR (s.ID_lop_gep > 0 AND g.ID_lop_gep = s.ID_lop_gep" &
            " AND g.ID_kh_tuan = s.ID_kh_tuan AND g.ID_mon = s.ID_mon AND g.Buoi = s.Buoi) WHERE s.ID_tkb = @p0"

        ''' <summary>Moves timetable event ID (with its merged class's other events) to plan week
        ''' ID_kh_tuan, day Thu (0 = Monday), first period Tu_tiet of the day and room ID_phong (0: none)
        ''' when its classes, its lecturer and the room are free for its periods there. Returns ""
        ''' once moved, else the class and subject of each event in the way.</summary>
        Public Function Chuyen_su_kien(ByVal ID As Integer, ByVal ID_kh_tuan As Integer, ByVal Thu As Integer, ByVal Tu_tiet As Integer, ByVal ID_phong As Integer) As String
            Dim trung As DataTable = DataAccess.GetDataTable("SELECT DISTINCT l.Ten_lop, m.Ten_mon FROM tkbThoiKhoaBieu o JOIN svLop l ON l.ID_lop = o.ID_lop" &
                " JOIN tkbMonHoc m ON m.ID_mon = o.ID_mon WHERE o.ID_kh_tuan = @p1 AND o.Thu = @p2 AND o.Tu_tiet < @p3 + (SELECT So_tiet FROM tkbThoiKhoaBieu WHERE ID_tkb = @p0)" &
                " AND @p3 < o.Tu_tiet + o.So_tiet AND o.ID_tkb NOT IN (SELECT g.ID_tkb" & Nhom_su_kien & ") AND (o.ID_lop IN (SELECT g.ID_lop" & Nhom_su_kien & ")" &
                " OR o.ID_cb IN (SELECT ID_cb FROM tkbThoiKhoaBieu WHERE ID_tkb = @p0 AND ID_cb > 0) OR (@p4 > 0 AND o.ID_phong = @p4)) ORDER BY l.Ten_lop",
                ID, ID_kh_tuan, Thu, Tu_tiet, ID_phong)
            If trung.Rows.Count > 0 Then Return String.Join(", ", trung.Rows.Cast(Of DataRow).Select(Function(r) r("Ten_lop") & " - " & r("Ten_mon")))
            DataAccess.ExecuteNonQuery("UPDATE tkbThoiKhoaBieu SET ID_kh_tuan = @p1, Tuan_thu = (SELECT Tuan_thu FROM tkbKeHoachTuan WHERE ID_kh_tuan = @p1), Thu = @p2," &
                " Tu_tiet = @p3, ID_phong = @p4 WHERE ID_tkb IN (SELECT g.ID_tkb" & Nhom_su_kien & ")", ID, ID_kh_tuan, Thu, Tu_tiet, ID_phong)
            Return ""
        End Function
    End Class
End Namespace
