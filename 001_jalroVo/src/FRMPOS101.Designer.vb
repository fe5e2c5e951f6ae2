Partial Class FRMPOS101
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Dim DebPrinting As New DebPrint

    Public mySQLconn As New MySql.Data.MySqlClient.MySqlConnection
    Public mySQLStockconn As New MySql.Data.MySqlClient.MySqlConnection
    Public mySQLStockconn2 As New MySql.Data.MySqlClient.MySqlConnection
    Public mySQLCmd As New MySql.Data.MySqlClient.MySqlCommand

    Public Label As New LabelFunct
    Public POSTrans As New POSFunct
    Public myFUNCT As New GlbFunct
    Public ESCPOSTrans As New ESCPOSFunct
    Public iAction As New ActionType
    Public iQuoteOrdAction As New ActionType

    Public aHKProducts(5000, 12) As String
    Public aSalesStaff(50, 3) As String 'Sales Staff
    Public aKtnPrinters(10, 0) As String 'Ktn printers
    Public aReturnReasons(50, 1) As String 'Return Reasons
    Public aPkgPrinters(10, 0) As String 'Pkg printers
End Class
