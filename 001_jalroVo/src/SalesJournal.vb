' Holds the state of one sales journal as public fields that other code reads and writes directly:
' dates, codes, payment and discount amounts, and fixed-size string tables. Three MySQL
' connections, one command and one reader are private fields, so the class owns them, and reads
' that use _reader and _connection rely on CloseReaderAndConnection to release both on their error
' paths. The open flag is reached only through GetIsOpen and SetIsOpen.
Partial Public NotInheritable Class SalesJournal
#Region "Operator"
    ''' <summary>
    ''' Backing flag for GetIsOpen and SetIsOpen; it starts False, so a new journal reports closed
    ''' until SetIsOpen(True) is called.
    ''' </summary>
    Private _isOpen As Boolean
    Public CashierId As String
    ''' <summary>
    ''' Created with the instance, so it is Nothing only if it is replaced, which is the case the
    ''' Nothing test in CloseReaderAndConnection covers.
    ''' </summary>
    Private _connection As New MySql.Data.MySqlClient.MySqlConnection
    Private _spareConnection As New MySql.Data.MySqlClient.MySqlConnection
    Public Lines As New List(Of GridRow)
    Public PendingLines As List(Of GridRow)
    Private _percentage As Single
    ''' <summary>
    ''' Stays Nothing until a read assigns it, which is why the close helper checks it before
    ''' touching it.
    ''' </summary>
    Private _reader As MySql.Data.MySqlClient.MySqlDataReader
    Private _command As New MySql.Data.MySqlClient.MySqlCommand
    Private _hasError As Boolean
    Private _secondaryConnection As New MySql.Data.MySqlClient.MySqlConnection
#End Region

