Imports GarviLin.BLL.Business
''' <summary>
''' Cascading class picker hệ → khoa → khóa học → chuyên ngành → lớp over the classes the user may
''' see. Each combo lists only what fits the choices above it; an empty combo (index -1) means all.
''' Delete empties the focused combo.
''' </summary>
Public Class HeKhoaKhoaLop
    ''' <summary>Raised once for every change of the selection, also when the host sets a combo.</summary>
    Public Event HeKhoaKhoaChuyenNganhLop_Selected_()

    Private mdtLop As DataTable
    Private mBusy As Boolean

    ''' <summary>Each level: its combo, value column, display column.</summary>
    Private ReadOnly Property Levels() As Object()()
        Get
            Return {New Object() {cmbID_he, "ID_he", "Ten_he"}, New Object() {cmbID_khoa, "ID_khoa", "Ten_khoa"},
                New Object() {cmbKhoa_hoc, "Khoa_hoc", "Khoa_hoc"}, New Object() {cmbID_chuyen_nganh, "ID_chuyen_nganh", "Chuyen_nganh"},
                New Object() {cmbID_lop, "ID_lop", "Ten_lop"}}
        End Get
    End Property

    ''' <summary>The classes the picker works on (Lop_BLL.Danh_sach_lop_dang_hoc columns); setting
    ''' it refills the combos, all empty.</summary>
    Public Property dtLop() As DataTable
        Get
            Return mdtLop
        End Get
        Set(ByVal value As DataTable)
            mdtLop = value
            If value IsNot Nothing Then Fill_From(0)
        End Set
    End Property

    ''' <summary>Loads the classes still studying that gobjUser may see and fills the combos.</summary>
    Public Sub Load_HeKhoaKhoa()
        Try
            dtLop = New Lop_BLL(gobjUser.dsID_lop_sql).Danh_sach_lop_dang_hoc
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    ''' <summary>RowFilter of the choices made in the first n levels.</summary>
    Private Function Filter(ByVal n As Integer) As String
        Dim s As String = "1=1"
        For i As Integer = 0 To n - 1
            Dim v As Integer = Value(Levels(i)(0))
            If v > 0 Then s &= " AND " & Levels(i)(1) & "=" & v
        Next
        Return s
    End Function

    ''' <summary>Refills the combos from level n down, each empty; no events meanwhile.</summary>
    Private Sub Fill_From(ByVal n As Integer)
        If mdtLop Is Nothing Then Exit Sub
        mBusy = True
        Try
            For i As Integer = n To 4
                Dim cmb As ComboBox = Levels(i)(0), val As String = Levels(i)(1), txt As String = Levels(i)(2)
                Dim dv As New DataView(mdtLop, Filter(i), txt, DataViewRowState.CurrentRows)
                cmb.DataSource = Nothing
                cmb.DisplayMember = txt
                cmb.ValueMember = val
                cmb.DataSource = If(val = txt, dv.ToTable(True, val), dv.ToTable(True, val, txt))
                cmb.SelectedIndex = -1
            Next
        Finally
            mBusy = False
        End Try
    End Sub

    Private Sub cmb_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbID_he.SelectedIndexChanged,
            cmbID_khoa.SelectedIndexChanged, cmbKhoa_hoc.SelectedIndexChanged, cmbID_chuyen_nganh.SelectedIndexChanged, cmbID_lop.SelectedIndexChanged
        If mBusy Then Exit Sub
        Try
            For i As Integer = 0 To 4
                If Levels(i)(0) Is sender Then Fill_From(i + 1)
            Next
            RaiseEvent HeKhoaKhoaChuyenNganhLop_Selected_()
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub cmb_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles cmbID_he.KeyDown,
            cmbID_khoa.KeyDown, cmbKhoa_hoc.KeyDown, cmbID_chuyen_nganh.KeyDown, cmbID_lop.KeyDown
        ' Set twice: under Mono a bound combo on a later row first falls back to row 0.
        If e.KeyCode = Keys.Delete Then CType(sender, ComboBox).SelectedIndex = -1 : CType(sender, ComboBox).SelectedIndex = -1
    End Sub

    Private Function Value(ByVal cmb As ComboBox) As Integer
        If cmb.SelectedIndex < 0 OrElse cmb.SelectedValue Is Nothing OrElse IsDBNull(cmb.SelectedValue) Then Return 0
        Return CInt(cmb.SelectedValue)
    End Function

    ''' <summary>The chosen hệ, khoa, khóa học, chuyên ngành, lớp; 0 = all.</summary>
    Public ReadOnly Property ID_he() As Integer
        Get
            Return Value(cmbID_he)
        End Get
    End Property
    Public ReadOnly Property ID_khoa() As Integer
        Get
            Return Value(cmbID_khoa)
        End Get
    End Property
    Public ReadOnly Property Khoa_hoc() As Integer
        Get
            Return Value(cmbKhoa_hoc)
        End Get
    End Property
    Public ReadOnly Property ID_chuyen_nganh() As Integer
        Get
            Return Value(cmbID_chuyen_nganh)
        End Get
    End Property
    Public ReadOnly Property ID_lop() As Integer
        Get
            Return Value(cmbID_lop)
        End Get
    End Property

    ''' <summary>Distinct positive values of col in the rows chosen by the first n levels, as a
    ''' comma list; "0" when there are none.</summary>
    Private Function List(ByVal n As Integer, ByVal col As String) As String
        Dim ids As New List(Of String)
        For Each r As DataRow In mdtLop.Select(Filter(n))
            If Not IsDBNull(r(col)) AndAlso CInt(r(col)) > 0 AndAlso Not ids.Contains(r(col).ToString) Then ids.Add(r(col).ToString)
        Next
        Return If(ids.Count = 0, "0", String.Join(",", ids))
    End Function

    ''' <summary>The chosen classes for ID_lop IN (…): the chosen class alone, else every class of
    ''' the choices above; "0" when none; Nothing before Load_HeKhoaKhoa.</summary>
    Public ReadOnly Property ID_lop_list() As String
        Get
            If mdtLop Is Nothing Then Return Nothing
            Return List(5, "ID_lop")
        End Get
    End Property

    ''' <summary>The classes of the chosen hệ, khoa and khóa học over every chuyên ngành (the class
    ''' and chuyên ngành choices left out), for ID_lop IN (…); "0" when none.</summary>
    Public ReadOnly Property ID_lop_list_new() As String
        Get
            If mdtLop Is Nothing Then Return Nothing
            Return List(3, "ID_lop")
        End Get
    End Property

    ''' <summary>The training programmes of the chosen classes, led by "0": "0,3,5"; "0" for none.</summary>
    Public ReadOnly Property ID_dt_list() As String
        Get
            If mdtLop Is Nothing Then Return "0"
            Dim s As String = List(5, "ID_dt")
            Return If(s = "0", s, "0," & s)
        End Get
    End Property

    ''' <summary>The chosen class's Nien_khoa (e.g. "2023-2026"); "" with no class chosen.</summary>
    Public ReadOnly Property Nien_khoa() As String
        Get
            If ID_lop = 0 Then Return ""
            Return mdtLop.Select("ID_lop=" & ID_lop)(0)("Nien_khoa").ToString
        End Get
    End Property

    ''' <summary>The chosen class's name; "" with no class chosen.</summary>
    Public ReadOnly Property Tieu_de_lop() As String
        Get
            Return If(ID_lop = 0, "", cmbID_lop.Text)
        End Get
    End Property

    ''' <summary>The chosen hệ, khoa, khóa học and chuyên ngành in words, e.g.
    ''' "Hệ Cao đẳng - Khoa Công nghệ thông tin - Khóa 2023"; "" when all.</summary>
    Public ReadOnly Property Tieu_de() As String
        Get
            Dim parts As New List(Of String)
            Dim names() As String = {"Hệ ", "Khoa ", "Khóa ", "Chuyên ngành "}
            For i As Integer = 0 To 3
                If Value(Levels(i)(0)) > 0 Then parts.Add(names(i) & CType(Levels(i)(0), ComboBox).Text)
            Next
            Return String.Join(" - ", parts)
        End Get
    End Property
End Class
