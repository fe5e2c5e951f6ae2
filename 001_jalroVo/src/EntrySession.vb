' Written from its callers (salesforms helper): only the members they use.
Public Class EntrySession
    Public EnteredAmount As Double
End Class
