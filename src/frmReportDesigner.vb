Imports GarviLin.BLL.Business

''' <summary>Lists the stored reports and imports a new definition for the chosen one.</summary>
Public Class frmReportDesigner
    Private Sub frmReportDesigner_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' One list entry per stored report. Only the report name is filled in; no definition
            ' is loaded here.
            For Each r As DataRow In New ReportView_BLL().Danh_sach_bao_cao().Rows
                lstReport.Items.Add(New ReportHolder(New C1.C1Report.C1Report With {.ReportName = r("Ten_bao_cao")}))
            Next
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub frmReportDesigner_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Fills the whole form with a vertical gradient (angle 90) from gBgColor1 to gBgColor2.
        ' The brush is disposed after every paint.
        Dim oBrush As Brush = New System.Drawing.Drawing2D.LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height), gBgColor1, gBgColor2, 90)
        e.Graphics.FillRectangle(oBrush, 0, 0, Me.Width, Me.Height)
        oBrush.Dispose()
    End Sub

    ''' <summary>
    ''' The button and a double-click on the list both lead here.
    ''' </summary>
    Private Sub cmdImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImport.Click, lstReport.DoubleClick
        If lstReport.SelectedItem Is Nothing Then
            Thongbao("Bạn hãy chọn báo cáo !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
            Exit Sub
        End If
        Dim frm As New frmReportImport
        ' The import form gets only the chosen report's name, in its name box.
        frm.txtTen_cao_cao.Text = CType(lstReport.SelectedItem, ReportHolder).Report.ReportName
        frm.ShowDialog()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
