' Lets the user pick an XML report file and import it under the report name typed on the form. The
' file is first loaded into a C1Report as a check. Only if that works is the raw XML text stored
' through ReportView_BLL.ImportReportNote, after which the form closes.
Imports GarviLin.DAL.DataQueries
Imports GarviLin.DAL.DBAccess
Imports System.Xml
Imports GarviLin.BLL
Imports GarviLin.BLL.Business
Imports GarviLin.BLL.Reports
Imports GarviLin.BLL.Reports.ReportProcessor
Public Class frmReportImport

    Private Sub frmReportImport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
      
    End Sub

    Private Sub frmReportImport_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' The 90-degree angle makes the gradient run vertically, from gBgColor1 at the top to
        ' gBgColor2 at the bottom.
        Using oBrush As Brush = New System.Drawing.Drawing2D.LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height), gBgColor1, gBgColor2, 90)
            e.Graphics.FillRectangle(oBrush, 0, 0, Me.Width, Me.Height)
        End Using
    End Sub
    
    Private Sub cmdOpenFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOpenFile.Click
        With OpenFile
            .Filter = "Tệp file XML|*.xml"
            .FilterIndex = 1
            ' Clearing FileName stops the dialog from reopening on the previous choice.
            .FileName = ""
        End With
        If OpenFile.ShowDialog() = DialogResult.OK Then
            Me.Cursor = Cursors.WaitCursor
            ' This only records the path; the file is read when cmdAdd is clicked.
            txtFile_bao_cao.Text = OpenFile.FileName
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Try
            Dim strFileXml As String = My.Computer.FileSystem.ReadAllText(txtFile_bao_cao.Text)
            Dim xmlDoc As New XmlDocument
            ' With no resolver, LoadXml does not fetch external DTDs or entities.
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(strFileXml)
            Dim oReport As New C1.C1Report.C1Report
            Try
                ' A failure here means the name was not found in the file or the XML is invalid,
                ' so the import stops before anything is saved.
                oReport.Load(xmlDoc, txtTen_cao_cao.Text)
            Catch ex As Exception
                Thongbao("ReportName trong báo cáo không trùng tên với báo cáo hoặc file báo cáo bị lỗi, bạn hãy kiểm tra lại nội dung file xml", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                Exit Sub
            End Try
            Dim oBL As New ReportView_BLL
            ' The original file text is stored, not the parsed xmlDoc.
            oBL.ImportReportNote(txtTen_cao_cao.Text, strFileXml)
            Thongbao("Đã cập nhật báo cáo thành công !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
            Me.Close()
        Catch ex As Exception
            ' Read or save failures show their message and leave the form open.
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
