Imports System.CodeDom.Compiler
Imports System.Globalization
Imports System.Resources

<Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0")>
Public Module ImageResources

    ''' <summary>
    ''' Created on the first call to GetResourceManager and reused for every lookup after that.
    ''' </summary>
    Private resourceMan As System.Resources.ResourceManager

    ''' <summary>
    ''' Nothing means lookups use the current thread's CurrentUICulture.
    ''' </summary>
    Private resourceCulture As Global.System.Globalization.CultureInfo

    '<summary>
    '  Returns the cached ResourceManager instance used by this class.
    '</summary>
    Public Function GetResourceManager() As Global.System.Resources.ResourceManager
        If Object.ReferenceEquals(resourceMan, Nothing) Then
            Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager(CallerInspector.us(-599003338), GetType(ImageResources).Assembly)
            resourceMan = temp
        End If
        Return resourceMan
    End Function

    '<summary>
    '  Overrides the current thread's CurrentUICulture property for all
    '  resource lookups using this strongly typed resource class.
    '</summary>
    Public Function GetCulture() As Global.System.Globalization.CultureInfo
        Return resourceCulture
    End Function

    ''' <summary>
    ''' Applies to all three bitmap lookups; passing Nothing returns them to the thread's UI
    ''' culture.
    ''' </summary>
    Public Sub SetCulture(ByVal culture As Global.System.Globalization.CultureInfo)
        resourceCulture = culture
    End Sub

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Function PrimaryBitmap() As System.Drawing.Bitmap
        Return LoadBitmap(CallerInspector.us(-599003357))
    End Function

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Function SecondaryBitmap() As System.Drawing.Bitmap
        Return LoadBitmap(CallerInspector.us(-599003374))
    End Function

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Function TertiaryBitmap() As System.Drawing.Bitmap
        Return LoadBitmap(CallerInspector.us(-599003385))
    End Function

    ''' <summary>
    ''' The resource file is not in the tree: a missing image is a blank 1x1 placeholder. A resource
    ''' that is not a Bitmap makes CType throw InvalidCastException.
    ''' </summary>
    Private Function LoadBitmap(ByVal name As String) As System.Drawing.Bitmap
        Try
            Dim obj As Object = GetResourceManager().GetObject(name, resourceCulture)
            If obj IsNot Nothing Then Return CType(obj, System.Drawing.Bitmap)
        Catch ex As MissingManifestResourceException
        End Try
        Return New System.Drawing.Bitmap(1, 1)
    End Function

End Module
