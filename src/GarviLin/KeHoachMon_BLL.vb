Imports GarviLin.DAL

Namespace GarviLin.BLL.Business
    ''' <summary>Plan rows (tkbKeHoachMon) of a term: one per class × subject.</summary>
    Partial Public Class KeHoachMon_BLL
        Private ReadOnly mHoc_ky As Integer, mNam_hoc As String

        Public Sub New()
        End Sub

        ''' <summary>The plan rows of term Hoc_ky of year Nam_hoc. The last two (department and
        ''' faculty) are always 0.</summary>
        Public Sub New(ByVal Hoc_ky As Integer, ByVal Nam_hoc As String, ByVal ID_bm As Integer, ByVal ID_khoa As Integer)
            mHoc_ky = Hoc_ky
            mNam_hoc = Nam_hoc
        End Sub

        ''' <summary>The term's plan rows with their class, subject and lecturer (ID_cb 0, Ho_ten ""
        ''' for none); Ca_hoc is the class's shift as the eCA_HOC member name (Sang, Chieu, Toi).</summary>
        Public Function PhanBoGiaoVien() As DataTable
            Return DataAccess.GetDataTable("SELECT k.ID_kh_mon, l.ID_he, l.ID_khoa, l.Khoa_hoc, k.ID_cb, m.ID_bm, l.Ten_lop," &
                " (ARRAY['Sang', 'Chieu', 'Toi'])[l.Ca_hoc + 1] AS ""Ca_hoc"", m.Ten_mon, k.Tong_so_tiet AS ""So_tiet"", coalesce(g.Ho_ten, '') AS ""Ho_ten""" &
                " FROM tkbKeHoachMon k JOIN svLop l ON l.ID_lop = k.ID_lop JOIN tkbMonHoc m ON m.ID_mon = k.ID_mon" &
                " LEFT JOIN tkbGiaoVien g ON g.ID_cb = k.ID_cb WHERE k.Hoc_ky = @p0 AND k.Nam_hoc = @p1" &
                " ORDER BY l.Ten_lop, m.Ten_mon, k.ID_kh_mon", mHoc_ky, mNam_hoc)
        End Function

        ''' <summary>Gives the plan row its lecturer; 0 = none.</summary>
        Public Sub Update_KeHoachMon_GiaoVien(ByVal ID_kh_mon As Integer, ByVal ID_cb As Integer)
            DataAccess.ExecuteNonQuery("UPDATE tkbKeHoachMon SET ID_cb = @p1 WHERE ID_kh_mon = @p0", ID_kh_mon, ID_cb)
        End Sub

        ''' <summary>The subjects planned for the term: ID_mon, Ky_hieu, Ten_mon, So_hoc_trinh (one row
        ''' per plan row, so a subject may repeat).</summary>
        Public Function DanhSachHocPhan() As DataTable
            Return DataAccess.GetDataTable("SELECT m.ID_mon, m.Ky_hieu, m.Ten_mon, m.So_hoc_trinh FROM tkbKeHoachMon k" &
                " JOIN tkbMonHoc m ON m.ID_mon = k.ID_mon WHERE k.Hoc_ky = @p0 AND k.Nam_hoc = @p1 ORDER BY m.ID_mon", mHoc_ky, mNam_hoc)
        End Function

        ''' <summary>The saved lecturer counts of the term: ID_mon, So_luong.</summary>
        Public Function Load_MonGiaoVien(ByVal Hoc_ky As Integer, ByVal Nam_hoc As String) As DataTable
            Return DataAccess.GetDataTable("SELECT ID_mon, So_luong FROM tkbMonGiaoVien WHERE Hoc_ky = @p0 AND Nam_hoc = @p1", Hoc_ky, Nam_hoc)
        End Function

        Public Function CheckExist_MonGiaoVien(ByVal Hoc_ky As Integer, ByVal Nam_hoc As String, ByVal ID_mon As Integer) As Boolean
            Return CInt(DataAccess.ExecuteScalar("SELECT count(*) FROM tkbMonGiaoVien WHERE Hoc_ky = @p0 AND Nam_hoc = @p1 AND ID_mon = @p2", Hoc_ky, Nam_hoc, ID_mon)) > 0
        End Function

        Public Sub Insert_MonGiaoVien(ByVal Hoc_ky As Integer, ByVal Nam_hoc As String, ByVal ID_mon As Integer, ByVal So_luong As Integer)
            DataAccess.ExecuteNonQuery("INSERT INTO tkbMonGiaoVien (Hoc_ky, Nam_hoc, ID_mon, So_luong) VALUES (@p0, @p1, @p2, @p3)", Hoc_ky, Nam_hoc, ID_mon, So_luong)
        End Sub

        Public Sub Update_MonGiaoVien(ByVal Hoc_ky As Integer, ByVal Nam_hoc As String, ByVal ID_mon As Integer, ByVal So_luong As Integer)
            DataAccess.ExecuteNonQuery("UPDATE tkbMonGiaoVien SET So_luong = @p3 WHERE Hoc_ky = @p0 AND Nam_hoc = @p1 AND ID_mon = @p2", Hoc_ky, Nam_hoc, ID_mon, So_luong)
        End Sub

        ''' <summary>The subjects of curriculum ID_dt in order: Chon False, ID_mon, STT_mon, Ten_mon,
        ''' So_hoc_trinh, the periods (Tong_so_tiet, Ly_thuyet, Thuc_hanh, Bai_tap, Bai_tap_lon,
        ''' Thuc_tap), So_top, Kien_thuc (the knowledge block's ID), Ky_thu (the curriculum's term).</summary>
        Public Function ChuongtrinhDaotao_ChiTiet(ByVal ID_dt As Integer) As DataTable
            Return DataAccess.GetDataTable("SELECT false AS ""Chon"", c.ID_mon, c.STT_mon, m.Ten_mon, c.So_hoc_trinh, c.Tong_so_tiet, c.Ly_thuyet, c.Thuc_hanh," &
                " c.Bai_tap, c.Bai_tap_lon, c.Thuc_tap, c.So_top, c.ID_kien_thuc AS ""Kien_thuc"", c.Ky_thu FROM svChuongTrinhDaoTaoChiTiet c" &
                " JOIN tkbMonHoc m ON m.ID_mon = c.ID_mon WHERE c.ID_dt = @p0 ORDER BY c.Ky_thu, c.STT_mon, c.ID_mon", ID_dt)
        End Function

        ''' <summary>The term's plan rows (of department ID_bm, faculty ID_khoa and class ID_lop when
        ''' given), one per day and first period where the plan row is placed in the timetable (Thu
        ''' 2-based, Tu_tiet; else its default day and 0), with weeks and periods planned.</summary>
        Public Function LoadKeHoachMonToanTruong_TKB(ByVal Hoc_ky As Integer, ByVal Nam_hoc As String, ByVal ID_bm As Integer, ByVal ID_khoa As Integer, ByVal ID_lop As Object) As DataTable
            Return DataAccess.GetDataTable("SELECT k.ID_kh_mon, k.ID_lop, l.Ten_lop, k.ID_mon, m.Ten_mon, k.STT_mon, k.Giai_doan, k.Tu_tuan, k.Den_tuan, k.So_tiet_ctdt, k.So_tiet_tuan," &
                " k.Den_tuan - k.Tu_tuan + 1 AS ""So_tuan"", (k.Den_tuan - k.Tu_tuan + 1) * k.So_tiet_tuan AS ""So_tiet_kh"", 0 AS ""So_tiet_chua_xep"", k.Loai_gio," &
                " coalesce(t.Thu + 2, k.Thu_mac_dinh) AS ""Thu"", coalesce(t.Tu_tiet, 0) AS ""Tu_tiet"", k.ID_cb, coalesce(g.Ho_ten, '') AS ""Ho_ten"", k.ID_phong, coalesce(p.Ten_phong, '') AS ""Ten_phong""" &
                " FROM tkbKeHoachMon k JOIN svLop l ON l.ID_lop = k.ID_lop JOIN tkbMonHoc m ON m.ID_mon = k.ID_mon" &
                " LEFT JOIN (SELECT DISTINCT ID_kh_mon, Thu, Tu_tiet FROM tkbThoiKhoaBieu) t ON t.ID_kh_mon = k.ID_kh_mon" &
                " LEFT JOIN tkbGiaoVien g ON g.ID_cb = k.ID_cb LEFT JOIN tkbPhongHoc p ON p.ID_phong = k.ID_phong" &
                " WHERE k.Hoc_ky = @p0 AND k.Nam_hoc = @p1 AND (@p2 = 0 OR m.ID_bm = @p2) AND (@p3 = 0 OR l.ID_khoa = @p3) AND (@p4 = 0 OR k.ID_lop = @p4)" &
                " ORDER BY l.Ten_lop, k.STT_mon, m.Ten_mon", Hoc_ky, Nam_hoc, ID_bm, ID_khoa, If(ID_lop Is Nothing OrElse IsDBNull(ID_lop), 0, CInt(ID_lop)))
        End Function
    End Class
End Namespace
