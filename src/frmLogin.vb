' Runs the login dialog, with its language choice kept in UnisoftSetup.ini beside the executable.
' On load it reads that file to show or hide the language picker, and writes a dd/MM/yyyy short
' date into the current user's regional settings. The login button checks the inputs, the UniSoft
' server and the database connection, then looks up the user by name and checks the password
' through Users_BLL. The matched user stays in the shared gobjUser. The language combo sets the
' thread's UI culture and the mdlCommon language globals, then saves the choice back to the same
' ini file.
Option Explicit On
Imports System.IO
Imports System.Globalization
Imports GarviLin.UniLibrary
Imports System.Threading
Imports Microsoft.Win32

Public Class frmLogin
    Private Sub frmLogin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The directory is lowercased before the file name is appended; cmbLang_Click builds the
        ' same path the same way.
        Dim iniFilePath As String = Path.GetDirectoryName(Application.ExecutablePath).ToLower & "\" & "UnisoftSetup.ini"
        Dim H As New IniFile(iniFilePath)

        If H.ReadValue("UNISOFT_LANG", "Lang") = "1" Then
            ' LangDefault is converted to an index, so it must be numeric. Setting SelectedIndex
            ' raises SelectedIndexChanged, so cmbLang_Click runs and applies the culture before
            ' the user types anything.
            cmbLang.SelectedIndex = H.ReadValue("UNISOFT_LANG", "LangDefault")
            lblLang.Visible = True
            cmbLang.Visible = True
        Else
            ' Index 0 still raises SelectedIndexChanged, so Vietnamese culture is applied even
            ' when the picker stays hidden.
            cmbLang.SelectedIndex = 0
            ' A fixed height of 160 cuts off the bottom of the form, where the hidden language row
            ' sits.
            Me.Height = 160
        End If
        txtUserName.Focus()

        ' Lưu cấu hình ShortDate dd/MM/yyyy
        Registry.SetValue("HKEY_CURRENT_USER\Control Panel\International", "sShortDate", "dd/MM/yyyy")
    End Sub

    Private Sub frmLogin_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim bgColor1 As Color = gBgColor1
        Dim bgColor2 As Color = gBgColor2
        ' An angle of 90 degrees runs the gradient vertically, from gBgColor1 at the top to
        ' gBgColor2 at the bottom.
        Using brush As Brush = New System.Drawing.Drawing2D.LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height), bgColor1, bgColor2, 90.0F)
            e.Graphics.FillRectangle(brush, 0, 0, System.Convert.ToInt32(Me.Width), System.Convert.ToInt32(Me.Height))
        End Using
    End Sub

    Private Sub frmLogin_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            HandleNextTAB(Me)
        End If
    End Sub

    Private Sub cmdDangNhap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDangNhap.Click
        Try
            ' Blank or all-space input is rejected here, but the untrimmed Text is what is sent on
            ' for lookup and password checking.
            If txtUserName.Text.Trim.Equals("") Then
                Thongbao("Bạn phải nhập tên đăng nhập !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                txtUserName.Focus()
                Return
            End If

            If txtPassWord.Text.Trim.Equals("") Then
                Thongbao("Bạn phải nhập mật khẩu !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                txtPassWord.Focus()
                Return
            End If

            ' Kiem tra phan mm UniSoft Server co dang bat tren may chu hay khong
            If UCheckUniSoftServer() Then

                Dim CurrUserName As String = txtUserName.Text
                Dim CurrPassWord As String = txtPassWord.Text

                'Phần kết nối CSDL và bảo vệ quyền truy cập vào CSDL bằng mật khẩu
                Dim objConnect_data As New Connect_data
                If objConnect_data.ConnectDatabase() Then
                    Dim adOnly As Boolean = False

                    Dim objUsers_BLL As New GarviLin.BLL.Business.Users_BLL

                    'Lien quan den phan bao mat (Kiem tra dung ten dang nhap)
                    objUsers_BLL = New GarviLin.BLL.Business.Users_BLL(1, CurrUserName)
                    ' With no match, a new Users entity is used instead of Nothing, so the access
                    ' check below can read its fields without failing.
                    gobjUser = If(objUsers_BLL.Count > 0, objUsers_BLL.get_Users(0), New GarviLin.Entity.Entity.Users)

                    'Neu co quyen truy cap vao chuong trinh
                    If gobjUser.UserID > 0 And gobjUser.Active <> 0 Then

                        'Kiem tra mat khau nguoi dung
                        If Not objUsers_BLL.CheckUser(adOnly, gobjUser, CurrPassWord) Then
                            Thongbao("Mật khẩu không đúng, nhập mật khẩu khác !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                        Else
                            ' Tag is set to 1 only on this path, which marks a successful login on
                            ' the closing form.
                            Me.Tag = 1
                            Me.Close()
                        End If

                    Else
                        Thongbao("Không tồn tại tên đăng nhập này, hãy nhập tên đăng nhập khác !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                    End If

                Else
                    Thongbao("Không kết nối được đến CSDL, bạn hãy thiết lập lại kết nối !", MsgBoxStyle.Critical, "Thông báo", ContentAlignment.MiddleCenter)
                End If

            Else
                Thongbao("Phần mềm UniSoft Server chưa được cài  đặt hoặc máy chủ chưa được bật, hãy liên hệ với quản trị để được hỗ trợ", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
            End If

        Catch ex As Exception
            ' Any exception from the server check, connection or lookup is shown as a plain
            ' message, and the form stays open.
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub cmdThietLap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdThietLap.Click
        Dim frm As New frmServerChange
        frm.ShowDialog()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click, Me.Closed
        Me.Close()
    End Sub

    Private Sub txtPassWord_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPassWord.KeyPress
        ' Pressing Enter in the password box runs the same login steps as clicking the button.
        If Asc(e.KeyChar) = Keys.Enter Then
            cmdDangNhap_Click(cmdDangNhap, e)
        End If
    End Sub
    Private Sub cmbLang_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLang.SelectedIndexChanged

        ' Index 1 selects Japanese and any other index selects Vietnamese; gLang_tran is True only
        ' for Japanese.
        If cmbLang.SelectedIndex = 1 Then
            Thread.CurrentThread.CurrentUICulture = New CultureInfo("ja-JP")
            mdlCommon.gLanguage = "ja-JP"
            mdlCommon.gLang_tran = True
        Else
            Thread.CurrentThread.CurrentUICulture = New CultureInfo("vi-VN")
            mdlCommon.gLanguage = "vi-VN"
            mdlCommon.gLang_tran = False
        End If

        Dim rm As New System.ComponentModel.ComponentResourceManager(GetType(frmLogin))
        Dim iniFilePath As String = Path.GetDirectoryName(Application.ExecutablePath).ToLower & "\" & "UnisoftSetup.ini"
        Dim H As New IniFile(iniFilePath)
        If H.ReadValue("UNISOFT_LANG", "Lang") = "1" Then
            lblLang.Visible = True
            cmbLang.Visible = True
        End If
        ' Saving the index as LangDefault lets frmLogin_Load restore this selection on the next
        ' start.
        H.WriteValue("UNISOFT_LANG", "LangDefault", cmbLang.SelectedIndex)
    End Sub

End Class
