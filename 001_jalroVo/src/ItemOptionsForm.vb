' Written from its callers: only the members they use.
Public Class ItemOptionsForm : Inherits Form
    Public OptionIndex As Integer
End Class
