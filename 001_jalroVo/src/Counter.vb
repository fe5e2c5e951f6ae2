' Written from its callers (salesforms helper): only the members they use.
Public Class Counter
    Public CurrentValue As Integer
End Class
