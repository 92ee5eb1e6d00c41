Imports GarviLin.BLL.Business
''' <summary>
''' Hand scheduling of one class, lecturer or room in the week that frmThoiKhoaBieuMain shows:
''' lists its sessions with their slot; places the chosen one at the chosen day and period group
''' (refused on a class, lecturer or room clash or another shift) or takes it off. frmLich_lop,
''' frmLich_gv and frmLich_phong say whose sessions.
''' </summary>
Public Class frmLich_su_kien
    Protected us As Scheduling_BLL
    ''' <summary>The column (ID_lop, ID_cb, ID_phong) and the value whose sessions are shown.</summary>
    Protected mCot As String = "ID_lop"
    Protected mID As Integer
    Private mChanged As Boolean = False

    ''' <summary>True once a session was placed or taken off.</summary>
    Public ReadOnly Property Changed() As Boolean
        Get
            Return mChanged
        End Get
    End Property

    Private Sub frmLich_su_kien_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            fonction.Nap_thu_nhom(cmbThu, cmbNhom)
            SetUpDataGridView(grdSuKien)
            grdSuKien.AutoGenerateColumns = True
            Hien_thi()
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub frmLich_su_kien_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim br As Brush = New System.Drawing.Drawing2D.LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height), gBgColor1, gBgColor2, 90.0F)
        e.Graphics.FillRectangle(br, 0, 0, Me.Width, Me.Height)
        br.Dispose()
    End Sub

    ''' <summary>The sessions with their slot in words ("" while unplaced).</summary>
    Protected Sub Hien_thi()
        Dim dt As DataTable = us.Su_kien_cua(mCot, mID)
        dt.Columns.Add("Lich", GetType(String))
        For Each r As DataRow In dt.Rows
            If CInt(r("Thu")) >= 0 Then r("Lich") = fonction.Get_Thu(r("Thu")) & ", " & fonction.Get_Ca(r("Nhom")) & " " & fonction.Get_Nhom_tiet(r("Nhom"))
        Next
        grdSuKien.DataSource = dt
        For Each c As String In {"STT", "Thu", "Nhom"}
            grdSuKien.Columns(c).Visible = False
        Next
    End Sub

    Private Function Su_kien_chon() As Integer
        If grdSuKien.CurrentRow Is Nothing Then Return -1
        Return CInt(grdSuKien.CurrentRow.Cells("STT").Value)
    End Function

    Private Sub cmdXep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdXep.Click
        Try
            If Su_kien_chon() < 0 OrElse cmbThu.SelectedIndex < 0 OrElse cmbNhom.SelectedIndex < 0 Then
                Thongbao("Bạn phải chọn sự kiện, thứ và tiết !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
            ElseIf us.Xep_su_kien(Su_kien_chon(), cmbThu.SelectedIndex, cmbNhom.SelectedIndex) Then
                mChanged = True
                Hien_thi()
            Else
                Thongbao("Không xếp được sự kiện vào ô lịch này do:" & vbNewLine & " - Trùng lớp" & vbNewLine & " - Trùng giáo viên" & vbNewLine & " - Trùng phòng học" & vbNewLine & " - Không cùng ca học", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
            End If
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub cmdBo_xep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBo_xep.Click
        If Su_kien_chon() < 0 Then Exit Sub
        us.Bo_xep_su_kien(Su_kien_chon())
        mChanged = True
        Hien_thi()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
