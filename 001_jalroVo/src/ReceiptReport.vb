''' <summary>
''' Reads customer and payment figures from a MySQL database and prints a grid of orders as a
''' plain-text account summary on a named printer. LoadReceiptInfo and LoadDimensions each open a
''' new connection from AppConfig.ConnectionString, run one parameterised query, return their
''' results through ByRef arguments and close the connection again. PrintScreen drives printing:
''' fPrintCustAcct writes the summary into an in-memory writer, and the text is sent as one raw job
''' only if that write succeeds. The fields nLines and mMinLineIndicator feed the summary header,
''' and mInterruption is set when receipt loading or summary writing fails.
''' </summary>
Public NotInheritable Class ReceiptReport
    Private MyConn As MySql.Data.MySqlClient.MySqlConnection
    Private mTransReader As MySql.Data.MySqlClient.MySqlDataReader
    Private mTransCmd As MySql.Data.MySqlClient.MySqlCommand
    Private mInterruption As Boolean
    Private nLines As Integer
    Private mMinLineIndicator As Integer
    Private pprnt As PosDatabase
    Private Amt As String
    Private TradeName As String
    Private CustAcct As String
    Public Sub New()
        MyConn = New MySql.Data.MySqlClient.MySqlConnection
        mTransCmd = New MySql.Data.MySqlClient.MySqlCommand
        pprnt = New PosDatabase()
    End Sub
    ''' <summary>
    ''' Returns True once matching rows have been read. With no rows it shows a warning and exits,
    ''' and because the function value was never set the result is False; an exception also gives
    ''' False.
    ''' </summary>
    Public Function LoadReceiptInfo(ByVal strBalanceDate As String, ByVal strPrevNextDate As String, ByRef strRTN As String, ByRef strMSISDN As String, ByRef strCustID As String) As Boolean
        Try

            MyConn = New MySql.Data.MySqlClient.MySqlConnection(AppConfig.ConnectionString)
            MyConn.Open()
            ' Only customers with a nonzero previous balance and client type 1 on the given
            ' balance date are selected, in ascending customer-number order.
            mTransCmd = New MySql.Data.MySqlClient.MySqlCommand("Select CUSTNO,MSISDN,TRADENAME from t_balancecustomers where BALUNIXDATE=@balunixdate AND TOTALBALPREV<>0 AND CLIENTTYPE = '1' ORDER BY CUSTNO ASC", MyConn)
            mTransCmd.Parameters.AddWithValue("@balunixdate", strPrevNextDate)

            mTransReader = mTransCmd.ExecuteReader

            If mTransReader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("No Customer(s) Found", "No Record", MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000)
                mTransReader.Close()
                MyConn.Close()
                Exit Function

            Else
                ' Each row overwrites the three ByRef outputs, so the caller gets the last
                ' customer in CUSTNO order; rows 100 then 205 leave strRTN at 205.
                While mTransReader.Read
                    With mTransReader
                        strRTN = .Item("CUSTNO")
                        strMSISDN = .Item("MSISDN")
                        strCustID = .Item("TRADENAME")

                    End With

                End While

                mTransReader.Close()
                MyConn.Close()

            End If


            LoadReceiptInfo = True
        Catch ex As Exception
            ' The reader is closed only if the field holds one. The connection is closed in every
            ' case so that a failed query does not leave it open.
            If mTransReader IsNot Nothing Then mTransReader.Close()
            MyConn.Close()
            Try
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, , , , , , , , False).Message, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                mInterruption = True
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex, , , , , , , , False)
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Writes one receipt block per order into pOutputWriter and repeats each order as many times
    ''' as its copy count. Returns True when every row is written; an exception is shown to the
    ''' user, sets mInterruption and gives False.
    ''' </summary>
    Private Function fPrintCustAcct(ByVal pOutputWriter As System.IO.StreamWriter, ByVal dgv As DataGridView, _
    ByVal cInfo As SalesJournal) As Boolean
        Dim TotalAmount As Double
        Dim pPrinted As Boolean
        Dim RepeatOrder As Boolean
        Dim CopyIndex As Integer
        Dim OrderStart As Integer
        Dim f As Single
        Dim OrderCount As Single
        Dim CopyCount As Integer
        Dim pndx As Integer
        Dim LineCount As Integer
        Dim CumNumberofSales As Integer
        Dim NumCount As Integer
        Dim NumStr As String
        Dim ItemDescription As String = String.Empty

        LineCount = 80
        CumNumberofSales = 0
        NumCount = 0

        ' f adds up the stockvalue of every order header row (itemcode "ordcont") in the grid and
        ' is printed on each header as the number of orders.
        For pndx = 0 To dgv.RowCount - 1
            If dgv("itemcode", pndx).Value = "ordcont" Then
                f += dgv("stockvalue", pndx).Value
            End If
        Next

        Try
            ' The header counters start at 80 and 0, are shifted by nLines and mMinLineIndicator,
            ' then clamped at zero; nLines = -100 gives 0 rather than -20.
            LineCount = LineCount + nLines
            CumNumberofSales = CumNumberofSales + mMinLineIndicator

            If LineCount < 0 Then
                LineCount = 0
            End If

            If CumNumberofSales < 0 Then
                CumNumberofSales = 0
            End If

            Dim HeaderLine6 As String = "MODULE    [" & LineCount.ToString & "]           [" & CumNumberofSales.ToString
            pndx = 0

            For pndx = 0 To dgv.RowCount - 1

                ' The Do … Loop While False body runs once per row. Exit Do lets a copy restart
                ' skip the rest of the body and go straight to Next.
                Do
                    ' Amounts are added only on the first pass, so every copy shows the same
                    ' total. Header rows add their price, and item rows add price times quantity
                    ' rounded to two decimals.
                    If RepeatOrder = False Then
                        If dgv("itemcode", pndx).Value = "ordcont" Then
                            TotalAmount += dgv("price", pndx).Value
                        Else
                            TotalAmount += Format((dgv("price", pndx).Value * dgv("stockvalue", pndx).Value), "#0.00")
                        End If
                    End If


                    If dgv("itemcode", pndx).Value = "ordcont" Then

                        ' Line numbers restart at 48 for each order and rise by 23 for each item
                        ' and for the total line: the first item is 71, the second 94, and the
                        ' total 117.
                        NumCount = 48
                        pPrinted = False
                        ' OrderCount rises on every header pass, repeat copies included, so the
                        ' second copy of the first order prints 2.
                        OrderCount += 1

                        If RepeatOrder = False Then
                            ' The header row's stockvalue is the number of copies. OrderStart
                            ' remembers the header row so later copies can restart there.
                            CopyCount = CInt(dgv("stockvalue", pndx).Value)
                            CopyIndex = 1
                            OrderStart = pndx
                        End If

                        pOutputWriter.WriteLine("")
                        pOutputWriter.WriteLine("ACCOUNT SUMMARY")
                        pOutputWriter.WriteLine("CUSTOMER COPY")
                        pOutputWriter.WriteLine(HeaderLine6)
                        pOutputWriter.WriteLine("CUST NAME:")
                        pOutputWriter.WriteLine(CustAcct)
                        pOutputWriter.WriteLine("")
                        pOutputWriter.WriteLine("CUSTOMER NO: " & cInfo.AccountCode & Strings.Space(5) & OrderCount & " NO. OF ORDERS: " & f)
                        If cInfo.Checker = "" Then
                            pOutputWriter.WriteLine("REF#: " & Trim(Strings.Left(cInfo.KeyValue, 24)))
                        End If
                        pOutputWriter.WriteLine("ORDER NUM: " & Trim(Strings.Left(dgv("description", pndx).Value, 24)))

                    Else

                        NumCount = NumCount + 23
                        NumStr = NumCount.ToString

                        ItemDescription = Trim(Strings.Left(dgv("description", pndx).Value, 22))

                        ' Items with zero quantity print without a quantity column. Otherwise the
                        ' description, already cut to 22 characters, is padded to 22 so the
                        ' padding length is never negative.
                        If dgv("stockvalue", pndx).Value = 0 Then

                            pOutputWriter.WriteLine("  " & NumStr & " - " & ItemDescription)

                        Else
                            pOutputWriter.WriteLine("  " & NumStr & " - " & ItemDescription & Strings.Space(22 - Len(ItemDescription)) & "              " & CStr(dgv("stockvalue", pndx).Value))

                        End If
                    End If

                    '--------
                    If pndx < dgv.RowCount - 1 Then
                        ' An order ends when the next row is a header or the grid ends; only then
                        ' is its total line printed.
                        If dgv("itemcode", pndx + 1).Value = "ordcont" Then
                            pPrinted = True
                        End If
                    Else
                        pPrinted = True
                    End If

                    If pPrinted = True Then
                        NumCount = NumCount + 23
                        NumStr = NumCount.ToString

                        pOutputWriter.WriteLine("  " & NumStr & " - " & Strings.Trim(Strings.Format(TotalAmount, "#0.00")))
                        pOutputWriter.WriteLine("    " & Strings.Trim("-----------------------------"))

                        ' While copies remain, printing goes back to the order's header row and
                        ' writes the whole order again. The total is cleared only after the last copy.
                        If CopyIndex < CopyCount Then
                            CopyIndex += 1
                            RepeatOrder = True
                            ' pndx is set one row before the header because Next adds one. For a
                            ' header at row 3 with copy count 2, CopyIndex becomes 2, pndx becomes
                            ' 2, and printing resumes at row 3.
                            pndx = OrderStart - 1
                            Exit Do
                        Else
                            RepeatOrder = False
                            TotalAmount = 0
                        End If

                    End If

                    pPrinted = False
                    '-----------
                Loop While False

            Next pndx

            fPrintCustAcct = True

        Catch ex As Exception
            Try
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Describe(ex, "Error Message: " & ex.Message), "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                mInterruption = True
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex, , , , , , , , False)
            End Try
        End Try
    End Function


    ''' <summary>
    ''' Returns through ByRef the number of month rows for the customer up to numDate and the sum of
    ''' their allocated amounts. The result is True on success and False on error, and the outputs
    ''' are left unchanged if the query fails.
    ''' </summary>
    Public Function LoadDimensions(ByVal strCustNo As String, ByVal numDate As String, ByRef numTotal As Integer, ByRef numPaid As Integer) As Boolean
        Try

            MyConn = New MySql.Data.MySqlClient.MySqlConnection(AppConfig.ConnectionString)
            MyConn.Open()
            ' An aggregate query without GROUP BY always yields exactly one row, so the loop below
            ' runs once.
            mTransCmd = New MySql.Data.MySqlClient.MySqlCommand("select count(custno) as totalcust, sum(allocated) as paid from p_customerdvmonths where custno=@custno and dunixtime<=@dunixtime;", MyConn)
            mTransCmd.Parameters.AddWithValue("@custno", strCustNo)
            mTransCmd.Parameters.AddWithValue("@dunixtime", numDate)

            mTransReader = mTransCmd.ExecuteReader

            While mTransReader.Read
                With mTransReader

                    numTotal = .Item("totalcust")
                    ' SUM is NULL when no rows match (COUNT is then 0), so numPaid falls back to
                    ' 0.
                    If IsDBNull(.Item("paid")) Then numPaid = 0 Else numPaid = .Item("paid")

                End With

            End While

            mTransReader.Close()
            MyConn.Close()

            LoadDimensions = True
        Catch ex As Exception
            If mTransReader IsNot Nothing Then mTransReader.Close()
            MyConn.Close()
            Try
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, , , , , , , , False).Message, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex, , , , , , , , False)
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Writes the account summary of the grid as text and sends it to the printer as one job.
    ''' Nothing is sent when writing fails.
    ''' </summary>
    Public Function PrintScreen(ByVal formType As String, ByVal printerName As String, ByVal dgv As DataGridView, ByVal cInfo As SalesJournal) As Boolean
        ' The summary is built in memory so that nothing reaches the printer unless the whole text
        ' was written.
        Using ms As New System.IO.MemoryStream(), w As New System.IO.StreamWriter(ms)
            If Not fPrintCustAcct(w, dgv, cInfo) Then Return False
            ' Flush is needed before ToArray; otherwise text still buffered in the writer would be
            ' missing from the job.
            w.Flush()
            ' The bytes are decoded with the same encoding the writer used, and the printer
            ' helper's result becomes the return value.
            Return RawPrinterHelper.SendStringToPrinter(printerName, w.Encoding.GetString(ms.ToArray()))
        End Using
    End Function
End Class
