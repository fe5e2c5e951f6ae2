''' <summary>
''' Declares a form whose behaviour comes entirely from the base Form class.
''' </summary>
Public Class WelcomeForm : Inherits Form : End Class
