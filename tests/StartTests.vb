Imports GarviLin.UniLibrary

''' <summary>
''' Classes in the "db" collection run one at a time, never in parallel with each other, because
''' they share one database and globals such as gobjUser, gLanguage and the stored server settings.
''' </summary>
<Collection("db")>
Public Class StartTests
    <Fact>
    Public Sub Start_SignsInAndOpensTheMainWindow()
        Dim main As frmMain = Nothing
        ' mdlCommon.Main is the trigger. The outer handler signs in on the login dialog that Main
        ' shows first. The inner handler keeps and then closes the main window that follows, so
        ' Main returns before the asserts run.
        WithDialog(Of frmLogin)(Sub(f) Assert.Empty(SignIn(f, "admin", "admin")),
            Sub() WithDialog(Of frmMain)(Sub(m)
                                             main = m
                                             m.Close()
                                         End Sub, AddressOf mdlCommon.Main))
        Assert.True(main.IsMdiContainer)
        Assert.Equal("admin", gobjUser.UserName)
        Assert.Equal("dd/MM/yyyy", Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern)
    End Sub

    <Fact>
    Public Sub SignIn_RefusesEachBadInputWithItsMessage()
        Using frm As New frmLogin
            frm.Show()
            ' A name of a single blank is refused as if it were empty, before the password is
            ' checked.
            Assert.Equal({"Bạn phải nhập tên đăng nhập !"}, SignIn(frm, " ", "admin"))
            Assert.Equal({"Bạn phải nhập mật khẩu !"}, SignIn(frm, "admin", ""))
            Assert.Equal({"Mật khẩu không đúng, nhập mật khẩu khác !"}, SignIn(frm, "admin", "sai"))
            ' The user found by the attempt before must not sign in under an unknown name.
            Assert.Equal({"Không tồn tại tên đăng nhập này, hãy nhập tên đăng nhập khác !"}, SignIn(frm, "khongco", "admin"))
            ' Tag holds the String "0" after the refused attempts and the Integer 1 after the
            ' accepted one, so each assert also checks the type it holds.
            Assert.Equal("0", frm.Tag)
            Assert.Empty(SignIn(frm, "admin", "admin"))
            Assert.Equal(1, frm.Tag)
        End Using
        Assert.True(gobjUser.UserID > 0)
        Assert.Equal(724, gobjUser.Quyen(0).ID_quyen)
    End Sub

    <Fact>
    Public Sub Language_ShownWithLangOneAndRestoredAtNextStart()
        Dim H As IniFile = SetupIni()
        Try
            ' With Lang set to 1 the language list is shown, and LangDefault 1 opens it on its
            ' second entry, which sets gLanguage to ja-JP.
            H.WriteValue("UNISOFT_LANG", "Lang", "1")
            H.WriteValue("UNISOFT_LANG", "LangDefault", "1")
            Using frm As New frmLogin
                frm.Show()
                Assert.True(frm.cmbLang.Visible)
                Assert.Equal(1, frm.cmbLang.SelectedIndex)
                Assert.Equal("ja-JP", gLanguage)
                ' Changing the selection writes LangDefault back to the ini file, and the next
                ' login window reads it from there.
                frm.cmbLang.SelectedIndex = 0
            End Using
            Assert.Equal("0", H.ReadValue("UNISOFT_LANG", "LangDefault"))
            Using frm As New frmLogin
                frm.Show()
                Assert.Equal("Tiếng Việt", frm.cmbLang.Text)
                Assert.False(gLang_tran)
            End Using
        Finally
            ' Lang goes back to 0 in Finally, so the language list stays hidden for later tests
            ' even when an assert here fails.
            H.WriteValue("UNISOFT_LANG", "Lang", "0")
        End Try
    End Sub

    <Fact>
    Public Sub ServerSettings_SavedAndUsedByTheNextSignIn()
        Try
            Using frm As New frmLogin
                frm.Show()
                ' Port 1 reaches no server and a missing database name fails to connect, and each
                ' failure gives its own message. Only the last settings let the admin sign in.
                Settings(frm, "1", "unischedule_test")
                Assert.Equal({"Phần mềm UniSoft Server chưa được cài  đặt hoặc máy chủ chưa được bật, hãy liên hệ với quản trị để được hỗ trợ"}, SignIn(frm, "admin", "admin"))
                Settings(frm, "5432", "khong_co")
                Assert.Equal({"Không kết nối được đến CSDL, bạn hãy thiết lập lại kết nối !"}, SignIn(frm, "admin", "admin"))
                Settings(frm, "5432", "unischedule_test")
                Assert.Empty(SignIn(frm, "admin", "admin"))
            End Using
        Finally
            ' The settings are rewritten in Finally, so later tests connect to the test database
            ' whatever happened here.
            DatabaseFixture.WriteSettings("localhost", "5432", "unischedule_test")
        End Try
    End Sub

    Private Sub Settings(ByVal login As frmLogin, ByVal port As String, ByVal database As String)
        ' The server dialog is opened from the login window's settings button. The handler checks
        ' that the server stays on localhost, then saves the new port and database name.
        WithDialog(Of frmServerChange)(Sub(f)
                                           Assert.Equal("localhost", f.txtServer.Text)
                                           f.txtPort.Text = port
                                           f.txtDatabase.Text = database
                                           f.cmdSave.PerformClick()
                                       End Sub, Sub() login.cmdThietLap.PerformClick())
    End Sub

    <Fact>
    Public Sub About_ShowsTheLicenseeInUpperCase()
        Using frm As New frmLogin
            frm.Show()
            Assert.Empty(SignIn(frm, "admin", "admin"))
        End Using
        Dim licensee As String = Nothing
        Using main As New frmMain
            main.Show()
            WithDialog(Of frmUniSoftInfo)(Sub(f)
                                              licensee = f.txtLicensed.Text
                                              f.Close()
                                          End Sub, Sub() main.mnuUniSoftInfo.PerformClick())
        End Using
        ' The licensee text is read from the about box that the main window's menu opens after an
        ' admin sign-in.
        Assert.Equal("TRƯỜNG ĐẠI HỌC", licensee)
    End Sub
End Class
