Public Module mdlMsg
    ''' <summary>Shows a message in frmThongbao with the text aligned as asked; Yes/No styles
    ''' give Yes and No buttons, the others OK.</summary>
    Public Function Thongbao(ByVal msg As String, Optional ByVal style As MsgBoxStyle = MsgBoxStyle.Information, Optional ByVal title As String = "Thông báo", Optional ByVal align As ContentAlignment = ContentAlignment.MiddleCenter) As MsgBoxResult
        Using frm As New frmThongbao
            frm.Text = title
            frm.lblThongbao.Text = msg
            frm.lblThongbao.TextAlign = align
            Dim yesNo As Boolean = (style And MsgBoxStyle.YesNo) = MsgBoxStyle.YesNo
            frm.cmdYes.Visible = yesNo
            frm.cmdNo.Visible = yesNo
            frm.cmdOK.Visible = Not yesNo
            frm.ShowDialog()
            If frm.DialogResult = DialogResult.Yes Then Return MsgBoxResult.Yes
            If frm.DialogResult = DialogResult.No Then Return MsgBoxResult.No
            Return MsgBoxResult.Ok
        End Using
    End Function
End Module
