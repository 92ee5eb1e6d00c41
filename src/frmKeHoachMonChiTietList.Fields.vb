' Holds the form's state: the chosen plan, term, school year and class lists, flags,
' business-layer helpers and default timetable settings kept as strings. It also provides the
' constructor, the disposal of designer components and a loader that returns the term's plan rows
' as a view.
#Region "Namespaces"
Imports GarviLin.UniLibrary
Imports GarviLin.BLL.Business
Imports GarviLin.Entity
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Report
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports C1.C1Excel
#End Region

Partial Public Class frmKeHoachMonChiTietList
    Inherits System.Windows.Forms.Form

#Region "Variables"

    Private Wid As Integer = 25
    Private Hei As Integer = 25

    Private mID_kh As Integer = 0
    Private mHoc_ky As Integer = 0
    Private mNam_hoc As String = ""
    ''' <summary>
    ''' Class ID lists default to the text "0" rather than an empty string.
    ''' </summary>
    Private mdsID_lops As String = "0"
    Private loader As Boolean = False
    Private ID_lops As String = "0"
    Private mEmpty_ph As Boolean = False
    Private mEmpty_cb As Boolean = False
    Private mEmpty_thu As Boolean = False
    Private clsPhongHoc As New PhongHoc_BLL
    Private clsGiangVien As New GiangVien_BLL

    Private mID_kh_mon As Integer = 0

    Private Don_vi_su_dung As String = ""
    ''' <summary>
    ''' These scheduling defaults are kept as text, each starting at "0" or "1".
    ''' </summary>
    Private Tu_ngay_khong_sinh_tu_dong_theo_tuan As String = "0"
    Private So_tiet_xep_tkb_mot_ngay As String = "1"
    Private So_tiet_tuan_mac_dinh As String = "1"
    Private Thu_ket_thuc As String = "4" ' Thu_bat_dau = 0 -> Thu_ket_thuc = 4 (TH 2-6)  VA  Thu_bat_dau = 1 -> Thu_ket_thuc = 5 (TH 2-7)
    Private Thu_bat_dau As String = "0"

#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base Dispose still runs if disposing the designer components
        ' throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ' The quoted week symbols of "học văn hóa" weeks, for Ky_hieu IN (…) (LoadKeHoachMonToanTruong).
    Private strMamonnghi As String = ""

    ''' <summary>The term's plan rows of the chosen class with weekday and first period, as
    ''' frmThoiKhoaBieuMain loads them for its prints.</summary>
    Private Function LoadKeHoachMonToanTruong_TKB(ByVal Hoc_ky As Integer, ByVal Nam_hoc As String) As DataView
        ' Filters by the signed-in user's ID_Bomon and ID_khoa and by the class currently selected
        ' in the combo, then returns the table's DefaultView.
        Return New KeHoachMon_BLL().LoadKeHoachMonToanTruong_TKB(Hoc_ky, Nam_hoc, gobjUser.ID_Bomon, gobjUser.ID_khoa, HeKhoaKhoaLop1.cmbID_lop.SelectedValue).DefaultView
    End Function
End Class
