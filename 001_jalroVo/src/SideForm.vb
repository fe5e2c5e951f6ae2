''' <summary>
''' A Form subclass that adds no members of its own.
''' </summary>
Public Class SideForm : Inherits Form : End Class
