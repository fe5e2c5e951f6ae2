''' <summary>
''' Declares an empty form type; all its behaviour comes from Form.
''' </summary>
Public Class OptionsScreen : Inherits Form : End Class
