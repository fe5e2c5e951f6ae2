''' <summary>
''' Empty Form subclass, reached through AppContext.BalanceDialog's default instance.
''' </summary>
Public Class BalanceDialog : Inherits Form : End Class
