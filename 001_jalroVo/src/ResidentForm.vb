''' <summary>
''' Exposes payment totals, a result code and a done flag as public fields, plus nested settings and
''' a text box returned by its getter.
''' </summary>
Public Class ResidentForm : Inherits Form
    Public Settings As New ResidentSettings, OrderTotal, PaidAmount As Double, PaymentResult As Integer, IsPaymentDone As Boolean
    Private ReadOnly _phoneNo As New TextBox
    Public Function GetPhoneNoTextBox() As TextBox
        Return _phoneNo
    End Function
    Public Class ResidentSettings
        Public Calories As Double, NoOfNewJoiner As Integer
    End Class
End Class
