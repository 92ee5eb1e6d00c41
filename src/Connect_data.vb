Imports GarviLin.DAL
Imports GarviLin.UniLibrary

''' <summary>Opens the database named in UnisoftSetup.ini ([UNISOFT_SERVER], written by
''' frmServerChange) and keeps its connection string for the business layer.</summary>
Public Class Connect_data
    Public Function ConnectDatabase() As Boolean
        Dim H As IniFile = SetupIni()
        DataAccess.ConnectionString = String.Format("Host={0};Port={1};Database={2};Username={3};Password={4}",
            H.ReadValue("UNISOFT_SERVER", "Server"), H.ReadValue("UNISOFT_SERVER", "Port"), H.ReadValue("UNISOFT_SERVER", "Database"),
            H.ReadValue("UNISOFT_SERVER", "UserID"), H.ReadValue("UNISOFT_SERVER", "Password"))
        Try
            DataAccess.OpenConnection().Dispose()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class

''' <summary>The client's licensee, a system parameter of the database.</summary>
Public Class clsClient
    Public Shared ReadOnly Property Licensed_To() As String
        Get
            Return New GarviLin.BLL.Business.ThamSoHeThong_BLL().Doc_tham_so("Licensed_To")
        End Get
    End Property
End Class
