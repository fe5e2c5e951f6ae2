' Declares the designer half of a Windows Forms window: a results grid, paging and preview
' buttons, a Crystal Reports document and many action buttons, plus the public and private fields
' that the rest of the form's code reads and writes. The constructor builds the controls through
' InitializeComponent. Dispose tears down in a fixed order: first the form's ReportSource is
' released as a ReportDocument, then the component container, then the base form. Connection,
' command and service objects are created by field initializers, so each form instance gets its
' own set.
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public NotInheritable Class SalesForm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Dispose checks this container for Nothing before disposing it, so teardown works even if it
    ''' was never assigned.
    ''' </summary>
    Private _components As System.ComponentModel.IContainer

    Private _resultGrid As System.Windows.Forms.DataGridView
    Private _sidePanel As System.Windows.Forms.Panel
    Private _footerLabel As System.Windows.Forms.Label
    Private _previewButton As System.Windows.Forms.Button
    Private _previousPageButton As System.Windows.Forms.Button
    Private _nextPageButton As System.Windows.Forms.Button
    Private _clockTimer As System.Windows.Forms.Timer
    Private _reportDocument As CrystalDecisions.CrystalReports.Engine.ReportDocument
    Private _filterLabel1 As System.Windows.Forms.Label
    Private _filterLabel2 As System.Windows.Forms.Label
    Private _filterLabel3 As System.Windows.Forms.Label
    Private _summaryPanel As System.Windows.Forms.Panel
    Private _summaryLabel1 As System.Windows.Forms.Label
    Private _summaryLabel2 As System.Windows.Forms.Label
    Private _printDialog As System.Windows.Forms.PrintDialog
    Private _actionPanel As System.Windows.Forms.Panel
    Private _addButton As System.Windows.Forms.Button
    Private _editButton As System.Windows.Forms.Button
    Private _deleteButton As System.Windows.Forms.Button
    Private _cancelButton As System.Windows.Forms.Button
    Private _undoButton As System.Windows.Forms.Button
    Private _redoButton As System.Windows.Forms.Button
    Private _copyButton As System.Windows.Forms.Button
    Private _pasteButton As System.Windows.Forms.Button
    Private _sortButton As System.Windows.Forms.Button
    Private _groupButton As System.Windows.Forms.Button
    Private _exportCsvButton As System.Windows.Forms.Button
    Private _importButton As System.Windows.Forms.Button
    Private _reloadButton As System.Windows.Forms.Button
    Private _helpButton As System.Windows.Forms.Button
    Private _settingsButton As System.Windows.Forms.Button
    Private _aboutButton As System.Windows.Forms.Button
    Private _logoutButton As System.Windows.Forms.Button
    Private _loginButton As System.Windows.Forms.Button
    Private _backButton As System.Windows.Forms.Button
    Private _forwardButton As System.Windows.Forms.Button
    Private _homeButton As System.Windows.Forms.Button
    Private _menuButton As System.Windows.Forms.Button
    Private _expandButton As System.Windows.Forms.Button
    Private _collapseButton As System.Windows.Forms.Button
    Private _selectAllButton As System.Windows.Forms.Button
    Private _clearSelectionButton As System.Windows.Forms.Button

#Region "Class Constructor"
    ''' <summary>
    ''' Field initializers such as the connections and service objects run before this body, so they
    ''' already exist when InitializeComponent runs.
    ''' </summary>
    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
#End Region

#Region "Class destructure"
    ''' <summary>
    ''' disposing is True for an explicit Dispose and False during finalization. The report source
    ''' and the component container are released only in the True case, because during finalization
    ''' those managed objects may already be collected.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' The report is released through FontFactory.ReleaseObject, typed as ReportDocument,
            ' ahead of the component container and the base form.
            FontFactory.ReleaseObject(Of CrystalDecisions.CrystalReports.Engine.ReportDocument)(ReportSource)
        End If
        If disposing AndAlso _components IsNot Nothing Then
            _components.Dispose()
        End If
        ' Base teardown runs last, so the form's child controls are disposed only after this class
        ' has released its own objects.
        MyBase.Dispose(disposing)
    End Sub
