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
            Public Index As Integer, Caption, Format As String, Width As Single
            Public Align As New StringFormat With {.LineAlignment = StringAlignment.Center, .Trimming = StringTrimming.Word}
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
            mFont = New Font(fn, Num(Attr("FontSize"), 9))
            mBold = New Font(mFont, FontStyle.Bold)
        End Sub

        Private Sub AddCol(index As Integer, caption As String, width As Single, align As String, format As String, type As Type)
            Dim c As New Col With {.Index = index, .Caption = caption, .Width = width, .Format = format}
            Dim code As Integer = Type.GetTypeCode(type)
            Select Case align.ToLower()
                Case "center" : c.Align.Alignment = StringAlignment.Center
                Case "right" : c.Align.Alignment = StringAlignment.Far
                Case "left" : c.Align.Alignment = StringAlignment.Near
                Case Else : If code >= TypeCode.SByte AndAlso code <= TypeCode.Decimal Then c.Align.Alignment = StringAlignment.Far
            End Select
            mCols.Add(c)
        End Sub

        Private Sub mDoc_EndPrint(sender As Object, e As PrintEventArgs) Handles mDoc.EndPrint
            mFont?.Dispose() : mBold?.Dispose()
        End Sub

        Private Sub mDoc_QueryPageSettings(sender As Object, e As QueryPageSettingsEventArgs) Handles mDoc.QueryPageSettings
            e.PageSettings.Landscape = Attr("Landscape").ToLower() = "true"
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
            Dim g As Graphics = e.Graphics, b As Rectangle = e.MarginBounds, y As Single = b.Top
            mPage += 1
            Using centre As New StringFormat With {.Alignment = StringAlignment.Center}
                If mPage = 1 Then
                    For Each f As Field In Fields
                        If Not String.IsNullOrEmpty(f.Text) Then
                            Using fnt As New Font(mFont.FontFamily, f.FontSize, If(f.Bold, FontStyle.Bold, FontStyle.Regular))
                                Dim h As Single = g.MeasureString(f.Text, fnt, b.Width, centre).Height
                                g.DrawString(f.Text, fnt, Brushes.Black, New RectangleF(b.Left, y, b.Width, h), centre)
                                y += h
                            End Using
                        End If
                    Next
                    y += mFont.Height
                End If
                If mCols.Count > 0 Then
                    ' Widths: fixed ones as given, the others share the rest, then all scaled to the page width.
                    Dim fixedW As Single = 0, n As Integer = 0
                    For Each c As Col In mCols
                        If c.Width > 0 Then fixedW += c.Width Else n += 1
                    Next
                    Dim w(mCols.Count - 1) As Single, total As Single = 0
                    For i As Integer = 0 To mCols.Count - 1
                        w(i) = If(mCols(i).Width > 0, mCols(i).Width, Math.Max((b.Width - fixedW) / Math.Max(n, 1), 50))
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
                g.DrawString(mPage.ToString(), mFont, Brushes.Black, New RectangleF(b.Left, b.Bottom + 4, b.Width, mFont.Height + 2), centre)
            End Using
            e.HasMorePages = mRow < mRows.Count
        End Sub

        Private Function RowHeight(g As Graphics, texts As List(Of String), w() As Single, fnt As Font) As Single
            Dim h As Single = fnt.Height
            For i As Integer = 0 To texts.Count - 1
                h = Math.Max(h, g.MeasureString(texts(i), fnt, CInt(Math.Max(w(i) - 4, 1)), mCols(i).Align).Height)
            Next
            Return h + 4
        End Function

        Private Function DrawRow(g As Graphics, texts As List(Of String), w() As Single, x As Single, y As Single, fnt As Font, header As Boolean) As Single
            Dim h As Single = RowHeight(g, texts, w, fnt)
            For i As Integer = 0 To texts.Count - 1
                If header Then g.FillRectangle(Brushes.Gainsboro, x, y, w(i), h)
                g.DrawRectangle(Pens.Black, x, y, w(i), h)
                Dim fmt As StringFormat = mCols(i).Align
                If header Then fmt = New StringFormat(fmt) With {.Alignment = StringAlignment.Center}
                g.DrawString(texts(i), fnt, Brushes.Black, New RectangleF(x + 2, y + 2, w(i) - 4, h - 4), fmt)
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
