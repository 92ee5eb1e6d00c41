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

        ''' <summary>The timetable's events as the searches' WHERE fragments name them (sk): day Thu
        ''' from 0 (Monday), shift Ca_hoc 0-2, first period Tu_tiet of the day from 0, So_tiet, the
        ''' period pair Tiet from 1, with the plan week (ID_kh_tuan, ID_kh, Tuan_thu, Tu_ngay).</summary>
        Private Const SuKien As String = "(SELECT t.ID_tkb AS ID, t.ID_kh_tuan, w.ID_kh, w.Tuan_thu, w.Tu_ngay, t.Thu, (t.Tu_tiet - 1) / 6 AS Ca_hoc," &
            " t.Tu_tiet - 1 AS Tu_tiet, t.So_tiet, (t.Tu_tiet - 1) / 3 + 1 AS Tiet, t.ID_phong, t.ID_kh_mon, t.ID_mon, t.Loai_tiet, t.ID_cb, t.ID_lop" &
            " FROM tkbThoiKhoaBieu t JOIN tkbKeHoachTuan w ON w.ID_kh_tuan = t.ID_kh_tuan) sk"

        ''' <summary>The events that fit where (over sk, the class l, the lecturer gv, the subject's
        ''' department bm and the room p), with the class, subject, lecturer, room and building;
        ''' Thu from 2 (Monday) and Tu_tiet, Den_tiet from 1 as they are shown.</summary>
        Private Function DangHoc(ByVal where As String) As DataTable
            Return DataAccess.GetDataTable("SELECT sk.ID, sk.ID_kh_tuan, sk.Tuan_thu, sk.Tu_ngay, sk.Thu + 2 AS ""Thu"", sk.Ca_hoc, sk.Tiet, sk.Tu_tiet + 1 AS ""Tu_tiet""," &
                " sk.Tu_tiet + sk.So_tiet AS ""Den_tiet"", sk.So_tiet, sk.ID_phong, sk.ID_kh_mon, sk.ID_mon, sk.Loai_tiet, sk.ID_cb, sk.ID_lop, l.Ten_lop, m.Ten_mon," &
                " coalesce(gv.Ma_cb, '') AS ""Ma_cb"", coalesce(gv.Ho_ten, '') AS ""Ho_ten"", coalesce(p.So_phong, '') AS ""So_phong"", coalesce(p.ID_tang, 0) AS ""ID_tang""," &
                " coalesce(p.ID_nha, 0) AS ""ID_nha"", coalesce(n.Ten_nha, '') AS ""Ten_nha"" FROM " & SuKien & " JOIN svLop l ON l.ID_lop = sk.ID_lop" &
                " JOIN tkbMonHoc m ON m.ID_mon = sk.ID_mon LEFT JOIN tkbBoMon bm ON bm.ID_bm = m.ID_bm LEFT JOIN tkbGiaoVien gv ON gv.ID_cb = sk.ID_cb" &
                " LEFT JOIN tkbPhongHoc p ON p.ID_phong = sk.ID_phong LEFT JOIN tkbToaNha n ON n.ID_nha = p.ID_nha WHERE " & where &
                " ORDER BY sk.Tuan_thu, sk.Thu, sk.Tu_tiet, l.Ten_lop")
        End Function

        ''' <summary>The classes studying in the time where describes.</summary>
        Public Function TimKiemLopDangHoc(ByVal where As String) As DataTable
            Return DangHoc(where)
        End Function

        ''' <summary>The lecturers teaching in the time where describes.</summary>
        Public Function TimKiemGiaoVienDangDay(ByVal where As String) As DataTable
            Return DangHoc("sk.ID_cb > 0 AND " & where)
        End Function

        ''' <summary>The rooms in use in the time where describes.</summary>
        Public Function TimKiemPhongDangHoc(ByVal where As String) As DataTable
            Return DangHoc("sk.ID_phong > 0 AND " & where)
        End Function

        ''' <summary>The classes still studying (of dk_Lop over l) with no event in the time where
        ''' describes: Ten_lop, Ten_he, Ten_khoa, Khoa_hoc.</summary>
        Public Function TimKiemLopRoi(ByVal where As String, ByVal dk_Lop As String) As DataTable
            Return DataAccess.GetDataTable("SELECT l.ID_lop, l.Ten_lop, h.Ten_he, k.Ten_khoa, l.Khoa_hoc FROM svLop l JOIN svHe h ON h.ID_he = l.ID_he" &
                " JOIN svKhoa k ON k.ID_khoa = l.ID_khoa WHERE l.Ra_truong = 0 AND " & dk_Lop & " AND NOT EXISTS (SELECT 1 FROM " & SuKien &
                " WHERE sk.ID_lop = l.ID_lop AND " & where & ") ORDER BY l.Ten_lop")
        End Function

        ''' <summary>The lecturers still teaching (of dk_Cb over gv and their department bm) with no
        ''' event in the time where describes: Ma_cb, Ho_ten, Bo_mon, Hoc_ham, Hoc_vi, Chuc_vu.</summary>
        Public Function TimKiemGiaoVienRoi(ByVal where As String, ByVal dk_Cb As String) As DataTable
            Return DataAccess.GetDataTable("SELECT gv.ID_cb, gv.Ma_cb, gv.Ho_ten, coalesce(bm.Bo_mon, '') AS ""Bo_mon"", coalesce(hh.Hoc_ham, '') AS ""Hoc_ham""," &
                " coalesce(hv.Hoc_vi, '') AS ""Hoc_vi"", coalesce(cv.Chuc_vu, '') AS ""Chuc_vu"" FROM tkbGiaoVien gv LEFT JOIN tkbBoMonGiangVien x ON x.ID_cb = gv.ID_cb" &
                " LEFT JOIN tkbBoMon bm ON bm.ID_bm = x.ID_bm LEFT JOIN tkbHocHam hh ON hh.ID_hoc_ham = gv.ID_hoc_ham LEFT JOIN tkbHocVi hv ON hv.ID_hoc_vi = gv.ID_hoc_vi" &
                " LEFT JOIN tkbChucVu cv ON cv.ID_chuc_vu = gv.ID_chuc_vu WHERE NOT gv.Not_active AND " & dk_Cb & " AND NOT EXISTS (SELECT 1 FROM " & SuKien &
                " WHERE sk.ID_cb = gv.ID_cb AND " & where & ") ORDER BY gv.Ho_ten, gv.Ma_cb")
        End Function

        ''' <summary>The rooms (of dk_Phong over p) with no event in the time where describes: So_phong,
        ''' So_sv (capacity), ID_tang, ID_nha, Ten_nha, Ten_loai_phong, Thiet_bi.</summary>
        Public Function TimKiemPhongRoi(ByVal where As String, ByVal dk_Phong As String) As DataTable
            Return DataAccess.GetDataTable("SELECT p.ID_phong, p.So_phong, p.Suc_chua AS ""So_sv"", p.ID_tang, p.ID_nha, coalesce(n.Ten_nha, '') AS ""Ten_nha""," &
                " (ARRAY['Phòng lý thuyết', 'Phòng thực hành'])[p.Loai_phong] AS ""Ten_loai_phong"", p.Thiet_bi FROM tkbPhongHoc p LEFT JOIN tkbToaNha n ON n.ID_nha = p.ID_nha" &
                " WHERE " & dk_Phong & " AND NOT EXISTS (SELECT 1 FROM " & SuKien & " WHERE sk.ID_phong = p.ID_phong AND " & where & ") ORDER BY n.Ten_nha, p.So_phong")
        End Function
    End Class
End Namespace
