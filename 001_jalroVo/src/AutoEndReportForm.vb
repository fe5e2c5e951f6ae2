''' <summary>
''' Empty Form subclass; AppContext.GetAutoEndReport returns its default instance.
''' </summary>
Public Class AutoEndReportForm : Inherits Form : End Class
