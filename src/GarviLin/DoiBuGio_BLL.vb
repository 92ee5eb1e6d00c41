Imports GarviLin.DAL

Namespace GarviLin.BLL.Business
    ''' <summary>Registrations to swap or make up hours, or to take leave (tkbDoiBuGio), and their approval.</summary>
    Public Class DoiBuGio_BLL
        ''' <summary>The registrations of the term for the classes of the programmes ID_dt_list ("0,3,5";
        ''' 0 = classes without one), with their class, subject, lecturer, the statuses in words and
        ''' the class's hệ, khoa, khóa học, chuyên ngành; Chon False.</summary>
        Public Function Load_DoiBuGio_List_All(ByVal Hoc_ky As Integer, ByVal Nam_hoc As String, ByVal ID_dt_list As String) As DataTable
            Dim dsID_dt As Integer() = KeHoachMon_BLL.Ids(ID_dt_list)
            Return DataAccess.GetDataTable("SELECT false AS ""Chon"", d.ID_doi_gio, l.Ten_lop, m.Ten_mon, k.Hoc_ky, k.Nam_hoc, g.Ho_ten, d.Tu_ngay, d.Tu_tiet," &
                " d.Den_ngay, d.Den_tiet, d.Ly_do, d.Ghi_chu, (ARRAY['Tất cả', 'Đăng ký đổi, bù giờ', 'Đăng ký nghỉ'])[d.ID_trang_thai] AS ""Trang_thai_dang_ky""," &
                " (ARRAY['Chưa duyệt', 'Đã duyệt', 'Hủy duyệt'])[d.Duyet + 1] AS ""Trang_thai_duyet"", d.Ly_do_huy_duyet, d.Ngay_duyet, l.ID_he, l.ID_khoa," &
                " l.Khoa_hoc, l.ID_chuyen_nganh, l.ID_lop, d.ID_cb, d.Duyet, d.ID_trang_thai FROM tkbDoiBuGio d JOIN tkbKeHoachMon k ON k.ID_kh_mon = d.ID_kh_mon" &
                " JOIN svLop l ON l.ID_lop = k.ID_lop JOIN tkbMonHoc m ON m.ID_mon = k.ID_mon JOIN tkbGiaoVien g ON g.ID_cb = d.ID_cb" &
                " WHERE k.Hoc_ky = @p0 AND k.Nam_hoc = @p1 AND coalesce(l.ID_dt, 0) = ANY(@p2) ORDER BY d.Tu_ngay, d.Tu_tiet, d.ID_doi_gio", Hoc_ky, Nam_hoc, dsID_dt)
        End Function

        ''' <summary>Approves (Duyet 1) or withdraws (2) the registration, with the reason, who and when.</summary>
        Public Sub Update_DoiBuGio_Duyet_HuyDuyet(ByVal ID_doi_gio As Integer, ByVal Duyet As Integer, ByVal Ly_do_huy_duyet As String, ByVal UserName As String, ByVal Ngay_duyet As Date)
            DataAccess.ExecuteNonQuery("UPDATE tkbDoiBuGio SET Duyet = @p1, Ly_do_huy_duyet = @p2, Nguoi_duyet = @p3, Ngay_duyet = @p4 WHERE ID_doi_gio = @p0",
                ID_doi_gio, Duyet, Ly_do_huy_duyet, UserName, Ngay_duyet)
        End Sub
    End Class
End Namespace
