' Declares a Windows Forms window's controls and state: thirty-six FormButton buttons, thirty-two
' more buttons, a print dialog, a result grid with four text columns and a tab page, plus public
' flags that other code can read or set. Per-instance helpers are also held here: a ReceiptPrinter
' and a MySQL command and reader. Field initializers create the printer and command first, and
' then the constructor calls InitializeComponent to build the controls. Dispose releases the
' designer's component container before passing disposal to the base form.
Imports MySql.Data.MySqlClient

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public NotInheritable Class ButtonGridForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private Components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring these WithEvents means any handler with a Handles clause for a button is attached
    ''' when a control is assigned to the field. Until InitializeComponent runs, every field here is
    ''' Nothing.
    ''' </summary>
    Friend WithEvents FormButton01 As System.Windows.Forms.Button
    Friend WithEvents FormButton02 As System.Windows.Forms.Button
    Friend WithEvents FormButton03 As System.Windows.Forms.Button
    Friend WithEvents FormButton04 As System.Windows.Forms.Button
    Friend WithEvents FormButton05 As System.Windows.Forms.Button
    Friend WithEvents FormButton06 As System.Windows.Forms.Button
    Friend WithEvents FormButton07 As System.Windows.Forms.Button
    Friend WithEvents FormButton08 As System.Windows.Forms.Button
    Friend WithEvents FormButton09 As System.Windows.Forms.Button
    Friend WithEvents FormButton10 As System.Windows.Forms.Button
    Friend WithEvents FormButton11 As System.Windows.Forms.Button
    Friend WithEvents FormButton12 As System.Windows.Forms.Button
    Friend WithEvents FormButton13 As System.Windows.Forms.Button
    Friend WithEvents FormButton14 As System.Windows.Forms.Button
    Friend WithEvents FormButton15 As System.Windows.Forms.Button
    Friend WithEvents FormButton16 As System.Windows.Forms.Button
    Friend WithEvents FormButton17 As System.Windows.Forms.Button
    Friend WithEvents FormButton18 As System.Windows.Forms.Button
    Friend WithEvents FormButton19 As System.Windows.Forms.Button
    Friend WithEvents FormButton20 As System.Windows.Forms.Button
    Friend WithEvents FormButton21 As System.Windows.Forms.Button
    Friend WithEvents FormButton22 As System.Windows.Forms.Button
    Friend WithEvents FormButton23 As System.Windows.Forms.Button
    Friend WithEvents FormButton24 As System.Windows.Forms.Button
    Friend WithEvents FormButton25 As System.Windows.Forms.Button
    Friend WithEvents FormButton26 As System.Windows.Forms.Button
    Friend WithEvents FormButton27 As System.Windows.Forms.Button
    Friend WithEvents FormButton28 As System.Windows.Forms.Button
    Friend WithEvents FormButton29 As System.Windows.Forms.Button
    Friend WithEvents FormButton30 As System.Windows.Forms.Button
    Friend WithEvents FormButton31 As System.Windows.Forms.Button
    Friend WithEvents FormButton32 As System.Windows.Forms.Button
    Friend WithEvents FormButton33 As System.Windows.Forms.Button
    Friend WithEvents FormButton34 As System.Windows.Forms.Button
    Friend WithEvents FormButton35 As System.Windows.Forms.Button
    Friend WithEvents FormButton36 As System.Windows.Forms.Button
    Friend WithEvents DocumentPrintDialog As System.Windows.Forms.PrintDialog
    ''' <summary>
    ''' The grid's four text columns are held as separate fields so that code can reach a column by
    ''' name, not only through the grid's column collection.
    ''' </summary>
    Friend WithEvents ResultsGrid2 As System.Windows.Forms.DataGridView
    Friend WithEvents ResultColumn01 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ResultColumn02 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ResultColumn03 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ResultColumn04 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' These use the short type name Button but are the same Windows Forms button type as the
    ''' FormButton fields above.
    ''' </summary>
    Friend WithEvents Button01 As Button
    Friend WithEvents Button02 As Button
    Friend WithEvents SixthTab As TabPage
    Friend WithEvents Button03 As Button
    Friend WithEvents Button04 As Button
    Friend WithEvents Button05 As Button
    Friend WithEvents Button06 As Button
    Friend WithEvents Button07 As Button
    Friend WithEvents Button08 As Button
    Friend WithEvents Button09 As Button
    Friend WithEvents Button10 As Button
    Friend WithEvents Button11 As Button
    Friend WithEvents Button12 As Button
    Friend WithEvents Button13 As Button
    Friend WithEvents Button14 As Button
    Friend WithEvents Button15 As Button
    Friend WithEvents Button16 As Button
    Friend WithEvents Button17 As Button
    Friend WithEvents Button18 As Button
    Friend WithEvents Button19 As Button
    Friend WithEvents Button20 As Button
    Friend WithEvents Button21 As Button
    Friend WithEvents Button22 As Button
    Friend WithEvents Button23 As Button
    Friend WithEvents Button24 As Button
    Friend WithEvents Button25 As Button
    Friend WithEvents Button26 As Button
    Friend WithEvents Button27 As Button
    Friend WithEvents Button28 As Button
    Friend WithEvents Button29 As Button
    Friend WithEvents Button30 As Button
    Friend WithEvents Button31 As Button
    Friend WithEvents Button32 As Button

#Region "Variable Declaration"
    ''' <summary>
    ''' These public fields start as False or Nothing and change only when code assigns them, so a
    ''' reader of a new form sees those defaults.
    ''' </summary>
    Public HasError As Boolean
    Public _selectedCode As String
    Public _dialogConfirmed As Boolean
    Public NeedsAuthorisation As Boolean
    Public SelectedButton As Button
    Public CloseOnExit As Boolean
    Public SkipAuthorisation As Boolean
    Public MarkAuthorised As Boolean
    ''' <summary>
    ''' This is typed Object, so it accepts any value, and code that uses it as a colour must
    ''' convert it first.
    ''' </summary>
    Public OriginalColor As Object
    Public RecallConfirmed As Boolean
    ''' <summary>
    ''' This initializer runs once per form, after the base constructor and before
    ''' InitializeComponent, so each form owns its own printer instance.
    ''' </summary>
    Private Service As New ReceiptPrinter
    ''' <summary>
    ''' The reader stays Nothing until code assigns one, so it must be checked before any read.
    ''' </summary>
    Dim _dataReader As MySqlDataReader
    ''' <summary>
    ''' The command is created empty here, with no connection or SQL text set in this file.
    ''' </summary>
    Dim _command As New MySqlCommand
    Dim _initPending As Boolean
#End Region

    ''' <summary>
    ''' Controls exist only after InitializeComponent returns, so any setup that touches them must
    ''' come after this call.
    ''' </summary>
    Public Sub New()


        InitializeComponent()
    End Sub

    ''' <summary>
    ''' This attribute makes the debugger step over Dispose instead of stopping inside it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When disposing is False, the call comes from finalization, so the container is skipped;
        ' it is also skipped when it was never created.
        If disposing AndAlso Components IsNot Nothing Then
            Components.Dispose()
        End If
        ' The base form's cleanup runs on both paths, whether or not the container existed.
        MyBase.Dispose(disposing)
    End Sub
End Class
