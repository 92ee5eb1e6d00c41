Imports System.Drawing
Imports System.Windows.Forms
Imports NPOI.SS.UserModel
Imports NPOI.SS.Util

Namespace GarviLin.UniLibrary
    ''' <summary>A title written into the cells fromCell:toCell (e.g. "A1", "W1"), merged, in the
    ''' given font and colour.</summary>
    Public Class Xls_title
        ''' <summary>
        ''' FromCell and ToCell are A1-style references that Save parses with NPOI's CellReference.
        ''' </summary>
        Public ReadOnly FromCell, ToCell, Text As String
        Public ReadOnly Font As Font
        Public ReadOnly Color As Color

        Public Sub New(ByVal fromCell As String, ByVal toCell As String, ByVal text As String, ByVal font As Font, ByVal color As Color)
            Me.FromCell = fromCell
            Me.ToCell = toCell
            Me.Text = text
            Me.Font = font
            Me.Color = color
        End Sub
    End Class

    ''' <summary>Writes a grid's visible columns to an Excel file the user picks: the titles first,
    ''' then from startRow/startCol (1-based) the column headers and the rows (a drop-down column's
    ''' shown text).</summary>
    Public Class ExportToExcel
        ''' <summary>True writes the older .xls format, False .xlsx.</summary>
        Public OfficeXP As Boolean = False

        ''' <summary>
        ''' The header texts form the first exported row, so with startRow 3 the headers land on
        ''' sheet row 3 and the data starts on row 4.
        ''' </summary>
        Public Sub ExportFromDataGridViewToExcel(ByVal grid As DataGridView, ByVal titles As ArrayList, ByVal startRow As Integer, ByVal startCol As Integer, ByVal fontName As String, ByVal fontSize As Integer)
            Dim rows As New List(Of Object())
            ' Columns are taken in the order the user sees them (DisplayIndex), not in their
            ' collection order.
            Dim cols As List(Of DataGridViewColumn) = grid.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).ToList
            rows.Add(cols.Select(Function(c) CObj(c.HeaderText)).ToArray)
            For Each r As DataGridViewRow In grid.Rows
                ' The new-record row and hidden rows are skipped; each cell is fetched by the
                ' column's Index and passed through Shown.
                If Not r.IsNewRow AndAlso r.Visible Then rows.Add(cols.Select(Function(c) Shown(c, r.Cells(c.Index).Value)).ToArray)
            Next
            Save(rows, titles, startRow, startCol, fontName, fontSize)
        End Sub

        ''' <summary>A drop-down column's text for the value (the value when its list lacks it).</summary>
        Public Shared Function Shown(ByVal c As DataGridViewColumn, ByVal v As Object) As Object
            ' Only a combo column bound to a DataSource is translated; any other column returns
            ' the raw value.
            Dim cb As DataGridViewComboBoxColumn = TryCast(c, DataGridViewComboBoxColumn)
            If cb Is Nothing OrElse cb.DataSource Is Nothing Then Return v
            ' A linear search over the bound list, reading each item's ValueMember and
            ' DisplayMember properties by name.
            For Each item As Object In CType(ListBindingHelper.GetList(cb.DataSource), IEnumerable)
                Dim props As System.ComponentModel.PropertyDescriptorCollection = System.ComponentModel.TypeDescriptor.GetProperties(item)
                ' Object.Equals also compares types, so a cell value 1 of type Integer does not
                ' match an item value 1 of type Long, and the raw value is returned.
                If Object.Equals(props(cb.ValueMember).GetValue(item), v) Then Return props(cb.DisplayMember).GetValue(item)
            Next
            Return v
        End Function

        ''' <summary>Every row of the grid, fixed rows included, in its visible columns.</summary>
        Public Sub ExportFromC1flexgridToExcel(ByVal grid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal titles As ArrayList, ByVal startRow As Integer, ByVal startCol As Integer, ByVal flag As Boolean, ByVal fontName As String, ByVal fontSize As Integer, ByVal s1 As String, ByVal s2 As String)
            Dim rows As New List(Of Object())
            ' Columns that are hidden or have zero width are left out.
            Dim cols As List(Of Integer) = Enumerable.Range(0, grid.Cols.Count).Where(Function(c) grid.Cols(c).Visible AndAlso grid.Cols(c).Width <> 0).ToList
            For r As Integer = 0 To grid.Rows.Count - 1
                ' Fixed rows are exported like any other row; hidden or zero-height rows are
                ' skipped, and the raw cell values are written without drop-down translation.
                If grid.Rows(r).Visible AndAlso grid.Rows(r).Height <> 0 Then rows.Add(cols.Select(Function(c) grid(r, c)).ToArray)
            Next
            Save(rows, titles, startRow, startCol, fontName, fontSize)
        End Sub

        Private Sub Save(ByVal rows As List(Of Object()), ByVal titles As ArrayList, ByVal startRow As Integer, ByVal startCol As Integer, ByVal fontName As String, ByVal fontSize As Integer)
            Dim ext As String = If(OfficeXP, "xls", "xlsx")
            Dim fileName As String
            Using dlg As New SaveFileDialog With {.Filter = "Excel|*." & ext, .DefaultExt = ext}
                ' Cancelling the dialog returns before any workbook is created, so no file is
                ' written.
                If dlg.ShowDialog() <> DialogResult.OK Then Return
                fileName = dlg.FileName
            End Using
            ' HSSF writes the binary .xls format and XSSF writes .xlsx, matching the extension
            ' picked above.
            Dim book As IWorkbook = If(OfficeXP, CType(New NPOI.HSSF.UserModel.HSSFWorkbook, IWorkbook), New NPOI.XSSF.UserModel.XSSFWorkbook)
            Dim sheet As ISheet = book.CreateSheet("Sheet1")
            If titles IsNot Nothing Then
                For Each t As Xls_title In titles
                    Dim from As New CellReference(t.FromCell), [to] As New CellReference(t.ToCell)
                    Dim style As ICellStyle = book.CreateCellStyle()
                    style.SetFont(NewFont(book, t.Font.Name, t.Font.Size, t.Font.Bold, t.Color))
                    style.Alignment = NPOI.SS.UserModel.HorizontalAlignment.Center
                    ' An existing row is reused, so several titles can share one sheet row.
                    Dim cell As ICell = If(sheet.GetRow(from.Row), sheet.CreateRow(from.Row)).CreateCell(from.Col)
                    cell.SetCellValue(t.Text)
                    cell.CellStyle = style
                    ' A merged region is added only when the title spans more than one cell.
                    If from.Row <> [to].Row OrElse from.Col <> [to].Col Then sheet.AddMergedRegion(New CellRangeAddress(from.Row, [to].Row, from.Col, [to].Col))
                Next
            End If
            ' One style is shared by every body cell.
            Dim body As ICellStyle = book.CreateCellStyle()
            body.SetFont(NewFont(book, fontName, fontSize, False, Color.Black))
            For i As Integer = 0 To rows.Count - 1
                ' startRow and startCol are 1-based, so with startRow 1 the first exported row
                ' goes to NPOI row index 0; a row that already holds a title is reused.
                Dim row As IRow = If(sheet.GetRow(startRow - 1 + i), sheet.CreateRow(startRow - 1 + i))
                For j As Integer = 0 To rows(i).Length - 1
                    Dim cell As ICell = row.CreateCell(startCol - 1 + j)
                    Dim v As Object = rows(i)(j)
                    ' Dates are written as text in the current culture's short date format, not as
                    ' Excel dates.
                    If TypeOf v Is Date Then
                        cell.SetCellValue(CDate(v).ToShortDateString)
                    ElseIf v IsNot Nothing AndAlso Not IsDBNull(v) AndAlso TypeOf v IsNot String AndAlso TypeOf v IsNot Boolean AndAlso IsNumeric(v) Then
                        cell.SetCellValue(CDbl(v))
                    Else
                        ' Nothing and DBNull become empty cells.
                        cell.SetCellValue(If(v Is Nothing OrElse IsDBNull(v), "", v.ToString))
                    End If
                    cell.CellStyle = body
                Next
            Next
            ' FileMode.Create overwrites an existing file of the same name.
            Using fs As New FileStream(fileName, FileMode.Create, FileAccess.Write)
                book.Write(fs)
            End Using
        End Sub

        Private Function NewFont(ByVal book As IWorkbook, ByVal name As String, ByVal size As Double, ByVal bold As Boolean, ByVal color As Color) As IFont
            Dim f As IFont = book.CreateFont()
            f.FontName = name
            f.FontHeightInPoints = size
            f.IsBold = bold
            ' Only pure red is mapped to an Excel colour; every other colour keeps the font's
            ' default colour.
            If color.ToArgb = System.Drawing.Color.Red.ToArgb Then f.Color = IndexedColors.Red.Index
            Return f
        End Function
    End Class
End Namespace
