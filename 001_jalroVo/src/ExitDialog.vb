''' <summary>
''' A Form subclass whose declaration adds no members of its own.
''' </summary>
Public Class ExitDialog : Inherits Form : End Class
