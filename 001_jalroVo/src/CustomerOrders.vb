''' <summary>
''' Declares a form that adds no members to those inherited from Form.
''' </summary>
Public Class CustomerOrders : Inherits Form : End Class
