<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKeHoachMonSucCang
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grdView = New System.Windows.Forms.DataGridView
        Me.lblTieu_de = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'grdView
        '
        Me.grdView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdView.Name = "grdView"
        Me.grdView.ReadOnly = True
        Me.grdView.AllowUserToAddRows = False
        '
        'lblTieu_de
        '
        Me.lblTieu_de.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTieu_de.Name = "lblTieu_de"
        Me.lblTieu_de.Size = New System.Drawing.Size(800, 30)
        Me.lblTieu_de.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmKeHoachMonSucCang
        '
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.grdView)
        Me.Controls.Add(Me.lblTieu_de)
        Me.Name = "frmKeHoachMonSucCang"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sức căng kế hoạch"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdView As System.Windows.Forms.DataGridView
    Friend WithEvents lblTieu_de As System.Windows.Forms.Label
End Class