#End Region

#Region "VARIABLEs"
    Private _isFilterRunning As Boolean
    Private _isDirty As Boolean
    Private _dataAccess As ReportDataService = New ReportDataService()
    Private _printerName As String
    Private CurrentRow As Integer
    Private ReceiptPending As Boolean
    Private EmptyGridAllowed As Boolean
    Private IsProcessing As Boolean
    Private _savedRowCount As Single
    Private _savedCodeTwo As String
    Private _reportTitle As String
    Private _reportFooter As String
    Private _closeRequested As Boolean
    Private NeedsNoteInput As Boolean
    Public HasFailed As Boolean
    Public StatusCode As Byte
    ''' <summary>
    ''' These three connections and the command are constructed unopened with no connection string;
    ''' ConnectionString is held separately and has to be applied before any of them can open.
    ''' </summary>
    Public Connection As MySql.Data.MySqlClient.MySqlConnection = New MySql.Data.MySqlClient.MySqlConnection()
    Public LocalConnection As MySql.Data.MySqlClient.MySqlConnection = New MySql.Data.MySqlClient.MySqlConnection()
    Public ConnectionString As String
    Public ReaderConnection As MySql.Data.MySqlClient.MySqlConnection = New MySql.Data.MySqlClient.MySqlConnection()
    Public DataReader As MySql.Data.MySqlClient.MySqlDataReader
    Public IsPrintEnabled As Boolean
    Public Command As MySql.Data.MySqlClient.MySqlCommand = New MySql.Data.MySqlClient.MySqlCommand()
    Public IsCommandRunning As Boolean
    Public _receiptPrinter As ReceiptReport = New ReceiptReport()
    Public Session As SalesJournal = New SalesJournal()
    ''' <summary>
    ''' ReadOnly fixes only the reference; the OrderSettings object can still be changed through its
    ''' members.
    ''' </summary>
    Public ReadOnly OrderSettings As New OrderSettings
    ''' <summary>
    ''' In this combined declaration, BaseTotal, DiscountsTotal and CardTotal take the type of
    ''' RefundTotal, so all four are Double, while DiscountTotal alone is Decimal.
    ''' </summary>
    Public DiscountTotal As Decimal, TaxTotal As Double, StatusText As String, IsRecalled As Boolean, BaseTotal, DiscountsTotal, CardTotal, RefundTotal As Double
    Public _authService As PosDatabase = New PosDatabase()
    Public IsExporting As Boolean
    Public DialogAccepted As Boolean
    Public ExitRequested As Boolean
    Public IsRefreshing As Boolean
    Public RowCount As Integer
    Public StatusMessage As String
    Public ErrorMessage As String
    Public PageSize As Integer
    Public Mode As Byte
    Public RefreshPending As Boolean
    Public DefaultNote As String
    Public CurrentRow2 As Integer
    Public DialogAccepted2 As Boolean
    Public SaleValidator As ReceiptPrinter = New ReceiptPrinter()
    Public Level As Byte
    Public UserName As String
    Public UserRole As String
    Public IsAuthenticated As Boolean
    Public Category As String
    ''' <summary>
    ''' Assigning Nothing gives OrderMode's default value: zero if it is an enum or structure, and
    ''' no instance if it is a class.
    ''' </summary>
    Public Mode2 As OrderMode = Nothing
    Public LineNumber As Single
    ''' <summary>
    ''' Shadows hides the inherited Scale method by name. Code holding a SalesForm2 reference sees
    ''' this Single, while a reference typed as Control or Form still reaches the base member.
    ''' </summary>
    Public Shadows Scale As Single
    Public AutoRefresh As Boolean
    Public Subtotal As Double
    Public IsCleared As Boolean
    Public TaxRate As Double
    Public Discount As Double
    Public RemovedAmount As Double
    Public Balance As Double
    Public Amount As Decimal
    Public Note As String
    Public TotalAmount As Decimal
    Public Category2 As String
    Public PriceRule As String
    Public BaseAmount As Decimal
    Public AmountPaid As Decimal
    Public Discount2 As Decimal
    Public MinPrice As Double
    Public CashTendered As Double
    Public AveragePrice As Double
    Public IsClosed As Boolean
    Public ItemCount As Decimal
    Public IsPaid As Boolean
    Public TaxAmount As Double
    Public Quantity As Integer
    Public PendingAmount As Double
    Public Notes As String
    Public PendingChange As Double
    ''' <summary>
    ''' Height, Margin and Padding are Doubles that hide the form's sizing properties by name, so
    ''' assigning them through a SalesForm2 reference does not resize or re-lay-out the window.
    ''' </summary>
    Public Shadows Height As Double
    Public Depth As Double
    Public Shadows Margin As Double
    Public Shadows Padding As Double
    Public Offset As Double
    Public OrderType As OrderMode = Nothing
    Public DbRowIndex As Integer
    Public ItemCounter As Single
    ''' <summary>
    ''' VB array bounds are inclusive upper indexes, so Grid holds 5001 rows by 13 columns, 65,013
    ''' strings, each Nothing until filled. An index of 5001 or 13 throws IndexOutOfRangeException.
    ''' </summary>
    Public Grid(5000, 12) As String
    ''' <summary>
    ''' Headers is 51 by 4 (204 slots) and Labels is 51 by 2 (102). Items and Footers are 11 by 1,
    ''' so in practice they are single lists indexed 0 to 10.
    ''' </summary>
    Public Headers(50, 3) As String
    Public Items(10, 0) As String
    Public Labels(50, 1) As String
    Public Footers(10, 0) As String
    Public Code As String
    Public DiscountRate As Double
    Public Cost As Double
    Public Description As String
    Public NetCost As Double
    ''' <summary>
    ''' Brackets let the field use the reserved word End as its name, and every reference to it
    ''' needs the brackets too.
    ''' </summary>
    Public [End] As Double
    Public Multiplier As Double
    Public CostBase As Double
    Public Adjustment As Double
    Public Factor As Double
    Public BaseCost As Double
    Public Credit As Double
    Public Average As Double
    Public Ceiling As Double
    Public Floor As Double
    Public Address As String
    Public Distance As Double
    Public City As String
    Public Brand As String
    Public Currency As String
    Public IsPriced As Boolean
    Public IsActive As Boolean
    Public Balance2 As Double
    Public Acceleration As Double
    Public BasePrice As Double
    Public LineIndex As Integer
    Public Barcode As String
    Public Description2 As String
    Public Unit As String
    Public Score As Double
    Public Bonus As Double
    Public IsFeatured As Boolean
    Public ImagePath As String
    Public Category3 As String
    Public Priority As Byte
    Public Filter As String
    Public Authorizer As String
    Public Amount2 As Double
    Public IsComplete As Boolean
    Public Elapsed As Double
    Public Memo As String
    Public Email As String
    Public IsGiftItem As Boolean
    Public GiftCode As String
    Public Company As String
    Public CustomerId As String
    Public Channel As String
    Public Manager As String
    Public AllowedVariance As Double
    Public Comment As String
    Public Allocation As Double
    Public Reason As String
    Public Adjustment2 As Double
    ''' <summary>
    ''' This Single hides the form's Double Opacity property, so setting it through this class
    ''' changes no window transparency.
    ''' </summary>
    Public Shadows Opacity As Single
    Public Direction As String
    Public Comment2 As String
    Public Build As String
    Public Branch As String
    Public Revision As Integer
#End Region
End Class
