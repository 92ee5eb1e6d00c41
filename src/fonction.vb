Imports C1.Win.C1FlexGrid
Imports GarviLin.BLL.Business
''' <summary>Labels of the timetable's slots and the look of grids' fixed cells.</summary>
Public Module fonction
    ''' <summary>Day d (0 = Monday): "Thứ 2" … "Chủ nhật".</summary>
    Public Function Get_Thu(ByVal d As Object) As String
        Dim n As Integer = CInt(d)
        Return If(n >= 6, "Chủ nhật", "Thứ " & (n + 2).ToString)
    End Function

    ''' <summary>The shift of period group g of the day: "Sáng", "Chiều", "Tối".</summary>
    Public Function Get_Ca(ByVal g As Object) As String
        Return Scheduling_BLL.Ten_ca(CInt(g) \ Scheduling_BLL.So_nhom_tiet_ca)
    End Function

    ''' <summary>The periods of period group g inside its shift: "Tiết 1-3", "Tiết 4-6".</summary>
    Public Function Get_Nhom_tiet(ByVal g As Object) As String
        Dim k As Integer = CInt(g) Mod Scheduling_BLL.So_nhom_tiet_ca
        Return "Tiết " & (k * Scheduling_BLL.So_tiet_nhom + 1).ToString & "-" & ((k + 1) * Scheduling_BLL.So_tiet_nhom).ToString
    End Function

    ''' <summary>The week's teaching days into cmbThu, the day's period groups into cmbNhom.</summary>
    Public Sub Nap_thu_nhom(ByVal cmbThu As ComboBox, ByVal cmbNhom As ComboBox)
        For d As Integer = 0 To Scheduling_BLL.Ngay_tuan() - 1
            cmbThu.Items.Add(Get_Thu(d))
        Next
        For g As Integer = 0 To Scheduling_BLL.So_nhom_tiet_ngay - 1
            cmbNhom.Items.Add(Get_Ca(g) & " - " & Get_Nhom_tiet(g))
        Next
    End Sub

    ''' <summary>Fixed cells grey and bold, data cells white with light borders.</summary>
    Public Sub Format_fix_region(ByVal fg As C1FlexGrid)
        fg.Styles.Fixed.BackColor = Color.FromName("Control")
        fg.Styles.Fixed.Border.Color = Color.SandyBrown
        fg.Styles.Fixed.Font = New Font("Times New Roman", 10, FontStyle.Bold)
        fg.Styles.Fixed.TextAlign = TextAlignEnum.CenterCenter
        fg.Styles.Fixed.WordWrap = True
        fg.Styles.Normal.BackColor = Color.White
        fg.Styles.Normal.Border.Color = Color.SandyBrown
        fg.Styles.Normal.Font = New Font("Times New Roman", 10, FontStyle.Regular)
    End Sub
End Module
