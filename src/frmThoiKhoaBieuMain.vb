' Declares part of a designer-generated form: several WithEvents controls, private state fields, a
' constructor that builds the controls through InitializeComponent, and a Dispose override that
' releases the components container before the base form cleans up.
Imports GarviLin.BLL.C1ExcelObjModel
Imports Janus.Windows.GridEX
Imports C1.Win.C1FlexGrid
Imports GarviLin.DAL.Parameter
Imports GarviLin.ThuVien
Imports GarviLin.Entity.Model



Imports GarviLin.Windows.Forms
Imports GarviLin.BLL.Business
Imports GarviLin.BLL.Database
Imports GarviLin.BLL.ExcelReport

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmThoiKhoaBieuMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in the class bind to these controls' events.
    ''' </summary>
    Friend WithEvents cmdTKB_PhongHoc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdPrintTheoBoMon As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmbPhongHoc As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbGiaoVien As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents HeKhoaKhoaLop_ChuaXepLich As UniSchedule.HeKhoaKhoaLop
    Friend WithEvents cmdXoaTKBLopGhep As System.Windows.Forms.ToolStripButton

    Private mID_KH As Integer = 0
    Private us_tuan As Scheduling_BLL
    ''' <summary>
    ''' Created at construction, unlike us_tuan, which stays Nothing until assigned.
    ''' </summary>
    Private us_truoc As New Scheduling_BLL()
    Private rptType As EnumNConst.REPORT_TYPE = EnumNConst.REPORT_TYPE.THEO_SUKIEN
    Private Hoc_ky As String
    Private Nam_hoc As String

    Private src As New EnumNConst.my_Cell
    ''' <summary>
    ''' A VB array bound of 60 gives 61 elements, indexes 0 through 60.
    ''' </summary>
    Private ID_tuan(60) As Int32
    Private ID_tuan_full(60) As Int32
    Private tuan_no As Integer
    Private tuan_thu As Integer

    ''' <summary>
    ''' InitializeComponent must run first so the controls exist before the form uses them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Nothing check covers a form that never created a container; when disposing is False,
        ' managed components are left alone.
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

End Class
