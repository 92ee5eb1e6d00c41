''' <summary>Enums and constants the forms name as EnumNConst.*.</summary>
Public Module EnumNConst
    ''' <summary>A class's shift (svLop.Ca_hoc), in the order of the forms' "Ca Sáng", "Ca Chiều", "Ca Tối".</summary>
    Public Enum eCA_HOC
        Sang = 0
        Chieu = 1
        Toi = 2
    End Enum

    ''' <summary>What frmThoiKhoaBieuMain shows: the unplaced events, or the week by class, lecturer or room.</summary>
    Public Enum REPORT_TYPE
        THEO_SUKIEN
        THEO_LOP
        THEO_GIAOVIEN
        THEO_PHONG
    End Enum

    ''' <summary>A grid cell (the cell cut in the timetable); New() is no cell (-1, -1).</summary>
    Public Class my_Cell
        Public Row As Integer = -1
        Public Col As Integer = -1
        Public Sub New()
        End Sub
        Public Sub New(ByVal row As Integer, ByVal col As Integer, ByVal chon As Boolean)
            Me.Row = row
            Me.Col = col
        End Sub
    End Class

    ''' <summary>The customer code (system parameter Don_vi_su_dung), read by Doc_tham_so_he_thong.</summary>
    Public Don_vi_su_dung As String = ""
    ''' <summary>Period groups in a shift and in a day; teaching days in a week.</summary>
    Public So_nhom_tiet_ca As Integer = GarviLin.BLL.Business.Scheduling_BLL.So_nhom_tiet_ca
    Public So_nhom_tiet_ngay As Integer = GarviLin.BLL.Business.Scheduling_BLL.So_nhom_tiet_ngay
    Public Ngay_tuan As Integer = 6

    ''' <summary>Reads the system parameters the forms keep in globals.</summary>
    Public Sub Doc_tham_so_he_thong()
        Don_vi_su_dung = gDon_vi_su_dung
        Ngay_tuan = GarviLin.BLL.Business.Scheduling_BLL.Ngay_tuan()
    End Sub
End Module
