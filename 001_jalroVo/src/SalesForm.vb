' Lets an operator pick a row from a filtered list of Fields records and hand it to the shared
' sales session for recall, exchange or receipt printing. On load, a parameterized query fills a
' DataSet through an adapter that is kept as a field, so RefreshResults can refill it with the
' same filter and move back to SelectedRowId. The Payment, Exchange and Print handlers copy the
' selected row's Field_Description and FieldDateBegin into the session held by
' AppContext.Current.SalesForm2 and set the main screen's CurrentState and Mode2. Payment and
' Exchange then call LoadOrderDetails, and all three call ReadRecordFields followed by
' LoadSaleRows, abandoning the action at the first call that returns False. Load and refresh
' errors set CloseRequested, which the Shown handler acts on.
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports MySql.Data.MySqlClient
Imports DPUruNet
Imports System.Drawing.Imaging

Public NotInheritable Class SalesForm

    ''' <summary>
    ''' Set when loading fails or when LoadOrderDetails ends with it True; SalesForm_Shown reads it
    ''' to close the form once it has been displayed.
    ''' </summary>
    Public CloseRequested As Boolean
    Public PendingText As String
    Public IsReadOnly As Boolean
    Public IsDirty As Boolean
    ''' <summary>
    ''' Cleared before each LoadOrderDetails call and set again only after it succeeds.
    ''' LookupButton_Click also reads it after the search dialog returns to decide whether to
    ''' continue.
    ''' </summary>
    Public IsConfirmed As Boolean
    Public IsLocked As Boolean

    ''' <summary>
    ''' Used only by PrintResultsButton_Click to send the loaded sale to a printer.
    ''' </summary>
    Dim moReceiptPrinter As New ReceiptPrinter

    Dim moDrReader As MySqlDataReader
    Dim moDmSQLCmd As New MySqlCommand
    ''' <summary>
    ''' Passed to LoadOrderDetails by the exchange handler in the slot where the other handlers pass
    ''' the session's IsLocked; when True afterwards, the exchange becomes a refund.
    ''' </summary>
    Dim mbAddItem As Boolean
    Dim moDmSQLConn As New MySqlConnection
    ''' <summary>
    ''' The DataSet and adapter are shared by SalesForm_Load and RefreshResults; the adapter keeps
    ''' its select command between calls, so a refill reuses the original filter.
    ''' </summary>
    Dim mODs As New DataSet
    Dim mODa As New MySqlDataAdapter
    ''' <summary>
    ''' FieldID of the row to reselect after RefreshResults refills the grid; it is not assigned in
    ''' this class.
    ''' </summary>
    Public SelectedRowId As Integer
    Public _bindingSource As New BindingSource

    Private Sub SalesForm_Activated(sender As System.Object, e As System.EventArgs) Handles MyBase.Activated
        ' On every activation, AppConfig.CurrentUser is pointed back at
        ' AppContext.Current.SalesForm2.
        AppConfig.CurrentUser = AppContext.Current.SalesForm2
    End Sub

    Private Sub SalesForm_FormClosed(sender As System.Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' The form's resources are released as soon as it closes, so this instance cannot be shown
        ' again afterwards.
        Me.Dispose()

    End Sub

    Private Sub SalesForm_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        If e.KeyCode = Keys.Enter Then SendKeys.Send("{TAB}")

        If e.KeyCode = Keys.F1 Then
            ' The help screen is told which form opened it before it is shown modally.
            AppContext.Current.HelpScreen().CallerForm = Me
            AppContext.Current.HelpScreen().ShowDialog()
        End If
    End Sub

    Private Sub SalesForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim selectCommand As MySqlCommand

        Try
            ' The DataSet is emptied and bound directly to the grid first; it is rebound through
            ' _bindingSource once the data has been filled.
            mODs.Clear()
            resultsGrid.DataSource = mODs
            ' Rows are limited to one PAPERID and to FieldDorF values strictly greater than the
            ' configured number; both values go in as parameters.
            selectCommand = New MySqlCommand("Select Field_Description, Tables_ID, FieldName, LastTripKM, DATETIME, Balance, FieldDateBegin, FieldDateEnd, FieldID" & _
                              " FROM Fields WHERE PAPERID = @paperId AND FieldDorF > @fieldDorF", AppContext.Current.SalesForm2.Connection)
            selectCommand.Parameters.AddWithValue("@paperId", AppConfig.SettingText03)
            selectCommand.Parameters.AddWithValue("@fieldDorF", AppConfig.SettingNumber05)
            mODa.SelectCommand = selectCommand

            mODa.Fill(mODs)

            ' Fill creates a single result table, so Tables(0) is the only table the binding
            ' source needs.
            _bindingSource.DataSource = mODs.Tables(0)

            ' Columns come from the designer, not the query, so the grid's column names must match
            ' the names the handlers look up, such as Field_Description and FieldDateBegin.
            resultsGrid.AutoGenerateColumns = False
            resultsGrid.DataSource = _bindingSource

            ' Passing True skips the refill because the data was just loaded; only the button
            ' states are set.
            RefreshResults(True)

        Catch ex As MySqlException
            Try
                ' The form cannot close while it is still loading, so the flag is set and
                ' SalesForm_Shown performs the close.
                CloseRequested = True
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, "SalesForm_Load", "SalesForm", 59, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error #" & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex, "SalesForm_Load", "SalesForm", 61, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' With sInit False, the list is requeried and the cursor is moved to SelectedRowId; with True,
    ''' only the three action buttons are updated.
    ''' </summary>
    Public Sub RefreshResults(ByVal sInit As Boolean)
        'we also re-fill this form when a user returns to it

        Try
            If sInit = False Then
                mODs.Clear()
                mODa.Fill(mODs)
                ' BindingSource.Find returns -1 when no row has this FieldID.
                _bindingSource.Position = _bindingSource.Find("FieldID", SelectedRowId)
            End If

            ' The action buttons are enabled only while the grid has rows; each click handler also
            ' checks RowCount, so an empty grid is guarded twice.
            If resultsGrid.RowCount = 0 Then
                Me.ExchangeButton.Enabled = False
                Me.PaymentButton.Enabled = False
                Me.printResultsButton.Enabled = False
            Else
                Me.ExchangeButton.Enabled = True
                Me.PaymentButton.Enabled = True
                Me.printResultsButton.Enabled = True
            End If

        Catch ex As Exception
            Try
                ' Setting the flag closes the form only if this runs before Shown fires; after
                ' that it just stays set.
                CloseRequested = True
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, "RefreshResults", "SalesForm", 93, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error #" & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex, "RefreshResults", "SalesForm", 95, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try

    End Sub

    Private Sub SalesForm_Shown(sender As Object, e As System.EventArgs) Handles MyBase.Shown
        If CloseRequested = True Then Me.Close()

    End Sub

    Private Sub ExitButton_Click(sender As System.Object, e As System.EventArgs) Handles ExitButton.Click
        'a simple exit
        Me.Close()
    End Sub

    Private Sub PaymentButton_Click(sender As System.Object, e As System.EventArgs) Handles PaymentButton.Click

        ' Returns early if the button is disabled or hidden, or if the grid has no rows.
        If PaymentButton.Enabled = False Or PaymentButton.Visible = False Or resultsGrid.RowCount = 0 Then Exit Sub

        ' Recall state and Archived mode are set before the row is read, because LoadOrderDetails
        ' receives CurrentState and the branch below tests Mode2.
        AppContext.Current.MainScreen().CurrentState = TransactionKind.Recall
        AppContext.Current.SalesForm2.Mode2 = OrderMode.Archived
        With AppContext.Current.SalesForm2.Session
            ' The current row's Field_Description becomes Grade and its FieldDateBegin text
            ' becomes TerminalId; both identify the record in the calls below.
            .Grade = CStr(resultsGrid.Item("Field_Description", resultsGrid.CurrentCell.RowIndex).Value)
            .TerminalId = CStr(resultsGrid.Item("FieldDateBegin", resultsGrid.CurrentCell.RowIndex).Value)
        End With

        With AppContext.Current.SalesForm2.Session
            IsConfirmed = False
            ' When the order details cannot be loaded, the state goes back to None, and the form
            ' closes only if CloseRequested is True by then.
            If Not .LoadOrderDetails(._saleNumber, .TerminalId, AppContext.Current.MainScreen().CurrentState, _
                                     .KeyValue, .[Operator], .Header, .Footer, .Reference, .Comment, .Attachment, .Location2, .Folder, .Department, .Notes, ._barcode, ._remarkOne, .DiscountMode, _
                                     .Interest, .Term, .Plan, .Schedule, .Cap, .Auditor, .Floor, .Ceiling, .Spread, .Premium, .Penalty, .Bonus, .Commission, .Fare, .Charge, _
                                     .Supervisor, .ClosureNote, .ArchiveNote, .ShippingAddress, .Destination, CloseRequested, .IsLocked) Then
                AppContext.Current.MainScreen().CurrentState = TransactionKind.None
                If CloseRequested = True Then Me.Close()
                Exit Sub
            End If
            IsConfirmed = True
        End With

        ' Mode2 was set to Archived above, so this block runs unless something between these steps
        ' changed it.
        If AppContext.Current.SalesForm2.Mode2 = OrderMode.Archived Then
            With AppContext.Current.SalesForm2.Session
                If Not .ReadRecordFields(._saleNumber, .TerminalId, .Grade, AppContext.Current.SalesForm2.Mode2, True, _
                                         .KeyValue, .[Operator], .Header, .Footer, .Reference, .Comment, .Attachment, .Location2, .Folder, .Department, _
                                         .Approver, .Operator2, ._barcode, ._remarkOne, ._remarkTwo, .ApprovedOn, .ExpiresOn, .ReceivedOn, .Creator) Then
                    AppContext.Current.MainScreen().CurrentState = TransactionKind.None
                    Me.Close()
                    Exit Sub
                End If
                ' IsArchived is True only while LoadSaleRows runs; it is cleared straight
                ' afterwards.
                .IsArchived = True
                If Not .LoadSaleRows(._saleNumber, .TerminalId, .Grade, AppContext.Current.MainScreen().CurrentState, AppContext.Current.SalesForm2.Mode2, _
                                     AppContext.Current.SalesForm2.ResultsGrid, AppContext.Current.SalesForm2.LocalConnection, AppContext.Current.SalesForm2.ReaderConnection, _
                                     AppContext.Current.MainScreen().SessionText074, AppContext.Current.SalesForm2.TotalAmount, AppContext.Current.SalesForm2.DiscountTotal, _
                                     AppContext.Current.SalesForm2.TaxTotal, AppContext.Current.SalesForm2.StatusText) Then
                    AppContext.Current.MainScreen().CurrentState = TransactionKind.None
                    Me.Close()
                    Exit Sub
                End If
                .IsArchived = False
                ' Numbering of new lines continues after the loaded ones: with 3 rows loaded, the
                ' next line number is 4.
                AppContext.Current.SalesForm2.LineNumber = AppContext.Current.SalesForm2.ResultsGrid.RowCount + 1
                .IsVerified = True
                ' The two dates are compared as formatted text, not as dates; when the business
                ' date's text sorts after the approval date's, the record is marked unverified.
                If Format(.BusinessDate, "") > Format(.ApprovedOn, "") Then
                    .IsVerified = False
                End If
                ' Tells the sales form that its grid now holds a recalled sale.
                AppContext.Current.SalesForm2.IsRecalled = True
            End With
        End If

        IsConfirmed = True
        If IsConfirmed = True Then
            Me.Close()
        End If

    End Sub

    Private Sub ExchangeButton_Click(sender As System.Object, e As System.EventArgs) Handles ExchangeButton.Click

        If ExchangeButton.Enabled = False Or ExchangeButton.Visible = False Or resultsGrid.RowCount = 0 Then Exit Sub

        ' Same path as the payment button, but with the Exchange state, so LoadOrderDetails and
        ' LoadSaleRows receive Exchange as the current state.
        AppContext.Current.MainScreen().CurrentState = TransactionKind.Exchange
        AppContext.Current.SalesForm2.Mode2 = OrderMode.Archived
        With AppContext.Current.SalesForm2.Session
            .Grade = CStr(resultsGrid.Item("Field_Description", resultsGrid.CurrentCell.RowIndex).Value)
            .TerminalId = CStr(resultsGrid.Item("FieldDateBegin", resultsGrid.CurrentCell.RowIndex).Value)
        End With

        With AppContext.Current.SalesForm2.Session
            IsConfirmed = False
            If Not .LoadOrderDetails(._saleNumber, .TerminalId, AppContext.Current.MainScreen().CurrentState, _
                                     .KeyValue, .[Operator], .Header, .Footer, .Reference, .Comment, .Attachment, .Location2, .Folder, .Department, .Notes, ._barcode, ._remarkOne, .DiscountMode, _
                                     .Interest, .Term, .Plan, .Schedule, .Cap, .Auditor, .Floor, .Ceiling, .Spread, .Premium, .Penalty, .Bonus, .Commission, .Fare, .Charge, _
                                     .Supervisor, .ClosureNote, .ArchiveNote, .ShippingAddress, .Destination, CloseRequested, mbAddItem) Then
                AppContext.Current.MainScreen().CurrentState = TransactionKind.None
                If CloseRequested = True Then Me.Close()
                Exit Sub
            End If
            IsConfirmed = True
        End With

        If AppContext.Current.SalesForm2.Mode2 = OrderMode.Archived Then
            With AppContext.Current.SalesForm2.Session
                If Not .ReadRecordFields(._saleNumber, .TerminalId, .Grade, AppContext.Current.SalesForm2.Mode2, True, _
                                         .KeyValue, .[Operator], .Header, .Footer, .Reference, .Comment, .Attachment, .Location2, .Folder, .Department, _
                                         .Approver, .Operator2, ._barcode, ._remarkOne, ._remarkTwo, .ApprovedOn, .ExpiresOn, .ReceivedOn, .Creator) Then
                    AppContext.Current.MainScreen().CurrentState = TransactionKind.None
                    Me.Close()
                    Exit Sub
                End If
                .IsArchived = True
                If Not .LoadSaleRows(._saleNumber, .TerminalId, .Grade, AppContext.Current.MainScreen().CurrentState, AppContext.Current.SalesForm2.Mode2, _
                                     AppContext.Current.SalesForm2.ResultsGrid, AppContext.Current.SalesForm2.LocalConnection, AppContext.Current.SalesForm2.ReaderConnection, _
                                     AppContext.Current.MainScreen().SessionText074, AppContext.Current.SalesForm2.TotalAmount, AppContext.Current.SalesForm2.DiscountTotal, _
                                     AppContext.Current.SalesForm2.TaxTotal, AppContext.Current.SalesForm2.StatusText) Then
                    AppContext.Current.MainScreen().CurrentState = TransactionKind.None
                    Me.Close()
                    Exit Sub
                End If
                .IsArchived = False
                AppContext.Current.SalesForm2.IsRecalled = True
                AppContext.Current.SalesForm2.LineNumber = AppContext.Current.SalesForm2.ResultsGrid.RowCount + 1
                .IsVerified = True
                If Format(.BusinessDate, "") > Format(.ApprovedOn, "") Then
                    .IsVerified = False
                End If
            End With
        End If

        IsConfirmed = True
        If IsConfirmed = True Then
            ' When mbAddItem is True after the lookup, the exchange is switched to a refund before
            ' the form closes.
            If mbAddItem = True Then
                AppContext.Current.MainScreen().CurrentState = TransactionKind.Refund
            End If
            Me.Close()
        End If

    End Sub

    Private Sub LookupButton_Click(sender As System.Object, e As System.EventArgs) Handles LookupButton.Click

        If LookupButton.Enabled = False Or LookupButton.Visible = False Then Exit Sub

        ' The search dialog is modal; the code below runs only after it has closed.
        AppContext.Current.SearchScreen().ShowDialog()

        If IsConfirmed = True Then
            AppContext.Current.MainScreen().CurrentState = TransactionKind.Recall
            ' Unlike the other handlers, a looked-up order is loaded in Active mode, and only
            ' LoadOrderDetails is called; no rows are read here.
            AppContext.Current.SalesForm2.Mode2 = OrderMode.Active

            With AppContext.Current.SalesForm2.Session
                IsConfirmed = False
                If Not .LoadOrderDetails(._saleNumber, .TerminalId, AppContext.Current.MainScreen().CurrentState, _
                                         .KeyValue, .[Operator], .Header, .Footer, .Reference, .Comment, .Attachment, .Location2, .Folder, .Department, .Notes, ._barcode, ._remarkOne, .DiscountMode, _
                                         .Interest, .Term, .Plan, .Schedule, .Cap, .Auditor, .Floor, .Ceiling, .Spread, .Premium, .Penalty, .Bonus, .Commission, .Fare, .Charge, _
                                         .Supervisor, .ClosureNote, .ArchiveNote, .ShippingAddress, .Destination, CloseRequested, .IsLocked) Then
                    AppContext.Current.MainScreen().CurrentState = TransactionKind.None
                    If CloseRequested = True Then Me.Close()
                    Exit Sub
                End If
                IsConfirmed = True
            End With

            If IsConfirmed = True Then
                ' The session's Checker is blanked before the form hands control back.
                AppContext.Current.SalesForm2.Session.Checker = ""
                Me.Close()
            End If
        End If

    End Sub

    Private Sub CodeSearchButton_Click(sender As Object, e As EventArgs) Handles codeSearchButton.Click
        If codeSearchButton.Enabled = True Then
            resultsGrid.Focus()
            SendKeys.Send("")
        End If
    End Sub

    Private Sub NameSearchButton_Click(sender As Object, e As EventArgs) Handles nameSearchButton.Click
        If nameSearchButton.Enabled = True Then
            resultsGrid.Focus()
            SendKeys.Send("")
        End If
    End Sub

    Private Sub PrintResultsButton_Click(sender As Object, e As EventArgs) Handles printResultsButton.Click

        If printResultsButton.Enabled = False Or printResultsButton.Visible = False Or resultsGrid.RowCount = 0 Then Exit Sub

        Dim printerName As String

        Try
            AppContext.Current.MainScreen().CurrentState = TransactionKind.Recall
            AppContext.Current.SalesForm2.Mode2 = OrderMode.Archived
            With AppContext.Current.SalesForm2.Session
                .Grade = CStr(resultsGrid.Item("Field_Description", resultsGrid.CurrentCell.RowIndex).Value)
                .TerminalId = CStr(resultsGrid.Item("FieldDateBegin", resultsGrid.CurrentCell.RowIndex).Value)
                ' The account code is copied from Grade so the receipt carries the selected
                ' record's description.
                .AccountCode = .Grade
            End With
            ' The sales grid is emptied first so that LoadSaleRows does not add this sale's lines
            ' to whatever is already shown.
            AppContext.Current.SalesForm2.ResultsGrid.Rows.Clear()

            With AppContext.Current.SalesForm2.Session
                If Not .ReadRecordFields(._saleNumber, .TerminalId, .Grade, AppContext.Current.SalesForm2.Mode2, True, _
                                         .KeyValue, .[Operator], .Header, .Footer, .Reference, .Comment, .Attachment, .Location2, .Folder, .Department, _
                                         .Approver, .Operator2, ._barcode, ._remarkOne, ._remarkTwo, .ApprovedOn, .ExpiresOn, .ReceivedOn, .Creator) Then
                    Me.Close()
                    Exit Sub
                End If
                .IsArchived = True
                If Not .LoadSaleRows(._saleNumber, .TerminalId, .Grade, AppContext.Current.MainScreen().CurrentState, AppContext.Current.SalesForm2.Mode2, _
                                     AppContext.Current.SalesForm2.ResultsGrid, AppContext.Current.SalesForm2.LocalConnection, AppContext.Current.SalesForm2.ReaderConnection, _
                                     AppContext.Current.MainScreen().SessionText074, AppContext.Current.SalesForm2.TotalAmount, AppContext.Current.SalesForm2.DiscountTotal, _
                                     AppContext.Current.SalesForm2.TaxTotal, AppContext.Current.SalesForm2.StatusText) Then
                    Me.Close()
                    Exit Sub
                End If
                .IsArchived = False
                ' Totals from the sales form are copied into the session, each passed through
                ' Format and CDbl. Maximum is the net amount: a total of 120 with a discount of 20
                ' gives 100.
                ._amount = CDbl(Format(AppContext.Current.SalesForm2.TotalAmount, ""))
                ._discountAmount = CDbl(Format(AppContext.Current.SalesForm2.DiscountTotal, ""))
                .Maximum = CDbl(Format(._amount - ._discountAmount, ""))
                .BaseAmount = CDbl(Format(AppContext.Current.SalesForm2.BaseTotal, ""))
                .Discounts = CDbl(Format(AppContext.Current.SalesForm2.DiscountsTotal, ""))
                .CardIn = CDbl(Format(AppContext.Current.SalesForm2.CardTotal, ""))
                .Refunds = CDbl(Format(AppContext.Current.SalesForm2.RefundTotal, ""))
                ' The second remark is cut to its first 60 characters and then trimmed, so a
                ' 75-character remark keeps at most 60.
                ._remarkTwo = Strings.Left(._remarkTwo, 60).Trim()
                If .Creator = "" Then
                    .Code = ""
                Else
                    .Code = ""
                End If
                ' This runs after Maximum has been computed, so Maximum stays net while _amount
                ' becomes gross: with 120 and 20, _amount becomes 140.
                If .DiscountMode = "" Then
                    ._amount = ._amount + ._discountAmount
                End If
            End With

            With AppContext.Current.MainScreen()
                ' With no printer name set, the handler returns without resetting the state or
                ' closing the form.
                If .SessionText176 = "" Then Exit Sub
                printerName = .SessionText176
                If .SessionText175 = "" Or .SessionText175 = "" Or .SessionText175 = "" Then
                    If .SessionText175 = "" Then
                        ' The print dialog lets the user replace the configured printer name;
                        ' cancelling stops the print and leaves the form open.
                        If printDialog.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                            printerName = printDialog.PrinterSettings.PrinterName
                        Else
                            Exit Sub
                        End If
                    End If
                    If Strings.Left(.SessionText177, 4) = "" AndAlso Not moReceiptPrinter.PrintReceipt(.SessionText177, printerName, .CurrentState, AppContext.Current.SalesForm2.Session, AppContext.Current.SalesForm2.ResultsGrid) Then
                        Me.Close()
                        Exit Sub
                    End If
                End If
            End With

            ' After a successful print, the main screen goes back to no active transaction.
            AppContext.Current.MainScreen().CurrentState = TransactionKind.None
            Me.Close()

        Catch ex As Exception
            Try
                ' One specific error number gets an exclamation box built by Describe; any other
                ' error goes through Capture and an error icon. Either way, the form closes.
                If Err.Number.ToString = CStr(-2147483135) Then
                    TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Describe(ex, "", "PrintResultsButton_Click", "SalesForm", 827), "Error #" & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                    Me.Close()
                Else
                    TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, "PrintResultsButton_Click", "SalesForm", 831, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error #" & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                    Me.Close()
                End If
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex, "PrintResultsButton_Click", "SalesForm", 836, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try

    End Sub

End Class
