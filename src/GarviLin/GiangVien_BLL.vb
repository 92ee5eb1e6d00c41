Imports GarviLin.DAL

Namespace GarviLin.BLL.Business
    ''' <summary>Lecturers (tkbGiaoVien) and their departments (tkbBoMonGiangVien).</summary>
    Partial Public Class GiangVien_BLL
        ''' <summary>Active lecturers to assign, one row per department (ID_bm 0 for none); Chon False.</summary>
        Public Function DanhSachPhanGiaoVien() As DataTable
            Return DataAccess.GetDataTable("SELECT false AS ""Chon"", g.Ma_cb, g.Ho_ten, g.ID_cb, coalesce(b.ID_bm, 0) AS ""ID_bm""" &
                " FROM tkbGiaoVien g LEFT JOIN tkbBoMonGiangVien b ON b.ID_cb = g.ID_cb WHERE NOT g.Not_active ORDER BY g.Ma_cb, b.ID_bm")
        End Function
    End Class
End Namespace
