''' <summary>Names used in error reports. ModuleName (passed where the caller's file name goes) is not in the given code: empty.</summary>
Public NotInheritable Class AppErrorCatalog
    Public Const ModuleName As String = ""
End Class

''' <summary>The key under which a failure carries its transaction outcome (AppErrorDiagnostics reads it back into its report).</summary>
Public NotInheritable Class AppException
    Public Const TransactionOutcomeDataKey As String = "TransactionOutcome"
End Class
