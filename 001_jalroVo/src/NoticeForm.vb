''' <summary>
''' A form type with no members beyond those it inherits from Form.
''' </summary>
Public Class NoticeForm : Inherits Form : End Class
