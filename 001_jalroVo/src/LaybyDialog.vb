''' <summary>
''' Declares a form class that adds no members beyond those inherited from Form.
''' </summary>
Public Class LaybyDialog : Inherits Form : End Class
