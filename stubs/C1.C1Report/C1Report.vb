' Plain stand-in for ComponentOne's C1Report engine (C1.C1Report): keeps a small report definition of its own, binds a DataView and prints titles and rows as a table.
'
' Definition format: one or more <Report> elements anywhere in an XML document (names match case-insensitively).
'   <Reports>
'     <Report Name="rpDanhSachDoiBuGio" Landscape="false" FontName="Arial" FontSize="9">
'       <Field Name="TieuDe1" Text="" FontSize="14" Bold="true"/>   title lines, printed centred in this order;
'       <Field Name="TieuDe2"/>                                      Text is a default the caller may replace
'       <Column Field="Ho_ten" Caption="Họ tên" Width="150" Align="Left" Format="dd/MM/yyyy"/>
'     </Report>
'   </Reports>
' Only Report/@Name is required. Field: FontSize defaults to 11, Bold to false. Column: Caption defaults to
' the field name; Width is in hundredths of an inch (columns without one share what is left, and all are
' scaled down to fit the page); Align is Left, Center or Right (default: Right for numbers, else Left);
' Format is a .NET format string (dates without a time print as dd/MM/yyyy). With no Column elements every
' column of the bound data is printed, captioned by its DataColumn.Caption.
Namespace C1.C1Report

    ''' <summary>Loads a definition, takes data through DataSource.Recordset and title texts through
    ''' Fields(name).Text, and prints them through Document.</summary>
    Public Class C1Report
        Inherits Component
        Implements ISupportInitialize

        Private mName As String = ""
        Private mDef As XmlElement
        Private WithEvents mDoc As New PrintDocument
        Private mCols As New List(Of Col), mRows As New List(Of DataRowView), mRow, mPage As Integer
        Private mFont, mBold As Font

        Public ReadOnly Property Fields As New Fields
        Public ReadOnly Property DataSource As New DataSource

        Public Property ReportName As String
            Get
                Return mName
            End Get
            Set(value As String)
                mName = If(value, "")
            End Set
        End Property

        ''' <summary>The loaded &lt;Report&gt; element as XML text ("" when none). Setting text that holds no
        ''' &lt;Report&gt; element (empty, foreign or malformed) is ignored; otherwise its first one is loaded.</summary>
        Public Property ReportDefinition As String
            Get
                Return If(mDef Is Nothing, "", mDef.OuterXml)
            End Get
            Set(value As String)
                Dim doc As New XmlDocument With {.XmlResolver = Nothing}
                Try
                    doc.LoadXml(value)
                Catch
                    Return
                End Try
                Dim el As XmlElement = FindReport(doc, Nothing)
                If el IsNot Nothing Then Apply(el)
            End Set
        End Property

        ''' <summary>Loads the report named reportName from doc; throws when doc holds none of that name.</summary>
        Public Sub Load(doc As XmlDocument, reportName As String)
            Dim el As XmlElement = If(doc Is Nothing, Nothing, FindReport(doc, If(reportName, "")))
            If el Is Nothing Then Throw New Exception("The document holds no report named '" & reportName & "'.")
            Apply(el)
        End Sub

        ''' <summary>Prints (or previews) the title fields and the bound rows as a table.</summary>
        Public ReadOnly Property Document As PrintDocument
            Get
                Return mDoc
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then mDoc.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        Private Shared Function FindReport(doc As XmlDocument, name As String) As XmlElement
            For Each el As XmlElement In doc.GetElementsByTagName("Report")
                If name Is Nothing OrElse String.Equals(el.GetAttribute("Name"), name, StringComparison.OrdinalIgnoreCase) Then Return el
            Next
            Return Nothing
        End Function

        Private Sub Apply(el As XmlElement)
            mDef = el
            mName = el.GetAttribute("Name")
            mDoc.DocumentName = mName
            Fields.Clear()
            For Each f As XmlElement In el.GetElementsByTagName("Field")
                Fields.Add(New Field(f.GetAttribute("Name")) With {.Text = f.GetAttribute("Text"),
                    .FontSize = Num(f.GetAttribute("FontSize"), 11), .Bold = f.GetAttribute("Bold").ToLower() = "true"})
            Next
        End Sub

        Private Shared Function Num(s As String, dflt As Single) As Single
            Dim v As Single
            Return If(Single.TryParse(s, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, v) AndAlso v > 0, v, dflt)
        End Function

        Private Function Attr(name As String) As String
            Return If(mDef Is Nothing, "", mDef.GetAttribute(name))
        End Function

        Private Class Col
            Public Index As Integer, Caption, Format As String, Width As Single, Align As StringAlignment
        End Class

        ' Collects the columns and rows to print and resets the page counter (a preview and a print each run once).
        Private Sub mDoc_BeginPrint(sender As Object, e As PrintEventArgs) Handles mDoc.BeginPrint
            Dim rs As Object = DataSource.Recordset
            Dim dv As DataView = If(TypeOf rs Is DataTable, CType(rs, DataTable).DefaultView, TryCast(rs, DataView))
            mCols.Clear() : mRows.Clear() : mRow = 0 : mPage = 0
            If dv IsNot Nothing Then
                Dim t As DataTable = dv.Table
                Dim defs As XmlNodeList = If(mDef Is Nothing, Nothing, mDef.GetElementsByTagName("Column"))
                If defs Is Nothing OrElse defs.Count = 0 Then
                    For Each dc As DataColumn In t.Columns
                        AddCol(dc.Ordinal, dc.Caption, 0, "", "", dc.DataType)
                    Next
                Else
                    For Each c As XmlElement In defs
                        Dim f As String = c.GetAttribute("Field"), i As Integer = t.Columns.IndexOf(f)
                        AddCol(i, If(c.HasAttribute("Caption"), c.GetAttribute("Caption"), f), Num(c.GetAttribute("Width"), 0),
                               c.GetAttribute("Align"), c.GetAttribute("Format"), If(i < 0, GetType(String), t.Columns(i).DataType))
                    Next
                End If
                For Each r As DataRowView In dv
                    mRows.Add(r)
                Next
            End If
            Dim fn As String = If(Attr("FontName") = "", "Arial", Attr("FontName"))
            mFont = New Font(fn, Num(Attr("FontSize"), 9), FontStyle.Regular, If(Printing(), GraphicsUnit.World, GraphicsUnit.Point))
            mBold = New Font(mFont, FontStyle.Bold)
            mDoc.DefaultPageSettings.Landscape = Attr("Landscape").ToLower() = "true" ' Mono's printer takes the page's orientation from here
        End Sub

        Private Sub AddCol(index As Integer, caption As String, width As Single, align As String, format As String, type As Type)
            Dim c As New Col With {.Index = index, .Caption = caption, .Width = width, .Format = format}
            Dim code As Integer = Type.GetTypeCode(type)
            Select Case align.ToLower()
                Case "center" : c.Align = StringAlignment.Center
                Case "right" : c.Align = StringAlignment.Far
                Case "left" : c.Align = StringAlignment.Near
                Case Else : If code >= TypeCode.SByte AndAlso code <= TypeCode.Decimal Then c.Align = StringAlignment.Far
            End Select
            mCols.Add(c)
        End Sub

        Private Sub mDoc_EndPrint(sender As Object, e As PrintEventArgs) Handles mDoc.EndPrint
            mFont?.Dispose() : mBold?.Dispose()
        End Sub

        ' Mono's preview draws each page on a bitmap of the paper's size, whatever the orientation, so a
        ' landscape preview gets the paper turned instead.
        Private Sub mDoc_QueryPageSettings(sender As Object, e As QueryPageSettingsEventArgs) Handles mDoc.QueryPageSettings
            e.PageSettings.Landscape = Attr("Landscape").ToLower() = "true"
            If e.PageSettings.Landscape AndAlso Not Printing() Then
                Dim p As PaperSize = e.PageSettings.PaperSize
                e.PageSettings.Landscape = False
                e.PageSettings.PaperSize = New PaperSize(p.PaperName, p.Height, p.Width)
            End If
        End Sub

        Private Function CellText(r As DataRowView, c As Col) As String
            If c.Index < 0 Then Return ""
            Dim v As Object = r(c.Index)
            If v Is Nothing OrElse IsDBNull(v) Then Return ""
            If c.Format <> "" Then Return String.Format("{0:" & c.Format & "}", v)
            If TypeOf v Is Date AndAlso CDate(v).TimeOfDay = TimeSpan.Zero Then Return CDate(v).ToString("dd/MM/yyyy")
            Return v.ToString()
        End Function

        ' Page 1 starts with the title fields; every page has the header row, then as many rows as fit.
        Private Sub mDoc_PrintPage(sender As Object, e As PrintPageEventArgs) Handles mDoc.PrintPage
            ' A printer's Graphics under Mono places, measures and draws text in points whatever the page unit, takes
            ' a font's size in points as pixels, and draws no text laid out in a rectangle. So a print is laid out in
            ' points with fonts in world units (points too), a preview's bitmap in hundredths of an inch.
            Dim g As Graphics = e.Graphics, k As Single = 1
            If Printing() Then g.PageUnit = GraphicsUnit.Point : k = 0.72F
            Dim m As Rectangle = e.MarginBounds, b As New RectangleF(m.X * k, m.Y * k, m.Width * k, m.Height * k), y As Single = b.Top
            mPage += 1
            If mPage = 1 Then
                For Each f As Field In Fields
                    If Not String.IsNullOrEmpty(f.Text) Then
                        Using fnt As New Font(mFont.FontFamily, f.FontSize, If(f.Bold, FontStyle.Bold, FontStyle.Regular), mFont.Unit)
                            y += DrawText(g, f.Text, fnt, b.Left, y, b.Width, 0, StringAlignment.Center)
                        End Using
                    End If
                Next
                y += LineHeight(g, mFont)
            End If
            If mCols.Count > 0 Then
                ' Widths: fixed ones as given, the others share the rest, then all scaled to the page width.
                Dim fixedW As Single = 0, n As Integer = 0
                For Each c As Col In mCols
                    If c.Width > 0 Then fixedW += c.Width Else n += 1
                Next
                Dim w(mCols.Count - 1) As Single, total As Single = 0
                For i As Integer = 0 To mCols.Count - 1
                    w(i) = k * If(mCols(i).Width > 0, mCols(i).Width, Math.Max((m.Width - fixedW) / Math.Max(n, 1), 50))
                    total += w(i)
                Next
                For i As Integer = 0 To w.Length - 1
                    If total > b.Width Then w(i) *= b.Width / total
                Next
                Dim heads As New List(Of String)
                For Each c As Col In mCols
                    heads.Add(c.Caption)
                Next
                y += DrawRow(g, heads, w, b.Left, y, mBold, True)
                Dim onPage As Integer = 0
                Do While mRow < mRows.Count
                    Dim texts As New List(Of String)
                    For Each c As Col In mCols
                        texts.Add(CellText(mRows(mRow), c))
                    Next
                    If onPage > 0 AndAlso y + RowHeight(g, texts, w, mFont) > b.Bottom Then Exit Do
                    y += DrawRow(g, texts, w, b.Left, y, mFont, False)
                    mRow += 1 : onPage += 1
                Loop
            End If
            DrawText(g, mPage.ToString(), mFont, b.Left, b.Bottom + 4, b.Width, 0, StringAlignment.Center)
            e.HasMorePages = mRow < mRows.Count
        End Sub

        Private Function RowHeight(g As Graphics, texts As List(Of String), w() As Single, fnt As Font) As Single
            Dim n As Integer = 1
            For i As Integer = 0 To texts.Count - 1
                n = Math.Max(n, Wrap(g, texts(i), fnt, w(i) - 4).Count)
            Next
            Return n * LineHeight(g, fnt) + 4
        End Function

        Private Function Printing() As Boolean
            Return mDoc.PrintController Is Nothing OrElse Not mDoc.PrintController.IsPreview
        End Function

        ' Measured, as Mono gives a font's height in a size it does not print.
        Private Shared Function LineHeight(g As Graphics, fnt As Font) As Single
            Return g.MeasureString("Ág", fnt).Height
        End Function

        ' The text broken into lines that fit the width: at spaces where it can, else between letters.
        Private Shared Function Wrap(g As Graphics, text As String, fnt As Font, width As Single) As List(Of String)
            Dim lines As New List(Of String)
            For Each para As String In text.Replace(vbCr, "").Split(CChar(vbLf))
                Dim line As String = ""
                For Each word As String In para.Split(" "c)
                    Dim tryLine As String = If(line = "", word, line & " " & word)
                    If line <> "" AndAlso g.MeasureString(tryLine, fnt).Width > width Then
                        lines.Add(line) : tryLine = word
                    End If
                    Do While tryLine.Length > 1 AndAlso g.MeasureString(tryLine, fnt).Width > width
                        Dim k As Integer = tryLine.Length - 1
                        Do While k > 1 AndAlso g.MeasureString(tryLine.Substring(0, k), fnt).Width > width
                            k -= 1
                        Loop
                        lines.Add(tryLine.Substring(0, k)) : tryLine = tryLine.Substring(k)
                    Loop
                    line = tryLine
                Next
                lines.Add(line)
            Next
            Return lines
        End Function

        ' Draws the text wrapped to the width, line by line at points, centred vertically in height when that is
        ' given; returns the height used.
        Private Shared Function DrawText(g As Graphics, text As String, fnt As Font, x As Single, y As Single, width As Single, height As Single, align As StringAlignment) As Single
            Dim lines As List(Of String) = Wrap(g, text, fnt, width), lh As Single = LineHeight(g, fnt)
            If height > 0 Then y += (height - lines.Count * lh) / 2
            For Each line As String In lines
                Dim lw As Single = g.MeasureString(line, fnt).Width
                g.DrawString(line, fnt, Brushes.Black, If(align = StringAlignment.Near, x, If(align = StringAlignment.Center, x + (width - lw) / 2, x + width - lw)), y)
                y += lh
            Next
            Return lines.Count * lh
        End Function

        Private Function DrawRow(g As Graphics, texts As List(Of String), w() As Single, x As Single, y As Single, fnt As Font, header As Boolean) As Single
            Dim h As Single = RowHeight(g, texts, w, fnt)
            For i As Integer = 0 To texts.Count - 1
                If header Then g.FillRectangle(Brushes.Gainsboro, x, y, w(i), h)
                g.DrawRectangle(Pens.Black, x, y, w(i), h)
                DrawText(g, texts(i), fnt, x + 2, y + 2, w(i) - 4, h - 4, If(header, StringAlignment.Center, mCols(i).Align))
                x += w(i)
            Next
            Return h
        End Function
    End Class

    ''' <summary>Holds the data to print: a DataView (a DataTable prints through its DefaultView).</summary>
    Public Class DataSource
        Public Property Recordset As Object
    End Class

    ''' <summary>A title line of the report.</summary>
    Public Class Field
        Public Sub New(name As String)
            Me.Name = name
        End Sub
        Public ReadOnly Property Name As String
        Public Property Text As String = ""
        Public Property FontSize As Single = 11
        Public Property Bold As Boolean
    End Class

    ''' <summary>The title fields in print order. A name not in the definition is added at the end, so any
    ''' title text a caller sets is printed.</summary>
    Public Class Fields
        Inherits ObjectModel.Collection(Of Field)
        Default Public Overloads ReadOnly Property Item(name As String) As Field
            Get
                For Each f As Field In Me
                    If String.Equals(f.Name, name, StringComparison.OrdinalIgnoreCase) Then Return f
                Next
                Dim nf As New Field(name)
                Add(nf)
                Return nf
            End Get
        End Property
    End Class
End Namespace
