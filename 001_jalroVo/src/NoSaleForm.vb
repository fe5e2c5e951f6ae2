''' <summary>
''' Declares a form type that adds nothing to the base Form.
''' </summary>
Public Class NoSaleForm : Inherits Form : End Class
