Option Strict On
Option Explicit On


Imports TELDARA.HumanRource.Report
Namespace Global.Resources
'''<summary>
'''  A strongly-typed resource class, for looking up localized strings, etc.
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"), _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
 Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
Friend Module ImageResources

    Private resourceMan As Global.System.Resources.ResourceManager

    Private resourceCulture As Global.System.Globalization.CultureInfo

    '''<summary>
    '''  Returns the cached ResourceManager instance used by this class.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("TELDARA.HumanRource.Report.Resources", GetType(ImageResources).Assembly)
                resourceMan = temp
            End If
            Return resourceMan
        End Get
    End Property

    '''<summary>
    '''  Overrides the current thread's CurrentUICulture property for all
    '''  resource lookups using this strongly typed resource class.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return resourceCulture
        End Get
        Set(ByVal value As Global.System.Globalization.CultureInfo)
            resourceCulture = value
        End Set
    End Property

    Friend ReadOnly Property Image223() As System.Drawing.Bitmap
        Get
            Dim obj As System.Object = ResourceManager.GetObject("_223", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon226() As System.Drawing.Icon
        Get
            Dim obj As System.Object = ResourceManager.GetObject("_226", resourceCulture)
            Return CType(obj,System.Drawing.Icon)
        End Get
    End Property

    Friend ReadOnly Property Image227() As System.Drawing.Bitmap
        Get
            Dim obj As System.Object = ResourceManager.GetObject("_227", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Icon228() As System.Drawing.Icon
        Get
            Dim obj As System.Object = ResourceManager.GetObject("_228", resourceCulture)
            Return CType(obj,System.Drawing.Icon)
        End Get
    End Property

    Friend ReadOnly Property Icon229() As System.Drawing.Icon
        Get
            Dim obj As System.Object = ResourceManager.GetObject("_229", resourceCulture)
            Return CType(obj,System.Drawing.Icon)
        End Get
    End Property

    Friend ReadOnly Property Image230() As System.Drawing.Bitmap
        Get
            Dim obj As System.Object = ResourceManager.GetObject("_230", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property ReportButton() As System.Drawing.Bitmap
        Get
            Dim obj As System.Object = ResourceManager.GetObject("b_report1", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property WipoButton() As System.Drawing.Bitmap
        Get
            Dim obj As System.Object = ResourceManager.GetObject("b_WIPO", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Customer2Button() As System.Drawing.Bitmap
        Get
            Dim obj As System.Object = ResourceManager.GetObject("b_customer_2", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Customer3Button() As System.Drawing.Bitmap
        Get
            Dim obj As System.Object = ResourceManager.GetObject("b_customer_3", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image17() As System.Drawing.Bitmap
        Get
            Dim obj As System.Object = ResourceManager.GetObject("17", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image169() As System.Drawing.Bitmap
        Get
            Dim obj As System.Object = ResourceManager.GetObject("_169", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property SeminarIcon() As System.Drawing.Icon
        Get
            Dim obj As System.Object = ResourceManager.GetObject("SeminarIcon", resourceCulture)
            Return CType(obj,System.Drawing.Icon)
        End Get
    End Property

    Friend ReadOnly Property IconNewYear() As System.Drawing.Icon
        Get
            Dim obj As System.Object = ResourceManager.GetObject("IconNewYear", resourceCulture)
            Return CType(obj,System.Drawing.Icon)
        End Get
    End Property

    Friend ReadOnly Property IconMailGreatBelow() As System.Drawing.Icon
        Get
            Dim obj As System.Object = ResourceManager.GetObject("IconMailGreatBelow", resourceCulture)
            Return CType(obj,System.Drawing.Icon)
        End Get
    End Property

    Friend ReadOnly Property Image183() As System.Drawing.Bitmap
        Get
            Dim obj As System.Object = ResourceManager.GetObject("_183", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image191() As System.Drawing.Bitmap
        Get
            Dim obj As System.Object = ResourceManager.GetObject("_191", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image90() As System.Drawing.Bitmap
        Get
            Dim obj As System.Object = ResourceManager.GetObject("_90", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image229() As System.Drawing.Bitmap
        Get
            Dim obj As System.Object = ResourceManager.GetObject("_229", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property EmptyName() As System.Drawing.Bitmap
        Get
            Dim obj As System.Object = ResourceManager.GetObject("emptyname", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Image326() As System.Drawing.Bitmap
        Get
            Dim obj As System.Object = ResourceManager.GetObject("_326", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property SelectAll() As System.Drawing.Bitmap
        Get
            Dim obj As System.Object = ResourceManager.GetObject("Select_All", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
End Module
End Namespace
