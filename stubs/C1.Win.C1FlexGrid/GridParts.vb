' Stand-in for ComponentOne C1FlexGrid (C1.Win.C1FlexGrid): a small working grid written from the forms' calls. Rows, columns, styles, ranges and enums.
Namespace C1.Win.C1FlexGrid

    Public Enum AllowMergingEnum
        None
        Free
        RestrictRows
        FixedOnly
        Nodes
    End Enum
    Public Enum AllowResizingEnum
        None
        Columns
        Rows
    End Enum
    ''' <summary>
    ''' The real C1FlexGrid AllowSortingEnum also has sorting modes besides None, and its
    ''' AllowDraggingEnum below also has column and row modes; these stubs keep only None, so code
    ''' that names any other mode will not compile against them.
    ''' </summary>
    Public Enum AllowSortingEnum
        None
    End Enum
    Public Enum AllowDraggingEnum
        None
    End Enum
    Public Enum AllowFreezingEnum
        None
        Both
    End Enum
    ''' <summary>
    ''' The real SelectionModeEnum also has row, range, list-box and other modes; this stub keeps
    ''' only Default and Cell.
    ''' </summary>
    Public Enum SelectionModeEnum
        [Default]
        Cell
    End Enum
    Public Enum DropModeEnum
        None
        Manual
    End Enum
    ''' <summary>
    ''' The real TextAlignEnum has a member for every left, center and right pairing with top,
    ''' center and bottom, plus general alignments; this stub has only the three listed.
    ''' </summary>
    Public Enum TextAlignEnum
        LeftCenter
        CenterCenter
        CenterBottom
    End Enum
    Public Enum ImageAlignEnum
        RightBottom
    End Enum
    ''' <summary>Cell border drawn on the right and bottom edge of a cell (1 = Flat).</summary>
    Public Enum BorderStyleEnum
        None
        Flat
        Raised
        Dotted
    End Enum

    ''' <summary>A style; properties left unset fall through to the layer below (Normal/Fixed, column, row, cell).</summary>
    Public Class CellStyle
        Friend ReadOnly Values As New Dictionary(Of String, Object)
        Private ReadOnly _border As CellBorder

        Friend Sub New()
            _border = New CellBorder(Me)
        End Sub

        Friend Function GetV(key As String, dflt As Object) As Object
            Dim o As Object = Nothing
            Return If(Values.TryGetValue(key, o), o, dflt)
        End Function

        Public Property BackColor As Color
            Get
                Return GetV("BackColor", Color.Empty)
            End Get
            Set(value As Color)
                Values("BackColor") = value
            End Set
        End Property
        Public Property ForeColor As Color
            Get
                Return GetV("ForeColor", Color.Empty)
            End Get
            Set(value As Color)
                Values("ForeColor") = value
            End Set
        End Property
        Public Property Font As Font
            Get
                Return GetV("Font", Nothing)
            End Get
            Set(value As Font)
                Values("Font") = value
            End Set
        End Property
        Public Property TextAlign As TextAlignEnum
            Get
                Return GetV("TextAlign", TextAlignEnum.LeftCenter)
            End Get
            Set(value As TextAlignEnum)
                Values("TextAlign") = value
            End Set
        End Property
        ''' <summary>Kept only; the grid draws no images.</summary>
        Public Property ImageAlign As ImageAlignEnum
            Get
                Return GetV("ImageAlign", ImageAlignEnum.RightBottom)
            End Get
            Set(value As ImageAlignEnum)
                Values("ImageAlign") = value
            End Set
        End Property
        Public Property WordWrap As Boolean
            Get
                Return GetV("WordWrap", False)
            End Get
            Set(value As Boolean)
                Values("WordWrap") = value
            End Set
        End Property
        Public ReadOnly Property Border As CellBorder
            Get
                Return _border
            End Get
        End Property
    End Class

    Public Class CellBorder
        Private ReadOnly s As CellStyle
        Friend Sub New(owner As CellStyle)
            s = owner
        End Sub
        Public Property Color As Color
            Get
                Return s.GetV("BorderColor", Color.Empty)
            End Get
            Set(value As Color)
                s.Values("BorderColor") = value
            End Set
        End Property
        Public Property Style As BorderStyleEnum
            Get
                Return s.GetV("BorderStyle", BorderStyleEnum.Flat)
            End Get
            Set(value As BorderStyleEnum)
                s.Values("BorderStyle") = value
            End Set
        End Property
    End Class

    ''' <summary>Named styles, looked up case-insensitively. The designer string is not understood and is ignored.</summary>
    Public Class CellStyleCollection
        Private ReadOnly d As New Dictionary(Of String, CellStyle)(StringComparer.OrdinalIgnoreCase)

        Public Sub New()
            With Add("Normal")
                .BackColor = SystemColors.Window : .ForeColor = SystemColors.WindowText : .Font = Control.DefaultFont
                .TextAlign = TextAlignEnum.LeftCenter : .WordWrap = False
                .Border.Style = BorderStyleEnum.Flat : .Border.Color = Color.DarkGray
            End With
            With Add("Fixed")
                .BackColor = SystemColors.Control : .Border.Color = SystemColors.ControlDark
            End With
        End Sub
        Public Sub New(styleInfo As String)
            Me.New()
        End Sub

        Public ReadOnly Property Normal As CellStyle
            Get
                Return d("Normal")
            End Get
        End Property
        Public ReadOnly Property Fixed As CellStyle
            Get
                Return d("Fixed")
            End Get
        End Property
        ''' <summary>Returns the style of that name, creating it when it does not exist yet.</summary>
        Public Function Add(name As String) As CellStyle
            If Not d.ContainsKey(name) Then d(name) = New CellStyle()
            Return d(name)
        End Function
        ''' <summary>Nothing when no style has that name.</summary>
        Default Public ReadOnly Property Item(name As String) As CellStyle
            Get
                Dim s As CellStyle = Nothing
                d.TryGetValue(name, s)
                Return s
            End Get
        End Property
    End Class

    ''' <summary>What Row and Column share.</summary>
    Public MustInherit Class RowCol
        Friend Grid As C1FlexGrid
        Friend Style As CellStyle
        Private _merge As Boolean, _visible As Boolean = True

        Friend MustOverride Function Size() As Integer

        Public Property AllowMerging As Boolean
            Get
                Return _merge
            End Get
            Set(value As Boolean)
                _merge = value : Grid?.Invalidate()
            End Set
        End Property
        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value : Grid?.Invalidate()
            End Set
        End Property
        ''' <summary>Kept only; cells are not edited in place.</summary>
        Public Property AllowEditing As Boolean = True
        ''' <summary>This row's or column's own style (created on first use).</summary>
        Public ReadOnly Property StyleDisplay As CellStyle
            Get
                If Style Is Nothing Then Style = New CellStyle()
                Return Style
            End Get
        End Property
        Public Property TextAlign As TextAlignEnum
            Get
                Return StyleDisplay.TextAlign
            End Get
            Set(value As TextAlignEnum)
                StyleDisplay.TextAlign = value : Grid?.Invalidate()
            End Set
        End Property
    End Class

    Public Class Row
        Inherits RowCol
        Friend ReadOnly Cells As New Dictionary(Of Column, Object)
        Friend ReadOnly CellStyles As New Dictionary(Of Column, CellStyle)
        Private _h As Integer = -1

        ''' <summary>-1 (the default) means Rows.DefaultSize; 0 hides the row.</summary>
        Public Property Height As Integer
            Get
                Return If(_h < 0, Grid.Rows.DefaultSize, _h)
            End Get
            Set(value As Integer)
                _h = value : Grid?.Invalidate()
            End Set
        End Property
        Friend Overrides Function Size() As Integer
            Return If(Visible, Height, 0)
        End Function
    End Class

    Public Class Column
        Inherits RowCol
        Friend Field As DataColumn
        Private _w As Integer = -1, _caption As String = ""

        ''' <summary>-1 (the default) means Cols.DefaultSize; 0 hides the column.</summary>
        Public Property Width As Integer
            Get
                Return If(_w < 0, Grid.Cols.DefaultSize, _w)
            End Get
            Set(value As Integer)
                _w = value : Grid?.Invalidate()
            End Set
        End Property
        ''' <summary>Bound columns carry the field name.</summary>
        Public Property Name As String = ""
        ''' <summary>Shown in row 0 of a bound column; starts as the field name.</summary>
        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = value : Grid?.Invalidate()
            End Set
        End Property
        Friend Overrides Function Size() As Integer
            Return If(Visible, Width, 0)
        End Function
    End Class

    Public Class RowColCollection(Of T As {RowCol, New})
        Friend ReadOnly Items As New List(Of T)
        Friend FixedCount As Integer
        Friend ReadOnly Grid As C1FlexGrid
        Private _def As Integer

        Friend Sub New(grid As C1FlexGrid, count As Integer, fixedCount As Integer, defaultSize As Integer)
            Me.Grid = grid : _def = defaultSize : Me.Count = count : Me.FixedCount = fixedCount
        End Sub

        Friend Function Make() As T
            Dim x As New T()
            x.Grid = Grid
            Return x
        End Function

        Public Property Count As Integer
            Get
                Return Items.Count
            End Get
            Set(value As Integer)
                While Items.Count < value : Items.Add(Make()) : End While
                While Items.Count > value : Items.RemoveAt(Items.Count - 1) : End While
                If FixedCount > value Then FixedCount = value
                Grid.Invalidate()
            End Set
        End Property

        ''' <summary>Unbound: the first n are fixed. Bound: the n fixed ones are unbound and come before the data.</summary>
        Public Property Fixed As Integer
            Get
                Return FixedCount
            End Get
            Set(value As Integer)
                If Grid.Bound Then
                    While FixedCount < value : Items.Insert(FixedCount, Make()) : FixedCount += 1 : End While
                    While FixedCount > value : Items.RemoveAt(FixedCount - 1) : FixedCount -= 1 : End While
                Else
                    If Items.Count < value Then Count = value
                    FixedCount = value
                End If
                Grid.Invalidate()
            End Set
        End Property

        Public Property DefaultSize As Integer
            Get
                Return _def
            End Get
            Set(value As Integer)
                _def = value : Grid.Invalidate()
            End Set
        End Property

        Default Public ReadOnly Property Item(index As Integer) As T
            Get
                Return Items(index)
            End Get
        End Property
    End Class

    Public Class RowCollection
        Inherits RowColCollection(Of Row)
        Friend Sub New(grid As C1FlexGrid)
            MyBase.New(grid, 20, 1, 20)
        End Sub
    End Class

    Public Class ColumnCollection
        Inherits RowColCollection(Of Column)
        Friend Sub New(grid As C1FlexGrid)
            MyBase.New(grid, 10, 1, 80)
        End Sub

        Friend Function IndexOf(name As String) As Integer
            For i As Integer = 0 To Items.Count - 1
                If String.Equals(Items(i).Name, name, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Return -1
        End Function

        ''' <summary>Column by name, case-insensitively; throws when there is none.</summary>
        Default Public Overloads ReadOnly Property Item(name As String) As Column
            Get
                Dim i As Integer = IndexOf(name)
                If i < 0 Then Throw New ArgumentException("No column named '" & name & "'.")
                Return Items(i)
            End Get
        End Property
    End Class

    ''' <summary>A block of cells; the corners are stored in order (TopRow &lt;= BottomRow).</summary>
    Public Class CellRange
        Private ReadOnly g As C1FlexGrid
        Public ReadOnly Property TopRow As Integer
        Public ReadOnly Property BottomRow As Integer
        Public ReadOnly Property LeftCol As Integer
        Public ReadOnly Property RightCol As Integer

        Friend Sub New(grid As C1FlexGrid, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer)
            g = grid
            TopRow = Math.Min(r1, r2) : BottomRow = Math.Max(r1, r2)
            LeftCol = Math.Min(c1, c2) : RightCol = Math.Max(c1, c2)
        End Sub

        ''' <summary>Reads the top-left cell; writing sets every cell of the range.</summary>
        Public Property Data As Object
            Get
                Return g(TopRow, LeftCol)
            End Get
            Set(value As Object)
                For r As Integer = TopRow To BottomRow
                    For c As Integer = LeftCol To RightCol
                        g(r, c) = value
                    Next
                Next
            End Set
        End Property

        ''' <summary>A style given to every cell of the range (a copy of the top-left cell's own style, if it had one).</summary>
        Public ReadOnly Property StyleDisplay As CellStyle
            Get
                Dim s As New CellStyle()
                Dim old As CellStyle = g.GetCellStyle(TopRow, LeftCol)
                If old IsNot Nothing Then
                    For Each kv In old.Values : s.Values(kv.Key) = kv.Value : Next
                End If
                For r As Integer = TopRow To BottomRow
                    For c As Integer = LeftCol To RightCol
                        g.SetCellStyle(r, c, s)
                    Next
                Next
                Return s
            End Get
        End Property
    End Class

    ''' <summary>Cell under a point; -1 where there is no row or column.</summary>
    Public Class HitTestInfo
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Friend Sub New(r As Integer, c As Integer)
            Row = r : Column = c
        End Sub
    End Class

End Namespace

Namespace C1.Win.C1FlexGrid.Util.BaseControls
    ''' <summary>Border round the whole control.</summary>
    Public Enum BorderStyleEnum
        FixedSingle
        None
    End Enum
End Namespace
