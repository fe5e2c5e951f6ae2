' Written from its callers: only the members they use.
Public Class EntrySession
    Public EnteredAmount As Double
End Class
