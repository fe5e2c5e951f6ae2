''' <summary>
''' A Form subclass that adds no members of its own.
''' </summary>
Public Class SummaryForm : Inherits Form : End Class
