Imports GarviLin.DAL
Imports GarviLin.Entity.Entity

Namespace GarviLin.BLL.Business
    Public Class Users_BLL
        Private ReadOnly mUsers As New List(Of Users)

        Public Sub New()
        End Sub

        ''' <summary>Mode 1: the user whose name is given.</summary>
        Public Sub New(ByVal mode As Integer, ByVal UserName As String)
            For Each r As DataRow In DataAccess.GetDataTable("SELECT * FROM htUsers WHERE UserName=@p0", UserName).Rows
                Dim u As New Users With {.UserID = r("UserID"), .UserName = r("UserName"), .Password = r("Password"),
                    .Active = r("Active"), .ID_khoa = r("ID_khoa"), .ID_Bomon = r("ID_Bomon")}
                For Each l As DataRow In DataAccess.GetDataTable("SELECT ID_lop FROM htUsersLop WHERE UserID=@p0 ORDER BY ID_lop", u.UserID).Rows
                    u.LopAaccess.ID_lop.Add(l("ID_lop"))
                Next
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

        Public Function get_Users(ByVal i As Integer) As Users
            Return mUsers(i)
        End Function

        ''' <summary>True when the password is the user's own.</summary>
        Public Function CheckUser(ByVal adOnly As Boolean, ByVal user As Users, ByVal PassWord As String) As Boolean
            Return user.Password = PassWord
        End Function
    End Class

    ''' <summary>System parameters: name (ID_tham_so) → value (Gia_tri).</summary>
    Public Class ThamSoHeThong_BLL
        Public Function Doc_tham_so(ByVal ID_tham_so As String) As String
            Dim v As Object = DataAccess.ExecuteScalar("SELECT Gia_tri FROM htThamSoHeThong WHERE ID_tham_so=@p0", ID_tham_so)
            Return If(v Is Nothing OrElse IsDBNull(v), "", v.ToString)
        End Function
    End Class
End Namespace
