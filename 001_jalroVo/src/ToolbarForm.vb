''' <summary>
''' A Form subclass that adds no members of its own.
''' </summary>
Public Class ToolbarForm : Inherits Form : End Class
