Imports GarviLin.DAL
Imports GarviLin.Entity.Entity

Namespace GarviLin.BLL.Business
    ''' <summary>The lecturers' extra-curricular calendar (tkbLichNgoaiKhoa).</summary>
    Partial Public Class Scheduling_BLL
        ''' <summary>The calendar of lecturer ID_cb (Nothing: none) in the weeks of term Hoc_ky of
        ''' plan ID_kh (term 1 weeks 1-26, term 2 from week 24): one row per day Thu (from the
        ''' parameters Thu_bat_dau to Thu_ket_thuc) and period pair Tiet of the day (from 1; Ca is
        ''' the same pair from 0, whose shift fonction.Get_Ca names), then one column "T.ID_kh_tuan" per week: the lecturer's timetable session
        ''' or event there, NULL where there is none. Loai is SK_giao_vien, the one kind of calendar
        ''' kept; the plan ID_kh names the year.</summary>
        Public Function LoadLichNgoaiKhoa(ByVal Loai As eLOAI_SK, ByVal ID_kh As Integer, ByVal Hoc_ky As Integer, ByVal Nam_hoc As String, ByVal ID_cb As Object) As DataTable
            Dim dt As New DataTable
            dt.Columns.Add("Thu", GetType(Integer))
            dt.Columns.Add("Ca", GetType(Integer))
            dt.Columns.Add("Tiet", GetType(Integer))
            For Each w As DataRow In DataAccess.GetDataTable("SELECT ID_kh_tuan FROM tkbKeHoachTuan WHERE ID_kh = @p0 AND ((@p1 = 1 AND Tuan_thu <= 26) OR (@p1 = 2 AND Tuan_thu >= 24)) ORDER BY Tuan_thu", ID_kh, Hoc_ky).Rows
                dt.Columns.Add("T." & w("ID_kh_tuan").ToString, GetType(String))
            Next
            Dim ts As New ThamSoHeThong_BLL
            For Thu As Integer = CInt(ts.Doc_tham_so("Thu_bat_dau")) To CInt(ts.Doc_tham_so("Thu_ket_thuc"))
                For Tiet As Integer = 1 To So_nhom_tiet_ngay
                    dt.Rows.Add(Thu, Tiet - 1, Tiet)
                Next
            Next
            If ID_cb Is Nothing OrElse IsDBNull(ID_cb) Then Return dt
            Dim first As Integer = CInt(dt.Rows(0)("Thu"))
            ' The lecturer's timetable sessions first ("subject class", a practice one ending in a
            ' line feed) over the pairs their periods fall in, then the events over them.
            For Each t As DataRow In DataAccess.GetDataTable("SELECT t.ID_kh_tuan, t.Thu, t.Tu_tiet, t.So_tiet, t.Loai_tiet, m.Ky_hieu, l.Ten_lop FROM tkbThoiKhoaBieu t" &
                    " JOIN tkbKeHoachTuan b ON b.ID_kh_tuan = t.ID_kh_tuan JOIN tkbMonHoc m ON m.ID_mon = t.ID_mon JOIN svLop l ON l.ID_lop = t.ID_lop" &
                    " WHERE b.ID_kh = @p0 AND t.ID_cb = @p1 ORDER BY t.Tu_tiet", ID_kh, CInt(ID_cb)).Rows
                For cap As Integer = (t("Tu_tiet") - 1) \ So_tiet_nhom To (t("Tu_tiet") + t("So_tiet") - 2) \ So_tiet_nhom
                    Dim row As Integer = (t("Thu") + 2 - first) * So_nhom_tiet_ngay + cap, col As String = "T." & t("ID_kh_tuan").ToString
                    If dt.Columns.Contains(col) AndAlso row >= 0 AndAlso row < dt.Rows.Count AndAlso cap < So_nhom_tiet_ngay Then
                        dt.Rows(row)(col) = t("Ky_hieu") & " " & t("Ten_lop") & If(t("Loai_tiet") = 1, vbLf, "")
                    End If
                Next
            Next
            For Each sk As DataRow In DataAccess.GetDataTable("SELECT s.ID_kh_tuan, s.Thu, s.Tiet, s.Mo_ta FROM tkbLichNgoaiKhoa s JOIN tkbKeHoachTuan b ON b.ID_kh_tuan = s.ID_kh_tuan" &
                    " WHERE b.ID_kh = @p0 AND s.ID_cb = @p1", ID_kh, CInt(ID_cb)).Rows
                Dim col As String = "T." & sk("ID_kh_tuan").ToString, row As Integer = (sk("Thu") + 2 - first) * So_nhom_tiet_ngay + sk("Tiet")
                If dt.Columns.Contains(col) AndAlso row >= 0 AndAlso row < dt.Rows.Count Then dt.Rows(row)(col) = sk("Mo_ta")
            Next
            Return dt
        End Function

        ''' <summary>Puts the event in the lecturer's calendar, replacing the one at that time.</summary>
        Public Sub ThemLichNgoaiKhoaGiaoVien(ByVal ID_kh_tuan As Integer, ByVal sk As Sukien_gv)
            DataAccess.ExecuteNonQuery("INSERT INTO tkbLichNgoaiKhoa (ID_kh_tuan, ID_cb, Thu, Tiet, So_tiet, Mo_ta) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)" &
                " ON CONFLICT (ID_kh_tuan, ID_cb, Thu, Tiet) DO UPDATE SET So_tiet = EXCLUDED.So_tiet, Mo_ta = EXCLUDED.Mo_ta",
                ID_kh_tuan, sk.ID_cb, sk.Thu, sk.Tiet, sk.So_tiet, If(sk.Mo_ta, ""))
        End Sub

        ''' <summary>Removes the lecturer's event at that week, day and period pair.</summary>
        Public Sub XoaLichNgoaiKhoaGiaoVien(ByVal ID_kh_tuan As Integer, ByVal sk As Sukien_gv)
            DataAccess.ExecuteNonQuery("DELETE FROM tkbLichNgoaiKhoa WHERE ID_kh_tuan = @p0 AND ID_cb = @p1 AND Thu = @p2 AND Tiet = @p3", ID_kh_tuan, sk.ID_cb, sk.Thu, sk.Tiet)
        End Sub
    End Class
End Namespace
