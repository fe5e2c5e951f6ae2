' Written from its callers: only the members they use.
Public Class CompanyInfo
    Public starting_Card_Values As String
End Class
