' Four click handlers act on the table button picked in the grid. One recalls a saved order, one
' releases a table, one reprints the current order, and one reprints a saved order and sends it to
' a receipt printer. Each handler first checks that its own button is enabled and visible and that
' SelectedButton is set. It then refreshes the table through RefreshTableStatus and only acts when
' OriginalColor is the colour that action needs: LightGreen, BurlyWood or Crimson. The handlers
' share the sales form's Session and the main form's CurrentState. CurrentState is set before any
' loader runs and goes back to None on most failure paths. The recall and saved reprint handlers
' run the same Credits authorisation check against the database before they finish.
Imports MySql.Data.MySqlClient

Partial Public Class ButtonGridForm
    Inherits Form

    ''' <summary>
    ''' Recalls a saved order from a LightGreen table into the sales form's session. It loads the
    ''' order details, then the record fields and sale rows, then runs the credit authorisation
    ''' check, and closes the grid when everything succeeds.
    ''' </summary>
    Private Sub ActionButton33_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ActionButton33.Click
        ' The handler returns at once when its button is disabled or hidden, so it only acts
        ' through a visible, enabled button.
        If ActionButton33.Enabled = False Or ActionButton33.Visible = False Then Exit Sub
        If Not SelectedButton Is Nothing Then
            ' The table's status is re-read before anything else. A False result closes the grid
            ' instead of acting on what the grid last showed, and the colour check below runs only
            ' after this refresh.
            If Not RefreshTableStatus(SelectedButton.Tag, SelectedButton, SelectedButton.AccessibleDescription) Then
                Me.Close()
                Exit Sub
            End If
            ' Only a LightGreen table whose button is enabled can be recalled. Any other colour
            ' returns here before CurrentState or the session is touched.
            If CType(OriginalColor, Color) <> Color.LightGreen Or Not SelectedButton.Enabled Then Exit Sub
            ' CurrentState and OrderType are set before loading because LoadOrderDetails and
            ' LoadSaleRows are given them as arguments.
            AppContext.Current.MainForm3().CurrentState = TransactionKind.Recall
            AppContext.Current.SalesForm2().OrderType = OrderMode.Saved
            With AppContext.Current.SalesForm2().Session
                ' The button's Tag is the table identity stored as TerminalId, and AccessibleName
                ' is stored as Grade. Both loaders below are passed these session fields.
                .TerminalId = SelectedButton.Tag
                .Grade = SelectedButton.AccessibleName
            End With
            With AppContext.Current.SalesForm2().Session
                ' CloseOnExit is False until the order loads, so a failed load leaves the grid
                ' open unless HasError is set by then.
                CloseOnExit = False
                ' LoadOrderDetails is handed the session's order fields together with HasError and
                ' _initPending. A False result resets CurrentState to None before either exit
                ' below.
                If Not .LoadOrderDetails(._saleNumber, .TerminalId, AppContext.Current.MainForm3().CurrentState, .KeyValue, .[Operator], .Header, .Footer, .Reference, .Comment, .Attachment, .Location2, .Folder, .Department, .Notes, ._barcode, ._remarkOne, .DiscountMode, .Interest, .Term, .Plan, .Schedule, .Cap, .Auditor, .Floor, .Ceiling, .Spread, .Premium, .Penalty, .Bonus, .Commission, .Fare, .Charge, .Supervisor, .ClosureNote, .ArchiveNote, .ShippingAddress, .Destination, HasError, _initPending) Then
                    AppContext.Current.MainForm3().CurrentState = TransactionKind.None
                    ' HasError decides between closing the grid and leaving it open so another
                    ' table can be chosen. Either way nothing further is loaded.
                    If HasError Then Me.Close() : Exit Sub
                    Exit Sub
                Else
                    CloseOnExit = True
                End If
            End With
            ' This block runs only while OrderType is still Saved, as it was set just above.
            If AppContext.Current.SalesForm2().OrderType = OrderMode.Saved Then
                With AppContext.Current.SalesForm2().Session
                    ' ReadRecordFields is called with True as its fifth argument and with the
                    ' session's record fields. If it fails, the state is reset and the grid
                    ' closes.
                    If Not .ReadRecordFields(._saleNumber, .TerminalId, .Grade, AppContext.Current.SalesForm2().OrderType, True, .KeyValue, .[Operator], .Header, .Footer, .Reference, .Comment, .Attachment, .Location2, .Folder, .Department, .Approver, .Operator2, ._barcode, ._remarkOne, ._remarkTwo, .ApprovedOn, .ExpiresOn, .ReceivedOn, .Creator) Then
                        AppContext.Current.MainForm3().CurrentState = TransactionKind.None
                        Me.Close() : Exit Sub
                    End If
                    ' IsArchived is True while LoadSaleRows runs and is cleared once it succeeds.
                    .IsArchived = True
                    ' LoadSaleRows is given the results grid, both of the sales form's connections
                    ' and its amount and count fields. A failure resets the state and closes the
                    ' grid.
                    If Not .LoadSaleRows(._saleNumber, .TerminalId, .Grade, AppContext.Current.MainForm3().CurrentState, AppContext.Current.SalesForm2().OrderType, AppContext.Current.SalesForm2().ResultsGrid, AppContext.Current.SalesForm2().LocalConnection, AppContext.Current.SalesForm2().ReaderConnection, AppContext.Current.MainForm3().SessionText074, AppContext.Current.SalesForm2().BaseAmount, AppContext.Current.SalesForm2().AmountPaid, AppContext.Current.SalesForm2().ItemCount, AppContext.Current.SalesForm2().Category3) Then
                        AppContext.Current.MainForm3().CurrentState = TransactionKind.None
                        Me.Close() : Exit Sub
                    End If
                    .IsArchived = False
                    ' The next line number follows the loaded rows. For example, three rows in
                    ' ResultsGrid make LineNumber 4.
                    AppContext.Current.SalesForm2().LineNumber = AppContext.Current.SalesForm2().ResultsGrid.RowCount + 1
                    .IsVerified = True
                    ' Both dates are compared as fixed-width yyyyMMdd strings, so text order
                    ' matches date order. A business date one day after ApprovedOn clears
                    ' IsVerified, while the same day keeps it True.
                    If Format(.BusinessDate, "yyyyMMdd") > Format(.ApprovedOn, "yyyyMMdd") Then .IsVerified = False
                End With
            End If
            ' From here on, the grid closes at the end unless the credit check exits first.
            CloseOnExit = True
            ' Credit handling runs only when _remarkOne holds a transaction and SkipAuthorisation is clear.
            ' The supervisor prompt appears when no Credits row matches this transaction and
            ' department, or when SessionText096 is "Credit Override".
            If Not AppContext.Current.SalesForm2().Session._remarkOne = String.Empty And Not SkipAuthorisation Then
                ' Authorisation is assumed to be needed until a Credits row is found for this
                ' transaction and department.
                NeedsAuthorisation = True
                _command = New MySqlCommand("select CreditID from Credits where TransactionID=@TransactionID and Department=@Department", AppContext.Current.SalesForm2().Connection)
                _command.Parameters.AddWithValue("@TransactionID", AppContext.Current.SalesForm2().Session._remarkOne)
                _command.Parameters.AddWithValue("@Department", AppContext.Current.SalesForm2().Session.DocumentType)
                _dataReader = _command.ExecuteReader
                If _dataReader.HasRows Then NeedsAuthorisation = False : _dataReader.Close()
                _dataReader.Close()
                If AppContext.Current.MainForm3().SessionText096 = "Credit Override" Then NeedsAuthorisation = True
                If NeedsAuthorisation Then
                    ' Both dialog results are reset before the AccessForm dialog opens with cls
                    ' set to 1. This means values left over from an earlier prompt cannot be read
                    ' as this prompt's answer.
                    _dialogConfirmed = False
                    _selectedCode = String.Empty
                    AppContext.Current.AccessForm().cls = 1
                    AppContext.Current.AccessForm().ShowDialog()
                    ' If the dialog is not confirmed, the grid closes, the state returns to None
                    ' and no Credits row is written.
                    If Not _dialogConfirmed Then Me.Close() : AppContext.Current.MainForm3().CurrentState = TransactionKind.None : Exit Sub
                    Try
                        ' MarkAuthorised picks the Reason written, Authorised or Voided. CreditID is set
                        ' to the code the dialog returned, matched on the same transaction and
                        ' department as the lookup.
                        If MarkAuthorised Then
                            _command = New MySqlCommand("update Credits set CreditID=@CreditID, Reason='Authorised' where TransactionID=@TransactionID and Department=@Department", AppContext.Current.SalesForm2().Connection)
                        Else
                            _command = New MySqlCommand("update Credits set CreditID=@CreditID, Reason='Voided' where TransactionID=@TransactionID and Department=@Department", AppContext.Current.SalesForm2().Connection)
                        End If
                        _command.Parameters.AddWithValue("@CreditID", _selectedCode)
                        _command.Parameters.AddWithValue("@TransactionID", AppContext.Current.SalesForm2().Session._remarkOne)
                        _command.Parameters.AddWithValue("@Department", AppContext.Current.SalesForm2().Session.DocumentType)
                        ' The prepared update is kept in updateCommand while _command is reused
                        ' for the Reason check. The update runs only after that check passes.
                        Dim updateCommand As MySqlCommand = _command
                        _command = New MySqlCommand("select Reason from Credits where TransactionID=@TransactionID and Department=@Department", AppContext.Current.SalesForm2().Connection)
                        _command.Parameters.AddWithValue("@TransactionID", AppContext.Current.SalesForm2().Session._remarkOne)
                        _command.Parameters.AddWithValue("@Department", AppContext.Current.SalesForm2().Session.DocumentType)
                        _dataReader = _command.ExecuteReader
                        ' If no Credits row matches, a database error message is shown and the
                        ' recall is abandoned without any update.
                        If Not _dataReader.HasRows Then
                            TimedMessageBox.ShowTimedMessageBox("Database update error - Voided After Last Sale", "Database Error", MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                            _dataReader.Close() : AppContext.Current.MainForm3().CurrentState = TransactionKind.None : Me.Close() : Exit Sub
                        End If
                        ' Any matching row already marked Voided stops the handler before the
                        ' update. This keeps an existing void from being overwritten.
                        While _dataReader.Read
                            If _dataReader.Item("Reason") = "Voided" Then
                                TimedMessageBox.ShowTimedMessageBox("Transaction has already been voided", "Void", MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                                _dataReader.Close() : AppContext.Current.MainForm3().CurrentState = TransactionKind.None : Me.Close() : Exit Sub
                            End If
                        End While
                        _dataReader.Close()
                        ' The update runs last, only after the row has been found and none of the
                        ' matching rows is Voided.
                        updateCommand.ExecuteNonQuery()
                    Catch ex As Exception
                        ' The exception is captured once to build the message text and again in
                        ' Finally. The reader is then closed, the state reset and the grid closed.
                        Try
                            TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "Button34_Click", "ButtonGridForm", 2796, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                        Finally
                            AppErrorDiagnostics.Capture(ex, "Button34_Click", "ButtonGridForm", 2798, String.Empty, String.Empty, String.Empty, -1L, False)
                        End Try
                        If _dataReader IsNot Nothing Then _dataReader.Close()
                        AppContext.Current.MainForm3().CurrentState = TransactionKind.None : Me.Close() : Exit Sub
                    End Try
                End If
            End If
            ' The grid closes here only on the path where every step above succeeded.
            If CloseOnExit = True Then Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Releases a BurlyWood table by clearing Activity in the Last table for this sale number, on
    ''' rows whose Activity equals the table's Tag. It then marks the button Crimson.
    ''' </summary>
    Private Sub ActionButton35_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ActionButton35.Click
        If ActionButton35.Enabled = False Or ActionButton35.Visible = False Then Exit Sub
        If Not SelectedButton Is Nothing Then
            If Not RefreshTableStatus(SelectedButton.Tag, SelectedButton, SelectedButton.AccessibleDescription) Then
                Me.Close()
                Exit Sub
            End If
            If CType(OriginalColor, Color) <> Color.BurlyWood Or Not SelectedButton.Enabled Then Exit Sub
            Try
                ' The table name is built from _saleNumber. For example, a _saleNumber of 7
                ' targets Last7, while the Activity value goes in as a parameter.
                With New MySqlCommand("update Last" & AppContext.Current.SalesForm2().Session._saleNumber & " set Activity=Null where Activity=@Activity", AppContext.Current.SalesForm2().Connection)
                    .Parameters.AddWithValue("@Activity", CStr(SelectedButton.Tag))
                    ' Zero affected rows means no row held this table. The failure is reported and
                    ' the handler returns, leaving the grid open and the button colour unchanged.
                    If .ExecuteNonQuery() = 0 Then
                        TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure("Unable to release table", "Table " & SelectedButton.AccessibleDescription, "Button25_Click", "ButtonGridForm", 2832).Message, "Table " & SelectedButton.AccessibleDescription, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                        Exit Sub
                    End If
                End With
                ' The status is refreshed again after the update, so the grid reflects the
                ' released table before the colour changes.
                If Not RefreshTableStatus(SelectedButton.Tag, SelectedButton, SelectedButton.AccessibleDescription) Then
                    Me.Close()
                    Exit Sub
                End If
                ' Crimson marks the table as released. Only ActionButton32 stays visible, and it
                ' is the action that accepts a Crimson table.
                OriginalColor = Color.Crimson
                SelectedButton.BackColor = OriginalColor
                SelectedButton.Focus()
                ActionButton34.Visible = False : ActionButton33.Visible = False : ExtraButton.Visible = False : ActionButton35.Visible = False : ActionButton32.Visible = True
            Catch ex As Exception
                Try
                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "Button25_Click", "ButtonGridForm", 2850, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                Finally
                    AppErrorDiagnostics.Capture(ex, "Button25_Click", "ButtonGridForm", 2852, String.Empty, String.Empty, String.Empty, -1L, False)
                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Reprints the current order of a Crimson table by loading its details with CurrentState set
    ''' to Reprint and OrderType set to Current.
    ''' </summary>
    Private Sub ActionButton32_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ActionButton32.Click
        If ActionButton32.Enabled = False Or ActionButton32.Visible = False Then Exit Sub
        If Not SelectedButton Is Nothing Then
            If Not RefreshTableStatus(SelectedButton.Tag, SelectedButton, SelectedButton.AccessibleDescription) Then
                Me.Close()
                Exit Sub
            End If
            ' Only a Crimson table with an enabled button passes, which matches the state the
            ' release handler leaves behind.
            If CType(OriginalColor, Color) <> Color.Crimson Or Not SelectedButton.Enabled Then Exit Sub
            AppContext.Current.MainForm3().CurrentState = TransactionKind.Reprint
            AppContext.Current.SalesForm2().OrderType = OrderMode.Current
            AppContext.Current.SalesForm2().Session.TerminalId = SelectedButton.Tag
            ' When SessionText079 is "Credit Override", both remarks take SessionText080 and
            ' SessionText081 before loading. LoadOrderDetails is then handed these override values
            ' in ._remarkOne.
            If AppContext.Current.MainForm3().SessionText079 = "Credit Override" Then
                AppContext.Current.SalesForm2().Session._remarkOne = AppContext.Current.MainForm3().SessionText080
                AppContext.Current.SalesForm2().Session._remarkTwo = AppContext.Current.MainForm3().SessionText081
            End If
            With AppContext.Current.SalesForm2().Session
                CloseOnExit = False
                ' On failure the state goes back to None and the handler always exits, closing the
                ' form only when HasError is set. CloseOnExit becomes True only when the load
                ' succeeds. Unlike recall, this call passes False where recall passes _initPending.
                If Not .LoadOrderDetails(._saleNumber, .TerminalId, AppContext.Current.MainForm3().CurrentState, .KeyValue, .[Operator], .Header, .Footer, .Reference, .Comment, .Attachment, .Location2, .Folder, .Department, .Notes, ._barcode, ._remarkOne, .DiscountMode, .Interest, .Term, .Plan, .Schedule, .Cap, .Auditor, .Floor, .Ceiling, .Spread, .Premium, .Penalty, .Bonus, .Commission, .Fare, .Charge, .Supervisor, .ClosureNote, .ArchiveNote, .ShippingAddress, .Destination, HasError, False) Then AppContext.Current.MainForm3().CurrentState = TransactionKind.None : If HasError Then Me.Close() : Exit Sub Else Exit Sub
                CloseOnExit = True
            End With

            ' CloseOnExit is True here only because the load succeeded. Every failure path has
            ' already exited.
            If CloseOnExit Then Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Reprints a saved order from a LightGreen table. It loads the record and sale rows, stores
    ''' the totals in the session as two-decimal strings, runs the credit check, and then prints the
    ''' receipt when a printer is configured.
    ''' </summary>
    Private Sub ActionButton36_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ActionButton36.Click
        If ActionButton36.Enabled = False Or ActionButton36.Visible = False Then Exit Sub
        If Not SelectedButton Is Nothing Then
            If Not RefreshTableStatus(SelectedButton.Tag, SelectedButton, SelectedButton.AccessibleDescription) Then
                Me.Close()
                Exit Sub
            End If
            If CType(OriginalColor, Color) <> Color.LightGreen Or Not SelectedButton.Enabled Then Exit Sub
            Try
                AppContext.Current.MainForm3().CurrentState = TransactionKind.Reprint
                AppContext.Current.SalesForm2().OrderType = OrderMode.Saved
                With AppContext.Current.SalesForm2().Session
                    .TerminalId = SelectedButton.Tag
                    .Grade = SelectedButton.AccessibleName
                    ' AccountCode is given the same AccessibleName as Grade.
                    .AccountCode = SelectedButton.AccessibleName
                End With
                ' The grid is emptied before loading, so the reprint holds only this order's rows.
                AppContext.Current.SalesForm2().ResultsGrid.Rows.Clear()
                With AppContext.Current.SalesForm2().Session
                    ' If either ReadRecordFields or LoadSaleRows fails, the grid closes at once.
                    If Not .ReadRecordFields(._saleNumber, .TerminalId, .Grade, AppContext.Current.SalesForm2().OrderType, True, .KeyValue, .[Operator], .Header, .Footer, .Reference, .Comment, .Attachment, .Location2, .Folder, .Department, .Approver, .Operator2, ._barcode, ._remarkOne, ._remarkTwo, .ApprovedOn, .ExpiresOn, .ReceivedOn, .Creator) Then Me.Close() : Exit Sub
                    .IsArchived = True
                    If Not .LoadSaleRows(._saleNumber, .TerminalId, .Grade, AppContext.Current.MainForm3().CurrentState, AppContext.Current.SalesForm2().OrderType, AppContext.Current.SalesForm2().ResultsGrid, AppContext.Current.SalesForm2().LocalConnection, AppContext.Current.SalesForm2().ReaderConnection, AppContext.Current.MainForm3().SessionText074, AppContext.Current.SalesForm2().BaseAmount, AppContext.Current.SalesForm2().AmountPaid, AppContext.Current.SalesForm2().ItemCount, AppContext.Current.SalesForm2().Category3) Then Me.Close() : Exit Sub
                    .IsArchived = False
                    ' Totals are stored as "0.00" text. For example, a BaseAmount of 25 becomes
                    ' "25.00", and a discount of 5 becomes "5.00".
                    ._amount = Format(AppContext.Current.SalesForm2().BaseAmount, "0.00")
                    ._discountAmount = Format(AppContext.Current.SalesForm2().AmountPaid, "0.00")
                    ' Maximum is taken before the Tender adjustment below, so it stays amount
                    ' minus discount. For example, _amount 25 and _discountAmount 5 give "20.00".
                    .Maximum = Format(._amount - ._discountAmount, "0.00")
                    ' The pending amount and the three other sales-form figures are copied in the
                    ' same two-decimal format.
                    .BaseAmount = Format(AppContext.Current.SalesForm2().PendingAmount, "0.00")
                    .Discounts = Format(AppContext.Current.SalesForm2().Depth, "0.00")
                    .CardIn = Format(AppContext.Current.SalesForm2().Padding, "0.00")
                    .Refunds = Format(AppContext.Current.SalesForm2().Offset, "0.00")
                    ' _remarkTwo keeps at most its first 60 characters, with spaces trimmed. A
                    ' shorter remark is only trimmed.
                    ._remarkTwo = Microsoft.VisualBasic.Left(._remarkTwo, 60).Trim
                    ' Only Tender mode adds the discount back into _amount. Because Maximum is
                    ' already set, Maximum still excludes it.
                    If .DiscountMode = "Tender" Then ._amount = ._amount + ._discountAmount
                End With
                ' This is the same Credits check, authorisation dialog and Reason guard as in the
                ' recall handler. It runs before anything is printed.
                If Not AppContext.Current.SalesForm2().Session._remarkOne = String.Empty And Not SkipAuthorisation Then
                    NeedsAuthorisation = True
                    _command = New MySqlCommand("select CreditID from Credits where TransactionID=@TransactionID and Department=@Department", AppContext.Current.SalesForm2().Connection)
                    _command.Parameters.AddWithValue("@TransactionID", AppContext.Current.SalesForm2().Session._remarkOne)
                    _command.Parameters.AddWithValue("@Department", AppContext.Current.SalesForm2().Session.DocumentType)
                    _dataReader = _command.ExecuteReader
                    If _dataReader.HasRows Then
                        NeedsAuthorisation = False
                        _dataReader.Close()
                    End If
                    _dataReader.Close()
                    If AppContext.Current.MainForm3().SessionText096 = "Credit Override" Then NeedsAuthorisation = True
                    If NeedsAuthorisation Then
                        _dialogConfirmed = False
                        _selectedCode = String.Empty
                        AppContext.Current.AccessForm().cls = 1
                        AppContext.Current.AccessForm().ShowDialog()
                        If Not _dialogConfirmed Then
                            Me.Close()
                            AppContext.Current.MainForm3().CurrentState = TransactionKind.None
                            Exit Sub
                        End If
                        Try
                            If MarkAuthorised Then
                                _command = New MySqlCommand("update Credits set CreditID=@CreditID, Reason='Authorised' where TransactionID=@TransactionID and Department=@Department", AppContext.Current.SalesForm2().Connection)
                            Else
                                _command = New MySqlCommand("update Credits set CreditID=@CreditID, Reason='Voided' where TransactionID=@TransactionID and Department=@Department", AppContext.Current.SalesForm2().Connection)
                            End If
                            _command.Parameters.AddWithValue("@CreditID", _selectedCode)
                            _command.Parameters.AddWithValue("@TransactionID", AppContext.Current.SalesForm2().Session._remarkOne)
                            _command.Parameters.AddWithValue("@Department", AppContext.Current.SalesForm2().Session.DocumentType)
                            Dim updateCommand As MySqlCommand = _command
                            _command = New MySqlCommand("select Reason from Credits where TransactionID=@TransactionID and Department=@Department", AppContext.Current.SalesForm2().Connection)
                            _command.Parameters.AddWithValue("@TransactionID", AppContext.Current.SalesForm2().Session._remarkOne)
                            _command.Parameters.AddWithValue("@Department", AppContext.Current.SalesForm2().Session.DocumentType)
                            _dataReader = _command.ExecuteReader
                            If Not _dataReader.HasRows Then
                                TimedMessageBox.ShowTimedMessageBox("Database update error - Voided After Last Sale", "Database Error", MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                                _dataReader.Close()
                                AppContext.Current.MainForm3().CurrentState = TransactionKind.None
                                Me.Close()
                                Exit Sub
                            End If
                            While _dataReader.Read
                                If _dataReader.Item("Reason") = "Voided" Then
                                    TimedMessageBox.ShowTimedMessageBox("Transaction has already been voided", "Void", MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                                    _dataReader.Close()
                                    AppContext.Current.MainForm3().CurrentState = TransactionKind.None
                                    Me.Close()
                                    Exit Sub
                                End If
                            End While
                            _dataReader.Close()
                            updateCommand.ExecuteNonQuery()
                        Catch ex As Exception
                            Try
                                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "Button20_Click", "ButtonGridForm", 3057, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                            Finally
                                AppErrorDiagnostics.Capture(ex, "Button20_Click", "ButtonGridForm", 3059, String.Empty, String.Empty, String.Empty, -1L, False)
                            End Try
                            If _dataReader IsNot Nothing Then _dataReader.Close()
                            AppContext.Current.MainForm3().CurrentState = TransactionKind.None
                            Me.Close()
                            Exit Sub
                        End Try
                    End If
                End If
                ' A printer setting of "None" ends the handler here, leaving the grid open and
                ' CurrentState unchanged.
                With AppContext.Current.MainForm3()
                    If .SessionText176 = "None" Then Exit Sub
                    Dim rawPrinterName As String = .SessionText176
                    ' Printing is attempted only for the Thermal, Datamax Receipt and Network
                    ' printer types. For Network, the user picks the printer in PrintSetupDialog,
                    ' and cancelling that dialog exits.
                    If .SessionText175 = "Thermal" Or .SessionText175 = "Datamax Receipt" Or .SessionText175 = "Network" Then
                        If .SessionText175 = "Network" Then If PrintSetupDialog.ShowDialog(Me) = DialogResult.OK Then rawPrinterName = PrintSetupDialog.PrinterSettings.PrinterName Else Exit Sub
                        ' Only a layout name starting with "Text" goes through
                        ' Service.PrintReceipt. Other layouts skip printing and fall through to
                        ' the close below.
                        If Microsoft.VisualBasic.Left(.SessionText177, 4) = "Text" Then
                            If Not Service.PrintReceipt(.SessionText177, rawPrinterName, .CurrentState, AppContext.Current.SalesForm2().Session, AppContext.Current.SalesForm2().ResultsGrid) Then
                                Me.Close()
                                Exit Sub
                            End If
                        End If
                    End If
                End With
                ' After printing, or after printing is skipped, the state returns to None and the
                ' grid closes.
                AppContext.Current.MainForm3().CurrentState = TransactionKind.None
                Me.Close()
            Catch ex As System.Exception
                Try
                    ' The error number is compared as text with one specific value. That case
                    ' shows the Describe message with an exclamation icon, and every other error
                    ' shows the Capture message. The grid closes either way.
                    If Err.Number.ToString = CStr(-2147483135) Then
                        TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Describe(ex, "ButtonGridForm", "Button20_Click", "ButtonGridForm", 3128), "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000.0F)
                        Me.Close()
                    Else
                        TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "Button20_Click", "ButtonGridForm", 3132, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                        Me.Close()
                    End If
                Finally
                    ' The exception is captured once more in Finally, whichever message was shown.
                    AppErrorDiagnostics.Capture(ex, "Button20_Click", "ButtonGridForm", 3137, String.Empty, String.Empty, String.Empty, -1L, False)
                End Try
            End Try
        End If
    End Sub
End Class
