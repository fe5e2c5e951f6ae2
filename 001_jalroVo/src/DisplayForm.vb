''' <summary>
''' Declares a form type whose behaviour comes entirely from the base Form class.
''' </summary>
Public Class DisplayForm : Inherits Form : End Class
