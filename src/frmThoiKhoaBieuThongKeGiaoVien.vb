''' <summary>
''' Shows a per-teacher count table passed in by the caller, with morning, afternoon, evening and
''' total columns. On Load the table is bound to the grid, the fixed cells are styled, and rows are
''' numbered and captioned. Any count above its weekly limit is then painted red.
''' </summary>
Public Class frmThoiKhoaBieuThongKeGiaoVien
    Private mdt As DataTable

    Public Sub New(ByVal dt As DataTable)
        MyBase.New()
        InitializeComponent()
        ' The table is only kept here; it is bound to the grid when the form loads.
        mdt = dt
    End Sub

    Private Sub frmThoiKhoaBieuThongKeGiaoVien_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim cs As C1.Win.C1FlexGrid.CellStyle
        fg.DataSource = mdt
        fg.Rows.Fixed = 1
        fg.Cols.Fixed = 1
        Flexgrid_setup(fg)
        fonction.Format_fix_region(fg)
        ' The local Format_fix_region runs last, so its Fixed_Style is what the header row and
        ' number column end up with.
        Call Format_fix_region(fg)

        For i As Integer = 1 To fg.Rows.Count - 1
            fg.Item(i, 0) = i.ToString()
        Next
        fg.Rows(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        fg.Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        fg.Cols(0).Width = 60
        fg.Cols("Ten_giaovien").Width = 200
        fg.Cols("Sang").Width = 70
        fg.Cols("Chieu").Width = 70
        fg.Cols("Toi").Width = 70
        fg.Cols("Tong").Width = 70

        fg.Item(0, 0) = "STT"
        fg.Cols("Ten_giaovien").Caption = "Họ và tên"
        fg.Cols("Sang").Caption = "Sáng"
        fg.Cols("Chieu").Caption = "Chiều"
        fg.Cols("Toi").Caption = "Tối"
        fg.Cols("Tong").Caption = "Tổng số tiết"

        fg.Cols("Sang").TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        fg.Cols("Chieu").TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        fg.Cols("Toi").TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        fg.Cols("Tong").TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

        cs = fg.Styles.Add("StyleGiao_vien")
        cs.BackColor = Color.Red

        For i As Integer = 1 To fg.Rows.Count - 1
            ' Prefixing "0" turns an empty cell into 0 and leaves "12" as 12. E.g. with
            ' So_nhom_tiet_ca 2 and Ngay_tuan 6 the limit is 12, so 13 turns red. Column indexes 2
            ' to 5 assume Sang, Chieu, Toi and Tong follow Ten_giaovien.
            If CInt("0" & fg.Item(i, "Sang").ToString()) > So_nhom_tiet_ca * Ngay_tuan Then
                fg.SetCellStyle(i, 2, fg.Styles("StyleGiao_vien"))
            End If
            If CInt("0" & fg.Item(i, "Chieu").ToString()) > So_nhom_tiet_ca * Ngay_tuan Then
                fg.SetCellStyle(i, 3, fg.Styles("StyleGiao_vien"))
            End If
            If CInt("0" & fg.Item(i, "Toi").ToString()) > So_nhom_tiet_ca * Ngay_tuan Then
                fg.SetCellStyle(i, 4, fg.Styles("StyleGiao_vien"))
            End If
            If CInt("0" & fg.Item(i, "Tong").ToString()) > So_nhom_tiet_ngay * Ngay_tuan Then
                fg.SetCellStyle(i, 5, fg.Styles("StyleGiao_vien"))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Applies Fixed_Style to every cell of the fixed rows and to the fixed columns of every row.
    ''' It loops over Rows.Fixed and Cols.Fixed, so it must run after they are set.
    ''' </summary>
    Private Sub Format_fix_region(ByVal fg As C1.Win.C1FlexGrid.C1FlexGrid)
        Dim i As Integer
        For i = 0 To fg.Rows.Fixed - 1 ' Vùng không sắp xếp
            For j As Integer = 0 To fg.Cols.Count - 1
                fg.SetCellStyle(i, j, fg.Styles("Fixed_Style"))
            Next
        Next
        For i = 0 To fg.Rows.Count - 1
            For j As Integer = 0 To fg.Cols.Fixed - 1
                fg.SetCellStyle(i, j, fg.Styles("Fixed_Style"))
            Next
        Next
    End Sub

End Class
