Imports GarviLin.DAL
Imports GarviLin.Entity.Entity

Namespace GarviLin.BLL.Business
    ''' <summary>Lecturers (tkbGiaoVien) and their departments (tkbBoMonGiangVien).</summary>
    Partial Public Class GiangVien_BLL
        ''' <summary>Active lecturers to assign, one row per department (ID_bm 0 for none); Chon False.</summary>
        Public Function DanhSachPhanGiaoVien() As DataTable
            ' The LEFT JOIN gives one row per department link, so a lecturer in two departments
            ' appears twice and one with no link appears once with ID_bm 0 from coalesce. Sorting
            ' by Ma_cb then ID_bm keeps a lecturer's rows next to each other.
            Return DataAccess.GetDataTable("SELECT false AS ""Chon"", g.Ma_cb, g.Ho_ten, g.ID_cb, coalesce(b.ID_bm, 0) AS ""ID_bm""" &
                " FROM tkbGiaoVien g LEFT JOIN tkbBoMonGiangVien b ON b.ID_cb = g.ID_cb WHERE NOT g.Not_active ORDER BY g.Ma_cb, b.ID_bm")
        End Function

        Private Shared ReadOnly Cot() As String = {"Ma_cb", "Ho_ten", "ID_gioi_tinh", "Ngay_sinh", "ID_khoa", "ID_hoc_ham", "ID_hoc_vi",
            "ID_chuc_danh", "ID_chuc_vu", "So_dien_thoai", "Dia_chi_lien_he", "Email", "Co_huu", "Thinh_giang", "Kiem_giang", "Not_active",
            "So_tai_khoan", "Chu_tai_khoan", "Ma_so_thue", "CMTND", "Ngay_cap_CMND", "Noi_cap_CMND", "Ten_ngan_hang", "Chi_nhanh_ngan_hang",
            "Chuyen_mon_dao_tao", "Tham_nien_giang_day"}

        ''' <summary>The lecturer with his departments.</summary>
        Public Function Load_GiangVien(ByVal ID_cb As Integer) As GiangVien
            ' The ID must exist: with no matching row, Rows(0) throws.
            Dim r As DataRow = DataAccess.GetDataTable("SELECT * FROM tkbGiaoVien WHERE ID_cb = @p0", ID_cb).Rows(0)
            ' Only the two date columns are checked for DBNull. They become "" and Date.MinValue,
            ' the same markers GiaTri turns back into Nothing when saving.
            Dim gv As New GiangVien With {.Ma_cb = r("Ma_cb"), .Ho_ten = r("Ho_ten"), .ID_gioi_tinh = r("ID_gioi_tinh"),
                .Ngay_sinh = If(IsDBNull(r("Ngay_sinh")), "", r("Ngay_sinh")), .ID_khoa = r("ID_khoa"), .ID_hoc_ham = r("ID_hoc_ham"),
                .ID_hoc_vi = r("ID_hoc_vi"), .ID_chuc_danh = r("ID_chuc_danh"), .ID_chuc_vu = r("ID_chuc_vu"), .So_dien_thoai = r("So_dien_thoai"),
                .Dia_chi_lien_he = r("Dia_chi_lien_he"), .Email = r("Email"), .Co_huu = r("Co_huu"), .Thinh_giang = r("Thinh_giang"),
                .Kiem_giang = r("Kiem_giang"), .Not_active = r("Not_active"), .So_tai_khoan = r("So_tai_khoan"), .Chu_tai_khoan = r("Chu_tai_khoan"),
                .Ma_so_thue = r("Ma_so_thue"), .CMTND = r("CMTND"), .Ngay_cap_CMND = If(IsDBNull(r("Ngay_cap_CMND")), Date.MinValue, r("Ngay_cap_CMND")),
                .Noi_cap_CMND = r("Noi_cap_CMND"), .Ten_ngan_hang = r("Ten_ngan_hang"), .Chi_nhanh_ngan_hang = r("Chi_nhanh_ngan_hang"),
                .Chuyen_mon_dao_tao = r("Chuyen_mon_dao_tao"), .Tham_nien_giang_day = r("Tham_nien_giang_day")}
            ' Each BoMon is given only its ID_bm; this is enough for Luu_BoMon to rewrite the
            ' links.
            For Each b As DataRow In DataAccess.GetDataTable("SELECT ID_bm FROM tkbBoMonGiangVien WHERE ID_cb = @p0 ORDER BY ID_bm", ID_cb).Rows
                gv.dsBoMon.Add(New BoMon With {.ID_bm = b("ID_bm")})
            Next
            Return gv
        End Function

        ''' <summary>Adds the lecturer and his departments; returns the new ID_cb.</summary>
        Public Function Insert_GiangVien(ByVal gv As GiangVien) As Integer
            ' With 26 columns this builds VALUES (@p0, …, @p25) from the indexed Select overload.
            ' RETURNING makes the generated ID_cb the scalar result.
            Dim ID_cb As Integer = DataAccess.ExecuteScalar("INSERT INTO tkbGiaoVien (" & String.Join(", ", Cot) & ") VALUES (" &
                String.Join(", ", Cot.Select(Function(c, i) "@p" & i)) & ") RETURNING ID_cb", GiaTri(gv))
            ' The departments can only be written after the insert, because they need the new
            ' ID_cb.
            Luu_BoMon(gv, ID_cb)
            Return ID_cb
        End Function

        ''' <summary>Writes the lecturer's fields and replaces his departments.</summary>
        Public Sub Update_GiangVien(ByVal gv As GiangVien, ByVal ID_cb As Integer)
            ' SET runs Ma_cb = @p0 through Tham_nien_giang_day = @p25, and the WHERE takes @p26,
            ' so ID_cb is appended after GiaTri's values to land on that index.
            DataAccess.ExecuteNonQuery("UPDATE tkbGiaoVien SET " & String.Join(", ", Cot.Select(Function(c, i) c & " = @p" & i)) &
                " WHERE ID_cb = @p" & Cot.Length, GiaTri(gv).Concat({ID_cb}).ToArray)
            Luu_BoMon(gv, ID_cb)
        End Sub

        ''' <summary>
        ''' CObj makes both branches of each If an Object, so Nothing can stand beside a date. An
        ''' empty Ngay_sinh text becomes Nothing, and any other text goes through CDate. A
        ''' Date.MinValue Ngay_cap_CMND also becomes Nothing.
        ''' </summary>
        Private Function GiaTri(ByVal gv As GiangVien) As Object()
            Return {gv.Ma_cb, gv.Ho_ten, gv.ID_gioi_tinh, If(gv.Ngay_sinh.ToString = "", Nothing, CObj(CDate(gv.Ngay_sinh))), gv.ID_khoa, gv.ID_hoc_ham,
                gv.ID_hoc_vi, gv.ID_chuc_danh, gv.ID_chuc_vu, gv.So_dien_thoai, gv.Dia_chi_lien_he, gv.Email, gv.Co_huu, gv.Thinh_giang,
                gv.Kiem_giang, gv.Not_active, gv.So_tai_khoan, gv.Chu_tai_khoan, gv.Ma_so_thue, gv.CMTND,
                If(gv.Ngay_cap_CMND = Date.MinValue, Nothing, CObj(gv.Ngay_cap_CMND)), gv.Noi_cap_CMND, gv.Ten_ngan_hang,
                gv.Chi_nhanh_ngan_hang, gv.Chuyen_mon_dao_tao, gv.Tham_nien_giang_day}
        End Function

        ''' <summary>
        ''' The links are replaced by deleting all rows for the lecturer and inserting one per
        ''' BoMon. An empty dsBoMon therefore leaves the lecturer with no departments.
        ''' </summary>
        Private Sub Luu_BoMon(ByVal gv As GiangVien, ByVal ID_cb As Integer)
            DataAccess.ExecuteNonQuery("DELETE FROM tkbBoMonGiangVien WHERE ID_cb = @p0", ID_cb)
            For Each b As BoMon In gv.dsBoMon
                DataAccess.ExecuteNonQuery("INSERT INTO tkbBoMonGiangVien (ID_cb, ID_bm) VALUES (@p0, @p1) ON CONFLICT DO NOTHING", ID_cb, b.ID_bm)
            Next
        End Sub

        ''' <summary>
        ''' Only the Boolean constructor sets mDang_day. The parameterless one leaves it False, so
        ''' the lists keep inactive lecturers.
        ''' </summary>
        Private ReadOnly mDang_day As Boolean

        Public Sub New()
        End Sub

        ''' <summary>Dang_day True: the lists keep only lecturers still teaching (not Not_active).</summary>
        Public Sub New(ByVal Dang_day As Boolean)
            mDang_day = Dang_day
        End Sub

        ''' <summary>Lecturers (ID_cb, Ma_cb, Ho_ten, ID_khoa) of faculty ID_khoa and department
        ''' ID_bm; 0 = any.</summary>
        Public Function DanhSachGiangVien(ByVal ID_khoa As Integer, ByVal ID_bm As Integer) As DataTable
            ' Passing 0 for a parameter turns its filter off; for example, (3, 0) returns every
            ' lecturer of faculty 3. The department test is a subquery rather than a join, so a
            ' lecturer with several departments appears once.
            Return DataAccess.GetDataTable("SELECT g.ID_cb, g.Ma_cb, g.Ho_ten, g.ID_khoa FROM tkbGiaoVien g WHERE (@p0 = 0 OR g.ID_khoa = @p0)" &
                " AND (@p1 = 0 OR g.ID_cb IN (SELECT ID_cb FROM tkbBoMonGiangVien WHERE ID_bm = @p1))" & If(mDang_day, " AND NOT g.Not_active", "") & " ORDER BY g.Ho_ten, g.ID_cb", ID_khoa, ID_bm)
        End Function

        ''' <summary>
        ''' Each of these three wrappers passes 0 for the filter it does not use.
        ''' </summary>
        Public Function DanhSachGiaoVien_ThoiKhoaBieu() As DataTable
            Return DanhSachGiangVien(0, 0)
        End Function

        Public Function DanhSachGiangVienTrongBoMon_ThoiKhoaBieu(ByVal ID_bm As Integer) As DataTable
            Return DanhSachGiangVien(0, ID_bm)
        End Function

        Public Function DanhSachGiangVien_Khoa(ByVal ID_khoa As Integer) As DataTable
            Return DanhSachGiangVien(ID_khoa, 0)
        End Function

        ''' <summary>Lecturers to put on plan rows (ID_cb, Ho_ten, Ma_cb, ID_bm; one row per department, 0
        ''' for none), led by the empty choice ID_cb 0.</summary>
        Public Function DanhSachGiaoVien_GanKeHoachMon() As DataTable
            ' The blank row is the first branch of the UNION ALL. The ORDER BY sits inside the
            ' parenthesised second branch, so it sorts only the lecturers.
            Return DataAccess.GetDataTable("SELECT 0 AS ""ID_cb"", '' AS ""Ho_ten"", '' AS ""Ma_cb"", 0 AS ""ID_bm"" UNION ALL (SELECT g.ID_cb, g.Ho_ten, g.Ma_cb, coalesce(b.ID_bm, 0)" &
                " FROM tkbGiaoVien g LEFT JOIN tkbBoMonGiangVien b ON b.ID_cb = g.ID_cb" & If(mDang_day, " WHERE NOT g.Not_active", "") & " ORDER BY g.Ho_ten, g.ID_cb)")
        End Function

        ''' <summary>The lecturers of the subject's department with their load in the plan table:
        ''' So_mon_da_gan rows, So_tiet_da_gan periods (a week's periods × its weeks).</summary>
        Public Function DanhSachGiangVien_DayMon(ByVal ID_mon As Object, ByVal dtKeHoach As DataTable) As DataTable
            ' The counters start at 0 so the loop below can add to them; the 0.0 literal keeps
            ' So_tiet_da_gan non-integer. Inactive lecturers are always left out here, whatever
            ' mDang_day says.
            Dim dt As DataTable = DataAccess.GetDataTable("SELECT DISTINCT g.ID_cb, g.Ma_cb, g.Ho_ten, 0 AS ""So_mon_da_gan"", 0.0 AS ""So_tiet_da_gan"" FROM tkbGiaoVien g" &
                " JOIN tkbBoMonGiangVien b ON b.ID_cb = g.ID_cb JOIN tkbMonHoc m ON m.ID_bm = b.ID_bm WHERE m.ID_mon = @p0 AND NOT g.Not_active ORDER BY g.Ma_cb", CInt(ID_mon))
            For Each r As DataRow In dt.Rows
                ' dtKeHoach must have ID_cb, So_tiet_tuan, Tu_tuan and Den_tuan columns.
                For Each k As DataRow In dtKeHoach.Select("ID_cb = " & r("ID_cb").ToString)
                    r("So_mon_da_gan") += 1
                    ' Val reads a blank as 0, and Math.Max turns reversed weeks into 0. For
                    ' example, 4 periods with Tu_tuan 3 and Den_tuan 10 adds 4 × 8 = 32, while
                    ' Tu_tuan 10 and Den_tuan 3 adds 0.
                    r("So_tiet_da_gan") += Val(k("So_tiet_tuan").ToString) * Math.Max(Val(k("Den_tuan").ToString) - Val(k("Tu_tuan").ToString) + 1, 0)
                Next
            Next
            Return dt
        End Function
    End Class
End Namespace
