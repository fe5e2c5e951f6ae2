' Reprints the receipt for the sale behind the selected grid button. The click first re-checks the
' table's status. For an enabled button whose remembered colour is LightGreen, it copies the
' button's Tag and AccessibleName into the shared SalesForm2 session, then loads the order
' details, the record fields and the sale rows in that order, closing the form if any step fails.
' When the session carries a reversal reference, it checks the itemsreturned table and may ask for
' a password before deleting the matching reversal rows. The recall message dialog then decides
' whether the form closes with SalesForm2 left in Recall mode.
Partial Public NotInheritable Class ButtonGridForm
    Inherits System.Windows.Forms.Form

    'Click to re-print receipts
    'Remember the button Back Color i.e. if record paid or not

    Private Sub ExtraButton_Click(sender As Object, e As EventArgs) Handles ExtraButton.Click
        ' Returns early unless ExtraButton is both enabled and visible. Both sides of Or are always
        ' evaluated, which is harmless because neither has side effects.
        If ExtraButton.Enabled = False Or ExtraButton.Visible = False Then Exit Sub
        'Only if there is a sale in receipt
        If SelectedButton IsNot Nothing Then
            'verify login and access rights to re-printing of receipt
            If RefreshTableStatus(Me.SelectedButton.Tag, SelectedButton, Me.SelectedButton.AccessibleDescription) = False Then
                ' A False status check closes the whole grid form rather than just ignoring the
                ' click.
                Me.Close()
                Exit Sub
            End If
            'Check button color to determine if coming from paid receipts
            If Not (CType(Me.OriginalColor, Drawing.Color) <> Drawing.Color.LightGreen Or Me.SelectedButton.Enabled = False) Then
                With AppContext.Current.SalesForm2.Session
                    ' The button's Tag becomes both TerminalId and ShiftCode, and AccessibleName
                    ' becomes Grade. These must be set before the loads below, which receive
                    ' TerminalId and Grade from the session.
                    .TerminalId = Me.SelectedButton.Tag
                    .Grade = Me.SelectedButton.AccessibleName
                    .ShiftCode = .TerminalId
                End With

                With AppContext.Current.SalesForm2.Session
                    'Select records for the respective receipt
                    CloseOnExit = False
                    ' LoadOrderDetails receives the current MiscOptionsVal together with the
                    ' session's fields and HasError. Only HasError is consulted after a False
                    ' result.
                    If .LoadOrderDetails(._saleNumber, .TerminalId,
                                         AppContext.Current.MainScreen.MiscOptionsVal, .KeyValue,
                                         .[Operator], .Header, .Footer,
                                         .Reference, .Comment, .Attachment,
                                         .Location2, .Folder, .Department,
                                         .Notes, ._barcode, ._remarkOne,
                                         ._barcode, .Interest, .Term,
                                         .Plan, .Schedule, .Cap,
                                         .Auditor, .Floor, .Ceiling,
                                         .Spread, .Premium, .Penalty,
                                         .Bonus, .Commission, .Fare,
                                         .Charge, .Supervisor, .ClosureNote,
                                         .ArchiveNote, .ShippingAddress, .Destination, HasError, False) = False Then

                        ' From here on, every failure path resets MiscOptionsVal to None before
                        ' leaving.
                        AppContext.Current.MainScreen.MiscOptionsVal = TransactionKind.None
                        ' On a failed load the form closes only when HasError is True; otherwise it
                        ' stays open for another choice.
                        If HasError = True Then
                            Me.Close()
                        End If
                        Exit Sub
                    End If
                    CloseOnExit = True
                End With

                'Just redisplay even if no record, because the layout will have to be created
                AppContext.Current.MainScreen.MiscOptionsVal = TransactionKind.Reprint
                ' OrderType is set to Recall here, and that value is passed to both
                ' ReadRecordFields and LoadSaleRows below.
                AppContext.Current.SalesForm2.OrderType = OrderMode.Recall
                If AppContext.Current.SalesForm2.OrderType = OrderMode.Recall Then
                    With AppContext.Current.SalesForm2.Session
                        ' Reads the sale's record fields by sale number, terminal and grade. A
                        ' False result closes the form without showing the recall dialog.
                        If .ReadRecordFields(._saleNumber, .TerminalId, .Grade,
                                             AppContext.Current.SalesForm2.OrderType, True,
                                             .KeyValue, .[Operator], .Header,
                                             .Footer, .Reference, .Comment,
                                             .Attachment, .Location2, .Folder,
                                             .Department, .Approver, .Operator2,
                                             ._barcode, ._remarkOne, ._remarkTwo,
                                             .ApprovedOn, .ExpiresOn, .ReceivedOn, .Creator) = False Then
                            AppContext.Current.MainScreen.MiscOptionsVal = TransactionKind.None
                            Me.Close()
                            Exit Sub
                        End If
                        ' IsArchived is True only while LoadSaleRows runs and is set back to False
                        ' after a successful load.
                        .IsArchived = True
                        ' Loads the sale rows, given SalesForm2's ResultsGrid, both of its
                        ' connections, the station name and its amount, count and category fields.
                        If .LoadSaleRows(._saleNumber, .TerminalId, .Grade,
                                         AppContext.Current.MainScreen.MiscOptionsVal,
                                         AppContext.Current.SalesForm2.OrderType,
                                         AppContext.Current.SalesForm2.ResultsGrid,
                                         AppContext.Current.SalesForm2.LocalConnection,
                                         AppContext.Current.SalesForm2.ReaderConnection,
                                         AppContext.Current.MainScreen.StationName,
                                         AppContext.Current.SalesForm2.BaseAmount,
                                         AppContext.Current.SalesForm2.AmountPaid,
                                         AppContext.Current.SalesForm2.ItemCount,
                                         AppContext.Current.SalesForm2.Category3) = False Then
                            AppContext.Current.MainScreen.MiscOptionsVal = TransactionKind.None
                            Me.Close()
                            Exit Sub
                        End If
                        .IsArchived = False
                        ' The next line number follows the loaded rows: with 3 rows in
                        ' ResultsGrid, LineNumber becomes 4.
                        AppContext.Current.SalesForm2.LineNumber = AppContext.Current.SalesForm2.ResultsGrid.RowCount + 1
                        ' IsVerified starts True and turns False only when the formatted
                        ' BusinessDate compares greater than the formatted ApprovedOn. Both sides
                        ' are strings, so the comparison follows character order, not date order.
                        .IsVerified = True
                        If Format(.BusinessDate, "") > Format(.ApprovedOn, "") Then
                            .IsVerified = False
                        End If
                    End With
                End If

                CloseOnExit = True

                'This is to make sure the Sale was successfuly reversed
                If AppContext.Current.SalesForm2.Session._remarkOne <> String.Empty And SkipAuthorisation = False Then
                    NeedsAuthorisation = True
                    'Verify the return has not been Done
                    _command = New MySql.Data.MySqlClient.MySqlCommand("SELECT ItmRPa FROM itemsreturned WHERE ItmRRI = @ItmRRI AND ItmRNm = @ItmRNm", AppContext.Current.SalesForm2.Connection)
                    _command.Parameters.AddWithValue("@ItmRRI", AppContext.Current.SalesForm2.Session._remarkOne)
                    _command.Parameters.AddWithValue("@ItmRNm", AppContext.Current.SalesForm2.Session.DocumentType)
                    _dataReader = _command.ExecuteReader
                    ' Existing return rows clear NeedsAuthorisation, so the password step is skipped unless
                    ' the role check below sets it again.
                    If _dataReader.HasRows Then
                        NeedsAuthorisation = False
                        _dataReader.Close()
                    End If
                    _dataReader.Close()

                    'If reprint is unathorised Reversals have to also be.
                    If AppContext.Current.MainScreen.UserRole = "owner" Then NeedsAuthorisation = True

                    If NeedsAuthorisation = True Then

                        ' Both fields are cleared before the password dialog. Afterwards
                        ' _dialogConfirmed decides whether to go on, and _selectedCode becomes the
                        ' Authorisation value in the delete.
                        _dialogConfirmed = False
                        _selectedCode = String.Empty
                        'Password entry Dialog box
                        AppContext.Current.EnterPassword.Caller = 1
                        AppContext.Current.EnterPassword.ShowDialog()

                        ' A refused or cancelled password closes the form and resets the
                        ' transaction kind.
                        If _dialogConfirmed = False Then
                            Me.Close()
                            AppContext.Current.MainScreen.MiscOptionsVal = TransactionKind.None
                            Exit Sub
                        End If
                        'Delete Reversal record deleting the FLAGGED ROW numbers
                        Try
                            ' Targets the itemsreturned rows for this reversal reference and
                            ' document type whose Authorisation equals the code taken from the
                            ' password dialog.
                            If MarkAuthorised Then
                                _command = New MySql.Data.MySqlClient.MySqlCommand("DELETE FROM itemsreturned WHERE ItmRRI = @ItmRRI AND ItmRNm = @ItmRNm AND Authorisation = @Authorisation", AppContext.Current.SalesForm2.Connection)
                                _command.Parameters.AddWithValue("@ItmRRI", AppContext.Current.SalesForm2.Session._remarkOne)
                                _command.Parameters.AddWithValue("@ItmRNm", AppContext.Current.SalesForm2.Session.DocumentType)
                                _command.Parameters.AddWithValue("@Authorisation", _selectedCode)
                            Else
                                _command = New MySql.Data.MySqlClient.MySqlCommand("DELETE FROM itemsreturned WHERE ItmRRI = @ItmRRI AND ItmRNm = @ItmRNm AND Authorisation = @Authorisation", AppContext.Current.SalesForm2.Connection)
                                _command.Parameters.AddWithValue("@ItmRRI", AppContext.Current.SalesForm2.Session._remarkOne)
                                _command.Parameters.AddWithValue("@ItmRNm", AppContext.Current.SalesForm2.Session.DocumentType)
                                _command.Parameters.AddWithValue("@Authorisation", _selectedCode)
                            End If
                            ' The command runs through ExecuteReader. If no rows come back, a
                            ' timed error message is shown and the form closes.
                            _dataReader = _command.ExecuteReader
                            If _dataReader.HasRows = False Then
                                TimedMessageBox.ShowTimedMessageBox("Reversal selection error, program terminating!", "Tills error!", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                                _dataReader.Close()
                                AppContext.Current.MainScreen.MiscOptionsVal = TransactionKind.None
                                Me.Close()
                                Exit Sub
                            Else
                                ' Any returned row whose Authorisation equals "FInal" stops the
                                ' reprint with a timed message and closes the form. Otherwise the
                                ' reader is closed and the flow moves on to the recall dialog.
                                While _dataReader.Read
                                    If _dataReader.Item("Authorisation") = "FInal" Then
                                        TimedMessageBox.ShowTimedMessageBox("Some reversals already packed and approved, program terminating!", "Tills error!", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                                        _dataReader.Close()
                                        AppContext.Current.MainScreen.MiscOptionsVal = TransactionKind.None
                                        Me.Close()
                                        Exit Sub
                                    End If
                                End While
                            End If
                            _dataReader.Close()
                        Catch ex As Exception
                            ' Any exception in the delete step shows a captured diagnostic
                            ' message, captures the exception again in Finally, closes an open
                            ' reader, resets the transaction kind and closes the form.
                            Try
                                ' Display message.
                                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, "frmSales_ReversalDisplay.vb", "frmSales_ReversalDisplay.Reversal_Acknowledged_Click", 3297, String.Empty, String.Empty, String.Empty, -1L, False).Message, "System error : " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                            Finally
                                jalroVo.AppErrorDiagnostics.Capture(ex, "frmSales_ReversalDisplay.vb", "frmSales_ReversalDisplay.Reversal_Acknowledged_Click", 3299, String.Empty, String.Empty, String.Empty, -1L, False)
                            End Try
                            If _dataReader IsNot Nothing Then _dataReader.Close()
                            AppContext.Current.MainScreen.MiscOptionsVal = TransactionKind.None
                            Me.Close()
                            Exit Sub
                        End Try
                    End If
                End If

                ' Reset before the dialog. The form closes only if RecallConfirmed is True afterwards and
                ' the sale loaded fully.
                Me.RecallConfirmed = False
                AppContext.Current.RecallSaleMessage.ShowDialog()
                ' A confirmed recall leaves SalesForm2 in Recall mode and closes the grid form.
                ' Otherwise the form stays open for another choice.
                If Me.RecallConfirmed = True AndAlso CloseOnExit = True Then
                    AppContext.Current.SalesForm2.OrderType = OrderMode.Recall
                    Me.Close()
                End If
            End If
        End If
    End Sub

End Class
