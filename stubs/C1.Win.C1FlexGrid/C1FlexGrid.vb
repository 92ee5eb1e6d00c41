' Stand-in for ComponentOne C1FlexGrid (C1.Win.C1FlexGrid): a small working grid written from the forms' calls. The control itself.
Imports System.Drawing.Drawing2D

Namespace C1.Win.C1FlexGrid

    ''' <summary>
    ''' A grid of rows and columns, unbound or bound to a DataView (or a DataTable's DefaultView).
    ''' Bound: the first Rows.Fixed rows and Cols.Fixed columns are unbound, grid row Rows.Fixed + i
    ''' shows view row i, grid column Cols.Fixed + j shows table column j, and row 0 of a bound
    ''' column shows its Caption.
    ''' </summary>
    Public Class C1FlexGrid
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly vs As New VScrollBar(), hs As New HScrollBar()
        Private ReadOnly _rows As RowCollection, _cols As ColumnCollection
        Private _styles As New CellStyleCollection()
        Private _src As Object, dv As DataView
        Private _row As Integer = -1, _col As Integer = -1, _rowSel As Integer = -1, _colSel As Integer = -1
        Private _merge As AllowMergingEnum, _border As Util.BaseControls.BorderStyleEnum, _drop As DropModeEnum
        Private selecting As Boolean
        ' Layout in client coordinates, rebuilt by DoLayout.
        Private rTop(), rH(), cLeft(), cW() As Integer
        Private fixH, fixW, viewW, viewH As Integer

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or
                     ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            _rows = New RowCollection(Me)
            _cols = New ColumnCollection(Me)
            BackColor = SystemColors.Window
            vs.Visible = False : hs.Visible = False : vs.TabStop = False : hs.TabStop = False
            AddHandler vs.ValueChanged, Sub() Invalidate()
            AddHandler hs.ValueChanged, Sub() Invalidate()
            Controls.Add(vs) : Controls.Add(hs)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

#Region "Properties"
        Public ReadOnly Property Rows As RowCollection
            Get
                Return _rows
            End Get
        End Property
        Public ReadOnly Property Cols As ColumnCollection
            Get
                Return _cols
            End Get
        End Property
        Public Property Styles As CellStyleCollection
            Get
                Return _styles
            End Get
            Set(value As CellStyleCollection)
                _styles = If(value, New CellStyleCollection()) : Invalidate()
            End Set
        End Property
        Public Property AllowMerging As AllowMergingEnum
            Get
                Return _merge
            End Get
            Set(value As AllowMergingEnum)
                _merge = value : Invalidate()
            End Set
        End Property
        Public Property BorderStyle As Util.BaseControls.BorderStyleEnum
            Get
                Return _border
            End Get
            Set(value As Util.BaseControls.BorderStyleEnum)
                _border = value : Invalidate()
            End Set
        End Property
        ''' <summary>Manual lets the control take drops (DragOver/DragDrop events).</summary>
        Public Property DropMode As DropModeEnum
            Get
                Return _drop
            End Get
            Set(value As DropModeEnum)
                _drop = value : AllowDrop = (value = DropModeEnum.Manual)
            End Set
        End Property
        ''' <summary>Cell: the selection is always the cursor cell. Default: Shift or dragging extends it.</summary>
        Public Property SelectionMode As SelectionModeEnum
        ' Kept only: no in-place editing, sorting, column dragging, freezing or mouse resizing.
        Public Property AllowEditing As Boolean = True
        Public Property AllowResizing As AllowResizingEnum
        Public Property AllowSorting As AllowSortingEnum
        Public Property AllowDragging As AllowDraggingEnum
        Public Property AllowFreezing As AllowFreezingEnum
        ' Designer layout strings; not understood, kept only.
        Public Property ColumnInfo As String
        Public Property StyleInfo As String

        Friend ReadOnly Property Bound As Boolean
            Get
                Return dv IsNot Nothing
            End Get
        End Property

        ''' <summary>A DataView or a DataTable (its DefaultView is shown); Nothing unbinds. Returns what was set.</summary>
        Public Property DataSource As Object
            Get
                Return _src
            End Get
            Set(value As Object)
                If dv IsNot Nothing Then RemoveHandler dv.ListChanged, AddressOf ListChanged
                _src = value
                ' Only a DataTable or a DataView binds here. Any other source, such as a DataSet,
                ' a BindingSource or a list, leaves the grid unbound, and DataSource still returns
                ' that object. C1FlexGrid binds to those sources too.
                dv = If(TypeOf value Is DataTable, DirectCast(value, DataTable).DefaultView, TryCast(value, DataView))
                Dim nf As Integer = If(dv Is Nothing, _rows.FixedCount, Math.Max(1, _rows.FixedCount)), cf As Integer = _cols.FixedCount
                _rows.Items.Clear() : _cols.Items.Clear() : _rows.FixedCount = 0 : _cols.FixedCount = 0
                _rows.Count = nf : _rows.FixedCount = nf
                _cols.Count = cf : _cols.FixedCount = cf
                If dv IsNot Nothing Then
                    For Each dc As DataColumn In dv.Table.Columns
                        Dim c As Column = _cols.Make()
                        c.Field = dc : c.Name = dc.ColumnName : c.Caption = dc.ColumnName
                        _cols.Items.Add(c)
                    Next
                    _rows.Count = nf + dv.Count
                    AddHandler dv.ListChanged, AddressOf ListChanged
                End If
                _row = -1 : _col = -1 : _rowSel = -1 : _colSel = -1
                vs.Value = 0 : hs.Value = 0
                Invalidate()
            End Set
        End Property

        ' Filtering, sorting, adding or deleting view rows changes the number of grid rows; the
        ' unbound values and styles already on a grid row stay with that row position.
        Private Sub ListChanged(sender As Object, e As ListChangedEventArgs)
            If e.ListChangedType <> ListChangedType.ItemChanged Then
                _rows.Count = _rows.FixedCount + dv.Count
                If _row >= _rows.Count OrElse _rowSel >= _rows.Count Then SetSel(-1, -1, -1, -1)
            End If
            Invalidate()
        End Sub
#End Region

#Region "Cells"
        ''' <summary>Cell value: a bound data cell reads/writes the view row's field; row 0 of a bound column is its Caption.</summary>
        Default Public Property Item(row As Integer, col As Integer) As Object
            Get
                Dim c As Column = _cols(col), r As Row = _rows(row)
                If c.Field IsNot Nothing Then
                    If row = 0 AndAlso _rows.FixedCount > 0 Then Return c.Caption
                    If row >= _rows.FixedCount Then Return dv(row - _rows.FixedCount).Row(c.Field)
                End If
                Dim v As Object = Nothing
                r.Cells.TryGetValue(c, v)
                Return v
            End Get
            Set(value As Object)
                Dim c As Column = _cols(col), r As Row = _rows(row)
                If c.Field IsNot Nothing AndAlso row = 0 AndAlso _rows.FixedCount > 0 Then
                    c.Caption = If(value Is Nothing, "", value.ToString())
                ElseIf c.Field IsNot Nothing AndAlso row >= _rows.FixedCount Then
                    dv(row - _rows.FixedCount).Row(c.Field) = If(value, DBNull.Value)
                Else
                    r.Cells(c) = value
                End If
                Invalidate()
            End Set
        End Property

        ''' <summary>Same, with the column found by name (case-insensitive); throws when there is none.</summary>
        Default Public Property Item(row As Integer, colName As String) As Object
            Get
                Return Me(row, ColIndex(colName))
            End Get
            Set(value As Object)
                Me(row, ColIndex(colName)) = value
            End Set
        End Property

        Private Function ColIndex(name As String) As Integer
            Dim i As Integer = _cols.IndexOf(name)
            If i < 0 Then Throw New ArgumentException("No column named '" & name & "'.")
            Return i
        End Function

        Private Function CellText(r As Integer, c As Integer) As String
            Dim v As Object = Me(r, c)
            Return If(v Is Nothing OrElse v Is DBNull.Value, "", v.ToString())
        End Function

        Public Function GetCellRange(r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer) As CellRange
            Return New CellRange(Me, r1, c1, r2, c2)
        End Function

        ''' <summary>Gives one cell its own style; Nothing removes it.</summary>
        Public Sub SetCellStyle(row As Integer, col As Integer, style As CellStyle)
            Dim r As Row = _rows(row), c As Column = _cols(col)
            If style Is Nothing Then r.CellStyles.Remove(c) Else r.CellStyles(c) = style
            Invalidate()
        End Sub

        Friend Function GetCellStyle(row As Integer, col As Integer) As CellStyle
            Dim s As CellStyle = Nothing
            _rows(row).CellStyles.TryGetValue(_cols(col), s)
            Return s
        End Function

        ' Style layers of a cell, lowest first: Normal, Fixed (fixed cells), column, row, cell.
        Private Function Layers(r As Integer, c As Integer) As List(Of CellStyle)
            Dim l As New List(Of CellStyle) From {_styles.Normal}
            If r < _rows.FixedCount OrElse c < _cols.FixedCount Then l.Add(_styles.Fixed)
            l.Add(_cols(c).Style) : l.Add(_rows(r).Style) : l.Add(GetCellStyle(r, c))
            l.RemoveAll(Function(s) s Is Nothing)
            Return l
        End Function

        Private Shared Function Eff(l As List(Of CellStyle), key As String) As Object
            Dim v As Object = Nothing
            For i As Integer = l.Count - 1 To 0 Step -1
                If l(i).Values.TryGetValue(key, v) Then Return v
            Next
            Return Nothing
        End Function
#End Region

#Region "Selection and hit testing"
        Public Property Row As Integer
            Get
                Return _row
            End Get
            Set(value As Integer)
                SetSel(value, _col, value, _col)
            End Set
        End Property
        Public Property Col As Integer
            Get
                Return _col
            End Get
            Set(value As Integer)
                SetSel(_row, value, _row, value)
            End Set
        End Property
        Public Property RowSel As Integer
            Get
                Return _rowSel
            End Get
            Set(value As Integer)
                SetSel(_row, _col, value, _colSel)
            End Set
        End Property
        Public Property ColSel As Integer
            Get
                Return _colSel
            End Get
            Set(value As Integer)
                SetSel(_row, _col, _rowSel, value)
            End Set
        End Property
        ''' <summary>From the cursor (Row, Col) to (RowSel, ColSel), in order; all -1 when nothing is selected.</summary>
        Public ReadOnly Property Selection As CellRange
            Get
                Return New CellRange(Me, _row, _col, _rowSel, _colSel)
            End Get
        End Property

        Private Sub SetSel(r As Integer, c As Integer, rs As Integer, cs As Integer)
            If SelectionMode = SelectionModeEnum.Cell Then rs = r : cs = c
            _row = r : _col = c : _rowSel = rs : _colSel = cs
            Invalidate()
        End Sub

        ''' <summary>Row and column under a point in client coordinates.</summary>
        Public Function HitTest(x As Integer, y As Integer) As HitTestInfo
            DoLayout()
            If x < 0 OrElse y < 0 OrElse x >= viewW OrElse y >= viewH Then Return New HitTestInfo(-1, -1)
            Return New HitTestInfo(Find(rTop, rH, y, fixH, _rows.FixedCount), Find(cLeft, cW, x, fixW, _cols.FixedCount))
        End Function

        Private Shared Function Find(pos() As Integer, size() As Integer, p As Integer, fixSize As Integer, nFixed As Integer) As Integer
            For i As Integer = 0 To size.Length - 1
                If size(i) > 0 AndAlso p >= pos(i) AndAlso p < pos(i) + size(i) AndAlso (i < nFixed OrElse p >= fixSize) Then Return i
            Next
            Return -1
        End Function
#End Region

#Region "Layout and scrolling"
        Private Sub DoLayout()
            Dim nr As Integer = _rows.Count, nc As Integer = _cols.Count
            ReDim rTop(nr - 1), rH(nr - 1), cLeft(nc - 1), cW(nc - 1)
            Dim contH As Integer = 0, contW As Integer = 0
            fixH = 0 : fixW = 0
            For i As Integer = 0 To nr - 1
                rH(i) = Math.Max(0, _rows(i).Size())
                If i < _rows.FixedCount Then fixH += rH(i) Else contH += rH(i)
            Next
            For i As Integer = 0 To nc - 1
                cW(i) = Math.Max(0, _cols(i).Size())
                If i < _cols.FixedCount Then fixW += cW(i) Else contW += cW(i)
            Next
            Dim w As Integer = ClientSize.Width, h As Integer = ClientSize.Height
            Dim bw As Integer = SystemInformation.VerticalScrollBarWidth, bh As Integer = SystemInformation.HorizontalScrollBarHeight
            Dim needV As Boolean = False, needH As Boolean = False
            For k As Integer = 0 To 1
                needH = fixW + contW > w - If(needV, bw, 0)
                needV = fixH + contH > h - If(needH, bh, 0)
            Next
            viewW = w - If(needV, bw, 0) : viewH = h - If(needH, bh, 0)
            SetBar(vs, needV, contH, viewH - fixH, New Rectangle(viewW, 0, bw, viewH))
            SetBar(hs, needH, contW, viewW - fixW, New Rectangle(0, viewH, viewW, bh))
            Dim y As Integer = fixH - vs.Value, x As Integer = fixW - hs.Value, fy As Integer = 0, fx As Integer = 0
            For i As Integer = 0 To nr - 1
                If i < _rows.FixedCount Then rTop(i) = fy : fy += rH(i) Else rTop(i) = y : y += rH(i)
            Next
            For i As Integer = 0 To nc - 1
                If i < _cols.FixedCount Then cLeft(i) = fx : fx += cW(i) Else cLeft(i) = x : x += cW(i)
            Next
        End Sub

        Private Shared Sub SetBar(b As ScrollBar, show As Boolean, total As Integer, page As Integer, r As Rectangle)
            If show Then
                page = Math.Max(1, page)
                b.Bounds = r
                b.Maximum = Math.Max(0, total - 1) : b.LargeChange = page : b.SmallChange = 20
                If b.Value > Math.Max(0, total - page) Then b.Value = Math.Max(0, total - page)
            ElseIf b.Value <> 0 Then
                b.Value = 0
            End If
            If b.Visible <> show Then b.Visible = show
        End Sub

        Private Sub EnsureVisible(r As Integer, c As Integer)
            DoLayout()
            If vs.Visible AndAlso r >= _rows.FixedCount Then
                If rTop(r) < fixH Then vs.Value = Math.Max(0, vs.Value - (fixH - rTop(r)))
                If rTop(r) + rH(r) > viewH Then vs.Value = Math.Min(vs.Maximum - vs.LargeChange + 1, vs.Value + rTop(r) + rH(r) - viewH)
            End If
            If hs.Visible AndAlso c >= _cols.FixedCount Then
                If cLeft(c) < fixW Then hs.Value = Math.Max(0, hs.Value - (fixW - cLeft(c)))
                If cLeft(c) + cW(c) > viewW Then hs.Value = Math.Min(hs.Maximum - hs.LargeChange + 1, hs.Value + cLeft(c) + cW(c) - viewW)
            End If
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            If vs.Visible Then
                vs.Value = Math.Max(0, Math.Min(vs.Maximum - vs.LargeChange + 1, vs.Value - (e.Delta \ 120) * 3 * _rows.DefaultSize))
            End If
            MyBase.OnMouseWheel(e)
        End Sub
#End Region

#Region "Mouse and keys"
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            Focus()
            If e.Button = MouseButtons.Left Then
                Dim h As HitTestInfo = HitTest(e.X, e.Y)
                If h.Row >= _rows.FixedCount AndAlso h.Column >= _cols.FixedCount Then
                    If (ModifierKeys And Keys.Shift) <> 0 AndAlso _row >= 0 Then SetSel(_row, _col, h.Row, h.Column) Else SetSel(h.Row, h.Column, h.Row, h.Column)
                    selecting = True
                End If
            End If
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            If selecting AndAlso e.Button = MouseButtons.Left Then
                Dim h As HitTestInfo = HitTest(e.X, e.Y)
                If h.Row >= _rows.FixedCount AndAlso h.Column >= _cols.FixedCount AndAlso (h.Row <> _rowSel OrElse h.Column <> _colSel) Then SetSel(_row, _col, h.Row, h.Column)
            End If
            MyBase.OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            selecting = False
            MyBase.OnMouseUp(e)
        End Sub

        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.PageUp, Keys.PageDown
                    Return True
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        ''' <summary>Arrows and PageUp/PageDown move the cursor over the scrollable cells; with Shift they extend the selection.</summary>
        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled Then Return
            Dim dr As Integer = 0, dc As Integer = 0
            Select Case e.KeyCode
                Case Keys.Up : dr = -1
                Case Keys.Down : dr = 1
                Case Keys.Left : dc = -1
                Case Keys.Right : dc = 1
                ' PageUp and PageDown always move 10 rows here, whatever the window height, while
                ' C1FlexGrid moves by a visible page. Tab and Enter are not handled in this stub.
                Case Keys.PageUp : dr = -10
                Case Keys.PageDown : dr = 10
                Case Else : Return
            End Select
            If _rows.FixedCount >= _rows.Count OrElse _cols.FixedCount >= _cols.Count Then Return
            If _row < 0 Then
                SetSel(_rows.FixedCount, _cols.FixedCount, _rows.FixedCount, _cols.FixedCount)
            Else
                Dim ext As Boolean = e.Shift
                Dim nr As Integer = StepTo(_rows, If(ext, _rowSel, _row), dr), nc As Integer = StepTo(_cols, If(ext, _colSel, _col), dc)
                If ext Then SetSel(_row, _col, nr, nc) Else SetSel(nr, nc, nr, nc)
            End If
            EnsureVisible(_rowSel, _colSel)
            e.Handled = True
        End Sub

        ' Steps over hidden rows/columns and stays inside the scrollable ones.
        Private Shared Function StepTo(Of T As {RowCol, New})(cl As RowColCollection(Of T), i As Integer, d As Integer) As Integer
            Dim s As Integer = Math.Sign(d)
            For k As Integer = 1 To Math.Abs(d)
                Dim j As Integer = i + s
                While j >= cl.FixedCount AndAlso j < cl.Count AndAlso cl(j).Size() <= 0 : j += s : End While
                If j < cl.FixedCount OrElse j >= cl.Count Then Exit For
                i = j
            Next
            Return i
        End Function
#End Region

#Region "Merging and painting"
        ' The block of equal, non-empty cells that (r, c) belongs to, as {top, left, bottom, right}.
        ' A column with AllowMerging joins cells down it, else a row with AllowMerging joins them
        ' across it; blocks never cross from fixed into scrollable cells.
        Private Function Merged(r As Integer, c As Integer) As Integer()
            Dim m() As Integer = {r, c, r, c}
            Dim fr As Boolean = r < _rows.FixedCount, fc As Boolean = c < _cols.FixedCount
            Select Case _merge
                Case AllowMergingEnum.Free, AllowMergingEnum.RestrictRows
                Case AllowMergingEnum.FixedOnly
                    If Not (fr OrElse fc) Then Return m
                Case Else
                    Return m
            End Select
            Dim t As String = CellText(r, c)
            If t = "" Then Return m
            If _cols(c).AllowMerging Then
                While m(0) > 0 AndAlso (m(0) - 1 < _rows.FixedCount) = fr AndAlso CellText(m(0) - 1, c) = t AndAlso Restrict(m(0) - 1, c) : m(0) -= 1 : End While
                While m(2) < _rows.Count - 1 AndAlso (m(2) + 1 < _rows.FixedCount) = fr AndAlso CellText(m(2) + 1, c) = t AndAlso Restrict(m(2), c) : m(2) += 1 : End While
            End If
            If m(0) = m(2) AndAlso _rows(r).AllowMerging Then
                While m(1) > 0 AndAlso (m(1) - 1 < _cols.FixedCount) = fc AndAlso CellText(r, m(1) - 1) = t : m(1) -= 1 : End While
                While m(3) < _cols.Count - 1 AndAlso (m(3) + 1 < _cols.FixedCount) = fc AndAlso CellText(r, m(3) + 1) = t : m(3) += 1 : End While
            End If
            Return m
        End Function

        ' RestrictRows: rows r and r+1 join in column c only where every merging column to its left joins too.
        Private Function Restrict(r As Integer, c As Integer) As Boolean
            If _merge <> AllowMergingEnum.RestrictRows Then Return True
            For k As Integer = 0 To c - 1
                If _cols(k).AllowMerging AndAlso CellText(r, k) <> CellText(r + 1, k) Then Return False
            Next
            Return True
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            DoLayout()
            Dim g As Graphics = e.Graphics
            g.Clear(BackColor)
            Dim drawn As New HashSet(Of Long)
            For Each fr As Boolean In {False, True}
                For Each fc As Boolean In {False, True}
                    Dim clip As Rectangle = Rectangle.FromLTRB(If(fc, 0, fixW), If(fr, 0, fixH), If(fc, Math.Min(fixW, viewW), viewW), If(fr, Math.Min(fixH, viewH), viewH))
                    If clip.Width <= 0 OrElse clip.Height <= 0 Then Continue For
                    g.SetClip(clip)
                    For r As Integer = 0 To rTop.Length - 1
                        If (r < _rows.FixedCount) <> fr OrElse rH(r) = 0 OrElse rTop(r) + rH(r) <= clip.Top OrElse rTop(r) >= clip.Bottom Then Continue For
                        For c As Integer = 0 To cLeft.Length - 1
                            If (c < _cols.FixedCount) <> fc OrElse cW(c) = 0 OrElse cLeft(c) + cW(c) <= clip.Left OrElse cLeft(c) >= clip.Right Then Continue For
                            Dim m() As Integer = Merged(r, c)
                            If drawn.Add(CLng(m(0)) << 32 Or m(1)) Then DrawBlock(g, m)
                        Next
                    Next
                Next
            Next
            g.ResetClip()
            ' Any border style other than None gets the same one-pixel flat line here. C1FlexGrid
            ' draws its 3D border styles with a 3D edge.
            If _border <> Util.BaseControls.BorderStyleEnum.None Then ControlPaint.DrawBorder(g, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid)
            MyBase.OnPaint(e)
        End Sub

        Private Sub DrawBlock(g As Graphics, m() As Integer)
            Dim rc As Rectangle = Rectangle.FromLTRB(cLeft(m(1)), rTop(m(0)), cLeft(m(3)) + cW(m(3)), rTop(m(2)) + rH(m(2)))
            If rc.Width <= 0 OrElse rc.Height <= 0 Then Return
            Dim l As List(Of CellStyle) = Layers(m(0), m(1))
            Dim fixedCell As Boolean = m(0) < _rows.FixedCount OrElse m(1) < _cols.FixedCount
            Dim cur As Boolean = _row >= m(0) AndAlso _row <= m(2) AndAlso _col >= m(1) AndAlso _col <= m(3)
            Dim sel As Boolean = Not fixedCell AndAlso Not cur AndAlso _row >= 0 AndAlso
                Math.Min(_row, _rowSel) <= m(2) AndAlso Math.Max(_row, _rowSel) >= m(0) AndAlso
                Math.Min(_col, _colSel) <= m(3) AndAlso Math.Max(_col, _colSel) >= m(1)
            Dim back As Color = If(sel, SystemColors.Highlight, CType(Eff(l, "BackColor"), Color))
            Dim fore As Color = If(sel, SystemColors.HighlightText, CType(Eff(l, "ForeColor"), Color))
            Using b As New SolidBrush(back)
                g.FillRectangle(b, rc)
            End Using
            Dim v As Object = Me(m(0), m(1))
            If TypeOf v Is Boolean Then
                ControlPaint.DrawCheckBox(g, rc.X + (rc.Width - 13) \ 2, rc.Y + (rc.Height - 13) \ 2, 13, 13, If(CBool(v), ButtonState.Checked, ButtonState.Normal))
            ElseIf v IsNot Nothing AndAlso v IsNot DBNull.Value Then
                DrawText(g, v.ToString().TrimEnd(ChrW(13), ChrW(10)), rc, CType(Eff(l, "Font"), Font), fore, CType(Eff(l, "TextAlign"), TextAlignEnum), CBool(Eff(l, "WordWrap")))
            End If
            Dim bc As Color = CType(Eff(l, "BorderColor"), Color)
            Select Case CType(Eff(l, "BorderStyle"), BorderStyleEnum)
                Case BorderStyleEnum.Flat, BorderStyleEnum.Dotted
                    Using p As New Pen(bc)
                        If CType(Eff(l, "BorderStyle"), BorderStyleEnum) = BorderStyleEnum.Dotted Then p.DashStyle = DashStyle.Dot
                        g.DrawLine(p, rc.Right - 1, rc.Top, rc.Right - 1, rc.Bottom - 1)
                        g.DrawLine(p, rc.Left, rc.Bottom - 1, rc.Right - 1, rc.Bottom - 1)
                    End Using
                Case BorderStyleEnum.Raised
                    ControlPaint.DrawBorder3D(g, rc, Border3DStyle.RaisedInner)
            End Select
            If cur Then
                Using p As New Pen(SystemColors.Highlight, 2)
                    g.DrawRectangle(p, rc.X + 1, rc.Y + 1, rc.Width - 3, rc.Height - 3)
                End Using
            End If
        End Sub

        Private Shared Sub DrawText(g As Graphics, s As String, rc As Rectangle, f As Font, fore As Color, a As TextAlignEnum, wrap As Boolean)
            Dim n As String = a.ToString()
            Dim fl As TextFormatFlags = TextFormatFlags.NoPrefix Or If(wrap, TextFormatFlags.WordBreak, TextFormatFlags.SingleLine Or TextFormatFlags.EndEllipsis)
            If n.StartsWith("Center") Then fl = fl Or TextFormatFlags.HorizontalCenter
            If n.StartsWith("Right") Then fl = fl Or TextFormatFlags.Right
            Dim box As New Rectangle(rc.X + 2, rc.Y + 1, rc.Width - 4, rc.Height - 2)
            Dim th As Integer = Math.Min(box.Height, TextRenderer.MeasureText(g, s, f, New Size(box.Width, 10000), fl).Height)
            Dim dy As Integer = If(n.EndsWith("Center"), (box.Height - th) \ 2, If(n.EndsWith("Bottom"), box.Height - th, 0))
            box.Y += dy : box.Height -= dy
            TextRenderer.DrawText(g, s, f, box, fore, fl)
        End Sub
#End Region

    End Class

End Namespace
