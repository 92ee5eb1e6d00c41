' Lets the user pick a school year and a date range, then creates or rebuilds that year's plan and
' its numbered weekly periods through the KeHoachLop_BLL object handed to ShowDialog. Load, the
' combo and the start-date picker keep the end date 364 days after the start date. The Create
' button validates the fields, calls TaoKeHoachNam and closes the form. Callers read OK, Nam_hoc
' and ID_kh after the modal dialog returns.
Imports GarviLin.BLL.Business

Public Class frmLapKeHoachNamCreate

#Region "Varables"
    Private mkhLop As KeHoachLop_BLL
    ''' <summary>
    ''' Stays False until Load has filled the combo, so SelectedIndexChanged events raised while the
    ''' combo fills do not reset the dates.
    ''' </summary>
    Private Loader As Boolean = False
    Private mID_kh As Integer = 0
    Private mNam_hoc As String = ""
    Private mOK As Boolean = False
#End Region

#Region "Form"
    ''' <summary>
    ''' Use this overload rather than the base ShowDialog, because every create path calls methods
    ''' on mkhLop.
    ''' </summary>
    Public Overloads Sub ShowDialog(ByVal khLop As KeHoachLop_BLL)
        mkhLop = khLop
        MyBase.ShowDialog()
    End Sub
#End Region

