Imports GarviLin.DAL

Namespace GarviLin.BLL.Business
    ''' <summary>
    ''' The timetable engine of one plan week. Its events are the sessions of the plan rows
    ''' (tkbKeHoachMon) active that week: So_tiet_tuan split as Chia_cap_tiet says ("3-2"), else in
    ''' sessions of the default size. A session takes one period group of its class's shift on a
    ''' day; a slot is "day.group" (day 0 = Monday; group 0..So_nhom_tiet_ngay-1 over the day, or
    ''' 0..So_nhom_tiet_ca-1 inside the shift in the class view). The sessions of the classes of a
    ''' merged class (ID_lop_gep) move together. Placed sessions are stored in tkbThoiKhoaBieu.
    ''' </summary>
    Partial Public Class Scheduling_BLL
        ''' <summary>Period groups in a shift, shifts in a day, periods in a group.</summary>
        Public Const So_nhom_tiet_ca As Integer = 2
        Public Const So_ca_ngay As Integer = 3
        Public Const So_tiet_nhom As Integer = 3
        Public Const So_nhom_tiet_ngay As Integer = So_nhom_tiet_ca * So_ca_ngay

        Private mID_kh_tuan, mTuan_thu As Integer
        Private mNgay_tuan As Integer = 6
        ''' <summary>The week's sessions; Thu and Nhom are -1 while unplaced.</summary>
        Private ReadOnly mSK As New DataTable
        Private mGV, mPhong As DataTable

        Public Sub New()
        End Sub

        ''' <summary>Loads plan week ID_kh_tuan (week number Tuan_thu) of the term, for faculty
        ''' ID_khoa (0 = all): its sessions and the ones already placed.</summary>
        Public Sub New(ByVal ID_kh_tuan As Integer, ByVal Hoc_ky As Integer, ByVal Nam_hoc As String, ByVal Tuan_thu As Integer, ByVal ID_khoa As Integer)
            mID_kh_tuan = ID_kh_tuan : mTuan_thu = Tuan_thu
            mNgay_tuan = Ngay_tuan()
            Dim plan As DataTable = DataAccess.GetDataTable("SELECT k.ID_kh_mon, k.ID_lop, k.ID_lop_gep, k.ID_mon, k.ID_cb, k.ID_phong, k.So_tiet_tuan," &
                " k.Chia_cap_tiet, k.Loai_gio, k.Top_thu, k.Locked_kh, CASE WHEN k.Ca_hoc >= 0 THEN k.Ca_hoc WHEN l.Ca_hoc >= 0 THEN l.Ca_hoc ELSE 0 END AS ""Ca""," &
                " l.Ten_lop, l.ID_he, l.ID_khoa, l.Khoa_hoc, l.ID_chuyen_nganh, m.Ten_mon, m.Ky_hieu, coalesce(g.Ho_ten, '') AS ""Ten_giaovien""," &
                " coalesce(p.So_phong, '') AS ""Ten_phong"", coalesce(p.ID_nha, 0) AS ""ID_nha"", coalesce((SELECT min(b.ID_bm) FROM tkbBoMonGiangVien b WHERE b.ID_cb = k.ID_cb), 0) AS ""ID_bm""" &
                " FROM tkbKeHoachMon k JOIN svLop l ON l.ID_lop = k.ID_lop JOIN tkbMonHoc m ON m.ID_mon = k.ID_mon" &
                " LEFT JOIN tkbGiaoVien g ON g.ID_cb = k.ID_cb LEFT JOIN tkbPhongHoc p ON p.ID_phong = k.ID_phong" &
                " WHERE k.Hoc_ky = @p0 AND k.Nam_hoc = @p1 AND @p2 BETWEEN k.Tu_tuan AND k.Den_tuan AND k.So_tiet_tuan > 0 AND (@p3 = 0 OR l.ID_khoa = @p3)" &
                " ORDER BY l.Ten_lop, m.Ten_mon, k.ID_kh_mon", Hoc_ky, Nam_hoc, Tuan_thu, ID_khoa)
            mSK = plan.Clone
            For Each c As String In {"Buoi", "So_tiet", "Loai_tiet", "Thu", "Nhom"}
                mSK.Columns.Add(c, GetType(Integer))
            Next
            mSK.Columns.Add("Nhom_gep", GetType(String))
            Dim cap As Integer = CInt(Val(New ThamSoHeThong_BLL().Doc_tham_so("So_tiet_mac_dinh_chia_cap_tiet_tu_dong_ly_thuyet")))
            If cap <= 0 Then cap = So_tiet_nhom
            For Each r As DataRow In plan.Rows
                Dim buoi As Integer = 0
                For Each n As Integer In Chia_buoi(CInt(r("So_tiet_tuan")), r("Chia_cap_tiet").ToString, cap)
                    Dim s As DataRow = mSK.NewRow
                    s.ItemArray = r.ItemArray
                    s("Buoi") = buoi : s("So_tiet") = n : s("Loai_tiet") = Math.Max(0, CInt(r("Loai_gio")) - 1)
                    s("Thu") = -1 : s("Nhom") = -1
                    s("Nhom_gep") = If(CInt(r("ID_lop_gep")) > 0, "G" & r("ID_lop_gep").ToString & "." & r("ID_mon").ToString, "K" & r("ID_kh_mon").ToString) & "." & buoi
                    mSK.Rows.Add(s)
                    buoi += 1
                Next
            Next
            For Each t As DataRow In DataAccess.GetDataTable("SELECT ID_kh_mon, Buoi, Thu, Tu_tiet FROM tkbThoiKhoaBieu WHERE ID_kh_tuan = @p0", ID_kh_tuan).Rows
                For Each s As DataRow In mSK.Select("ID_kh_mon = " & t("ID_kh_mon").ToString & " AND Buoi = " & t("Buoi").ToString)
                    s("Thu") = t("Thu") : s("Nhom") = (CInt(t("Tu_tiet")) - 1) \ So_tiet_nhom
                Next
            Next
        End Sub

        ''' <summary>Teaching days in a week, from the parameters Thu_bat_dau..Thu_ket_thuc (2 = Monday).</summary>
        Public Shared Function Ngay_tuan() As Integer
            Dim ts As New ThamSoHeThong_BLL
            Dim n As Integer = CInt(Val(ts.Doc_tham_so("Thu_ket_thuc"))) - CInt(Val(ts.Doc_tham_so("Thu_bat_dau"))) + 1
            Return If(n <= 0 OrElse n > 7, 6, n)
        End Function

        ''' <summary>Session sizes of So_tiet_tuan periods: the dash list Chia_cap_tiet when it adds
        ''' up, else sessions of cap periods and the rest.</summary>
        Private Shared Function Chia_buoi(ByVal So_tiet_tuan As Integer, ByVal Chia_cap_tiet As String, ByVal cap As Integer) As List(Of Integer)
            Dim l As New List(Of Integer)
            For Each p As String In Chia_cap_tiet.Split(New Char() {"-"c, "+"c, ","c}, StringSplitOptions.RemoveEmptyEntries)
                If Val(p) > 0 Then l.Add(CInt(Val(p)))
            Next
            If l.Sum = So_tiet_tuan Then Return l
            l.Clear()
            Dim con As Integer = So_tiet_tuan
            While con > 0
                l.Add(Math.Min(cap, con))
                con -= cap
            End While
            Return l
        End Function

        ''' <summary>The classes of an ID list for ID_lop IN (…) (a comma list or a SELECT).</summary>
        Private Shared Function Lop_IDs(ByVal dsID_lop As String) As HashSet(Of Integer)
            Dim h As New HashSet(Of Integer)
            If dsID_lop Is Nothing OrElse dsID_lop.Trim = "" Then Return h
            For Each r As DataRow In DataAccess.GetDataTable("SELECT ID_lop FROM svLop WHERE ID_lop IN (" & dsID_lop & ")").Rows
                h.Add(CInt(r(0)))
            Next
            Return h
        End Function

        ''' <summary>Sessions of the listed classes; Nothing means every class.</summary>
        Private Function SK_lop(ByVal lops As HashSet(Of Integer)) As List(Of DataRow)
            Return mSK.Rows.Cast(Of DataRow).Where(Function(r) lops Is Nothing OrElse lops.Contains(CInt(r("ID_lop")))).ToList
        End Function

        Private Shared Function Da_xep(ByVal r As DataRow) As Boolean
            Return CInt(r("Thu")) >= 0
        End Function

        Public ReadOnly Property So_su_kien() As Integer
            Get
                Return mSK.Rows.Count
            End Get
        End Property

        Public ReadOnly Property So_su_kien_chua_xep_lich() As Integer
            Get
                Return mSK.Rows.Cast(Of DataRow).Count(Function(r) Not Da_xep(r))
            End Get
        End Property

        ''' <summary>The unplaced sessions, one row each.</summary>
        Public Function List_su_kien() As DataTable
            Dim dt As New DataTable
            For Each c As String In {"Thu", "Tiet", "Ten_mon", "ID_he", "ID_khoa", "Khoa_hoc", "ID_chuyen_nganh", "ID_lop", "STT", "Ten_phong", "Ky_hieu", "Ten_giaovien", "Ten_lop", "Top_thu", "So_tiet", "Loai_tiet"}
                dt.Columns.Add(c, If(c.StartsWith("Ten") OrElse c = "Ky_hieu" OrElse c = "Loai_tiet", GetType(String), GetType(Integer)))
            Next
            For i As Integer = 0 To mSK.Rows.Count - 1
                Dim r As DataRow = mSK.Rows(i)
                If Da_xep(r) Then Continue For
                dt.Rows.Add(r("Thu"), r("Nhom"), r("Ten_mon"), r("ID_he"), r("ID_khoa"), r("Khoa_hoc"), r("ID_chuyen_nganh"), r("ID_lop"), i,
                    r("Ten_phong"), r("Ky_hieu"), r("Ten_giaovien"), r("Ten_lop"), r("Top_thu"), r("So_tiet"), If(CInt(r("Loai_tiet")) = 0, "LT", "TH"))
            Next
            Return dt
        End Function

