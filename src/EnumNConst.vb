''' <summary>Enums and constants the forms name as EnumNConst.*.</summary>
Public Module EnumNConst
    ''' <summary>A class's shift (svLop.Ca_hoc), in the order of the forms' "Ca Sáng", "Ca Chiều", "Ca Tối".</summary>
    Public Enum eCA_HOC
        Sang = 0
        Chieu = 1
        Toi = 2
    End Enum
    ''' <summary>The customer code (system parameter Don_vi_su_dung), read by Doc_tham_so_he_thong.</summary>
    Public Don_vi_su_dung As String = ""

    ''' <summary>Reads the system parameters into the fields above.</summary>
    Public Sub Doc_tham_so_he_thong()
        Don_vi_su_dung = New GarviLin.BLL.Business.ThamSoHeThong_BLL().Doc_tham_so("Don_vi_su_dung")
    End Sub
End Module
