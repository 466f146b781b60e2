Option Strict On
Option Explicit On


Namespace My.Resources
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '<summary>
        '  Returns the cached ResourceManager instance used by this class.
        '</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("CircleProgresswait.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '<summary>
        '  Overrides the current thread's CurrentUICulture property for all
        '  resource lookups using this strongly typed resource class.
        '</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property
        
        '<summary>
        '  Looks up a localized resource of type Bitmap.
        '</summary>
        Friend ReadOnly Property a01() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("a01", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type Bitmap.
        '</summary>
        Friend ReadOnly Property a02() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("a02", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type Bitmap.
        '</summary>
        Friend ReadOnly Property a03() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("a03", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type Bitmap.
        '</summary>
        Friend ReadOnly Property a04() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("a04", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type Bitmap.
        '</summary>
        Friend ReadOnly Property a05() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("a05", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type Bitmap.
        '</summary>
        Friend ReadOnly Property a06() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("a06", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type Bitmap.
        '</summary>
        Friend ReadOnly Property a07() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("a07", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type Bitmap.
        '</summary>
        Friend ReadOnly Property a08() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("a08", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type Bitmap.
        '</summary>
        Friend ReadOnly Property a09() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("a09", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type Bitmap.
        '</summary>
        Friend ReadOnly Property a10() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("a10", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type Bitmap.
        '</summary>
        Friend ReadOnly Property a11() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("a11", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type Bitmap.
        '</summary>
        Friend ReadOnly Property a12() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("a12", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type Bitmap.
        '</summary>
        Friend ReadOnly Property a13() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("a13", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type Bitmap.
        '</summary>
        Friend ReadOnly Property a14() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("a14", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