#Region "Pivots"
        Private Function Text_o(ByVal r As DataRow, ByVal a As String, ByVal b As String) As String
            Return r("Ten_mon").ToString & " (" & r("So_tiet").ToString & "t)" & vbLf & r(a).ToString & vbLf & r(b).ToString
        End Function

        ''' <summary>A pivot table: the key columns, then one column "day.group" per slot.</summary>
        Private Function Pivot(ByVal keys() As String, ByVal groups As Integer) As DataTable
            Dim dt As New DataTable
            For Each k As String In keys
                dt.Columns.Add(k, If(k.StartsWith("Ten") OrElse k = "Ca_hoc", GetType(String), GetType(Integer)))
            Next
            For a As Integer = 0 To mNgay_tuan - 1
                For b As Integer = 0 To groups - 1
                    dt.Columns.Add(a & "." & b, GetType(String))
                Next
            Next
            Return dt
        End Function

        Private Shared Sub Ghi_o(ByVal row As DataRow, ByVal col As String, ByVal text As String)
            If Not row.Table.Columns.Contains(col) Then Exit Sub
            row(col) = If(IsDBNull(row(col)), text, row(col).ToString & " / " & text)
        End Sub

        ''' <summary>Class × shift rows (STT = ID_lop*10 + shift) with the slots of that shift.</summary>
        Public Function Baocao_TKB_Lop_new(ByVal o As Object, ByVal ID_lop_list As String) As DataTable
            Dim lops As HashSet(Of Integer) = If(ID_lop_list Is Nothing OrElse ID_lop_list.Trim = "" OrElse ID_lop_list.Trim = "-1", Nothing, Lop_IDs(ID_lop_list))
            Dim dt As DataTable = Pivot({"ID_he", "ID_khoa", "Khoa_hoc", "ID_chuyen_nganh", "ID_lop", "ID_lop_gep", "ID_ca_hoc", "STT", "Ten_lop", "Ca_hoc"}, So_nhom_tiet_ca)
            Dim rows As New Dictionary(Of Integer, DataRow)
            For Each r As DataRow In SK_lop(lops)
                Dim key As Integer = CInt(r("ID_lop")) * 10 + CInt(r("Ca"))
                If Not rows.ContainsKey(key) Then
                    rows(key) = dt.Rows.Add(r("ID_he"), r("ID_khoa"), r("Khoa_hoc"), r("ID_chuyen_nganh"), r("ID_lop"), r("ID_lop_gep"), r("Ca"), key, r("Ten_lop"), Ten_ca(CInt(r("Ca"))))
                End If
                If Da_xep(r) Then Ghi_o(rows(key), r("Thu").ToString & "." & (CInt(r("Nhom")) Mod So_nhom_tiet_ca).ToString, Text_o(r, "Ten_giaovien", "Ten_phong"))
            Next
            Return dt
        End Function

        Public Shared Function Ten_ca(ByVal Ca As Integer) As String
            Return {"Sáng", "Chiều", "Tối"}(Math.Max(0, Math.Min(So_ca_ngay - 1, Ca)))
        End Function

        ''' <summary>Lecturer rows (STT = ID_cb) over every slot of the day, of department ID_bm and
        ''' lecturer ID_cb (0 = all); kept for Dong_giaovien.</summary>
        Public Function Baocao_TKB_GiaoVien(Optional ByVal ID_bm As Integer = 0, Optional ByVal ID_cb As Integer = 0) As DataTable
            Dim dt As DataTable = Pivot({"STT", "Ten_giaovien", "ID_bm"}, So_nhom_tiet_ngay)
            mGV = dt
            Dim rows As New Dictionary(Of Integer, DataRow)
            For Each r As DataRow In mSK.Select("ID_cb > 0" & If(ID_bm > 0, " AND ID_bm = " & ID_bm, "") & If(ID_cb > 0, " AND ID_cb = " & ID_cb, ""), "Ten_giaovien, ID_cb")
                If Not rows.ContainsKey(CInt(r("ID_cb"))) Then rows(CInt(r("ID_cb"))) = dt.Rows.Add(r("ID_cb"), r("Ten_giaovien"), r("ID_bm"))
                If Da_xep(r) Then Ghi_o(rows(CInt(r("ID_cb"))), r("Thu").ToString & "." & r("Nhom").ToString, Text_o(r, "Ten_lop", "Ten_phong"))
            Next
            Return dt
        End Function

        ''' <summary>Room rows (STT = ID_phong) over every slot of the day, of building ID_nha and
        ''' room ID_phong (0 = all); kept for Dong_phong.</summary>
        Public Function Baocao_TKB_Phong(Optional ByVal ID_nha As Integer = 0, Optional ByVal ID_phong As Integer = 0) As DataTable
            Dim dt As DataTable = Pivot({"STT", "Ten_phong", "ID_nha"}, So_nhom_tiet_ngay)
            mPhong = dt
            Dim rows As New Dictionary(Of Integer, DataRow)
            For Each r As DataRow In mSK.Select("ID_phong > 0" & If(ID_nha > 0, " AND ID_nha = " & ID_nha, "") & If(ID_phong > 0, " AND ID_phong = " & ID_phong, ""), "Ten_phong, ID_phong")
                If Not rows.ContainsKey(CInt(r("ID_phong"))) Then rows(CInt(r("ID_phong"))) = dt.Rows.Add(r("ID_phong"), r("Ten_phong"), r("ID_nha"))
                If Da_xep(r) Then Ghi_o(rows(CInt(r("ID_phong"))), r("Thu").ToString & "." & r("Nhom").ToString, Text_o(r, "Ten_lop", "Ten_giaovien"))
            Next
            Return dt
        End Function
        ''' <summary>Data row i of the lecturer / room view last built.</summary>
        Public Function Dong_giaovien(ByVal i As Integer) As DataRow
            Return mGV.Rows(i)
        End Function

        Public Function Dong_phong(ByVal i As Integer) As DataRow
            Return mPhong.Rows(i)
        End Function
#End Region

#Region "Clashes and placing"
        ''' <summary>The sessions that move with s (its merged-class unit).</summary>
        Private Function Nhom_cua(ByVal s As DataRow) As List(Of DataRow)
            Return mSK.Select("Nhom_gep = '" & s("Nhom_gep").ToString & "'").ToList
        End Function

        ''' <summary>True when session s may sit at (Thu, Nhom) beside the placed sessions other
        ''' than those in skip: its shift, and no class, lecturer or room there already.</summary>
        Private Function Trong(ByVal s As DataRow, ByVal Thu As Integer, ByVal Nhom As Integer, ByVal skip As ICollection(Of DataRow)) As Boolean
            If Nhom \ So_nhom_tiet_ca <> CInt(s("Ca")) OrElse Thu < 0 OrElse Thu >= mNgay_tuan Then Return False
            For Each f As DataRow In mSK.Rows
                If skip.Contains(f) OrElse CInt(f("Thu")) <> Thu OrElse CInt(f("Nhom")) <> Nhom Then Continue For
                If CInt(f("ID_lop")) = CInt(s("ID_lop")) AndAlso Not (CInt(f("Top_thu")) > 0 AndAlso CInt(s("Top_thu")) > 0 AndAlso CInt(f("Top_thu")) <> CInt(s("Top_thu"))) Then Return False
                If CInt(s("ID_cb")) > 0 AndAlso CInt(f("ID_cb")) = CInt(s("ID_cb")) Then Return False
                If CInt(s("ID_phong")) > 0 AndAlso CInt(f("ID_phong")) = CInt(s("ID_phong")) Then Return False
            Next
            Return True
        End Function

        Private Function Trong_nhom(ByVal unit As List(Of DataRow), ByVal Thu As Integer, ByVal Nhom As Integer, ByVal skip As ICollection(Of DataRow)) As Boolean
            Return unit.All(Function(s) Trong(s, Thu, Nhom, skip))
        End Function

        Private Shared Sub Dat(ByVal unit As List(Of DataRow), ByVal Thu As Integer, ByVal Nhom As Integer)
            For Each s As DataRow In unit
                s("Thu") = Thu : s("Nhom") = Nhom
            Next
        End Sub

        ''' <summary>Places session i (List_su_kien's STT) with its unit at (Thu, Nhom); False when
        ''' that slot is another shift or taken by its class, lecturer or room.</summary>
        Public Function Xep_su_kien(ByVal i As Integer, ByVal Thu As Integer, ByVal Nhom As Integer) As Boolean
            Dim unit As List(Of DataRow) = Nhom_cua(mSK.Rows(i))
            If Not Trong_nhom(unit, Thu, Nhom, unit) Then Return False
            Dat(unit, Thu, Nhom)
            Return True
        End Function

        ''' <summary>Takes session i (with its unit) off the timetable.</summary>
        Public Sub Bo_xep_su_kien(ByVal i As Integer)
            Dat(Nhom_cua(mSK.Rows(i)), -1, -1)
        End Sub

        ''' <summary>The sessions of the week with their index (STT) and place, for the hand-
        ''' scheduling forms: of a class (ID_lop), a lecturer (ID_cb) or a room (ID_phong).</summary>
        Public Function Su_kien_cua(ByVal column As String, ByVal ID As Integer) As DataTable
            Dim dt As New DataTable
            For Each c As String In {"STT", "Ten_mon", "Ten_lop", "Ten_giaovien", "Ten_phong", "So_tiet", "Ca_hoc", "Thu", "Nhom"}
                dt.Columns.Add(c, If(c.StartsWith("Ten") OrElse c = "Ca_hoc", GetType(String), GetType(Integer)))
            Next
            For i As Integer = 0 To mSK.Rows.Count - 1
                Dim r As DataRow = mSK.Rows(i)
                If CInt(r(column)) = ID Then dt.Rows.Add(i, r("Ten_mon"), r("Ten_lop"), r("Ten_giaovien"), r("Ten_phong"), r("So_tiet"), Ten_ca(CInt(r("Ca"))), r("Thu"), r("Nhom"))
            Next
            Return dt
        End Function

        ''' <summary>Places the unplaced sessions of the classes in dsID_lop: each unit at the slot
        ''' it had in the previous week when that is free, else at the first free slot of its shift,
        ''' spreading a plan row's sessions over different days where it can.</summary>
        Public Sub Algo(ByVal dsID_lop As String, ByVal us_truoc As Scheduling_BLL)
            For Each s As DataRow In SK_lop(Lop_IDs(dsID_lop))
                If Da_xep(s) Then Continue For
                Dim unit As List(Of DataRow) = Nhom_cua(s)
                If us_truoc IsNot Nothing AndAlso us_truoc.mSK.Columns.Contains("Nhom_gep") Then
                    Dim old() As DataRow = us_truoc.mSK.Select("Nhom_gep = '" & s("Nhom_gep").ToString & "' AND Thu >= 0")
                    If old.Length > 0 AndAlso Trong_nhom(unit, CInt(old(0)("Thu")), CInt(old(0)("Nhom")), unit) Then
                        Dat(unit, CInt(old(0)("Thu")), CInt(old(0)("Nhom")))
                        Continue For
                    End If
                End If
                Dim used As New HashSet(Of Integer)(mSK.Select("ID_kh_mon = " & s("ID_kh_mon").ToString & " AND Thu >= 0").Select(Function(r) CInt(r("Thu"))))
                Xep_lan_luot(unit, Function(Thu) Not used.Contains(Thu))
                If Not Da_xep(s) Then Xep_lan_luot(unit, Function(Thu) True)
            Next
        End Sub

        ''' <summary>MELVOZA: a plan row's sessions of the week on one day, in consecutive period
        ''' groups of the shift when they fit; otherwise placed one by one.</summary>
        Public Sub Algo_VDHT(ByVal dsID_lop As String)
            For Each s As DataRow In SK_lop(Lop_IDs(dsID_lop))
                If Da_xep(s) Then Continue For
                Dim units As List(Of List(Of DataRow)) = mSK.Select("ID_kh_mon = " & s("ID_kh_mon").ToString & " AND Thu < 0", "Buoi").Select(Function(r) Nhom_cua(r)).ToList
                Dim ca As Integer = CInt(s("Ca")), done As Boolean = False
                For Thu As Integer = 0 To mNgay_tuan - 1
                    For k As Integer = 0 To So_nhom_tiet_ca - units.Count
                        Dim ok As Boolean = True
                        For j As Integer = 0 To units.Count - 1
                            ok = ok AndAlso Trong_nhom(units(j), Thu, ca * So_nhom_tiet_ca + k + j, units(j))
                        Next
                        If ok Then
                            For j As Integer = 0 To units.Count - 1
                                Dat(units(j), Thu, ca * So_nhom_tiet_ca + k + j)
                            Next
                            done = True
                            Exit For
                        End If
                    Next
                    If done Then Exit For
                Next
                If Not done Then Xep_lan_luot(Nhom_cua(s), Function(Thu) True)
            Next
        End Sub

        Private Sub Xep_lan_luot(ByVal unit As List(Of DataRow), ByVal ngay As Func(Of Integer, Boolean))
            Dim ca As Integer = CInt(unit(0)("Ca"))
            For Thu As Integer = 0 To mNgay_tuan - 1
                If Not ngay(Thu) Then Continue For
                For k As Integer = 0 To So_nhom_tiet_ca - 1
                    If Trong_nhom(unit, Thu, ca * So_nhom_tiet_ca + k, unit) Then
                        Dat(unit, Thu, ca * So_nhom_tiet_ca + k)
                        Exit Sub
                    End If
                Next
            Next
        End Sub


        ''' <summary>The sessions of the classes in dsID_lop take the slots they have in us_nguon
        ''' (another week) where free; sessions not placed there stay off.</summary>
        Public Sub Chep_lich(ByVal us_nguon As Scheduling_BLL, ByVal dsID_lop As String)
            Dim mine As List(Of DataRow) = SK_lop(Lop_IDs(dsID_lop))
            Dat(mine, -1, -1)
            For Each s As DataRow In mine
                If Da_xep(s) Then Continue For
                Dim src() As DataRow = us_nguon.mSK.Select("Nhom_gep = '" & s("Nhom_gep").ToString & "' AND Thu >= 0")
                Dim unit As List(Of DataRow) = Nhom_cua(s)
                If src.Length > 0 AndAlso Trong_nhom(unit, CInt(src(0)("Thu")), CInt(src(0)("Nhom")), unit) Then Dat(unit, CInt(src(0)("Thu")), CInt(src(0)("Nhom")))
            Next
        End Sub

        ''' <summary>Takes every session of the week off the timetable (not saved until SaveDB).</summary>
        Public Sub Huy_lich()
            For Each r As DataRow In mSK.Rows
                r("Thu") = -1 : r("Nhom") = -1
            Next
        End Sub
#End Region

#Region "Moving in a grid row"
        ''' <summary>The units of the sessions in column col equal to ID at (Thu, Nhom).</summary>
        Private Function O(ByVal col As String, ByVal ID As Integer, ByVal Thu As Integer, ByVal Nhom As Integer) As List(Of DataRow)
            Dim l As New List(Of DataRow)
            For Each r As DataRow In mSK.Select(col & " = " & ID & " AND Thu = " & Thu & " AND Nhom = " & Nhom)
                For Each m As DataRow In Nhom_cua(r)
                    If Not l.Contains(m) Then l.Add(m)
                Next
            Next
            Return l
        End Function

        ''' <summary>Swaps what the row (ID in column col) has at the two slots; False when a
        ''' session would change shift or meet its class, lecturer or room there.</summary>
        Private Function Doi_cho(ByVal col As String, ByVal ID As Integer, ByVal Thu1 As Integer, ByVal Nhom1 As Integer, ByVal Thu2 As Integer, ByVal Nhom2 As Integer) As Boolean
            Dim u1 As List(Of DataRow) = O(col, ID, Thu1, Nhom1), u2 As List(Of DataRow) = O(col, ID, Thu2, Nhom2)
            Dim both As New List(Of DataRow)(u1.Union(u2))
            If Not (Trong_nhom(u1, Thu2, Nhom2, both) AndAlso Trong_nhom(u2, Thu1, Nhom1, both)) Then Return False
            Dat(u1, Thu2, Nhom2)
            Dat(u2, Thu1, Nhom1)
            Return True
        End Function

        Public Function Move_lp(ByVal STT As Integer, ByVal Thu1 As Integer, ByVal Nhom1 As Integer, ByVal Thu2 As Integer, ByVal Nhom2 As Integer) As Boolean
            Dim ca As Integer = STT Mod 10
            Return Doi_cho("ID_lop", STT \ 10, Thu1, ca * So_nhom_tiet_ca + Nhom1, Thu2, ca * So_nhom_tiet_ca + Nhom2)
        End Function

        Public Function Move_gv(ByVal STT As Integer, ByVal Thu1 As Integer, ByVal Nhom1 As Integer, ByVal Thu2 As Integer, ByVal Nhom2 As Integer) As Boolean
            Return Doi_cho("ID_cb", STT, Thu1, Nhom1, Thu2, Nhom2)
        End Function

        Public Function Move_ph(ByVal STT As Integer, ByVal Thu1 As Integer, ByVal Nhom1 As Integer, ByVal Thu2 As Integer, ByVal Nhom2 As Integer) As Boolean
            Return Doi_cho("ID_phong", STT, Thu1, Nhom1, Thu2, Nhom2)
        End Function

        ''' <summary>True when a session at the slot belongs to a locked plan row (may not move).</summary>
        Private Function Khoa(ByVal col As String, ByVal ID As Integer, ByVal Thu As Integer, ByVal Nhom As Integer) As Boolean
            Return O(col, ID, Thu, Nhom).Any(Function(r) CBool(r("Locked_kh")))
        End Function

        Public Function Loai_sk_lop(ByVal STT As Integer, ByVal Thu As Integer, ByVal Nhom As Integer) As Boolean
            Return Khoa("ID_lop", STT \ 10, Thu, (STT Mod 10) * So_nhom_tiet_ca + Nhom)
        End Function

        Public Function Loai_sk_gv(ByVal STT As Integer, ByVal Thu As Integer, ByVal Nhom As Integer) As Boolean
            Return Khoa("ID_cb", STT, Thu, Nhom)
        End Function

        Public Function Loai_sk_phong(ByVal STT As Integer, ByVal Thu As Integer, ByVal Nhom As Integer) As Boolean
            Return Khoa("ID_phong", STT, Thu, Nhom)
        End Function
#End Region

#Region "Database"
        ''' <summary>Stores the week's timetable of the classes in dsID_lop (replacing what was stored).</summary>
        Public Sub SaveDB(ByVal dsID_lop As String)
            Dim lops As HashSet(Of Integer) = Lop_IDs(dsID_lop)
            DataAccess.ExecuteNonQuery("DELETE FROM tkbThoiKhoaBieu WHERE ID_kh_tuan = @p0 AND ID_lop = ANY(@p1)", mID_kh_tuan, lops.ToArray)
            For Each r As DataRow In SK_lop(lops)
                If Not Da_xep(r) Then Continue For
                DataAccess.ExecuteNonQuery("INSERT INTO tkbThoiKhoaBieu (ID_kh_tuan, Tuan_thu, ID_kh_mon, Buoi, ID_lop, ID_lop_gep, ID_mon, ID_cb, ID_phong, Thu, Tu_tiet, So_tiet, Loai_tiet, Top_thu)" &
                    " VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13)", mID_kh_tuan, mTuan_thu, r("ID_kh_mon"), r("Buoi"), r("ID_lop"),
                    r("ID_lop_gep"), r("ID_mon"), r("ID_cb"), r("ID_phong"), r("Thu"), CInt(r("Nhom")) * So_tiet_nhom + 1, r("So_tiet"), r("Loai_tiet"), r("Top_thu"))
            Next
        End Sub

        ''' <summary>Deletes the stored timetable of the classes in dsID_lop in week Tuan_thu of year plan ID_kh.</summary>
        Public Sub DeleteDB_List(ByVal ID_kh As Integer, ByVal Tuan_thu As Integer, ByVal dsID_lop As String)
            DataAccess.ExecuteNonQuery("DELETE FROM tkbThoiKhoaBieu WHERE ID_lop = ANY(@p2) AND ID_kh_tuan IN (SELECT ID_kh_tuan FROM tkbKeHoachTuan WHERE ID_kh = @p0 AND Tuan_thu = @p1)", ID_kh, Tuan_thu, Lop_IDs(dsID_lop).ToArray)
        End Sub

        ''' <summary>Deletes the stored timetable of merged class ID_lop_gep in plan week ID_kh_tuan.</summary>
        Public Sub DeleteDB_LopGhep(ByVal ID_kh_tuan As Integer, ByVal ID_lop_gep As String)
            DataAccess.ExecuteNonQuery("DELETE FROM tkbThoiKhoaBieu WHERE ID_kh_tuan = @p0 AND ID_lop_gep = @p1", ID_kh_tuan, CInt(ID_lop_gep))
        End Sub
