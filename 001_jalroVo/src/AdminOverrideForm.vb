''' <summary>
''' Adds nothing to Form; AppContext.AdminOverrideForm returns its default instance.
''' </summary>
Public Class AdminOverrideForm : Inherits Form : End Class
