' Written from its callers (salesforms helper): only the members they use.
Public Class LoginMenu
    Public StubModule As Boolean
End Class
