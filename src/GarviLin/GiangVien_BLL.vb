Imports GarviLin.DAL

Namespace GarviLin.BLL.Business
    ''' <summary>Lecturers (tkbGiaoVien) and their departments (tkbBoMonGiangVien).</summary>
    Partial Public Class GiangVien_BLL
        ''' <summary>Active lecturers to assign, one row per department (ID_bm 0 for none); Chon False.</summary>
        Public Function DanhSachPhanGiaoVien() As DataTable
            Return DataAccess.GetDataTable("SELECT false AS ""Chon"", g.Ma_cb, g.Ho_ten, g.ID_cb, coalesce(b.ID_bm, 0) AS ""ID_bm""" &
                " FROM tkbGiaoVien g LEFT JOIN tkbBoMonGiangVien b ON b.ID_cb = g.ID_cb WHERE NOT g.Not_active ORDER BY g.Ma_cb, b.ID_bm")
        End Function

        ''' <summary>The lecturers to plan with (visiting ones too), one row per department (ID_bm 0
        ''' for none), led by ID_cb 0 "" (no lecturer): ID_cb, Ho_ten, Ma_cb, ID_bm.</summary>
        Public Function DanhSachGiaoVien_GanKeHoachMon() As DataTable
            Return DataAccess.GetDataTable("SELECT 0 AS ""ID_cb"", '' AS ""Ho_ten"", '' AS ""Ma_cb"", 0 AS ""ID_bm"" UNION ALL SELECT * FROM (SELECT g.ID_cb, g.Ho_ten," &
                " g.Ma_cb, coalesce(b.ID_bm, 0) FROM tkbGiaoVien g LEFT JOIN tkbBoMonGiangVien b ON b.ID_cb = g.ID_cb WHERE NOT g.Not_active ORDER BY g.Ho_ten, g.ID_cb) g")
        End Function

        ''' <summary>The lecturers of the subject's department with their load in the plan table:
        ''' So_mon_da_gan rows, So_tiet_da_gan periods (a week's periods × its weeks).</summary>
        Public Function DanhSachGiangVien_DayMon(ByVal ID_mon As Object, ByVal dtKeHoach As DataTable) As DataTable
            Dim dt As DataTable = DataAccess.GetDataTable("SELECT DISTINCT g.ID_cb, g.Ma_cb, g.Ho_ten, 0 AS ""So_mon_da_gan"", 0.0 AS ""So_tiet_da_gan"" FROM tkbGiaoVien g" &
                " JOIN tkbBoMonGiangVien b ON b.ID_cb = g.ID_cb JOIN tkbMonHoc m ON m.ID_bm = b.ID_bm WHERE m.ID_mon = @p0 AND NOT g.Not_active ORDER BY g.Ma_cb", CInt(ID_mon))
            For Each r As DataRow In dt.Rows
                For Each k As DataRow In dtKeHoach.Select("ID_cb = " & r("ID_cb").ToString)
                    r("So_mon_da_gan") += 1
                    r("So_tiet_da_gan") += Val(k("So_tiet_tuan").ToString) * Math.Max(Val(k("Den_tuan").ToString) - Val(k("Tu_tuan").ToString) + 1, 0)
                Next
            Next
            Return dt
        End Function

        ''' <summary>Active lecturers of faculty ID_khoa and department ID_bm (0 = all): ID_cb, Ma_cb, Ho_ten, ID_khoa.</summary>
        Public Function DanhSachGiangVien(ByVal ID_khoa As Integer, ByVal ID_bm As Integer) As DataTable
            Return DataAccess.GetDataTable("SELECT g.ID_cb, g.Ma_cb, g.Ho_ten, g.ID_khoa FROM tkbGiaoVien g WHERE NOT g.Not_active AND (@p0 <= 0 OR g.ID_khoa = @p0)" &
                " AND (@p1 <= 0 OR EXISTS (SELECT 1 FROM tkbBoMonGiangVien b WHERE b.ID_cb = g.ID_cb AND b.ID_bm = @p1)) ORDER BY g.Ho_ten", ID_khoa, ID_bm)
        End Function
    End Class
End Namespace