#End Region

#Region "Statistics and term views"
        ''' <summary>Placed sessions per shift and in all, one row per value of column key.</summary>
        Private Function Thong_ke(ByVal key As String, ByVal name As String) As DataTable
            Dim dt As New DataTable
            dt.Columns.Add(name, GetType(String))
            For Each c As String In {"Sang", "Chieu", "Toi", "Tong"}
                dt.Columns.Add(c, GetType(Integer))
            Next
            Dim rows As New Dictionary(Of Integer, DataRow)
            For Each r As DataRow In mSK.Select(key & " > 0 AND Thu >= 0", name)
                Dim id As Integer = CInt(r(key))
                If Not rows.ContainsKey(id) Then rows(id) = dt.Rows.Add(r(name), 0, 0, 0, 0)
                Dim ca As Integer = CInt(r("Nhom")) \ So_nhom_tiet_ca
                rows(id)(1 + ca) = CInt(rows(id)(1 + ca)) + 1
                rows(id)("Tong") = CInt(rows(id)("Tong")) + 1
            Next
            Return dt
        End Function

        Public Function Thongke_Sotiet_giaovien() As DataTable
            Return Thong_ke("ID_cb", "Ten_giaovien")
        End Function

        Public Function Thongke_Sotiet_lop() As DataTable
            Return Thong_ke("ID_lop", "Ten_lop")
        End Function

        ''' <summary>The stored sessions of the term for class ID_lop (Nothing or 0 = every class).</summary>
        Public Function Load_tkb_lop_HocKy_list(ByVal Hoc_ky As Integer, ByVal Nam_hoc As String, ByVal ID_lop As Object) As DataTable
            Return DataAccess.GetDataTable("SELECT t.ID_lop, t.ID_mon, t.Thu, t.Loai_tiet, t.ID_cb, t.Tu_tiet, t.So_tiet, t.ID_phong, t.Tuan_thu" &
                " FROM tkbThoiKhoaBieu t JOIN tkbKeHoachMon k ON k.ID_kh_mon = t.ID_kh_mon WHERE k.Hoc_ky = @p0 AND k.Nam_hoc = @p1 AND (@p2 = 0 OR t.ID_lop = @p2)" &
                " ORDER BY t.Tuan_thu, t.Thu, t.Tu_tiet", Hoc_ky, Nam_hoc, If(ID_lop Is Nothing OrElse IsDBNull(ID_lop), 0, CInt(ID_lop)))
        End Function

        ''' <summary>A lecturer's term: one row per day (Thu) and period group (CapTiet), one column
        ''' "T&lt;week&gt;" per week of the term in year plan ID_kh holding the periods taught there.</summary>
        Public Function Load_TKB_HocKy_GiaoVien(ByVal Hoc_ky As Integer, ByVal Nam_hoc As String, ByVal ID_cb As Integer, ByVal ID_kh As Integer) As DataTable
            Dim dt As New DataTable
            dt.Columns.Add("Thu", GetType(String))
            dt.Columns.Add("CapTiet", GetType(String))
            For Each w As DataRow In New KeHoachTuan_BLL().Load_KeHoachTuanChiTiet_List(ID_kh, Hoc_ky).Rows
                dt.Columns.Add("T" & w("Tuan_thu").ToString, GetType(Integer))
            Next
            For a As Integer = 0 To Ngay_tuan() - 1
                For b As Integer = 0 To So_nhom_tiet_ngay - 1
                    dt.Rows.Add("Thứ " & (a + 2).ToString, (b * So_tiet_nhom + 1).ToString & "-" & ((b + 1) * So_tiet_nhom).ToString)
                Next
            Next
            For Each t As DataRow In DataAccess.GetDataTable("SELECT t.Tuan_thu, t.Thu, t.Tu_tiet, sum(t.So_tiet) AS ""So_tiet"" FROM tkbThoiKhoaBieu t" &
                    " JOIN tkbKeHoachTuan w ON w.ID_kh_tuan = t.ID_kh_tuan WHERE w.ID_kh = @p0 AND t.ID_cb = @p1 GROUP BY t.Tuan_thu, t.Thu, t.Tu_tiet", ID_kh, ID_cb).Rows
                Dim col As String = "T" & t("Tuan_thu").ToString, i As Integer = CInt(t("Thu")) * So_nhom_tiet_ngay + (CInt(t("Tu_tiet")) - 1) \ So_tiet_nhom
                If dt.Columns.Contains(col) AndAlso i < dt.Rows.Count Then dt.Rows(i)(col) = t("So_tiet")
            Next
            Return dt
        End Function

        ''' <summary>Periods per lecturer (ID_cb, 0 = all) in each week of the term of year plan
        ''' ID_kh: Ho_ten, one column "T&lt;week&gt;" per week, Tong.</summary>
        Public Function Thongke_GioGiang_Tuan(ByVal ID_kh As Integer, ByVal Hoc_ky As Integer, ByVal ID_cb As Integer) As DataTable
            Dim dt As New DataTable
            dt.Columns.Add("Ho_ten", GetType(String))
            For Each w As DataRow In New KeHoachTuan_BLL().Load_KeHoachTuanChiTiet_List(ID_kh, Hoc_ky).Rows
                dt.Columns.Add("T" & w("Tuan_thu").ToString, GetType(Integer))
            Next
            dt.Columns.Add("Tong", GetType(Integer))
            Dim rows As New Dictionary(Of Integer, DataRow)
            For Each t As DataRow In DataAccess.GetDataTable("SELECT g.ID_cb, g.Ho_ten, t.Tuan_thu, sum(t.So_tiet) AS ""So_tiet"" FROM tkbThoiKhoaBieu t JOIN tkbGiaoVien g ON g.ID_cb = t.ID_cb" &
                    " JOIN tkbKeHoachTuan w ON w.ID_kh_tuan = t.ID_kh_tuan WHERE w.ID_kh = @p0 AND (@p1 = 0 OR t.ID_cb = @p1) GROUP BY g.ID_cb, g.Ho_ten, t.Tuan_thu ORDER BY g.Ho_ten", ID_kh, ID_cb).Rows
                Dim col As String = "T" & t("Tuan_thu").ToString
                If Not dt.Columns.Contains(col) Then Continue For
                If Not rows.ContainsKey(CInt(t("ID_cb"))) Then
                    rows(CInt(t("ID_cb"))) = dt.Rows.Add(t("Ho_ten"))
                    rows(CInt(t("ID_cb")))("Tong") = 0
                End If
                rows(CInt(t("ID_cb")))(col) = t("So_tiet")
                rows(CInt(t("ID_cb")))("Tong") = CInt(rows(CInt(t("ID_cb")))("Tong")) + CInt(t("So_tiet"))
            Next
            Return dt
        End Function
#End Region
    End Class
End Namespace
