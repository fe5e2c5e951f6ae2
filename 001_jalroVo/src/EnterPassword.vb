''' <summary>
''' A Form subclass that adds one public Integer field, Caller.
''' </summary>
Public Class EnterPassword : Inherits Form : Public Caller As Integer : End Class
