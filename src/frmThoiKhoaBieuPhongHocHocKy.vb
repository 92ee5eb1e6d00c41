Imports GarviLin.BLL.Business

''' <summary>The term plan per room: every plan row with a room, by room, week range and shift.</summary>
Public Class frmThoiKhoaBieuPhongHocHocKy
    ''' <summary>
    ''' Set only through the ShowDialog overload below.
    ''' </summary>
    Private mID_kh As Integer, mHoc_ky As Integer, mNam_hoc As String = ""

    ''' <summary>
    ''' Stores the arguments before showing the form because the Load handler reads them; the base
    ''' ShowDialog would leave them at 0 and empty.
    ''' </summary>
    Public Overloads Sub ShowDialog(ByVal ID_kh As Integer, ByVal Hoc_ky As Integer, ByVal Nam_hoc As String)
        mID_kh = ID_kh
        mHoc_ky = Hoc_ky
        mNam_hoc = Nam_hoc
        MyBase.ShowDialog()
    End Sub

    Private Sub frmThoiKhoaBieuPhongHocHocKy_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            lblTieu_de.Text = "KẾ HOẠCH PHÒNG HỌC HỌC KỲ " & mHoc_ky & " NĂM HỌC " & mNam_hoc
            Dim dv As DataView = New KeHoachMon_BLL().LoadKeHoachMonToanTruong(mHoc_ky, mNam_hoc, 0, 0).DefaultView
            ' Keeps rows that have a room and belong to this year plan; ID_kh goes in unquoted, so
            ' the filter compares numbers.
            dv.RowFilter = "ID_phong > 0 AND ID_kh = " & mID_kh
            dv.Sort = "Ten_phong, Tu_tuan, Ca_hoc, Ten_lop"
            ' Keeps just these ten columns in this order; the captions below are applied by
            ' position, so both lists must change together.
            grdView.DataSource = dv.ToTable(False, "Ten_phong", "Tu_tuan", "Den_tuan", "Ten_ca_hoc", "Ten_lop", "Ky_hieu", "Ten_mon", "Ten_loai_gio", "Ho_ten", "So_tiet_tuan")
            Dim captions() As String = {"Phòng học", "Từ tuần", "Đến tuần", "Ca học", "Lớp", "Ký hiệu", "Tên môn", "Loại giờ", "Giáo viên", "S.tiết/ tuần"}
            For i As Integer = 0 To captions.Length - 1
                grdView.Columns(i).HeaderText = captions(i)
            Next
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub
End Class
