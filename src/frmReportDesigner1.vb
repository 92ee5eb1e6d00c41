''' <summary>
''' Gives typed, culture-aware access to a form's embedded resources: a report definition string,
''' two tray positions and an image list stream. Each property reads through the shared
''' ResourceManager, which is built lazily on first use and then cached. Each lookup passes the
''' shared Culture value.
''' </summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
Friend Class frmReportDesigner1

    Private Shared resourceMan As Global.System.Resources.ResourceManager

    ''' <summary>
    ''' Nothing by default, so lookups fall back to the current UI culture.
    ''' </summary>
    Private Shared resourceCulture As Global.System.Globalization.CultureInfo

    Friend Sub New()
        MyBase.New()
    End Sub

    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                ' Built from the "UniSchedule.frmReportDesigner" resource set in the assembly
                ' containing frmReportDesigner.
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("UniSchedule.frmReportDesigner", GetType(frmReportDesigner).Assembly)
                resourceMan = temp
            End If
            Return resourceMan
        End Get
    End Property

    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return resourceCulture
        End Get
        Set(ByVal value As Global.System.Globalization.CultureInfo)
            ' The new culture applies to later property reads only, not to values already
            ' returned.
            resourceCulture = value
        End Set
    End Property

    Friend Shared ReadOnly Property _c1r_ReportDefinition() As String
        Get
            ' Resource keys keep their dots, while property names use underscores in their place.
            Return ResourceManager.GetString("_c1r.ReportDefinition", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property _c1r_TrayLocation() As System.Drawing.Point
        Get
            Dim obj As Object = ResourceManager.GetObject("_c1r.TrayLocation", resourceCulture)
            ' If the key is missing, obj is Nothing, and VB's CType turns that into an empty Point
            ' (0,0) rather than throwing.
            Return CType(obj, System.Drawing.Point)
        End Get
    End Property

    Friend Shared ReadOnly Property _imgList_ImageStream() As System.Windows.Forms.ImageListStreamer
        Get
            Dim obj As Object = ResourceManager.GetObject("_imgList.ImageStream", resourceCulture)
            ' A missing key returns Nothing here, because the target is a reference type.
            Return CType(obj, System.Windows.Forms.ImageListStreamer)
        End Get
    End Property

    Friend Shared ReadOnly Property _imgList_TrayLocation() As System.Drawing.Point
        Get
            Dim obj As Object = ResourceManager.GetObject("_imgList.TrayLocation", resourceCulture)
            Return CType(obj, System.Drawing.Point)
        End Get
    End Property
End Class