#Region "Events"
    Private Sub frmLapKeHoachNamCreate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillComboNamhoc(cmbNam_hoc)
        Dim vYears() As String = Split(cmbNam_hoc.Text.ToString, "-")
        If Not (vYears.Length < 1) Then
            ' CDate parses this string under the current culture, and setting the start date also
            ' fires dtmFromDate_ValueChanged.
            dtmFromDate.Value = CDate("9/8/" & vYears(0))
            dtmToDate.Value = dtmFromDate.Value.AddDays(364)
        End If
        Loader = True
    End Sub

    Private Sub frmLapKeHoachNamCreate_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim gBr As Drawing.Brush
        ' An angle of 90 degrees makes the gradient run top to bottom, from gBgColor1 to
        ' gBgColor2.
        gBr = New Drawing2D.LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height), gBgColor1, gBgColor2, 90.0F)
        e.Graphics.FillRectangle(gBr, 0, 0, Me.Width, Me.Height)
        gBr.Dispose()
    End Sub

    Private Sub cmdCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCreate.Click
        If Not ValidDate() Then
            Thongbao("Bạn hãy kiểm tra các lỗi nhập liệu !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
            Exit Sub
        End If
        ' OK is set once TaoKeHoachNam returns, whether it rebuilt the plan or the user chose to
        ' keep the existing one.
        TaoKeHoachNam(cmbNam_hoc.Text, dtmFromDate.Value, dtmToDate.Value)
        Me.Nam_hoc = cmbNam_hoc.Text
        Me.OK = True
        Me.Close()
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Nam_hoc = ""
        Me.OK = False
        Me.Close()
    End Sub

    Private Sub cmbNam_hoc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbNam_hoc.SelectedIndexChanged
        If Loader = False Then Exit Sub
        Dim vYears() As String = Split(cmbNam_hoc.Text.ToString, "-")
        If vYears.Length < 1 Then Exit Sub
        dtmFromDate.Value = CDate("9/8/" & vYears(0))
        dtmToDate.Value = dtmFromDate.Value.AddDays(364)
    End Sub

    Private Sub dtmFromDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtmFromDate.ValueChanged
        dtmToDate.Value = dtmFromDate.Value.AddDays(364)
    End Sub
#End Region

#Region "Functions"
    Private Sub TaoKeHoachNam(ByVal Nam_hoc As String, ByVal Tu_ngay As Date, ByVal Den_ngay As Date)
        Try
            ' The existence check uses the combo text, which cmdCreate_Click also passes in as
            ' Nam_hoc; an ID above zero means the plan already exists.
            ID_kh = mkhLop.CheckExist_tkbKeHoachNam(cmbNam_hoc.Text)
            If ID_kh > 0 Then
                ' Answering No leaves the existing plan and its weeks as they are.
                If Thongbao("Kế hoạch này đã được tạo, bạn có tạo lại không?", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter) = MsgBoxResult.Yes Then
                    mkhLop.Update_KeHoachNam(ID_kh, Nam_hoc, Tu_ngay, Den_ngay)
                Else
                    Exit Sub
                End If
            Else
                ID_kh = mkhLop.Insert_KeHoachNam(Nam_hoc, Tu_ngay, Den_ngay)
            End If
            mID_kh = ID_kh
            Dim vKHTiengs As DataView = mkhLop.Load_KeHoachTuan_List(ID_kh).DefaultView
            ' The copy is filtered on its own, so the current week's row ID can be read while
            ' vKHTiengs stays sorted for Find.
            Dim vDT As DataTable = vKHTiengs.Table.Copy
            Dim vTuan_thu As Integer = 1
            Dim vWeek As Integer = DatePart(DateInterval.WeekOfYear, Tu_ngay, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
            Dim dt As Date = Tu_ngay
            Dim d As Date = dt.AddDays(1)
            ' Each saved week runs from dt to the next Sunday d. If the start is a Wednesday, week
            ' 1 runs from that Wednesday to the following Sunday; dt then moves to Monday, so
            ' later weeks run Monday to Sunday. Days after the last Sunday before Den_ngay form no
            ' week.
            While d <= Den_ngay
                '-->Nếu cách tuần thì lưu tuần đó
                If (vWeek <> DatePart(DateInterval.WeekOfYear, d, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) And (d.DayOfWeek = DayOfWeek.Sunday) Then
                    vKHTiengs.Sort = "Tuan_thu"
                    vDT.DefaultView.RowFilter = "Tuan_thu=" & vTuan_thu & " And ID_kh=" & ID_kh
                    ' Find on the view sorted by Tuan_thu returns -1 when this week number has no
                    ' row yet, so a rebuilt plan updates its existing weeks in place.
                    Dim i As Long = vKHTiengs.Find(vTuan_thu)
                    If i < 0 Then
                        mkhLop.Insert_KeHoachTuan(ID_kh, vTuan_thu, dt, d)
                    Else
                        mkhLop.Update_KeHoachTuan(vDT.DefaultView(0)("ID_kh_tuan"), ID_kh, vTuan_thu, dt, d)
                    End If
                    ' Steps past the saved Sunday so the next week starts on Monday; the AddDays
                    ' below then moves d on to Tuesday.
                    d = d.AddDays(1)
                    dt = d
                    vWeek = DatePart(DateInterval.WeekOfYear, d, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                    vTuan_thu += 1
                End If
                d = d.AddDays(1)
            End While
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Checks every field instead of stopping at the first error, so each missing value gets its
    ''' own message and focus ends on the last failing control.
    ''' </summary>
    Public Function ValidDate() As Boolean
        Dim isValid As Boolean = True
        If cmbNam_hoc.SelectedIndex < 0 Then
            Thongbao("Bạn phải nhập năm học !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
            cmbNam_hoc.Focus()
            isValid = False
        End If
        If dtmFromDate.Checked = False Then
            Thongbao("Bạn phải nhập từ ngày !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
            dtmFromDate.Focus()
            isValid = False
        End If
        If dtmToDate.Checked = False Then
            Thongbao("Bạn phải nhập đến ngày !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
            dtmToDate.Focus()
            isValid = False
        End If
        Return isValid
    End Function
#End Region

#Region "Properties"
    Public Property ID_kh() As Integer
        Get
            Return mID_kh
        End Get
        Set(ByVal Value As Integer)
            mID_kh = Value
        End Set
    End Property

    Public Property Nam_hoc() As String
        Get
            Return mNam_hoc
        End Get
        Set(ByVal Value As String)
            mNam_hoc = Value
        End Set
    End Property

    ''' <summary>
    ''' Set True only by a successful create; cmdExit_Click clears it along with Nam_hoc.
    ''' </summary>
    Public Property OK() As Boolean
        Get
            Return mOK
        End Get
        Set(ByVal Value As Boolean)
            mOK = Value
        End Set
    End Property


#End Region
End Class
