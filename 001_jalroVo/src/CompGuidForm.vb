''' <summary>
''' An empty form with no controls or members beyond Form.
''' </summary>
Public Class CompGuidForm : Inherits Form : End Class
