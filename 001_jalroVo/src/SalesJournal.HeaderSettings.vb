' Loads the sales journal's startup settings from MySQL into a long list of ByRef outputs, and
' returns True only when every step succeeds. LoadHeaderSettings reads one header row and, under
' one configuration, checks a staff record on a second connection. It then passes a set of option
' outputs to GetGroupRecord and calls LoadRecordRows once per table to fill the per-section
' values. Both methods share the fields _connection, _command and _reader, so each query must
' close its reader before the next one runs on the same connection. Any failure shows a timed
' message and returns False, and outputs already assigned keep their new values.
Imports MySql.Data.MySqlClient

Partial Public NotInheritable Class SalesJournal
    ''' <summary>
    ''' Second connection for the staff lookup, needed because the header reader is still open on
    ''' _connection while that query runs. It is a field so the exception handler can close it, and
    ''' it stays Nothing until a staff check has run.
    ''' </summary>
    Private _staffConnection As MySqlConnection

    ''' <summary>
    ''' Fills the ByRef outputs in place and returns True on success. Many neighbouring parameters
    ''' share a type, so a swapped argument compiles without complaint; callers must match positions
    ''' exactly. Outputs not reached before an early False keep whatever the caller passed in.
    ''' reservedText, the staff fields and sections 17 to 23 are written only under the conditions
    ''' below.
    ''' </summary>
    Public Function LoadHeaderSettings(ByVal userId As String, ByVal recordId As String, ByRef headerLine1 As String, ByRef headerLine2 As String, ByRef section1Value1 As String, ByRef section1Value2 As String, ByRef section1Value3 As String, ByRef section1Value4 As Byte, ByRef section1Value5 As String, ByRef section1Value6 As String, ByRef section2Value1 As String, ByRef section2Value2 As String, ByRef section2Value3 As String, ByRef section2Value4 As Byte, ByRef section2Value5 As String, ByRef section2Value6 As String, ByRef section3Value1 As String, ByRef section3Value2 As String, ByRef section3Value3 As String, ByRef section3Value4 As Byte, ByRef section3Value5 As String, ByRef section3Value6 As String, ByRef section4Value1 As String, ByRef section4Value2 As String, ByRef section4Value3 As String, ByRef section4Value4 As Byte, ByRef section4Value5 As String, ByRef section4Value6 As String, ByRef section5Value1 As String, ByRef section5Value2 As String, ByRef section5Value3 As String, ByRef section5Value4 As Byte, ByRef section5Value5 As String, ByRef section5Value6 As String, ByRef section6Value1 As String, ByRef section6Value2 As String, ByRef section6Value3 As String, ByRef section6Value4 As Byte, ByRef section6Value5 As String, ByRef section6Value6 As String, ByRef section7Value1 As String, ByRef section7Value2 As String, ByRef section7Value3 As String, ByRef section7Value4 As Byte, ByRef section7Value5 As String, ByRef section7Value6 As String, ByRef section8Value1 As String, ByRef section8Value2 As String, ByRef section8Value3 As String, ByRef section8Value4 As Byte, ByRef section8Value5 As String, ByRef section8Value6 As String, ByRef section9Value1 As String, ByRef section9Value2 As String, ByRef section9Value3 As String, ByRef section9Value4 As Byte, ByRef section9Value5 As String, ByRef section9Value6 As String, ByRef section10Value1 As String, ByRef section10Value2 As String, ByRef section10Value3 As String, ByRef section10Value4 As Byte, ByRef section10Value5 As String, ByRef section10Value6 As String, ByRef section11Value1 As String, ByRef section11Value2 As String, ByRef section11Value3 As String, ByRef section11Value4 As Byte, ByRef section11Value5 As String, ByRef section11Value6 As String, ByRef section12Value1 As String, ByRef section12Value2 As String, ByRef section12Value3 As String, ByRef section12Value4 As Byte, ByRef section12Value5 As String, ByRef section12Value6 As String, ByRef section13Value1 As String, ByRef section13Value2 As String, ByRef section13Value3 As String, ByRef section13Value4 As Byte, ByRef section13Value5 As String, ByRef section13Value6 As String, ByRef section14Value1 As String, ByRef section14Value2 As String, ByRef section14Value3 As String, ByRef section14Value4 As Byte, ByRef section14Value5 As String, ByRef section14Value6 As String, ByRef section15Value1 As String, ByRef section15Value2 As String, ByRef section15Value3 As String, ByRef section15Value4 As Byte, ByRef section15Value5 As String, ByRef section15Value6 As String, ByRef section16Value1 As String, ByRef section16Value2 As String, ByRef section16Value3 As String, ByRef section16Value4 As Byte, ByRef section16Value5 As String, ByRef section16Value6 As String, ByRef section17Value1 As String, ByRef section17Value2 As String, ByRef section17Value3 As String, ByRef section17Value4 As Byte, ByRef section17Value5 As String, ByRef section17Value6 As String, ByRef section18Value1 As String, ByRef section18Value2 As String, ByRef section18Value3 As String, ByRef section18Value4 As Byte, ByRef section18Value5 As String, ByRef section18Value6 As String, ByRef section19Value1 As String, ByRef section19Value2 As String, ByRef section19Value3 As String, ByRef section19Value4 As Byte, ByRef section19Value5 As String, ByRef section19Value6 As String, ByRef option1 As String, ByRef option2 As String, ByRef option3 As String, ByRef option4 As String, ByRef option5 As String, ByRef option6 As String, ByRef option7 As String, ByRef option8 As String, ByRef option9 As String, ByRef option10 As String, ByRef option11 As String, ByRef option12 As String, ByRef option13 As String, ByRef option14 As String, ByRef option15 As String, ByRef option16 As String, ByRef option17 As String, ByRef option18 As String, ByRef option19 As String, ByRef option20 As String, ByRef option21 As String, ByRef option22 As String, ByRef option23 As String, ByRef option24 As String, ByRef showReceiptTaxSummary As Byte, ByRef blankUnitPrice As String, ByRef surchargeChargeable As Byte, ByRef option25 As String, ByRef option26 As String, ByRef option27 As String, ByRef option28 As String, ByRef option29 As String, ByRef option30 As String, ByRef option31 As String, ByRef option32 As String, ByRef option33 As String, ByRef option34 As String, ByRef option35 As String, ByRef option36 As String, ByRef option37 As String, ByRef option38 As String, ByRef option39 As String, ByRef option40 As String, ByRef option41 As String, ByRef option42 As String, ByRef option43 As String, ByRef option44 As String, ByRef option45 As String, ByRef option46 As String, ByRef option47 As String, ByRef staffCheckFlag As String, ByRef staffSecurityLevel As String, ByRef staffDisplayName As String, ByRef option48 As String, ByRef option49 As String, ByRef option50 As String, ByRef option51 As String, ByRef option52 As String, ByRef option53 As String, ByRef option54 As String, ByRef option55 As String, ByRef zeroQuantity As String, ByRef groupRows As String, ByRef groupColumns As String, ByRef itemRows As String, ByRef itemColumns As String, ByRef buttonSize As Single, ByRef touchScreenReserved As String, ByRef reservedValue As Double, ByRef section1Detail As String, ByRef section2Detail As String, ByRef section3Detail As String, ByRef section4Detail As String, ByRef section5Detail As String, ByRef section6Detail As String, ByRef section7Detail As String, ByRef section8Detail As String, ByRef section9Detail As String, ByRef section10Detail As String, ByRef section11Detail As String, ByRef section12Detail As String, ByRef section13Detail As String, ByRef section14Detail As String, ByRef section15Detail As String, ByRef section16Detail As String, ByRef section17Detail As String, ByRef section18Detail As String, ByRef section19Detail As String, ByRef printerName As String, ByRef printerPath As String, ByRef printerCopies As String, ByRef reservedText As String, ByRef option56 As String, ByRef option57 As String, ByRef section20Value1 As String, ByRef section20Value2 As String, ByRef section20Value3 As String, ByRef section20Value4 As Byte, ByRef section20Value5 As String, ByRef section20Value6 As String, ByRef blankPax As String, ByRef option58 As String, ByRef option59 As String, ByRef option60 As String, ByRef section21Value As String, ByRef section23Value1 As String, ByRef section23Value2 As String, ByRef section23Value3 As String, ByRef section23Value4 As Byte, ByRef section23Value5 As String, ByRef option61 As String, ByRef option62 As String, ByRef section22Value As String) As Boolean

        Try
            ' _connection is a shared field, so the header read, GetGroupRecord and the
            ' LoadRecordRows chain all depend on what it holds at each step.
            _connection = New MySqlConnection(AppConfig.ConnectionString)
            _connection.Open()
            ' LIMIT 0,1 returns at most the first matching row, so the read loop below runs once
            ' or not at all.
            _command = New MySqlCommand("SELECT * FROM mybranch_header WHERE RecordID=@RecordID LIMIT 0,1", _connection)
            ' recordId is bound as a parameter rather than joined into the SQL text.
            _command.Parameters.AddWithValue("@RecordID", recordId)
            _reader = _command.ExecuteReader
            ' No header row for this record is treated as fatal: the user sees an 8000 ms warning,
            ' and the method returns False before any output is written.
            If _reader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("SETTINGS", "The software cannot be launched because there aren't valid header settings present in this system.", MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000)
                _reader.Close()
                _connection.Close()
                Return False
            End If
            Do While _reader.Read
                With _reader
                    ' Columns are assigned straight from the reader, so each must hold a value
                    ' that converts to its output's type. ShowReceiptTaxSummary, for example, must
                    ' fit a Byte (0 to 255); a NULL or out-of-range value throws and lands in the
                    ' outer Catch.
                    showReceiptTaxSummary = .Item("ShowReceiptTaxSummary")
                    blankUnitPrice = .Item("BlankUnitPrice")
                    blankPax = .Item("BlankPax")

                    ' A stored "-1" is mapped to 0 for the Byte output, and any other value passes
                    ' through. For example, "-1" gives 0 and "1" gives 1.
                    If .Item("SurchargeChargeable") = "-1" Then
                        surchargeChargeable = 0
                    Else
                        surchargeChargeable = .Item("SurchargeChargeable")
                    End If

                    zeroQuantity = .Item("ZeroQuantity")
                    groupRows = .Item("TouchScreenGroupsRows")
                    groupColumns = .Item("TouchScreenGroupsColumns")
                    itemRows = .Item("TouchScreenItemsRows")
                    itemColumns = .Item("TouchScreenItemsColumns")
                    ' buttonSize is a Single, so TouchScreenButtonSize must convert to a number.
                    buttonSize = .Item("TouchScreenButtonSize")
                    touchScreenReserved = .Item("Reserved_4")
                    ' Only groupRows is rewritten here. A stored row count of "0", or an empty
                    ' column count, sets groupRows to "-1", while groupColumns keeps the value
                    ' just read.
                    If groupRows = "0" Or groupColumns = String.Empty Then
                        groupRows = "-1"
                    End If

                    ' reservedValue is a Double, so Reserved_1 must convert to a number.
                    reservedValue = .Item("Reserved_1")
                    printerName = .Item("Printer1Name")
                    printerPath = .Item("Printer1Path")
                    printerCopies = .Item("Printer1Copies")

                    ' Reserved_3 is copied only when Reserved_2 is "-1"; otherwise reservedText
                    ' keeps the caller's value.
                    If .Item("Reserved_2") = "-1" Then
                        reservedText = .Item("Reserved_3")
                    End If

                    ' The staff check runs only when SettingText35 equals one of these two values.
                    ' Under any other setting, staffCheckFlag, staffSecurityLevel and
                    ' staffDisplayName are left untouched.
                    If AppConfig.SettingText35 = "obtera" Or AppConfig.SettingText35 = "phalanx" Then
                        staffCheckFlag = .Item("Reserved_5")
                        If staffCheckFlag = "-1" Then
                            ' staffDisplayName first takes the raw security level, so it still has
                            ' a value if the lookup below finds a row but the loop assigns nothing
                            ' else.
                            staffSecurityLevel = .Item("Reserved_6")
                            staffDisplayName = staffSecurityLevel
                            ' A separate connection is opened because the header reader still
                            ' occupies _connection. _command is replaced, which does not disturb
                            ' _reader, since the header query has already executed.
                            _staffConnection = New MySqlConnection(AppConfig.ConnectionString)
                            _staffConnection.Open()
                            ' The staff row must match both the caller's userId and the security
                            ' level read from Reserved_6.
                            _command = New MySqlCommand("SELECT * FROM mystaffs WHERE RecordId = @RecordId AND SecurityLevel = @SecurityLevel LIMIT 0,1", _staffConnection)
                            _command.Parameters.AddWithValue("@RecordId", userId)
                            _command.Parameters.AddWithValue("@SecurityLevel", staffSecurityLevel)
                            Dim staffReader = _command.ExecuteReader
                            ' With no matching staff row, both readers and both connections are
                            ' closed before returning False, so nothing is left open for the next
                            ' call.
                            If staffReader.HasRows = False Then
                                TimedMessageBox.ShowTimedMessageBox("Alert", "No valid record of staff(s) with the ID of " & staffSecurityLevel, MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000)
                                staffReader.Close()
                                _staffConnection.Close()
                                _reader.Close()
                                _connection.Close()
                                Return False
                            End If
                            Do While staffReader.Read
                                With staffReader
                                    ' Builds the display text as ID, a spaced dash, then Name. For
                                    ' example, ID "S01" and Name "Desk" give "S01 - Desk".
                                    staffDisplayName = .Item("ID") + " - " + .Item("Name")
                                End With
                            Loop
                            staffReader.Close()
                            _staffConnection.Close()
                        End If
                    End If
                    ' Header1 and Header2 fill the two header lines. Header3 to Header8 are then
                    ' copied into sections 1 to 16 as defaults. These defaults remain for any
                    ' section whose table has no matching row, because LoadRecordRows writes only
                    ' when its read loop runs.
                    headerLine1 = .Item("Header1")
                    headerLine2 = .Item("Header2")
                    section1Value1 = .Item("Header3")
                    section1Value2 = .Item("Header4")
                    section1Value3 = .Item("Header5")
                    ' Header6 must fit a Byte, since every sectionNValue4 output is a Byte; the
                    ' same column feeds all sixteen of them.
                    section1Value4 = .Item("Header6")
                    section1Value5 = .Item("Header7")
                    section1Value6 = .Item("Header8")

                    section2Value1 = .Item("Header3")
                    section2Value2 = .Item("Header4")
                    section2Value3 = .Item("Header5")
                    section2Value4 = .Item("Header6")
                    section2Value5 = .Item("Header7")
                    section2Value6 = .Item("Header8")

                    section3Value1 = .Item("Header3")
                    section3Value2 = .Item("Header4")
                    section3Value3 = .Item("Header5")
                    section3Value4 = .Item("Header6")
                    section3Value5 = .Item("Header7")
                    section3Value6 = .Item("Header8")

                    section4Value1 = .Item("Header3")
                    section4Value2 = .Item("Header4")
                    section4Value3 = .Item("Header5")
                    section4Value4 = .Item("Header6")
                    section4Value5 = .Item("Header7")
                    section4Value6 = .Item("Header8")

                    section5Value1 = .Item("Header3")
                    section5Value2 = .Item("Header4")
                    section5Value3 = .Item("Header5")
                    section5Value4 = .Item("Header6")
                    section5Value5 = .Item("Header7")
                    section5Value6 = .Item("Header8")

                    section6Value1 = .Item("Header3")
                    section6Value2 = .Item("Header4")
                    section6Value3 = .Item("Header5")
                    section6Value4 = .Item("Header6")
                    section6Value5 = .Item("Header7")
                    section6Value6 = .Item("Header8")

                    section7Value1 = .Item("Header3")
                    section7Value2 = .Item("Header4")
                    section7Value3 = .Item("Header5")
                    section7Value4 = .Item("Header6")
                    section7Value5 = .Item("Header7")
                    section7Value6 = .Item("Header8")

                    section8Value1 = .Item("Header3")
                    section8Value2 = .Item("Header4")
                    section8Value3 = .Item("Header5")
                    section8Value4 = .Item("Header6")
                    section8Value5 = .Item("Header7")
                    section8Value6 = .Item("Header8")

                    section9Value1 = .Item("Header3")
                    section9Value2 = .Item("Header4")
                    section9Value3 = .Item("Header5")
                    section9Value4 = .Item("Header6")
                    section9Value5 = .Item("Header7")
                    section9Value6 = .Item("Header8")

                    section10Value1 = .Item("Header3")
                    section10Value2 = .Item("Header4")
                    section10Value3 = .Item("Header5")
                    section10Value4 = .Item("Header6")
                    section10Value5 = .Item("Header7")
                    section10Value6 = .Item("Header8")

                    section11Value1 = .Item("Header3")
                    section11Value2 = .Item("Header4")
                    section11Value3 = .Item("Header5")
                    section11Value4 = .Item("Header6")
                    section11Value5 = .Item("Header7")
                    section11Value6 = .Item("Header8")

                    section12Value1 = .Item("Header3")
                    section12Value2 = .Item("Header4")
                    section12Value3 = .Item("Header5")
                    section12Value4 = .Item("Header6")
                    section12Value5 = .Item("Header7")
                    section12Value6 = .Item("Header8")

                    section13Value1 = .Item("Header3")
                    section13Value2 = .Item("Header4")
                    section13Value3 = .Item("Header5")
                    section13Value4 = .Item("Header6")
                    section13Value5 = .Item("Header7")
                    section13Value6 = .Item("Header8")

                    section14Value1 = .Item("Header3")
                    section14Value2 = .Item("Header4")
                    section14Value3 = .Item("Header5")
                    section14Value4 = .Item("Header6")
                    section14Value5 = .Item("Header7")
                    section14Value6 = .Item("Header8")

                    section15Value1 = .Item("Header3")
                    section15Value2 = .Item("Header4")
                    section15Value3 = .Item("Header5")
                    section15Value4 = .Item("Header6")
                    section15Value5 = .Item("Header7")
                    section15Value6 = .Item("Header8")

                    section16Value1 = .Item("Header3")
                    section16Value2 = .Item("Header4")
                    section16Value3 = .Item("Header5")
                    section16Value4 = .Item("Header6")
                    section16Value5 = .Item("Header7")
                    section16Value6 = .Item("Header8")

                End With
            Loop
            ' _reader has to be closed here, before LoadRecordRows reuses _connection and _reader
            ' for its own query. A reader still open on the same connection makes the next
            ' ExecuteReader throw. GetGroupRecord puts a connection of its own in _connection and
            ' closes it, so this one is closed here and that one is opened again after the call.
            _reader.Close()
            _connection.Close()

            ' The option outputs follow GetGroupRecord's parameter order, not their numbers: 1 to
            ' 3, then 18 to 20, 22, 24 to 53, then 4 to 17, 21, 23, and 56 to 62. Keep this order
            ' when adding or moving an argument.
            If GetGroupRecord(userId, recordId, option1, option2, option3, option18, option19, option20, option22, option24, option25, option26, option27, option28, option29, option30, option31, option32, option33, option34, option35, option36, option37, option38, option39, option40, option41, option42, option43, option44, option45, option46, option47, option48, option49, option50, option51, option52, option53, option4, option5, option6, option7, option8, option9, option10, option11, option12, option13, option14, option15, option16, option17, option21, option23, option56, option57, option58, option59, option60, option61, option62) = False Then
                ' On False, the reader and connection are closed again before returning, whatever
                ' state GetGroupRecord left them in.
                _reader.Close()
                _connection.Close()
                Return False
            End If
            ' Reopens _connection, which LoadRecordRows expects to be open. Each of the following
            ' queries runs on this one connection in turn.
            _connection.Open()

            ' Each criteria string ends with a key column and an equals sign, and LoadRecordRows
            ' appends the parameter placeholder, so the text must stop exactly at the "=".
            ' Sections 1 to 18 match recordId against RecordID.
            If LoadRecordRows(recordId, "SELECT * FROM mybranch_customer_personal_info WHERE RecordID=", section1Value1, section1Value2, section1Value3, section1Value4, section1Value5, section1Value6, section1Detail) = False Then
                _reader.Close()
                _connection.Close()
                Return False
            End If

            ' Each call has the same shape, and the first False stops the chain. Sections loaded
            ' before the failure keep their new values; later ones keep their defaults or the
            ' caller's values.
            If LoadRecordRows(recordId, "SELECT * FROM mybranch_customer_company_info WHERE RecordID=", section2Value1, section2Value2, section2Value3, section2Value4, section2Value5, section2Value6, section2Detail) = False Then
                _reader.Close()
                _connection.Close()
                Return False
            End If

            If LoadRecordRows(recordId, "SELECT * FROM mybranch_supplier_personal_info WHERE RecordID=", section3Value1, section3Value2, section3Value3, section3Value4, section3Value5, section3Value6, section3Detail) = False Then
                _reader.Close()
                _connection.Close()
                Return False
            End If

            If LoadRecordRows(recordId, "SELECT * FROM mybranch_supplier_company_info WHERE RecordID=", section4Value1, section4Value2, section4Value3, section4Value4, section4Value5, section4Value6, section4Detail) = False Then
                _reader.Close()
                _connection.Close()
                Return False
            End If

            If LoadRecordRows(recordId, "SELECT * FROM mybranch_item_personal_info WHERE RecordID=", section5Value1, section5Value2, section5Value3, section5Value4, section5Value5, section5Value6, section5Detail) = False Then
                _reader.Close()
                _connection.Close()
                Return False
            End If

            If LoadRecordRows(recordId, "SELECT * FROM mybranch_item_company_info WHERE RecordID=", section6Value1, section6Value2, section6Value3, section6Value4, section6Value5, section6Value6, section6Detail) = False Then
                _reader.Close()
                _connection.Close()
                Return False
            End If

            If LoadRecordRows(recordId, "SELECT * FROM mybranch_sales_invoice_header WHERE RecordID=", section7Value1, section7Value2, section7Value3, section7Value4, section7Value5, section7Value6, section7Detail) = False Then
                _reader.Close()
                _connection.Close()
                Return False
            End If

            If LoadRecordRows(recordId, "SELECT * FROM mybranch_purchase_invoice_header WHERE RecordID=", section8Value1, section8Value2, section8Value3, section8Value4, section8Value5, section8Value6, section8Detail) = False Then
                _reader.Close()
                _connection.Close()
                Return False
            End If

            If LoadRecordRows(recordId, "SELECT * FROM mybranch_expense_invoice_header WHERE RecordID=", section9Value1, section9Value2, section9Value3, section9Value4, section9Value5, section9Value6, section9Detail) = False Then
                _reader.Close()
                _connection.Close()
                Return False
            End If

            If LoadRecordRows(recordId, "SELECT * FROM mybranch_supplier_payment_header WHERE RecordID=", section10Value1, section10Value2, section10Value3, section10Value4, section10Value5, section10Value6, section10Detail) = False Then
                _reader.Close()
                _connection.Close()
                Return False
            End If

            If LoadRecordRows(recordId, "SELECT * FROM mybranch_sales_return_invoice_header WHERE RecordID=", section11Value1, section11Value2, section11Value3, section11Value4, section11Value5, section11Value6, section11Detail) = False Then
                _reader.Close()
                _connection.Close()
                Return False
            End If

            If LoadRecordRows(recordId, "SELECT * FROM mybranch_stock_wastage_header WHERE RecordID=", section12Value1, section12Value2, section12Value3, section12Value4, section12Value5, section12Value6, section12Detail) = False Then
                _reader.Close()
                _connection.Close()
                Return False
            End If

            If LoadRecordRows(recordId, "SELECT * FROM mybranch_stock_counting_header WHERE RecordID=", section13Value1, section13Value2, section13Value3, section13Value4, section13Value5, section13Value6, section13Detail) = False Then
                _reader.Close()
                _connection.Close()
                Return False
            End If

            If LoadRecordRows(recordId, "SELECT * FROM mybranch_accounts_code WHERE RecordID=", section14Value1, section14Value2, section14Value3, section14Value4, section14Value5, section14Value6, section14Detail) = False Then
                _reader.Close()
                _connection.Close()
                Return False
            End If

            If LoadRecordRows(recordId, "SELECT * FROM mybranch_stock_adjustment_header WHERE RecordID=", section15Value1, section15Value2, section15Value3, section15Value4, section15Value5, section15Value6, section15Detail) = False Then
                _reader.Close()
                _connection.Close()
                Return False
            End If

            If LoadRecordRows(recordId, "SELECT * FROM mybranch_stock_transfer_header WHERE RecordID=", section16Value1, section16Value2, section16Value3, section16Value4, section16Value5, section16Value6, section16Detail) = False Then
                _reader.Close()
                _connection.Close()
                Return False
            End If

            If LoadRecordRows(recordId, "SELECT * FROM mybranch_serial_number_tracking WHERE RecordID=", section17Value1, section17Value2, section17Value3, section17Value4, section17Value5, section17Value6, section17Detail) = False Then
                _reader.Close()
                _connection.Close()
                Return False
            End If

            If LoadRecordRows(recordId, "SELECT * FROM mybranch_serial_number_upgrade_tracking WHERE RecordID=", section18Value1, section18Value2, section18Value3, section18Value4, section18Value5, section18Value6, section18Detail) = False Then
                _reader.Close()
                _connection.Close()
                Return False
            End If

            ' From here the key column changes. Sections 19 and 20 match recordId against Header2,
            ' and the custom size codes and register header tables match it against Header1.
            If LoadRecordRows(recordId, "SELECT * FROM mybranch_register_posm_tx WHERE Header2=", section19Value1, section19Value2, section19Value3, section19Value4, section19Value5, section19Value6, section19Detail) = False Then
                _reader.Close()
                _connection.Close()
                Return False
            End If

            ' A String.Empty or 0 literal in a ByRef slot is passed as a temporary, so whatever
            ' LoadRecordRows reads into it is discarded. Here the C7 detail is dropped.
            If Not LoadRecordRows(recordId, "SELECT * FROM mybranch_register_field WHERE Header2=", section20Value1, section20Value2, section20Value3, section20Value4, section20Value5, section20Value6, String.Empty) Then
                _reader.Close()
                _connection.Close()
                Return False
            End If

            ' Only C6 is kept, in section21Value; the other columns are read and discarded. Each
            ' of C1 to C7 must still exist in the table, or the read throws.
            If Not LoadRecordRows(recordId, "SELECT * FROM mybranch_register_table WHERE Header2=", String.Empty, String.Empty, String.Empty, 0, String.Empty, section21Value, String.Empty) Then
                _reader.Close()
                _connection.Close()
                Return False
            End If

            ' Same pattern as the register table: only C6 survives, in section22Value.
            If Not LoadRecordRows(recordId, "SELECT * FROM mybranch_custom_size_codes_header WHERE Header1=", String.Empty, String.Empty, String.Empty, 0, String.Empty, section22Value, String.Empty) Then
                _reader.Close()
                _connection.Close()
                Return False
            End If

            ' C1 to C5 fill section 23, and C6 and C7 are discarded. C4 must fit the Byte
            ' section23Value4.
            If Not LoadRecordRows(recordId, "SELECT * FROM mybranch_register_posm_header WHERE Header1=", section23Value1, section23Value2, section23Value3, section23Value4, section23Value5, String.Empty, String.Empty) Then
                _reader.Close()
                _connection.Close()
                Return False
            End If

            ' Each LoadRecordRows call closes its own reader, so on success only the connection is
            ' left to close.
            _connection.Close()

            Return True

        Catch ex As Exception
            ' Closes the staff connection if one was ever created, since an exception during the
            ' staff lookup would otherwise leave it open.
            If _staffConnection IsNot Nothing Then _staffConnection.Close()
            CloseReaderAndConnection()
            Try
                ' The message text comes from AppErrorDiagnostics.Capture and the title carries
                ' Err.Number. After the message, _hasError is set; the function then ends without
                ' a Return, so it yields False.
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "SETTINGS", "getValue()", 572, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Alert - " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                _hasError = True
            Finally
                ' Capture runs again in Finally, so it is called even if showing the message
                ' throws.
                AppErrorDiagnostics.Capture(ex, "SETTINGS", "getValue()", 575, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Runs one single-row query on the already open _connection and copies columns C1 to C7 into
    ''' the seven outputs. With no matching row, the loop never runs and every output keeps its
    ''' incoming value. Returns True after closing its reader; if anything throws, it shows a timed
    ''' error and returns the default False. In that case _reader may still be open, and the
    ''' caller's cleanup closes it.
    ''' </summary>
    Private Function LoadRecordRows(ByVal keyValue As String, ByVal criteria As String, ByRef value1 As String, ByRef value2 As String, ByRef value3 As String, ByRef value4 As Byte, ByRef value5 As String, ByRef value6 As String, ByRef detail As String) As Boolean

        Try
            ' Rows come from the table named in criteria, with keyValue matched against its key column.
            _command = New MySqlCommand(criteria & "@KeyValue LIMIT 0,1", _connection)
            ' keyValue is bound as @KeyValue, so only the table and column come from the criteria
            ' text, and every call in LoadHeaderSettings passes a fixed literal.
            _command.Parameters.AddWithValue("@KeyValue", keyValue)
            _reader = _command.ExecuteReader
            ' Because of LIMIT 0,1, this loop runs at most once.
            Do While _reader.Read
                With _reader
                    value1 = .Item("C1")
                    value2 = .Item("C2")
                    value3 = .Item("C3")
                    ' C4 goes into a Byte, so a value above 255, or a NULL, throws and sends
                    ' control to the Catch below.
                    value4 = .Item("C4")
                    value5 = .Item("C5")
                    value6 = .Item("C6")
                    detail = .Item("C7")
                End With
            Loop
            ' Closing the reader before returning lets the next LoadRecordRows call run
            ' ExecuteReader on the same _connection.
            _reader.Close()
            Return True
        Catch ex As Exception
            Try
                ' Failure is reported here with an 8000 ms message; the caller sees only False and
                ' does its own cleanup.
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "Getting Profile", "getValue()", 612, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Alert - " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                ' Capture runs again in Finally, so the error is recorded even if the message box
                ' throws.
                AppErrorDiagnostics.Capture(ex, "Getting Profile", "getValue()", 614, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try

    End Function

End Class
