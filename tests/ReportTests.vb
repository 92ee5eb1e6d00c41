Imports System.Drawing.Printing
Imports System.IO
Imports GarviLin.BLL.Business
Imports NPOI.SS.UserModel

<Collection("db")>
Public Class ReportTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test signs in here first.
    ''' </summary>
    Public Sub New()
        Using frm As New frmLogin
            frm.Show()
            Assert.Empty(SignIn(frm, "admin", "admin"))
        End Using
    End Sub

    ''' <summary>
    ''' Writes xml to a temporary file, opens the import dialog from the designer, and returns the
    ''' messages raised by Add.
    ''' </summary>
    Private Function Import(ByVal designer As frmReportDesigner, ByVal xml As String) As List(Of String)
        Dim file As String = Path.GetTempFileName()
        IO.File.WriteAllText(file, xml)
        Dim seen As List(Of String) = Nothing
        WithDialog(Of frmReportImport)(Sub(f)
                                           f.txtFile_bao_cao.Text = file
                                           seen = Messages(Sub() f.cmdAdd.PerformClick())
                                           ' The dialog is closed here, after Add.
                                           f.Close()
                                       End Sub, Sub() designer.cmdImport.PerformClick())
        Return seen
    End Function

    <Fact>
    Public Sub ReportDesigner_ImportsADefinitionUnderTheChosenName()
        Using main As New frmMain
            main.Show()
            main.mnuReportDesigner.PerformClick()
            Dim designer As frmReportDesigner = main.MdiChildren.OfType(Of frmReportDesigner).Single
            ' Selects the report that the imported file's Report Name is checked against.
            designer.lstReport.SelectedIndex = designer.lstReport.FindStringExact("rpDanhSachDoiBuGio")
            Dim other As String = "<Reports><Report Name=""LichChuyenDe""/></Reports>"
            ' A definition named for another report is rejected.
            Assert.Equal({"ReportName trong báo cáo không trùng tên với báo cáo hoặc file báo cáo bị lỗi, bạn hãy kiểm tra lại nội dung file xml"}, Import(designer, other))
            Dim mine As String = "<Reports><Report Name=""rpDanhSachDoiBuGio""><Column Field=""Ho_ten""/></Report></Reports>"
            ' The shipped definition is read before the import overwrites it, so it can be
            ' restored at the end of the test.
            Dim shipped As String = New ReportView_BLL().Load_ReportNote("rpDanhSachDoiBuGio")
            Assert.Equal({"Đã cập nhật báo cáo thành công !"}, Import(designer, mine))
            ' The stored definition is the imported text exactly.
            Assert.Equal(mine, New ReportView_BLL().Load_ReportNote("rpDanhSachDoiBuGio"))
            ' The shipped definition back, for the swapped-hours print.
            Import(designer, shipped)
        End Using
    End Sub

    <Fact>
    Public Sub ReportView_PreviewsAndPrintsTheDataAndExportsItsFields()
        Dim dt As New DataTable
        dt.Columns.Add("Ho_ten")
        dt.Columns.Add("So_tiet", GetType(Integer))
        ' Two rows. The second one's name is looked for in the printed text.
        dt.Rows.Add("Nguyễn Văn A", 4)
        dt.Rows.Add("Trần Thị B", 2)
        Dim xlsx As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString & ".xlsx")
        Dim pages As Integer = 0, printed As Integer = 0
        Dim shownRows As Integer = 0
        Dim text As String = PrintedText(Sub() WithDialog(Of frmReportView)(Sub(f)
                                         f.ppvReport.Refresh()
                                         ' The preview controller renders pages in memory; the
                                         ' number of page infos is the page count, which is 1 for
                                         ' these two rows.
                                         Dim preview As New PreviewPrintController
                                         f.ppvReport.Document.PrintController = preview
                                         f.ppvReport.Document.Print()
                                         pages = preview.GetPreviewPageInfo().Length
                                         ' The handler is added after the preview and ignores
                                         ' preview runs, so it counts only the real print started
                                         ' below.
                                         AddHandler f.ppvReport.Document.EndPrint, Sub(s, e) If Not CType(s, PrintDocument).PrintController.IsPreview Then printed += 1
                                         ' The print dialog is found by its "DialogForm" type and
                                         ' answered with the button whose text is OK.
                                         WithDialog(Of Form)(Sub(d) d.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick(),
                                                             Sub() f.cmdPrint.PerformClick(), "DialogForm")
                                         WithDialog(Of frmXemCacTruongDuLieu)(Sub(x)
                                                                                  ' The field viewer lists the two data rows.
                                                                                  shownRows = x.dgvDanhSach.Rows.Count
                                                                                  SaveAs(xlsx, Sub() x.cmdExportExcel.PerformClick())
                                                                                  x.Close()
                                                                              End Sub, Sub() f.cmdXemTruong.PerformClick())
                                         f.Close()
                                     End Sub, Sub() Call New frmReportView().ShowDialog("rpThoiKhoaBieuTimKiemLop", dt.DefaultView, "LỊCH HỌC", "Tuần 1", "", "", Nothing, "", Nothing, "", Nothing, Nothing)))
        Assert.Contains("LỊCH HỌC", text)
        Assert.Contains("Trần Thị B", text)
        Assert.Equal(1, pages)
        Assert.Equal(1, printed)
        Assert.Equal(2, shownRows)
        Using fs As New FileStream(xlsx, FileMode.Open)
            Dim sheet As ISheet = WorkbookFactory.Create(fs).GetSheetAt(0)
            ' Row 0 holds the field names and row 2 the second data row. So_tiet is exported as a
            ' number.
            Assert.Equal("Ho_ten", sheet.GetRow(0).GetCell(0).StringCellValue)
            Assert.Equal("Trần Thị B", sheet.GetRow(2).GetCell(0).StringCellValue)
            Assert.Equal(2, sheet.GetRow(2).GetCell(1).NumericCellValue)
        End Using
    End Sub
End Class
