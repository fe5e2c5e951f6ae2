''' <summary>
''' A Form subclass that adds no members of its own.
''' </summary>
Public Class TenderDialog : Inherits Form : End Class
