' Shows any object a caller puts in the public data field in a grid whose columns are built from
' that source, then lets the user export the grid to Excel or close the form. The caller must set
' data before the form loads, because only the load handler binds it. Errors during loading and
' grid data errors are swallowed without notice.
Imports System.Drawing.Drawing2D

Imports GarviLin.DAL.XetTuyen
Public Class frmXemCacTruongDuLieu
    Public data As Object
    Private Sub frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Call SetUpDataGridView(dgvDanhSach)
            ' Columns are generated from the bound source, so the form needs no fixed column
            ' layout.
            dgvDanhSach.AutoGenerateColumns = True
            dgvDanhSach.DataSource = data
        Catch ex As Exception
        End Try
    End Sub
    Private Sub frmMonHocList_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Using backBrush As Brush = New LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height), gBgColor1, gBgColor2, 90.0F)
            e.Graphics.FillRectangle(backBrush, 0, 0, Me.Width, Me.Height)
        End Using
    End Sub
   
    ''' <summary>
    ''' Handling DataError, even with an empty body, stops the grid from showing its default error
    ''' dialog for bad cell values.
    ''' </summary>
    Private Sub dgvDanhSach_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvDanhSach.DataError
        Try
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdExportExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExportExcel.Click
        Try
            ' A form opened without data would export an empty grid, so the user gets a notice
            ' instead.
            If dgvDanhSach.DataSource Is Nothing Then
                Thongbao("Không có dữ liệu !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
                Exit Sub
            End If
            Dim exp As New GarviLin.UniLibrary.ExportToExcel()
            exp.ExportFromDataGridViewToExcel(dgvDanhSach, Nothing, 1, 1, "Times New Roman", 12)
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub
End Class
