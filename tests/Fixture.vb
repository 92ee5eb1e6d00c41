Imports System.Diagnostics
Imports System.IO
Imports GarviLin.DAL

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>A fresh database unischedule_test made from the shipped schema file, and the
''' program's UnisoftSetup.ini pointed at it.</summary>
Public Class DatabaseFixture
    Public Const Server As String = "Host=localhost;Port=5432;Username=unischedule;Password=unischedule;Pooling=false;Database="

    Public Sub New()
        DataAccess.ConnectionString = Server & "postgres"
        DataAccess.ExecuteNonQuery("DROP DATABASE IF EXISTS unischedule_test WITH (FORCE)")
        DataAccess.ExecuteNonQuery("CREATE DATABASE unischedule_test")
        DataAccess.ConnectionString = Server & "unischedule_test"
        Using r As New StreamReader(GetType(DataAccess).Assembly.GetManifestResourceStream("UniSchedule.sql"))
            DataAccess.ExecuteNonQuery(r.ReadToEnd)
        End Using
        WriteSettings("localhost", "5432", "unischedule_test")
        Assert.True(New Connect_data().ConnectDatabase())
    End Sub

    Public Shared Sub WriteSettings(ByVal host As String, ByVal port As String, ByVal database As String)
        Dim H As GarviLin.UniLibrary.IniFile = SetupIni()
        H.WriteValue("UNISOFT_SERVER", "Server", host)
        H.WriteValue("UNISOFT_SERVER", "Port", port)
        H.WriteValue("UNISOFT_SERVER", "Database", database)
        H.WriteValue("UNISOFT_SERVER", "UserID", "unischedule")
        H.WriteValue("UNISOFT_SERVER", "Password", "unischedule")
        H.WriteValue("UNISOFT_LANG", "Lang", "0")
    End Sub
End Class

<CollectionDefinition("db")>
Public Class DatabaseCollection
    Implements ICollectionFixture(Of DatabaseFixture)
End Class

''' <summary>Drives forms without waiting on a modal dialog: a timer on the test's own thread
''' answers the dialog once it shows.</summary>
Public Module UI
    Public Sub WithDialog(Of T As Form)(ByVal answer As Action(Of T), ByVal act As Action, Optional ByVal typeName As String = Nothing)
        Dim shown As Boolean = False
        Using tm As New Timer With {.Interval = 20}
            AddHandler tm.Tick, Sub()
                                    Dim f As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible AndAlso (typeName Is Nothing OrElse x.GetType.Name = typeName))
                                    If f Is Nothing OrElse shown Then Return
                                    shown = True
                                    tm.Stop()
                                    answer(f)
                                End Sub
            tm.Start()
            act()
        End Using
        Assert.True(shown, GetType(T).Name & " did not show")
    End Sub

    ''' <summary>The messages Thongbao shows while act runs, each answered with answer.</summary>
    Public Function Messages(ByVal act As Action, Optional ByVal answer As DialogResult = DialogResult.OK) As List(Of String)
        Dim seen As New List(Of String)
        Using tm As New Timer With {.Interval = 20}
            AddHandler tm.Tick, Sub()
                                    For Each f As frmThongbao In Application.OpenForms.OfType(Of frmThongbao)().Where(Function(x) x.Visible AndAlso x.DialogResult = DialogResult.None).ToList
                                        seen.Add(f.lblThongbao.Text)
                                        f.DialogResult = answer
                                    Next
                                End Sub
            tm.Start()
            act()
        End Using
        Return seen
    End Function

    ''' <summary>Signs in through a shown frmLogin; returns the messages it gave.</summary>
    Public Function SignIn(ByVal frm As frmLogin, ByVal user As String, ByVal pass As String) As List(Of String)
        frm.txtUserName.Text = user
        frm.txtPassWord.Text = pass
        Return Messages(Sub() frm.cmdDangNhap.PerformClick())
    End Function
    ''' <summary>Answers the save-file dialog shown while act runs with the path.</summary>
    Public Sub SaveAs(ByVal path As String, ByVal act As Action)
        WithDialog(Of Form)(Sub(f)
                                Dim all As List(Of Control) = f.Controls.Cast(Of Control).ToList
                                all.OfType(Of ComboBox).First(Function(c) c.DropDownStyle <> ComboBoxStyle.DropDownList).Text = path
                                all.OfType(Of Button).First(Function(b) b.Text = "Save").PerformClick()
                            End Sub, act, "DialogForm")
    End Sub
    ''' <summary>The text of the PDF that the PDF printer (cups-pdf, into ~/PDF) makes of what act prints.</summary>
    Public Function PrintedText(ByVal act As Action) As String
        Dim dir As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        Dim pdfs As Func(Of String()) = Function() If(Directory.Exists(dir), Directory.GetFiles(dir, "*.pdf"), New String() {})
        Dim before As String() = pdfs()
        act()
        For i As Integer = 1 To 150
            Dim pdf As String = pdfs().Except(before).FirstOrDefault
            If pdf IsNot Nothing Then
                Using p As Process = Process.Start(New ProcessStartInfo("pdftotext", "-layout """ & pdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True, .StandardOutputEncoding = Text.Encoding.UTF8})
                    Dim text As String = p.StandardOutput.ReadToEnd
                    p.WaitForExit()
                    If p.ExitCode = 0 Then Return text
                End Using
            End If
            Threading.Thread.Sleep(200)
        Next
        Return Nothing
    End Function
    ''' <summary>Chooses value in a drop-down cell as a click does: the cell made current, its
    ''' row's edit begun and the cell put in edit, the item chosen in the editing combo.</summary>
    Public Sub ChooseInCell(ByVal grid As DataGridView, ByVal row As Integer, ByVal column As String, ByVal value As Object)
        grid.CurrentCell = grid.Rows(row).Cells(column)
        CType(grid.Rows(row).DataBoundItem, DataRowView).BeginEdit()
        Assert.True(grid.BeginEdit(False))
        CType(grid.EditingControl, ComboBox).SelectedValue = value
    End Sub

    Public Function Id(ByVal sql As String, ByVal ParamArray values() As Object) As Integer
        Return CInt(DataAccess.ExecuteScalar(sql, values))
    End Function

    Public Sub Param(ByVal name As String, ByVal value As String)
        DataAccess.ExecuteNonQuery("UPDATE htThamSoHeThong SET Gia_tri = @p1 WHERE ID_tham_so = @p0", name, value)
    End Sub

    ''' <summary>The rows frmReportView is handed while act runs (it is closed at once).</summary>
    Public Function In_bao_cao(ByVal act As Action) As DataView
        Dim dv As DataView = Nothing
        WithDialog(Of frmReportView)(Sub(d)
                                         dv = d.mdtData
                                         d.Close()
                                     End Sub, act)
        Return dv
    End Function

    ''' <summary>Cell (row, col) of the first sheet of an exported workbook, as text.</summary>
    Public Function O_excel(ByVal file As String, ByVal row As Integer, ByVal col As Integer) As String
        Using fs As New IO.FileStream(file, IO.FileMode.Open)
            Return NPOI.SS.UserModel.WorkbookFactory.Create(fs).GetSheetAt(0).GetRow(row).GetCell(col).ToString
        End Using
    End Function
End Module
