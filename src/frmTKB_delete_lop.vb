''' <summary>
''' Dialog that fills a checkable tree on load and closes on either button; the caller reads
''' OK_click and dsID_lops afterwards to learn whether Delete was pressed and which IDs were
''' checked.
''' </summary>
Public Class frmTKB_Delete_lop
    ''' <summary>
    ''' Stays False unless cmdDelete is clicked, so closing by Exit or the window's close box reads
    ''' as a cancel.
    ''' </summary>
    Private _ok_click As Boolean = False

    Private Sub frmTKB_delete_lop_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TreeViewLopCheck1.Load_TreeView()
    End Sub
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    Private Sub frmTKB_delete_lop_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' A new gradient brush sized to the form is made on each paint and disposed right after
        ' filling.
        Dim br As Brush = New System.Drawing.Drawing2D.LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height), gBgColor1, gBgColor2, 90.0F)
        e.Graphics.FillRectangle(br, 0, 0, Me.Width, Me.Height)
        br.Dispose()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        _ok_click = True
        Me.Close()
    End Sub

    Public ReadOnly Property OK_click() As Boolean
        Get
            Return _ok_click
        End Get
    End Property
    Public ReadOnly Property dsID_lops() As String
        Get
            ' Read by the caller after the form closes; the value comes from the tree control's
            ' ID_lop_list.
            Return TreeViewLopCheck1.ID_lop_list
        End Get
    End Property

End Class
