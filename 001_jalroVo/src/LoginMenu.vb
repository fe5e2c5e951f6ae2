' Written from its callers: only the members they use.
Public Class LoginMenu
    Public StubModule As Boolean
End Class
