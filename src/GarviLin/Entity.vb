Namespace GarviLin.Entity.Entity
    ''' <summary>A user of the program, as frmLogin keeps it in gobjUser.</summary>
    Public Class Users
        Public UserID As Integer
        Public UserName As String = ""
        Public Password As String = ""
        Public Active As Integer
        Public ID_khoa As Integer
        Public ID_Bomon As Integer
        Public LopAaccess As New LopAaccess
        Public Quyen As New List(Of Quyen)

        ''' <summary>The classes the user may see: "-1,id,…" from the access list, else the
        ''' classes of the user's faculty, else "-1" (no restriction).</summary>
        Public ReadOnly Property dsID_lop() As String
            Get
                If LopAaccess.Count > 0 Then Return "-1," & String.Join(",", LopAaccess.ID_lop)
                If ID_khoa > 0 Then Return "SELECT ID_lop FROM svLop WHERE ID_khoa=" & ID_khoa.ToString
                Return "-1"
            End Get
        End Property

        ''' <summary>The same choice written as a subquery for ID_lop IN (…).</summary>
        Public ReadOnly Property dsID_lop_sql() As String
            Get
                If LopAaccess.Count > 0 Then Return "SELECT ID_lop FROM svLop WHERE ID_lop IN (" & dsID_lop & ")"
                Return dsID_lop
            End Get
        End Property
    End Class

    ''' <summary>The classes a user is given access to.</summary>
    Public Class LopAaccess
        Public ReadOnly ID_lop As New List(Of Integer)
        Public ReadOnly Property Count() As Integer
            Get
                Return ID_lop.Count
            End Get
        End Property
        Public Function UsersLopAcess(ByVal i As Integer) As Integer
            Return ID_lop(i)
        End Function
    End Class

    ''' <summary>One right of a user: the function (ID_quyen) and what it allows.</summary>
    Public Class Quyen
        Public ID_quyen As Integer
        Public Them As Integer
        Public Sua As Integer
        Public Xoa As Integer
    End Class

    ''' <summary>A lecturer (tkbGiaoVien) as frmGiaoVien shows and returns it. Ngay_sinh is a date
    ''' or "" for none; Ngay_cap_CMND is Date.MinValue for none.</summary>
    Public Class GiangVien
        Public Ma_cb As String = ""
        Public Ho_ten As String = ""
        Public ID_gioi_tinh As Integer
        Public Ngay_sinh As Object = ""
        Public ID_khoa As Integer
        Public ID_hoc_ham As Integer
        Public ID_hoc_vi As Integer
        Public ID_chuc_danh As Integer
        Public ID_chuc_vu As Integer
        Public So_dien_thoai As String = ""
        Public Dia_chi_lien_he As String = ""
        Public Email As String = ""
        Public Co_huu As Boolean
        Public Thinh_giang As Boolean
        Public Kiem_giang As Boolean
        Public Not_active As Boolean
        Public So_tai_khoan As String = ""
        Public Chu_tai_khoan As String = ""
        Public Ma_so_thue As String = ""
        Public CMTND As String = ""
        Public Ngay_cap_CMND As Date
        Public Noi_cap_CMND As String = ""
        Public Ten_ngan_hang As String = ""
        Public Chi_nhanh_ngan_hang As String = ""
        Public Chuyen_mon_dao_tao As String = ""
        Public Tham_nien_giang_day As String = ""
        ''' <summary>The lecturer's departments (tkbBoMonGiangVien).</summary>
        Public dsBoMon As New List(Of BoMon)
    End Class

    ''' <summary>A department (tkbBoMon).</summary>
    Public Class BoMon
        Public ID_bm As Integer
    End Class

    ''' <summary>A plan symbol (tkbKeHoachKyHieu).</summary>
    Public Class KeHoachKyHieu
        Public ID_ky_hieu As Integer
        Public Ky_hieu As String = ""
        Public Ten_ky_hieu As String = ""
        Public bgColorName As String = ""
        Public txtColorName As String = ""
        Public Hoc_van_hoa As Boolean
    End Class

    ''' <summary>A merged class (lớp ghép) of one subject in a term.</summary>
    Public Class LopGep
        Public Hoc_ky As Integer
        Public Nam_hoc As String = ""
        Public ID_mon As Integer
        Public Ten_lop_gep As String = ""
        Public So_sv_lop_ghep As Integer
    End Class

    ''' <summary>A class of a merged class.</summary>
    Public Class LopGepChiTiet
        Public ID_lop_gep As Integer
        Public ID_lop As Integer
    End Class

    ''' <summary>A logged user action (htNhatKy; SaveLog writes it).</summary>
    Public Class SuKienNguoiDung
    End Class

    ''' <summary>A week of a year plan.</summary>
    Public Class KeHoachTuan
        Public ID_kh_tuan As Integer
        Public Tuan_thu As Integer
        Public Tu_ngay As Date
        Public Den_ngay As Date
    End Class

    ''' <summary>Whose calendar an event belongs to.</summary>
    Public Enum eLOAI_SK
        SK_giao_vien = 1
    End Enum

    ''' <summary>A lecturer's extra-curricular event: week, day (0 = Monday), period pair
    ''' (0-based), periods, description.</summary>
    Public Class Sukien_gv
        Public ID_kh_tuan As Integer
        Public Thu As Integer
        Public Tiet As Integer
        Public ID_cb As Integer
        Public So_tiet As Integer
        Public Mo_ta As String = ""
    End Class
    ''' <summary>A curriculum (svChuongTrinhDaoTao): its hệ, khoa, khóa học, chuyên ngành, a
    ''' name made of theirs, and its detail.</summary>
    Public Class ChuongTrinhDaoTao
        Public ID_dt As Integer
        Public ID_he As Integer
        Public ID_khoa As Integer
        Public Khoa_hoc As Integer
        Public ID_chuyen_nganh As Integer
        Public Ten_chuong_trinh As String = ""
        Public ChuongTrinhDaoTaoChiTiet As New ChuongTrinhDaoTaoChiTiet
    End Class

    ''' <summary>What the forms mark on a curriculum's detail.</summary>
    Public Class ChuongTrinhDaoTaoChiTiet
        Public Khong_tinh_TBCHT As Boolean
    End Class

    ''' <summary>A timetable event (tkbThoiKhoaBieu) as the search hands it to frmTKB_ChuyenSukiens.</summary>
    Public Class Su_kien
        Public ID As Integer
        Public ID_phong As Integer
        Public ID_kh_mon As Integer
        Public ID_mon As Integer
        Public Loai_tiet As Integer
        Public ID_cb As Integer
        Public ID_lop As Integer
    End Class
End Namespace
