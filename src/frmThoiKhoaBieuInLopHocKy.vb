Imports GarviLin.BLL.Business
''' <summary>A class's timetable for the whole term, printed through frmReportView.</summary>
Public Class frmThoiKhoaBieuInLopHocKy
    ''' <summary>
    ''' Set by the ShowDialog overload and used by cmdPrint_Click both in the query and in the
    ''' report subtitle.
    ''' </summary>
    Private mHoc_ky As Integer
    Private mNam_hoc As String = ""

    ''' <summary>
    ''' Term and year must be stored before MyBase.ShowDialog, because the form's handlers run
    ''' inside that call.
    ''' </summary>
    Public Overloads Sub ShowDialog(ByVal ID_kh As Integer, ByVal Hoc_ky As Integer, ByVal Nam_hoc As String)
        mHoc_ky = Hoc_ky
        mNam_hoc = Nam_hoc
        MyBase.ShowDialog()
    End Sub

    Private Sub frmThoiKhoaBieuInLopHocKy_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        HeKhoaKhoaLop1.Load_HeKhoaKhoa()
    End Sub

    Private Sub frmThoiKhoaBieuInLopHocKy_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim br As Brush = New System.Drawing.Drawing2D.LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height), gBgColor1, gBgColor2, 90.0F)
        e.Graphics.FillRectangle(br, 0, 0, Me.Width, Me.Height)
        br.Dispose()
    End Sub

    ''' <summary>The chosen class's placed sessions of the term: subject, day, first period,
    ''' lecturer, room, weeks.</summary>
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Try
            ' An ID_lop of 0 means no class has been picked, so printing stops with a message.
            If HeKhoaKhoaLop1.ID_lop = 0 Then
                Thongbao("Bạn phải chọn đến lớp để in", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                Exit Sub
            End If
            Dim dv As DataView = New KeHoachMon_BLL().LoadKeHoachMonToanTruong_TKB(mHoc_ky, mNam_hoc, 0, 0, HeKhoaKhoaLop1.ID_lop).DefaultView
            ' Keeps only sessions that have a first period (Tu_tiet above 0), then orders them by
            ' day, period and subject name.
            dv.RowFilter = "Tu_tiet > 0"
            dv.Sort = "Thu, Tu_tiet, Ten_mon"
            Dim f As New frmReportView
            ' The title ends with the class's Tieu_de_lop, and for term 2 the subtitle reads "HỌC
            ' KỲ 2 - NĂM HỌC " followed by mNam_hoc.
            f.ShowDialog("ThoiKhoaBieuLopHocKy", dv, "THỜI KHÓA BIỂU LỚP " & HeKhoaKhoaLop1.Tieu_de_lop, "HỌC KỲ " & mHoc_ky & " - NĂM HỌC " & mNam_hoc, "", "", Nothing, "", Nothing, "", Nothing, Nothing)
        Catch ex As Exception
            ' Any failure in loading or showing the report is shown as a message box instead of
            ' reaching the caller.
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
