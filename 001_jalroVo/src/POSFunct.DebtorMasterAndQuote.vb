Imports System
Imports MySql.Data.MySqlClient
Imports System.Type
Imports System.Object
Imports System.Math
Imports System.IO
Imports Microsoft.VisualBasic
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class POSFunct
#Region "DBMAST Debtor Sale Updating"
    ''' <summary>
    ''' Posts one transaction to the DBMAST row matched by sDebCo and sDebAccCode, depending on the
    ''' sales type. Returns False when an UPDATE matches no row. Statements already run earlier in
    ''' the same call are not undone here. An exception is shown and sets bError, and the function
    ''' then returns False by default.
    ''' </summary>
    Private Function DBMASTDebtorSaleRetPaymRefundupdate(ByVal SQLTrans As MySqlTransaction, ByVal SalesType As SalesTrans) As Boolean
        ' Local, so zeroing it later for a payment affects only this call. It holds grand total
        ' minus VAT and is the amount fed into every SALESEXCL column that the chosen case
        ' changes.
        Dim dDSALESEXCL As Double
        ' Credit still waiting to be placed in the accumulative branch. It starts at dGrandTotal
        ' and shrinks by each bucket's allocation in age order. Whatever is left after D030 is
        ' taken off CURR.
        Dim dTemp As Double
        ' Stays Nothing unless the accumulative branch creates it, which lets the Catch block
        ' close it only when it exists.
        Dim mySQLconnAlloc As MySqlConnection = Nothing
        ' Every normal exit inside returns explicitly. Only an exception reaches End Function,
        ' where the Boolean function returns its default of False.
        Try
            ' VAT-exclusive amount used for every sales total. A grand total of 115 with VAT of 15
            ' posts 100.
            dDSALESEXCL = dGrandTotal - dVATTotal

            '******** DBMAST DEBTOR UPDATE *********
            mySQLCmd.Transaction = SQLTrans
            ' Each case writes to the DBMAST rows matched by sDebCo and sDebAccCode. It also reads
            ' class fields such as dGrandTotal, dVATTotal, dTotCostExcl, the per-bucket allocation
            ' fields and sDebBalAgeing, so the caller must fill these for the current transaction
            ' before calling.
            Select Case SalesType
                ' A debtor cash sale adds dDebAmntCrAlloc, not the grand total, to CURR and CBAL.
                ' Sales and cost totals still grow by the full exclusive amounts.
                Case SalesTrans.DebCashSale
                    ' Amounts are formatted with the invariant culture, so the decimal separator
                    ' is a period: 1234.5 becomes "1234.5" even where the machine locale writes
                    ' "1234,5". Each figure is quoted, and MySQL converts the quoted text to a
                    ' number inside the addition. The same exclusive amount goes into all seven
                    ' SALESEXCL columns, and dTotCostExcl goes into all seven COSTEXCL columns.
                    mySQLCmd = New MySQLCommand("UPDATE DBMAST SET " &
                                                 "CURR = (CURR + '" & dDebAmntCrAlloc.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                 "CBAL = (CBAL + '" & dDebAmntCrAlloc.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                 "DSALESEXCL = (DSALESEXCL +  '" & dDSALESEXCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                 "WSALESEXCL = (WSALESEXCL +  '" & dDSALESEXCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                 "MSALESEXCL = (MSALESEXCL +  '" & dDSALESEXCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                 "QSALESEXCL = (QSALESEXCL +  '" & dDSALESEXCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                 "YSALESEXCL = (YSALESEXCL +  '" & dDSALESEXCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                 "7DSALESEXCL = (7DSALESEXCL +  '" & dDSALESEXCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                 "TSALESEXCL = (TSALESEXCL +  '" & dDSALESEXCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                 "DCOSTEXCL = (DCOSTEXCL +  '" & dTotCostExcl.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                 "WCOSTEXCL = (WCOSTEXCL +  '" & dTotCostExcl.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                 "MCOSTEXCL = (MCOSTEXCL +  '" & dTotCostExcl.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                 "QCOSTEXCL = (QCOSTEXCL +  '" & dTotCostExcl.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                 "YCOSTEXCL = (YCOSTEXCL + '" & dTotCostExcl.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                 "7DCOSTEXCL = (7DCOSTEXCL + '" & dTotCostExcl.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                 "TCOSTEXCL = (TCOSTEXCL + '" & dTotCostExcl.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                 "LASTSOLD = '" & Format$(Today, "yyyy-MM-dd") & "' " &
                                                 "WHERE CO = @CO AND DBACC = @DBACC ", mySQLconn)
                    ' Parameters are added to a freshly created command, so none from an earlier
                    ' statement carry over. The same CO and DBACC pair is bound again for every
                    ' statement in this function.
                    mySQLCmd.Parameters.AddWithValue("@CO", sDebCo)
                    mySQLCmd.Parameters.AddWithValue("@DBACC", sDebAccCode)
                    ' Zero affected rows is taken to mean that no DBMAST row exists for this
                    ' company and account.
                    If mySQLCmd.ExecuteNonQuery = 0 Then
                        ' Each UPDATE failure shows the same message and title, so the message
                        ' alone does not tell which statement found no row.
                        clsTopMostMessageBox.Show("Updating of DBMAST table failed !!!", "UPDATING DEBTOR MASTER FILE", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        ' This function never commits or rolls back SQLTrans. That decision stays
                        ' with whoever began the transaction.
                        Return False
                    End If

                ' A cash return reverses only the sales and cost totals. Balance, ageing and
                ' LASTSOLD are left unchanged.
                Case SalesTrans.DebCashRet
                    ' Mirrors the cash-sale statement with subtraction. A return with a grand
                    ' total of 57.50 and VAT of 7.50 takes 50 off each of the seven SALESEXCL
                    ' columns and dTotCostExcl off each of the seven COSTEXCL columns.
                    mySQLCmd = New MySQLCommand("UPDATE DBMAST SET  " &
                                                 "DSALESEXCL = (DSALESEXCL -  '" & dDSALESEXCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                 "WSALESEXCL = (WSALESEXCL -  '" & dDSALESEXCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                 "MSALESEXCL = (MSALESEXCL -  '" & dDSALESEXCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                 "QSALESEXCL = (QSALESEXCL -  '" & dDSALESEXCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                 "YSALESEXCL = (YSALESEXCL -  '" & dDSALESEXCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                 "7DSALESEXCL = (7DSALESEXCL -  '" & dDSALESEXCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                 "TSALESEXCL = (TSALESEXCL -  '" & dDSALESEXCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                 "DCOSTEXCL = (DCOSTEXCL -  '" & dTotCostExcl.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                 "WCOSTEXCL = (WCOSTEXCL -  '" & dTotCostExcl.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                 "MCOSTEXCL = (MCOSTEXCL -  '" & dTotCostExcl.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                 "QCOSTEXCL = (QCOSTEXCL -  '" & dTotCostExcl.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                 "YCOSTEXCL = (YCOSTEXCL - '" & dTotCostExcl.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                 "7DCOSTEXCL = (7DCOSTEXCL - '" & dTotCostExcl.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                 "TCOSTEXCL = (TCOSTEXCL - '" & dTotCostExcl.ToString(System.Globalization.CultureInfo.InvariantCulture) & "') " &
                                                 "WHERE CO = @CO AND DBACC = @DBACC ", mySQLconn)
                    mySQLCmd.Parameters.AddWithValue("@CO", sDebCo)
                    mySQLCmd.Parameters.AddWithValue("@DBACC", sDebAccCode)
                    ' A cash return issues only this one statement, so a zero-row result here
                    ' means this call changed nothing.
                    If mySQLCmd.ExecuteNonQuery = 0 Then
                        clsTopMostMessageBox.Show("Updating of DBMAST table failed !!!", "UPDATING DEBTOR MASTER FILE", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        Return False
                    End If

                ' An account sale adds the VAT-inclusive grand total to CURR, CBAL and
                ' OITEMNONINV, so new debt always lands in the current bucket.
                Case SalesTrans.DebAccSale
                    ' Balance columns take the VAT-inclusive figure while sales totals take the
                    ' exclusive one. A grand total of 115 with VAT of 15 adds 115 to CURR, CBAL
                    ' and OITEMNONINV, and 100 to each SALESEXCL column.
                    mySQLCmd = New MySQLCommand("UPDATE DBMAST SET " &
                                                 "CURR = (CURR + '" & dGrandTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                 "CBAL = (CBAL + '" & dGrandTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                 "DSALESEXCL = (DSALESEXCL +  '" & dDSALESEXCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                 "WSALESEXCL = (WSALESEXCL +  '" & dDSALESEXCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                 "MSALESEXCL = (MSALESEXCL +  '" & dDSALESEXCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                 "QSALESEXCL = (QSALESEXCL +  '" & dDSALESEXCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                 "YSALESEXCL = (YSALESEXCL +  '" & dDSALESEXCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                 "7DSALESEXCL = (7DSALESEXCL +  '" & dDSALESEXCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                 "TSALESEXCL = (TSALESEXCL +  '" & dDSALESEXCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                 "DCOSTEXCL = (DCOSTEXCL +  '" & dTotCostExcl.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                 "WCOSTEXCL = (WCOSTEXCL +  '" & dTotCostExcl.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                 "MCOSTEXCL = (MCOSTEXCL +  '" & dTotCostExcl.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                 "QCOSTEXCL = (QCOSTEXCL +  '" & dTotCostExcl.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                 "YCOSTEXCL = (YCOSTEXCL + '" & dTotCostExcl.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                 "7DCOSTEXCL = (7DCOSTEXCL + '" & dTotCostExcl.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                 "TCOSTEXCL = (TCOSTEXCL + '" & dTotCostExcl.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                 "LASTSOLD = '" & Format$(Today, "yyyy-MM-dd") & "', " &
                                                 "OITEMNONINV = (OITEMNONINV + '" & dGrandTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & "') " &
                                                 "WHERE CO = @CO AND DBACC = @DBACC ", mySQLconn)
                    mySQLCmd.Parameters.AddWithValue("@CO", sDebCo)
                    mySQLCmd.Parameters.AddWithValue("@DBACC", sDebAccCode)
                    ' An account sale goes straight to CURR whatever sDebBalAgeing holds. The
                    ' ageing setting is consulted only for payments and account returns.
                    If mySQLCmd.ExecuteNonQuery = 0 Then
                        clsTopMostMessageBox.Show("Updating of DBMAST table failed !!!", "UPDATING DEBTOR MASTER FILE", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        Return False
                    End If

                ' Payments and account returns both raise OITEMUNALLOC by the grand total, then
                ' reduce the balance. The reduction uses either the caller's per-bucket
                ' allocations or oldest debt first.
                Case SalesTrans.DebAccRet, SalesTrans.DebPaym
                    'Update PAIDMTD, OITEMUNALLOC on Debtor Payment and Refund. OITEMUNALLOC is increased on Debtor Account Return
                    If SalesType = SalesTrans.DebPaym Then
                        ' LASTPAID takes the transaction date, whereas sales stamp LASTSOLD with
                        ' today's date.
                        mySQLCmd = New MySQLCommand("UPDATE DBMAST SET LASTPAID = '" & Format$(dTransDate, "yyyy-MM-dd") & "', LPAIDAMNT = '" & dGrandTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', PAIDMTD = (PAIDMTD + '" & dGrandTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), OITEMUNALLOC = (OITEMUNALLOC + '" & dGrandTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & "')  WHERE CO = @CO AND DBACC = @DBACC ", mySQLconn)
                        mySQLCmd.Parameters.AddWithValue("@CO", sDebCo)
                        mySQLCmd.Parameters.AddWithValue("@DBACC", sDebAccCode)
                        ' For a payment this is the first statement, so zero rows here returns
                        ' before anything is changed. If a later balance statement fails instead,
                        ' LASTPAID, LPAIDAMNT, PAIDMTD and OITEMUNALLOC have already been updated
                        ' within the transaction.
                        If mySQLCmd.ExecuteNonQuery = 0 Then
                            clsTopMostMessageBox.Show("Updating of DBMAST table failed !!!", "UPDATING DEBTOR MASTER FILE", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                            Return False
                        End If
                    End If
                    ' An account return records the credit only in OITEMUNALLOC. Unlike a payment,
                    ' it sets no last-paid date or amount and leaves PAIDMTD alone.
                    If SalesType = SalesTrans.DebAccRet Then
                        mySQLCmd = New MySQLCommand("UPDATE DBMAST SET OITEMUNALLOC = (OITEMUNALLOC + '" & dGrandTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & "')  WHERE CO = @CO AND DBACC = @DBACC ", mySQLconn)
                        mySQLCmd.Parameters.AddWithValue("@CO", sDebCo)
                        mySQLCmd.Parameters.AddWithValue("@DBACC", sDebAccCode)
                        ' This is the first statement a return issues, so zero rows here means
                        ' this call has changed nothing.
                        If mySQLCmd.ExecuteNonQuery = 0 Then
                            clsTopMostMessageBox.Show("Updating of DBMAST table failed !!!", "UPDATING DEBTOR MASTER FILE", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                            Return False
                        End If
                    End If

                    ' CBAL drops by the full grand total, while each bucket drops by its own
                    ' allocation field. The caller must set dDebCurrAlloc through
                    ' dDeb180DaysOverAlloc before calling. For returns only, this statement also
                    ' reduces the sales and cost totals.
                    If sDebBalAgeing = "M" Then
                        ' Copy of the cost total, so zeroing it for a payment changes only this
                        ' copy and leaves the dTotCostExcl field intact for other code.
                        Dim dCostExcl As Double = dTotCostExcl
                        ' In a single-line If, every statement joined by the colon depends on the
                        ' condition. A payment therefore zeroes both amounts, and the statement
                        ' below subtracts 0 from each sales and cost column, while a return
                        ' subtracts the real figures.
                        If SalesType = SalesTrans.DebPaym Then dDSALESEXCL = 0 : dCostExcl = 0
                        ' Worked payment of 200 with dDebCurrAlloc 50, dDeb30DaysAlloc 150 and the
                        ' other allocations 0: CURR falls by 50, D030 by 150, CBAL by 200, and the
                        ' sales and cost columns by 0. The buckets fall by the same total as CBAL
                        ' only when the allocation fields add up to dGrandTotal.
                        mySQLCmd = New MySQLCommand("UPDATE DBMAST SET " &
                                                    "CURR = (CURR -  '" & dDebCurrAlloc.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                    "D030 = (D030 -  '" & dDeb30DaysAlloc.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                    "D060 = (D060 -  '" & dDeb60DaysAlloc.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                    "D090 = (D090 -  '" & dDeb90DaysAlloc.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                    "D120 = (D120 -  '" & dDeb120DaysAlloc.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                    "D150 = (D150 -  '" & dDeb150DaysAlloc.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                    "D180 = (D180 -  '" & dDeb180DaysAlloc.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                    "D180OVER = (D180OVER -  '" & dDeb180DaysOverAlloc.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                    "CBAL = (CBAL -  '" & dGrandTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                    "DSALESEXCL = (DSALESEXCL -  '" & dDSALESEXCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                    "WSALESEXCL = (WSALESEXCL -  '" & dDSALESEXCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                    "MSALESEXCL = (MSALESEXCL -  '" & dDSALESEXCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                    "QSALESEXCL = (QSALESEXCL -  '" & dDSALESEXCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                    "YSALESEXCL = (YSALESEXCL -  '" & dDSALESEXCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                    "7DSALESEXCL = (7DSALESEXCL -  '" & dDSALESEXCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                    "TSALESEXCL = (TSALESEXCL -  '" & dDSALESEXCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                    "DCOSTEXCL = (DCOSTEXCL -  '" & dCostExcl.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                    "WCOSTEXCL = (WCOSTEXCL -  '" & dCostExcl.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                    "MCOSTEXCL = (MCOSTEXCL -  '" & dCostExcl.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                    "QCOSTEXCL = (QCOSTEXCL -  '" & dCostExcl.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                    "YCOSTEXCL = (YCOSTEXCL - '" & dCostExcl.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                    "7DCOSTEXCL = (7DCOSTEXCL - '" & dCostExcl.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                    "TCOSTEXCL = (TCOSTEXCL - '" & dCostExcl.ToString(System.Globalization.CultureInfo.InvariantCulture) & "') " &
                                                    "WHERE CO = @CO AND DBACC = @DBACC ", mySQLconn)
                        mySQLCmd.Parameters.AddWithValue("@CO", sDebCo)
                        mySQLCmd.Parameters.AddWithValue("@DBACC", sDebAccCode)
                        ' In the M branch this is the last statement. On success, control falls
                        ' out of the Select to the final Return True.
                        If mySQLCmd.ExecuteNonQuery = 0 Then
                            clsTopMostMessageBox.Show("Updating of DBMAST table failed !!!", "UPDATING DEBTOR MASTER FILE", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                            Return False
                        End If
                    Else
                        'ACCUMULATIVE DEBTORS
                        dTemp = dGrandTotal
                        ' Share of the remaining credit placed in the bucket being processed: the
                        ' smaller of that bucket's value and dTemp. It is reassigned for each
                        ' positive bucket before that bucket's UPDATE.
                        Dim dAlloc As Double
                        ' Ageing figures are read on a second connection because Connector/NET
                        ' allows only one open data reader per connection, and the bucket updates
                        ' inside the read loop still run on mySQLconn.
                        mySQLconnAlloc = New MySqlConnection(GlbConst.gsmySQLConnectString)
                        ' Opened before the return reversal below, so every exit from here to the
                        ' end of the read loop closes it before returning.
                        mySQLconnAlloc.Open()

                        ' In the accumulative branch only a return reverses sales and cost totals.
                        ' A payment changes only the balance and the buckets.
                        If SalesType = SalesTrans.DebAccRet Then
                            ' Runs on mySQLconn before the ageing SELECT and changes only sales
                            ' and cost columns, none of the bucket columns the SELECT reads.
                            mySQLCmd = New MySQLCommand("UPDATE DBMAST SET " &
                                                        "DSALESEXCL = (DSALESEXCL -  '" & dDSALESEXCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                        "WSALESEXCL = (WSALESEXCL -  '" & dDSALESEXCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                        "MSALESEXCL = (MSALESEXCL -  '" & dDSALESEXCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                        "QSALESEXCL = (QSALESEXCL -  '" & dDSALESEXCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                        "YSALESEXCL = (YSALESEXCL -  '" & dDSALESEXCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                        "7DSALESEXCL = (7DSALESEXCL -  '" & dDSALESEXCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                        "TSALESEXCL = (TSALESEXCL -  '" & dDSALESEXCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                        "DCOSTEXCL = (DCOSTEXCL -  '" & dTotCostExcl.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                        "WCOSTEXCL = (WCOSTEXCL -  '" & dTotCostExcl.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                        "MCOSTEXCL = (MCOSTEXCL -  '" & dTotCostExcl.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                        "QCOSTEXCL = (QCOSTEXCL -  '" & dTotCostExcl.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                        "YCOSTEXCL = (YCOSTEXCL - '" & dTotCostExcl.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                        "7DCOSTEXCL = (7DCOSTEXCL - '" & dTotCostExcl.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                        "TCOSTEXCL = (TCOSTEXCL - '" & dTotCostExcl.ToString(System.Globalization.CultureInfo.InvariantCulture) & "') " &
                                                        "WHERE CO = @CO AND DBACC = @DBACC", mySQLconn)
                            mySQLCmd.Parameters.AddWithValue("@CO", sDebCo)
                            mySQLCmd.Parameters.AddWithValue("@DBACC", sDebAccCode)
                            If mySQLCmd.ExecuteNonQuery = 0 Then
                                clsTopMostMessageBox.Show("Updating of DBMAST table failed !!!", "UPDATING DEBTOR MASTER FILE", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                                ' The second connection is already open at this point, so this
                                ' exit closes it too.
                                mySQLconnAlloc.Close()
                                Return False
                            End If
                        End If

                        'Get the correct ageing figures from the database and update BOTH CBAL & specific correct ageing
                        'PRIORITY of credit allocation	1. D180Over	2. D180	3. D150	4. D120	5.	D090 6.	D060 7.	D030 8.	CURR (Current)
                        mySQLCmd = New MySQLCommand("SELECT D180OVER,D180,D150,D120,D090,D060,D030,CURR FROM DBMAST WHERE CO = @CO AND DBACC = @DBACC LIMIT 1", mySQLconnAlloc)
                        mySQLCmd.Parameters.AddWithValue("@CO", sDebCo)
                        mySQLCmd.Parameters.AddWithValue("@DBACC", sDebAccCode)
                        ' The reader is held in the shared mySQLdtRead field and belongs to
                        ' mySQLconnAlloc, leaving mySQLconn free for the UPDATEs issued inside the
                        ' loop. It is closed on every path out of the loop.
                        mySQLdtRead = mySQLCmd.ExecuteReader
                        ' Payments and returns have both already updated this row earlier in the
                        ' call. This check therefore fires only when the SELECT on the second
                        ' connection finds no match for the company and account.
                        If mySQLdtRead.HasRows = False Then
                            clsTopMostMessageBox.Show("Debtor has been deleted !!! Please contact the system administrator !!!", "UPDATING DEBTOR MASTER FILE", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                            mySQLdtRead.Close()
                            ' This exit also closes mySQLconn, which the other failure exits leave
                            ' open.
                            mySQLconn.Close()
                            mySQLconnAlloc.Close()
                            Return False
                        End If
                        ' The SELECT is limited to one row, so this body runs once. Buckets
                        ' holding zero or a negative value are skipped and consume no credit.
                        While mySQLdtRead.Read
                            ' Inside the With block, !D180OVER is VB's bang syntax for the
                            ' reader's default indexer, the same as mySQLdtRead("D180OVER"). It
                            ' yields an Object that is compared and assigned through late binding.
                            With mySQLdtRead
                                'D180Over
                                If !D180OVER > 0 Then
                                    ' Each bucket uses the same rule: if it is positive, take the
                                    ' smaller of the bucket and the remaining credit. With 500
                                    ' owed and D180OVER at 120, dAlloc is 120 and dTemp is 380.
                                    ' With D180OVER at 700, dAlloc is 500 and dTemp is 0. Because
                                    ' the test is >=, a bucket exactly equal to the credit absorbs
                                    ' all of it.
                                    If !D180OVER >= dTemp Then
                                        ' Only what is still owed is placed, and dTemp drops to
                                        ' zero, so the check after this bucket returns.
                                        dAlloc = dTemp
                                        dTemp = 0
                                    Else
                                        ' The whole bucket, as read by the SELECT, is taken. The
                                        ' UPDATE below brings it to 0 provided it has not changed
                                        ' since the read.
                                        dAlloc = !D180OVER
                                        ' dTemp keeps the unplaced remainder for the next bucket
                                        ' in age order.
                                        dTemp = dTemp - dAlloc
                                    End If
                                    ' Each bucket decrement is paired with an equal CBAL decrement
                                    ' in one statement. Across this branch CBAL therefore falls by
                                    ' exactly dGrandTotal: the sum of every dAlloc plus any
                                    ' remainder taken off CURR after the loop.
                                    mySQLCmd = New MySQLCommand("UPDATE DBMAST SET " &
                                                                "D180OVER = (D180OVER -  '" & dAlloc.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                                "CBAL = (CBAL -  '" & dAlloc.ToString(System.Globalization.CultureInfo.InvariantCulture) & "') " &
                                                                "WHERE CO = @CO AND DBACC = @DBACC ", mySQLconn)
                                    mySQLCmd.Parameters.AddWithValue("@CO", sDebCo)
                                    mySQLCmd.Parameters.AddWithValue("@DBACC", sDebAccCode)
                                    ' A failure here returns after earlier buckets in this loop
                                    ' have already been written in the transaction, and for a
                                    ' return the sales reversal as well.
                                    If mySQLCmd.ExecuteNonQuery = 0 Then
                                        clsTopMostMessageBox.Show("Updating of DBMAST table failed !!!", "UPDATING DEBTOR MASTER FILE", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                                        mySQLdtRead.Close()
                                        mySQLconnAlloc.Close()
                                        Return False
                                    End If
                                End If

                                ' Once the credit is used up the method returns here. The CURR
                                ' step after the loop therefore only runs when all older buckets
                                ' together held less than the credit.
                                If dTemp <= 0 Then
                                    ' This return bypasses the cleanup after the loop, so the
                                    ' reader and the second connection are closed here first.
                                    mySQLdtRead.Close()
                                    mySQLconnAlloc.Close()
                                    Return True
                                End If
                                'D180
                                If !D180 > 0 Then
                                    ' Continuing the example, 380 owed against D180 of 250 places
                                    ' 250 and carries 130 on to D150.
                                    If !D180 >= dTemp Then
                                        dAlloc = dTemp
                                        dTemp = 0
                                    Else
                                        dAlloc = !D180
                                        dTemp = dTemp - dAlloc
                                    End If
                                    ' Only the column name differs from the D180OVER statement.
                                    ' The same paired subtraction from CBAL repeats for every
                                    ' bucket down to D030.
                                    mySQLCmd = New MySQLCommand("UPDATE DBMAST SET " &
                                                                "D180 = (D180 -  '" & dAlloc.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                                "CBAL = (CBAL -  '" & dAlloc.ToString(System.Globalization.CultureInfo.InvariantCulture) & "') " &
                                                                "WHERE CO = @CO AND DBACC = @DBACC ", mySQLconn)
                                    mySQLCmd.Parameters.AddWithValue("@CO", sDebCo)
                                    mySQLCmd.Parameters.AddWithValue("@DBACC", sDebAccCode)
                                    If mySQLCmd.ExecuteNonQuery = 0 Then
                                        clsTopMostMessageBox.Show("Updating of DBMAST table failed !!!", "UPDATING DEBTOR MASTER FILE", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                                        mySQLdtRead.Close()
                                        mySQLconnAlloc.Close()
                                        Return False
                                    End If
                                End If

                                ' Returning here means the credit ended within D180OVER or D180,
                                ' and CURR and the newer buckets are left untouched.
                                If dTemp <= 0 Then
                                    mySQLdtRead.Close()
                                    mySQLconnAlloc.Close()
                                    Return True
                                End If
                                'D150
                                If !D150 > 0 Then
                                    ' With 130 owed and D150 at 80, the else path places 80 and
                                    ' leaves 50. With D150 at 200, all 130 goes here and the next
                                    ' check returns True.
                                    If !D150 >= dTemp Then
                                        dAlloc = dTemp
                                        dTemp = 0
                                    Else
                                        dAlloc = !D150
                                        dTemp = dTemp - dAlloc
                                    End If
                                    ' CBAL again falls by the same dAlloc, keeping the running
                                    ' CBAL decrease equal to the credit placed so far.
                                    mySQLCmd = New MySQLCommand("UPDATE DBMAST SET " &
                                                                "D150 = (D150 -  '" & dAlloc.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                                "CBAL = (CBAL -  '" & dAlloc.ToString(System.Globalization.CultureInfo.InvariantCulture) & "') " &
                                                                "WHERE CO = @CO AND DBACC = @DBACC ", mySQLconn)
                                    mySQLCmd.Parameters.AddWithValue("@CO", sDebCo)
                                    mySQLCmd.Parameters.AddWithValue("@DBACC", sDebAccCode)
                                    If mySQLCmd.ExecuteNonQuery = 0 Then
                                        clsTopMostMessageBox.Show("Updating of DBMAST table failed !!!", "UPDATING DEBTOR MASTER FILE", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                                        mySQLdtRead.Close()
                                        mySQLconnAlloc.Close()
                                        Return False
                                    End If
                                End If

                                ' A skipped bucket leaves dTemp unchanged, so this check returns
                                ' only when D150 or an older bucket took the last of the credit.
                                If dTemp <= 0 Then
                                    mySQLdtRead.Close()
                                    mySQLconnAlloc.Close()
                                    Return True
                                End If
                                'D120
                                If !D120 > 0 Then
                                    ' Continuing with 50 owed and D120 at 50, the equality takes
                                    ' the first path: dAlloc is 50 and dTemp is 0. The check after
                                    ' this bucket then returns True, leaving D090 through CURR
                                    ' untouched.
                                    If !D120 >= dTemp Then
                                        dAlloc = dTemp
                                        dTemp = 0
                                    Else
                                        ' When D120 is smaller than the credit, for example 80
                                        ' owed against 30, the bucket places 30 and carries 50 on
                                        ' to D090.
                                        dAlloc = !D120
                                        dTemp = dTemp - dAlloc
                                    End If
                                    mySQLCmd = New MySQLCommand("UPDATE DBMAST SET " &
                                                                "D120 = (D120 -  '" & dAlloc.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                                "CBAL = (CBAL -  '" & dAlloc.ToString(System.Globalization.CultureInfo.InvariantCulture) & "') " &
                                                                "WHERE CO = @CO AND DBACC = @DBACC ", mySQLconn)
                                    mySQLCmd.Parameters.AddWithValue("@CO", sDebCo)
                                    mySQLCmd.Parameters.AddWithValue("@DBACC", sDebAccCode)
                                    If mySQLCmd.ExecuteNonQuery = 0 Then
                                        clsTopMostMessageBox.Show("Updating of DBMAST table failed !!!", "UPDATING DEBTOR MASTER FILE", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                                        mySQLdtRead.Close()
                                        mySQLconnAlloc.Close()
                                        Return False
                                    End If
                                End If

                                ' Skipped buckets reach this check with dTemp still positive, so
                                ' the walk moves on to D090 without issuing any statement for
                                ' D120.
                                If dTemp <= 0 Then
                                    mySQLdtRead.Close()
                                    mySQLconnAlloc.Close()
                                    Return True
                                End If
                                'D090
                                If !D090 > 0 Then
                                    ' D090 is handled like the older buckets. A zero or negative
                                    ' value here neither consumes credit nor issues an UPDATE.
                                    If !D090 >= dTemp Then
                                        dAlloc = dTemp
                                        dTemp = 0
                                    Else
                                        ' Taking all of D090 leaves that column at 0 after the
                                        ' UPDATE and passes the rest of the credit on to D060.
                                        dAlloc = !D090
                                        dTemp = dTemp - dAlloc
                                    End If
                                    mySQLCmd = New MySQLCommand("UPDATE DBMAST SET " &
                                                                "D090 = (D090 -  '" & dAlloc.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                                "CBAL = (CBAL -  '" & dAlloc.ToString(System.Globalization.CultureInfo.InvariantCulture) & "') " &
                                                                "WHERE CO = @CO AND DBACC = @DBACC ", mySQLconn)
                                    mySQLCmd.Parameters.AddWithValue("@CO", sDebCo)
                                    mySQLCmd.Parameters.AddWithValue("@DBACC", sDebAccCode)
                                    If mySQLCmd.ExecuteNonQuery = 0 Then
                                        clsTopMostMessageBox.Show("Updating of DBMAST table failed !!!", "UPDATING DEBTOR MASTER FILE", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                                        mySQLdtRead.Close()
                                        mySQLconnAlloc.Close()
                                        Return False
                                    End If
                                End If

                                ' Between here and the end of the loop, only D060 and D030 remain
                                ' before any leftover falls through to CURR.
                                If dTemp <= 0 Then
                                    mySQLdtRead.Close()
                                    mySQLconnAlloc.Close()
                                    Return True
                                End If
                                'D060
                                If !D060 > 0 Then
                                    ' Same allocation rule for D060: a bucket larger than the
                                    ' remaining credit keeps the difference. For example, 90 owed
                                    ' against 140 leaves D060 at 50.
                                    If !D060 >= dTemp Then
                                        dAlloc = dTemp
                                        dTemp = 0
                                    Else
                                        dAlloc = !D060
                                        dTemp = dTemp - dAlloc
                                    End If
                                    mySQLCmd = New MySQLCommand("UPDATE DBMAST SET " &
                                                                "D060 = (D060 -  '" & dAlloc.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                                "CBAL = (CBAL -  '" & dAlloc.ToString(System.Globalization.CultureInfo.InvariantCulture) & "') " &
                                                                "WHERE CO = @CO AND DBACC = @DBACC ", mySQLconn)
                                    mySQLCmd.Parameters.AddWithValue("@CO", sDebCo)
                                    mySQLCmd.Parameters.AddWithValue("@DBACC", sDebAccCode)
                                    If mySQLCmd.ExecuteNonQuery = 0 Then
                                        clsTopMostMessageBox.Show("Updating of DBMAST table failed !!!", "UPDATING DEBTOR MASTER FILE", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                                        mySQLdtRead.Close()
                                        mySQLconnAlloc.Close()
                                        Return False
                                    End If
                                End If

                                If dTemp <= 0 Then
                                    mySQLdtRead.Close()
                                    mySQLconnAlloc.Close()
                                    Return True
                                End If
                                'D030
                                If !D030 > 0 Then
                                    ' D030 is the newest bucket handled inside the loop. Whatever
                                    ' it cannot absorb stays in dTemp for the CURR statement after
                                    ' the loop.
                                    If !D030 >= dTemp Then
                                        dAlloc = dTemp
                                        dTemp = 0
                                    Else
                                        ' If even D030 is smaller than the remaining credit, the
                                        ' loop ends with dTemp still positive and the remainder
                                        ' goes to CURR.
                                        dAlloc = !D030
                                        dTemp = dTemp - dAlloc
                                    End If
                                    ' Last paired bucket statement. After it, CBAL has fallen by
                                    ' dGrandTotal minus whatever is still in dTemp.
                                    mySQLCmd = New MySQLCommand("UPDATE DBMAST SET " &
                                                                "D030 = (D030 -  '" & dAlloc.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), " &
                                                                "CBAL = (CBAL -  '" & dAlloc.ToString(System.Globalization.CultureInfo.InvariantCulture) & "') " &
                                                                "WHERE CO = @CO AND DBACC = @DBACC ", mySQLconn)
                                    mySQLCmd.Parameters.AddWithValue("@CO", sDebCo)
                                    mySQLCmd.Parameters.AddWithValue("@DBACC", sDebAccCode)
                                    If mySQLCmd.ExecuteNonQuery = 0 Then
                                        clsTopMostMessageBox.Show("Updating of DBMAST table failed !!!", "UPDATING DEBTOR MASTER FILE", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                                        mySQLdtRead.Close()
                                        mySQLconnAlloc.Close()
                                        Return False
                                    End If
                                End If

                                ' If dTemp is still positive here, control leaves the With block.
                                ' Because the reader holds at most one row, the While ends on the
                                ' next Read.
                                If dTemp <= 0 Then
                                    ' A full allocation ending in D030 returns here without
                                    ' touching CURR.
                                    mySQLdtRead.Close()
                                    mySQLconnAlloc.Close()
                                    Return True
                                End If
                            End With
                        End While

                        ' Reaching here means the buckets from D180OVER to D030 were all used up
                        ' and credit still remains.
                        mySQLconnAlloc.Close()
                        mySQLdtRead.Close()

                        ' Whatever credit the aged buckets could not absorb comes off CURR with no
                        ' floor. For a credit of 500 against buckets holding 300 in total, CURR
                        ' and CBAL both drop by 200 here. The CURR value read by the SELECT is not
                        ' consulted.
                        mySQLCmd = New MySQLCommand("UPDATE DBMAST SET CURR = (CURR -  '" & dTemp.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'), CBAL = (CBAL -  '" & dTemp.ToString(System.Globalization.CultureInfo.InvariantCulture) & "') WHERE CO = @CO AND DBACC = @DBACC", mySQLconn)
                        ' Runs after the reader and the second connection are released, so its
                        ' failure exit has nothing else to close.
                        mySQLCmd.Parameters.AddWithValue("@CO", sDebCo)
                        mySQLCmd.Parameters.AddWithValue("@DBACC", sDebAccCode)
                        ' A zero-row result here comes after any aged-bucket reductions have
                        ' already been written. False is then returned with those changes still
                        ' pending in the transaction.
                        If mySQLCmd.ExecuteNonQuery = 0 Then
                            clsTopMostMessageBox.Show("Updating of DBMAST table failed !!!", "UPDATING DEBTOR MASTER FILE", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                            Return False
                        End If
                        ' The accumulative branch ends here or earlier on every path, so it never
                        ' falls through to the Return True after the Select.
                        Return True
                    End If

                ' Other sales types leave DBMAST untouched and report success.
                Case Else
                    ' No statement is executed for these types, so their DBMAST balances and
                    ' totals are left as they were and True is returned.
                    Return True
            End Select
            ' Reached by the cash sale, cash return, account sale, and the M-ageing payment or
            ' return. The accumulative branch returns on its own.
            Return True

        Catch ex As Exception
            ' Err.Number is VB's error number for the caught exception and appears in the caption
            ' next to the message.
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            ' bError is a class field, so the failure stays visible to other code after this
            ' function returns False.
            bError = True
            ' Only the second connection is closed here. mySQLconn, SQLTrans and any open
            ' mySQLdtRead are left as they were.
            If mySQLconnAlloc IsNot Nothing Then mySQLconnAlloc.Close()
        End Try
    End Function
#End Region
#Region "Debtor Quote Header and Details Updating"
    ''' <summary>
    ''' Saves quote detail and header, and deletes the parked sales listed in
    ''' aParkedCashSaleTransNo, all inside one database transaction, so either everything commits or
    ''' nothing does. Returns False on any failure, including the checks that run before the
    ''' transaction starts.
    ''' </summary>
    Public Function UpdateDebtorQuoteTrans(ByVal grdSale As DataGridView, ByVal ActType As ActionType) As Boolean
        ' Left Nothing until BeginTransaction runs, which is how the Catch block tells whether
        ' there is a transaction to roll back.
        Dim SQLTrans As MySqlTransaction
        ' Created on each call only for the quote-number check that an add performs.
        Dim GlbVar As New GlbFunct
        'Remove all instances of ' to enable updating of records into MySQL
        sDebAccName = Replace(sDebAccName, "'", "")

        ' Two phases run inside this Try. First come checks that depend on ActType, then the
        ' transaction that writes detail, header and parked-sale clearing in that order.
        Try
            'CHECK DETAILS
            Select Case ActType
                ' Add, Edit and Delete each run a check before the transaction. Any other ActType
                ' goes straight to opening the connection.
                Case ActionType.Add
                    ' For a new quote the number check runs first. On failure the function returns
                    ' False before a new connection is opened.
                    If GlbVar.DebtorsQuoteNo(sDebCo, sTransNo) = False Then Exit Function

                ' Edit and Delete pass the current debtor header fields to
                ' DebtorQuoteHeaderDetails. On False, the connection mySQLconn currently holds is
                ' closed and False is returned before a new connection is opened.
                Case ActionType.Edit, ActionType.Delete
                    ' On failure nothing has been written and no transaction has been started.
                    If DebtorQuoteHeaderDetails(sDebCo, sDebAccCode, sQuoteTransNo, ActType, False, sDebAccName, sDebStAddr1, sDebStAddr2, sDebStAddr3, sDebStAddr4, sDebContactPerson, sDebTel, sDebFax, sDebCell, sDebEmail, sDebRef, sDebRef2, sDebVATNumber, sRepCode, sRepName, sDebQteDel, dDebQteOrdValidDate) = False Then mySQLconn.Close() : Exit Function

            End Select


            ' A new connection is opened on every call. The transaction belongs to this
            ' connection, so every helper below must work through SQLTrans.
            mySQLconn = New MySqlConnection(GlbConst.gsmySQLConnectString)
            ' mySQLconn is a class field, so opening it here replaces the connection that every
            ' other method of this class sees through that field.
            mySQLconn.Open()
            ' Each helper receives SQLTrans. Detail is written before the header, and both before
            ' parked sales are cleared. A False from any helper rolls back, closes the connection
            ' and returns False.
            SQLTrans = mySQLconn.BeginTransaction

            'Update DBQUOTEDT Table
            If DBQUOTEDTDebQuoteupdate(SQLTrans, ActType, grdSale) = False Then SQLTrans.Rollback() : mySQLconn.Close() : Exit Function


            'Update DBQUOTEHD Table
            If DBQUOTEHDDebQuoteupdate(SQLTrans, ActType) = False Then SQLTrans.Rollback() : mySQLconn.Close() : Exit Function

            'DELETE all records from the POSINVHDTEMP table for each parked cash sale transaction number
            If iParkSaleImportType = 0 Then
                ' Parked sales are cleared only when iParkSaleImportType is 0. For any other
                ' value, the quote commits without touching the parked-sale tables.
                iArrayCounter = 0
                ' Walks the first dimension of the two-dimensional array, reading column 0 as the
                ' transaction number. For entries 12, 13, blank, 14, the parked sales 12 and 13
                ' are cleared and 14 is not.
                For iArrayCounter = 0 To aParkedCashSaleTransNo.GetUpperBound(0)
                    ' VB compares a string equal to Nothing when it is empty, so either an empty
                    ' or an unset entry ends the loop. Entries after the first blank are never
                    ' cleared.
                    If aParkedCashSaleTransNo(iArrayCounter, 0) = Nothing Then
                        ' Leaving the loop here skips straight to the commit. Blank entries
                        ' themselves are never passed to the clearing helpers.
                        Exit For
                    End If

                    ' A failure clearing any single parked sale rolls back the quote detail and
                    ' header as well.
                    If POSINVHDTEMPCashSaleClear(SQLTrans, aParkedCashSaleTransNo(iArrayCounter, 0)) = False Then SQLTrans.Rollback() : mySQLconn.Close() : Exit Function

                    'Clear all data from POSINVDTTEMP table
                    If POSINVDTTEMPCashSaleClear(SQLTrans, aParkedCashSaleTransNo(iArrayCounter, 0)) = False Then SQLTrans.Rollback() : mySQLconn.Close() : Exit Function
                Next
            End If

            ' Commit happens only after every listed parked sale has been cleared. A quote
            ' therefore never commits while the parked sales it was built from remain.
            SQLTrans.Commit()
            ' The connection is closed after the commit. A True result means the quote and the
            ' clearing of its parked sales were stored together.
            mySQLconn.Close()
            ' True is returned only on this path. Every failure, whether from a check, a helper or
            ' an exception, returns False.
            Return True

        Catch ex As Exception
            ' Shows the error and sets bError, and the function returns False by default.
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            ' Set before the rollback attempt, so the flag is raised even if the rollback also
            ' fails.
            bError = True
            ' SQLTrans is Nothing when the exception came from the checks before BeginTransaction.
            ' In that case neither the rollback nor the close runs here, and mySQLconn is left as
            ' it was.
            If SQLTrans IsNot Nothing Then
                ' The rollback has its own Try with an empty Catch, so a rollback that throws does
                ' not stop the connection from being closed.
                Try
                    SQLTrans.Rollback()
                Catch
                End Try
                ' Runs after the rollback attempt whether or not it succeeded.
                mySQLconn.Close()
            End If
        End Try
    End Function
#End Region
End Class
