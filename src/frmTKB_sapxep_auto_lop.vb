''' <summary>Chooses the classes whose week frmThoiKhoaBieuMain schedules automatically.</summary>
Public Class frmTKB_sapxep_auto_lop
    ''' <summary>
    ''' Stays False unless cmdOK is clicked, so closing through cmdExit or the window's close box
    ''' reads as a cancel through OK_click.
    ''' </summary>
    Private _ok_click As Boolean = False

    Private Sub frmTKB_sapxep_auto_lop_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TreeViewLopCheck1.Load_TreeView()
    End Sub

    Private Sub frmTKB_sapxep_auto_lop_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' Fills the whole form with a vertical gradient at angle 90 between the shared colours
        ' gBgColor1 and gBgColor2, and the brush is disposed after each paint.
        Dim br As Brush = New System.Drawing.Drawing2D.LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height), gBgColor1, gBgColor2, 90.0F)
        e.Graphics.FillRectangle(br, 0, 0, Me.Width, Me.Height)
        br.Dispose()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Set before Close so the caller, reading OK_click after ShowDialog returns, knows the
        ' choice was confirmed.
        _ok_click = True
        Me.Close()
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    Public ReadOnly Property OK_click() As Boolean
        Get
            Return _ok_click
        End Get
    End Property

    ''' <summary>The ticked classes, "-1,12,15" ("-1" for none).</summary>
    Public ReadOnly Property dsID_lops() As String
        Get
            Return TreeViewLopCheck1.ID_lop_list
        End Get
    End Property
End Class
