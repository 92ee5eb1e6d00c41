' Shows licence information: on load the licence box gets the licensee name in upper case, every
' repaint fills the form with a vertical gradient, and clicking UniSoft opens a web page.
Imports System.Drawing.Drawing2D
Public Class frmUniSoftInfo
    Private Sub frmUniSoftInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        txtLicensed.Text = clsClient.Licensed_To.ToUpper
    End Sub

    Private Sub frmUniSoftInfo_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' At 90 degrees the gradient runs from gBgColor1 at the top to gBgColor2 at the bottom,
        ' across the whole form size.
        Using backBrush As Brush = New LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height), gBgColor1, gBgColor2, 90.0F)
            e.Graphics.FillRectangle(backBrush, 0, 0, Me.Width, Me.Height)
        End Using
    End Sub


    Private Sub UniSoft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UniSoft.Click
        ' If the shell cannot open the address, the error message is shown in an information box
        ' instead of being raised.
        Try
            Process.Start("http://www.product-info.example")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
        End Try
    End Sub
End Class
