''' <summary>
''' Carries two public string settings, setReasons and setCountType, and nothing more.
''' </summary>
Public Class CountSettings
    Public setReasons, setCountType As String
End Class
