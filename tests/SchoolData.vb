Imports GarviLin.DAL
Imports GarviLin.BLL.Business

''' <summary>Signs in as admin and makes a school: a year plan of 52 weeks from a Monday in
''' September, one hệ and khoa of the year's intake with two majors, each with its curriculum Dt
''' of four subjects (two in term 1, two in term 2) and three classes (the third with no
''' curriculum yet), two departments of four subjects each, five lecturers (0-2 in department 0,
''' 3-4 in department 1). Names carry a tag.</summary>
Public Class SchoolData
    Public ReadOnly Tag As String = Guid.NewGuid.ToString("N").Substring(0, 6)
    Public ReadOnly Year As Integer = 2100 + New Random().Next(800)
    Public ReadOnly Nam_hoc As String = Year & "-" & (Year + 1)
    Public ID_kh, He, Khoa As Integer
    Public Cn(1), Dt(1), Bm(1), Mon(7), Lop(5), Gv(4), Tuan(51) As Integer

    Public Sub New()
        Using frm As New frmLogin
            frm.Show()
            Assert.Empty(SignIn(frm, "admin", "admin"))
        End Using
        ApplyShortDate()
        Dim kh As New KeHoachLop_BLL
        Dim monday As New Date(Year, 9, 1)
        While monday.DayOfWeek <> DayOfWeek.Monday : monday = monday.AddDays(1) : End While
        ID_kh = kh.Insert_KeHoachNam(Nam_hoc, monday, monday.AddDays(364))
        For w As Integer = 0 To 51
            kh.Insert_KeHoachTuan(ID_kh, w + 1, monday.AddDays(7 * w), monday.AddDays(7 * w + 6))
        Next
        For Each r As DataRow In kh.Load_KeHoachTuan_List(ID_kh).Rows
            Tuan(r("Tuan_thu") - 1) = r("ID_kh_tuan")
        Next
        DataAccess.ExecuteNonQuery("INSERT INTO svKhoaHoc (Khoa_hoc) VALUES (@p0) ON CONFLICT DO NOTHING", Year)
        He = Id("INSERT INTO svHe (Ten_he) VALUES (@p0) RETURNING ID_he", "Hệ " & Tag)
        Khoa = Id("INSERT INTO svKhoa (Ten_khoa) VALUES (@p0) RETURNING ID_khoa", "Khoa " & Tag)
        For i As Integer = 0 To 1
            Bm(i) = Id("INSERT INTO tkbBoMon (Bo_mon, ID_khoa) VALUES (@p0, @p1) RETURNING ID_bm", "BM" & i & Tag, Khoa)
            Cn(i) = Id("INSERT INTO svChuyenNganh (Ma_chuyen_nganh, Chuyen_nganh) VALUES (@p0, @p0) RETURNING ID_chuyen_nganh", "CN" & i & Tag)
            Dt(i) = Id("INSERT INTO svChuongTrinhDaoTao (ID_he, ID_khoa, Khoa_hoc, ID_chuyen_nganh) VALUES (@p0, @p1, @p2, @p3) RETURNING ID_dt", He, Khoa, Year, Cn(i))
        Next
        For m As Integer = 0 To 7
            Mon(m) = Id("INSERT INTO tkbMonHoc (Ky_hieu, Ten_mon, So_hoc_trinh, ID_bm) VALUES (@p0, @p1, 3, @p2) RETURNING ID_mon", "M" & m & Tag, "Môn " & m & Tag, Bm(m \ 4))
            DataAccess.ExecuteNonQuery("INSERT INTO svChuongTrinhDaoTaoChiTiet (ID_dt, ID_mon, STT_mon, So_hoc_trinh, Tong_so_tiet, Ly_thuyet, Thuc_hanh, ID_kien_thuc, Ky_thu)" &
                " VALUES (@p0, @p1, @p2, 3, @p3, @p4, @p5, @p6, @p7)", Dt(m \ 4), Mon(m), m + 1, 30 + 15 * m, 30, 15 * m, 1 + (m Mod 2), 1 + (m Mod 4) \ 2)
        Next
        For l As Integer = 0 To 5
            Lop(l) = Id("INSERT INTO svLop (Ten_lop, ID_he, ID_khoa, Khoa_hoc, ID_chuyen_nganh, ID_dt, Nien_khoa) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6) RETURNING ID_lop",
                "L" & l & Tag, He, Khoa, Year, Cn(l \ 3), If(l Mod 3 = 2, Nothing, CObj(Dt(l \ 3))), Year & "-" & (Year + 4))
        Next
        For g As Integer = 0 To 4
            Gv(g) = Id("INSERT INTO tkbGiaoVien (Ma_cb, Ho_ten, Ngay_sinh, ID_khoa) VALUES (@p0, @p1, @p2, @p3) RETURNING ID_cb", "GV" & g & Tag, "Giáo viên " & g & Tag, New Date(1980 + g, 1, 2), Khoa)
            DataAccess.ExecuteNonQuery("INSERT INTO tkbBoMonGiangVien (ID_cb, ID_bm) VALUES (@p0, @p1)", Gv(g), Bm(g \ 3))
        Next
    End Sub
End Class
