Imports GarviLin.DAL

Namespace GarviLin.BLL.Business
    ''' <summary>Lecturers (tkbGiaoVien) and their departments (tkbBoMonGiangVien).</summary>
    Partial Public Class GiangVien_BLL
        ''' <summary>Active lecturers to assign, one row per department (ID_bm 0 for none); Chon False.</summary>
        Public Function DanhSachPhanGiaoVien() As DataTable
            Return DataAccess.GetDataTable("SELECT false AS ""Chon"", g.Ma_cb, g.Ho_ten, g.ID_cb, coalesce(b.ID_bm, 0) AS ""ID_bm""" &
                " FROM tkbGiaoVien g LEFT JOIN tkbBoMonGiangVien b ON b.ID_cb = g.ID_cb WHERE NOT g.Not_active ORDER BY g.Ma_cb, b.ID_bm")
        End Function

        Private ReadOnly mDang_day As Boolean

        Public Sub New()
        End Sub

        ''' <summary>Dang_day True: the lists keep only lecturers still teaching (not Not_active).</summary>
        Public Sub New(ByVal Dang_day As Boolean)
            mDang_day = Dang_day
        End Sub

        Private Function DanhSach(ByVal where As String, ByVal ParamArray values() As Object) As DataTable
            Return DataAccess.GetDataTable("SELECT g.ID_cb, g.Ma_cb, g.Ho_ten, g.ID_khoa FROM tkbGiaoVien g WHERE " & where &
                If(mDang_day, " AND NOT g.Not_active", "") & " ORDER BY g.Ho_ten, g.ID_cb", values)
        End Function

        ''' <summary>Lecturers (ID_cb, Ma_cb, Ho_ten, ID_khoa) of faculty ID_khoa and department
        ''' ID_bm; 0 = any.</summary>
        Public Function DanhSachGiangVien(ByVal ID_khoa As Integer, ByVal ID_bm As Integer) As DataTable
            Return DanhSach("(@p0 = 0 OR g.ID_khoa = @p0) AND (@p1 = 0 OR g.ID_cb IN (SELECT ID_cb FROM tkbBoMonGiangVien WHERE ID_bm = @p1))", ID_khoa, ID_bm)
        End Function

        Public Function DanhSachGiaoVien_ThoiKhoaBieu() As DataTable
            Return DanhSachGiangVien(0, 0)
        End Function

        Public Function DanhSachGiangVienTrongBoMon_ThoiKhoaBieu(ByVal ID_bm As Integer) As DataTable
            Return DanhSachGiangVien(0, ID_bm)
        End Function

        Public Function DanhSachGiangVien_Khoa(ByVal ID_khoa As Integer) As DataTable
            Return DanhSachGiangVien(ID_khoa, 0)
        End Function

        ''' <summary>Lecturers to put on plan rows (ID_cb, Ho_ten, ID_bm; one row per department, 0
        ''' for none), led by the empty choice ID_cb 0.</summary>
        Public Function DanhSachGiaoVien_GanKeHoachMon() As DataTable
            Return DataAccess.GetDataTable("SELECT 0 AS ID_cb, '' AS Ho_ten, 0 AS ID_bm UNION ALL (SELECT g.ID_cb, g.Ho_ten, coalesce(b.ID_bm, 0)" &
                " FROM tkbGiaoVien g LEFT JOIN tkbBoMonGiangVien b ON b.ID_cb = g.ID_cb" & If(mDang_day, " WHERE NOT g.Not_active", "") & " ORDER BY g.Ho_ten, g.ID_cb)")
        End Function
    End Class
End Namespace