#Region "Field"
    Public IsActive As Boolean
    Public StartDate As Date
    Public EndDate As Date
    Public Code As String
    ''' <summary>
    ''' VB array bounds are upper indices, so this table is 16 rows by 13 columns (indices 0 to 15
    ''' and 0 to 12); the same holds for every table below, e.g. Entries has 301 rows of 9 columns.
    ''' </summary>
    Public LineItems(15, 12) As String
    Public Regions(15, 1) As String
    Public Schedules(30, 10) As String
    ''' <summary>
    ''' A second bound of 0 gives exactly one column, so each entry is addressed as Ranks(i, 0).
    ''' </summary>
    Public Ranks(50, 0) As String
    Public Keys(50, 2) As String
    Public Tags(50, 2) As String
    Public Groups(30, 2) As String
    Public Entries(300, 8) As String
    Public Aliases(300, 1) As String
    Public Codes(100, 1) As String
    Public RowIndex As Integer
    Public _amount As Double
    Public Limit As Double
    Public Offset As Double
    Public _discountAmount As Double
    Public Maximum As Double
    Public PaymentType As String
    Public Priority As Integer
    Public BaseAmount As Double
    Public Discounts As Double
    Public CardIn As Double
    Public Refunds As Double
    Public Name As String
    Public AccountCode As String
    Public DiscountMode As String
    Public BusinessDate As Date
    Public DocumentType As String
    Public SiteCode As String
    Public Cashier As String
    Public Status As String
    Public Description As String
    Public DiscountAmount As Double
    Public _remarkOne As String
    Public Phone As String
    Public _remarkTwo As String
    Public Quantity As Integer
    Public Units As Integer
    Public Balance As Double
    Public _notes As String
    Public Channel As String
    Public Location As String
    Public Score As Double
    Public CustomerCode As String
    Public Rank As Integer
    Public IsLocked As Boolean
    Private _lastRateKey As String
    Private _cachedTotal As Double
    Private _itemCount As Integer
    Private ItemsTotal As Double
    Private _serviceCharge As Double
    Private TaxTotal As Double
    Private RoundingTotal As Double
    Public Fee As Double
    Public SequenceNumber As Integer
    Public Surcharge As Double
    Public CurrentNumber As Integer
    Public DocumentNo As String
    Public Barcode As String
    Public Brand As String
    Public Amount As Double
    Public Model As String
    Public Serial As String
    Public Batch As String
    Public Grade As String
    Public Provenance As String
    Public ExpiresOn As Date
    Public ReceivedOn As Date
    Public Remarks As String
    ''' <summary>
    ''' Decimal, unlike the other money fields, which are Double; arithmetic mixing the two needs an
    ''' explicit conversion under Option Strict On.
    ''' </summary>
    Public Deposit As Decimal
    Private _itemGross As Double
    Private _itemNet As Double
    Private _itemTax As Double
    Private _itemDiscount As Double
    Private _itemTotal As Double
    Private _pendingWeight As Double
    Private _pendingCode As String
    Public TerminalId As String
    Public KeyValue As String
    Public [Operator] As String
    Public Header As String
    Public Footer As String
    Public Reference As String
    Public Comment As String
    Public Attachment As String
    Public Location2 As String
    Public Folder As String
    Public Department As String
    Public _barcode As String
    Public Interest As Double
    Public Term As Integer
    Public Plan As String
    Public Schedule As String
    Public Cap As Double
    Public Floor As Double
    Public Ceiling As Double
    Public Spread As Double
    Public Premium As Double
    Public Penalty As Double
    Public Bonus As Double
    Public Commission As Double
    Public Fare As Double
    Public Charge As Double
    Public Notes As String
    Public Auditor As String
    Public Approver As String
    Public Creator As String
    Public Editor As String
    Public Checker As String
    Public Operator2 As String
    Public _saleNumber As String
    Public Supervisor As String
    Public ApprovedOn As Date
    Public IsPaid As Boolean
    Public IncludeDetails As Boolean
    Public ClosureNote As String
    Public IsVerified As Boolean
    Public VerifiedBy As String
    Public IsArchived As Boolean
    Public ArchiveNote As String
    Public ShippingAddress As String
    Public IsRefundable As Boolean
    Public RefundNote As String
    Public Destination As String
    Public ShiftCode As String
    Public Cash As Double
    Public Card As Double
    Public Tare As Double
    Public Loyalty As Double
    Public Cheque As Double
    Public Credit As Double
    Public Gift As Double
    Public Humidity As Double
    Public Elevation As Double
    Public LookupKey As String
    Private _lastGross As Double
    Private _lastNet As Double
    Private _batchId As Integer
    ''' <summary>
    ''' Byte limits the value to 0 through 255; assigning a value outside that range raises an
    ''' OverflowException.
    ''' </summary>
    Public Shift As Byte
    Public Crew As String
    Public IsReviewed As Boolean
    Public BatchReference As String
    Public Comments As String
    Public [Alias] As String
    Public Nickname As String
    ''' <summary>
    ''' In a VB multiple declaration the As clause applies to every name in the list, so all of
    ''' these are String and start as Nothing.
    ''' </summary>
    Public AreaCode, AreaName, SelectedCode, SelectedName, NewUserName, NewPassword, CurrencyCode, TableName, s_Database_prefix, Company_registration_number, StatusCode, ItemText, ReferenceText As String
    ''' <summary>
    ''' Likewise every name here is Double and starts at 0.
    ''' </summary>
    Public ExchangeRate, ServiceTotal, MaxDiscountPercent, AmountTendered As Double
    Private _lastWeight As Double
    Private _itemCount2 As Integer
#End Region

    ''' <summary>
    ''' No check or side effect; it returns whatever SetIsOpen last stored, or False if it was never
    ''' called.
    ''' </summary>
    Public Function GetIsOpen() As Boolean
        Return _isOpen
    End Function

    Public Sub SetIsOpen(value As Boolean)
        _isOpen = value
    End Sub

    ''' <summary>
    ''' Closes _reader when it is open and then _connection, for the error paths of the reads.
    ''' </summary>
    Private Sub CloseReaderAndConnection()
        ' The IsClosed test lets the helper run even after the reader was already closed, and
        ' AndAlso short-circuits so IsClosed is never read on Nothing.
        If _reader IsNot Nothing AndAlso Not _reader.IsClosed Then _reader.Close()
        ' Close on an already closed ADO.NET connection does not throw, so calling this helper
        ' twice leaves the connection closed without error.
        If _connection IsNot Nothing Then _connection.Close()
    End Sub
End Class
