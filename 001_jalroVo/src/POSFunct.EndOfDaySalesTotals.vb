' Builds end-of-day summary rows from the unprocessed DTRANS lines of the current company,
' skipping the transaction types excluded in each query. Each function reads the lines on its own
' connection in sorted order and uses a control break: it adds up totals while the grouping code
' stays the same, and when the code changes, or after the last row, it rounds the group and
' inserts it with dTransDate and GlbConst.gsSystemAccPeriod. The stock pass groups by DEPC into
' STKDEPTSALES. The rep pass groups by REPC into EMPSREPSSALES and also adds gratuity amounts
' looked up in the payment tables. Both replace the shared fields mySQLCmd and mySQLdtRead, and
' return True only when the whole pass finishes.
Imports MySql.Data.MySqlClient
Imports System.IO
Imports System.Drawing.Text
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class POSFunct

    ''' <summary>
    ''' Writes one STKDEPTSALES row per department code with a non-zero rounded inclusive total.
    ''' Returns True on completion and the default False after a failed insert or an exception.
    ''' </summary>
    Private Function STKDEPTSALESEndOfDayupdate(ByVal SQLTrans As MySqlTransaction) As Boolean

        Dim mySQLReadStk As MySql.Data.MySqlClient.MySqlDataReader

        Dim sDEPC As String
        Dim sDPC As String
        Dim dTotalQty As Double
        Dim dTotalExclAmount As Double
        Dim dTotalInclAmount As Double
        Dim dCostExclAmount As Double
        Dim dCostInclAmount As Double
        Dim dTotalAmount As Double
        Dim dTotalProfit As Double
        Dim sNextDC As String

        dCostExclAmount = 0
        dCostInclAmount = 0
        dTotalProfit = 0
        dTotalInclAmount = 0
        dTotalExclAmount = 0
        dTotalAmount = 0
        dTotalQty = 0
        sDPC = ""

        Try

            mySQLCmd.Transaction = SQLTrans

            ' The reader keeps its connection busy until it is closed, so the lines are read on a
            ' fresh connection while the inserts go through mySQLStockconn.
            mySQLconn2 = New MySqlConnection(GlbConst.gsmySQLConnectString)
            mySQLconn2.Open()

            ' ORDER BY DEPC is what makes the control break work: without it, one department's
            ' lines could arrive in several runs and produce several rows. Rows with an empty DEPC
            ' are filtered out here, and the loop relies on that.
            mySQLCmd = New MySqlCommand("SELECT QTY,COSTEXCL,COSTINCL,TOTAL,PROFIT,TAXIND,VATAMNT,DEPC FROM DTRANS " _
                & "WHERE CO = @CO " _
                & "AND PROCESSED = 'N' " _
                & "AND (TTYPE <> 'P1' AND TTYPE <> 'P2' AND TTYPE <> 'P3' AND TTYPE <> 'P4' AND TTYPE <> 'P5' AND TTYPE <> 'LS' AND TTYPE <> 'TD' AND TTYPE <> 'DAP' AND TTYPE <> 'DPA') " _
                & "AND DEPC <> '' " _
                & "ORDER  BY DEPC", mySQLconn2)
            mySQLCmd.Parameters.AddWithValue("@CO", GlbConst.gsSYSCo)

            mySQLdtRead = mySQLCmd.ExecuteReader

            Do While mySQLdtRead.Read

                With mySQLdtRead
                    sNextDC = !DEPC
                    ' The first row seeds the current code, so no break fires before anything has
                    ' been added. An empty sDPC can only mean that no row has been read yet,
                    ' because the query excludes empty DEPC.
                    If sDPC = "" Then sDPC = sNextDC

                    ' A new department code means the totals for sDPC are complete and must be
                    ' written before this row is added.
                    If sNextDC <> sDPC Then

                        ' Format returns a string, and assigning it back to a Double converts it,
                        ' which rounds the value. Quantity keeps three decimals (12.34567 becomes
                        ' 12.346) and amounts keep two (19.999 becomes 20).
                        dTotalQty = Format(dTotalQty, "0.000")
                        dTotalExclAmount = Format(dTotalExclAmount, "0.00")
                        dTotalInclAmount = Format(dTotalInclAmount, "0.00")
                        dCostExclAmount = Format(dCostExclAmount, "0.00")
                        dCostInclAmount = Format(dCostInclAmount, "0.00")
                        dTotalProfit = Format(dTotalProfit, "0.00")
                        dTotalAmount = Format(dTotalAmount, "0.00")

                        ' The check uses the rounded value, so a department whose lines cancel out
                        ' is not written. For example, a sale of 50 and a return of -50 give 0.
                        If dTotalInclAmount <> 0 Then

                            mySQLCmd = New MySqlCommand("INSERT INTO STKDEPTSALES (CO,DATE,DEPC,TOTQTY,TOTEXCL,TOTINCL,COSTEXCL,COSTINCL,PROFIT,TOTEXEMPT,ACCPERIOD) " _
                                & "VALUES(@CO,@DATE,@DEPC,@TOTQTY,@TOTEXCL,@TOTINCL,@COSTEXCL,@COSTINCL,@PROFIT,@TOTEXEMPT,@ACCPERIOD)", mySQLStockconn)
                            mySQLCmd.Parameters.AddWithValue("@CO", GlbConst.gsSYSCo)
                            mySQLCmd.Parameters.AddWithValue("@DATE", Format(dTransDate, "yyyy-MM-dd"))
                            mySQLCmd.Parameters.AddWithValue("@DEPC", sDPC)
                            mySQLCmd.Parameters.AddWithValue("@TOTQTY", dTotalQty)
                            mySQLCmd.Parameters.AddWithValue("@TOTEXCL", dTotalExclAmount)
                            mySQLCmd.Parameters.AddWithValue("@TOTINCL", dTotalInclAmount)
                            mySQLCmd.Parameters.AddWithValue("@COSTEXCL", dCostExclAmount)
                            mySQLCmd.Parameters.AddWithValue("@COSTINCL", dCostInclAmount)
                            mySQLCmd.Parameters.AddWithValue("@PROFIT", dTotalProfit)
                            mySQLCmd.Parameters.AddWithValue("@TOTEXEMPT", dTotalAmount)
                            mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", GlbConst.gsSystemAccPeriod)

                            ' If no row is affected, a message is shown and Exit Try jumps past
                            ' End Try, so the function ends with the default False.
                            If mySQLCmd.ExecuteNonQuery = 0 Then
                                clsTopMostMessageBox.Show("Updating of STKDEPTSALES table failed !!!", "UPDATING STOCK DEPARTMENT SALES FILE ", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)

                                Exit Try
                            End If
                        End If

                        ' The totals are reset before the current row is added below, so that row
                        ' becomes the first line of the new department.
                        dCostExclAmount = 0
                        dCostInclAmount = 0
                        dTotalProfit = 0
                        dTotalInclAmount = 0
                        dTotalExclAmount = 0
                        dTotalAmount = 0
                        dTotalQty = 0

                        sDPC = sNextDC

                    End If

                    ' With TAXIND "E", TOTAL excludes VAT; otherwise it includes VAT. For TOTAL
                    ' 100 and VATAMNT 15, "E" adds 100 exclusive and 115 inclusive, while any
                    ' other indicator adds 85 exclusive and 100 inclusive.
                    If !TAXIND = "E" Then
                        dTotalExclAmount = dTotalExclAmount + !TOTAL
                        dTotalInclAmount = dTotalInclAmount + !TOTAL + !VATAMNT
                    Else
                        dTotalInclAmount = dTotalInclAmount + !TOTAL
                        dTotalExclAmount = dTotalExclAmount + !TOTAL - !VATAMNT
                    End If

                    ' For a negative quantity, the product is subtracted. With QTY -2 and COSTEXCL
                    ' 10, the cost becomes cost - (10 * -2), which is cost + 20.
                    If !QTY < 0 Then
                        dCostExclAmount = dCostExclAmount - (!COSTEXCL * !QTY)
                        dCostInclAmount = dCostInclAmount - (!COSTINCL * !QTY)
                    Else
                        dCostExclAmount = dCostExclAmount + (!COSTEXCL * !QTY)
                        dCostInclAmount = dCostInclAmount + (!COSTINCL * !QTY)
                    End If
                    ' Profit is taken as stored on each line and is not derived from the cost and
                    ' sale totals above.
                    dTotalProfit = dTotalProfit + !PROFIT

                    dTotalQty = dTotalQty + !QTY

                    ' Only lines with no VAT add to the amount written as TOTEXEMPT. A line with
                    ' TOTAL 40 and VATAMNT 0 adds 40.
                    If !VATAMNT = 0 Then
                        dTotalAmount = dTotalAmount + !TOTAL
                    End If

                End With
            Loop

            ' After the loop, the last department is still pending and is flushed here. With no
            ' rows, sDPC stays empty and the totals are zero, so nothing is inserted.
            dTotalQty = Format(dTotalQty, "0.000")
            dTotalExclAmount = Format(dTotalExclAmount, "0.00")
            dTotalInclAmount = Format(dTotalInclAmount, "0.00")
            dCostExclAmount = Format(dCostExclAmount, "0.00")
            dCostInclAmount = Format(dCostInclAmount, "0.00")
            dTotalProfit = Format(dTotalProfit, "0.00")
            dTotalAmount = Format(dTotalAmount, "0.00")

            If dTotalInclAmount <> 0 Then

                mySQLCmd = New MySqlCommand("INSERT INTO STKDEPTSALES (CO,DATE,DEPC,TOTQTY,TOTEXCL,TOTINCL,COSTEXCL,COSTINCL,PROFIT,TOTEXEMPT,ACCPERIOD) " _
                    & "VALUES(@CO,@DATE,@DEPC,@TOTQTY,@TOTEXCL,@TOTINCL,@COSTEXCL,@COSTINCL,@PROFIT,@TOTEXEMPT,@ACCPERIOD)", mySQLStockconn)
                mySQLCmd.Parameters.AddWithValue("@CO", GlbConst.gsSYSCo)
                mySQLCmd.Parameters.AddWithValue("@DATE", Format(dTransDate, "yyyy-MM-dd"))
                mySQLCmd.Parameters.AddWithValue("@DEPC", sDPC)
                mySQLCmd.Parameters.AddWithValue("@TOTQTY", dTotalQty)
                mySQLCmd.Parameters.AddWithValue("@TOTEXCL", dTotalExclAmount)
                mySQLCmd.Parameters.AddWithValue("@TOTINCL", dTotalInclAmount)
                mySQLCmd.Parameters.AddWithValue("@COSTEXCL", dCostExclAmount)
                mySQLCmd.Parameters.AddWithValue("@COSTINCL", dCostInclAmount)
                mySQLCmd.Parameters.AddWithValue("@PROFIT", dTotalProfit)
                mySQLCmd.Parameters.AddWithValue("@TOTEXEMPT", dTotalAmount)
                mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", GlbConst.gsSystemAccPeriod)

                If mySQLCmd.ExecuteNonQuery = 0 Then
                    clsTopMostMessageBox.Show("Updating of STKDEPTSALES table failed !!!", "UPDATING STOCK DEPARTMENT SALES FILE ", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                    Exit Try
                End If
            End If

            mySQLdtRead.Close()
            mySQLconn2.Close()

            Return True

        Catch ex As Exception

            ' Err.Number supplies the caption. Exit Function returns the default False once the
            ' reader and the read connection have been closed.
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            If mySQLdtRead IsNot Nothing Then mySQLdtRead.Close()
            If mySQLconn2 IsNot Nothing Then mySQLconn2.Close()
            Exit Function

        End Try

    End Function

    ''' <summary>
    ''' Writes one EMPSREPSSALES row per rep code, including gratuity paid on that rep's
    ''' transactions. Returns True on completion and the default False after a failed insert or an
    ''' exception.
    ''' </summary>
    Private Function EMPSREPSSALESEndOfDayupdate(ByVal SQLTrans As MySqlTransaction) As Boolean

        Dim sREPC As String
        Dim sRPC As String
        Dim mySQLReadStk As MySql.Data.MySqlClient.MySqlDataReader
        Dim mySQLReadAux As MySql.Data.MySqlClient.MySqlDataReader

        Dim mySQLconnAux As MySql.Data.MySqlClient.MySqlConnection = New MySql.Data.MySqlClient.MySqlConnection

        Dim dTotalExclAmount As Double
        Dim dTotalInclAmount As Double
        Dim dCostExclAmount As Double
        Dim dCostInclAmount As Double
        Dim dTotalProfit As Double
        Dim sNextREPC As String
        Dim sCHECK As String
        Dim sTransNo As String
        Dim sACC As String
        Dim dGratuity As Double

        dCostExclAmount = 0
        dCostInclAmount = 0
        dTotalProfit = 0
        dTotalInclAmount = 0
        dTotalExclAmount = 0
        dGratuity = 0
        sTransNo = ""
        sACC = ""
        sRPC = ""
        sCHECK = ""

        Try

            mySQLCmd.Transaction = SQLTrans

            ' The main reader stays open on this connection for the whole loop.
            mySQLconn2 = New MySqlConnection(GlbConst.gsmySQLConnectString)
            mySQLconn2.Open()

            ' Gratuity lookups run while the main reader is still open, so they need a second
            ' connection of their own.
            mySQLconnAux = New MySql.Data.MySqlClient.MySqlConnection(GlbConst.gsmySQLConnectString)
            mySQLconnAux.Open()

            ' Sorting by REPC drives the control break. Sorting then by TTYPE and TRANSNO keeps
            ' the lines of one transaction adjacent, so the gratuity check at the sCHECK test
            ' looks each transaction up once rather than once per line.
            mySQLCmd = New MySqlCommand("SELECT TRANSNO,DATE,TTYPE,ACC,QTY,COSTEXCL,COSTINCL,TOTAL,PROFIT,TAXIND,VATAMNT,REPC FROM DTRANS " _
                & "WHERE CO = @CO " _
                & "AND PROCESSED = 'N' " _
                & "AND (TTYPE <> 'P1' AND TTYPE <> 'P2' AND TTYPE <> 'P3' AND TTYPE <> 'P4' AND TTYPE <> 'P5' AND TTYPE <> 'LS' AND TTYPE <> 'TD' AND TTYPE <> 'DAP' AND TTYPE <> 'DPA') " _
                & "AND REPC <> '' " _
                & "ORDER  BY REPC,TTYPE,TRANSNO", mySQLconn2)
            mySQLCmd.Parameters.AddWithValue("@CO", GlbConst.gsSYSCo)

            mySQLdtRead = mySQLCmd.ExecuteReader

            Do While mySQLdtRead.Read

                With mySQLdtRead
                    sNextREPC = !REPC
                    ' The transaction number and account are taken from the current row before any
                    ' break. They are used only for this row's gratuity lookup.
                    sTransNo = !TRANSNO
                    sACC = !ACC

                    ' The first row seeds the current rep code, as in the stock pass. The query
                    ' excludes empty REPC, so an empty sRPC means no row has been read yet.
                    If sRPC = "" Then sRPC = sNextREPC

                    If sNextREPC <> sRPC Then

                        dTotalExclAmount = Format(dTotalExclAmount, "0.00")
                        dTotalInclAmount = Format(dTotalInclAmount, "0.00")
                        dCostExclAmount = Format(dCostExclAmount, "0.00")
                        dCostInclAmount = Format(dCostInclAmount, "0.00")
                        dTotalProfit = Format(dTotalProfit, "0.00")
                        ' Gratuity is rounded to two decimals together with the other totals
                        ' before the group is written.
                        dGratuity = Format(dGratuity, "0.00")

                        ' A rep whose rounded inclusive total is zero gets no row, even if
                        ' gratuity was found for them.
                        If dTotalInclAmount <> 0 Then

                            ' The rows go through mySQLconn, which is neither of the two
                            ' connections opened in this function.
                            mySQLCmd = New MySqlCommand("INSERT INTO EMPSREPSSALES (CO,DATE,EMPCODE,TOTEXCL,TOTINCL,COSTEXCL,COSTINCL,PROFIT,GRATUITY,ACCPERIOD) " _
                                & "VALUES(@CO,@DATE,@EMPCODE,@TOTEXCL,@TOTINCL,@COSTEXCL,@COSTINCL,@PROFIT,@GRATUITY,@ACCPERIOD)", mySQLconn)
                            mySQLCmd.Parameters.AddWithValue("@CO", GlbConst.gsSYSCo)
                            mySQLCmd.Parameters.AddWithValue("@DATE", Format(dTransDate, "yyyy-MM-dd"))
                            mySQLCmd.Parameters.AddWithValue("@EMPCODE", sRPC)
                            mySQLCmd.Parameters.AddWithValue("@TOTEXCL", dTotalExclAmount)
                            mySQLCmd.Parameters.AddWithValue("@TOTINCL", dTotalInclAmount)
                            mySQLCmd.Parameters.AddWithValue("@COSTEXCL", dCostExclAmount)
                            mySQLCmd.Parameters.AddWithValue("@COSTINCL", dCostInclAmount)
                            mySQLCmd.Parameters.AddWithValue("@PROFIT", dTotalProfit)
                            mySQLCmd.Parameters.AddWithValue("@GRATUITY", dGratuity)
                            mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", GlbConst.gsSystemAccPeriod)

                            If mySQLCmd.ExecuteNonQuery() = 0 Then
                                clsTopMostMessageBox.Show("Updating of EMPSREPSSALES table failed !!!", "UPDATING EMPLOYEE SALESREPS SALES FILE ", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                                Exit Try
                            End If
                        End If

                        dCostExclAmount = 0
                        dCostInclAmount = 0
                        dTotalProfit = 0
                        dTotalInclAmount = 0
                        dTotalExclAmount = 0
                        ' Gratuity is reset with the other totals, so amounts found for the
                        ' previous rep are not carried over to the next one.
                        dGratuity = 0

                        sRPC = sNextREPC

                    End If

                    ' The same VAT split as in the stock pass: "E" adds VATAMNT to reach the
                    ' inclusive total, and any other indicator subtracts it to reach the exclusive
                    ' total.
                    If !TAXIND = "E" Then
                        dTotalExclAmount = dTotalExclAmount + !TOTAL
                        dTotalInclAmount = dTotalInclAmount + !TOTAL + !VATAMNT
                    Else
                        dTotalInclAmount = dTotalInclAmount + !TOTAL
                        dTotalExclAmount = dTotalExclAmount + !TOTAL - !VATAMNT
                    End If

                    ' A negative quantity is handled as in the stock pass. QTY -3 with COSTINCL 5
                    ' adds 15 to the inclusive cost.
                    If !QTY < 0 Then
                        dCostExclAmount = dCostExclAmount - (!COSTEXCL * !QTY)
                        dCostInclAmount = dCostInclAmount - (!COSTINCL * !QTY)
                    Else
                        dCostExclAmount = dCostExclAmount + (!COSTEXCL * !QTY)
                        dCostInclAmount = dCostInclAmount + (!COSTINCL * !QTY)
                    End If
                    dTotalProfit = dTotalProfit + !PROFIT

                    ' A lookup is made only when TRANSNO differs from the one last checked.
                    ' Several lines of the same transaction therefore add their gratuity once.
                    If sTransNo <> sCHECK Then

                        sCHECK = sTransNo

                        ' POSPAYMV is matched on type, company, transaction and the line's DATE.
                        ' DBPAYMV is matched on the line's account instead of the date.
                        Select Case !TTYPE
                            Case "CS", "CR"
                                mySQLCmd = New MySqlCommand("SELECT PAYMC,PAYMV FROM POSPAYMV " _
                                    & "WHERE TTYPE = @TTYPE" _
                                    & " AND  CO = @CO" _
                                    & " AND TRANSNO = @TRANSNO" _
                                    & " AND DATE = @DATE" _
                                    & " AND PAYMC = 'GRATUITY'", mySQLconnAux)
                                mySQLCmd.Parameters.AddWithValue("@TTYPE", !TTYPE)
                                mySQLCmd.Parameters.AddWithValue("@CO", GlbConst.gsSYSCo)
                                mySQLCmd.Parameters.AddWithValue("@TRANSNO", sTransNo)
                                mySQLCmd.Parameters.AddWithValue("@DATE", Format(!DATE, "yyyy-MM-dd"))

                            Case "DCS", "DAS", "DCR", "DAR"
                                mySQLCmd = New MySqlCommand("SELECT PAYMC,PAYMV FROM DBPAYMV " _
                                    & "WHERE TTYPE = @TTYPE" _
                                    & " AND  CO = @CO" _
                                    & " AND TRANSNO = @TRANSNO" _
                                    & " AND DBACC = @DBACC" _
                                    & " AND PAYMC = 'GRATUITY'", mySQLconnAux)
                                mySQLCmd.Parameters.AddWithValue("@TTYPE", !TTYPE)
                                mySQLCmd.Parameters.AddWithValue("@CO", GlbConst.gsSYSCo)
                                mySQLCmd.Parameters.AddWithValue("@TRANSNO", sTransNo)
                                mySQLCmd.Parameters.AddWithValue("@DBACC", sACC)
                        End Select

                        ' The reader runs on mySQLconnAux, so it can be opened while mySQLdtRead
                        ' is still reading on mySQLconn2.
                        mySQLReadAux = mySQLCmd.ExecuteReader

                        Do While mySQLReadAux.Read
                            ' PAYMV is negated before it is added, so a stored value of -20 adds
                            ' 20 to the rep's gratuity. Several GRATUITY lines for one transaction
                            ' are all summed.
                            dGratuity = dGratuity + (mySQLReadAux!PAYMV * -1)
                        Loop
                        ' The reader is closed at once so the next lookup can open a reader on the
                        ' same auxiliary connection.
                        mySQLReadAux.Close()
                    End If

                End With
            Loop

            ' After the loop, the last rep is still pending, including any gratuity from its final
            ' transaction, and is flushed here.
            dTotalExclAmount = Format(dTotalExclAmount, "0.00")
            dTotalInclAmount = Format(dTotalInclAmount, "0.00")
            dCostExclAmount = Format(dCostExclAmount, "0.00")
            dCostInclAmount = Format(dCostInclAmount, "0.00")
            dTotalProfit = Format(dTotalProfit, "0.00")
            dGratuity = Format(dGratuity, "0.00")

            If dTotalInclAmount <> 0 Then

                mySQLCmd = New MySqlCommand("INSERT INTO EMPSREPSSALES (CO,DATE,EMPCODE,TOTEXCL,TOTINCL,COSTEXCL,COSTINCL,PROFIT,GRATUITY,ACCPERIOD) " _
                    & "VALUES(@CO,@DATE,@EMPCODE,@TOTEXCL,@TOTINCL,@COSTEXCL,@COSTINCL,@PROFIT,@GRATUITY,@ACCPERIOD)", mySQLconn)
                mySQLCmd.Parameters.AddWithValue("@CO", GlbConst.gsSYSCo)
                mySQLCmd.Parameters.AddWithValue("@DATE", Format(dTransDate, "yyyy-MM-dd"))
                mySQLCmd.Parameters.AddWithValue("@EMPCODE", sRPC)
                mySQLCmd.Parameters.AddWithValue("@TOTEXCL", dTotalExclAmount)
                mySQLCmd.Parameters.AddWithValue("@TOTINCL", dTotalInclAmount)
                mySQLCmd.Parameters.AddWithValue("@COSTEXCL", dCostExclAmount)
                mySQLCmd.Parameters.AddWithValue("@COSTINCL", dCostInclAmount)
                mySQLCmd.Parameters.AddWithValue("@PROFIT", dTotalProfit)
                mySQLCmd.Parameters.AddWithValue("@GRATUITY", dGratuity)
                mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", GlbConst.gsSystemAccPeriod)

                If mySQLCmd.ExecuteNonQuery() = 0 Then
                    clsTopMostMessageBox.Show("Updating of EMPSREPSSALES table failed !!!", "UPDATING EMPLOYEE SALESREPS SALES FILE ", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                    ' A failed insert skips the closing steps below, and the function returns
                    ' False.
                    Exit Try
                End If
            End If

            mySQLdtRead.Close()
            mySQLconn2.Close()
            mySQLconnAux.Close()

            Return True

        Catch ex As Exception

            ' mySQLReadAux is checked because the failure may have happened before any gratuity
            ' lookup, or while one was running. Exit Function returns False.
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            If mySQLReadAux IsNot Nothing Then mySQLReadAux.Close()
            If mySQLdtRead IsNot Nothing Then mySQLdtRead.Close()
            If mySQLconn2 IsNot Nothing Then mySQLconn2.Close()
            If mySQLconnAux IsNot Nothing Then mySQLconnAux.Close()
            Exit Function

        End Try

    End Function


End Class
