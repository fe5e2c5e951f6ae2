' Reads sales-journal records from MySQL. One method builds a string from an amount by mapping
' each character of its formatted text to column values of a one-row lookup table. A second pulls
' settlement totals for a record id, and a third loads and checks order details for a record id
' against the transaction kind. All three run their queries through the shared _command and
' _reader fields, so each call replaces whatever those fields held. LoadOrderDetails also puts its
' own connection in _connection, while the other two use the connection passed in. Exceptions are
' not rethrown; each method shows a timed message box and records the error through
' AppErrorDiagnostics.Capture.
Imports MySql.Data.MySqlClient

Partial Public NotInheritable Class SalesJournal

    ''' <summary>
    ''' Builds result by appending one lookup column per character of the formatted amount. For
    ''' example, 1234.5 formats as "1,234.50" and yields dig1+dig2+dig3+dig4+digdot+dig5+dig0, with
    ''' the comma contributing nothing. Returns True only when the lookup table has a row.
    ''' </summary>
    Private Function BuildCodeFromReader(ByVal amount As Double, ByVal connection As MySqlConnection, ByRef result As String) As Boolean

        ' The pattern gives a thousands separator and exactly two decimals, so digdot is reached
        ' only when the current culture's decimal separator is a period.
        Dim amountText As String = Format(amount, "##,##0.00")
        Dim character As String
        Dim reader As MySqlDataReader
        Dim index As Byte

        ' Cleared first, so when the table is empty the caller gets an empty string along with the
        ' default False result.
        result = String.Empty

        Try
            ' The table name is built from SiteCode. LIMIT 1 means the Do loop below runs at most
            ' once, so the characters are appended a single time.
            _command = New MySqlCommand("SELECT * FROM typf_" & SiteCode & " LIMIT 1;", connection)

            _reader = _command.ExecuteReader

            If _reader.HasRows Then

                reader = _reader

                Do While _reader.Read

                    For index = 0 To amountText.Length - 1

                        character = amountText.Substring(index, 1)

                        Select Case character

                            Case "0"
                                result = result + reader("dig0")

                            Case "1"
                                result = result + reader("dig1")

                            Case "2"
                                result = result + reader("dig2")

                            Case "3"
                                result = result + reader("dig3")

                            Case "4"
                                result = result + reader("dig4")

                            Case "5"
                                result = result + reader("dig5")

                            Case "6"
                                result = result + reader("dig6")

                            Case "7"
                                result = result + reader("dig7")

                            Case "8"
                                result = result + reader("dig8")

                            Case "9"
                                result = result + reader("dig9")

                            Case "."
                                result = result + reader("digdot")

                            ' Group separators and any other character outside the digits and the
                            ' period add nothing to result.
                            Case Else

                        End Select

                    Next

                Loop

                reader = Nothing

                ' Set only inside the HasRows branch. Without a row, or after an exception, the
                ' function returns its default False.
                BuildCodeFromReader = True

            End If

            _reader.Close()

        Catch ex As Exception
            ' Closes the shared reader before reporting, so a later call on the same connection
            ' does not meet a reader left open.
            If _reader IsNot Nothing AndAlso Not _reader.IsClosed Then _reader.Close()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "CheckTypedAmtEntered", NameOf(SalesJournal), 8211, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error No. " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
            Finally
                ' Placed in Finally, so the error is recorded even if showing the message box
                ' throws.
                AppErrorDiagnostics.Capture(ex, "CheckTypedAmtEntered", NameOf(SalesJournal), 8213, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Fills the settlement outputs from the row whose myrid equals recordId. Returns True once any
    ''' row has been read. The caller owns the connection, which this method leaves open.
    ''' </summary>
    Public Function LoadSettlementRows(ByVal tableName As String,
                        ByVal recordId As String, ByVal connection As MySqlConnection,
                        ByRef stamp As String,
                        ByRef totalAmount As Double,
                        ByRef netAmount As Double,
                        ByRef accountType As String,
                        ByRef accountNo As String) As Boolean

        Dim reader As MySqlDataReader = Nothing

        Try

            _command = New MySqlCommand("SELECT * FROM " & tableName &
                 " WHERE myrid = @myrid;", connection)
            _command.Parameters.AddWithValue("@myrid", recordId)
            reader = _command.ExecuteReader

            ' Each row overwrites every output, so when several rows match, the last one read
            ' wins.
            Do While reader.Read

                With reader

                    stamp = .Item("avstamp")
                    accountType = .Item("atype")
                    accountNo = .Item("acctno")
                    totalAmount = .Item("totamt")
                    ' Net is the total minus every deduction column. For example, totamt 100,
                    ' discamt 10, rebateamt 5, voucheramt 0, pointsamt 2 and depositamt 3 give 80.
                    netAmount = .Item("totamt") - .Item("discamt") - .Item("rebateamt") - .Item("voucheramt") - .Item("pointsamt") - .Item("depositamt")

                    ' With this setting, the deductions are ignored and net equals the total: 100
                    ' instead of 80 in the example above.
                    If AppConfig.SettingText40 = "GST" Then
                        netAmount = totalAmount
                    End If

                    ' With no matching row, this is never reached and the function returns False
                    ' while the outputs keep the caller's values.
                    LoadSettlementRows = True

                End With

            Loop

            reader.Close()

        Catch ex As Exception

            If reader IsNot Nothing AndAlso Not reader.IsClosed Then reader.Close()

            ' Called before the error is shown, so it runs even when the message box or
            ' diagnostics step fails.
            SetIsOpen(True)

            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "GetPaymentDetails", NameOf(SalesJournal), 8256, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error No. " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "GetPaymentDetails", NameOf(SalesJournal), 8258, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try

        End Try

    End Function

    ''' <summary>
    ''' Opens its own connection, reads the record with the given myrid, and copies its columns into
    ''' the ByRef outputs. It applies status, lock, initialisation and limit checks that depend on
    ''' kind. Every Exit Try leaves the function with its default False. Outputs assigned before
    ''' that point stay changed in the caller.
    ''' </summary>
    Public Function LoadOrderDetails(ByVal tableName As String,
                        ByVal recordId As String, ByVal kind As TransactionKind,
                        ByRef accountNo As String,
                        ByRef accountName As String,
                        ByRef address1 As String,
                        ByRef address2 As String,
                        ByRef address3 As String,
                        ByRef cardNo As String,
                        ByRef voucherType As String,
                        ByRef voucherSubType As String,
                        ByRef voucherCode As String,
                        ByRef originId As String,
                        ByRef accountCenter As String,
                        ByRef staffName As String,
                        ByRef taxReference As String,
                        ByRef periodState As String,
                        ByRef gstRate As Double,
                        ByRef quantity As Integer,
                        ByRef gstType As String,
                        ByRef vatCode As String,
                        ByRef itemVatRate As Double,
                        ByRef itemDiscount As String,
                        ByRef price1 As Double,
                        ByRef price2 As Double,
                        ByRef price3 As Double,
                        ByRef price4 As Double,
                        ByRef price5 As Double,
                        ByRef price6 As Double,
                        ByRef price7 As Double,
                        ByRef price8 As Double,
                        ByRef price9 As Double,
                        ByRef markerA As String,
                        ByRef markerB As String,
                        ByRef markerC As String,
                        ByRef serialNo As String,
                        ByRef staffPhone As String,
                        ByRef hasError As Boolean,
                        ByRef initPending As Boolean) As Boolean

        Try

            ' A new connection is created on each call and closed on every exit path, including
            ' the Catch through CloseReaderAndConnection.
            _connection = New MySqlConnection(AppConfig.ConnectionString)

            _connection.Open()

            _command = New MySqlCommand("SELECT * FROM " &
                                   tableName &
                                   " WHERE myrid = @myrid" &
                                   ";", _connection)
            _command.Parameters.AddWithValue("@myrid", recordId)

            _reader = _command.ExecuteReader

            ' A missing record is reported to the user and the function returns False without
            ' touching any output.
            If _reader.HasRows = False Then

                TimedMessageBox.ShowTimedMessageBox("No record was found for this transaction.", "Record Not Found", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)

                _reader.Close()
                _connection.Close()

                Exit Try

            End If

            Do While _reader.Read

                With _reader

                    ' Statuses C and Y always stop the load. Status H stops it for every kind
                    ' except Activate, which goes on to read the fields.
                    Select Case .Item("avstatus")
                        Case "C", "Y"
                            TimedMessageBox.ShowTimedMessageBox("This record has already been processed.", "Already Processed", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                            IsActive = True

                            _reader.Close()
                            _connection.Close()

                            Exit Try

                        Case "H"
                            If kind <> TransactionKind.Activate Then
                                TimedMessageBox.ShowTimedMessageBox("This record is on hold.", "On Hold", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                                IsActive = True

                                _reader.Close()
                                _connection.Close()

                                Exit Try

                            End If
                    End Select

                    ' The lock overlay appears only for the listed kinds, and only when islock is
                    ' N while islockby still names someone. Because And does not short-circuit,
                    ' both columns are read on every row.
                    If (.Item("islock") = "N") And (.Item("islockby").ToString.Trim <> String.Empty) _
                        AndAlso (kind = TransactionKind.Reissue Or kind = TransactionKind.Redeem Or
                                 kind = TransactionKind.RefundAll Or kind = TransactionKind.Refund Or
                                 kind = TransactionKind.Withdraw Or kind = TransactionKind.ActivateUsb) Then

                        Dim overlay As OverlayForm = AppContext.Current.CreateOverlayForm()

                        ' The overlay shows the islockby text in display mode 30 and blocks until
                        ' the user closes it.
                        overlay._lastMessage = CStr(_reader("islockby"))
                        overlay._displayMode = 30

                        overlay.ShowDialog()

                        ' After the overlay, doverr Y aborts with False. Any other value lets the
                        ' load continue as if unlocked.
                        If .Item("doverr") = "Y" Then

                            _reader.Close()
                            _connection.Close()

                            Exit Try

                        End If

                    End If

                    accountNo = .Item("acctno")
                    accountName = .Item("acctname")
                    address1 = .Item("acctadd1")
                    address2 = .Item("acctadd2")
                    address3 = .Item("acctadd3")
                    cardNo = .Item("cardno")
                    voucherType = .Item("avstype")
                    voucherSubType = .Item("avssubtype")
                    voucherCode = .Item("avscode")
                    originId = .Item("originid")
                    accountCenter = .Item("acccenter")
                    staffName = .Item("acctstaffname")
                    periodState = .Item("verstime")

                    ' Any value outside the three known states, including an empty one, is treated
                    ' as CLOSED.
                    If (periodState <> "CLOSED") And (periodState <> "OPEN") And (periodState <> "BACK-DATE") Then
                        periodState = "CLOSED"
                    End If

                    ' taxReference is cleared only for these two settings. Otherwise it keeps
                    ' whatever the caller passed in, since no column is assigned to it.
                    If (AppConfig.SettingText35 = "NONGST") Or (AppConfig.SettingText35 = "SSTNON") Then
                        taxReference = String.Empty
                    End If

                    gstRate = .Item("gstr")
                    quantity = .Item("qty")
                    gstType = .Item("gsttype")
                    vatCode = .Item("vatcode")
                    itemVatRate = .Item("itemvatrate")
                    itemDiscount = .Item("itemdiscpc")
                    staffPhone = .Item("acctstaffphone")
                    markerA = .Item("itemma")
                    markerB = .Item("itemmb")
                    markerC = .Item("itemmc")

                    ' N is turned into Y, so callers never receive N in markerC.
                    If markerC = "N" Then
                        markerC = "Y"
                    End If

                    serialNo = .Item("itemserialnum")
                    price1 = .Item("itempc1")
                    price2 = .Item("itempc2")
                    price3 = .Item("itempc3")
                    price4 = .Item("itempc4")
                    price5 = .Item("itempc5")
                    price6 = .Item("itempc6")
                    price7 = .Item("itempc7")
                    price8 = .Item("itempc8")
                    price9 = .Item("itempc9")

                    ' isinit C blocks only Redeem and Reissue. P flags initPending. Other values
                    ' change nothing.
                    Select Case .Item("isinit")
                        Case "C"
                            If (kind = TransactionKind.Redeem) Or (kind = TransactionKind.Reissue) Then
                                TimedMessageBox.ShowTimedMessageBox("This record has not been initialised.", "Not Initialised", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)

                                _reader.Close()
                                _connection.Close()

                                Exit Try
                            End If

                        Case "P"
                            ' Only ever set to True here, so the caller must start with False to
                            ' tell whether the pending state was seen.
                            initPending = True

                    End Select

                    If (kind = TransactionKind.Redeem) Then
                        If .Item("avstatus") = "L" Then
                            TimedMessageBox.ShowTimedMessageBox("This record is locked.", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                            IsActive = True

                            _reader.Close()
                            _connection.Close()

                            Exit Try
                        Else
                            ' For Redeem, price9 above gstRate with gstType W or L shows the limit
                            ' message. With price9 120 and gstRate 100, type W only warns and the
                            ' function still returns True, while type L aborts with False.
                            If (price9 > gstRate) And ((gstType = "W") Or (gstType = "L")) Then
                                TimedMessageBox.ShowTimedMessageBox("The amount exceeds the allowed limit.", "Limit Exceeded", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)

                                If gstType = "L" Then

                                    _reader.Close()
                                    _connection.Close()

                                    Exit Try

                                End If
                            End If

                        End If

                    End If

                End With

            Loop

            _reader.Close()
            _connection.Close()

            ' Reached only when no check aborted for any row read.
            Return True

        Catch ex As Exception
            ' Closes whatever of the shared reader and connection is still open before the error
            ' is shown.
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, NameOf(LoadOrderDetails), NameOf(SalesJournal), 8444, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error No. " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                ' Both the class field and the ByRef flag are raised, so the caller and later code
                ' in the class can each see the failure.
                _hasError = True
                hasError = True
            Finally
                AppErrorDiagnostics.Capture(ex, NameOf(LoadOrderDetails), NameOf(SalesJournal), 8448, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try

    End Function

End Class
