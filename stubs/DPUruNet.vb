' Stand-in for the DigitalPersona U.are.U SDK (DPUruNet), a fingerprint reader device. Placeholder: filled by the stubs issue.
Namespace DPUruNet
    Public Class Fmd
    End Class
    Public Class Reader
    End Class
End Namespace
