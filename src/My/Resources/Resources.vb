Option Strict Off
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        ''' <summary>
        ''' Created on first use of ResourceManager and reused for every lookup after that.
        ''' </summary>
        Private resourceMan As Global.System.Resources.ResourceManager
        
        ''' <summary>
        ''' Stays Nothing unless Culture is set, and a Nothing culture makes each lookup use the
        ''' current thread's CurrentUICulture.
        ''' </summary>
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                ' No resources are loaded until the first property below is read.
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    ' The base name must match this assembly's embedded resource name. Renaming
                    ' the root namespace or the resource file without updating it makes lookups
                    ' throw MissingManifestResourceException.
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("JPEG_VIEWER1.Resources", GetType(Resources).Assembly)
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
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                ' Nothing here means lookups follow the thread's UI culture, not the invariant
                ' culture.
                Return resourceCulture
            End Get
            Set
                ' This changes every later lookup through this module on all threads, because the
                ' field is shared by the module.
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Looks up a resource of a non-string type similar to System.Drawing.Icon.
        '''</summary>
        Friend ReadOnly Property Camera() As System.Drawing.Icon
            Get
                ' The key must match the resource entry name exactly. An entry of another type
                ' makes the cast throw InvalidCastException.
                Return CType(ResourceManager.GetObject("Camera", resourceCulture),System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a resource of a non-string type similar to System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Gear() As System.Drawing.Bitmap
            Get
                ' The image properties below follow the same rules as Camera, each with its own
                ' key.
                Return CType(ResourceManager.GetObject("Gear", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a resource of a non-string type similar to System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property GoFront() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("GoFront", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a resource of a non-string type similar to System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property GoNext() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("GoNext", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a resource of a non-string type similar to System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property GoPause() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("GoPause", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a resource of a non-string type similar to System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property GoPlay() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("GoPlay", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a resource of a non-string type similar to System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property GoPrev() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("GoPrev", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a resource of a non-string type similar to System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property GoStop() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("GoStop", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a resource of a non-string type similar to System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property IconError() As System.Drawing.Bitmap
            Get
                ' IconError through IconQuestion return Bitmap objects, not Icon objects.
                Return CType(ResourceManager.GetObject("IconError", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a resource of a non-string type similar to System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property IconExclamation() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("IconExclamation", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a resource of a non-string type similar to System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property IconInformation() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("IconInformation", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a resource of a non-string type similar to System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property IconQuestion() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("IconQuestion", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a resource of a non-string type similar to System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Timer() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Timer", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a resource of a non-string type similar to System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Tips() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Tips", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
