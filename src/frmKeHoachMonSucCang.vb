''' <summary>The weekly load ("sức căng") of the plan rows on screen, one row per class,
''' lecturer or room (the subclass's key): a column "T.n" per week with the periods a week of the
''' rows running that week (Tu_tuan..Den_tuan), and their sum.</summary>
Public Class frmKeHoachMonSucCang
    Protected mKey As String = "ID_lop", mName As String = "Ten_lop", mCaption As String = "Lớp"
    Private mHoc_ky As Integer, mNam_hoc As String = "", mdv As DataView

    Public Overloads Sub ShowDialog(ByVal ID_kh As Integer, ByVal Hoc_ky As Integer, ByVal Nam_hoc As String, ByVal dvKHMon As DataView)
        mHoc_ky = Hoc_ky
        mNam_hoc = Nam_hoc
        mdv = dvKHMon
        MyBase.ShowDialog()
    End Sub

    ''' <summary>The load table of the view's rows by key (rows with key 0 left out).</summary>
    Public Function SucCang(ByVal dv As DataView) As DataTable
        Dim dt As New DataTable
        dt.Columns.Add(mKey, GetType(Integer))
        dt.Columns.Add(mName, GetType(String))
        Dim rows As List(Of DataRowView) = dv.Cast(Of DataRowView).Where(Function(r) CInt(r(mKey)) > 0).ToList
        Dim last As Integer = If(rows.Count = 0, 0, rows.Max(Function(r) CInt(r("Den_tuan"))))
        For t As Integer = 1 To last
            dt.Columns.Add("T." & t, GetType(Integer))
        Next
        dt.Columns.Add("Tong", GetType(Integer))
        For Each r As DataRowView In rows.OrderBy(Function(x) x(mName).ToString)
            Dim found() As DataRow = dt.Select(mKey & " = " & CInt(r(mKey)))
            Dim row As DataRow = If(found.Length > 0, found(0), dt.Rows.Add(r(mKey), r(mName)))
            For t As Integer = Math.Max(CInt(r("Tu_tuan")), 1) To CInt(r("Den_tuan"))
                row("T." & t) = If(IsDBNull(row("T." & t)), 0, row("T." & t)) + CInt(r("So_tiet_tuan"))
                row("Tong") = If(IsDBNull(row("Tong")), 0, row("Tong")) + CInt(r("So_tiet_tuan"))
            Next
        Next
        Return dt
    End Function

    Private Sub frmKeHoachMonSucCang_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            lblTieu_de.Text = "SỨC CĂNG KẾ HOẠCH THEO " & mCaption.ToUpper & " - HỌC KỲ " & mHoc_ky & " NĂM HỌC " & mNam_hoc
            grdView.DataSource = SucCang(mdv)
            grdView.Columns(mKey).Visible = False
            grdView.Columns(mName).HeaderText = mCaption
            grdView.Columns("Tong").HeaderText = "Tổng"
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub
End Class
