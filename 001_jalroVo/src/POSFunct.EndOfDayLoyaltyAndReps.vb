' Runs end-of-day database steps for the till: it rolls the loyalty master's daily figures out of
' its seven-day totals, marks promotion sales as posted, totals unprocessed daily transactions
' into one sales row per rep, reads the current end-of-day number, purges old parked cash sales,
' and writes cash-return lines and a stock-adjustment header. Each function takes the caller's
' MySqlTransaction and returns True on success. On a failure it shows a timed top-most message box
' and falls out with the Boolean default False. The functions share the class-level mySQLCmd and
' mySQLdtRead objects and globals such as gsSYSCo and dTransDate, so each one replaces the command
' and closes its reader before returning.
Imports MySql.Data.MySqlClient
Imports System.IO
Imports System.Math
Imports System.Globalization


Partial Public Class POSFunct
    'Return Variables

    Private Function LOYTMASTEndOfDayupdate(ByVal SQLTrans As MySqlTransaction) As Boolean
        ' The first query only checks whether the company has any loyalty master row at all. With
        ' none, there is nothing to roll over and the function reports success. Without this
        ' check, the UPDATE below would affect zero rows and be reported as a failure.
        Try
            'Update Weekly sales to the LOYTMAST Table
            mySQLCmd = New MySqlCommand("SELECT CO FROM LOYTMAST WHERE CO = @CO LIMIT 1", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
            mySQLdtRead = mySQLCmd.ExecuteReader
            If Not mySQLdtRead.HasRows Then
                mySQLdtRead.Close()
                'Return from this function since there are no sales
                Return True
            End If
            ' The reader must be closed before a new command runs on mySQLconn, because a
            ' connection can hold only one open data reader.
            mySQLdtRead.Close()
            mySQLCmd.Transaction = SQLTrans
            ' Takes the day's figures out of the seven-day totals and then zeroes the daily
            ' figures, all in one statement. For example, 7DSALESEXCL 700 and DSALESEXCL 100
            ' become 600 and 0.
            mySQLCmd = New MySqlCommand("UPDATE LOYTMAST SET 7DSALESEXCL = (7DSALESEXCL - DSALESEXCL), 7DCOSTEXCL = (7DCOSTEXCL - DCOSTEXCL), DSALESEXCL = '0', DCOSTEXCL = '0' WHERE CO = @CO", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
            ' Falling out here returns False, because a Boolean Function that is never assigned
            ' returns its default value.
            If mySQLCmd.ExecuteNonQuery = 0 Then
                clsTopMostMessageBox.Show("Updating of LOYTMAST table failed !!!", "CLEARING LOYALTY MASTER DAILY VALUES AT END OF DAY", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Exit Function
            End If
            'clear the weekly figures if this is endweek day
            Dim iEndofWeekDay As Integer
            ' The day of the week comes from the en-US culture's calendar, so the result does not
            ' depend on the machine's regional settings.
            Dim currentDay As DayOfWeek = CObj(CultureInfo.CreateSpecificCulture("en-US")).Calendar.GetDayOfWeek(Date.Today)
            ' Maps the configured end-of-week name to a DayOfWeek value. If the name matches none
            ' of the seven cases, iEndofWeekDay stays 0, which equals DayOfWeek.Sunday.
            Select Case gsEndOfWeekDay
                Case "Monday"
                    iEndofWeekDay = DayOfWeek.Monday
                Case "Tuesday"
                    iEndofWeekDay = DayOfWeek.Tuesday
                Case "Wednesday"
                    iEndofWeekDay = DayOfWeek.Wednesday
                Case "Thursday"
                    iEndofWeekDay = DayOfWeek.Thursday
                Case "Friday"
                    iEndofWeekDay = DayOfWeek.Friday
                Case "Saturday"
                    iEndofWeekDay = DayOfWeek.Saturday
                Case "Sunday"
                    iEndofWeekDay = DayOfWeek.Sunday
                Case Else
                    'Do nothing
            End Select
            ' The weekly sales and cost figures are only zeroed when today is the configured
            ' end-of-week day; on other days they carry over.
            If iEndofWeekDay = currentDay Then
                'Clear the weekly values
                mySQLCmd = New MySqlCommand("UPDATE LOYTMAST SET WSALESEXCL = '0', WCOSTEXCL = '0' WHERE CO = @CO", mySQLconn)
                mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                If mySQLCmd.ExecuteNonQuery = 0 Then
                    clsTopMostMessageBox.Show("Updating of LOYTMAST table failed !!!", "CLEARING LOYALTY MASTER WEEKLY VALUES AT END OF DAY", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                    Exit Function
                End If
            End If 'clear the weekly figures

            Return True
        Catch ex As Exception
            ' Any exception is shown with its message and error number, and the function then
            ' returns False.
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try
    End Function

    ''' <summary>
    ''' Flags every unposted promotion sale for the company as posted. This runs on the stock
    ''' connection, not the main one.
    ''' </summary>
    Private Function STKPROMOSALESEndOfDayPosted(ByVal SQLTrans As MySqlTransaction) As Boolean
        Try
            'Update Stock Promotions sales to the STKPROMOSALES Table
            mySQLCmd = New MySqlCommand("SELECT EOD FROM STKPROMOSALES WHERE CO = @CO AND EOD = 'N' LIMIT 1", mySQLStockconn)
            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
            mySQLdtRead = mySQLCmd.ExecuteReader
            If Not mySQLdtRead.HasRows Then
                mySQLdtRead.Close()
                'Return from this function since there are no sales
                Return True
            End If
            mySQLdtRead.Close()
            mySQLCmd.Transaction = SQLTrans
            ' The UPDATE uses the same filter as the probe, so it changes exactly the rows the
            ' probe found. It runs in the same pass that closed the probe's reader.
            mySQLCmd = New MySqlCommand("UPDATE STKPROMOSALES SET EOD = 'Y' WHERE CO = @CO AND EOD = 'N' ", mySQLStockconn)
            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
            If mySQLCmd.ExecuteNonQuery = 0 Then
                clsTopMostMessageBox.Show("Updating of STKPROMOSALES table failed !!!", "FLAGGING DAILY STOCK PROMOTIONS SALES AS POSTED AT END OF DAY", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Exit Function
            End If
            Return True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try
    End Function
    ''' <summary>
    ''' Totals unprocessed DTRANS lines per rep using a control break: lines are read in REPC2
    ''' order, and each time the rep code changes, the totals so far are written as one
    ''' EMPSREPSSALES row. The accumulators are then reset for the next rep.
    ''' </summary>
    Private Function EMPSREPSSALES2EndOfDayupdate(ByVal SQLTrans As MySqlTransaction) As Boolean
        Dim sREPS2 As String
        Dim sOldREPS As String = ""
        Dim iSaleCount As Integer = 0
        Dim dWeekSales As Double = 0
        Dim dWeekCost As Double = 0
        Dim dWeekCostIncl As Double = 0
        Dim dWeekProfit As Double = 0
        Dim dTotSalesExclVAT As Double = 0
        Dim myReadConn As MySqlDataReader
        Try
            'Update sales reps sales values to the EMPSREPSSALES Table
            'Using another connection for this process
            mySQLCmd.Transaction = SQLTrans
            ' A second connection holds the long-running reader over DTRANS. This lets the per-rep
            ' count queries and inserts run on mySQLconn while that reader stays open.
            mySQLconn2 = New MySqlConnection(gsmySQLConnectString)
            mySQLconn2.Open()
            ' Raises the network read and write timeouts for this session so a large DTRANS scan
            ' is not cut off.
            mySQLCmd = New MySqlCommand("SET NET_WRITE_TIMEOUT=99999; SET NET_READ_TIMEOUT=99999", mySQLconn2)
            mySQLCmd.ExecuteNonQuery()
            ' The query leaves out the excluded transaction types and rows without a rep code.
            ' ORDER BY REPC2 is what makes the control break below correct; without it, one rep
            ' would be written as several rows.
            mySQLCmd = New MySqlCommand("SELECT QTY,COSTEXCL,COSTINCL,TOTAL,PROFIT,TAXIND,VATAMNT,REPC2 FROM DTRANS WHERE CO = @CO AND PROCESSED = 'N' AND (TTYPE <> 'P1' AND TTYPE <> 'P2' AND TTYPE <> 'P3' AND TTYPE <> 'P4' AND TTYPE <> 'P5' AND TTYPE <> 'LS' AND TTYPE <> 'TD' AND TTYPE <> 'DAP' AND TTYPE <> 'DPA') AND REPC2 <> '' ORDER  BY REPC2", mySQLconn2)
            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
            mySQLdtRead = mySQLCmd.ExecuteReader
            While mySQLdtRead.Read
                With mySQLdtRead
                    sREPS2 = .Item("REPC2")
                    ' The first row seeds sOldREPS, so the rep-change test does not fire before
                    ' any totals exist.
                    If sOldREPS = "" Then sOldREPS = sREPS2
                    If sREPS2 <> sOldREPS Then
                        ' Formatting to "0.00" and converting back rounds each total to two
                        ' decimals before it is stored.
                        dTotSalesExclVAT = CDbl(Format(dTotSalesExclVAT, "0.00"))
                        dWeekSales = CDbl(Format(dWeekSales, "0.00"))
                        dWeekCost = CDbl(Format(dWeekCost, "0.00"))
                        dWeekCostIncl = CDbl(Format(dWeekCostIncl, "0.00"))
                        dWeekProfit = CDbl(Format(dWeekProfit, "0.00"))
                        'Get Sale Count This Week
                        mySQLCmd = New MySqlCommand("SELECT COUNT(SALECOUNT) FROM (SELECT COUNT(TRANSNO) AS SALECOUNT FROM DTRANS WHERE CO = @CO AND PROCESSED = 'N' AND (TTYPE = 'CS' OR TTYPE = 'DAS' OR TTYPE = 'DCS' OR TTYPE = 'LS') AND REPC2 = @REPC2 GROUP BY DATE,TTYPE,TRANSNO) AS T1", mySQLconn)
                        mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                        mySQLCmd.Parameters.AddWithValue("@REPC2", sOldREPS)
                        myReadConn = mySQLCmd.ExecuteReader
                        While myReadConn.Read
                            iSaleCount = myReadConn.Item("COUNT(SALECOUNT)")
                        End While
                        myReadConn.Close()
                        'Update
                        If dWeekSales <> 0 Then
                            mySQLCmd = New MySqlCommand("INSERT INTO EMPSREPSSALES (CO,DATE,EMPCODE,TOTEXCL2,TOTINCL2,COSTEXCL2,COSTINCL2,PROFIT2,ACCPERIOD,SALECOUNT) VALUES(@CO,@DATE,@EMPCODE,@TOTEXCL2,@TOTINCL2,@COSTEXCL2,@COSTINCL2,@PROFIT2,@ACCPERIOD,@SALECOUNT)", mySQLconn)
                            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                            mySQLCmd.Parameters.AddWithValue("@DATE", Format(dTransDate, "yyyy-MM-dd"))
                            mySQLCmd.Parameters.AddWithValue("@EMPCODE", sOldREPS)
                            mySQLCmd.Parameters.AddWithValue("@TOTEXCL2", dTotSalesExclVAT)
                            mySQLCmd.Parameters.AddWithValue("@TOTINCL2", dWeekSales)
                            mySQLCmd.Parameters.AddWithValue("@COSTEXCL2", dWeekCost)
                            mySQLCmd.Parameters.AddWithValue("@COSTINCL2", dWeekCostIncl)
                            mySQLCmd.Parameters.AddWithValue("@PROFIT2", dWeekProfit)
                            mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)
                            mySQLCmd.Parameters.AddWithValue("@SALECOUNT", iSaleCount)
                            If mySQLCmd.ExecuteNonQuery = 0 Then
                                clsTopMostMessageBox.Show("Updating of EMPSREPSSALES table failed !!!", "UPDATING EMPLOYEE SALESREPS SALES FILE ", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                                ' Returning here leaves both the DTRANS reader and mySQLconn2
                                ' open; only the Finally block closes them.
                                Exit Function
                            End If
                        End If
                        'reset all tills sales to zero before starting again
                        dWeekCost = 0
                        dWeekCostIncl = 0
                        dWeekProfit = 0
                        dWeekSales = 0
                        dTotSalesExclVAT = 0
                        ' The current row belongs to the new rep, so it is added to the freshly
                        ' zeroed totals below and not to the previous rep's.
                        sOldREPS = sREPS2
                    End If
                    ' TAXIND "E" means TOTAL excludes VAT, so the inclusive figure adds VATAMNT;
                    ' otherwise TOTAL is inclusive and VAT is taken off for the exclusive figure.
                    ' With TOTAL 100 and VATAMNT 15, "E" gives 100 exclusive and 115 inclusive,
                    ' while any other value gives 85 exclusive and 100 inclusive.
                    If .Item("TAXIND") = "E" Then
                        dTotSalesExclVAT += .Item("TOTAL")
                        dWeekSales = dWeekSales + .Item("TOTAL") + .Item("VATAMNT")
                    Else
                        dWeekSales += .Item("TOTAL")
                        dTotSalesExclVAT = dTotSalesExclVAT + .Item("TOTAL") - .Item("VATAMNT")
                    End If
                    ' For a negative quantity the product is subtracted. Because the product is
                    ' itself negative, the cost still rises: QTY -2 at COSTEXCL 10 gives dWeekCost
                    ' -= -20, which adds 20.
                    If .Item("QTY") < 0 Then
                        dWeekCost -= .Item("COSTEXCL") * .Item("QTY")
                        dWeekCostIncl -= .Item("COSTINCL") * .Item("QTY")
                    Else
                        dWeekCost += .Item("COSTEXCL") * .Item("QTY")
                        dWeekCostIncl += .Item("COSTINCL") * .Item("QTY")
                    End If
                    dWeekProfit += .Item("PROFIT")

                End With
            End While
            'Update
            dTotSalesExclVAT = CDbl(Format(dTotSalesExclVAT, "0.00"))
            dWeekSales = CDbl(Format(dWeekSales, "0.00"))
            dWeekCost = CDbl(Format(dWeekCost, "0.00"))
            dWeekCostIncl = CDbl(Format(dWeekCostIncl, "0.00"))
            dWeekProfit = CDbl(Format(dWeekProfit, "0.00"))
            'Get Sale Count This Week
            mySQLCmd = New MySqlCommand("SELECT COUNT(SALECOUNT) FROM (SELECT COUNT(TRANSNO) AS SALECOUNT FROM DTRANS WHERE CO = @CO AND PROCESSED = 'N' AND (TTYPE = 'CS' OR TTYPE = 'DAS' OR TTYPE = 'DCS' OR TTYPE = 'LS') AND REPC2 = @REPC2 GROUP BY DATE,TTYPE,TRANSNO) AS T1", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
            mySQLCmd.Parameters.AddWithValue("@REPC2", sOldREPS)
            myReadConn = mySQLCmd.ExecuteReader
            While myReadConn.Read
                iSaleCount = myReadConn.Item("COUNT(SALECOUNT)")
            End While
            myReadConn.Close()
            'Update
            If dWeekSales <> 0 Then
                mySQLCmd = New MySqlCommand("INSERT INTO EMPSREPSSALES (CO,DATE,EMPCODE,TOTEXCL2,TOTINCL2,COSTEXCL2,COSTINCL2,PROFIT2,ACCPERIOD,SALECOUNT) VALUES(@CO,@DATE,@EMPCODE,@TOTEXCL2,@TOTINCL2,@COSTEXCL2,@COSTINCL2,@PROFIT2,@ACCPERIOD,@SALECOUNT)", mySQLconn)
                mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                mySQLCmd.Parameters.AddWithValue("@DATE", Format(dTransDate, "yyyy-MM-dd"))
                mySQLCmd.Parameters.AddWithValue("@EMPCODE", sOldREPS)
                mySQLCmd.Parameters.AddWithValue("@TOTEXCL2", dTotSalesExclVAT)
                mySQLCmd.Parameters.AddWithValue("@TOTINCL2", dWeekSales)
                mySQLCmd.Parameters.AddWithValue("@COSTEXCL2", dWeekCost)
                mySQLCmd.Parameters.AddWithValue("@COSTINCL2", dWeekCostIncl)
                mySQLCmd.Parameters.AddWithValue("@PROFIT2", dWeekProfit)
                mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)
                mySQLCmd.Parameters.AddWithValue("@SALECOUNT", iSaleCount)
                If mySQLCmd.ExecuteNonQuery = 0 Then
                    clsTopMostMessageBox.Show("Updating of EMPSREPSSALES table failed !!!", "UPDATING EMPLOYEE SALESREPS SALES FILE ", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                    Exit Function
                End If
            End If
            ' The DTRANS reader and the second connection are closed on success here. The Finally
            ' block closes them again on every other path.
            mySQLdtRead.Close()
            mySQLconn2.Close()
            Return True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        Finally
            ' The IsClosed check keeps the Finally block from touching a reader that the success
            ' path has already closed.
            If mySQLdtRead IsNot Nothing AndAlso Not mySQLdtRead.IsClosed Then mySQLdtRead.Close()
            If mySQLconn2 IsNot Nothing Then mySQLconn2.Close()
        End Try
    End Function
    ''' <summary>
    ''' Sets iEODNo to the highest FLGIND in EODLOG, or to 1 when the log is empty. The value is
    ''' stored as it is read, not incremented.
    ''' </summary>
    Private Function EODEndOfDayNumber(ByVal SQLTrans As MySqlTransaction) As Boolean
        'Get Current End of Day No to be Processed
        Try
            mySQLCmd.Transaction = SQLTrans
            iEODNo = 1
            ' Sorting descending with LIMIT 1 returns at most one row, so the loop below assigns
            ' iEODNo once at most.
            mySQLCmd = New MySqlCommand("SELECT FLGIND FROM EODLOG ORDER BY FLGIND DESC LIMIT 1", mySQLconn)
            mySQLdtRead = mySQLCmd.ExecuteReader
            If mySQLdtRead.HasRows Then
                While mySQLdtRead.Read
                    With mySQLdtRead
                        iEODNo = .Item("FLGIND")
                    End With
                End While
            End If
            mySQLdtRead.Close()
            Return True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try
    End Function

    ''' <summary>The header rows of the parked CS sales that POSINVDTTEMPEODClearSales clears.</summary>
    Private Function POSINVHDTEMPClearSales(ByVal SQLTrans As MySqlTransaction) As Boolean
        Try
            ' The DELETE runs directly inside the caller's transaction. Deleting zero rows still
            ' counts as success here.
            mySQLCmd = New MySqlCommand("DELETE FROM POSINVHDTEMP WHERE CO = @CO AND TTYPE = 'CS' AND DATEDIFF(@TDATE,DATE) > @DAYS", mySQLconn, SQLTrans)
            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
            mySQLCmd.Parameters.AddWithValue("@TDATE", Format(dTransDate, "yyyy-MM-dd"))
            ' DATEDIFF counts whole days from the row's DATE to dTransDate. With @DAYS = 7, a row
            ' ten days old gives 10 > 7 and is deleted, while a row exactly seven days old is
            ' kept.
            mySQLCmd.Parameters.AddWithValue("@DAYS", giParkedSaleDaysClear)
            mySQLCmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try
    End Function

    ''' <summary>
    ''' Removes the detail lines of parked cash sales older than giParkedSaleDaysClear days, using
    ''' the same age test as POSINVHDTEMPClearSales.
    ''' </summary>
    Private Function POSINVDTTEMPEODClearSales(ByVal SQLTrans As MySqlTransaction) As Boolean
        Try
            'Clear Lines from parked sales that are older than set days
            mySQLCmd = New MySqlCommand("SELECT TRANSNO FROM POSINVDTTEMP WHERE CO = @CO AND TTYPE = 'CS' AND DATEDIFF(@TDATE,DATE) > @DAYS LIMIT 1", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
            mySQLCmd.Parameters.AddWithValue("@TDATE", Format(dTransDate, "yyyy-MM-dd"))
            mySQLCmd.Parameters.AddWithValue("@DAYS", giParkedSaleDaysClear)
            mySQLdtRead = mySQLCmd.ExecuteReader
            If Not mySQLdtRead.HasRows Then
                mySQLdtRead.Close()
                Return True
            End If
            mySQLdtRead.Close()
            mySQLCmd.Transaction = SQLTrans
            mySQLCmd = New MySqlCommand("DELETE FROM POSINVDTTEMP WHERE CO = @CO AND TTYPE = 'CS' AND DATEDIFF(@TDATE,DATE) > @DAYS", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
            mySQLCmd.Parameters.AddWithValue("@TDATE", Format(dTransDate, "yyyy-MM-dd"))
            mySQLCmd.Parameters.AddWithValue("@DAYS", giParkedSaleDaysClear)
            ' Because the probe just found at least one matching line, zero affected rows here is
            ' treated as an error.
            If mySQLCmd.ExecuteNonQuery = 0 Then
                clsTopMostMessageBox.Show("Clearing of POSINVDTTEMP table failed !!!", "CLEARING CASH PARK TEMP TABLE AT END OF DAY", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Exit Function
            End If
            Return True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try
    End Function

    ''' <summary>
    ''' Writes one DTRANS3 row for each row of the sale grid, recording the returned item with the
    ''' return reason, contact and cell number held in class fields.
    ''' </summary>
    Private Function DTRANS3CashReturnupdate(ByVal SQLTrans As MySqlTransaction, ByVal grdSale As DataGridView, ByVal SalesType As SalesTrans) As Boolean
        Dim sAction As String = ""
        Dim iLine As Integer
        Try

            'Set Sales Type in Field
            Select Case SalesType
                Case SalesTrans.CashRet
                    sAction = "CRR"
            End Select
            mySQLCmd.Transaction = SQLTrans
            mySQLCmd.Transaction = SQLTrans
            'Insert values into DTRANS3 file
            For iLine = 0 To grdSale.RowCount - 1
                ' DATE and TIME are taken from the current clock, not from dTransDate, so these
                ' rows carry the moment they were written.
                mySQLCmd = New MySqlCommand("INSERT INTO DTRANS3 (CO,TRANSNO,TTYPE,DATE,TIME,USERC,USERN,TILLNO,TILLID,CODE,DESCR1,DESCR2,QTY,NETTSPRICEEX,NETTSPRICEIN,FLD1,FLD2,FLD3) VALUES(@CO,@TRANSNO,'" & sAction & "','" & Format(Now, "yyyy-MM-dd") & "','" & Format(Now, "HH:mm:ss") & "',@USERC,@USERN,@TILLNO,@TILLID,@CODE,@DESCR1,@DESCR2,@QTY,@NETTSPRICEEX,@NETTSPRICEIN,@FLD1,@FLD2,@FLD3)", mySQLconn)
                mySQLCmd.Parameters.AddWithValue("@CO", sPOSCo & "")
                mySQLCmd.Parameters.AddWithValue("@TRANSNO", sTransNo & "")
                mySQLCmd.Parameters.AddWithValue("@USERC", gsUserCode & "")
                mySQLCmd.Parameters.AddWithValue("@USERN", gsUserName & "")
                mySQLCmd.Parameters.AddWithValue("@TILLNO", giTillNo.ToString)
                ' TILLNO and TILLID are both filled from giTillNo.
                mySQLCmd.Parameters.AddWithValue("@TILLID", giTillNo.ToString)
                mySQLCmd.Parameters.AddWithValue("@CODE", grdSale.Item("CODE", iLine).Value & "")
                mySQLCmd.Parameters.AddWithValue("@DESCR1", grdSale.Item("DESCR1", iLine).Value & "")
                mySQLCmd.Parameters.AddWithValue("@DESCR2", grdSale.Item("DESCR2", iLine).Value & "")
                ' Quantities and prices are converted with the invariant culture, so the decimal
                ' separator is always a point whatever the regional settings.
                mySQLCmd.Parameters.AddWithValue("@QTY", Convert.ToString(grdSale.Item("QTY", iLine).Value, Globalization.CultureInfo.InvariantCulture))
                mySQLCmd.Parameters.AddWithValue("@NETTSPRICEEX", Convert.ToString(grdSale.Item("NETTSELLEXCL", iLine).Value, Globalization.CultureInfo.InvariantCulture))
                mySQLCmd.Parameters.AddWithValue("@NETTSPRICEIN", Convert.ToString(grdSale.Item("NETTSELLINCL", iLine).Value, Globalization.CultureInfo.InvariantCulture))
                mySQLCmd.Parameters.AddWithValue("@FLD1", sRetReasonCode & "")
                mySQLCmd.Parameters.AddWithValue("@FLD2", sReturnContact & "")
                mySQLCmd.Parameters.AddWithValue("@FLD3", sReturnCell & "")
                If mySQLCmd.ExecuteNonQuery = 0 Then
                    clsTopMostMessageBox.Show("Updating of DTRANS3 table failed !!!", "UPDATING DAILY TRANSACTION 3 FILE", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                    ' A failed insert stops the loop partway, so earlier lines may already be
                    ' written within the caller's transaction.
                    Exit Function
                End If
            Next
            Return True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try
    End Function

    ''' <summary>
    ''' Inserts one stock-adjustment header for a cash-up stock count, marked with status "P". Line
    ''' count and exclusive total come from iTotStkAdjLines and dStkAdjTotExcl, so the caller must
    ''' set these first.
    ''' </summary>
    Private Function STKADJHDAdjupdate(ByVal SQLTrans As MySqlTransaction, ByVal StockAdjustmentClassification As String) As Boolean
        Dim sSTAT As String = "P"
        Dim sTType As String = "ADJ"
        Try
            'Insert into Stock adjustments header
            mySQLCmd.Transaction = SQLTrans
            ' Most columns are fixed in the SQL text: reference "CASHUP", CAPTDOC "N", VATIND "E",
            ' zero inclusive and VAT amounts, and the comment "DAILY STOCK COUNT". The user date
            ' and time come from the current clock.
            mySQLCmd = New MySqlCommand("INSERT INTO STKADJHD (CO,TRANSNO,TTYPE,WH,TDATE,REF,CAPTDOC,VATIND,COSTCALC,TRANSLINES,ADJEXCL,ADJINCL,ADJVAT,STATUS,COMMENTS,USERC,USERN,USERDATE,USERTIME,ACCPERIOD,CLASSC) VALUES(@CO,@TRANSNO,'" & sTType & "',@WH,@TDATE,'" & "CASHUP" & "','" & "N" & "','" & "E" & "',@COSTCALC,@TRANSLINES,@ADJEXCL,'" & "0" & "','" & "0" & "','" & sSTAT & "','" & "DAILY STOCK COUNT" & "',@USERC,@USERN,'" & Format(Now(), "yyyy-MM-dd") & "','" & Format(Now(), "HH:mm:ss") & "',@ACCPERIOD,@CLASSC)", mySQLStockconn)
            mySQLCmd.Parameters.AddWithValue("@CO", sStkCo & "")
            mySQLCmd.Parameters.AddWithValue("@TRANSNO", sTransNo & "")
            ' The warehouse is filled from the same value as the company, sStkCo.
            mySQLCmd.Parameters.AddWithValue("@WH", sStkCo & "")
            mySQLCmd.Parameters.AddWithValue("@TDATE", Format(dTransDate, "yyyy-MM-dd"))
            mySQLCmd.Parameters.AddWithValue("@COSTCALC", gsSellCostCalc & "")
            mySQLCmd.Parameters.AddWithValue("@TRANSLINES", iTotStkAdjLines)
            mySQLCmd.Parameters.AddWithValue("@ADJEXCL", dStkAdjTotExcl)
            mySQLCmd.Parameters.AddWithValue("@USERC", gsUserCode & "")
            mySQLCmd.Parameters.AddWithValue("@USERN", gsUserName & "")
            mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod & "")
            mySQLCmd.Parameters.AddWithValue("@CLASSC", StockAdjustmentClassification & "")
            If mySQLCmd.ExecuteNonQuery = 0 Then
                clsTopMostMessageBox.Show("Updating of STKADJHD table failed !!!", "UPDATING STOCK ADJUSTMENTS HEADER DETAILS", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Exit Function
            End If
            Return True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            ' Unlike the other functions here, an exception also sets the shared bError flag,
            ' which the caller can inspect.
            bError = True
        End Try
    End Function

End Class
