Imports GarviLin.BLL.Business
''' <summary>Chooses a range of plan weeks of the term and the classes, for the timetable's
''' multi-week jobs (schedule, save as, delete).</summary>
Public Class frmTKB_Chuyen
    Private _ok_click As Boolean = False
    Private mID_kh, mHoc_ky, mTuan As Integer

    ''' <summary>Weeks of term Hoc_ky of year plan ID_kh; both pickers start at the week with
    ''' 0-based index Tuan of that list.</summary>
    Public Overloads Sub ShowDialog(ByVal ID_kh As Integer, ByVal Hoc_ky As Integer, ByVal Nam_hoc As String, ByVal Tuan As Integer)
        mID_kh = ID_kh
        mHoc_ky = Hoc_ky
        mTuan = Tuan
        MyBase.ShowDialog()
    End Sub

    Private Sub frmTKB_Chuyen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim bll As New KeHoachTuan_BLL
            FillCombo(cmbTu_tuan, bll.Load_KeHoachTuanChiTiet_List(mID_kh, mHoc_ky), "ID_kh_tuan", "Ten_tuan")
            FillCombo(cmbDen_tuan, bll.Load_KeHoachTuanChiTiet_List(mID_kh, mHoc_ky), "ID_kh_tuan", "Ten_tuan")
            If mTuan < cmbTu_tuan.Items.Count Then
                cmbTu_tuan.SelectedIndex = mTuan
                cmbDen_tuan.SelectedIndex = mTuan
            End If
            TreeViewLopCheck1.Load_TreeView()
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub frmTKB_Chuyen_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim br As Brush = New System.Drawing.Drawing2D.LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height), gBgColor1, gBgColor2, 90.0F)
        e.Graphics.FillRectangle(br, 0, 0, Me.Width, Me.Height)
        br.Dispose()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If cmbTu_tuan.SelectedIndex < 0 OrElse cmbDen_tuan.SelectedIndex < cmbTu_tuan.SelectedIndex Then
            Thongbao("Bạn phải chọn từ tuần đến tuần !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
            Exit Sub
        End If
        _ok_click = True
        Me.Close()
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    Public ReadOnly Property OK_click() As Boolean
        Get
            Return _ok_click
        End Get
    End Property

    ''' <summary>The ticked classes, "-1,12,15" ("-1" for none).</summary>
    Public ReadOnly Property dsID_lop() As String
        Get
            Return TreeViewLopCheck1.ID_lop_list
        End Get
    End Property

    ''' <summary>The week number (Tuan_thu) chosen in a week picker.</summary>
    Public Function Tuan_thu(ByVal cmb As ComboBox) As Integer
        Return CInt(CType(cmb.SelectedItem, DataRowView)("Tuan_thu"))
    End Function
End Class
