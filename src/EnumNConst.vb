''' <summary>Enums and constants the forms name as EnumNConst.*.</summary>
Public Module EnumNConst
    ''' <summary>A class's shift (svLop.Ca_hoc), in the order of the forms' "Ca Sáng", "Ca Chiều", "Ca Tối".</summary>
    Public Enum eCA_HOC
        Sang = 0
        Chieu = 1
        Toi = 2
    End Enum
End Module
