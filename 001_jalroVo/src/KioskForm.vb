''' <summary>
''' Borderless and maximized; its layout is set in the designer.
''' </summary>
Public NotInheritable Class KioskForm

End Class
