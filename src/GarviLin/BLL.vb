Imports GarviLin.DAL
Imports GarviLin.Entity.Entity

Namespace GarviLin.BLL.Business
    ''' <summary>
    ''' Loads users into an in-memory list that Count and get_Users then read by position; the list
    ''' is filled only by the mode constructor.
    ''' </summary>
    Public Class Users_BLL
        Private ReadOnly mUsers As New List(Of Users)

        ''' <summary>
        ''' Leaves the list empty, so Count is 0.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>Mode 1: the user whose name is given.</summary>
        Public Sub New(ByVal mode As Integer, ByVal UserName As String)
            ' One Users object is built per row whose UserName equals the given name, so an
            ' unknown name leaves Count at 0.
            For Each r As DataRow In DataAccess.GetDataTable("SELECT * FROM htUsers WHERE UserName=@p0", UserName).Rows
                ' The column names match because DataAccess.GetDataTable restores the schema's
                ' spelling of the lower-case names PostgreSQL returns.
                Dim u As New Users With {.UserID = r("UserID"), .UserName = r("UserName"), .Password = r("Password"),
                    .Active = r("Active"), .ID_khoa = r("ID_khoa"), .ID_Bomon = r("ID_Bomon")}
                ' Each user's class IDs come from a separate query, in ascending order; their
                ' number decides which branch Users.dsID_lop takes.
                For Each l As DataRow In DataAccess.GetDataTable("SELECT ID_lop FROM htUsersLop WHERE UserID=@p0 ORDER BY ID_lop", u.UserID).Rows
                    u.LopAaccess.ID_lop.Add(l("ID_lop"))
                Next
                ' Each right row becomes one Quyen holding its function ID and its Them, Sua and
                ' Xoa flags.
                For Each q As DataRow In DataAccess.GetDataTable("SELECT * FROM htUsersQuyen WHERE UserID=@p0", u.UserID).Rows
                    u.Quyen.Add(New Quyen With {.ID_quyen = q("ID_quyen"), .Them = q("Them"), .Sua = q("Sua"), .Xoa = q("Xoa")})
                Next
                mUsers.Add(u)
            Next
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return mUsers.Count
            End Get
        End Property

        ''' <summary>
        ''' Valid indexes run from 0 to Count - 1; any other index makes the List indexer throw
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Public Function get_Users(ByVal i As Integer) As Users
            Return mUsers(i)
        End Function

        ''' <summary>True when the password is the user's own.</summary>
        Public Function CheckUser(ByVal adOnly As Boolean, ByVal user As Users, ByVal PassWord As String) As Boolean
            ' A case-sensitive string equality against the Password loaded by the constructor.
            Return user.Password = PassWord
        End Function
    End Class

    ''' <summary>System parameters: name (ID_tham_so) → value (Gia_tri).</summary>
    Public Class ThamSoHeThong_BLL
        Public Sub New()
        End Sub

        ''' <summary>The same reader; the mode (1) is what the list forms pass.</summary>
        Public Sub New(ByVal mode As Integer)
        End Sub

        ''' <summary>Every parameter: ID_tham_so, Gia_tri.</summary>
        Public Function Load_ThamSoHeThong() As DataTable
            ' Ordered by parameter name so lists of parameters come out stable.
            Return DataAccess.GetDataTable("SELECT ID_tham_so, Gia_tri FROM htThamSoHeThong ORDER BY ID_tham_so")
        End Function

        Public Function Doc_tham_so(ByVal ID_tham_so As String) As String
            ' ExecuteScalar yields Nothing when no row has this ID_tham_so and DBNull when Gia_tri
            ' is NULL.
            Dim v As Object = DataAccess.ExecuteScalar("SELECT Gia_tri FROM htThamSoHeThong WHERE ID_tham_so=@p0", ID_tham_so)
            ' Both cases become "", so a caller such as clsClient.Licensed_To cannot tell a
            ' missing parameter from an empty one.
            Return If(v Is Nothing OrElse IsDBNull(v), "", v.ToString)
        End Function
    End Class
    ''' <summary>Report definitions stored under their names (htReport).</summary>
    Public Class ReportView_BLL
        Public Function Danh_sach_bao_cao() As DataTable
            Return DataAccess.GetDataTable("SELECT Ten_bao_cao FROM htReport ORDER BY Ten_bao_cao")
        End Function

        ''' <summary>The stored definition of the report; "" when there is none.</summary>
        Public Function Load_ReportNote(ByVal Ten_bao_cao As String) As String
            ' Nothing when no report has that name; a NULL Noi_dung arrives as DBNull, whose
            ' ToString is also "".
            Dim v As Object = DataAccess.ExecuteScalar("SELECT Noi_dung FROM htReport WHERE Ten_bao_cao=@p0", Ten_bao_cao)
            Return If(v Is Nothing, "", v.ToString)
        End Function

        ''' <summary>Stores the definition under the name, replacing the one there.</summary>
        Public Sub ImportReportNote(ByVal Ten_bao_cao As String, ByVal Noi_dung As String)
            ' A PostgreSQL upsert: ON CONFLICT (Ten_bao_cao) needs a unique index or constraint on
            ' that column, and on a clash only Noi_dung is overwritten.
            DataAccess.ExecuteNonQuery("INSERT INTO htReport (Ten_bao_cao, Noi_dung) VALUES (@p0, @p1) " &
                "ON CONFLICT (Ten_bao_cao) DO UPDATE SET Noi_dung = EXCLUDED.Noi_dung", Ten_bao_cao, Noi_dung)
        End Sub
    End Class
End Namespace
