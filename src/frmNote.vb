''' <summary>Asks for a note; OK_Click is True and Note holds the text only when confirmed.</summary>
Public Class frmNote
    Private mOK_Click As Boolean = False

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        mOK_Click = True
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Public ReadOnly Property OK_Click() As Boolean
        Get
            Return mOK_Click
        End Get
    End Property

    Public ReadOnly Property Note() As String
        Get
            Return txtNote.Text.Trim
        End Get
    End Property
End Class
