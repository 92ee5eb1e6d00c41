Imports GarviLin.UniLibrary

''' <summary>Edits the connection settings of UnisoftSetup.ini, read at the next sign-in.</summary>
Public Class frmServerChange
    ''' <summary>
    ''' The key order matches the box order in Boxes, so index i pairs each key with its text box in
    ''' both load and save.
    ''' </summary>
    Private ReadOnly mKeys() As String = {"Server", "Port", "Database", "UserID", "Password"}

    ''' <summary>
    ''' Builds a new array on each call from the form's own text boxes.
    ''' </summary>
    Private Function Boxes() As TextBox()
        Return New TextBox() {txtServer, txtPort, txtDatabase, txtUserID, txtPassword}
    End Function

    Private Sub frmServerChange_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim H As IniFile = SetupIni()
        For i As Integer = 0 To mKeys.Length - 1
            ' Every value is read from the UNISOFT_SERVER section.
            Boxes()(i).Text = H.ReadValue("UNISOFT_SERVER", mKeys(i))
        Next
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            Dim H As IniFile = SetupIni()
            For i As Integer = 0 To mKeys.Length - 1
                ' Values are trimmed before writing. The form closes only after all five writes;
                ' on an error it stays open.
                H.WriteValue("UNISOFT_SERVER", mKeys(i), Boxes()(i).Text.Trim)
            Next
            Me.Close()
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
