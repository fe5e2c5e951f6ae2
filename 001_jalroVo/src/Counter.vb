' Written from its callers: only the members they use.
Public Class Counter
    Public CurrentValue As Integer
End Class
