''' <summary>Labels the timetable grids show.</summary>
Public Module fonction
    ''' <summary>The shift's name: 0 "Sáng", 1 "Chiều", 2 "Tối" (eCA_HOC).</summary>
    Public Function Get_Ca(ByVal Ca As Object) As String
        Select Case CInt(Ca)
            Case EnumNConst.eCA_HOC.Sang : Return "Sáng"
            Case EnumNConst.eCA_HOC.Chieu : Return "Chiều"
            Case EnumNConst.eCA_HOC.Toi : Return "Tối"
        End Select
        Return ""
    End Function
End Module
