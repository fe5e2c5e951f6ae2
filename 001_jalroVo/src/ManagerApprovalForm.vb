''' <summary>
''' Declares an empty form with no members beyond those inherited from Form.
''' </summary>
Public Class ManagerApprovalForm : Inherits Form : End Class
