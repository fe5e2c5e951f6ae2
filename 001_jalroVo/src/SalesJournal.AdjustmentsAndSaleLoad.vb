Imports MySql.Data.MySqlClient
Imports System.Globalization

Partial Public NotInheritable Class SalesJournal


#Region "Get Values"

#End Region

#Region "Set Values"
#End Region

#Region "Get Values"
    ''' <summary>
    ''' Public field that SaveAdjustmentHeader writes, escaped, into the header statement next to
    ''' Comment and Attachment.
    ''' </summary>
    Public Section As String
#End Region

    ''' <summary>
    ''' Writes one adjustment line per grid row, reading each cell by column name. It returns True
    ''' only when every row's statement changes at least one row. It returns False at the first row
    ''' that changes none or on any exception, and rows already run stay executed. An empty grid
    ''' runs no statement and returns True.
    ''' </summary>
    Private Function SaveAdjustmentLines(transaction As MySqlTransaction, grid As DataGridView, kind As TransactionKind) As Boolean
        Try
            Dim rowIndex As Integer
            ' Starts empty, so a kind other than discount or overcharge writes an empty type
            ' marker into every line rather than failing.
            Dim typ As String = String.Empty
            Dim vat As String
            ' Holds the line's rate: the qgq cell as it stands when qia reads "None", otherwise
            ' qgq as a percentage of qm.
            Dim tst As Double
            _command.Transaction = transaction
            For rowIndex = 0 To grid.RowCount - 1
                ' The kind cannot change inside the loop, so every row gets the same type marker;
                ' the choice is simply repeated per row.
                Select Case kind
                    Case TransactionKind.discount
                        typ = My.Resources.discount
                    Case TransactionKind.overcharge
                        typ = My.Resources.overcharge
                End Select
                ' A qgr cell equal to the nil resource gives the line the e marker, and any other
                ' value gives the i marker. vat comes from resources and is spliced in unescaped.
                If grid.Item("qgr", rowIndex).Value = My.Resources.nil Then
                    vat = My.Resources.e
                Else
                    vat = My.Resources.i
                End If
                ' When qia is "None", qgq is taken directly as the rate, with no division.
                If grid.Item("qia", rowIndex).Value = "None" Then
                    tst = CDbl(grid.Item("qgq", rowIndex).Value)
                ElseIf grid.Item("qm", rowIndex).Value = 0 Then
                    tst = 0
                Else
                    ' Example: qgq 15 and qm 300 give 15 / 300 * 100 = 5. Format renders that with
                    ' the pcn pattern, and the string is converted back to Double for tst.
                    tst = Format(grid.Item("qgq", rowIndex).Value / grid.Item("qm", rowIndex).Value * 100, My.Resources.pcn)
                End If

                ' The statement is built from resource fragments with the values placed
                ' positionally between separators, so moving or dropping one value shifts every
                ' later value. Text cells pass through EscapeSqlValue. Numeric cells use
                ' Convert.ToString with the invariant culture, so decimals use a period whatever
                ' the machine's locale. typ, vat, tst and the two formatted dates are spliced in
                ' unescaped.
                _command = New MySqlCommand(My.Resources.caf + EscapeSqlValue(_saleNumber) + My.Resources.opq + EscapeSqlValue(AccountCode) +
                   My.Resources.opq + typ +
                   My.Resources.opq + EscapeSqlValue(TerminalId) +
                   My.Resources.opq + Format(BusinessDate, My.Resources.fjo) +
                   My.Resources.opq + Format(Now(), My.Resources.pjm) +
                   My.Resources.opq + EscapeSqlValue(grid.Item("qe", rowIndex).Value) +
                   My.Resources.opq + EscapeSqlValue(grid.Item("qgs", rowIndex).Value) +
                    My.Resources.opq + EscapeSqlValue(grid.Item("qge", rowIndex).Value) +
                     My.Resources.opr + Convert.ToString(grid.Item("qgu", rowIndex).Value, CultureInfo.InvariantCulture) +
                        My.Resources.ops + Convert.ToString(grid.Item("qgf", rowIndex).Value, CultureInfo.InvariantCulture) +
                    My.Resources.opt + Convert.ToString(grid.Item("qgg", rowIndex).Value, CultureInfo.InvariantCulture) +
                     My.Resources.ops + Convert.ToString(grid.Item("qh", rowIndex).Value, CultureInfo.InvariantCulture) +
                      My.Resources.ops + Convert.ToString(grid.Item("qm", rowIndex).Value, CultureInfo.InvariantCulture) +
                       My.Resources.ops + Convert.ToString(grid.Item("qgd", rowIndex).Value, CultureInfo.InvariantCulture) +
                      My.Resources.opt + Convert.ToString(grid.Item("qi", rowIndex).Value, CultureInfo.InvariantCulture) +
                       My.Resources.ops + Convert.ToString(grid.Item("qgh", rowIndex).Value, CultureInfo.InvariantCulture) +
                       My.Resources.ops + Convert.ToString(grid.Item("qgi", rowIndex).Value, CultureInfo.InvariantCulture) +
                      My.Resources.opu + EscapeSqlValue(DiscountMode) + My.Resources.opq + EscapeSqlValue(grid.Item("qgn", rowIndex).Value) +
                   My.Resources.opr + Convert.ToString(grid.Item("qgp", rowIndex).Value, CultureInfo.InvariantCulture) +
                     My.Resources.ops + Convert.ToString(grid.Item("qaa", rowIndex).Value, CultureInfo.InvariantCulture) +
                     My.Resources.opu + EscapeSqlValue(grid.Item("qgj", rowIndex).Value) +
                        My.Resources.opq + vat +
                        My.Resources.opq + EscapeSqlValue(grid.Item("qgk", rowIndex).Value) +
                        My.Resources.opq + EscapeSqlValue(grid.Item("qgl", rowIndex).Value) +
                        My.Resources.opq + EscapeSqlValue(grid.Item("qgm", rowIndex).Value) +
                        My.Resources.opq + EscapeSqlValue(grid.Item("qgo", rowIndex).Value) +
                        My.Resources.opq + EscapeSqlValue(grid.Item("qgt", rowIndex).Value) +
                        My.Resources.opq + EscapeSqlValue(grid.Item("qa", rowIndex).Value) +
                        My.Resources.opq + EscapeSqlValue(grid.Item("qb", rowIndex).Value) +
                        My.Resources.opq + EscapeSqlValue(_notes) +
                        My.Resources.opq + EscapeSqlValue(grid.Item("qgx", rowIndex).Value) +
                        My.Resources.opq + EscapeSqlValue(grid.Item("qia", rowIndex).Value) +
                        My.Resources.opr + tst.ToString(CultureInfo.InvariantCulture) +
                       My.Resources.opu + EscapeSqlValue(grid.Item("qgy", rowIndex).Value) +
                        My.Resources.opr + Convert.ToString(grid.Item("qgz", rowIndex).Value, CultureInfo.InvariantCulture) +
                        My.Resources.ops + Convert.ToString(grid.Item("qha", rowIndex).Value, CultureInfo.InvariantCulture) +
                        My.Resources.opv _
                        , _connection)
                ' If the statement affects no rows, a timed message shows for 8000 ms and the
                ' function exits with its default False, so later grid rows are never written.
                If _command.ExecuteNonQuery() = 0 Then TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure(My.Resources.f09, My.Resources.e09).Message, My.Resources.e09, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000) : Exit Function
            Next
            ' Reached only after every row's statement affected a row.
            SaveAdjustmentLines = True
        Catch ex As Exception
            ' Any exception shows the captured message titled with e07 and the error number, sets
            ' _hasError for the caller, and leaves the result False. The Finally block calls
            ' Capture even if the message box itself throws.
            Try
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex).Message, My.Resources.e07 & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                _hasError = True
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex)
            End Try
        End Try
    End Function
    ''' <summary>
    ''' Inserts the single header row of an adjustment. It combines form fields, AppConfig settings
    ''' and running totals with a difference amount computed here, and returns True only when the
    ''' insert affects a row.
    ''' </summary>
    Private Function SaveAdjustmentHeader(transaction As MySqlTransaction, kind As TransactionKind) As Boolean
        ' As in SaveAdjustmentLines, typ stays empty unless kind is discount or overcharge.
        Dim typ As String = String.Empty
        Dim amt As Double
        ' gth is never assigned, so its empty value is spliced unescaped into the statement.
        Dim gth As String = String.Empty
        Try
            Select Case kind
                Case TransactionKind.discount
                    typ = My.Resources.discount
                Case TransactionKind.overcharge
                    typ = My.Resources.overcharge
            End Select
            ' The amount left after the discount and the item total. For _amount 150,
            ' _discountAmount 10 and ItemsTotal 120, amt is 150 - 10 - 120 = 20.
            amt = _amount - _discountAmount - ItemsTotal
            ' Rounds through the same pcn pattern the line rates use, then converts back to
            ' Double.
            amt = Format(amt, My.Resources.pcn)
            _command.Transaction = transaction
            ' Values are positional between resource separators. Two are computed inline:
            ' BaseAmount plus CardIn, and Limit minus Offset. _itemCount and SettingNumber01 use
            ' plain ToString, while the other numbers use the invariant culture.
            _command = New MySqlCommand(My.Resources.cah & EscapeSqlValue(_saleNumber) _
                    & My.Resources.opq & EscapeSqlValue(AccountCode) _
                    & My.Resources.opq & typ _
                    & My.Resources.opq & EscapeSqlValue(TerminalId) _
                    & My.Resources.opq & Format(BusinessDate, My.Resources.fjo) _
                    & My.Resources.opq & Format(Now(), My.Resources.pjm) _
                    & My.Resources.opq & EscapeSqlValue(AppConfig.SettingText17) _
                    & My.Resources.opq & AppConfig.SettingNumber01.ToString() _
                    & My.Resources.opq & EscapeSqlValue(DiscountMode) _
                    & My.Resources.opq & EscapeSqlValue(KeyValue) _
                    & My.Resources.opq & EscapeSqlValue([Operator]) _
                    & My.Resources.opq & EscapeSqlValue(Header) _
                    & My.Resources.opq & EscapeSqlValue(Footer) _
                    & My.Resources.opq & EscapeSqlValue(Section) _
                    & My.Resources.opq & EscapeSqlValue(Comment) _
                    & My.Resources.opq & EscapeSqlValue(Attachment) _
                    & My.Resources.opq & EscapeSqlValue(Location2) _
                    & My.Resources.opq & EscapeSqlValue(Folder) _
                    & My.Resources.opq & EscapeSqlValue(Department) _
                    & My.Resources.opq & EscapeSqlValue(_barcode) _
                    & My.Resources.opr & _itemCount.ToString() _
                    & My.Resources.ops & _amount.ToString(CultureInfo.InvariantCulture) _
                    & My.Resources.ops & ItemsTotal.ToString(CultureInfo.InvariantCulture) _
                    & My.Resources.ops & _serviceCharge.ToString(CultureInfo.InvariantCulture) _
                    & My.Resources.opt & amt.ToString(CultureInfo.InvariantCulture) _
                    & My.Resources.ops & TaxTotal.ToString(CultureInfo.InvariantCulture) _
                    & My.Resources.ops & (BaseAmount + CardIn).ToString(CultureInfo.InvariantCulture) _
                    & My.Resources.ops & _discountAmount.ToString(CultureInfo.InvariantCulture) _
                    & My.Resources.ops & RoundingTotal.ToString(CultureInfo.InvariantCulture) _
                    & My.Resources.ops & (Limit - Offset).ToString(CultureInfo.InvariantCulture) _
                    & My.Resources.opu & gth _
                    & My.Resources.opq & EscapeSqlValue(AppConfig.SettingText53) _
                    & My.Resources.opq & EscapeSqlValue(Approver) _
                    & My.Resources.opq & EscapeSqlValue(Operator2) _
                    & My.Resources.opq & EscapeSqlValue(Creator) _
                    & My.Resources.opq & EscapeSqlValue(Checker) _
                    & My.Resources.opq & EscapeSqlValue(_remarkOne) _
                    & My.Resources.opq & EscapeSqlValue(_remarkTwo) _
                   & My.Resources.opq & EscapeSqlValue(_notes) _
                 & My.Resources.bk, _connection)
            ' Zero affected rows is handled as for the lines, with the f08 and e08 resources, and
            ' the header then reports False.
            If _command.ExecuteNonQuery() = 0 Then TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure(My.Resources.f08, My.Resources.e08).Message, My.Resources.e08, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000) : Exit Function
            SaveAdjustmentHeader = True
        Catch ex As Exception
            Try
                ' Same handling as SaveAdjustmentLines: captured message, _hasError set, Capture
                ' again in Finally, False returned.
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex).Message, My.Resources.e07 & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                _hasError = True
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex)
            End Try
        End Try
    End Function
    ''' <summary>
    ''' Runs one statement keyed by sale number and customer code. It ignores the affected-row
    ''' count, so it returns True whenever nothing throws, even if no row matched.
    ''' </summary>
    Private Function PostCustomerCharge(transaction As MySqlTransaction) As Boolean
        Try
            _command.Transaction = transaction
            _command = New MySqlCommand(My.Resources.cai & EscapeSqlValue(_saleNumber) & My.Resources.opk & EscapeSqlValue(CustomerCode) & My.Resources.ay, _connection)
            _command.ExecuteNonQuery()
            PostCustomerCharge = True
        Catch ex As Exception
            Try
                ' A failure is shown and captured but leaves _hasError unchanged, unlike the save
                ' methods, so the False return is the only signal.
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex).Message, My.Resources.e07 & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex)
            End Try
        End Try
    End Function
    ''' <summary>
    ''' Follows the PostCustomerCharge pattern with the caj statement: True on any run that does not
    ''' throw, whatever rows it touched.
    ''' </summary>
    Private Function PostCustomerBalance(transaction As MySqlTransaction) As Boolean
        Try
            _command.Transaction = transaction
            _command = New MySqlCommand(My.Resources.caj & EscapeSqlValue(_saleNumber) & My.Resources.opk & EscapeSqlValue(CustomerCode) & My.Resources.ay, _connection)
            _command.ExecuteNonQuery()
            PostCustomerBalance = True
        Catch ex As Exception
            Try
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex).Message, My.Resources.e07 & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex)
            End Try
        End Try
    End Function
    ''' <summary>
    ''' Runs the cak statement for the DocumentType and cot pair. Like the posting methods, it
    ''' reports only whether an exception occurred, not how many rows changed.
    ''' </summary>
    Private Function RemoveCodeEntry(transaction As MySqlTransaction, cot As String) As Boolean
        Try
            _command.Transaction = transaction
            _command = New MySqlCommand(My.Resources.cak & EscapeSqlValue(DocumentType) & My.Resources.opk & EscapeSqlValue(cot) & My.Resources.ay, _connection)
            _command.ExecuteNonQuery()
            RemoveCodeEntry = True
        Catch ex As Exception
            Try
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex).Message, My.Resources.e07 & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex)
            End Try
        End Try
    End Function
    ''' <summary>
    ''' Counterpart to RemoveCodeEntry, running the cal statement with the same DocumentType and cot
    ''' key.
    ''' </summary>
    Private Function InsertCodeEntry(transaction As MySqlTransaction, cot As String) As Boolean
        Try
            _command.Transaction = transaction
            _command = New MySqlCommand(My.Resources.cal & EscapeSqlValue(DocumentType) & My.Resources.opk & EscapeSqlValue(cot) & My.Resources.ay, _connection)
            _command.ExecuteNonQuery()
            InsertCodeEntry = True
        Catch ex As Exception
            Try
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex).Message, My.Resources.e07 & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex)
            End Try
        End Try
    End Function


    ''' <summary>
    ''' Reads the header for cot and share and returns True when at least one row exists. loadValues
    ''' is only read, never changed. pos and out keep their incoming values unless rows are found
    ''' while loadValues is True.
    ''' </summary>
    Public Function LoadSaleHeader(cot As String, share As String, ByRef loadValues As Boolean, ByRef pos As String, ByRef out As String) As Boolean
        Try

            ' Overwrites the shared _connection field, so code that uses the field afterwards sees
            ' this connection, which is closed again on both normal return paths.
            _connection = New MySqlConnection(AppConfig.ConnectionString)
            _connection.Open()
            ' cot and share are both escaped before being spliced between the resource fragments.
            _command = New MySqlCommand(My.Resources.cam & EscapeSqlValue(cot) & My.Resources.opk & EscapeSqlValue(share) & My.Resources.ali, _connection)
            _reader = _command.ExecuteReader
            If _reader.HasRows Then
                ' Every matching row is read in turn, so with several matches the last row's
                ' values are the ones kept.
                While _reader.Read
                    With _reader
                        ' With loadValues False, the query only confirms that the sale exists and
                        ' nothing is copied out.
                        If loadValues = True Then
                            ' The ! operator reads the named column from the reader, and the value
                            ' is converted implicitly to the target's type.
                            DiscountMode = !iss
                            pos = !qa
                            out = !qb
                            _percentage = !zn
                        End If
                    End With
                End While
            Else
                ' With no row, a timed warning that names share is shown, the reader and
                ' connection are closed, and Exit Function returns False.
                TimedMessageBox.ShowTimedMessageBox(My.Resources.alj & share & My.Resources.alk, My.Resources.all & share & My.Resources.alm, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                _reader.Close()
                _connection.Close()
                Exit Function
            End If

            ' On the success path the reader is closed before its connection, the same order used
            ' in the no-row branch.
            _reader.Close()
            _connection.Close()
            LoadSaleHeader = True

        Catch ex As Exception
            Try
                ' The exception path sets _hasError, which the other load and save methods also
                ' use, and leaves the result False.
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex).Message, My.Resources.e07 & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                _hasError = True
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex)
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Meant to load the lines of the sale that LoadSaleHeader read into the grid and add them to
    ''' the totals. No body for it is in the tree, so it loads nothing and returns False, and the
    ''' caller cancels the sale.
    ''' </summary>
    Public Function LoadSaleLines(ByVal documentType As String, ByVal customerCode As String, ByVal kind As TransactionKind, ByVal grid As DataGridView, ByVal sourceConnection As MySqlConnection, ByVal targetConnection As MySqlConnection, ByVal tillCode As String, ByRef totalAmount As Decimal, ByRef amountPaid As Decimal, ByRef itemCount As Decimal, ByRef imagePath As String, ByRef lineNumber As Single) As Boolean
        Return False
    End Function

End Class
