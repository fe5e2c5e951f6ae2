''' <summary>
''' A Form subclass that adds no members of its own.
''' </summary>
Public Class SearchScreen : Inherits Form : End Class
