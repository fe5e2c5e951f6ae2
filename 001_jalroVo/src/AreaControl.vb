''' <summary>
''' Keeps one scan-code list; ReadOnly fixes the list, not its contents.
''' </summary>
Public Class AreaControl
    Public ReadOnly ScanCodes As New List(Of String)
End Class
