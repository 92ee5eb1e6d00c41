Imports GarviLin.DAL

Namespace GarviLin.BLL.Business
    ''' <summary>Year plans (tkbKeHoachNam) and the classes' plans.</summary>
    Partial Public Class KeHoachLop_BLL
        ''' <summary>The year plans: ID_kh, Nam_hoc.</summary>
        Public Function Load_KeHoachNam_List() As DataTable
            Return DataAccess.GetDataTable("SELECT ID_kh, Nam_hoc FROM tkbKeHoachNam ORDER BY Nam_hoc")
        End Function

        ''' <summary>The ID_kh of the year plan of Nam_hoc; 0 when there is none.</summary>
        Public Function CheckExist_tkbKeHoachNam(ByVal Nam_hoc As String) As Integer
            Dim v As Object = DataAccess.ExecuteScalar("SELECT ID_kh FROM tkbKeHoachNam WHERE Nam_hoc = @p0 ORDER BY ID_kh LIMIT 1", Nam_hoc)
            Return If(v Is Nothing, 0, CInt(v))
        End Function

        ''' <summary>Adds the year plan; returns its ID_kh.</summary>
        Public Function Insert_KeHoachNam(ByVal Nam_hoc As String, ByVal Tu_ngay As Date, ByVal Den_ngay As Date) As Integer
            Return CInt(DataAccess.ExecuteScalar("INSERT INTO tkbKeHoachNam (Nam_hoc, Tu_ngay, Den_ngay) VALUES (@p0, @p1, @p2) RETURNING ID_kh", Nam_hoc, Tu_ngay.Date, Den_ngay.Date))
        End Function

        Public Sub Update_KeHoachNam(ByVal ID_kh As Integer, ByVal Nam_hoc As String, ByVal Tu_ngay As Date, ByVal Den_ngay As Date)
            DataAccess.ExecuteNonQuery("UPDATE tkbKeHoachNam SET Nam_hoc = @p1, Tu_ngay = @p2, Den_ngay = @p3 WHERE ID_kh = @p0", ID_kh, Nam_hoc, Tu_ngay.Date, Den_ngay.Date)
        End Sub

        ''' <summary>The weeks of the year plan, by week (KeHoachTuan_BLL's list).</summary>
        Public Function Load_KeHoachTuan_List(ByVal ID_kh As Integer) As DataTable
            Return New KeHoachTuan_BLL().Load_KeHoachTuan_List(ID_kh)
        End Function

        Public Sub Insert_KeHoachTuan(ByVal ID_kh As Integer, ByVal Tuan_thu As Integer, ByVal Tu_ngay As Date, ByVal Den_ngay As Date)
            DataAccess.ExecuteNonQuery("INSERT INTO tkbKeHoachTuan (ID_kh, Tuan_thu, Tu_ngay, Den_ngay) VALUES (@p0, @p1, @p2, @p3)", ID_kh, Tuan_thu, Tu_ngay.Date, Den_ngay.Date)
        End Sub

        Public Sub Update_KeHoachTuan(ByVal ID_kh_tuan As Integer, ByVal ID_kh As Integer, ByVal Tuan_thu As Integer, ByVal Tu_ngay As Date, ByVal Den_ngay As Date)
            DataAccess.ExecuteNonQuery("UPDATE tkbKeHoachTuan SET ID_kh = @p1, Tuan_thu = @p2, Tu_ngay = @p3, Den_ngay = @p4 WHERE ID_kh_tuan = @p0", ID_kh_tuan, ID_kh, Tuan_thu, Tu_ngay.Date, Den_ngay.Date)
        End Sub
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

        ''' <summary>The weeks of year plan ID_kh with their dates (KeHoachTuan_BLL's list).</summary>
        Public Function Load_KeHoachTuan_NamHoc_List(ByVal ID_kh As Integer) As DataTable
            Return New KeHoachTuan_BLL().Load_KeHoachTuan_List(ID_kh)
        End Function
    End Class
End Namespace
