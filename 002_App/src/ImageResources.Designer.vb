Option Strict On
Option Explicit On


'''<summary>
'''  Provides strongly-typed access to the localized resources for this ImageResources module.
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
Friend Module ImageResources
    
    Private _resMan As Global.System.Resources.ResourceManager
    
    Private _resCulture As Global.System.Globalization.CultureInfo
    
    '''<summary>
    '''  Returns the cached ResourceManager instance used by this class.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(_resMan, Nothing) Then
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("App.ImageResources", GetType(ImageResources).Assembly)
                _resMan = temp
            End If
            Return _resMan
        End Get
    End Property
    
    '''<summary>
    '''  Overrides the current thread's CurrentUICulture property for all
    '''  resource lookups using this strongly typed resource class.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Friend Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return _resCulture
        End Get
        Set
            _resCulture = value
        End Set
    End Property
    
    Friend ReadOnly Property amalogo1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("amalogo1", _resCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property amalogo2() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("amalogo2", _resCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property back1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("back1", _resCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property BlueTriangeLarge() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("BlueTriangeLarge", _resCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property BlueTriangleMedium() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("BlueTriangleMedium", _resCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property BlueTriangleSmall() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("BlueTriangleSmall", _resCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property BlueTriangeExtraLarge() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("BlueTriangeExtraLarge", _resCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Check28x16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Check28x16", _resCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property CL28x16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CL28x16", _resCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Delete() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Delete", _resCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property DeleteSmall() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DeleteSmall", _resCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property DeleteTrans() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DeleteTrans", _resCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Help_16x16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Help_16x16", _resCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Jasper_Icon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Jasper_Icon", _resCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Logo() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Logo", _resCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property NS28x16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NS28x16", _resCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property StudentCancel28x16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("StudentCancel28x16", _resCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property SubsequentCancel28x16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("SubsequentCancel28x16", _resCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property TeacherCancel28x16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("TeacherCancel28x16", _resCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Icon5448() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("wi005448", _resCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Icon6248() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("wi006248", _resCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Icon6432() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("wi006432", _resCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend ReadOnly Property Icon6448() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("wi006448", _resCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
End Module
