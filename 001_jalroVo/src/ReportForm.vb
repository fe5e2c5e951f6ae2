' A Windows Forms window whose fields hold its text boxes, labels and buttons, a Crystal Reports
' document, a MySQL connection, command and reader, and public values that other code reads and
' sets. Field initializers create the SalesJournal, PosDatabase, ReceiptPrinter, connection and
' command before the constructor runs InitializeComponent. Dispose cleans up in a fixed order: it
' passes Report to FontFactory.ReleaseObject, then disposes the component container, then calls
' the base Form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public NotInheritable Class ReportForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Container for designer components; it can be Nothing, which Dispose checks before use.
    ''' </summary>
    Private _components As System.ComponentModel.IContainer
    Private _firstButton As System.Windows.Forms.Button
    Private _searchTextBox As System.Windows.Forms.TextBox
    Private _nameTextBox As System.Windows.Forms.TextBox
    Private _addressTextBox As System.Windows.Forms.TextBox
    Private _clearButton As System.Windows.Forms.Button
    Private _phoneTextBox As System.Windows.Forms.TextBox
    Private _emailTextBox As System.Windows.Forms.TextBox
    Private _emailLabel As System.Windows.Forms.Label
    Private _codeTextBox As System.Windows.Forms.TextBox
    Private _amountTextBox As System.Windows.Forms.TextBox
    Private _dateTextBox As System.Windows.Forms.TextBox
    Private _dateLabel As System.Windows.Forms.Label
    Private _amountLabel As System.Windows.Forms.Label
    Private _codeLabel As System.Windows.Forms.Label
    Private _noteTextBox As System.Windows.Forms.TextBox
    Private _cityTextBox As System.Windows.Forms.TextBox
    Private _stateTextBox As System.Windows.Forms.TextBox
    Private _zipTextBox As System.Windows.Forms.TextBox
    Private _countryTextBox As System.Windows.Forms.TextBox
    Private _titleTextBox As System.Windows.Forms.TextBox
    Private _descriptionTextBox As System.Windows.Forms.TextBox
    Private _quantityTextBox As System.Windows.Forms.TextBox
    Private _priceTextBox As System.Windows.Forms.TextBox
    Private _totalTextBox As System.Windows.Forms.TextBox
    Private _discountTextBox As System.Windows.Forms.TextBox
    Private _taxTextBox As System.Windows.Forms.TextBox
    Private _shippingTextBox As System.Windows.Forms.TextBox
    Private _referenceTextBox As System.Windows.Forms.TextBox
    Private _statusTextBox As System.Windows.Forms.TextBox
    Private _referenceLabel As System.Windows.Forms.Label
    Private _statusLabel As System.Windows.Forms.Label
    Private _taxLabel As System.Windows.Forms.Label
    Private _reportButton As System.Windows.Forms.Button
    Private _shippingLabel As System.Windows.Forms.Label
    Private _discountLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' Crystal Reports document object that the form keeps for its whole lifetime.
    ''' </summary>
    Private _reportDocument As CrystalDecisions.CrystalReports.Engine.ReportDocument
    Private _previewButton As System.Windows.Forms.Button
    Private _closeButton As System.Windows.Forms.Button
    Private _copyButton As System.Windows.Forms.Button
    Private _pasteButton As System.Windows.Forms.Button
    Private _importButton As System.Windows.Forms.Button
    Private _backButton As System.Windows.Forms.Button
    Private _forwardButton As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' True only on an explicit Dispose call; a finalizer pass skips both release steps.
        If disposing Then
            ' Runs before the container and base disposal, so Report is handed over while the form
            ' is still intact.
            FontFactory.ReleaseObject(Report)
        End If
        ' AndAlso short-circuits, so a Nothing container is never dereferenced.
        If disposing AndAlso _components IsNot Nothing Then
            _components.Dispose()
        End If
        ' Runs for both values of disposing, so the base Form always releases its handle and child
        ' controls.
        MyBase.Dispose(disposing)
    End Sub

#End Region

    Public CloseRequested As Boolean
    Public Initialized As Boolean
    Public _isVisible As Boolean
    Public RunningTotal As Double
    Public Amount As Single
    Public InputBox As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Byte limits this step value to the range 0 to 255.
    ''' </summary>
    Public NextStep As Byte
    Public SelectedCode As String
    Public SelectedLabel As String
    ''' <summary>
    ''' Created by the field initializer, so it already exists before the constructor body runs.
    ''' </summary>
    Public Grid As SalesJournal = New SalesJournal()
    Public IsLocked As Boolean
    Public IsAudited As Boolean
    Public IsArchived As Boolean
    Public Balance As Double
    Public Total As Double
    Private FocusedBox As System.Windows.Forms.TextBox
    Private _runningTotal As Double
    Private _balance As Double
    Private _hasChanges As Boolean
    Private _printService As PosDatabase = New PosDatabase()
    ''' <summary>
    ''' Byte limits this index to 0 to 255.
    ''' </summary>
    Private _rowIndex As Byte
    Private PrintRouter As ReceiptPrinter = New ReceiptPrinter()
    Private PrinterName As String
    ''' <summary>
    ''' Each form instance gets its own connection object, which starts without a connection string.
    ''' </summary>
    Private _connection As MySql.Data.MySqlClient.MySqlConnection = New MySql.Data.MySqlClient.MySqlConnection()
    ''' <summary>
    ''' Starts as Nothing; it holds a reader only after code assigns one.
    ''' </summary>
    Private _reader As MySql.Data.MySqlClient.MySqlDataReader
    Private _command As MySql.Data.MySqlClient.MySqlCommand = New MySql.Data.MySqlClient.MySqlCommand()
    Private _currentMode As String

    ''' <summary>
    ''' Field initializers run first, then InitializeComponent creates the controls and assigns them
    ''' to the fields above.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
