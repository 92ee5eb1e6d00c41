Imports GarviLin.DAL

Namespace GarviLin.BLL.Business
    ''' <summary>Searches and statistics over the timetable and the term plan.</summary>
    Partial Public Class TimKiemThongKeTKB_BLL
        Private Const GiaoVien As String = " JOIN svLop l ON l.ID_lop = t.ID_lop JOIN (SELECT ID_mon, ID_bm FROM tkbMonHoc) m ON m.ID_mon = t.ID_mon" &
            " JOIN tkbGiaoVien g ON g.ID_cb = t.ID_cb WHERE "
        Private Const Tong As String = " GROUP BY g.ID_cb, g.Ma_cb, g.Ho_ten, g.Ngay_sinh ORDER BY g.Ma_cb, g.ID_cb"

        ''' <summary>Periods each lecturer teaches in the timetable (Ma_cb, Ho_ten, Ngay_sinh,
        ''' Tongso_tiet). where is an SQL condition over the class l., the plan week b. (Tu_ngay,
        ''' Den_ngay, and Tuan_thu bare), Nam_hoc and the subject's department ID_bm.</summary>
        Public Function ThongKeGioGiangTKB(ByVal where As String) As DataTable
            Return DataAccess.GetDataTable("SELECT g.Ma_cb, g.Ho_ten, g.Ngay_sinh, sum(t.So_tiet) AS ""Tongso_tiet""" &
                " FROM (SELECT ID_kh_tuan, ID_lop, ID_mon, ID_cb, So_tiet FROM tkbThoiKhoaBieu) t JOIN tkbKeHoachTuan b ON b.ID_kh_tuan = t.ID_kh_tuan" &
                " JOIN (SELECT ID_kh, Nam_hoc FROM tkbKeHoachNam) n ON n.ID_kh = b.ID_kh" & GiaoVien & where & Tong)
        End Function

        ''' <summary>Periods each lecturer is given in the term plan (tkbKeHoachMon); where is an SQL
        ''' condition over the class l., Nam_hoc, Hoc_ky and the subject's department ID_bm.</summary>
        Public Function ThongKeGioGiangKeHoach(ByVal where As String) As DataTable
            Return DataAccess.GetDataTable("SELECT g.Ma_cb, g.Ho_ten, g.Ngay_sinh, sum(t.Tong_so_tiet) AS ""Tongso_tiet""" &
                " FROM (SELECT ID_lop, ID_mon, ID_cb, Hoc_ky, Nam_hoc, Tong_so_tiet FROM tkbKeHoachMon) t" & GiaoVien & where & Tong)
        End Function
    End Class
End Namespace
