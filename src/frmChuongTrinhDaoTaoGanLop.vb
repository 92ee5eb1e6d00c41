' Shows a modal grid of classes, fetched with the four filter values passed in, and pre-checks
' those whose ID_dt equals the given program id. It then sends each checked class's ID_lop, with
' that id, to one of two update methods on the supplied ChuongTrinhDaoTao_BLL. The ShowDialog
' overload must be the entry point, because Load and both buttons read the fields it fills.
' Otherwise those fields stay at 0 and Nothing. The handlers share the grid's DataView and its
' "Chon" column.
Imports GarviLin.BLL.Business
Public Class frmChuongTrinhDaoTaoGanLop

    Private mID_he As Integer
    Private mID_khoa As Integer
    Private mKhoa_hoc As Integer
    Private mID_chuyen_nganh As Integer
    Private mID_dt As Integer
    Private mclsCTDT As ChuongTrinhDaoTao_BLL
    ''' <summary>
    ''' The fields are set before MyBase.ShowDialog because the Load handler runs inside that call
    ''' and reads them.
    ''' </summary>
    Public Overloads Sub ShowDialog(ByVal clsCTDT As ChuongTrinhDaoTao_BLL, ByVal ID_he As Integer, ByVal ID_khoa As Integer, ByVal Khoa_hoc As Integer, ByVal ID_chuyen_nganh As Integer, ByVal ID_dt As Integer)
        mID_he = ID_he
        mID_khoa = ID_khoa
        mKhoa_hoc = Khoa_hoc
        mID_chuyen_nganh = ID_chuyen_nganh
        mID_dt = ID_dt
        mclsCTDT = clsCTDT
        MyBase.ShowDialog()
    End Sub

    Private Sub frmChuongTrinhDaoTaoChonMon_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim mclsLop As New Lop_BLL(gobjUser.dsID_lop_sql)
            Dim dt As New DataTable
            dt = mclsLop.Danh_sach_lop(mID_he, mID_khoa, mKhoa_hoc, mID_chuyen_nganh)
            Dim loopTo As Integer
            For loopTo = 0 To dt.Rows.Count - 1
                ' Checks the rows already tied to this program. For example, with mID_dt = 5, a
                ' row with ID_dt 5 becomes checked, and a row with 7 keeps the Chon value it was
                ' loaded with.
                If mID_dt = dt.Rows(loopTo)("ID_dt") Then
                    dt.Rows(loopTo)("Chon") = True
                End If
            Next

            mdlCommon.SetUpDataGridView(grdViewLop)
            ' Binds the DefaultView so that the other handlers can cast DataSource back to a
            ' DataView.
            grdViewLop.DataSource = dt.DefaultView
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub
    Private Sub frmChuongTrinhDaoTaoGanLop_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Using lgBrush As Brush = New Drawing2D.LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height), mdlCommon.gBgColor1, mdlCommon.gBgColor2, 90.0F)
            e.Graphics.FillRectangle(lgBrush, 0, 0, Me.Width, Me.Height)
        End Using
    End Sub

    Private Sub chkAll1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAll1.CheckedChanged
        Dim dv As DataView = grdViewLop.DataSource
        ' DataSource stays Nothing if Load failed before binding, so there is nothing to toggle.
        If dv Is Nothing Then Exit Sub

        Dim loopTo As Integer
        For loopTo = 0 To dv.Count - 1
            dv(loopTo)("Chon") = chkAll1.Checked
        Next
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            ' Commits any pending checkbox edit, so the cell being edited is read with its new
            ' value.
            grdViewLop.EndEdit()
            Dim dv As DataView = grdViewLop.DataSource
            Dim loopTo As Integer
            For loopTo = 0 To dv.Count - 1
                ' Each checked row is updated on its own. An exception stops the loop, leaves the
                ' earlier rows updated, and shows its message instead of the success text.
                If dv(loopTo)("Chon") Then
                    mclsCTDT.Update_ChuongTrinhDaoTao_Lop(dv(loopTo)("ID_lop"), mID_dt)
                End If
            Next
            Thongbao("Đã cập nhật thành công !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub btnUpdateCTDT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateCTDT.Click
        Try
            grdViewLop.EndEdit()
            Dim dv As DataView = grdViewLop.DataSource
            Dim idx As Integer = mclsCTDT.Tim_idx(mID_dt)
            Dim loopTo As Integer
            For loopTo = 0 To dv.Count - 1
                ' Runs the same checked-row pass as cmdSave_Click, but calls
                ' Update_ChuongTrinhDaoTao_Diem for each row instead.
                If dv(loopTo)("Chon") Then
                    mclsCTDT.Update_ChuongTrinhDaoTao_Diem(dv(loopTo)("ID_lop"), mID_dt)
                End If
            Next
            Thongbao("Cập nhật chương trình đào tạo ở bảng điểm thành công !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
