Imports GarviLin.DAL

Namespace GarviLin.BLL.Business
    ''' <summary>Year plans (tkbKeHoachNam) and the classes' plans.</summary>
    Partial Public Class KeHoachLop_BLL
        ''' <summary>The year plans: ID_kh, Nam_hoc.</summary>
        Public Function Load_KeHoachNam_List() As DataTable
            Return DataAccess.GetDataTable("SELECT ID_kh, Nam_hoc FROM tkbKeHoachNam ORDER BY Nam_hoc")
        End Function

        ''' <summary>Each class's symbol per week of year plan ID_kh: ID_lop, Tuan_thu, Ky_hieu.</summary>
        Public Function Load_KeHoachLop_List(ByVal ID_kh As Integer) As DataTable
            Return DataAccess.GetDataTable("SELECT ID_lop, Tuan_thu, Ky_hieu FROM tkbKeHoachLop WHERE ID_kh = @p0 ORDER BY ID_lop, Tuan_thu", ID_kh)
        End Function

        ''' <summary>The weeks a class does not study (symbols other than "học văn hóa" ones):
        ''' ID_lop, Tuan_thu, Ky_hieu.</summary>
        Public Function Load_KeHoachLop_KyHieuKhac_List(ByVal ID_kh As Integer) As DataTable
            Return DataAccess.GetDataTable("SELECT l.ID_lop, l.Tuan_thu, l.Ky_hieu FROM tkbKeHoachLop l WHERE l.ID_kh = @p0" &
                " AND NOT EXISTS (SELECT 1 FROM tkbKeHoachKyHieu s WHERE s.Ky_hieu = l.Ky_hieu AND s.Hoc_van_hoa) ORDER BY l.ID_lop, l.Tuan_thu", ID_kh)
        End Function

        ''' <summary>The class week symbols of the year named Nam_hoc: ID_kh, ID_lop, Tuan_thu, Ky_hieu.</summary>
        Public Function Load_KeHoachLop_NamHoc_List(ByVal Nam_hoc As String) As DataTable
            Return DataAccess.GetDataTable("SELECT l.ID_kh, l.ID_lop, l.Tuan_thu, l.Ky_hieu FROM tkbKeHoachLop l JOIN tkbKeHoachNam n ON n.ID_kh = l.ID_kh" &
                " WHERE n.Nam_hoc = @p0 ORDER BY l.ID_lop, l.Tuan_thu", Nam_hoc)
        End Function

        ''' <summary>The whole-school days off of year plan ID_kh: Ngay_nghi, Tuan_thu.</summary>
        Public Function Load_SkKhacTruongHocKy_List(ByVal ID_kh As Integer) As DataTable
            Return DataAccess.GetDataTable("SELECT Ngay_nghi, Tuan_thu, Noi_dung FROM tkbSkKhacTruong WHERE ID_kh = @p0 ORDER BY Ngay_nghi", ID_kh)
        End Function

        ''' <summary>The weeks of year plan ID_kh: Tuan_thu, Tu_ngay, Den_ngay (dates).</summary>
        Public Function Load_KeHoachTuan_NamHoc_List(ByVal ID_kh As Integer) As DataTable
            Return DataAccess.GetDataTable("SELECT ID_kh_tuan, Tuan_thu, Tu_ngay, Den_ngay FROM tkbKeHoachTuan WHERE ID_kh = @p0 ORDER BY Tuan_thu", ID_kh)
        End Function
    End Class
End Namespace
