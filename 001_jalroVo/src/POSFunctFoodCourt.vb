' Posts the day's unprocessed DTRANS sales into per-period stock sales totals, and reads a
' debtor's current balance. Both end-of-day routines stream DTRANS rows, sorted by their grouping
' key, on a second connection. Each row is added into running totals, and when the key changes the
' finished group is written to STKMASTSALES or STKMASTMATRIXSALES on mySQLStockconn, either adding
' to an existing row or inserting a new one. The last group is written after the loop ends. All
' three methods share the class fields mySQLCmd and mySQLdtRead, so calls must not overlap.
Imports MySql.Data.MySqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class POSFunct

    ''' <summary>
    ''' Groups unprocessed DTRANS rows by CODE and adds each group's quantity, sales, cost, profit
    ''' and VAT-free totals into the STKMASTSALES row for the current company and gsSystemAccPeriod.
    ''' It returns True only at the end. A failed write or an exception returns False, because a
    ''' Boolean function that exits without Return yields False.
    ''' </summary>
    Private Function STKMASTSALESEndOfDayupdate(ByVal SQLTrans As MySqlTransaction) As Boolean
        ' Running totals for the group whose code is in PrevCode. They are rounded, posted and
        ' zeroed each time the code changes.
        Dim dTotIncl As Double = 0
        Dim dTotExcl As Double = 0
        Dim dCostExcl As Double = 0
        Dim dCostIncl As Double = 0
        Dim dProfit As Double = 0
        Dim dTotExempt As Double = 0
        Dim dTotQty As Double = 0
        Dim Code As String
        ' Empty means no group has started yet. The first counted row sets it, so no post fires on
        ' that row.
        Dim PrevCode As String = ""

        Try
            mySQLCmd.Transaction = SQLTrans

            ' The DTRANS reader stays open for the whole loop, so it gets its own connection. The
            ' existence checks and writes go through mySQLStockconn, which must already be open,
            ' because a MySQL connection allows only one open reader at a time.
            mySQLconn2 = New MySqlConnection(gsmySQLConnectString)
            mySQLconn2.Open()

            'IGNORE ALL ORDERS OR QUOTES AND NOTE PAY-OUTS
            mySQLCmd = New MySqlCommand("SELECT CODE,QTY,COSTEXCL,COSTINCL,TOTAL,PROFIT,TAXIND,VATAMNT FROM DTRANS WHERE CO = @CO AND PROCESSED = 'N' AND " &
                                        "(TTYPE <> 'P1' AND TTYPE <> 'P2' AND TTYPE <> 'P3' AND TTYPE <> 'P4' AND TTYPE <> 'P5' AND TTYPE <> 'LS' AND TTYPE <> 'TD' AND TTYPE <> 'DAP' AND TTYPE <> 'DPA' AND TTYPE <> 'LE' AND TTYPE <> 'LR') AND " &
                                        "(CODE <> '' AND CODE <> 'MATRIX') ORDER  BY CODE", mySQLconn2)
            ' ORDER BY CODE makes every row of a code contiguous, which the change-of-code test
            ' below relies on. Rows left out by the filter never reach the totals.
            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)

            mySQLdtRead = mySQLCmd.ExecuteReader

            While mySQLdtRead.Read
                With mySQLdtRead
                    'IGNORE ALL USER DEFINED NOTE/CREDIT DESCRIPTIONS TRANSACTIONS - ONLY USE ADMINISTRATOR DEFINED STOCK ITEM CODES
                    If Not (.Item("CODE") >= "NOTES0" And .Item("CODE") <= "NOTES99") Then
                        ' Codes that sort between NOTES0 and NOTES99 as strings are skipped
                        ' entirely, so NOTES12 is skipped too. Skipped rows neither add to the
                        ' totals nor move PrevCode.
                        Code = .Item("CODE")
                        If PrevCode = "" Then
                            PrevCode = Code
                        End If
                        ' A new code means the previous group is complete. Its totals are rounded,
                        ' posted under PrevCode, then reset before this row is added.
                        If Code <> PrevCode Then
                            'FORMAT SIGNIFICANT DECIMALS TO CORRECT AMOUNT OF SIGNIFICANT DECIMALS
                            dTotQty = Format(dTotQty, "0.000")
                            ' Format rounds through a string and the result converts back to
                            ' Double, so 12.3467 becomes 12.35. dTotQty keeps three decimals instead.
                            dTotExcl = Format(dTotExcl, "0.00")
                            dTotIncl = Format(dTotIncl, "0.00")
                            dCostExcl = Format(dCostExcl, "0.00")
                            dCostIncl = Format(dCostIncl, "0.00")
                            dProfit = Format(dProfit, "0.00")
                            dTotExempt = Format(dTotExempt, "0.00")
                            'AS ZERO CREDIT SALES MEANS NO STOCK LEFT
                            If dTotIncl <> 0 Then
                                'Verify if record exist
                                mySQLCmd = New MySqlCommand("SELECT STCODE FROM STKMASTSALES WHERE CO = @CO AND ACCPERIOD = @ACCPERIOD AND STCODE = @STCODE LIMIT 1", mySQLStockconn)
                                ' Checks for an existing row for this company, period and code, to
                                ' choose between adding to it and creating it.
                                mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                                mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)
                                mySQLCmd.Parameters.AddWithValue("@STCODE", PrevCode)

                                ' A local reader is used, so mySQLdtRead keeps holding the DTRANS
                                ' rows the loop is still reading.
                                Dim mySQLdtReadSTKMASTSales As MySqlDataReader = mySQLCmd.ExecuteReader

                                ' HasRows is read before Close, and the reader must be closed
                                ' before the next command runs on the same connection.
                                If mySQLdtReadSTKMASTSales.HasRows Then
                                    'Update record from system file
                                    mySQLCmd = New MySqlCommand("UPDATE STKMASTSALES SET TOTQTY = (TOTQTY + @TOTQTY), TOTEXCL = (TOTEXCL + @TOTEXCL" &
                                        "), TOTINCL = (TOTINCL + @TOTINCL), COSTEXCL = (COSTEXCL + @COSTEXCL), COSTINCL = (COSTINCL + @COSTINCL), PROFIT = (PROFIT + " &
                                        "@PROFIT), TOTEXEMPT = (TOTEXEMPT + @TOTEXEMPT) WHERE CO = @CO AND ACCPERIOD = @ACCPERIOD AND STCODE = @STCODE", mySQLStockconn)
                                Else
                                    'Insert recordfile
                                    mySQLCmd = New MySqlCommand("INSERT INTO STKMASTSALES (CO,ACCPERIOD,STCODE,TOTQTY,TOTEXCL,TOTINCL,COSTEXCL,COSTINCL,PROFIT,TOTEXEMPT) VALUES(@CO," &
                                        "@ACCPERIOD,@STCODE,@TOTQTY,@TOTEXCL,@TOTINCL,@COSTEXCL,@COSTINCL," &
                                        "@PROFIT,@TOTEXEMPT)", mySQLStockconn)
                                End If
                                mySQLdtReadSTKMASTSales.Close()

                                ' Parameters go on whichever command was chosen, since both
                                ' statements use the same names. The UPDATE adds these amounts to
                                ' the stored ones rather than replacing them.
                                mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                                mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)
                                mySQLCmd.Parameters.AddWithValue("@STCODE", PrevCode)
                                mySQLCmd.Parameters.AddWithValue("@TOTQTY", dTotQty)
                                mySQLCmd.Parameters.AddWithValue("@TOTEXCL", dTotExcl)
                                mySQLCmd.Parameters.AddWithValue("@TOTINCL", dTotIncl)
                                mySQLCmd.Parameters.AddWithValue("@COSTEXCL", dCostExcl)
                                mySQLCmd.Parameters.AddWithValue("@COSTINCL", dCostIncl)
                                mySQLCmd.Parameters.AddWithValue("@PROFIT", dProfit)
                                mySQLCmd.Parameters.AddWithValue("@TOTEXEMPT", dTotExempt)

                                ' Zero affected rows counts as failure: the message shows, the
                                ' DTRANS connection closes and the function returns False, leaving
                                ' later groups unposted.
                                If mySQLCmd.ExecuteNonQuery() = 0 Then
                                    clsTopMostMessageBox.Show("Updating of STKMASTSALES table failed !!!", "UPDATING STOCK MASTER SALES FILE ",
                                     MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)

                                    mySQLconn2.Close()
                                    Exit Function
                                End If
                            End If


                            ' Totals reset even when the group was skipped for a zero inclusive
                            ' total. So a sale of 50 and a return of 50 on one code post nothing
                            ' at all, quantity and cost included.
                            dCostExcl = 0
                            dCostIncl = 0
                            dProfit = 0
                            dTotIncl = 0
                            dTotExcl = 0
                            dTotExempt = 0
                            dTotQty = 0
                            PrevCode = Code
                        End If


                        ' With TAXIND "E", TOTAL is taken as the amount before VAT; otherwise it
                        ' already includes VAT. For TOTAL 100 and VATAMNT 15, "E" adds 100 excl
                        ' and 115 incl, while any other flag adds 85 excl and 100 incl.
                        If .Item("TAXIND") = "E" Then
                            dTotExcl = dTotExcl + .Item("TOTAL")
                            dTotIncl = dTotIncl + .Item("TOTAL") + .Item("VATAMNT")
                        Else
                            dTotIncl = dTotIncl + .Item("TOTAL")
                            dTotExcl = dTotExcl + .Item("TOTAL") - .Item("VATAMNT")
                        End If

                        ' Cost is always added as cost times the size of QTY, so a return of -2 at
                        ' cost 10 adds 20 to cost, while dTotQty still adds the signed -2.
                        If .Item("QTY") < 0 Then
                            dCostExcl = dCostExcl - (.Item("COSTEXCL") * .Item("QTY"))
                            dCostIncl = dCostIncl - (.Item("COSTINCL") * .Item("QTY"))
                        Else
                            dCostExcl = dCostExcl + (.Item("COSTEXCL") * .Item("QTY"))
                            dCostIncl = dCostIncl + (.Item("COSTINCL") * .Item("QTY"))
                        End If
                        ' PROFIT and QTY are added with their signs, so returns lower the group's
                        ' profit and quantity.
                        dProfit = dProfit + .Item("PROFIT")
                        dTotQty = dTotQty + .Item("QTY")

                        ' Rows carrying no VAT add their TOTAL to the exempt total, whatever their
                        ' TAXIND.
                        If .Item("VATAMNT") = 0 Then
                            dTotExempt = dTotExempt + .Item("TOTAL")
                        End If
                    End If

                End With
            End While

            'FORMAT SIGNIFICANT DECIMALS TO CORRECT AMOUNT OF SIGNIFICANT DECIMALS
            dTotQty = Format(dTotQty, "0.000")
            ' After the loop the last group is still unposted. With no counted rows, PrevCode is
            ' empty and dTotIncl is zero, so nothing is written and the function still returns True.
            dTotExcl = Format(dTotExcl, "0.00")
            ' The last group is posted exactly as in the loop, with the same rounding, zero-total
            ' rule and add-or-insert choice.
            dTotIncl = Format(dTotIncl, "0.00")
            dCostExcl = Format(dCostExcl, "0.00")
            dCostIncl = Format(dCostIncl, "0.00")
            dProfit = Format(dProfit, "0.00")
            dTotExempt = Format(dTotExempt, "0.00")
            'AS ZERO CREDIT SALES MEANS NO STOCK LEFT
            If dTotIncl <> 0 Then
                'Verify if record exist
                mySQLCmd = New MySqlCommand("SELECT STCODE FROM STKMASTSALES WHERE CO = @CO AND ACCPERIOD = @ACCPERIOD AND STCODE = @STCODE LIMIT 1", mySQLStockconn)
                mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)
                mySQLCmd.Parameters.AddWithValue("@STCODE", PrevCode)

                ' This reuses the mySQLdtRead field for the existence check. The DTRANS loop has
                ' finished by now, and its connection is closed further down.
                mySQLdtRead = mySQLCmd.ExecuteReader

                If mySQLdtRead.HasRows Then
                    'Update last record from transactions file
                    mySQLCmd = New MySqlCommand("UPDATE STKMASTSALES SET TOTQTY = (TOTQTY + @TOTQTY), TOTEXCL = (TOTEXCL + @TOTEXCL" &
                        "), TOTINCL = (TOTINCL + @TOTINCL), COSTEXCL = (COSTEXCL + @COSTEXCL), COSTINCL = (COSTINCL + @COSTINCL), PROFIT = (PROFIT + " &
                        "@PROFIT), TOTEXEMPT = (TOTEXEMPT + @TOTEXEMPT) WHERE CO = @CO AND ACCPERIOD = @ACCPERIOD AND STCODE = @STCODE", mySQLStockconn)
                Else
                    'Insert last record from transactions file
                    mySQLCmd = New MySqlCommand("INSERT INTO STKMASTSALES (CO,ACCPERIOD,STCODE,TOTQTY,TOTEXCL,TOTINCL,COSTEXCL,COSTINCL,PROFIT,TOTEXEMPT) VALUES(@CO," &
                       "@ACCPERIOD,@STCODE,@TOTQTY,@TOTEXCL,@TOTINCL,@COSTEXCL,@COSTINCL," &
                       "@PROFIT,@TOTEXEMPT)", mySQLStockconn)
                End If
                mySQLdtRead.Close()

                mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)
                mySQLCmd.Parameters.AddWithValue("@STCODE", PrevCode)
                mySQLCmd.Parameters.AddWithValue("@TOTQTY", dTotQty)
                mySQLCmd.Parameters.AddWithValue("@TOTEXCL", dTotExcl)
                mySQLCmd.Parameters.AddWithValue("@TOTINCL", dTotIncl)
                mySQLCmd.Parameters.AddWithValue("@COSTEXCL", dCostExcl)
                mySQLCmd.Parameters.AddWithValue("@COSTINCL", dCostIncl)
                mySQLCmd.Parameters.AddWithValue("@PROFIT", dProfit)
                mySQLCmd.Parameters.AddWithValue("@TOTEXEMPT", dTotExempt)

                ' Same failure handling as inside the loop: message, close the DTRANS connection,
                ' return False.
                If mySQLCmd.ExecuteNonQuery() = 0 Then
                    clsTopMostMessageBox.Show("Updating of STKMASTSALES table failed !!!", "UPDATING STOCK MASTER SALES FILE ",
                     MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)

                    mySQLconn2.Close()
                    Exit Function
                End If
            End If

            ' When the final group was posted, this reader is already closed. When it was skipped,
            ' this closes the DTRANS reader.
            mySQLdtRead.Close()

            ' Closing mySQLconn2 ends the DTRANS read, while mySQLStockconn is left open for the
            ' caller.
            mySQLconn2.Close()

            Return True

        Catch myerror As Exception
            ' Any exception, including a failed conversion of a row value, shows the message and
            ' ends with the default False after the cleanup below.
            clsTopMostMessageBox.Show("Error: " & myerror.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            If mySQLdtRead IsNot Nothing Then mySQLdtRead.Close()
            If mySQLconn2 IsNot Nothing Then mySQLconn2.Close()
        End Try
    End Function

    ''' <summary>
    ''' Same group-and-post pass as the plain stock routine, but only for rows with MATRIX = 'Y',
    ''' grouped by code, size and colour, and written to STKMASTMATRIXSALES keyed on STCODE and
    ''' BARCODE. It keeps no exempt total and has no NOTES filter. Its TTYPE exclusion list lacks LE
    ''' and LR, so rows of those types are counted here even though the plain pass skips them.
    ''' </summary>
    Private Function STKMASTMATRIXSALESEndOfDayupdate(ByVal SQLTrans As MySqlTransaction) As Boolean
        Dim dTotIncl As Double = 0
        Dim dTotExcl As Double = 0
        Dim dCostExcl As Double = 0
        Dim dCostIncl As Double = 0
        Dim dProfit As Double = 0
        Dim dTotQty As Double = 0
        Dim Code As String
        Dim PrevCode As String = ""
        ' The Read variables hold the current row's parts, while StCode, SizeC and ColC hold the
        ' parts of the group still being summed.
        Dim CodeRead As String = ""
        Dim SizeCRead As String = ""
        Dim ColCRead As String = ""
        Dim StCode As String = ""
        Dim SizeC As String = ""
        Dim ColC As String = ""

        Try
            mySQLCmd.Transaction = SQLTrans

            ' The long-running DTRANS reader gets its own connection, as in the plain pass.
            mySQLconn2 = New MySqlConnection(gsmySQLConnectString)
            mySQLconn2.Open()

            'IGNORE ALL ORDERS OR QUOTES AND NOTE PAY-OUTS
            mySQLCmd = New MySqlCommand("SELECT CODE,QTY,COSTEXCL,COSTINCL,TOTAL,PROFIT,TAXIND,VATAMNT,SIZEC,COLC FROM DTRANS WHERE CO = @CO AND PROCESSED = 'N' AND " &
                                        "(TTYPE <> 'P1' AND TTYPE <> 'P2' AND TTYPE <> 'P3' AND TTYPE <> 'P4' AND TTYPE <> 'P5' AND TTYPE <> 'LS' AND TTYPE <> 'TD' AND TTYPE <> 'DAP' AND TTYPE <> 'DPA') AND " &
                                        "(CODE <> '' AND CODE <> 'MATRIX') AND MATRIX = 'Y' ORDER BY CODE,SIZEC,COLC", mySQLconn2)
            ' Sorting by CODE, SIZEC, COLC keeps each code, size and colour combination contiguous
            ' for the change test.
            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)

            mySQLdtRead = mySQLCmd.ExecuteReader

            While mySQLdtRead.Read
                With mySQLdtRead
                    ' Assigning these columns to String throws if a value is DBNull, which ends
                    ' the run in the catch and returns False.
                    CodeRead = .Item("CODE")
                    SizeCRead = .Item("SIZEC")
                    ColCRead = .Item("COLC")

                    ' The concatenation becomes the BARCODE stored for the group; for example,
                    ' code A1, size M and colour RED give A1MRED.
                    Code = CodeRead & SizeCRead & ColCRead
                    If PrevCode = "" Then
                        PrevCode = Code
                        StCode = CodeRead
                        SizeC = SizeCRead
                        ColC = ColCRead
                    End If

                    ' The part checks split groups whose concatenations match. For example, code A
                    ' with size B and colour CD, and code A with size BC and colour D, both give
                    ' ABCD. Such groups post separately, but they share one BARCODE under the same
                    ' code, so the second adds into the row the first created.
                    If Code <> PrevCode Or CodeRead <> StCode Or SizeCRead <> SizeC Or ColC <> ColCRead Then
                        'FORMAT SIGNIFICANT DECIMALS TO CORRECT AMOUNT OF SIGNIFICANT DECIMALS
                        dTotQty = Format(dTotQty, "0.000")
                        ' Rounded as in the plain pass, with no exempt total here.
                        dTotExcl = Format(dTotExcl, "0.00")
                        dTotIncl = Format(dTotIncl, "0.00")
                        dCostExcl = Format(dCostExcl, "0.00")
                        dCostIncl = Format(dCostIncl, "0.00")
                        dProfit = Format(dProfit, "0.00")

                        'AS ZERO CREDIT SALES MEANS NO STOCK LEFT
                        If dTotIncl <> 0 Then
                            'Verify if record exist
                            mySQLCmd = New MySqlCommand("SELECT STCODE FROM STKMASTMATRIXSALES WHERE CO = @CO AND ACCPERIOD = @ACCPERIOD AND STCODE = @STCODE AND BARCODE = @BARCODE LIMIT 1", mySQLStockconn)
                            ' Existence is keyed on the code and the concatenated BARCODE, not on
                            ' size and colour separately.
                            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                            mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)
                            mySQLCmd.Parameters.AddWithValue("@STCODE", StCode)
                            mySQLCmd.Parameters.AddWithValue("@BARCODE", PrevCode)

                            ' A local reader again leaves mySQLdtRead on the DTRANS rows.
                            Dim mySQLdtReadSTKMASTMatrixSales As MySqlDataReader = mySQLCmd.ExecuteReader

                            If mySQLdtReadSTKMASTMatrixSales.HasRows Then
                                'Update existing matrix record
                                mySQLCmd = New MySqlCommand("UPDATE STKMASTMATRIXSALES SET TOTQTY = (TOTQTY + @TOTQTY), TOTEXCL = (TOTEXCL + @TOTEXCL" &
                                        "), TOTINCL = (TOTINCL + @TOTINCL), COSTEXCL = (COSTEXCL + @COSTEXCL), COSTINCL = (COSTINCL + @COSTINCL), PROFIT = (PROFIT + " &
                                        "@PROFIT) WHERE CO = @CO AND ACCPERIOD = @ACCPERIOD AND STCODE = @STCODE AND BARCODE = @BARCODE", mySQLStockconn)
                            Else
                                'Insert record
                                mySQLCmd = New MySqlCommand("INSERT INTO STKMASTMATRIXSALES (CO,ACCPERIOD,STCODE,BARCODE,SIZEC,COLC,TOTQTY,TOTEXCL,TOTINCL,COSTEXCL,COSTINCL,PROFIT) VALUES(@CO," &
                                    "@ACCPERIOD,@STCODE,@BARCODE,@SIZEC,@COLC,@TOTQTY,@TOTEXCL,@TOTINCL,@COSTEXCL,@COSTINCL," &
                                    "@PROFIT)", mySQLStockconn)
                            End If
                            ' Closed before the write because of the one-reader-per-connection
                            ' rule.
                            mySQLdtReadSTKMASTMatrixSales.Close()

                            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                            mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)
                            mySQLCmd.Parameters.AddWithValue("@STCODE", StCode)
                            mySQLCmd.Parameters.AddWithValue("@BARCODE", PrevCode)
                            ' SIZEC and COLC are used only by the INSERT, so an existing row keeps
                            ' the size and colour it was created with.
                            mySQLCmd.Parameters.AddWithValue("@SIZEC", SizeC)
                            mySQLCmd.Parameters.AddWithValue("@COLC", ColC)
                            mySQLCmd.Parameters.AddWithValue("@TOTQTY", dTotQty)
                            mySQLCmd.Parameters.AddWithValue("@TOTEXCL", dTotExcl)
                            mySQLCmd.Parameters.AddWithValue("@TOTINCL", dTotIncl)
                            mySQLCmd.Parameters.AddWithValue("@COSTEXCL", dCostExcl)
                            mySQLCmd.Parameters.AddWithValue("@COSTINCL", dCostIncl)
                            mySQLCmd.Parameters.AddWithValue("@PROFIT", dProfit)


                            ' A write that touches no row shows the message, closes the DTRANS
                            ' connection and returns False.
                            If mySQLCmd.ExecuteNonQuery() = 0 Then
                                clsTopMostMessageBox.Show("Updating of STKMASTMATRIXSALES table failed !!!", "UPDATING STOCK MATRIX SALES FILE ",
                                 MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)

                                mySQLconn2.Close()
                                Exit Function
                            End If
                        End If
                        ' Reset for the new group whether or not the old one was posted, and the
                        ' group's key parts move to the current row.
                        dCostExcl = 0
                        dCostIncl = 0
                        dProfit = 0
                        dTotIncl = 0
                        dTotExcl = 0
                        dTotQty = 0
                        PrevCode = Code
                        StCode = CodeRead
                        SizeC = SizeCRead
                        ColC = ColCRead
                    End If


                    ' Same VAT split as the plain pass: with "E", TOTAL is before VAT; otherwise
                    ' it includes VAT.
                    If .Item("TAXIND") = "E" Then
                        dTotExcl = dTotExcl + .Item("TOTAL")
                        dTotIncl = dTotIncl + .Item("TOTAL") + .Item("VATAMNT")
                    Else
                        dTotIncl = dTotIncl + .Item("TOTAL")
                        dTotExcl = dTotExcl + .Item("TOTAL") - .Item("VATAMNT")
                    End If

                    ' Cost uses the size of QTY, so returns add cost, while quantity and profit
                    ' keep their signs.
                    If .Item("QTY") < 0 Then
                        dCostExcl = dCostExcl - (.Item("COSTEXCL") * .Item("QTY"))
                        dCostIncl = dCostIncl - (.Item("COSTINCL") * .Item("QTY"))
                    Else
                        dCostExcl = dCostExcl + (.Item("COSTEXCL") * .Item("QTY"))
                        dCostIncl = dCostIncl + (.Item("COSTINCL") * .Item("QTY"))
                    End If
                    dProfit = dProfit + .Item("PROFIT")
                    dTotQty = dTotQty + .Item("QTY")

                End With
            End While

            'FORMAT SIGNIFICANT DECIMALS TO CORRECT AMOUNT OF SIGNIFICANT DECIMALS
            dTotQty = Format(dTotQty, "0.000")
            ' The final group is posted after the loop with the same rounding and zero-total rule.
            ' With no matrix rows the totals are zero and nothing is written.
            dTotExcl = Format(dTotExcl, "0.00")
            dTotIncl = Format(dTotIncl, "0.00")
            dCostExcl = Format(dCostExcl, "0.00")
            dCostIncl = Format(dCostIncl, "0.00")
            dProfit = Format(dProfit, "0.00")

            'AS ZERO CREDIT SALES MEANS NO STOCK LEFT
            If dTotIncl <> 0 Then
                'Verify if record exist
                mySQLCmd = New MySqlCommand("SELECT STCODE FROM STKMASTMATRIXSALES WHERE CO = @CO AND ACCPERIOD = @ACCPERIOD AND STCODE = @STCODE AND BARCODE = @BARCODE LIMIT 1", mySQLStockconn)
                mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)
                mySQLCmd.Parameters.AddWithValue("@STCODE", StCode)
                mySQLCmd.Parameters.AddWithValue("@BARCODE", PrevCode)

                Dim mySQLdtReadSTKMASTMatrixSales As MySqlDataReader = mySQLCmd.ExecuteReader

                If mySQLdtReadSTKMASTMatrixSales.HasRows Then
                    'Update last matrix record from transactions file
                    mySQLCmd = New MySqlCommand("UPDATE STKMASTMATRIXSALES SET TOTQTY = (TOTQTY + @TOTQTY), TOTEXCL = (TOTEXCL + @TOTEXCL" &
                            "), TOTINCL = (TOTINCL + @TOTINCL), COSTEXCL = (COSTEXCL + @COSTEXCL), COSTINCL = (COSTINCL + @COSTINCL), PROFIT = (PROFIT + " &
                            "@PROFIT) WHERE CO = @CO AND ACCPERIOD = @ACCPERIOD AND STCODE = @STCODE AND BARCODE = @BARCODE", mySQLStockconn)
                Else
                    'Insert last matrix record from transactions file
                    mySQLCmd = New MySqlCommand("INSERT INTO STKMASTMATRIXSALES (CO,ACCPERIOD,STCODE,BARCODE,SIZEC,COLC,TOTQTY,TOTEXCL,TOTINCL,COSTEXCL,COSTINCL,PROFIT) VALUES(@CO," &
                        "@ACCPERIOD,@STCODE,@BARCODE,@SIZEC,@COLC,@TOTQTY,@TOTEXCL,@TOTINCL,@COSTEXCL,@COSTINCL," &
                        "@PROFIT)", mySQLStockconn)
                End If
                mySQLdtReadSTKMASTMatrixSales.Close()

                ' Parameters for the final write mirror those used in the loop.
                mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)
                mySQLCmd.Parameters.AddWithValue("@STCODE", StCode)
                mySQLCmd.Parameters.AddWithValue("@BARCODE", PrevCode)
                mySQLCmd.Parameters.AddWithValue("@SIZEC", SizeC)
                mySQLCmd.Parameters.AddWithValue("@COLC", ColC)
                mySQLCmd.Parameters.AddWithValue("@TOTQTY", dTotQty)
                mySQLCmd.Parameters.AddWithValue("@TOTEXCL", dTotExcl)
                mySQLCmd.Parameters.AddWithValue("@TOTINCL", dTotIncl)
                mySQLCmd.Parameters.AddWithValue("@COSTEXCL", dCostExcl)
                mySQLCmd.Parameters.AddWithValue("@COSTINCL", dCostIncl)
                mySQLCmd.Parameters.AddWithValue("@PROFIT", dProfit)


                If mySQLCmd.ExecuteNonQuery() = 0 Then
                    clsTopMostMessageBox.Show("Updating of STKMASTMATRIXSALES table failed !!!", "UPDATING STOCK MATRIX SALES FILE ",
                     MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)

                    mySQLconn2.Close()
                    Exit Function
                End If
            End If

            ' The final existence check used a local reader, so mySQLdtRead is still the DTRANS
            ' reader and this closes it.
            mySQLdtRead.Close()
            mySQLconn2.Close()

            ' Reached only after every group has been handled without a failed write.
            Return True

        Catch myerror As Exception
            ' Exceptions show the message, close the reader and the DTRANS connection, and fall
            ' through to the default False.
            clsTopMostMessageBox.Show("Error: " & myerror.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            If mySQLdtRead IsNot Nothing Then mySQLdtRead.Close()
            If mySQLconn2 IsNot Nothing Then mySQLconn2.Close()
        End Try

    End Function

    ''' <summary>
    ''' Reads the current balance CBAL of account AccCode in company DebCo into LatestBalOwe,
    ''' through the shared mySQLconn, which must be open. Returns True when the account is found. A
    ''' missing account returns False with ErrorClose untouched, while an exception returns False
    ''' with ErrorClose and bError set. If the caller passes ErrorClose as False, it can tell the
    ''' two failures apart.
    ''' </summary>
    Public Function DebtorLatestBalanceOwe(ByVal DebCo As String, ByVal AccCode As String, ByRef LatestBalOwe As Double, ByRef ErrorClose As Boolean) As Boolean
        Try
            ' LIMIT 1 gives at most one row, so the loop below assigns the balance once.
            mySQLCmd = New MySqlCommand("SELECT CBAL FROM DBMAST WHERE CO = @CO AND DBACC = @DBACC LIMIT 1", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", DebCo)
            mySQLCmd.Parameters.AddWithValue("@DBACC", AccCode)
            mySQLdtRead = mySQLCmd.ExecuteReader

            ' A missing account shows a warning and closes the shared mySQLconn as well as the
            ' reader, so a caller must reopen that connection before using it again. LatestBalOwe
            ' keeps whatever value it came in with.
            If Not mySQLdtRead.HasRows Then
                clsTopMostMessageBox.Show("Debtor has been deleted !!! Please contact the system administrator !!!", "DEBTORS MASTER FILE", MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000)
                mySQLdtRead.Close()
                mySQLconn.Close()
                Exit Function
            End If

            While mySQLdtRead.Read
                With mySQLdtRead
                    ' CBAL converts to Double on assignment, so a DBNull value throws and lands in
                    ' the catch.
                    LatestBalOwe = .Item("CBAL")
                End With
            End While
            mySQLdtRead.Close()

            ' The reader is closed before returning so the connection can run its next command.
            Return True

        Catch myerror As Exception
            clsTopMostMessageBox.Show("Error: " & myerror.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            ' bError is a class field, so this failure also shows to other code that checks it.
            bError = True
            ErrorClose = True
        End Try

    End Function

End Class
