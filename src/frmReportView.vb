Imports System.Xml
Imports GarviLin.BLL.Business

''' <summary>Previews and prints a report: a stored definition bound to the caller's data, or a
''' report the caller has already filled.</summary>
Public Class frmReportView
    Public mReportName As String
    Public mdtData As DataView
    Private mReport As C1.C1Report.C1Report

    ''' <summary>Loads the named definition, binds the data and sets the four title lines.</summary>
    Public Overloads Sub ShowDialog(ByVal ReportName As String, ByVal data As DataView, ByVal Tieu_de1 As String, ByVal Tieu_de2 As String, ByVal Tieu_de3 As String, ByVal Tieu_de4 As String, ByVal o7 As Object, ByVal s8 As String, ByVal o9 As Object, ByVal s10 As String, ByVal o11 As Object, ByVal o12 As Object)
        Try
            Dim report As New C1.C1Report.C1Report
            LoadReport(report, ReportName, data)
            Dim titles() As String = {Tieu_de1, Tieu_de2, Tieu_de3, Tieu_de4}
            For i As Integer = 0 To 3
                report.Fields("TieuDe" & (i + 1).ToString).Text = titles(i)
            Next
            mReportName = ReportName
            mdtData = data
            ShowDialog(report)
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Public Overloads Sub ShowDialog(ByVal report As C1.C1Report.C1Report)
        mReport = report
        ppvReport.Document = report.Document
        Text = mReportName
        MyBase.ShowDialog()
    End Sub

    Private Sub frmReportView_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim oBrush As Brush = New System.Drawing.Drawing2D.LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height), gBgColor1, gBgColor2, 90)
        e.Graphics.FillRectangle(oBrush, 0, 0, Me.Width, Me.Height)
        oBrush.Dispose()
    End Sub

    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        ' The preview may keep its own controller on the document and render through it again on
        ' a repaint (Mono does): print through the standard one, then give the preview its own back.
        Dim preview As Drawing.Printing.PrintController = mReport.Document.PrintController
        Try
            mReport.Document.PrintController = New PrintControllerWithStatusDialog(New Drawing.Printing.StandardPrintController)
            dlgPrint.Document = mReport.Document
            If dlgPrint.ShowDialog() = DialogResult.OK Then mReport.Document.Print()
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        Finally
            mReport.Document.PrintController = preview
        End Try
    End Sub

    Private Sub cmdXemTruong_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdXemTruong.Click
        Dim frm As New frmXemCacTruongDuLieu
        frm.data = mdtData
        frm.ShowDialog()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class

Public Module mdlReport
    ''' <summary>Loads the stored definition of the report into report and binds data to it.</summary>
    Public Sub LoadReport(ByVal report As C1.C1Report.C1Report, ByVal ReportName As String, ByVal data As DataView)
        Dim xmlDoc As New XmlDocument
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(New ReportView_BLL().Load_ReportNote(ReportName))
        report.Load(xmlDoc, ReportName)
        report.DataSource.Recordset = data
    End Sub

    ''' <summary>Fills report with the term plan by week: the named definition, the data, the
    ''' title and subtitle, and the term.</summary>
    Public Sub TaoBaoCaoKeHoachLop_HocKy(ByVal report As C1.C1Report.C1Report, ByVal ReportName As String, ByVal dv As DataView, ByVal ID_kh As Integer, ByVal Hoc_ky As Integer, ByVal Tieu_de As String, ByVal Tieu_de_phu As String)
        LoadReport(report, ReportName, dv)
        report.Fields("TieuDe1").Text = Tieu_de
        report.Fields("TieuDe2").Text = Tieu_de_phu
        report.Fields("TieuDe3").Text = "Học kỳ " & Hoc_ky.ToString
    End Sub
End Module
