Imports GarviLin.DAL

Namespace GarviLin.BLL.Business
    ''' <summary>Plan rows (tkbKeHoachMon) of a term: one per class × subject.</summary>
    Partial Public Class KeHoachMon_BLL
        Private ReadOnly mHoc_ky As Integer, mNam_hoc As String

        Public Sub New()
        End Sub

        ''' <summary>The plan rows of term Hoc_ky of year Nam_hoc. The last two (department and
        ''' faculty) are always 0.</summary>
        Public Sub New(ByVal Hoc_ky As Integer, ByVal Nam_hoc As String, ByVal ID_bm As Integer, ByVal ID_khoa As Integer)
            mHoc_ky = Hoc_ky
            mNam_hoc = Nam_hoc
        End Sub

        ''' <summary>The term's plan rows with their class, subject and lecturer (ID_cb 0, Ho_ten ""
        ''' for none); Ca_hoc is the class's shift as the eCA_HOC member name (Sang, Chieu, Toi).</summary>
        Public Function PhanBoGiaoVien() As DataTable
            Return DataAccess.GetDataTable("SELECT k.ID_kh_mon, l.ID_he, l.ID_khoa, l.Khoa_hoc, k.ID_cb, m.ID_bm, l.Ten_lop," &
                " (ARRAY['Sang', 'Chieu', 'Toi'])[l.Ca_hoc + 1] AS ""Ca_hoc"", m.Ten_mon, k.Tong_so_tiet AS ""So_tiet"", coalesce(g.Ho_ten, '') AS ""Ho_ten""" &
                " FROM tkbKeHoachMon k JOIN svLop l ON l.ID_lop = k.ID_lop JOIN tkbMonHoc m ON m.ID_mon = k.ID_mon" &
                " LEFT JOIN tkbGiaoVien g ON g.ID_cb = k.ID_cb WHERE k.Hoc_ky = @p0 AND k.Nam_hoc = @p1" &
                " ORDER BY l.Ten_lop, m.Ten_mon, k.ID_kh_mon", mHoc_ky, mNam_hoc)
        End Function

        ''' <summary>Gives the plan row its lecturer; 0 = none.</summary>
        Public Sub Update_KeHoachMon_GiaoVien(ByVal ID_kh_mon As Integer, ByVal ID_cb As Integer)
            DataAccess.ExecuteNonQuery("UPDATE tkbKeHoachMon SET ID_cb = @p1 WHERE ID_kh_mon = @p0", ID_kh_mon, ID_cb)
        End Sub

        ''' <summary>The subjects planned for the term: ID_mon, Ky_hieu, Ten_mon, So_hoc_trinh (one row
        ''' per plan row, so a subject may repeat).</summary>
        Public Function DanhSachHocPhan() As DataTable
            Return DataAccess.GetDataTable("SELECT m.ID_mon, m.Ky_hieu, m.Ten_mon, m.So_hoc_trinh FROM tkbKeHoachMon k" &
                " JOIN tkbMonHoc m ON m.ID_mon = k.ID_mon WHERE k.Hoc_ky = @p0 AND k.Nam_hoc = @p1 ORDER BY m.ID_mon", mHoc_ky, mNam_hoc)
        End Function

        ''' <summary>The saved lecturer counts of the term: ID_mon, So_luong.</summary>
        Public Function Load_MonGiaoVien(ByVal Hoc_ky As Integer, ByVal Nam_hoc As String) As DataTable
            Return DataAccess.GetDataTable("SELECT ID_mon, So_luong FROM tkbMonGiaoVien WHERE Hoc_ky = @p0 AND Nam_hoc = @p1", Hoc_ky, Nam_hoc)
        End Function

        Public Function CheckExist_MonGiaoVien(ByVal Hoc_ky As Integer, ByVal Nam_hoc As String, ByVal ID_mon As Integer) As Boolean
            Return CInt(DataAccess.ExecuteScalar("SELECT count(*) FROM tkbMonGiaoVien WHERE Hoc_ky = @p0 AND Nam_hoc = @p1 AND ID_mon = @p2", Hoc_ky, Nam_hoc, ID_mon)) > 0
        End Function

        Public Sub Insert_MonGiaoVien(ByVal Hoc_ky As Integer, ByVal Nam_hoc As String, ByVal ID_mon As Integer, ByVal So_luong As Integer)
            DataAccess.ExecuteNonQuery("INSERT INTO tkbMonGiaoVien (Hoc_ky, Nam_hoc, ID_mon, So_luong) VALUES (@p0, @p1, @p2, @p3)", Hoc_ky, Nam_hoc, ID_mon, So_luong)
        End Sub

        Public Sub Update_MonGiaoVien(ByVal Hoc_ky As Integer, ByVal Nam_hoc As String, ByVal ID_mon As Integer, ByVal So_luong As Integer)
            DataAccess.ExecuteNonQuery("UPDATE tkbMonGiaoVien SET So_luong = @p3 WHERE Hoc_ky = @p0 AND Nam_hoc = @p1 AND ID_mon = @p2", Hoc_ky, Nam_hoc, ID_mon, So_luong)
        End Sub

        ''' <summary>The subjects of curriculum ID_dt in order: Chon False, ID_mon, STT_mon, Ten_mon,
        ''' So_hoc_trinh, the periods (Tong_so_tiet, Ly_thuyet, Thuc_hanh, Bai_tap, Bai_tap_lon,
        ''' Thuc_tap), So_top, Kien_thuc (the knowledge block's ID), Ky_thu (the curriculum's term).</summary>
        Public Function ChuongtrinhDaotao_ChiTiet(ByVal ID_dt As Integer) As DataTable
            Return DataAccess.GetDataTable("SELECT false AS ""Chon"", c.ID_mon, c.STT_mon, m.Ky_hieu, m.Ten_mon, c.So_hoc_trinh, c.Tong_so_tiet, c.Ly_thuyet, c.Thuc_hanh," &
                " c.Bai_tap, c.Bai_tap_lon, c.Thuc_tap, c.So_top, c.ID_kien_thuc AS ""Kien_thuc"", c.Ky_thu FROM svChuongTrinhDaoTaoChiTiet c" &
                " JOIN tkbMonHoc m ON m.ID_mon = c.ID_mon WHERE c.ID_dt = @p0 ORDER BY c.Ky_thu, c.STT_mon, c.ID_mon", ID_dt)
        End Function

        ''' <summary>The term's plan rows (of department ID_bm, faculty ID_khoa and class ID_lop when
        ''' given), one per day and first period where the plan row is placed in the timetable (Thu
        ''' 2-based, Tu_tiet; else its default day, 2-based too or none when unset, and 0), with weeks
        ''' and periods planned.</summary>
        Public Function LoadKeHoachMonToanTruong_TKB(ByVal Hoc_ky As Integer, ByVal Nam_hoc As String, ByVal ID_bm As Integer, ByVal ID_khoa As Integer, ByVal ID_lop As Object) As DataTable
            Return DataAccess.GetDataTable("SELECT k.ID_kh_mon, k.ID_lop, l.Ten_lop, k.ID_mon, m.Ten_mon, k.STT_mon, k.Giai_doan, k.Tu_tuan, k.Den_tuan, k.So_tiet_ctdt, k.So_tiet_tuan," &
                " k.Den_tuan - k.Tu_tuan + 1 AS ""So_tuan"", (k.Den_tuan - k.Tu_tuan + 1) * k.So_tiet_tuan AS ""So_tiet_kh"", 0 AS ""So_tiet_chua_xep"", k.Loai_gio," &
                " coalesce(t.Thu, nullif(k.Thu_mac_dinh, -1)) + 2 AS ""Thu"", coalesce(t.Tu_tiet, 0) AS ""Tu_tiet"", k.ID_cb, coalesce(g.Ho_ten, '') AS ""Ho_ten"", k.ID_phong, coalesce(p.So_phong, '') AS ""Ten_phong""" &
                " FROM tkbKeHoachMon k JOIN svLop l ON l.ID_lop = k.ID_lop JOIN tkbMonHoc m ON m.ID_mon = k.ID_mon" &
                " LEFT JOIN (SELECT DISTINCT ID_kh_mon, Thu, Tu_tiet FROM tkbThoiKhoaBieu) t ON t.ID_kh_mon = k.ID_kh_mon" &
                " LEFT JOIN tkbGiaoVien g ON g.ID_cb = k.ID_cb LEFT JOIN tkbPhongHoc p ON p.ID_phong = k.ID_phong" &
                " WHERE k.Hoc_ky = @p0 AND k.Nam_hoc = @p1 AND (@p2 = 0 OR m.ID_bm = @p2) AND (@p3 = 0 OR l.ID_khoa = @p3) AND (@p4 = 0 OR k.ID_lop = @p4)" &
                " ORDER BY l.Ten_lop, k.STT_mon, m.Ten_mon", Hoc_ky, Nam_hoc, ID_bm, ID_khoa, If(ID_lop Is Nothing OrElse IsDBNull(ID_lop), 0, CInt(ID_lop)))
        End Function

        ''' <summary>The class IDs of a comma list ("0,3,5"); other text is left out.</summary>
        Friend Shared Function Ids(ByVal dsID_lop As String) As Integer()
            Return (From x In If(dsID_lop, "").Split(","c) Where IsNumeric(x.Trim) Select CInt(x.Trim)).ToArray
        End Function

        Private Const PlanColumns As String = "SELECT false AS ""Chon"", k.*, l.Ten_lop, l.So_sv, m.Ky_hieu, m.Ten_mon," &
            " coalesce(lg.Ten_lop_gep, '') AS ""Ten_lop_gep"", coalesce(lg.So_sv_lop_ghep, 0) AS ""So_sv_lop_ghep""," &
            " CASE WHEN k.Den_tuan >= k.Tu_tuan AND k.Tu_tuan > 0 THEN k.Den_tuan - k.Tu_tuan + 1 ELSE 0 END AS ""So_tuan""," &
            " CASE WHEN k.Den_tuan >= k.Tu_tuan AND k.Tu_tuan > 0 THEN k.Den_tuan - k.Tu_tuan + 1 ELSE 0 END * k.So_tiet_tuan AS ""So_tiet_kh""," &
            " 0 AS ""So_tiet_chua_xep"", CAST(coalesce((SELECT sum(s.So_tiet) FROM tkbThoiKhoaBieu s WHERE s.ID_kh_mon = k.ID_kh_mon), 0) AS integer) AS ""So_tiet_tkb""," &
            " l.ID_he, l.ID_khoa, l.Khoa_hoc, l.ID_chuyen_nganh, m.ID_bm, coalesce(b.Bo_mon, '') AS ""Bo_mon""," &
            " coalesce(g.Ho_ten, '') AS ""Ho_ten"", coalesce(g.Ma_cb, '') AS ""Ma_cb"", coalesce(g.Thinh_giang, false) AS ""Thinh_giang""," &
            " coalesce(p.So_phong, '') AS ""Ten_phong"", (ARRAY['Chưa xác định', 'Lý thuyết', 'Thực hành'])[k.Loai_gio + 1] AS ""Ten_loai_gio""," &
            " ch.Ten_ca AS ""Ten_ca_hoc"", ct.Ten_ca AS ""Ten_ca_thi""" &
            " FROM tkbKeHoachMon k JOIN svLop l ON l.ID_lop = k.ID_lop JOIN tkbMonHoc m ON m.ID_mon = k.ID_mon" &
            " LEFT JOIN tkbBoMon b ON b.ID_bm = m.ID_bm LEFT JOIN tkbGiaoVien g ON g.ID_cb = k.ID_cb" &
            " LEFT JOIN tkbPhongHoc p ON p.ID_phong = k.ID_phong LEFT JOIN tkbLopGep lg ON lg.ID_lop_gep = k.ID_lop_gep" &
            " LEFT JOIN tkbCaHoc ch ON ch.Ca = k.Ca_hoc LEFT JOIN tkbCaHoc ct ON ct.Ca = k.Ca_thi"

        ''' <summary>The term's plan rows of the whole school (of department ID_bm and faculty
        ''' ID_khoa when above 0), with class, subject, lecturer, room and the periods scheduled in
        ''' the timetable (So_tiet_tkb). So_tiet_kh = weeks × periods a week; So_tiet_chua_xep 0
        ''' (the form works both out).</summary>
        Public Function LoadKeHoachMonToanTruong(ByVal Hoc_ky As Integer, ByVal Nam_hoc As String, ByVal ID_bm As Integer, ByVal ID_khoa As Integer) As DataTable
            Return DataAccess.GetDataTable(PlanColumns & " WHERE k.Hoc_ky = @p0 AND k.Nam_hoc = @p1 AND (@p2 <= 0 OR m.ID_bm = @p2)" &
                " AND (@p3 <= 0 OR l.ID_khoa = @p3) ORDER BY l.Ten_lop, k.STT_mon, m.Ten_mon, k.Loai_gio, k.Top_thu, k.Giai_doan", Hoc_ky, Nam_hoc, ID_bm, ID_khoa)
        End Function

        ''' <summary>Adds a plan row unless the class has it for that subject, hour type (1 theory,
        ''' 2 practice, 0 neither) and group already.</summary>
        Private Sub InsertKeHoachMon(ByVal ID_lop As Integer, ByVal ID_mon As Integer, ByVal ID_kh As Integer, ByVal Hoc_ky As Integer, ByVal Nam_hoc As String,
                ByVal STT_mon As Integer, ByVal So_hoc_trinh As Double, ByVal Tong_so_tiet As Integer, ByVal Loai_gio As Integer, ByVal Top_thu As Integer,
                ByVal So_tiet As Integer, ByVal UserName As String)
            DataAccess.ExecuteNonQuery("INSERT INTO tkbKeHoachMon (ID_lop, ID_mon, ID_kh, Hoc_ky, Nam_hoc, STT_mon, So_hoc_trinh, Tong_so_tiet, Loai_gio, Top_thu," &
                " So_tiet_ctdt, CreateUserName) SELECT @p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11 WHERE NOT EXISTS (SELECT 1 FROM tkbKeHoachMon" &
                " WHERE ID_lop = @p0 AND ID_mon = @p1 AND Hoc_ky = @p3 AND Nam_hoc = @p4 AND Loai_gio = @p8 AND Top_thu = @p9)",
                ID_lop, ID_mon, ID_kh, Hoc_ky, Nam_hoc, STT_mon, CSng(So_hoc_trinh), Tong_so_tiet, Loai_gio, Top_thu, So_tiet, If(UserName, ""))
        End Sub

        ''' <summary>The rows of one curriculum subject: a theory row (Ly_thuyet + Bai_tap periods),
        ''' one practice row per group (Thuc_hanh periods), or one row of hour type 0 with neither.</summary>
        Private Sub InsertMon(ByVal ID_lop As Integer, ByVal r As DataRow, ByVal So_top As Integer, ByVal ID_kh As Integer, ByVal Hoc_ky As Integer, ByVal Nam_hoc As String, ByVal UserName As String)
            Dim lt As Integer = CInt(Val(r("Ly_thuyet").ToString)) + CInt(Val(r("Bai_tap").ToString)), th As Integer = CInt(Val(r("Thuc_hanh").ToString))
            Dim args() As Object = {ID_lop, CInt(r("ID_mon")), ID_kh, Hoc_ky, Nam_hoc, CInt(Val(r("STT_mon").ToString)), Val(r("So_hoc_trinh").ToString), CInt(Val(r("Tong_so_tiet").ToString))}
            If lt > 0 Then InsertKeHoachMon(args(0), args(1), ID_kh, Hoc_ky, Nam_hoc, args(5), args(6), args(7), 1, 0, lt, UserName)
            If th > 0 Then
                For t As Integer = 1 To Math.Max(So_top, 1)
                    InsertKeHoachMon(args(0), args(1), ID_kh, Hoc_ky, Nam_hoc, args(5), args(6), args(7), 2, t, th, UserName)
                Next
            End If
            If lt = 0 AndAlso th = 0 Then InsertKeHoachMon(args(0), args(1), ID_kh, Hoc_ky, Nam_hoc, args(5), args(6), args(7), 0, 0, args(7), UserName)
        End Sub

        ''' <summary>Creates the term's plan rows of the classes from their programmes: the subjects
        ''' whose programme term (Ky_thu) is this one, counted from the class's intake year to the
        ''' year's first year ((2024 - 2023) × 2 + Hoc_ky for "2024-2025"). Rows there stay.</summary>
        Public Sub TaoKehoachChiTietMon(ByVal Hoc_ky As Integer, ByVal Nam_hoc As String, ByVal dsID_lop As String, ByVal ID_kh As Integer)
            For Each r As DataRow In DataAccess.GetDataTable("SELECT l.ID_lop, c.* FROM svLop l JOIN svChuongTrinhDaoTaoChiTiet c ON c.ID_dt = l.ID_dt" &
                    " WHERE l.ID_lop = ANY(@p0) AND c.Ky_thu = coalesce((CAST(substring(@p1 from '^[0-9]{4}') AS integer) - l.Khoa_hoc) * 2, 0) + @p2" &
                    " ORDER BY l.ID_lop, c.STT_mon", Ids(dsID_lop), Nam_hoc, Hoc_ky).Rows
                InsertMon(CInt(r("ID_lop")), r, CInt(r("So_top")), ID_kh, Hoc_ky, Nam_hoc, "")
            Next
        End Sub

        ''' <summary>Adds the chosen curriculum subjects (frmKeHoachMonChiTietChonMon's rows) to the
        ''' term's plan of each class; a subject a class has in dtKeHoachMon already is left out.</summary>
        Public Sub ThemKehoachChiTietMon(ByVal Hoc_ky As Integer, ByVal Nam_hoc As String, ByVal dsID_lop As String, ByVal dtKHMon As DataTable,
                ByVal dtKeHoachMon As DataTable, ByVal ID_kh As Integer, ByVal UserName As String)
            For Each ID_lop As Integer In Ids(dsID_lop)
                For Each r As DataRow In dtKHMon.Rows
                    If dtKeHoachMon.Select("ID_lop = " & ID_lop & " AND ID_mon = " & CInt(r("ID_mon"))).Length = 0 Then InsertMon(ID_lop, r, 1, ID_kh, Hoc_ky, Nam_hoc, UserName)
                Next
            Next
        End Sub

        ''' <summary>The timetable events of the plan row; 0 = none.</summary>
        Public Function CheckExits_KeHoachMon_DaXepLich(ByVal ID_kh_mon As Object) As Integer
            Return CInt(DataAccess.ExecuteScalar("SELECT count(*) FROM tkbThoiKhoaBieu WHERE ID_kh_mon = @p0", CInt(ID_kh_mon)))
        End Function

        ''' <summary>Saves the ticked rows of the view, locked rows aside. Returns the saved rows
        ''' already in the timetable ("class - subject" lines); "" when none.</summary>
        Public Function LuuKeHoachMon(ByVal dv As DataView, ByVal ID_kh As Integer, ByVal Hoc_ky As String, ByVal UserName As String) As String
            Dim names As New List(Of String)
            Dim cols() As String = {"STT_mon", "So_hoc_trinh", "Top_thu", "Tong_so_tiet", "So_tiet_ctdt", "So_tiet_tuan", "Giai_doan", "Tu_tuan", "Den_tuan",
                "Tu_ngay", "Den_ngay", "Loai_gio", "Chia_cap_tiet", "Ca_hoc", "ID_phong", "Thu_mac_dinh", "ID_cb", "ID_cb_ho_tro", "Tuan_thi", "Ngay_thi",
                "Ca_thi", "Hinh_thuc_thi", "Ghi_chu", "ID_lop_gep"}
            Dim sql As String = "UPDATE tkbKeHoachMon SET ModifyUserName = @p0, ModifyDate = now()"
            For i As Integer = 0 To cols.Length - 1
                sql &= ", " & cols(i) & " = " & If(cols(i).Contains("ngay") OrElse cols(i) = "Ngay_thi", "@p" & (i + 3), "coalesce(@p" & (i + 3) & ", " & cols(i) & ")")
            Next
            sql &= " WHERE ID_kh_mon = @p1 AND Hoc_ky = @p2 AND NOT Locked_kh"
            For Each r As DataRowView In dv
                If Not CBool(r("Chon")) Then Continue For
                Dim values As New List(Of Object) From {If(UserName, ""), CInt(r("ID_kh_mon")), CInt(Val(Hoc_ky))}
                For Each c As String In cols
                    Dim v As Object = r(c)
                    If c = "Chia_cap_tiet" OrElse c = "Hinh_thuc_thi" OrElse c = "Ghi_chu" Then v = If(IsDBNull(v), "", v.ToString)
                    values.Add(If(IsDBNull(v), Nothing, v))
                Next
                If DataAccess.ExecuteNonQuery(sql, values.ToArray) > 0 AndAlso CheckExits_KeHoachMon_DaXepLich(r("ID_kh_mon")) > 0 Then
                    names.Add(r("Ten_lop").ToString & " - " & r("Ten_mon").ToString)
                End If
            Next
            Return String.Join(vbCrLf, names)
        End Function

        Private Const SameSubject As String = "FROM tkbKeHoachMon o WHERE o.ID_lop = k.ID_lop AND o.ID_mon = k.ID_mon AND o.Hoc_ky = k.Hoc_ky AND o.Nam_hoc = k.Nam_hoc"

        ''' <summary>Adds a copy of the plan row: its own fields but for those given as SQL over k
        ''' (the row); no lecturer, room, merge or lock.</summary>
        Private Sub CopyRow(ByVal ID_kh_mon As Integer, ByVal UserName As String, ByVal ParamArray sets() As String)
            Dim cols As New List(Of String)({"ID_lop", "ID_mon", "ID_kh", "Hoc_ky", "Nam_hoc", "STT_mon", "So_hoc_trinh", "Top_thu", "Tong_so_tiet", "So_tiet_ctdt",
                "So_tiet_tuan", "Giai_doan", "Tu_tuan", "Den_tuan", "Tu_ngay", "Den_ngay", "Loai_gio", "Chia_cap_tiet", "Ca_hoc", "Thu_mac_dinh", "Hinh_thuc_thi", "Ghi_chu"})
            Dim exprs As List(Of String) = cols.Select(Function(c) "k." & c).ToList
            For i As Integer = 0 To sets.Length - 1 Step 2
                exprs(cols.IndexOf(sets(i))) = sets(i + 1)
            Next
            DataAccess.ExecuteNonQuery("INSERT INTO tkbKeHoachMon (" & String.Join(", ", cols) & ", CreateUserName) SELECT " & String.Join(", ", exprs) &
                ", @p1 FROM tkbKeHoachMon k WHERE k.ID_kh_mon = @p0", ID_kh_mon, If(UserName, ""))
        End Sub

        Private Function Ticked(ByVal dv As DataView) As List(Of Integer)
            Return (From r As DataRowView In dv Where CBool(r("Chon")) Select CInt(r("ID_kh_mon"))).ToList
        End Function

        ''' <summary>Adds a practice group to each ticked row's class and subject: a practice row
        ''' (Loai_gio 2) with the next group number (Top_thu).</summary>
        Public Sub ThemNhomThucHanh(ByVal dv As DataView, ByVal UserName As String)
            For Each id As Integer In Ticked(dv)
                CopyRow(id, UserName, "Loai_gio", "2", "Top_thu", "(SELECT coalesce(max(o.Top_thu), 0) + 1 " & SameSubject & " AND o.Loai_gio = 2)")
            Next
        End Sub

        ''' <summary>Splits each ticked row into stages: the row becomes stage 1 (when it had none)
        ''' and a copy the next stage of its class, subject, hour type and group, weeks and dates
        ''' left to set.</summary>
        Public Sub TachGiaiDoan(ByVal dv As DataView, ByVal UserName As String)
            For Each id As Integer In Ticked(dv)
                DataAccess.ExecuteNonQuery("UPDATE tkbKeHoachMon SET Giai_doan = 1 WHERE ID_kh_mon = @p0 AND Giai_doan = 0", id)
                CopyRow(id, UserName, "Giai_doan", "(SELECT max(o.Giai_doan) + 1 " & SameSubject & " AND o.Loai_gio = k.Loai_gio AND o.Top_thu = k.Top_thu)",
                    "Tu_tuan", "0", "Den_tuan", "0", "Tu_ngay", "NULL", "Den_ngay", "NULL")
            Next
        End Sub

        ''' <summary>Copies the term's plan of class ID_lop_tu (the source) to class ID_lop_den: the
        ''' rows of subjects, hour types, groups and stages the class lacks.</summary>
        Public Sub SaoChep_KehoachChiTietMon(ByVal Hoc_ky As Integer, ByVal Nam_hoc As String, ByVal ID_lop_den As String, ByVal ID_lop_tu As String, ByVal ID_kh As Integer)
            For Each r As DataRow In DataAccess.GetDataTable("SELECT k.ID_kh_mon FROM tkbKeHoachMon k WHERE k.ID_lop = @p0 AND k.Hoc_ky = @p1 AND k.Nam_hoc = @p2" &
                    " AND NOT EXISTS (SELECT 1 FROM tkbKeHoachMon o WHERE o.ID_lop = @p3 AND o.ID_mon = k.ID_mon AND o.Hoc_ky = k.Hoc_ky AND o.Nam_hoc = k.Nam_hoc" &
                    " AND o.Loai_gio = k.Loai_gio AND o.Top_thu = k.Top_thu AND o.Giai_doan = k.Giai_doan) ORDER BY k.ID_kh_mon", CInt(ID_lop_tu), Hoc_ky, Nam_hoc, CInt(ID_lop_den)).Rows
                CopyRow(CInt(r("ID_kh_mon")), "", "ID_lop", CInt(ID_lop_den).ToString, "ID_kh", ID_kh.ToString)
            Next
        End Sub

        ''' <summary>Deletes the plan row (its topic sessions and exam rooms with it).</summary>
        Public Sub Delete_KeHoachMon(ByVal ID_kh_mon As Object)
            DataAccess.ExecuteNonQuery("DELETE FROM tkbKeHoachMon WHERE ID_kh_mon = @p0", CInt(ID_kh_mon))
        End Sub

        ''' <summary>Deletes the plan row's timetable events.</summary>
        Public Sub Delete_Sukien_KeHoachMon(ByVal ID_kh_mon As Object)
            DataAccess.ExecuteNonQuery("DELETE FROM tkbThoiKhoaBieu WHERE ID_kh_mon = @p0", CInt(ID_kh_mon))
        End Sub

        ''' <summary>Locks (True) or unlocks the plan row; a locked row is not saved.</summary>
        Public Sub Update_KeHoachMon_Locked(ByVal ID_kh_mon As Object, ByVal Locked As Boolean)
            DataAccess.ExecuteNonQuery("UPDATE tkbKeHoachMon SET Locked_kh = @p1 WHERE ID_kh_mon = @p0", CInt(ID_kh_mon), Locked)
        End Sub

        ''' <summary>The distinct subjects planned for the classes in the term, with department.</summary>
        Public Function LoadMonHocKeHoachMon(ByVal Hoc_ky As Integer, ByVal Nam_hoc As String, ByVal ID_lop_list As String) As DataTable
            Return DataAccess.GetDataTable("SELECT DISTINCT m.ID_mon, m.Ky_hieu, m.Ten_mon, m.ID_bm, coalesce(b.Bo_mon, '') AS ""Bo_mon"" FROM tkbKeHoachMon k" &
                " JOIN tkbMonHoc m ON m.ID_mon = k.ID_mon LEFT JOIN tkbBoMon b ON b.ID_bm = m.ID_bm WHERE k.Hoc_ky = @p0 AND k.Nam_hoc = @p1 AND k.ID_lop = ANY(@p2)" &
                " ORDER BY m.Ten_mon", Hoc_ky, Nam_hoc, Ids(ID_lop_list))
        End Function

        ''' <summary>The classes' plan rows over every term in date order: start year and month of
        ''' Tu_ngay, dates, subject, periods; Ghi_chu_kh_lop "" for the caller's note.</summary>
        Public Function LoadKeHoach_HocTap_lop(ByVal ID_lop_list As String) As DataTable
            Return DataAccess.GetDataTable("SELECT l.Ten_lop, l.Nien_khoa, k.Hoc_ky, k.Nam_hoc, m.Ky_hieu, m.Ten_mon, k.So_hoc_trinh, k.Tong_so_tiet, k.So_tiet_ctdt," &
                " k.Tu_ngay, k.Den_ngay, k.Tu_tuan, k.Den_tuan, CAST(extract(year FROM k.Tu_ngay) AS integer) AS ""Nam_tu_ngay""," &
                " CAST(extract(month FROM k.Tu_ngay) AS integer) AS ""Thang_tu_ngay"", '' AS ""Ghi_chu_kh_lop"" FROM tkbKeHoachMon k JOIN svLop l ON l.ID_lop = k.ID_lop" &
                " JOIN tkbMonHoc m ON m.ID_mon = k.ID_mon WHERE k.ID_lop = ANY(@p0)", Ids(ID_lop_list))
        End Function

        ''' <summary>Each class's programme subjects against its plan: the programme's periods, the
        ''' periods planned over all terms and the number of plan rows (0 = not opened).</summary>
        Public Function ThongKeKeHoachMoLop_ChuongTrinhDaoTao(ByVal ID_lop_list As String) As DataTable
            Return DataAccess.GetDataTable("SELECT l.Ten_lop, c.Ky_thu, m.Ky_hieu, m.Ten_mon, c.So_hoc_trinh, c.Tong_so_tiet," &
                " CAST(coalesce(sum(k.So_tiet_ctdt), 0) AS integer) AS ""So_tiet_ke_hoach"", CAST(count(k.ID_kh_mon) AS integer) AS ""So_lop_mo""" &
                " FROM svLop l JOIN svChuongTrinhDaoTaoChiTiet c ON c.ID_dt = l.ID_dt JOIN tkbMonHoc m ON m.ID_mon = c.ID_mon" &
                " LEFT JOIN tkbKeHoachMon k ON k.ID_lop = l.ID_lop AND k.ID_mon = c.ID_mon WHERE l.ID_lop = ANY(@p0)" &
                " GROUP BY l.Ten_lop, c.Ky_thu, c.STT_mon, m.Ky_hieu, m.Ten_mon, c.So_hoc_trinh, c.Tong_so_tiet ORDER BY l.Ten_lop, c.Ky_thu, c.STT_mon", Ids(ID_lop_list))
        End Function

        ''' <summary>Exam rooms in use in the term: per room, date and shift the plan rows sitting
        ''' there (So_phong_thi; 2 or more is a clash).</summary>
        Public Function LoadKeHoach_Thi_Phong_Check_Exits(ByVal Hoc_ky As Object, ByVal Nam_hoc As String) As DataTable
            Return DataAccess.GetDataTable("SELECT t.ID_phong, p.So_phong, k.Ngay_thi, k.Ca_thi, CAST(count(*) AS integer) AS ""So_phong_thi"" FROM tkbKeHoachMonThiPhong t" &
                " JOIN tkbKeHoachMon k ON k.ID_kh_mon = t.ID_kh_mon JOIN tkbPhongHoc p ON p.ID_phong = t.ID_phong WHERE k.Hoc_ky = @p0 AND k.Nam_hoc = @p1" &
                " GROUP BY t.ID_phong, p.So_phong, k.Ngay_thi, k.Ca_thi", CInt(Hoc_ky), Nam_hoc)
        End Function

        ''' <summary>The plan row's topic sessions.</summary>
        Public Function LoadKeHoachMon_ChuyenDe(ByVal ID_kh_mon As Integer) As DataTable
            Return DataAccess.GetDataTable("SELECT * FROM tkbKeHoachMonChuyenDe WHERE ID_kh_mon = @p0 ORDER BY ID_chuyen_de", ID_kh_mon)
        End Function

        Public Sub Delete_KeHoachMon_ChuyenDe_ID_kh_mon(ByVal ID_kh_mon As Integer)
            DataAccess.ExecuteNonQuery("DELETE FROM tkbKeHoachMonChuyenDe WHERE ID_kh_mon = @p0", ID_kh_mon)
        End Sub

        Public Sub Insert_KeHoachMon_ChuyenDe(ByVal ID_kh_mon As Integer, ByVal Ten_chuyen_de As String, ByVal So_tiet As Double, ByVal ID_cb As Integer,
                ByVal Ca_hoc As Integer, ByVal Tu_ngay As Object, ByVal Den_ngay As Object, ByVal Ghi_chu As String, ByVal Thu_hoc As String)
            DataAccess.ExecuteNonQuery("INSERT INTO tkbKeHoachMonChuyenDe (ID_kh_mon, Ten_chuyen_de, So_tiet, ID_cb, Ca_hoc, Tu_ngay, Den_ngay, Ghi_chu_chuyen_de, Thu_hoc)" &
                " VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8)", ID_kh_mon, Ten_chuyen_de, CSng(So_tiet), ID_cb, Ca_hoc,
                If(IsDBNull(Tu_ngay), Nothing, Tu_ngay), If(IsDBNull(Den_ngay), Nothing, Den_ngay), If(Ghi_chu, ""), If(Thu_hoc, ""))
        End Sub

        ''' <summary>The plan row's exam rooms.</summary>
        Public Function LoadKeHoachMon_Thi_Phong(ByVal ID_kh_mon As Integer) As DataTable
            Return DataAccess.GetDataTable("SELECT * FROM tkbKeHoachMonThiPhong WHERE ID_kh_mon = @p0 ORDER BY ID_phong", ID_kh_mon)
        End Function

        Public Sub Delete_KeHoachMon_Thi_Phong_ID_kh_mon(ByVal ID_kh_mon As Integer)
            DataAccess.ExecuteNonQuery("DELETE FROM tkbKeHoachMonThiPhong WHERE ID_kh_mon = @p0", ID_kh_mon)
        End Sub

        Public Sub Insert_KeHoachMon_Thi_Phong(ByVal ID_kh_mon As Integer, ByVal ID_phong As Object, ByVal Ghi_chu As String)
            DataAccess.ExecuteNonQuery("INSERT INTO tkbKeHoachMonThiPhong (ID_kh_mon, ID_phong, Ghi_chu) VALUES (@p0, @p1, @p2) ON CONFLICT DO NOTHING",
                ID_kh_mon, CInt(ID_phong), If(Ghi_chu, ""))
        End Sub

        ''' <summary>The term's plan of the classes, one row per lecturer, room, class, subject,
        ''' hour type and group (stages summed), for the overall views by lecturer, class and room;
        ''' led by the view's n display columns (text, Hien_thi_0…), which it fills from the others.</summary>
        Private Function TongThe(ByVal Hoc_ky As Integer, ByVal Nam_hoc As String, ByVal ID_lop_list As String, ByVal n As Integer) As DataTable
            Dim dt As DataTable = DataAccess.GetDataTable("SELECT k.ID_cb, coalesce(min(gb.ID_bm), 0) AS ""ID_bm_gan_gv"", coalesce(g.ID_khoa, 0) AS ""ID_khoa_gv"", coalesce(g.Ma_cb, '') AS ""Ma_cb""," &
                " coalesce(g.Ho_ten, '') AS ""Ho_ten"", l.ID_he, l.ID_khoa, l.Khoa_hoc, l.ID_chuyen_nganh, l.ID_lop, l.Ten_lop, l.So_sv, m.ID_mon, m.Ky_hieu, m.Ten_mon," &
                " coalesce(b.Bo_mon, '') AS ""Bo_mon"", k.ID_phong, coalesce(p.So_phong, '') AS ""So_phong"", coalesce(p.ID_nha, 0) AS ""ID_nha"", coalesce(n.Ten_nha, '') AS ""Ten_nha""," &
                " CAST(sum(k.So_tiet_ctdt) AS integer) AS ""So_tiet_ctdt"", CAST(coalesce(sum((SELECT sum(s.So_tiet) FROM tkbThoiKhoaBieu s WHERE s.ID_kh_mon = k.ID_kh_mon)), 0) AS integer) AS ""So_tiet_tkb""," &
                " k.Hoc_ky, k.Nam_hoc, min(k.ID_kh_mon) AS ""ID_kh_mon"", min(k.Ca_hoc) AS ""Ca_hoc"", k.Loai_gio AS ""ID_loai_gio""," &
                " (ARRAY['Chưa xác định', 'Lý thuyết', 'Thực hành'])[k.Loai_gio + 1] AS ""Loai_gio"", k.Top_thu" &
                " FROM tkbKeHoachMon k JOIN svLop l ON l.ID_lop = k.ID_lop JOIN tkbMonHoc m ON m.ID_mon = k.ID_mon LEFT JOIN tkbBoMon b ON b.ID_bm = m.ID_bm" &
                " LEFT JOIN tkbGiaoVien g ON g.ID_cb = k.ID_cb LEFT JOIN tkbBoMonGiangVien gb ON gb.ID_cb = k.ID_cb LEFT JOIN tkbPhongHoc p ON p.ID_phong = k.ID_phong" &
                " LEFT JOIN tkbToaNha n ON n.ID_nha = p.ID_nha WHERE k.Hoc_ky = @p0 AND k.Nam_hoc = @p1 AND k.ID_lop = ANY(@p2)" &
                " GROUP BY k.ID_cb, g.ID_khoa, g.Ma_cb, g.Ho_ten, l.ID_lop, m.ID_mon, b.Bo_mon, k.ID_phong, p.So_phong, p.ID_nha, n.Ten_nha, k.Hoc_ky, k.Nam_hoc, k.Loai_gio, k.Top_thu" &
                " ORDER BY g.Ho_ten, l.Ten_lop, m.Ten_mon, k.Loai_gio, k.Top_thu", Hoc_ky, Nam_hoc, Ids(ID_lop_list))
            For i As Integer = n - 1 To 0 Step -1
                dt.Columns.Add("Hien_thi_" & i, GetType(String)).SetOrdinal(0)
            Next
            Return dt
        End Function

        Public Function LoadLopHocKeHoachMonTheoGiaoVien_List(ByVal Hoc_ky As Integer, ByVal Nam_hoc As String, ByVal ID_lop_list As String) As DataTable
            Return TongThe(Hoc_ky, Nam_hoc, ID_lop_list, 8)
        End Function

        Public Function LoadLopHocKeHoachMonTheoLop_List(ByVal Hoc_ky As Integer, ByVal Nam_hoc As String, ByVal ID_lop_list As String) As DataTable
            Return TongThe(Hoc_ky, Nam_hoc, ID_lop_list, 9)
        End Function

        Public Function LoadLopHocKeHoachMonTheoPhongHoc_List(ByVal Hoc_ky As Integer, ByVal Nam_hoc As String, ByVal ID_lop_list As String) As DataTable
            Return TongThe(Hoc_ky, Nam_hoc, ID_lop_list, 7)
        End Function
    End Class
End Namespace
