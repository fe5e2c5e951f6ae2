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

    Private Function SaveAdjustmentLines(trx As MySqlTransaction, stn As DataGridView, pts As TransactionKind) As Boolean
        Try
            Dim qas As Integer
            Dim typ As String = String.Empty
            Dim vat As String
            Dim tst As Double
            _command.Transaction = trx
            For qas = 0 To stn.RowCount - 1
                Select Case pts
                    Case TransactionKind.discount
                        typ = My.Resources.discount
                    Case TransactionKind.overcharge
                        typ = My.Resources.overcharge
                End Select
                If stn.Item("qgr", qas).Value = My.Resources.nil Then
                    vat = My.Resources.e
                Else
                    vat = My.Resources.i
                End If
                If stn.Item("qia", qas).Value = "None" Then
                    tst = CDbl(stn.Item("qgq", qas).Value)
                ElseIf stn.Item("qm", qas).Value = 0 Then
                    tst = 0
                Else
                    tst = Format(stn.Item("qgq", qas).Value / stn.Item("qm", qas).Value * 100, My.Resources.pcn)
                End If

                _command = New MySqlCommand(My.Resources.caf + _saleNumber + My.Resources.opq + AccountCode +
                   My.Resources.opq + typ +
                   My.Resources.opq + TerminalId +
                   My.Resources.opq + Format(BusinessDate, My.Resources.fjo) +
                   My.Resources.opq + Format(Now(), My.Resources.pjm) +
                   My.Resources.opq + stn.Item("qe", qas).Value +
                   My.Resources.opq + stn.Item("qgs", qas).Value +
                    My.Resources.opq + stn.Item("qge", qas).Value +
                     My.Resources.opr + stn.Item("qgu", qas).Value.ToString +
                        My.Resources.ops + stn.Item("qgf", qas).Value.ToString +
                    My.Resources.opt + stn.Item("qgg", qas).Value.ToString +
                     My.Resources.ops + stn.Item("qh", qas).Value.ToString +
                      My.Resources.ops + stn.Item("qm", qas).Value.ToString +
                       My.Resources.ops + stn.Item("qgd", qas).Value.ToString +
                      My.Resources.opt + stn.Item("qi", qas).Value.ToString +
                       My.Resources.ops + stn.Item("qgh", qas).Value.ToString +
                       My.Resources.ops + stn.Item("qgi", qas).Value.ToString +
                      My.Resources.opu + DiscountMode + My.Resources.opq + stn.Item("qgn", qas).Value +
                   My.Resources.opr + stn.Item("qgp", qas).Value.ToString() +
                     My.Resources.ops + stn.Item("qaa", qas).Value.ToString() +
                     My.Resources.opu + stn.Item("qgj", qas).Value +
                        My.Resources.opq + vat +
                        My.Resources.opq + stn.Item("qgk", qas).Value.ToString() +
                        My.Resources.opq + stn.Item("qgl", qas).Value.ToString() +
                        My.Resources.opq + stn.Item("qgm", qas).Value.ToString() +
                        My.Resources.opq + stn.Item("qgo", qas).Value +
                        My.Resources.opq + stn.Item("qgt", qas).Value +
                        My.Resources.opq + stn.Item("qa", qas).Value +
                        My.Resources.opq + stn.Item("qb", qas).Value +
                        My.Resources.opq + _notes +
                        My.Resources.opq + stn.Item("qgx", qas).Value +
                        My.Resources.opq + stn.Item("qia", qas).Value +
                        My.Resources.opr + tst.ToString(CultureInfo.InvariantCulture) +
                       My.Resources.opu + stn.Item("qgy", qas).Value +
                        My.Resources.opr + stn.Item("qgz", qas).Value.ToString() +
                        My.Resources.ops + stn.Item("qha", qas).Value.ToString() +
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
    Private Function SaveAdjustmentHeader(trx As MySqlTransaction, tyd As TransactionKind) As Boolean
        Dim typ As String = String.Empty
        Dim amt As Double
        Dim gth As String = String.Empty
        Try
            Select Case tyd
                Case TransactionKind.discount
                    typ = My.Resources.discount
                Case TransactionKind.overcharge
                    typ = My.Resources.overcharge
            End Select
            amt = _amount - _discountAmount - ItemsTotal
            amt = Format(amt, My.Resources.pcn)
            _command.Transaction = trx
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
    Private Function PostCustomerCharge(trx As MySqlTransaction) As Boolean
        Try
            _command.Transaction = trx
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
    Private Function PostCustomerBalance(trx As MySqlTransaction) As Boolean
        Try
            _command.Transaction = trx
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
    Private Function RemoveCodeEntry(trx As MySqlTransaction, cot As String) As Boolean
        Try
            _command.Transaction = trx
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
    Private Function InsertCodeEntry(trx As MySqlTransaction, cot As String) As Boolean
        Try
            _command.Transaction = trx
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
