''' <summary>
''' Declares a form that defines no members beyond those of Form.
''' </summary>
Public Class DnyForm : Inherits Form : End Class
