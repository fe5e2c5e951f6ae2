''' <summary>
''' An empty form that adds nothing to the base Form.
''' </summary>
Public Class CategoryDialog : Inherits Form : End Class
