Option Strict On
Option Explicit On

Imports System

'''<summary>
'''  A strongly-typed resource class, for looking up localized strings, etc.
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
Friend Module EmbeddedFiles
    
    Private resourceMan As Global.System.Resources.ResourceManager
    
    Private resourceCulture As Global.System.Globalization.CultureInfo
    
    '''<summary>
    '''  Returns the cached ResourceManager instance used by this class.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Sherpa_Bee_1._1_Installer.EmbeddedFiles", GetType(EmbeddedFiles).Assembly)
                resourceMan = temp
            End If
            Return resourceMan
        End Get
    End Property
    
    '''<summary>
    '''  Looks up a localized resource of type System.Byte[].
    '''</summary>
    Friend ReadOnly Property Mono_Win64() As Byte()
        Get
            Dim obj As Object = ResourceManager.GetObject("Mono_Win64", resourceCulture)
            Return CType(obj,Byte())
        End Get
    End Property
    
    '''<summary>
    '''  Looks up a localized resource of type System.Byte[].
    '''</summary>
    Friend ReadOnly Property ServiceStack_Text() As Byte()
        Get
            Dim obj As Object = ResourceManager.GetObject("ServiceStack_Text", resourceCulture)
            Return CType(obj,Byte())
        End Get
    End Property
    
    '''<summary>
    '''  Looks up a localized resource of type System.Byte[].
    '''</summary>
    Friend ReadOnly Property Uninstall() As Byte()
        Get
            Dim obj As Object = ResourceManager.GetObject("Uninstall", resourceCulture)
            Return CType(obj,Byte())
        End Get
    End Property
    
    '''<summary>
    '''  Looks up a localized resource of type System.Byte[].
    '''</summary>
    Friend ReadOnly Property System_Data_SQLite() As Byte()
        Get
            Dim obj As Object = ResourceManager.GetObject("System_Data_SQLite", resourceCulture)
            Return CType(obj,Byte())
        End Get
    End Property
    
    '''<summary>
    '''  Looks up a localized resource of type System.Byte[].
    '''</summary>
    Friend ReadOnly Property System_Net_Http() As Byte()
        Get
            Dim obj As Object = ResourceManager.GetObject("System_Net_Http", resourceCulture)
            Return CType(obj,Byte())
        End Get
    End Property
    
    '''<summary>
    '''  Looks up a localized resource of type System.Byte[].
    '''</summary>
    Friend ReadOnly Property System_Net_Http_Formatting() As Byte()
        Get
            Dim obj As Object = ResourceManager.GetObject("System_Net_Http_Formatting", resourceCulture)
            Return CType(obj,Byte())
        End Get
    End Property
    
    '''<summary>
    '''  Looks up a localized resource of type System.Byte[].
    '''</summary>
    Friend ReadOnly Property System_Web_Http() As Byte()
        Get
            Dim obj As Object = ResourceManager.GetObject("System_Web_Http", resourceCulture)
            Return CType(obj,Byte())
        End Get
    End Property
    
    '''<summary>
    '''  Looks up a localized resource of type System.Byte[].
    '''</summary>
    Friend ReadOnly Property System_Web_Routing() As Byte()
        Get
            Dim obj As Object = ResourceManager.GetObject("System_Web_Routing", resourceCulture)
            Return CType(obj,Byte())
        End Get
    End Property
    
    '''<summary>
    '''  Looks up a localized resource of type System.Byte[].
    '''</summary>
    Friend ReadOnly Property System_Xml() As Byte()
        Get
            Dim obj As Object = ResourceManager.GetObject("System_Xml", resourceCulture)
            Return CType(obj,Byte())
        End Get
    End Property
    
    '''<summary>
    '''  Looks up a localized resource of type System.Byte[].
    '''</summary>
    Friend ReadOnly Property Newtonsoft_Json() As Byte()
        Get
            Dim obj As Object = ResourceManager.GetObject("Newtonsoft_Json", resourceCulture)
            Return CType(obj,Byte())
        End Get
    End Property
    
    '''<summary>
    '''  Looks up a localized resource of type System.Byte[].
    '''</summary>
    Friend ReadOnly Property SPLaunchQuickA() As Byte()
        Get
            Dim obj As Object = ResourceManager.GetObject("SPLaunchQuickA", resourceCulture)
            Return CType(obj,Byte())
        End Get
    End Property
End Module
