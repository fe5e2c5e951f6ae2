Imports MySql.Data.MySqlClient
Imports System.Globalization

Partial Public NotInheritable Class SalesJournal


#Region "Get Values"

#End Region

#Region "Set Values"
#End Region

#Region "Get Values"
    Public Section As String
#End Region

    Private Function SaveAdjustmentLines(transaction As MySqlTransaction, grid As DataGridView, kind As TransactionKind) As Boolean
        Try
            Dim rowIndex As Integer
            Dim typ As String = String.Empty
            Dim vat As String
            Dim tst As Double
            _command.Transaction = transaction
            For rowIndex = 0 To grid.RowCount - 1
                Select Case kind
                    Case TransactionKind.discount
                        typ = My.Resources.discount
                    Case TransactionKind.overcharge
                        typ = My.Resources.overcharge
                End Select
                If grid.Item("qgr", rowIndex).Value = My.Resources.nil Then
                    vat = My.Resources.e
                Else
                    vat = My.Resources.i
                End If
                If grid.Item("qia", rowIndex).Value = "None" Then
                    tst = CDbl(grid.Item("qgq", rowIndex).Value)
                ElseIf grid.Item("qm", rowIndex).Value = 0 Then
                    tst = 0
                Else
                    tst = Format(grid.Item("qgq", rowIndex).Value / grid.Item("qm", rowIndex).Value * 100, My.Resources.pcn)
                End If

                _command = New MySqlCommand(My.Resources.caf + _saleNumber + My.Resources.opq + AccountCode +
                   My.Resources.opq + typ +
                   My.Resources.opq + TerminalId +
                   My.Resources.opq + Format(BusinessDate, My.Resources.fjo) +
                   My.Resources.opq + Format(Now(), My.Resources.pjm) +
                   My.Resources.opq + grid.Item("qe", rowIndex).Value +
                   My.Resources.opq + grid.Item("qgs", rowIndex).Value +
                    My.Resources.opq + grid.Item("qge", rowIndex).Value +
                     My.Resources.opr + grid.Item("qgu", rowIndex).Value.ToString +
                        My.Resources.ops + grid.Item("qgf", rowIndex).Value.ToString +
                    My.Resources.opt + grid.Item("qgg", rowIndex).Value.ToString +
                     My.Resources.ops + grid.Item("qh", rowIndex).Value.ToString +
                      My.Resources.ops + grid.Item("qm", rowIndex).Value.ToString +
                       My.Resources.ops + grid.Item("qgd", rowIndex).Value.ToString +
                      My.Resources.opt + grid.Item("qi", rowIndex).Value.ToString +
                       My.Resources.ops + grid.Item("qgh", rowIndex).Value.ToString +
                       My.Resources.ops + grid.Item("qgi", rowIndex).Value.ToString +
                      My.Resources.opu + DiscountMode + My.Resources.opq + grid.Item("qgn", rowIndex).Value +
                   My.Resources.opr + grid.Item("qgp", rowIndex).Value.ToString() +
                     My.Resources.ops + grid.Item("qaa", rowIndex).Value.ToString() +
                     My.Resources.opu + grid.Item("qgj", rowIndex).Value +
                        My.Resources.opq + vat +
                        My.Resources.opq + grid.Item("qgk", rowIndex).Value.ToString() +
                        My.Resources.opq + grid.Item("qgl", rowIndex).Value.ToString() +
                        My.Resources.opq + grid.Item("qgm", rowIndex).Value.ToString() +
                        My.Resources.opq + grid.Item("qgo", rowIndex).Value +
                        My.Resources.opq + grid.Item("qgt", rowIndex).Value +
                        My.Resources.opq + grid.Item("qa", rowIndex).Value +
                        My.Resources.opq + grid.Item("qb", rowIndex).Value +
                        My.Resources.opq + _notes +
                        My.Resources.opq + grid.Item("qgx", rowIndex).Value +
                        My.Resources.opq + grid.Item("qia", rowIndex).Value +
                        My.Resources.opr + tst.ToString(CultureInfo.InvariantCulture) +
                       My.Resources.opu + grid.Item("qgy", rowIndex).Value +
                        My.Resources.opr + grid.Item("qgz", rowIndex).Value.ToString() +
                        My.Resources.ops + grid.Item("qha", rowIndex).Value.ToString() +
                        My.Resources.opv _
                        , _connection)
                If _command.ExecuteNonQuery() = 0 Then TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure(My.Resources.f09, My.Resources.e09).Message, My.Resources.e09, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000) : Exit Function
            Next
            SaveAdjustmentLines = True
        Catch ex As Exception
            Try
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex).Message, My.Resources.e07 & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                _hasError = True
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex)
            End Try
        End Try
    End Function
    Private Function SaveAdjustmentHeader(transaction As MySqlTransaction, kind As TransactionKind) As Boolean
        Dim typ As String = String.Empty
        Dim amt As Double
        Dim gth As String = String.Empty
        Try
            Select Case kind
                Case TransactionKind.discount
                    typ = My.Resources.discount
                Case TransactionKind.overcharge
                    typ = My.Resources.overcharge
            End Select
            amt = _amount - _discountAmount - ItemsTotal
            amt = Format(amt, My.Resources.pcn)
            _command.Transaction = transaction
            _command = New MySqlCommand(My.Resources.cah & _saleNumber _
                    & My.Resources.opq & AccountCode _
                    & My.Resources.opq & typ _
                    & My.Resources.opq & TerminalId _
                    & My.Resources.opq & Format(BusinessDate, My.Resources.fjo) _
                    & My.Resources.opq & Format(Now(), My.Resources.pjm) _
                    & My.Resources.opq & AppConfig.SettingText17 _
                    & My.Resources.opq & AppConfig.SettingNumber01.ToString() _
                    & My.Resources.opq & DiscountMode _
                    & My.Resources.opq & KeyValue _
                    & My.Resources.opq & [Operator] _
                    & My.Resources.opq & Header _
                    & My.Resources.opq & Footer _
                    & My.Resources.opq & Section _
                    & My.Resources.opq & Comment _
                    & My.Resources.opq & Attachment _
                    & My.Resources.opq & Location2 _
                    & My.Resources.opq & Folder _
                    & My.Resources.opq & Department _
                    & My.Resources.opq & _barcode _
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
                    & My.Resources.opq & AppConfig.SettingText53 _
                    & My.Resources.opq & Approver _
                    & My.Resources.opq & Operator2 _
                    & My.Resources.opq & Creator _
                    & My.Resources.opq & Checker _
                    & My.Resources.opq & _remarkOne _
                    & My.Resources.opq & _remarkTwo _
                   & My.Resources.opq & _notes _
                 & My.Resources.bk, _connection)
            If _command.ExecuteNonQuery() = 0 Then TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure(My.Resources.f08, My.Resources.e08).Message, My.Resources.e08, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000) : Exit Function
            SaveAdjustmentHeader = True
        Catch ex As Exception
            Try
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex).Message, My.Resources.e07 & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                _hasError = True
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex)
            End Try
        End Try
    End Function
    Private Function PostCustomerCharge(transaction As MySqlTransaction) As Boolean
        Try
            _command.Transaction = transaction
            _command = New MySqlCommand(My.Resources.cai & _saleNumber & My.Resources.opk & CustomerCode & My.Resources.ay, _connection)
            _command.ExecuteNonQuery()
            PostCustomerCharge = True
        Catch ex As Exception
            Try
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex).Message, My.Resources.e07 & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex)
            End Try
        End Try
    End Function
    Private Function PostCustomerBalance(transaction As MySqlTransaction) As Boolean
        Try
            _command.Transaction = transaction
            _command = New MySqlCommand(My.Resources.caj & _saleNumber & My.Resources.opk & CustomerCode & My.Resources.ay, _connection)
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
    Private Function RemoveCodeEntry(transaction As MySqlTransaction, cot As String) As Boolean
        Try
            _command.Transaction = transaction
            _command = New MySqlCommand(My.Resources.cak & DocumentType & My.Resources.opk & cot & My.Resources.ay, _connection)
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
    Private Function InsertCodeEntry(transaction As MySqlTransaction, cot As String) As Boolean
        Try
            _command.Transaction = transaction
            _command = New MySqlCommand(My.Resources.cal & DocumentType & My.Resources.opk & cot & My.Resources.ay, _connection)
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


    Public Function LoadSaleHeader(cot As String, share As String, ByRef loadValues As Boolean, ByRef pos As String, ByRef out As String) As Boolean
        Try

            _connection = New MySqlConnection(AppConfig.ConnectionString)
            _connection.Open()
            _command = New MySqlCommand(My.Resources.cam & cot & My.Resources.opk & share & My.Resources.ali, _connection)
            _reader = _command.ExecuteReader
            If _reader.HasRows Then
                While _reader.Read
                    With _reader
                        If loadValues = True Then
                            DiscountMode = !iss
                            pos = !qa
                            out = !qb
                            _percentage = !zn
                        End If
                    End With
                End While
            Else
                TimedMessageBox.ShowTimedMessageBox(My.Resources.alj & share & My.Resources.alk, My.Resources.all & share & My.Resources.alm, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                _reader.Close()
                _connection.Close()
                Exit Function
            End If

            _reader.Close()
            _connection.Close()
            LoadSaleHeader = True

        Catch ex As Exception
            Try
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
