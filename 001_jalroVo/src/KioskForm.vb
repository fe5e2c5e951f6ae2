''' <summary>
''' Borderless and maximized; its layout is set in the designer.
''' </summary>
Public NotInheritable Class KioskForm
    ''' <summary>"yes" when FingerprintCaptureForm matched the member's own print, "no" for a euro print.</summary>
    Public Finger As String
End Class
