Imports GarviLin.DAL

Namespace GarviLin.BLL.Business
    ''' <summary>The lecturer assignment plan of a term (tkbKeHoachPhanGiaoVien): the planned periods
    ''' of each class's subject and its lecturer.</summary>
    Partial Public Class KeHoachPhanGiaoVien_BLL
        ''' <summary>The term's plan, of department ID_Bomon (the subject's) and faculty ID_khoa (the
        ''' class's), 0 = all: Chon 0, ID_kh_giao_vien, the class (Ten_he, Khoa_hoc, Ten_lop, ID_he,
        ''' ID_khoa, ID_chuyen_nganh, ID_lop), the subject (ID_mon, Ten_mon, Ky_hieu, So_hoc_trinh,
        ''' ID_bm), So_tiet_ke_hoach, ID_cb (0 for none).</summary>
        Public Function Load_KeHoachPhanGiaoVien_List(ByVal Hoc_ky As Integer, ByVal Nam_hoc As String, ByVal ID_Bomon As Integer, ByVal ID_khoa As Integer) As DataTable
            Return DataAccess.GetDataTable("SELECT 0 AS ""Chon"", p.ID_kh_giao_vien, h.Ten_he, l.Khoa_hoc, l.Ten_lop, m.Ten_mon, m.Ky_hieu, m.So_hoc_trinh, p.So_tiet_ke_hoach, p.ID_cb," &
                " l.ID_he, l.ID_khoa, l.ID_chuyen_nganh, l.ID_lop, p.ID_mon, m.ID_bm FROM tkbKeHoachPhanGiaoVien p JOIN svLop l ON l.ID_lop = p.ID_lop" &
                " JOIN svHe h ON h.ID_he = l.ID_he JOIN tkbMonHoc m ON m.ID_mon = p.ID_mon WHERE p.Hoc_ky = @p0 AND p.Nam_hoc = @p1" &
                " AND (@p2 = 0 OR m.ID_bm = @p2) AND (@p3 = 0 OR l.ID_khoa = @p3) ORDER BY l.Ten_lop, m.Ten_mon, p.ID_kh_giao_vien", Hoc_ky, Nam_hoc, ID_Bomon, ID_khoa)
        End Function

        ''' <summary>Plans, for each class of dsID_lop (a comma list), the subjects its curriculum
        ''' gives in the class's term of study, (first year of Nam_hoc - Khoa_hoc) × 2 + Hoc_ky,
        ''' with the curriculum's periods and no lecturer; subjects already planned stay as they are.</summary>
        Public Sub TaoKehoachMonPhanGiaoVien(ByVal Hoc_ky As Integer, ByVal Nam_hoc As String, ByVal dsID_lop As String, ByVal ID_kh As Integer)
            DataAccess.ExecuteNonQuery("INSERT INTO tkbKeHoachPhanGiaoVien (ID_kh, Hoc_ky, Nam_hoc, ID_lop, ID_mon, So_tiet_ke_hoach)" &
                " SELECT @p0, @p1, @p2, l.ID_lop, c.ID_mon, c.Tong_so_tiet FROM svLop l JOIN svChuongTrinhDaoTaoChiTiet c ON c.ID_dt = l.ID_dt" &
                " WHERE l.ID_lop = ANY(@p3) AND c.Ky_thu = (@p4 - l.Khoa_hoc) * 2 + @p1 ON CONFLICT DO NOTHING",
                ID_kh, Hoc_ky, Nam_hoc, KeHoachMon_BLL.Ids(dsID_lop), CInt(Val(Nam_hoc.Split("-"c)(0))))
        End Sub

        ''' <summary>Adds the chosen subjects (dtKHMon: ID_mon, Tong_so_tiet) to each class of dsID_lop
        ''' that does not have them in the loaded plan dtKHL.</summary>
        Public Sub ThemKehoachChiTietPhanGiaoVien(ByVal Hoc_ky As Integer, ByVal Nam_hoc As String, ByVal dsID_lop As String, ByVal dtKHMon As DataTable, ByVal dtKHL As DataTable, ByVal ID_kh As Integer)
            For Each ID_lop As Integer In KeHoachMon_BLL.Ids(dsID_lop)
                For Each r As DataRow In dtKHMon.Rows
                    If dtKHL.Select("ID_lop=" & ID_lop & " AND ID_mon=" & CInt(r("ID_mon"))).Length = 0 Then
                        DataAccess.ExecuteNonQuery("INSERT INTO tkbKeHoachPhanGiaoVien (ID_kh, Hoc_ky, Nam_hoc, ID_lop, ID_mon, So_tiet_ke_hoach) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)" &
                            " ON CONFLICT DO NOTHING", ID_kh, Hoc_ky, Nam_hoc, ID_lop, CInt(r("ID_mon")), CInt(Val(r("Tong_so_tiet").ToString)))
                    End If
                Next
            Next
        End Sub

        ''' <summary>Saves the planned periods and lecturer of the view's changed rows of plan ID_kh,
        ''' term Hoc_ky; a row's pending edit (Mono begins one on a bound grid's first row) is ended first.</summary>
        Public Sub LuuKeHoachPhanGiangVien(ByVal dv As DataView, ByVal ID_kh As Integer, ByVal Hoc_ky As String)
            For Each r As DataRowView In dv
                r.EndEdit()
                If r.Row.RowState = DataRowState.Modified Then
                    DataAccess.ExecuteNonQuery("UPDATE tkbKeHoachPhanGiaoVien SET So_tiet_ke_hoach = @p1, ID_cb = @p2 WHERE ID_kh_giao_vien = @p0 AND ID_kh = @p3 AND Hoc_ky = @p4",
                        CInt(r("ID_kh_giao_vien")), CInt(Val(r("So_tiet_ke_hoach").ToString)), If(IsDBNull(r("ID_cb")), 0, CInt(r("ID_cb"))), ID_kh, CInt(Hoc_ky))
                End If
            Next
        End Sub

        Public Sub Delete_KeHoachPhanGiaoVien(ByVal ID_kh_giao_vien As Integer)
            DataAccess.ExecuteNonQuery("DELETE FROM tkbKeHoachPhanGiaoVien WHERE ID_kh_giao_vien = @p0", ID_kh_giao_vien)
        End Sub
    End Class
End Namespace
