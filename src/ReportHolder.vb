''' <summary>
''' Wraps a C1Report so that its ToString gives the report name, or a fixed label when that name is
''' empty.
''' </summary>
Public Class ReportHolder
    Public ReadOnly Report As C1.C1Report.C1Report
    Public Sub New(ByVal report As C1.C1Report.C1Report)
        Me.Report = report
    End Sub
    Public Overrides Function ToString() As String
        Dim r As String = Me.Report.ReportName
        ' An empty name is replaced so the displayed text is never blank.
        If r.Length = 0 Then
            r = "Unnamed Report"
        End If
        Return r
    End Function
End Class
