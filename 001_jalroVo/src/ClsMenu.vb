''' <summary>The set-up names of the payment-method kinds that MainForm4.LoadItems matches column 1 of the session schedules against.</summary>
Public Class ClsMenu
    Public Shared ReadOnly SetUp As New ClsMenu
    Public DPMCash, DPMCheck, DPMCredit, DPMMTM, DPMOther As String
End Class
