Imports System.IO
Imports NPOI.SS.UserModel
Imports GarviLin.BLL.Business

''' <summary>Reads the term's plan from an .xls/.xlsx file in the columns the plan's Excel export
''' writes (a header row with "Tên lớp" and "Ký hiệu", one row per plan row) and stores the
''' values into the plan rows they name (class, subject code, hour type, group, stage); the
''' passed table is cleared after, and the caller reloads it.</summary>
Public Class frmImportKeHoachTu_Excel
    ''' <summary>
    ''' The caller sets these before ShowDialog; mHoc_ky goes to the save and both appear in the
    ''' success message.
    ''' </summary>
    Public mHoc_ky As Integer
    Public mNam_hoc As String = ""
    ''' <summary>
    ''' The plan table passed to ShowDialog; Import ticks its rows through Chon, saves them and then
    ''' clears the table.
    ''' </summary>
    Private mdtKeHoachMon As DataTable

    ''' <summary>The export's headers of the values stored, and their plan columns.</summary>
    Private ReadOnly mCot As New Dictionary(Of String, String) From {{"STT", "STT_mon"}, {"Số tín chỉ", "So_hoc_trinh"}, {"Tổng số tiết", "Tong_so_tiet"},
        {"S.tiết X.Lịch", "So_tiet_ctdt"}, {"S.tiết/ tuần", "So_tiet_tuan"}, {"Chia cặp tiết", "Chia_cap_tiet"}, {"Từ tuần", "Tu_tuan"}, {"Đến tuần", "Den_tuan"},
        {"Từ ngày", "Tu_ngay"}, {"Đến ngày", "Den_ngay"}, {"Tuần thi", "Tuan_thi"}, {"Ngày thi", "Ngay_thi"}, {"Hình thức thi", "Hinh_thuc_thi"}, {"Ghi chú", "Ghi_chu"}}

    ''' <summary>
    ''' Keeps the table for Import, which needs at least one row because it reads ID_kh from the
    ''' first row.
    ''' </summary>
    Public Overloads Sub ShowDialog(ByVal dtbKeHoachMon As DataTable)
        mdtKeHoachMon = dtbKeHoachMon
        MyBase.ShowDialog()
    End Sub

    Private Sub cmdBrowse_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdBrowse.Click
        Using dlg As New OpenFileDialog With {.Filter = "Excel|*.xls;*.xlsx"}
            If dlg.ShowDialog() = DialogResult.OK Then txtFile.Text = dlg.FileName
        End Using
    End Sub

    Private Function CellText(ByVal c As ICell) As String
        If c Is Nothing Then Return ""
        ' Numeric cells give their plain number, e.g. 3 as "3" and 2.5 as "2.5"; other cells give
        ' their text trimmed, and a missing cell gives "".
        If c.CellType = CellType.Numeric Then Return c.NumericCellValue.ToString
        Return c.ToString.Trim
    End Function

    ''' <summary>Stores the file's rows; returns how many plan rows took values.</summary>
    Public Function Import(ByVal fileName As String) As Integer
        Dim sheet As ISheet
        Using fs As New FileStream(fileName, FileMode.Open, FileAccess.Read)
            ' Only the first sheet is read, and the stream is closed once the workbook is loaded.
            sheet = WorkbookFactory.Create(fs).GetSheetAt(0)
        End Using
        Dim head As New Dictionary(Of String, Integer), first As Integer = -1
        For r As Integer = sheet.FirstRowNum To sheet.LastRowNum
            Dim row As IRow = sheet.GetRow(r)
            If row Is Nothing Then Continue For
            Dim names As List(Of String) = row.Cells.Select(Function(c) CellText(c)).ToList
            ' The header row is the first row that holds both "Tên lớp" and "Ký hiệu"; for a
            ' repeated header the first column is kept, and data starts on the next row.
            If names.Contains("Tên lớp") AndAlso names.Contains("Ký hiệu") Then
                For Each c As ICell In row.Cells
                    If Not head.ContainsKey(CellText(c)) Then head.Add(CellText(c), c.ColumnIndex)
                Next
                first = r + 1
                Exit For
            End If
        Next
        ' The message reaches the user through cmdImport_Click's handler.
        If first < 0 Then Throw New Exception("Tệp không có dòng tiêu đề kế hoạch (Tên lớp, Ký hiệu)!")
        ' Lecturer and room lists, used to turn names in the file into IDs.
        Dim dtGV As DataTable = New GiangVien_BLL().DanhSachGiaoVien_GanKeHoachMon, dtPhong As DataTable = New PhongHoc_BLL().DanhSachPhongHocList
        Dim dv As New DataView(mdtKeHoachMon)
        ' Every row is unticked first, so the save takes only the rows that match a file row.
        For Each r As DataRowView In dv
            r("Chon") = False
        Next
        Dim n As Integer = 0
        For r As Integer = first To sheet.LastRowNum
            Dim row As IRow = sheet.GetRow(r)
            If row Is Nothing Then Continue For
            Dim v As Func(Of String, String) = Function(h) If(head.ContainsKey(h), CellText(row.GetCell(head(h))), "")
            ' The filter uses the class and subject code, plus hour type, group and stage when
            ' those columns exist; quotes are doubled for the filter syntax, and Val turns
            ' non-numeric text into 0.
            Dim key As String = "Ten_lop = '" & v("Tên lớp").Replace("'", "''") & "' AND Ky_hieu = '" & v("Ký hiệu").Replace("'", "''") & "'"
            If head.ContainsKey("Loại giờ") Then key &= " AND Ten_loai_gio = '" & v("Loại giờ").Replace("'", "''") & "'"
            If head.ContainsKey("Tốp thứ") Then key &= " AND Top_thu = " & Val(v("Tốp thứ"))
            If head.ContainsKey("Giai đoạn") Then key &= " AND Giai_doan = " & Val(v("Giai đoạn"))
            Dim found() As DataRow = mdtKeHoachMon.Select(key)
            ' File rows with no plan row are skipped; when several plan rows match, only the first
            ' takes the values.
            If found.Length = 0 Then Continue For
            Dim k As DataRow = found(0)
            For Each p As KeyValuePair(Of String, String) In mCot
                If Not head.ContainsKey(p.Key) Then Continue For
                Dim s As String = v(p.Key)
                ' Each value is converted by the column's type: text as is, "" to DBNull for
                ' dates, and other types through Val, e.g. "3" becomes 3 and "" becomes 0.
                If k.Table.Columns(p.Value).DataType Is GetType(String) Then
                    k(p.Value) = s
                ElseIf k.Table.Columns(p.Value).DataType Is GetType(Date) Then
                    k(p.Value) = If(s = "", DBNull.Value, CObj(CDate(s)))
                Else
                    k(p.Value) = Val(s)
                End If
            Next
            If head.ContainsKey("Họ tên") Then
                ' A lecturer is looked up by exact full name; an unknown name sets ID_cb to 0, and
                ' rooms follow the same rule.
                Dim gv() As DataRow = dtGV.Select("Ho_ten = '" & v("Họ tên").Replace("'", "''") & "'")
                k("ID_cb") = If(gv.Length > 0, gv(0)("ID_cb"), 0)
            End If
            If head.ContainsKey("Tên phòng") Then
                Dim ph() As DataRow = dtPhong.Select("Ten_phong = '" & v("Tên phòng").Replace("'", "''") & "'")
                k("ID_phong") = If(ph.Length > 0, ph(0)("ID_phong"), 0)
            End If
            k("Chon") = True
            ' n counts matched file rows, so a plan row matched twice is counted twice.
            n += 1
        Next
        ' The save takes the whole view with the Chon ticks and the plan ID of the first row.
        Call New KeHoachMon_BLL().LuuKeHoachMon(dv, CInt(mdtKeHoachMon.Rows(0)("ID_kh")), mHoc_ky.ToString, gobjUser.UserName)
        mdtKeHoachMon.Clear()
        Return n
    End Function

    Private Sub cmdImport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdImport.Click
        Try
            If Not File.Exists(txtFile.Text) Then
                Thongbao("Bạn phải chọn tệp Excel cần nhập!", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                Exit Sub
            End If
            Dim n As Integer = Import(txtFile.Text)
            Thongbao("Đã nhập " & n & " kế hoạch môn học kỳ " & mHoc_ky & " năm học " & mNam_hoc & " từ Excel!", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
            ' The form closes only after a successful import; on an error it stays open with the
            ' message.
            Me.Close()
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
