Imports GarviLin.DAL

Namespace GarviLin.BLL.Business
    ''' <summary>Classes (svLop) with their hệ, khoa, khóa học, chuyên ngành and programme.</summary>
    Public Class Lop_BLL
        Private ReadOnly mdsID_lop As String

        Public Sub New()
            Me.New("-1")
        End Sub

        ''' <summary>dsID_lop: the classes to keep, a comma list ("-1,12,15") or a SELECT of ID_lop,
        ''' spliced into ID_lop IN (…). A bare "-1" (or nothing) keeps every class.</summary>
        Public Sub New(ByVal dsID_lop As String)
            mdsID_lop = If(dsID_lop, "").Trim
        End Sub

        Private ReadOnly Property DkLop() As String
            Get
                If mdsID_lop = "" OrElse mdsID_lop = "-1" Then Return ""
                Return " AND l.ID_lop IN (" & mdsID_lop & ")"
            End Get
        End Property

        ''' <summary>The classes still studying (Ra_truong=0), ordered by hệ, khoa, khóa học,
        ''' chuyên ngành, class name. ID_dt is 0 for a class without a programme; Chon is False.</summary>
        Public Function Danh_sach_lop_dang_hoc() As DataTable
            Return DataAccess.GetDataTable("SELECT l.ID_he, h.Ten_he, l.ID_khoa, k.Ten_khoa, l.Khoa_hoc, l.ID_chuyen_nganh, c.Chuyen_nganh," &
                " l.ID_lop, l.Ten_lop, coalesce(l.ID_dt, 0) AS ID_dt, l.Nien_khoa, false AS ""Chon""" &
                " FROM svLop l JOIN svHe h ON h.ID_he = l.ID_he JOIN svKhoa k ON k.ID_khoa = l.ID_khoa" &
                " JOIN svChuyenNganh c ON c.ID_chuyen_nganh = l.ID_chuyen_nganh WHERE l.Ra_truong = 0" & DkLop &
                " ORDER BY l.ID_he, l.ID_khoa, l.Khoa_hoc, l.ID_chuyen_nganh, l.Ten_lop, l.ID_lop")
        End Function

        ''' <summary>Training systems: ID_he, Ten_he.</summary>
        Public Function He_dao_tao() As DataTable
            Return DataAccess.GetDataTable("SELECT ID_he, Ten_he FROM svHe ORDER BY ID_he")
        End Function

        ''' <summary>Faculties: ID_khoa, Ten_khoa.</summary>
        Public Function Khoa() As DataTable
            Return DataAccess.GetDataTable("SELECT ID_khoa, Ten_khoa FROM svKhoa ORDER BY ID_khoa")
        End Function

        ''' <summary>Intakes: Khoa_hoc (the value) and its text for display.</summary>
        Public Function Khoa_hoc() As DataTable
            Return DataAccess.GetDataTable("SELECT Khoa_hoc, CAST(Khoa_hoc AS varchar) AS ""Ten_khoa_hoc"" FROM svKhoaHoc ORDER BY Khoa_hoc")
        End Function

        ''' <summary>The classes still studying in shift Ca_hoc (-1: no shift yet), each call with the
        ''' same columns in the same order: Chon (False), ID_lop, Ten_lop, ID_he, Ten_he, ID_khoa,
        ''' Ten_khoa, Khoa_hoc, Chuyen_nganh, Nien_khoa, So_sv, Ca_hoc.</summary>
        Public Function DanhSachLopCaHoc(ByVal Ca_hoc As Integer) As DataTable
            Return DataAccess.GetDataTable("SELECT false AS ""Chon"", l.ID_lop, l.Ten_lop, l.ID_he, h.Ten_he, l.ID_khoa, k.Ten_khoa, l.Khoa_hoc," &
                " c.Chuyen_nganh, l.Nien_khoa, l.So_sv, l.Ca_hoc FROM svLop l JOIN svHe h ON h.ID_he = l.ID_he JOIN svKhoa k ON k.ID_khoa = l.ID_khoa" &
                " JOIN svChuyenNganh c ON c.ID_chuyen_nganh = l.ID_chuyen_nganh WHERE l.Ra_truong = 0 AND l.Ca_hoc = @p0" & DkLop &
                " ORDER BY l.ID_he, l.ID_khoa, l.Khoa_hoc, l.Ten_lop", Ca_hoc)
        End Function

        ''' <summary>Puts the class in shift Ca_hoc (-1: none).</summary>
        Public Sub Update_Lop_CaHoc(ByVal ID_lop As Integer, ByVal Ca_hoc As Integer)
            DataAccess.ExecuteNonQuery("UPDATE svLop SET Ca_hoc = @p1 WHERE ID_lop = @p0", ID_lop, Ca_hoc)
        End Sub

        ''' <summary>The classes of hệ, khoa, khóa học and chuyên ngành (0 = any), graduated ones too, by
        ''' name: ID_dt (0 for none), Chon False, ID_lop, Ten_lop, Nien_khoa.</summary>
        Public Function Danh_sach_lop(ByVal ID_he As Integer, ByVal ID_khoa As Integer, ByVal Khoa_hoc As Integer, ByVal ID_chuyen_nganh As Integer) As DataTable
            Return DataAccess.GetDataTable("SELECT coalesce(l.ID_dt, 0) AS ID_dt, false AS ""Chon"", l.ID_lop, l.Ten_lop, l.Nien_khoa FROM svLop l" &
                " WHERE (@p0 = 0 OR l.ID_he = @p0) AND (@p1 = 0 OR l.ID_khoa = @p1) AND (@p2 = 0 OR l.Khoa_hoc = @p2)" &
                " AND (@p3 = 0 OR l.ID_chuyen_nganh = @p3)" & DkLop & " ORDER BY l.Ten_lop, l.ID_lop", ID_he, ID_khoa, Khoa_hoc, ID_chuyen_nganh)
        End Function

        Private Shared Function Num(ByVal v As Object) As Integer
            If v Is Nothing OrElse IsDBNull(v) OrElse Not IsNumeric(v) Then Return 0
            Return CInt(v)
        End Function

        ''' <summary>The classes of this list still studying in the hệ, khoa, khóa học and chuyên
        ''' ngành given (0 or Nothing = all), in the Danh_sach_lop_dang_hoc columns.</summary>
        Public Function Lop_hoc(ByVal ID_he As Object, ByVal ID_khoa As Object, ByVal Khoa_hoc As Object, ByVal ID_chuyen_nganh As Object) As DataTable
            Dim dv As DataView = Danh_sach_lop_dang_hoc.DefaultView
            dv.RowFilter = "1=1"
            Dim cols() As String = {"ID_he", "ID_khoa", "Khoa_hoc", "ID_chuyen_nganh"}, vals() As Object = {ID_he, ID_khoa, Khoa_hoc, ID_chuyen_nganh}
            For i As Integer = 0 To 3
                If Num(vals(i)) > 0 Then dv.RowFilter &= " AND " & cols(i) & " = " & Num(vals(i))
            Next
            Return dv.ToTable
        End Function
    End Class
End Namespace
