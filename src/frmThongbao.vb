''' <summary>
''' Message dialog that Thongbao fills, shows modally and reads DialogResult from.
''' </summary>
Public Class frmThongbao
End Class
