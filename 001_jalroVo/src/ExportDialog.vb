''' <summary>
''' A Form subclass whose declaration adds no members of its own.
''' </summary>
Public Class ExportDialog : Inherits Form : End Class
