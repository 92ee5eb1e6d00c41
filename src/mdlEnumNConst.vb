''' <summary>
''' Holds shared enumerations only, with no state or logic of its own.
''' </summary>
Module mdlEnumNConst
    Public Enum CtrlType
        None = 0
        TextBox = 1
        ComboBox = 2
        ListBox = 3
        CheckBox = 4
        RadioButton = 5
        DateTimePicker = 6
        LinkLabel = 7
    End Enum
    Public Enum LoaiSuKien
        ''' <summary>
        ''' Members get implicit values 0, 1 and 2 in declaration order.
        ''' </summary>
        Them
        Sua
        Xoa
    End Enum

    Public Enum DatabaseType
        SQLExpress = 0
        SQLServer = 1
    End Enum

End Module
