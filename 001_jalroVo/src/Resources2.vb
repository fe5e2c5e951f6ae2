''' <summary>
''' Exposes a lazily created ResourceManager over this class's assembly, plus shared getters that
''' each fetch one object from it and convert it to Boolean, Bitmap or Point. Every getter goes
''' through GetResourceManager, so the first getter call from any member creates the manager and
''' later calls reuse it. Lookups pass the culture stored by SetCulture; until that is set, the
''' field is Nothing and ResourceManager uses the current UI culture. The class is marked
''' DebuggerNonUserCode, so by default the debugger steps over its members.
''' </summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
Public NotInheritable Class Resources2

    ''' <summary>
    ''' Created on first use by GetResourceManager and shared by every getter; it stays Nothing
    ''' until then.
    ''' </summary>
    Private Shared resourceMan As Global.System.Resources.ResourceManager

    ''' <summary>
    ''' Culture passed to every lookup; it is Nothing until SetCulture is called, and, being Shared,
    ''' it applies to all callers in the process.
    ''' </summary>
    Private Shared resourceCulture As Global.System.Globalization.CultureInfo

    ''' <summary>
    ''' Friend keeps instantiation inside this assembly; every member is Shared, so no instance is
    ''' needed to use them.
    ''' </summary>
    Friend Sub New()
        MyBase.New()
    End Sub

    Public Shared Function GetResourceManager() As Global.System.Resources.ResourceManager
        ' The manager is built only while the field is still Nothing, and later calls return the
        ' cached object. The base name and this class's assembly decide which resources it reads.
        If Object.ReferenceEquals(resourceMan, Nothing) Then
            resourceMan = New Global.System.Resources.ResourceManager("", GetType(Resources2).Assembly)
        End If
        Return resourceMan
    End Function

    ''' <summary>
    ''' Returns whatever SetCulture last stored, or Nothing if it was never called.
    ''' </summary>
    Public Shared Function GetCulture() As Global.System.Globalization.CultureInfo
        Return resourceCulture
    End Function

    ''' <summary>
    ''' Setting this changes the culture for later getter calls only; passing Nothing returns
    ''' lookups to the current UI culture.
    ''' </summary>
    Public Shared Sub SetCulture(value As Global.System.Globalization.CultureInfo)
        resourceCulture = value
    End Sub

    ''' <summary>
    ''' CBool turns the fetched object into a Boolean: Nothing becomes False, a Boolean is returned
    ''' as is, and text such as "True" is parsed. An object that cannot be converted throws
    ''' InvalidCastException.
    ''' </summary>
    Public Shared Function IsFlag01() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    Public Shared Function IsFlag02() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    Public Shared Function IsFlag03() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    Public Shared Function IsFlag04() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    Public Shared Function IsFlag05() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    ''' <summary>
    ''' CType to Bitmap is a reference conversion: Nothing comes back as Nothing, and an object of
    ''' another type throws InvalidCastException.
    ''' </summary>
    Public Shared Function GetBitmap01() As Global.System.Drawing.Bitmap
        Return CType(GetResourceManager().GetObject("", resourceCulture), Global.System.Drawing.Bitmap)
    End Function

    ''' <summary>
    ''' When the lookup yields Nothing, this returns Nothing rather than throwing.
    ''' </summary>
    Public Shared Function GetBitmap02() As Global.System.Drawing.Bitmap
        Return CType(GetResourceManager().GetObject("", resourceCulture), Global.System.Drawing.Bitmap)
    End Function

    ''' <summary>
    ''' The cast is to Bitmap, not Image, so an image stored as another Image subtype fails the
    ''' conversion.
    ''' </summary>
    Public Shared Function GetBitmap03() As Global.System.Drawing.Bitmap
        Return CType(GetResourceManager().GetObject("", resourceCulture), Global.System.Drawing.Bitmap)
    End Function

    Public Shared Function GetBitmap04() As Global.System.Drawing.Bitmap
        Return CType(GetResourceManager().GetObject("", resourceCulture), Global.System.Drawing.Bitmap)
    End Function

    Public Shared Function GetBitmap05() As Global.System.Drawing.Bitmap
        Return CType(GetResourceManager().GetObject("", resourceCulture), Global.System.Drawing.Bitmap)
    End Function

    Public Shared Function GetBitmap06() As Global.System.Drawing.Bitmap
        Return CType(GetResourceManager().GetObject("", resourceCulture), Global.System.Drawing.Bitmap)
    End Function

    Public Shared Function GetBitmap07() As Global.System.Drawing.Bitmap
        Return CType(GetResourceManager().GetObject("", resourceCulture), Global.System.Drawing.Bitmap)
    End Function

    Public Shared Function GetBitmap08() As Global.System.Drawing.Bitmap
        Return CType(GetResourceManager().GetObject("", resourceCulture), Global.System.Drawing.Bitmap)
    End Function

    Public Shared Function GetBitmap09() As Global.System.Drawing.Bitmap
        Return CType(GetResourceManager().GetObject("", resourceCulture), Global.System.Drawing.Bitmap)
    End Function

    Public Shared Function GetBitmap10() As Global.System.Drawing.Bitmap
        Return CType(GetResourceManager().GetObject("", resourceCulture), Global.System.Drawing.Bitmap)
    End Function

    ''' <summary>
    ''' Each IsFlag getter repeats the lookup on every call and this class caches no results, so a
    ''' SetCulture call between two calls can change the answer.
    ''' </summary>
    Public Shared Function IsFlag06() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    Public Shared Function IsFlag07() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    Public Shared Function IsFlag08() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    Public Shared Function IsFlag09() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    ''' <summary>
    ''' Text that is neither a Boolean word nor a number, such as "yes", makes CBool throw rather
    ''' than return False.
    ''' </summary>
    Public Shared Function IsFlag10() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    Public Shared Function IsFlag11() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    Public Shared Function IsFlag12() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    Public Shared Function IsFlag13() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    Public Shared Function IsFlag14() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    Public Shared Function IsFlag15() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    Public Shared Function IsFlag16() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    ''' <summary>
    ''' With resourceCulture set to a specific culture, ResourceManager looks in that culture's
    ''' resources first, then falls back to parent cultures and finally the neutral resources.
    ''' </summary>
    Public Shared Function IsFlag17() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    Public Shared Function IsFlag18() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    Public Shared Function IsFlag19() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    Public Shared Function IsFlag20() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    Public Shared Function IsFlag21() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    Public Shared Function IsFlag22() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    Public Shared Function IsFlag23() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    Public Shared Function IsFlag24() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    ''' <summary>
    ''' Numeric values convert too: CBool(0) is False, and any other number, for example 2, is True.
    ''' </summary>
    Public Shared Function IsFlag25() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    Public Shared Function IsFlag26() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    Public Shared Function IsFlag27() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    Public Shared Function IsFlag28() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    Public Shared Function IsFlag29() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    Public Shared Function IsFlag30() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    Public Shared Function IsFlag31() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    Public Shared Function IsFlag32() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    Public Shared Function IsFlag33() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    Public Shared Function IsFlag34() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    Public Shared Function IsFlag35() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    Public Shared Function IsFlag36() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    Public Shared Function IsFlag37() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    ''' <summary>
    ''' The fetched object is unboxed to a Point: Nothing gives the default Point (0, 0), and a
    ''' non-Point object throws InvalidCastException.
    ''' </summary>
    Public Shared Function GetPoint01() As Global.System.Drawing.Point
        Dim obj As Object = GetResourceManager().GetObject("", resourceCulture)
        Return CType(obj, Global.System.Drawing.Point)
    End Function

    ''' <summary>
    ''' These getters have no error handling of their own, so any exception from GetResourceManager
    ''' or GetObject reaches the caller.
    ''' </summary>
    Public Shared Function IsFlag38() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    Public Shared Function IsFlag39() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    Public Shared Function IsFlag40() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    Public Shared Function IsFlag41() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    Public Shared Function IsFlag42() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    ''' <summary>
    ''' A boxed Boolean passes through CBool unchanged, so a resource stored as a real Boolean
    ''' converts without error here.
    ''' </summary>
    Public Shared Function IsFlag43() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    Public Shared Function IsFlag44() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    ''' <summary>
    ''' Same unboxing as GetPoint01, so a missing value cannot be told apart from a stored (0, 0).
    ''' </summary>
    Public Shared Function GetPoint02() As Global.System.Drawing.Point
        Dim obj As Object = GetResourceManager().GetObject("", resourceCulture)
        Return CType(obj, Global.System.Drawing.Point)
    End Function

    Public Shared Function IsFlag45() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    Public Shared Function IsFlag46() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    Public Shared Function IsFlag47() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    Public Shared Function IsFlag48() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    Public Shared Function IsFlag49() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    ''' <summary>
    ''' resourceCulture is read at each call, so the culture in effect is the one set most recently
    ''' before this call.
    ''' </summary>
    Public Shared Function IsFlag50() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    Public Shared Function IsFlag51() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    Public Shared Function IsFlag52() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    Public Shared Function IsFlag53() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    ''' <summary>
    ''' Point is a value type, so each caller gets its own copy, and changing it does not affect
    ''' later calls.
    ''' </summary>
    Public Shared Function GetPoint03() As Global.System.Drawing.Point
        Dim obj As Object = GetResourceManager().GetObject("", resourceCulture)
        Return CType(obj, Global.System.Drawing.Point)
    End Function

    Public Shared Function GetPoint04() As Global.System.Drawing.Point
        Dim obj As Object = GetResourceManager().GetObject("", resourceCulture)
        Return CType(obj, Global.System.Drawing.Point)
    End Function

    ''' <summary>
    ''' IsFlag54 to IsFlag57 follow the same pattern: one fresh lookup, then CBool.
    ''' </summary>
    Public Shared Function IsFlag54() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    Public Shared Function IsFlag55() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    Public Shared Function IsFlag56() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function

    ''' <summary>
    ''' Like every IsFlag getter, the answer comes only from the resource lookup; nothing in this
    ''' class sets or overrides it.
    ''' </summary>
    Public Shared Function IsFlag57() As Boolean
        Return CBool(GetResourceManager().GetObject("", resourceCulture))
    End Function
End Class
