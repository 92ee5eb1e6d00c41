Imports GarviLin.BLL.Business
Imports GarviLin.Entity.Entity

''' <summary>Merges the ticked plan rows of one subject from several classes into a merged class
''' (lớp ghép) of the term; the caller reloads its plan when OK.</summary>
Public Class frmTKB_GhepLop
    ''' <summary>
    ''' Must be set before showing. Its rows need Chon, ID_mon, ID_lop, Ten_lop, So_sv, Ky_hieu,
    ''' ID_lop_gep and Ten_lop_gep.
    ''' </summary>
    Public dvKHMon As DataView
    Public mID_kh As Integer
    Public mHoc_ky As Integer
    Public mNam_hoc As String = ""
    ''' <summary>
    ''' Becomes True only after the merged class is created and the plan saved.
    ''' </summary>
    Public OK As Boolean = False

    Private Function Ticked() As List(Of DataRowView)
        Return dvKHMon.Cast(Of DataRowView).Where(Function(r) CBool(r("Chon"))).ToList
    End Function

    Private Sub frmTKB_GhepLop_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            ' Clone copies only the columns; ImportRow then copies the ticked rows. The grid
            ' therefore shows copies, and the caller's view is left unchanged until save.
            Dim dt As DataTable = dvKHMon.Table.Clone
            For Each r As DataRowView In Ticked()
                dt.ImportRow(r.Row)
            Next
            ' Keeps just these six columns for display and keeps duplicate rows.
            grdViewLop.DataSource = New DataView(dt).ToTable(False, "Ten_lop", "Ky_hieu", "Ten_mon", "Ten_loai_gio", "So_sv", "Ten_lop_gep")
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub frmTKB_GhepLop_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Me.Paint
        Dim myBrush As Brush = New System.Drawing.Drawing2D.LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height), gBgColor1, gBgColor2, 90)
        e.Graphics.FillRectangle(myBrush, 0, 0, Me.Width, Me.Height)
        myBrush.Dispose()
    End Sub

    ''' <summary>As frmKeHoachMonChiTietList.TaoLopGhep: one subject, two rows or more, no class
    ''' merged for it yet; name "A;B(KYHIEU)"; the rows then carry the merged class and are saved.</summary>
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSave.Click
        Try
            Dim rows As List(Of DataRowView) = Ticked()
            ' Rejects a mix of subjects. With nothing ticked the count is 0, and the check below
            ' handles that case.
            If rows.Select(Function(r) CInt(r("ID_mon"))).Distinct.Count > 1 Then
                Thongbao("Bạn phải chọn cùng môn học để ghép lớp!", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                Exit Sub
            End If
            Dim clsLopGep As New LopGep_BLL
            ' Count <= 1 covers both zero and one ticked row. Exists refuses the merge if any
            ' class already has a merged class for this subject, term and year.
            If rows.Count <= 1 OrElse rows.Exists(Function(r) clsLopGep.CheckExist_LopGep(r("ID_lop"), mHoc_ky, mNam_hoc, r("ID_mon"))) Then
                Thongbao("Bạn phải chọn hai kế hoạch môn trở lên để ghép lớp hoặc lớp đó đã được ghép rồi vui lòng kiểm tra lại!", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                Exit Sub
            End If
            Dim obj As New LopGep With {.Hoc_ky = mHoc_ky, .Nam_hoc = mNam_hoc, .ID_mon = CInt(rows(0)("ID_mon"))}
            For Each r As DataRowView In rows
                ' Wrapping names in ";" makes the match exact: for "A;B;", the test looks for
                ' ";B;" in ";A;B;", so class "AB" is not taken for "B". Repeated classes are named
                ' once, e.g. A, B, A gives "A;B;".
                If Not (";" & obj.Ten_lop_gep).Contains(";" & r("Ten_lop").ToString & ";") Then obj.Ten_lop_gep &= r("Ten_lop").ToString & ";"
                ' The student count is summed over every ticked row, including rows of a repeated
                ' class.
                obj.So_sv_lop_ghep += CInt(r("So_sv"))
            Next
            ' "A;B;" with Ky_hieu KH from the first row becomes "A;B(KH)".
            obj.Ten_lop_gep = obj.Ten_lop_gep.TrimEnd(";"c) & "(" & rows(0)("Ky_hieu").ToString & ")"
            Dim ID_lop_gep As Integer = clsLopGep.Insert_LopGep(obj)
            For Each r As DataRowView In rows
                ' Deleting before inserting leaves one detail row per class, even when a class
                ' appears in two ticked rows.
                clsLopGep.Delete_LopGepChiTiet(ID_lop_gep, r("ID_lop"))
                clsLopGep.Insert_LopGepChiTiet(New LopGepChiTiet With {.ID_lop_gep = ID_lop_gep, .ID_lop = CInt(r("ID_lop"))})
                ' These are the caller's own rows, not the grid's copies, so the save below writes
                ' the merged class id and name.
                r("ID_lop_gep") = ID_lop_gep
                r("Ten_lop_gep") = obj.Ten_lop_gep
            Next
            ' Saves the whole view, ticked or not, under the signed-in user's name.
            Call New KeHoachMon_BLL().LuuKeHoachMon(dvKHMon, mID_kh, mHoc_ky.ToString, gobjUser.UserName)
            OK = True
            Thongbao("Đã tạo lớp ghép thành công !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
            Me.Close()
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
