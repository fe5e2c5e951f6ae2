''' <summary>
''' A form whose public Mode integer callers set; it starts at 0.
''' </summary>
Public Class AuthorizationForm : Inherits Form : Public Mode As Integer : End Class
