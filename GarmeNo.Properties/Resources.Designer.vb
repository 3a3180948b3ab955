
'''<summary>
'''  A strongly-typed resource class, for looking up localized strings, etc.
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
Friend Class Resources
    
    Private Shared resourceMan As Global.System.Resources.ResourceManager
    
    Private Shared resourceCulture As Global.System.Globalization.CultureInfo
    
    <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
    Friend Sub New()
        MyBase.New
    End Sub
    
    '''<summary>
    '''  Returns the cached ResourceManager instance used by this class.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("GarmeNo.Properties.Resources", GetType(Resources).Assembly)
                resourceMan = temp
            End If
            Return resourceMan
        End Get
    End Property
    
    '''<summary>
    '''  Overrides the current thread's CurrentUICulture property for all
    '''  resource lookups using this strongly typed resource class.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return resourceCulture
        End Get
        Set
            resourceCulture = value
        End Set
    End Property
    
    Friend Shared ReadOnly Property book_micro() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("book_micro", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend Shared ReadOnly Property calculator_micro() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("calculator_micro", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend Shared ReadOnly Property calendar_microl() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("calendar_microl", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend Shared ReadOnly Property chart_micro() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("chart_micro", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend Shared ReadOnly Property clock_micro() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("clock_micro", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend Shared ReadOnly Property email_micro() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("email_micro", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend Shared ReadOnly Property event_micro() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("event_micro", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend Shared ReadOnly Property event_small() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("event_small", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend Shared ReadOnly Property folders_micro() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("folders_micro", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend Shared ReadOnly Property folders_small() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("folders_small", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend Shared ReadOnly Property graph_micro() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("graph_micro", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend Shared ReadOnly Property idea_micro() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("idea_micro", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Image() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Image", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend Shared ReadOnly Property meeting_micro() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("meeting_micro", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend Shared ReadOnly Property options_micro() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("options_micro", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend Shared ReadOnly Property options_small() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("options_small", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend Shared ReadOnly Property pie_micro() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("pie_micro", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend Shared ReadOnly Property pie_small() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("pie_small", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend Shared ReadOnly Property puzzle() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("puzzle", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend Shared ReadOnly Property save_micro() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("save_micro", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend Shared ReadOnly Property tumps_up_micro() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("tumps up_micro", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend Shared ReadOnly Property whiteboard_micro() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("whiteboard_micro", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
End Class
