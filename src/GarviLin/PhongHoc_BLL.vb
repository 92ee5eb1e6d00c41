Imports GarviLin.DAL

Namespace GarviLin.BLL.Business
    ''' <summary>Rooms (tkbPhongHoc) in their buildings (tkbToaNha).</summary>
    Public Class PhongHoc_BLL
        ''' <summary>The rooms (Ten_phong is the room's So_phong) led by room 0 "Chưa xác định"
        ''' (no room): ID_phong, Ten_phong, ID_nha.</summary>
        Public Function DanhSachPhongHocList() As DataTable
            Return DataAccess.GetDataTable("SELECT 0 AS ""ID_phong"", 'Chưa xác định' AS ""Ten_phong"", 0 AS ""ID_nha"", 0 AS ""Suc_chua""" &
                " UNION ALL SELECT * FROM (SELECT ID_phong, So_phong, ID_nha, Suc_chua FROM tkbPhongHoc ORDER BY So_phong) p")
        End Function

        ''' <summary>The lecture rooms (Loai_phong 1) with the theory rows of the plan table already
        ''' given to them: So_mon_da_gan rows, So_tiet_da_gan their periods (So_tiet_ctdt).</summary>
        Public Function DanhSachPhanPhongHocLyThuyet_GanKeHoach(ByVal dtKeHoach As DataTable) As DataTable
            Dim dt As DataTable = DataAccess.GetDataTable("SELECT ID_phong, So_phong AS ""Ten_phong"", ID_nha, 0 AS ""So_mon_da_gan"", 0.0 AS ""So_tiet_da_gan""" &
                " FROM tkbPhongHoc WHERE Loai_phong = 1 ORDER BY So_phong")
            For Each r As DataRow In dt.Rows
                For Each k As DataRow In dtKeHoach.Select("ID_phong = " & r("ID_phong").ToString & " AND Loai_gio = 1")
                    r("So_mon_da_gan") += 1
                    r("So_tiet_da_gan") += Val(k("So_tiet_ctdt").ToString)
                Next
            Next
            Return dt
        End Function
    End Class
End Namespace
