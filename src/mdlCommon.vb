Imports System.Globalization
Imports System.IO
Imports System.Net.Sockets
Imports System.Threading
Imports Microsoft.Win32
Imports GarviLin.Entity.Entity
Imports GarviLin.UniLibrary

Public Module mdlCommon
    ' Gradient colours every form paints its background with.
    Public gBgColor1 As Color = Color.White
    Public gBgColor2 As Color = Color.LightSteelBlue
    ' UI language chosen at sign-in: "vi-VN" or "ja-JP" (gLang_tran True).
    Public gLanguage As String = "vi-VN"
    Public gLang_tran As Boolean = False
    ' The signed-in user.
    Public gobjUser As Users

    Public Sub Main()
        Application.EnableVisualStyles()
        Dim frm As New frmLogin
        frm.ShowDialog()
        If frm.Tag = 1 Then
            ApplyShortDate()
            Application.Run(My.Forms.frmMain)
        End If
    End Sub

    ''' <summary>Applies the short date that frmLogin writes to the registry (and 24-hour time) to
    ''' the program's culture, as Windows does for its own programs.</summary>
    Public Sub ApplyShortDate()
        Dim ci As CultureInfo = CType(CultureInfo.CurrentCulture.Clone, CultureInfo)
        ci.DateTimeFormat.ShortDatePattern = Registry.GetValue("HKEY_CURRENT_USER\Control Panel\International", "sShortDate", "dd/MM/yyyy")
        ci.DateTimeFormat.ShortTimePattern = "HH:mm"
        ci.DateTimeFormat.LongTimePattern = "HH:mm:ss"
        Thread.CurrentThread.CurrentCulture = ci
        CultureInfo.DefaultThreadCurrentCulture = ci
    End Sub

    ''' <summary>UnisoftSetup.ini beside the program, found as frmLogin finds it.</summary>
    Public Function SetupIni() As IniFile
        Return New IniFile(Path.GetDirectoryName(Application.ExecutablePath).ToLower & "\" & "UnisoftSetup.ini")
    End Function

    ''' <summary>True when the server named in the settings answers on its port.</summary>
    Public Function UCheckUniSoftServer() As Boolean
        Dim H As IniFile = SetupIni()
        Try
            Using client As New TcpClient
                Return client.ConnectAsync(H.ReadValue("UNISOFT_SERVER", "Server"), CInt(H.ReadValue("UNISOFT_SERVER", "Port"))).Wait(3000)
            End Using
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>Enter moves the focus on to the next control.</summary>
    Public Sub HandleNextTAB(ByVal frm As Form)
        frm.SelectNextControl(frm.ActiveControl, True, True, True, True)
    End Sub
    ''' <summary>The look every list grid shares; columns come from the designer, not the data.</summary>
    Public Sub SetUpDataGridView(ByVal dgv As DataGridView)
        dgv.AutoGenerateColumns = False
        dgv.AllowUserToAddRows = False
        dgv.AllowUserToDeleteRows = False
        dgv.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgv.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue
        dgv.ColumnHeadersDefaultCellStyle.Font = New Font(dgv.Font, FontStyle.Bold)
    End Sub
    ''' <summary>Binds the combo to a DataTable or DataView; value and text are the first two
    ''' columns unless named. Nothing is chosen (a filter reads that as "all"; set twice as in
    ''' HandleCombo_Delkey).</summary>
    Public Sub FillCombo(ByVal cmb As ComboBox, ByVal src As Object, Optional ByVal ValueMember As String = Nothing, Optional ByVal DisplayMember As String = Nothing)
        Dim dt As DataTable = If(TypeOf src Is DataView, src.Table, src)
        cmb.DataSource = Nothing
        cmb.ValueMember = If(ValueMember, dt.Columns(0).ColumnName)
        cmb.DisplayMember = If(DisplayMember, dt.Columns(1).ColumnName)
        cmb.DataSource = src
        cmb.SelectedIndex = -1 : cmb.SelectedIndex = -1
    End Sub
    ''' <summary>The grids' drop-down columns bound to a list (DataSource, ValueMember,
    ''' DisplayMember) show and take the item as on Windows. Under Mono such a cell shows its
    ''' value, its editor opens on the first item, and a choice never commits: the chosen text is
    ''' parsed as the value, DataError is raised and the cell stays in edit. Here the cell shows the
    ''' item's text, the editor opens on the cell's item, an item chosen in it is committed at once,
    ''' and that DataError writes the chosen item's value to the cell and leaves the edit (its row
    ''' then ends Modified).</summary>
    Public Sub SetUpComboBoxColumns(ByVal ParamArray grids() As DataGridView)
        For Each dgv As DataGridView In grids
            AddHandler dgv.CellFormatting, AddressOf ComboBoxCell_Formatting
            AddHandler dgv.CellBeginEdit, Sub() mComboBoxShown = Nothing
            AddHandler dgv.EditingControlShowing, AddressOf ComboBoxCell_EditingControlShowing
            AddHandler dgv.DataError, AddressOf ComboBoxCell_DataError
        Next
    End Sub
    ' The editing drop-down once it shows its cell's item, until an item is chosen in it.
    Private mComboBoxShown As ComboBox
    Private Sub ComboBoxCell_Formatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs)
        Dim col As DataGridViewComboBoxColumn = If(e.ColumnIndex < 0, Nothing, TryCast(CType(sender, DataGridView).Columns(e.ColumnIndex), DataGridViewComboBoxColumn))
        If col Is Nothing OrElse col.DataSource Is Nothing Then Exit Sub
        Dim text As Object = ExportToExcel.Shown(col, e.Value)
        If Not Object.Equals(text, e.Value) Then e.Value = text : e.FormattingApplied = True
    End Sub
    Private Sub ComboBoxCell_EditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs)
        Dim cb As ComboBox = TryCast(e.Control, ComboBox)
        If cb Is Nothing OrElse cb.DataSource Is Nothing Then Exit Sub
        Dim value As Object = CType(sender, DataGridView).CurrentCell.Value
        If value Is Nothing OrElse IsDBNull(value) Then
            cb.SelectedIndex = -1 : cb.SelectedIndex = -1
        ElseIf Not Object.Equals(cb.SelectedValue, value) Then
            cb.SelectedValue = value
        End If
        RemoveHandler cb.SelectedIndexChanged, AddressOf ComboBoxCell_Chosen
        AddHandler cb.SelectedIndexChanged, AddressOf ComboBoxCell_Chosen
        mComboBoxShown = cb
    End Sub
    Private Sub ComboBoxCell_Chosen(ByVal sender As Object, ByVal e As EventArgs)
        If sender IsNot mComboBoxShown Then Exit Sub
        mComboBoxShown = Nothing
        CType(sender, IDataGridViewEditingControl).EditingControlDataGridView.EndEdit()
    End Sub
    Private Sub ComboBoxCell_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs)
        Dim dgv As DataGridView = sender
        Dim cb As ComboBox = TryCast(dgv.EditingControl, ComboBox)
        If cb Is Nothing OrElse cb.DataSource Is Nothing Then Exit Sub
        If cb.SelectedIndex >= 0 Then dgv.CurrentCell.Value = cb.SelectedValue
        dgv.CancelEdit()
    End Sub
    ''' <summary>Enables the buttons (save, add, edit, delete; Nothing skips one) that the user's
    ''' rights allow: Sua, Them, Sua, Xoa of any of gobjUser.Quyen.</summary>
    Public Sub SetQuyenTruyCap(ByVal b1 As Object, ByVal b2 As Object, ByVal b3 As Object, ByVal b4 As Object)
        Dim q As List(Of Quyen) = gobjUser.Quyen
        If b1 IsNot Nothing Then b1.Enabled = q.Exists(Function(x) x.Sua <> 0)
        If b2 IsNot Nothing Then b2.Enabled = q.Exists(Function(x) x.Them <> 0)
        If b3 IsNot Nothing Then b3.Enabled = q.Exists(Function(x) x.Sua <> 0)
        If b4 IsNot Nothing Then b4.Enabled = q.Exists(Function(x) x.Xoa <> 0)
    End Sub
    ''' <summary>Delete empties the form's active combo (set twice: under Mono a bound combo
    ''' on a later row first falls back to row 0).</summary>
    Public Sub HandleCombo_Delkey(ByVal frm As Form)
        Dim cmb As ComboBox = TryCast(frm.ActiveControl, ComboBox)
        If cmb IsNot Nothing Then cmb.SelectedIndex = -1 : cmb.SelectedIndex = -1
    End Sub
    ''' <summary>The terms (học kỳ) 1 and 2: value and text are the number; term 1 is chosen.</summary>
    Public Sub Add_Hocky(ByVal cmb As ComboBox)
        Dim dt As New DataTable
        dt.Columns.Add("Hoc_ky", GetType(Integer))
        dt.Columns.Add("Ten_hoc_ky")
        dt.Rows.Add(1, "1")
        dt.Rows.Add(2, "2")
        FillCombo(cmb, dt)
        cmb.SelectedIndex = 0
    End Sub
    ''' <summary>The school years of the year plans: value ID_kh, text Nam_hoc.</summary>
    Public Sub Add_Namhoc(ByVal cmb As ComboBox)
        FillCombo(cmb, New GarviLin.BLL.Business.KeHoachLop_BLL().Load_KeHoachNam_List, "ID_kh", "Nam_hoc")
    End Sub
    ''' <summary>School years "Y-(Y+1)" from five years back to five ahead; the current
    ''' one (this calendar year's) is selected.</summary>
    Public Sub FillComboNamhoc(ByVal cmb As ComboBox)
        cmb.DataSource = Nothing
        cmb.Items.Clear()
        For y As Integer = Today.Year - 5 To Today.Year + 5
            cmb.Items.Add(y.ToString & "-" & (y + 1).ToString)
        Next
        cmb.SelectedItem = Today.Year.ToString & "-" & (Today.Year + 1).ToString
    End Sub
    ''' <summary>The terms "1", "2", none selected; read back as SelectedIndex + 1.</summary>
    Public Sub FillComboHocky(ByVal cmb As ComboBox)
        cmb.DataSource = Nothing
        cmb.Items.Clear()
        cmb.Items.AddRange(New Object() {"1", "2"})
    End Sub
    ''' <summary>The named cell styles the timetable grids use: Fixed_Style, Normal_Style (empty
    ''' slot), LyThuyet_Style / ThucHanh_Style (theory / practice session), Chon_Style (cut cell).</summary>
    Public Sub Flexgrid_setup(ByVal fg As C1.Win.C1FlexGrid.C1FlexGrid)
        Dim f As New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
        Dim backs() As Color = {Color.FromName("Control"), Color.Azure, Color.CornflowerBlue, Color.Peru, Color.Tomato}
        Dim names() As String = {"Fixed_Style", "Normal_Style", "LyThuyet_Style", "ThucHanh_Style", "Chon_Style"}
        For i As Integer = 0 To names.Length - 1
            Dim cs As C1.Win.C1FlexGrid.CellStyle = fg.Styles.Add(names(i))
            cs.BackColor = backs(i)
            cs.ForeColor = If(i >= 2, Color.White, Color.Black)
            cs.Font = If(i = 0, New Font("Arial", 8, FontStyle.Bold), f)
            cs.WordWrap = True
            cs.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        Next
    End Sub
    ''' <summary>The customer code (system parameter Don_vi_su_dung).</summary>
    Public ReadOnly Property gDon_vi_su_dung() As String
        Get
            Return New GarviLin.BLL.Business.ThamSoHeThong_BLL().Doc_tham_so("Don_vi_su_dung")
        End Get
    End Property
    ''' <summary>Writes what the signed-in user did to the log (htNhatKy).</summary>
    Friend Sub SaveLog(ByVal Loai As LoaiSuKien, ByVal Noi_dung As String)
        GarviLin.DAL.DataAccess.ExecuteNonQuery("INSERT INTO htNhatKy (UserName, Loai_su_kien, Noi_dung) VALUES (@p0, @p1, @p2)", gobjUser.UserName, CInt(Loai), Noi_dung)
    End Sub
End Module
