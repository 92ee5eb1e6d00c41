Imports GarviLin.DAL
Imports GarviLin.Entity.Entity

Namespace GarviLin.BLL.Business
    ''' <summary>The curricula (svChuongTrinhDaoTao), loaded once, and the writes on their classes,
    ''' subjects and grade rows.</summary>
    Partial Public Class ChuongTrinhDaoTao_BLL
        Private ReadOnly mChuongTrinhDaoTao As New List(Of ChuongTrinhDaoTao)

        ''' <summary>Every curriculum, named "hệ - khoa - khóa học - chuyên ngành".</summary>
        Public Sub New()
            For Each r As DataRow In DataAccess.GetDataTable("SELECT d.ID_dt, d.ID_he, d.ID_khoa, d.Khoa_hoc, d.ID_chuyen_nganh," &
                    " h.Ten_he || ' - ' || k.Ten_khoa || ' - ' || d.Khoa_hoc || ' - ' || c.Chuyen_nganh AS ""Ten_chuong_trinh"" FROM svChuongTrinhDaoTao d" &
                    " JOIN svHe h ON h.ID_he = d.ID_he JOIN svKhoa k ON k.ID_khoa = d.ID_khoa JOIN svChuyenNganh c ON c.ID_chuyen_nganh = d.ID_chuyen_nganh ORDER BY d.ID_dt").Rows
                mChuongTrinhDaoTao.Add(New ChuongTrinhDaoTao With {.ID_dt = r("ID_dt"), .ID_he = r("ID_he"), .ID_khoa = r("ID_khoa"), .Khoa_hoc = r("Khoa_hoc"),
                    .ID_chuyen_nganh = r("ID_chuyen_nganh"), .Ten_chuong_trinh = r("Ten_chuong_trinh")})
            Next
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return mChuongTrinhDaoTao.Count
            End Get
        End Property

        Public Function get_ChuongTrinhDaoTao(ByVal idx As Integer) As ChuongTrinhDaoTao
            Return mChuongTrinhDaoTao(idx)
        End Function

        ''' <summary>The index of curriculum ID_dt in the list; -1 when absent.</summary>
        Public Function Tim_idx(ByVal ID_dt As Integer) As Integer
            Return mChuongTrinhDaoTao.FindIndex(Function(c) c.ID_dt = ID_dt)
        End Function

        ''' <summary>Puts the class on the curriculum.</summary>
        Public Sub Update_ChuongTrinhDaoTao_Lop(ByVal ID_lop As Integer, ByVal ID_dt As Integer)
            DataAccess.ExecuteNonQuery("UPDATE svLop SET ID_dt = @p1 WHERE ID_lop = @p0", ID_lop, ID_dt)
        End Sub

        ''' <summary>Gives the grade rows of the class's students the curriculum.</summary>
        Public Sub Update_ChuongTrinhDaoTao_Diem(ByVal ID_lop As Integer, ByVal ID_dt As Integer)
            DataAccess.ExecuteNonQuery("UPDATE svDiem SET ID_dt = @p1 WHERE ID_sv IN (SELECT ID_sv FROM svSinhVien WHERE ID_lop = @p0)", ID_lop, ID_dt)
        End Sub

        ''' <summary>1 when the subject is in the curriculum, else 0.</summary>
        Public Function CheckExist_ChuongTrinhDaoTao_Mon(ByVal ID_dt As Integer, ByVal ID_mon As Integer) As Integer
            Return CInt(DataAccess.ExecuteScalar("SELECT count(*) FROM svChuongTrinhDaoTaoChiTiet WHERE ID_dt = @p0 AND ID_mon = @p1", ID_dt, ID_mon))
        End Function

        ''' <summary>Puts the curriculum's subject on the certificate type's list; it then no longer
        ''' counts toward the grade average.</summary>
        Public Sub Update_ChuongTrinhDaoTao_MonChungChi(ByVal ID_dt As Integer, ByVal ID_mon As Integer, ByVal ID_chung_chi As Integer)
            DataAccess.ExecuteNonQuery("INSERT INTO svLoaiChungChiDanhSachMon (ID_chung_chi, ID_dt, ID_mon) VALUES (@p2, @p0, @p1) ON CONFLICT DO NOTHING;" &
                " UPDATE svChuongTrinhDaoTaoChiTiet SET Khong_tinh_TBCHT = true WHERE ID_dt = @p0 AND ID_mon = @p1", ID_dt, ID_mon, ID_chung_chi)
        End Sub
    End Class
End Namespace
