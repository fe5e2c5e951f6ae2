' Declares the controls and shared state of a Windows Forms form, alongside MySQL and Crystal
' Reports imports. The constructor calls InitializeComponent before the form is used. The Dispose
' override releases the designer container and then hands off to the base form. Every field here
' is held per form instance, so any method of this class reads the same values.
Imports CrystalDecisions.CrystalReports.Engine
Imports MySql.Data.MySqlClient
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FRMPOS150
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers in this partial class attach to these controls through Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents btnCoinageCalculator As System.Windows.Forms.Button
    Friend WithEvents btnItemsSold As System.Windows.Forms.Button
    Friend WithEvents btnAllStaffCashup As System.Windows.Forms.Button
    Friend WithEvents btnSelectStaffCashup As System.Windows.Forms.Button
    Friend WithEvents btnBackSpace As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnDot As System.Windows.Forms.Button
    Friend WithEvents btn0 As System.Windows.Forms.Button
    Friend WithEvents btn9 As System.Windows.Forms.Button
    Friend WithEvents btn8 As System.Windows.Forms.Button
    Friend WithEvents btn7 As System.Windows.Forms.Button
    Friend WithEvents btn6 As System.Windows.Forms.Button
    Friend WithEvents btn5 As System.Windows.Forms.Button
    Friend WithEvents btn4 As System.Windows.Forms.Button
    Friend WithEvents btn3 As System.Windows.Forms.Button
    Friend WithEvents btn2 As System.Windows.Forms.Button
    Friend WithEvents btn1 As System.Windows.Forms.Button
    Friend WithEvents btnItemsSoldClass As System.Windows.Forms.Button
    Friend WithEvents btnStockCount As System.Windows.Forms.Button
    Friend WithEvents lblStockShort As System.Windows.Forms.Label
    Friend WithEvents lblStockShort2 As System.Windows.Forms.Label

    ''' <summary>
    ''' Public fields can be set or read by any code holding this form instance, while Dim fields
    ''' stay private to the class.
    ''' </summary>
    Public bError As Boolean
    Public bActivate As Boolean
    Dim txtPaymBox As TextBox
    Public bFoundPaymTypeTrans As Boolean
    Dim dCounting As Double
    Dim dTextAmnt As Double
    Public dTotalSystem As Double
    Public iTillNo As Single
    Public txtBoxCash As TextBox
    ''' <summary>
    ''' Byte holds only 0 to 255, so assigning 256 raises an OverflowException under default checked
    ''' arithmetic.
    ''' </summary>
    Public iType As Byte
    Public sStaffCode As String
    Public sStaffName As String
    Public POSTrans As New POSFunct
    Dim bUserManageFloats As Boolean
    Dim myFunct As New GlbFunct
    Dim iArrayCounter As Byte
    Dim ESCDebTrans As New ESCPOSFunct
    Dim sPrinter As String
    Public bStockCounted As Boolean
    Public bStockDamaged As Boolean
    Public bStockShort As Boolean
    Public dStockShortOverValue As Double
    ''' <summary>
    ''' The connection, command and reader objects are created once per form and shared by the
    ''' class's methods.
    ''' </summary>
    Dim mySQLconn As New MySqlConnection
    Dim mySQLdtRead As MySqlDataReader
    Dim mySQLCmd As New MySqlCommand
    Dim sUserCashup As String
    Public dDefaultFloat As Double

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When disposing is False, as from the finalizer, managed components are left alone and
        ' only the base cleanup runs.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
