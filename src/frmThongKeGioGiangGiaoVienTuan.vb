Imports GarviLin.BLL.Business
Imports GarviLin.UniLibrary
''' <summary>Periods each lecturer teaches in each week of the term (from the stored timetable).</summary>
Public Class frmThongKeGioGiangGiaoVienTuan
    ''' <summary>
    ''' Set by ShowDialog before the form shows, then read by Load and by the Excel title.
    ''' </summary>
    Private mID_kh, mHoc_ky, mID_cb As Integer
    Private mNam_hoc As String = ""

    ''' <summary>ID_cb 0: every lecturer.</summary>
    Public Overloads Sub ShowDialog(ByVal ID_kh As Integer, ByVal Hoc_ky As Integer, ByVal Nam_hoc As String, Optional ByVal ID_cb As Integer = 0, Optional ByVal Ho_ten As String = "")
        mID_kh = ID_kh
        mHoc_ky = Hoc_ky
        mNam_hoc = Nam_hoc
        mID_cb = ID_cb
        MyBase.ShowDialog()
    End Sub

    Private Sub frmThongKeGioGiangGiaoVienTuan_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Only the plan, term and lecturer are passed; mNam_hoc serves just the Excel title.
            ' The caption lines below need columns named Ho_ten and Tong, and if either is missing
            ' the resulting error is shown by the Catch.
            grdGioGiang.DataSource = New Scheduling_BLL().Thongke_GioGiang_Tuan(mID_kh, mHoc_ky, mID_cb)
            grdGioGiang.Columns("Ho_ten").HeaderText = "Họ và tên"
            grdGioGiang.Columns("Tong").HeaderText = "Tổng số tiết"
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub frmThongKeGioGiangGiaoVienTuan_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' Fills the whole form with the shared gradient, running from gBgColor1 at the top to
        ' gBgColor2 at the bottom (90 degrees); the brush is disposed after each paint.
        Dim br As Brush = New System.Drawing.Drawing2D.LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height), gBgColor1, gBgColor2, 90.0F)
        e.Graphics.FillRectangle(br, 0, 0, Me.Width, Me.Height)
        br.Dispose()
    End Sub

    Private Sub cmdExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExcel.Click
        Try
            Dim titles As New ArrayList
            titles.Add(New Xls_title("A1", "J1", "THỐNG KÊ GIỜ GIẢNG THEO TUẦN HỌC KỲ " & mHoc_ky & " NĂM HỌC " & mNam_hoc, New Font("Arial", 14, FontStyle.Bold), Color.Black))
            Dim ex_1 As New ExportToExcel
            ' Exports what the grid holds, so the file carries the same lecturer filter chosen at
            ' ShowDialog.
            ex_1.ExportFromDataGridViewToExcel(grdGioGiang, titles, 3, 1, "Times New Roman", 12)
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
