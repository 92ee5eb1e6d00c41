Imports GarviLin.BLL.Business
Imports GarviLin.DAL
''' <summary>Moves one timetable event, chosen in the search (mSu_kien), to another week of the
''' term, day, period group or room where its class, lecturer and room are free, and saves it.</summary>
Public Class frmTKB_ChuyenSukiens
    ''' <summary>
    ''' Must be set before ShowDialog, because Load reads mSu_kien.ID.
    ''' </summary>
    Public mSu_kien As GarviLin.Entity.Entity.Su_kien
    Private mID_kh, mHoc_ky As Integer

    ''' <summary>The weeks offered are those of term Hoc_ky (its text, "1" or "2") of year plan ID_kh.</summary>
    Public Overloads Sub ShowDialog(ByVal ID_kh As Integer, ByVal Hoc_ky As String, ByVal Nam_hoc As String)
        mID_kh = ID_kh
        ' Val reads the leading number, so "2" gives 2 and text without a number gives 0.
        mHoc_ky = CInt(Val(Hoc_ky))
        MyBase.ShowDialog()
    End Sub

    Private Sub frmTKB_ChuyenSukiens_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The week combo's values are ID_kh_tuan, which is what Chuyen_su_kien receives.
            FillCombo(cmbTuan, New KeHoachTuan_BLL().Load_KeHoachTuanChiTiet_List(mID_kh, mHoc_ky), "ID_kh_tuan", "Ten_tuan")
            fonction.Nap_thu_nhom(cmbThu, cmbNhom)
            FillCombo(cmbPhong, New PhongHoc_BLL().DanhSachPhongHocList(), "ID_phong", "Ten_phong")
            ' The event where it is now.
            Dim r As DataRow = DataAccess.GetDataTable("SELECT t.ID_kh_tuan, t.Thu, t.Tu_tiet, t.ID_phong, l.Ten_lop, m.Ten_mon, coalesce(g.Ho_ten, '') AS ""Ho_ten""" &
                " FROM tkbThoiKhoaBieu t JOIN svLop l ON l.ID_lop = t.ID_lop JOIN tkbMonHoc m ON m.ID_mon = t.ID_mon LEFT JOIN tkbGiaoVien g ON g.ID_cb = t.ID_cb" &
                " WHERE t.ID_tkb = @p0", mSu_kien.ID).Rows(0)
            ' Rows(0) throws when the event no longer exists, and the Catch below reports it.
            ' Without a lecturer, coalesce gives "" and only class and subject are shown.
            lblSu_kien.Text = r("Ten_lop") & " - " & r("Ten_mon") & If(r("Ho_ten") = "", "", " - " & r("Ho_ten"))
            cmbTuan.SelectedValue = r("ID_kh_tuan")
            ' Math.Min keeps a stored day beyond the last day item on that last item.
            cmbThu.SelectedIndex = Math.Min(CInt(r("Thu")), cmbThu.Items.Count - 1)
            ' Turns the first period into a group index. If So_tiet_nhom were 3, Tu_tiet 4 gives
            ' (4 - 1) \ 3 = 1, the second group.
            cmbNhom.SelectedIndex = (CInt(r("Tu_tiet")) - 1) \ Scheduling_BLL.So_tiet_nhom
            ' No room is required; an empty selection is sent as 0 on save.
            cmbPhong.SelectedValue = r("ID_phong")
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub frmTKB_ChuyenSukiens_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim br As Brush = New System.Drawing.Drawing2D.LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height), gBgColor1, gBgColor2, 90.0F)
        e.Graphics.FillRectangle(br, 0, 0, Me.Width, Me.Height)
        br.Dispose()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            If cmbTuan.SelectedIndex < 0 OrElse cmbThu.SelectedIndex < 0 OrElse cmbNhom.SelectedIndex < 0 Then
                Thongbao("Bạn phải chọn tuần, thứ và ca, tiết chuyển đến!", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                Exit Sub
            End If
            ' The inverse of the mapping at Load. Group 1 with 3 periods per group gives 1 * 3 + 1
            ' = 4 as the first period.
            Dim trung As String = New Scheduling_BLL().Chuyen_su_kien(mSu_kien.ID, CInt(cmbTuan.SelectedValue), cmbThu.SelectedIndex,
                cmbNhom.SelectedIndex * Scheduling_BLL.So_tiet_nhom + 1, CInt(If(cmbPhong.SelectedValue, 0)))
            ' A non-empty result names what the target slot clashes with. The form stays open so
            ' another slot can be chosen.
            If trung <> "" Then
                Thongbao("Lịch chuyển đến bị trùng với: " & trung, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                Exit Sub
            End If
            Thongbao("Chuyển lịch thành công!", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
            ' Closes only after a move without clashes.
            Me.Close()
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub
End Class
