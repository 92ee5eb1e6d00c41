' Builds the subject plan for the selected class and term, ready for timetabling. Each plan row is
' first matched to the class's timetable rows to list the weeks its slot already holds. A second
' pass counts class-plan weeks whose symbol is outside the symbol list and adjusts the unscheduled
' and planned period counts. Both loads filter by HeKhoaKhoaLop1.cmbID_lop, so a class must be
' selected.
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid
Imports GarviLin.BLL
Imports GarviLin.Entity
Imports GarviLin.BLL.Business
Imports GarviLin.Common
Partial Public Class frmThoiKhoaBieuMain
    Inherits System.Windows.Forms.Form
#Region "Declare variable"
#End Region
#Region "Properties"
#End Region
#Region "Class internal method"
    ''' <summary>
    ''' On any exception it shows the message and returns Nothing, so callers must check the result.
    ''' </summary>
    Private Function LoadKeHoachMonToanTruong_TKB(ByVal Hoc_ky As Integer, ByVal Nam_hoc As String) As DataView
        Try
            Dim KeHoachMon_BLL As New KeHoachMon_BLL
            Dim dt As DataTable = KeHoachMon_BLL.LoadKeHoachMonToanTruong_TKB( _
                Hoc_ky, Nam_hoc, _
                gobjUser.ID_Bomon, gobjUser.ID_khoa, HeKhoaKhoaLop1.cmbID_lop.SelectedValue)

            Dim Scheduling_BLL As New Scheduling_BLL
            Dim dt_dv As DataView = Scheduling_BLL.Load_tkb_lop_HocKy_list(Hoc_ky, Nam_hoc, HeKhoaKhoaLop1.cmbID_lop.SelectedValue).DefaultView

            ' Tuan_hoc is set for every plan row below, so the column is added only when the
            ' loaded table lacks it.
            If dt.Columns.Contains("Tuan_hoc") = False Then
                dt.Columns.Add("Tuan_hoc", GetType(String))
            End If

            For iMon As Integer = 0 To dt.Rows.Count - 1
                Dim rowFilter As String = ""

                ' Plan values are offset against the timetable: Thu 2 matches Thu 0 and Loai_gio 1
                ' matches Loai_tiet 0. Values go in unquoted, so each must be numeric (a row with no
                ' day reads as 0 and, being unplaced, matches nothing).
                rowFilter = "ID_mon = " & dt.Rows(iMon)("ID_mon").ToString() & " And Thu = " & _
                    (Val(dt.Rows(iMon)("Thu").ToString()) - 2).ToString() & " And Loai_tiet = " & (dt.Rows(iMon)("Loai_gio") - 1).ToString() & " And ID_cb = " & _
                    dt.Rows(iMon)("ID_cb").ToString() & " And Tu_tiet = " & dt.Rows(iMon)("Tu_tiet").ToString() & " And ID_phong = " & _
                    dt.Rows(iMon)("ID_phong").ToString()
                ' The one view is re-filtered for each plan row, so its Count and rows below
                ' reflect only the current slot.
                dt_dv.RowFilter = rowFilter

                Dim Tuan_hoc As String = ""
                If dt_dv.Count > 0 Then
                    ' Matching weeks are joined in Tuan_thu order as a comma list, e.g. weeks 3,
                    ' 1, 2 give "1,2,3"; no match leaves an empty string.
                    dt_dv.Sort = "Tuan_thu"
                    For wTuan As Integer = 0 To dt_dv.Count - 1
                        If Tuan_hoc = "" Then
                            Tuan_hoc = dt_dv(wTuan)("Tuan_thu").ToString()
                        Else
                            Tuan_hoc &= "," & dt_dv(wTuan)("Tuan_thu").ToString()
                        End If
                    Next
                End If
                dt.Rows(iMon)("Tuan_hoc") = Tuan_hoc
            Next
            Dim ke_hoach_lop_BLL As New KeHoachLop_BLL
            ' These class-plan views are keyed by mID_KH, not by the term arguments.
            Dim dv_KhacTruong As DataView = ke_hoach_lop_BLL.Load_KeHoachLop_List(mID_KH).DefaultView

            Dim ke_hoach_ky_hieu_BLL As New KeHoachKyHieu_BLL
            Dim dt_KyHieu_hvh As DataTable = ke_hoach_ky_hieu_BLL.Load_KeHoachKyHieu_HocVanHoa_List( _
                True)
            Dim dv_SkK As DataView = ke_hoach_lop_BLL.Load_SkKhacTruongHocKy_List(mID_KH).DefaultView
            Dim str_Ky_hieu As String = ""
            ' Builds a quoted list such as 'A','B' for the Not In clause.
            If dt_KyHieu_hvh.Rows.Count > 0 Then
                For i_dt_KyHieu_hvh As Integer = 0 To dt_KyHieu_hvh.Rows.Count - 1
                    If str_Ky_hieu = "" Then
                        str_Ky_hieu = str_Ky_hieu & "'" & dt_KyHieu_hvh.Rows(i_dt_KyHieu_hvh)("Ky_hieu").ToString() & "'"
                    Else
                        str_Ky_hieu = str_Ky_hieu & ",'" & dt_KyHieu_hvh.Rows(i_dt_KyHieu_hvh)("Ky_hieu").ToString() & "'"
                    End If
                Next
            End If
            For i_dt As Integer = 0 To dt.Rows.Count - 1
                ' With no symbols the Not In clause is dropped, since an empty list is not a valid
                ' filter, so every row for the class in the week range counts.
                If str_Ky_hieu <> "" Then
                    dv_KhacTruong.RowFilter = "ID_lop = " & dt.Rows(i_dt)("ID_lop").ToString() & " And Ky_hieu Not in (" & str_Ky_hieu & ") And Tuan_thu >= " & dt.Rows(i_dt)("Tu_tuan").ToString() & " And Tuan_thu <= " & dt.Rows(i_dt)("Den_tuan").ToString()
                Else
                    dv_KhacTruong.RowFilter = "ID_lop = " & dt.Rows(i_dt)("ID_lop").ToString() & " And Tuan_thu >= " & dt.Rows(i_dt)("Tu_tuan").ToString() & " And Tuan_thu <= " & dt.Rows(i_dt)("Den_tuan").ToString()
                End If
                Dim So_tiet_kh_khac_truong As Integer = 0
                Dim So_tiet_kh_khac_truong_qp As Integer = 0

                ' Only for this one Don_vi_su_dung value: each dv_SkK row in the week range adds 4
                ' periods, and this filter does not restrict by class.
                If Don_vi_su_dung = "MELVOZA" Then
                    dv_SkK.RowFilter = " 1 = 1 And Tuan_thu >= " & dt.Rows(i_dt)("Tu_tuan").ToString() & " And Tuan_thu <= " & dt.Rows(i_dt)("Den_tuan").ToString()
                    If dv_SkK.Count > 0 Then
                        So_tiet_kh_khac_truong = So_tiet_kh_khac_truong + (dv_SkK.Count * 4)
                    End If
                End If

                ' E.g. So_tiet_ctdt 60, So_tuan 15, So_tiet_tuan 4, two matched weeks, no extra:
                ' 60 - 60 + 8 = 8 unscheduled, and So_tiet_kh drops by the same 8.
                dt.Rows(i_dt)("So_tiet_chua_xep") = dt.Rows(i_dt)("So_tiet_ctdt") - (dt.Rows(i_dt)("So_tuan") * dt.Rows(i_dt)("So_tiet_tuan")) + (dv_KhacTruong.Count * dt.Rows(i_dt)("So_tiet_tuan")) + So_tiet_kh_khac_truong
                dt.Rows(i_dt)("So_tiet_kh") = dt.Rows(i_dt)("So_tiet_kh") - (dv_KhacTruong.Count * dt.Rows(i_dt)("So_tiet_tuan")) - So_tiet_kh_khac_truong
            Next
            Dim DV As DataView = dt.DefaultView
            ' The returned view is dt's DefaultView, so this sort stays on the table itself.
            DV.Sort = "Ten_lop, STT_mon, Ten_mon, giai_doan, Tu_tuan, Den_tuan"
            Return DV
        Catch ex As Exception
            Call Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Function
#End Region
End Class
