Imports GarviLin.DAL

Namespace GarviLin.BLL.Business
    ''' <summary>The subjects each certificate type takes from the curricula (svLoaiChungChiDanhSachMon).</summary>
    Partial Public Class LoaiChungChiDanhSachMon_BLL
        ''' <summary>The certificate type's subjects in the curricula dsID_dt (a comma list), by
        ''' curriculum and code: Chon 0, ID_chung_chi, ID_mon, ID_dt, Ten_he, Ten_khoa, Khoa_hoc,
        ''' Chuyen_nganh, Ky_hieu, Ten_mon, Loai_chung_chi.</summary>
        Public Function Load_LoaiChungChiDSChuongTrinhDaoTao(ByVal dsID_dt As String, ByVal ID_chung_chi As Integer) As DataTable
            Dim ids() As Integer = KeHoachMon_BLL.Ids(dsID_dt)
            Return DataAccess.GetDataTable("SELECT 0 AS ""Chon"", x.ID_chung_chi, x.ID_mon, x.ID_dt, h.Ten_he, k.Ten_khoa, d.Khoa_hoc, c.Chuyen_nganh, m.Ky_hieu, m.Ten_mon, t.Loai_chung_chi" &
                " FROM svLoaiChungChiDanhSachMon x JOIN svLoaiChungchi t ON t.ID_chung_chi = x.ID_chung_chi JOIN tkbMonHoc m ON m.ID_mon = x.ID_mon" &
                " JOIN svChuongTrinhDaoTao d ON d.ID_dt = x.ID_dt JOIN svHe h ON h.ID_he = d.ID_he JOIN svKhoa k ON k.ID_khoa = d.ID_khoa" &
                " JOIN svChuyenNganh c ON c.ID_chuyen_nganh = d.ID_chuyen_nganh WHERE x.ID_chung_chi = @p1 AND x.ID_dt = ANY(@p0)" &
                " ORDER BY x.ID_dt, m.Ky_hieu, m.ID_mon", ids, ID_chung_chi)
        End Function

        Public Sub Delete_LoaiChungChiDanhSachMon(ByVal ID_chung_chi As Integer, ByVal ID_mon As Integer, ByVal ID_dt As Integer)
            DataAccess.ExecuteNonQuery("DELETE FROM svLoaiChungChiDanhSachMon WHERE ID_chung_chi = @p0 AND ID_mon = @p1 AND ID_dt = @p2", ID_chung_chi, ID_mon, ID_dt)
        End Sub
    End Class
End Namespace
