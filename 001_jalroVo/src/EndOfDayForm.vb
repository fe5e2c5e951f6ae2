''' <summary>
''' A form class that adds one public Boolean field, EndOfDayDone, to Form.
''' </summary>
Public Class EndOfDayForm : Inherits Form
    Public EndOfDayDone As Boolean
End Class
