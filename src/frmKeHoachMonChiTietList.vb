' Declares part of a partial Windows Forms form, holding the designer's component container and
' private fields visible to every part of the class: one KeHoachMon_BLL instance, four DataTable
' fields and two DataView fields.
Imports GarviLin.BLL.Business
Imports GarviLin.BLL.Catalogue
Imports GarviLin.Entity.Catalogue
Imports GarviLin.Entity.DAO
Imports GarviLin.Entity.DataDefinition
Imports GarviLin.BLL.ScheduleView
Imports GarviLin.UniLibrary
Imports GarviLin.UniLibrary.UniControl
Imports GarviLin.UniLibrary.Utilities
Imports C1.Win.C1FlexGrid
Imports GarviLin.DAL.ScheduleView
Imports GarviLin.Client.KeHoachBienSoanForm
Imports GarviLin.DAL.Business
Imports GarviLin.Entity.ScheduleView
Imports GarviLin.DAL


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmKeHoachMonChiTietList
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#Region " Declare variables "

    ''' <summary>
    ''' These reference-type fields start as Nothing, so each must be assigned before its members
    ''' are used.
    ''' </summary>
    Private clsKHMon As KeHoachMon_BLL
    Private mdtLop As DataTable
    ''' <summary>
    ''' One declaration here creates two separate DataTable fields.
    ''' </summary>
    Private dtPhongHoc, dtGiaoVien As DataTable
    Private dtChuyenDe As DataTable
    Private dvNghiToanTruong As DataView
    Private dvKhTuan As DataView

#End Region

End Class
