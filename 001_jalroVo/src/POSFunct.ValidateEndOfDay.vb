' Writes ledger rows to the daily transaction tables and checks whether the end-of-day run may
' start for a company. The two insert functions take an open MySqlTransaction from the caller.
' They build their rows from class fields such as the document discount totals, the till draw
' values, the user code and the accounting period, so those fields must be set before either is
' called. ValidateEndOfDay opens its own connection from gsmySQLConnectString and runs a fixed
' chain of checks, any of which can stop the run with a message or a Yes/No prompt. All three
' methods share the class fields mySQLconn, mySQLCmd and mySQLdtRead, so each call replaces
' whatever command or reader was there before.
Imports MySql.Data.MySqlClient

Partial Public Class POSFunct


#Region "Database Update Functions - DTRANS table"
#Region "Update Debtor Document Discount"


    ''' <summary>
    ''' Records the rounding and document discount of a debtor sale or return as one DTRANS row
    ''' inside the caller's transaction. Returns True when a row is inserted; a zero row count or
    ''' any exception shows a message and returns False.
    ''' </summary>
    Private Function DTRANSDebtorSaleRetDocDiscountupdate(ByVal SQLTrans As MySqlTransaction, ByVal SalesType As SalesTrans) As Boolean

        Dim sTransactionType As String = ""
        Dim sDescr1 As String = ""
        Dim sProfit As Double = 0
        Dim sTotal As Double = 0
        ' Sign applied to TOTAL, PROFIT and VATAMNT: -1 for sales and +1 for returns. If SalesType
        ' matches none of the four cases, it stays 0, so those three values are written as 0 and
        ' TTYPE is empty.
        Dim iValue As Single

        Try

            Select Case SalesType
                Case SalesTrans.DebCashSale
                    sTransactionType = "DCS"
                    sDescr1 = "Rounding/Doc. Discount -  Debtor Cash Sale"
                    iValue = -1
                Case SalesTrans.DebCashRet
                    sTransactionType = "DCR"
                    sDescr1 = "Rounding/Doc. Discount -  Debtor Cash Return"
                    iValue = 1
                Case SalesTrans.DebAccSale
                    sTransactionType = "DAS"
                    sDescr1 = "Rounding/Doc. Discount -  Debtor Account Sale"
                    iValue = -1
                Case SalesTrans.DebAccRet
                    sTransactionType = "DAR"
                    sDescr1 = "Rounding/Doc. Discount -  Debtor Account Return"
                    iValue = 1
            End Select

            ' With VAT-inclusive pricing ("I"), TOTAL keeps the VAT and only PROFIT removes it;
            ' otherwise both are net of VAT. Example: a discount of 10.00 plus rounding of 0.05,
            ' with VAT of 1.30 plus 0.01, gives PROFIT 8.74 in both branches, and TOTAL 10.05 when
            ' inclusive or 8.74 when not.
            If sVATIndicator = "I" Then
                sProfit = (dDocDiscTotal + dDocRoundingDownTotal) - (dDocDiscVAT + dDocRoundingDownVAT)
                sTotal = (dDocDiscTotal + dDocRoundingDownTotal)
            Else
                sProfit = (dDocDiscTotal + dDocRoundingDownTotal) - (dDocDiscVAT + dDocRoundingDownVAT)
                sTotal = (dDocDiscTotal + dDocRoundingDownTotal) - (dDocDiscVAT + dDocRoundingDownVAT)
            End If
            ' Rounds profit to two decimals by formatting it to text and converting it back, e.g.
            ' 3.456 becomes 3.46; TOTAL and VATAMNT are not rounded here.
            sProfit = Format(sProfit, "0.00")

            mySQLCmd = New MySqlCommand("INSERT INTO DTRANS (CO,TRANSNO,TTYPE,ACC,NAME,DATE,TIME,USERC,TILLNO,ACCPERIOD,DESCR1,TOTAL,PROFIT,TAXIND,VATAMNT) VALUES(@CO,@TRANSNO" _
                                                    & ",@TTYPE,@ACC,@NAME" _
                                                    & ",@DATE,@TIME" _
                                                    & ",@USERC,@TILLNO,@ACCPERIOD" _
                                                    & ",@DESCR1,@TOTAL,@PROFIT" _
                                                    & ",@TAXIND,@VATAMNT)", mySQLconn)
            ' Binding to SQLTrans places the insert in the caller's transaction, so it is
            ' committed or rolled back together with the caller's other statements.
            mySQLCmd.Transaction = SQLTrans
            mySQLCmd.Parameters.AddWithValue("@CO", sDebCo)
            mySQLCmd.Parameters.AddWithValue("@TRANSNO", sTransNo)
            mySQLCmd.Parameters.AddWithValue("@TTYPE", sTransactionType)
            mySQLCmd.Parameters.AddWithValue("@ACC", sDebAccCode)
            mySQLCmd.Parameters.AddWithValue("@NAME", sDebAccName)
            mySQLCmd.Parameters.AddWithValue("@DATE", Format(dTransDate, "yyyy-MM-dd"))
            mySQLCmd.Parameters.AddWithValue("@TIME", Format(Now, "HH:mm:ss"))
            mySQLCmd.Parameters.AddWithValue("@USERC", gsUserCode)
            mySQLCmd.Parameters.AddWithValue("@TILLNO", giTillNo.ToString)
            mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)
            mySQLCmd.Parameters.AddWithValue("@DESCR1", sDescr1)
            ' Example for a debtor cash sale (iValue -1) with the inclusive figures above: TOTAL
            ' -10.05, PROFIT -8.74, VATAMNT -1.31. The matching return writes the same values as
            ' positive amounts.
            mySQLCmd.Parameters.AddWithValue("@TOTAL", sTotal * iValue)
            mySQLCmd.Parameters.AddWithValue("@PROFIT", sProfit * iValue)
            mySQLCmd.Parameters.AddWithValue("@TAXIND", sVATIndicator)
            mySQLCmd.Parameters.AddWithValue("@VATAMNT", (dDocDiscVAT + dDocRoundingDownVAT) * iValue)

            ' A zero row count is reported and returns False, which lets the caller see that the
            ' insert did not happen.
            If mySQLCmd.ExecuteNonQuery() = 0 Then
                clsTopMostMessageBox.Show("Updating of DTRANS table failed !!!", "UPDATING DAILY TRANSACTION FILE", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Return False
            End If

            Return True

        Catch ex As Exception
            ' Exceptions are shown but not rethrown; the function then returns False, the Boolean
            ' default.
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try

    End Function

#End Region
#Region "User Till Draw Update"

    ''' <summary>
    ''' Posts a till draw (type 'TD') for the current till to both DTRANS and DTRANS2 with the same
    ''' values, inside the caller's transaction. The amount is the negated VAT-inclusive draw total,
    ''' so a draw of 50.00 is written as -50.00. Returns True only when both inserts add a row.
    ''' </summary>
    Private Function DTRANSDrawupdate(ByVal SQLTrans As MySqlTransaction) As Boolean

        Try

            'Update DTRANS
            mySQLCmd = New MySqlCommand("INSERT INTO DTRANS (CO,TRANSNO,TTYPE,ACC,NAME,DATE,TIME,USERC,TILLNO,TOTAL,ACCPERIOD,DESCR1) VALUES(@CO" _
                                         & ",@TRANSNO,'TD',@ACC,@NAME,@DATE,@TIME" _
                                         & ",@USERC,@TILLNO,@TOTAL,@ACCPERIOD,@DESCR1)", mySQLconn)
            mySQLCmd.Transaction = SQLTrans
            mySQLCmd.Parameters.AddWithValue("@CO", sPOSCo)
            mySQLCmd.Parameters.AddWithValue("@TRANSNO", sTillDrawNo)
            mySQLCmd.Parameters.AddWithValue("@ACC", sDrawExpCode)
            mySQLCmd.Parameters.AddWithValue("@NAME", sDrawExpDescr)
            mySQLCmd.Parameters.AddWithValue("@DATE", Format(dTransDate, "yyyy-MM-dd"))
            mySQLCmd.Parameters.AddWithValue("@TIME", Format(Now, "HH:mm:ss"))
            mySQLCmd.Parameters.AddWithValue("@USERC", gsUserCode)
            mySQLCmd.Parameters.AddWithValue("@TILLNO", giTillNo.ToString)
            mySQLCmd.Parameters.AddWithValue("@TOTAL", dDrawTotalIncl * -1)
            mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)
            mySQLCmd.Parameters.AddWithValue("@DESCR1", sDrawExpDetails)
            If mySQLCmd.ExecuteNonQuery() = 0 Then
                clsTopMostMessageBox.Show("Updating of DTRANS table failed !!!", "UPDATING DAILY TRANSACTION FILE", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Return False
            End If


            'Update DTRANS2
            mySQLCmd = New MySqlCommand("INSERT INTO DTRANS2 (CO,TRANSNO,TTYPE,ACC,NAME,DATE,TIME,USERC,TILLNO,TILLID,TOTAL,ACCPERIOD,DESCR1) VALUES(@CO" _
                                         & ",@TRANSNO,'TD',@ACC,@NAME,@DATE,@TIME" _
                                         & ",@USERC,@TILLNO,@TILLID,@TOTAL,@ACCPERIOD,@DESCR1)", mySQLconn)
            ' DTRANS2 carries an extra TILLID column, filled with the same till number as TILLNO.
            mySQLCmd.Transaction = SQLTrans
            mySQLCmd.Parameters.AddWithValue("@CO", sPOSCo)
            mySQLCmd.Parameters.AddWithValue("@TRANSNO", sTillDrawNo)
            mySQLCmd.Parameters.AddWithValue("@ACC", sDrawExpCode)
            mySQLCmd.Parameters.AddWithValue("@NAME", sDrawExpDescr)
            mySQLCmd.Parameters.AddWithValue("@DATE", Format(dTransDate, "yyyy-MM-dd"))
            mySQLCmd.Parameters.AddWithValue("@TIME", Format(Now, "HH:mm:ss"))
            mySQLCmd.Parameters.AddWithValue("@USERC", gsUserCode)
            mySQLCmd.Parameters.AddWithValue("@TILLNO", giTillNo.ToString)
            mySQLCmd.Parameters.AddWithValue("@TILLID", giTillNo.ToString)
            mySQLCmd.Parameters.AddWithValue("@TOTAL", dDrawTotalIncl * -1)
            mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)
            mySQLCmd.Parameters.AddWithValue("@DESCR1", sDrawExpDetails)
            If mySQLCmd.ExecuteNonQuery() = 0 Then
                clsTopMostMessageBox.Show("Updating of DTRANS2 table failed !!!", "UPDATING DAILY TRANSACTION FILE", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                ' Exit Function here leaves the return value at its False default, which matches
                ' the Return False after the first insert.
                Exit Function
            End If

            ' Assigning to the function name sets the return value; this is reached only after
            ' both rows are inserted.
            DTRANSDrawupdate = True

        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try

    End Function

#End Region
#End Region


#Region "End Of Day Procedures"
    ''' <summary>
    ''' Decides whether end of day may run for company SysCo, returning True only after every check
    ''' passes or is accepted. Both flags are compared with "Y" and "N": "Y" makes open table orders
    ''' or uncashed tills a hard stop, "N" asks the user instead, and any other value skips that
    ''' check's prompt and continues. Every early Exit Function returns False.
    ''' </summary>
    Function ValidateEndOfDay(SysCo As String, UserCloseTableOrders As String, UserCashupTillsBeforeEOD As String) As Boolean

        Dim bTableOrdersOpen As Boolean

        Try
            'Create database connection
            mySQLconn = New MySqlConnection(gsmySQLConnectString)
            mySQLconn.Open()

            ' End of day needs at least one unposted (PROCESSED = 'N') DTRANS row for the company;
            ' LIMIT 1 is enough because only the existence of a row is tested.
            mySQLCmd = New MySqlCommand("SELECT TRANSNO FROM DTRANS WHERE CO = @CO" _
                                        & " AND PROCESSED = 'N' LIMIT 1", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", SysCo)


            mySQLdtRead = mySQLCmd.ExecuteReader
            If Not mySQLdtRead.HasRows Then
                clsTopMostMessageBox.Show("End of day procedure cannot be executed as system does not contain any unposted transactions for company: " & SysCo & " !!!", "VALIDATING END OF DAY PROCEDURE", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                mySQLdtRead.Close()
                mySQLconn.Close()
                Exit Function
            End If

            mySQLdtRead.Close()


            'Check for open tables before EOD
            mySQLCmd = New MySqlCommand("SELECT DBSALESORDHD.DBACC,DBSALESORDHD.DBNAME,DBSALESORDHD.REPN,DBSALESORDHD.FLGIND,DBSALESORDHD.TRANSNO FROM DBSALESORDHD LEFT OUTER JOIN DBMAST ON DBMAST.CO = DBSALESORDHD.CO AND DBMAST.DBACC = DBSALESORDHD.DBACC WHERE DBSALESORDHD.CO = @CO AND DBSALESORDHD.STATUS = 'A' AND DBMAST.CATC = 'TABLES'", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", SysCo)
            ' Open table orders are active ('A') sales order headers whose debtor account is in
            ' the DBMAST category 'TABLES'. The WHERE test on DBMAST.CATC discards headers with no
            ' matching debtor, so only linked table accounts count.
            mySQLdtRead = mySQLCmd.ExecuteReader
            If mySQLdtRead.HasRows() = True Then
                bTableOrdersOpen = True
            End If
            mySQLdtRead.Close()

            If bTableOrdersOpen = True Then

                Select Case UserCloseTableOrders
                    Case "Y"
                        clsTopMostMessageBox.Show("Some table orders are still open !!! Cannot continue with end of day function", "VALIDATING END OF DAY PROCEDURE", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        mySQLconn.Close()
                        Exit Function
                    Case "N"
                        ' With "N", only an explicit No stops the run; Yes moves on to the till
                        ' checks.
                        If DialogResult.No = clsTopMostMessageBox.Show("Some table orders are still open !!! Continue with end of day function ?", "VALIDATING END OF DAY PROCEDURE", MessageBoxButtons.YesNo, MessageBoxIcon.Question) Then
                            mySQLconn.Close()
                            Exit Function
                        End If
                End Select

            End If

            'Check for logged in users
            mySQLCmd = New MySqlCommand("SELECT TILLNO FROM TILLM WHERE CO = @CO" _
                                        & " AND INUSE = 'Y' AND TILLNO <> @TILLNO", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", SysCo)
            ' The current till (giTillNo) is excluded, so only other tills marked in use trigger
            ' the prompt.
            mySQLCmd.Parameters.AddWithValue("@TILLNO", giTillNo.ToString)
            mySQLdtRead = mySQLCmd.ExecuteReader
            If mySQLdtRead.HasRows Then
                ' Logged-in tills only ever prompt; no flag turns this check into a hard stop.
                If DialogResult.No = clsTopMostMessageBox.Show("Till users are logged on/in use for company: " & SysCo & " !!! Continue with end of day function ?", "VALIDATING END OF DAY PROCEDURE", MessageBoxButtons.YesNo, MessageBoxIcon.Question) Then
                    mySQLdtRead.Close()
                    mySQLconn.Close()
                    Exit Function
                End If
            End If

            mySQLdtRead.Close()


            'Check for unbalanced till draws
            mySQLCmd = New MySqlCommand("SELECT TILLNO FROM TILLM WHERE CO = @CO" _
                                        & " AND TILLVAL <> 0", mySQLconn)
            ' A nonzero TILLVAL marks a till that has not been cashed up.
            mySQLCmd.Parameters.AddWithValue("@CO", SysCo)
            mySQLdtRead = mySQLCmd.ExecuteReader
            If mySQLdtRead.HasRows Then
                Select Case UserCashupTillsBeforeEOD
                    Case "Y"
                        clsTopMostMessageBox.Show("Tills not cashed up !!! Cannot continue with end of day function", "VALIDATING END OF DAY PROCEDURE", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        mySQLdtRead.Close()
                        mySQLconn.Close()
                        Exit Function
                    Case "N"
                        If DialogResult.No = clsTopMostMessageBox.Show("Tills not cashed up !!! Cash-up tills automatically to continue with end of day ?", "VALIDATING END OF DAY PROCEDURE", MessageBoxButtons.YesNo, MessageBoxIcon.Question) Then
                            mySQLdtRead.Close()
                            mySQLconn.Close()
                            Exit Function
                        Else
                            ' Auto cash-up runs only after the user agrees, and a failure stops
                            ' the end-of-day run. It opens and closes its own connection in
                            ' mySQLconn, so this one is closed first and reopened after it.
                            mySQLdtRead.Close()
                            mySQLconn.Close()
                            If UpdateEODAutoCashupTrans() = False Then
                                mySQLdtRead.Close()
                                mySQLconn.Close()
                                Exit Function
                            End If
                            mySQLconn.Open()
                        End If
                End Select
            End If

            mySQLdtRead.Close()


            'Check for unbalanced manager tills
            mySQLCmd = New MySqlCommand("SELECT TILLNO FROM USERPAYMV WHERE CO = @CO" _
                                        & " AND PAYMV <> 0", mySQLconn)
            ' Manager tills follow the same rule: any USERPAYMV row with a nonzero PAYMV counts as
            ' not cashed up and gets the same flag handling and prompts as the till check above.
            mySQLCmd.Parameters.AddWithValue("@CO", SysCo)
            mySQLdtRead = mySQLCmd.ExecuteReader
            If mySQLdtRead.HasRows Then
                Select Case UserCashupTillsBeforeEOD
                    Case "Y"
                        clsTopMostMessageBox.Show("Tills not cashed up !!! Cannot continue with end of day function", "VALIDATING END OF DAY PROCEDURE", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        mySQLdtRead.Close()
                        mySQLconn.Close()
                        Exit Function
                    Case "N"
                        If DialogResult.No = clsTopMostMessageBox.Show("Tills not cashed up !!! Cash-up tills automatically to continue with end of day ?", "VALIDATING END OF DAY PROCEDURE", MessageBoxButtons.YesNo, MessageBoxIcon.Question) Then
                            mySQLdtRead.Close()
                            mySQLconn.Close()
                            Exit Function
                        Else
                            mySQLdtRead.Close()
                            mySQLconn.Close()
                            ' As in the till check, the connection is closed before
                            ' UpdateEODAutoCashupTrans runs, and a False result ends the run.
                            If UpdateEODAutoCashupTrans() = False Then
                                mySQLdtRead.Close()
                                mySQLconn.Close()
                                Exit Function
                            End If
                        End If
                End Select
            End If

            mySQLdtRead.Close()
            mySQLconn.Close()

            ' Reached only when every check passed or the user chose to continue past it.
            Return True

        Catch ex As Exception
            ' CloseReaderAndConn is called before the error message is shown; the function then
            ' returns False.
            CloseReaderAndConn()
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try

    End Function

#End Region


End Class
