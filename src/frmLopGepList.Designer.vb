<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLopGepList
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.cmdDelete = New System.Windows.Forms.ToolStripButton()
        Me.cmdClose = New System.Windows.Forms.ToolStripButton()
        Me.grdViewLopGep = New System.Windows.Forms.DataGridView()
        Me.Chon = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Ten_lop_gep = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Ten_mon = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.So_lop_ghep = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.So_sv1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.chkAll1 = New System.Windows.Forms.CheckBox()
        Me.labSo_lop = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmdXoaTKB = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.grdViewLopGep, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.ToolStrip1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdDelete, Me.cmdXoaTKB, Me.cmdClose})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ToolStrip1.Size = New System.Drawing.Size(887, 25)
        Me.ToolStrip1.TabIndex = 56
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'cmdDelete
        '
        Me.cmdDelete.Image = Global.UniSchedule.My.Resources.Resources.Delete
        Me.cmdDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(52, 22)
        Me.cmdDelete.Text = "Xoá"
        '
        'cmdClose
        '
        Me.cmdClose.Image = Global.UniSchedule.My.Resources.Resources.Close
        Me.cmdClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(65, 22)
        Me.cmdClose.Text = "Thoát"
        '
        'grdViewLopGep
        '
        Me.grdViewLopGep.AllowUserToAddRows = False
        Me.grdViewLopGep.AllowUserToDeleteRows = False
        Me.grdViewLopGep.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdViewLopGep.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.grdViewLopGep.ColumnHeadersHeight = 30
        Me.grdViewLopGep.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Chon, Me.Ten_lop_gep, Me.Ten_mon, Me.So_lop_ghep, Me.So_sv1})
        Me.grdViewLopGep.Location = New System.Drawing.Point(0, 52)
        Me.grdViewLopGep.Name = "grdViewLopGep"
        Me.grdViewLopGep.RowHeadersWidth = 25
        Me.grdViewLopGep.Size = New System.Drawing.Size(887, 515)
        Me.grdViewLopGep.TabIndex = 57
        '
        'Chon
        '
        Me.Chon.DataPropertyName = "Chon"
        Me.Chon.FalseValue = "0"
        Me.Chon.HeaderText = "Chọn"
        Me.Chon.Name = "Chon"
        Me.Chon.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Chon.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Chon.TrueValue = "1"
        Me.Chon.Width = 50
        '
        'Ten_lop_gep
        '
        Me.Ten_lop_gep.DataPropertyName = "Ten_lop_gep"
        Me.Ten_lop_gep.HeaderText = "Tên lớp gép"
        Me.Ten_lop_gep.MinimumWidth = 200
        Me.Ten_lop_gep.Name = "Ten_lop_gep"
        Me.Ten_lop_gep.ReadOnly = True
        Me.Ten_lop_gep.Width = 200
        '
        'Ten_mon
        '
        Me.Ten_mon.DataPropertyName = "Ten_mon"
        Me.Ten_mon.HeaderText = "Học phần"
        Me.Ten_mon.MinimumWidth = 300
        Me.Ten_mon.Name = "Ten_mon"
        Me.Ten_mon.ReadOnly = True
        Me.Ten_mon.Width = 400
        '
        'So_lop_ghep
        '
        Me.So_lop_ghep.DataPropertyName = "So_lop_ghep"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.So_lop_ghep.DefaultCellStyle = DataGridViewCellStyle7
        Me.So_lop_ghep.HeaderText = "Số lớp ghép"
        Me.So_lop_ghep.Name = "So_lop_ghep"
        '
        'So_sv1
        '
        Me.So_sv1.DataPropertyName = "So_sv"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.So_sv1.DefaultCellStyle = DataGridViewCellStyle8
        Me.So_sv1.HeaderText = "Số SV"
        Me.So_sv1.Name = "So_sv1"
        Me.So_sv1.Width = 60
        '
        'chkAll1
        '
        Me.chkAll1.AutoSize = True
        Me.chkAll1.BackColor = System.Drawing.Color.Transparent
        Me.chkAll1.Location = New System.Drawing.Point(41, 28)
        Me.chkAll1.Name = "chkAll1"
        Me.chkAll1.Size = New System.Drawing.Size(100, 20)
        Me.chkAll1.TabIndex = 108
        Me.chkAll1.Text = "Chọn tất cả"
        Me.chkAll1.UseVisualStyleBackColor = False
        '
        'labSo_lop
        '
        Me.labSo_lop.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labSo_lop.BackColor = System.Drawing.Color.Transparent
        Me.labSo_lop.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labSo_lop.ForeColor = System.Drawing.Color.Brown
        Me.labSo_lop.Location = New System.Drawing.Point(803, 28)
        Me.labSo_lop.Name = "labSo_lop"
        Me.labSo_lop.Size = New System.Drawing.Size(72, 20)
        Me.labSo_lop.TabIndex = 110
        Me.labSo_lop.Text = "0"
        Me.labSo_lop.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(699, 28)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(96, 20)
        Me.Label11.TabIndex = 109
        Me.Label11.Text = "Tổng số lớp:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdXoaTKB
        '
        Me.cmdXoaTKB.Image = Global.UniSchedule.My.Resources.Resources.Delete
        Me.cmdXoaTKB.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdXoaTKB.Name = "cmdXoaTKB"
        Me.cmdXoaTKB.Size = New System.Drawing.Size(175, 22)
        Me.cmdXoaTKB.Text = "Xóa TKB lớp ghép tuần"
        '
        'frmLopGepList
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(887, 568)
        Me.Controls.Add(Me.labSo_lop)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.chkAll1)
        Me.Controls.Add(Me.grdViewLopGep)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.KeyPreview = True
        Me.Name = "frmLopGepList"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Danh sách lớp học ghép"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.grdViewLopGep, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents grdViewLopGep As System.Windows.Forms.DataGridView
    Friend WithEvents chkAll1 As System.Windows.Forms.CheckBox
    Friend WithEvents labSo_lop As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Chon As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Ten_lop_gep As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Ten_mon As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents So_lop_ghep As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents So_sv1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmdXoaTKB As System.Windows.Forms.ToolStripButton
End Class
