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

        ''' <summary>The whole-school days off of year plan ID_kh: Tuan_thu, Ngay_nghi.</summary>
        Public Function Load_SkKhacTruongHocKy_List(ByVal ID_kh As Integer) As DataTable
            Return DataAccess.GetDataTable("SELECT Tuan_thu, Ngay_nghi FROM tkbNgayNghiToanTruong WHERE ID_kh = @p0 ORDER BY Ngay_nghi", ID_kh)
        End Function
    End Class
End Namespace
