' Records the tender of a finished till transaction in MySQL, both as running totals per till and
' as split rows per transaction. Each method reads the shared aPaymType grid, with column 0
' holding the payment code and column 2 the amount. They also read the class fields dChange,
' sTransNo and dTransDate plus the company and account fields, and they write through the shared
' mySQLconn and mySQLCmd. USERPAYMV keeps one accumulated PAYMV per payment code, till and debtor
' company, while POSPAYMV and DBPAYMV get one inserted row per non-zero tender, with change netted
' off CASH or written as a CHANGE row. None of the methods commits or rolls back; each returns
' False after a zero-row write or an exception, and the caller decides what to do with the passed
' transaction.
Imports MySql.Data.MySqlClient
Imports System.Globalization

Partial Public Class POSFunct

    ''' <summary>
    ''' Every parameter is bound as a string, and the If coalesce turns a Nothing value into an
    ''' empty string. Amounts reach this helper already formatted with the invariant culture, so the
    ''' decimal separator is a point whatever the machine's locale.
    ''' </summary>
    Private Sub AddPaymSQLParam(ByVal SQLCmd As MySqlCommand, ByVal sName As String, ByVal sValue As String)
        SQLCmd.Parameters.AddWithValue(sName, If(sValue, ""))
    End Sub

    ''' <summary>
    ''' Adds this transaction's tender to the running USERPAYMV totals for the current till and
    ''' sDebCo. For each code with a non-zero amount it probes for an existing row, then adjusts
    ''' PAYMV in place or inserts a signed starting value. Afterwards any change handed back is
    ''' taken off the CASH total, or put back on it for returns. It returns False on the first
    ''' zero-row write.
    ''' </summary>
    Private Function USERPAYMVDebtorSaleRetPaymRefundupdate(ByVal SQLTrans As MySqlTransaction, ByVal SalesType As SalesTrans) As Boolean
        Try
            Dim iCount As Single

            For iCount = 0 To aPaymType.GetUpperBound(0)
                ' The empty check comes first and AndAlso short-circuits, so a blank amount is
                ' skipped without ever being compared with zero. A zero amount is skipped as well,
                ' so an unused tender creates no USERPAYMV row.
                If aPaymType(iCount, 2) <> "" AndAlso aPaymType(iCount, 2) <> 0 Then
                    mySQLCmd.Transaction = SQLTrans
                    ' This probe decides between UPDATE and INSERT. Its key is payment code, till
                    ' number and company, so each till keeps its own total per code.
                    mySQLCmd = New MySqlCommand("SELECT PAYMC FROM USERPAYMV WHERE PAYMC = @PAYMC AND TILLNO = @TILLNO AND CO = @CO", mySQLconn)
                    AddPaymSQLParam(mySQLCmd, "@PAYMC", aPaymType(iCount, 0))
                    AddPaymSQLParam(mySQLCmd, "@TILLNO", GlbConst.giTillNo.ToString)
                    AddPaymSQLParam(mySQLCmd, "@CO", sDebCo)
                    mySQLdtRead = mySQLCmd.ExecuteReader

                    If mySQLdtRead.HasRows Then
                        ' Debtor cash sales and account payments add the amount to the stored
                        ' total, while returns subtract it.
                        Select Case SalesType
                            Case SalesTrans.DebCashSale
                                mySQLCmd = New MySqlCommand("UPDATE USERPAYMV SET PAYMV = (PAYMV + @PAYMV) WHERE PAYMC = @PAYMC AND TILLNO = @TILLNO AND CO = @CO", mySQLconn)
                                AddPaymSQLParam(mySQLCmd, "@PAYMV", CDbl(aPaymType(iCount, 2)).ToString(CultureInfo.InvariantCulture))
                                AddPaymSQLParam(mySQLCmd, "@PAYMC", aPaymType(iCount, 0))
                                AddPaymSQLParam(mySQLCmd, "@TILLNO", GlbConst.giTillNo.ToString)
                                AddPaymSQLParam(mySQLCmd, "@CO", sDebCo)
                            Case SalesTrans.DebCashRet
                                mySQLCmd = New MySqlCommand("UPDATE USERPAYMV SET PAYMV = (PAYMV - @PAYMV) WHERE PAYMC = @PAYMC AND TILLNO = @TILLNO AND CO = @CO", mySQLconn)
                                AddPaymSQLParam(mySQLCmd, "@PAYMV", CDbl(aPaymType(iCount, 2)).ToString(CultureInfo.InvariantCulture))
                                AddPaymSQLParam(mySQLCmd, "@PAYMC", aPaymType(iCount, 0))
                                AddPaymSQLParam(mySQLCmd, "@TILLNO", GlbConst.giTillNo.ToString)
                                AddPaymSQLParam(mySQLCmd, "@CO", sDebCo)

                            Case SalesTrans.DebPaym
                                mySQLCmd = New MySqlCommand("UPDATE USERPAYMV SET PAYMV = (PAYMV + @PAYMV) WHERE PAYMC = @PAYMC AND TILLNO = @TILLNO AND CO = @CO", mySQLconn)
                                AddPaymSQLParam(mySQLCmd, "@PAYMV", CDbl(aPaymType(iCount, 2)).ToString(CultureInfo.InvariantCulture))
                                AddPaymSQLParam(mySQLCmd, "@PAYMC", aPaymType(iCount, 0))
                                AddPaymSQLParam(mySQLCmd, "@TILLNO", GlbConst.giTillNo.ToString)
                                AddPaymSQLParam(mySQLCmd, "@CO", sDebCo)
                        End Select
                    Else
                        ' With no row yet, sales and payments insert the amount as it stands, and
                        ' a return inserts it negated. That gives the same result as the update
                        ' branch applied to a zero start; for example, a return of 30 on a code
                        ' with no row stores -30.
                        Select Case SalesType
                            Case SalesTrans.DebCashSale
                                mySQLCmd = New MySqlCommand("INSERT INTO USERPAYMV (PAYMC,PAYMV,TILLNO,CO) VALUES(@PAYMC,@PAYMV,@TILLNO,@CO)", mySQLconn)
                                AddPaymSQLParam(mySQLCmd, "@PAYMC", aPaymType(iCount, 0))
                                AddPaymSQLParam(mySQLCmd, "@PAYMV", CDbl(aPaymType(iCount, 2)).ToString(CultureInfo.InvariantCulture))
                                AddPaymSQLParam(mySQLCmd, "@TILLNO", GlbConst.giTillNo.ToString)
                                AddPaymSQLParam(mySQLCmd, "@CO", sDebCo)
                            Case SalesTrans.DebCashRet
                                mySQLCmd = New MySqlCommand("INSERT INTO USERPAYMV (PAYMC,PAYMV,TILLNO,CO) VALUES(@PAYMC,@PAYMV,@TILLNO,@CO)", mySQLconn)
                                AddPaymSQLParam(mySQLCmd, "@PAYMC", aPaymType(iCount, 0))
                                AddPaymSQLParam(mySQLCmd, "@PAYMV", (aPaymType(iCount, 2) * -1).ToString(CultureInfo.InvariantCulture))
                                AddPaymSQLParam(mySQLCmd, "@TILLNO", GlbConst.giTillNo.ToString)
                                AddPaymSQLParam(mySQLCmd, "@CO", sDebCo)

                            Case SalesTrans.DebPaym
                                mySQLCmd = New MySqlCommand("INSERT INTO USERPAYMV (PAYMC,PAYMV,TILLNO,CO) VALUES(@PAYMC,@PAYMV,@TILLNO,@CO)", mySQLconn)
                                AddPaymSQLParam(mySQLCmd, "@PAYMC", aPaymType(iCount, 0))
                                AddPaymSQLParam(mySQLCmd, "@PAYMV", CDbl(aPaymType(iCount, 2)).ToString(CultureInfo.InvariantCulture))
                                AddPaymSQLParam(mySQLCmd, "@TILLNO", GlbConst.giTillNo.ToString)
                                AddPaymSQLParam(mySQLCmd, "@CO", sDebCo)
                        End Select
                    End If
                    ' The reader is closed only here, after the next command is built, and it must
                    ' be closed before ExecuteNonQuery. A MySQL connection cannot run another
                    ' command while a data reader is open on it.
                    mySQLdtRead.Close()

                    ' Zero affected rows counts as failure and ends the loop at once. Writes
                    ' already made for earlier codes are not undone by this method.
                    If mySQLCmd.ExecuteNonQuery = 0 Then
                        clsTopMostMessageBox.Show("Updating of USERPAYMV table failed !!!", "UPDATING USER PAYMENT TYPE AMOUNTS", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        mySQLdtRead.Close()
                        Return False
                    End If
                End If
            Next

            '  If user has CHANGE then update USERPAYMV table's CASH
            If dChange > 0 Then
                mySQLCmd = New MySqlCommand("SELECT PAYMC FROM USERPAYMV WHERE PAYMC = 'CASH' AND TILLNO = @TILLNO AND CO = @CO", mySQLconn)
                AddPaymSQLParam(mySQLCmd, "@TILLNO", GlbConst.giTillNo.ToString)
                AddPaymSQLParam(mySQLCmd, "@CO", sDebCo)
                mySQLdtRead = mySQLCmd.ExecuteReader

                If mySQLdtRead.HasRows Then
                    ' Sales and account payments take the change off CASH, while returns add it
                    ' back.
                    Select Case SalesType
                        Case SalesTrans.DebCashSale
                            mySQLCmd = New MySqlCommand("UPDATE USERPAYMV SET PAYMV = (PAYMV - @PAYMV) WHERE PAYMC = 'CASH' AND TILLNO = @TILLNO AND CO = @CO", mySQLconn)
                            AddPaymSQLParam(mySQLCmd, "@PAYMV", dChange.ToString(CultureInfo.InvariantCulture))
                            AddPaymSQLParam(mySQLCmd, "@TILLNO", GlbConst.giTillNo.ToString)
                            AddPaymSQLParam(mySQLCmd, "@CO", sDebCo)
                        Case SalesTrans.DebCashRet
                            mySQLCmd = New MySqlCommand("UPDATE USERPAYMV SET PAYMV = (PAYMV + @PAYMV) WHERE PAYMC = 'CASH' AND TILLNO = @TILLNO AND CO = @CO", mySQLconn)
                            AddPaymSQLParam(mySQLCmd, "@PAYMV", dChange.ToString(CultureInfo.InvariantCulture))
                            AddPaymSQLParam(mySQLCmd, "@TILLNO", GlbConst.giTillNo.ToString)
                            AddPaymSQLParam(mySQLCmd, "@CO", sDebCo)

                        Case SalesTrans.DebPaym
                            mySQLCmd = New MySqlCommand("UPDATE USERPAYMV SET PAYMV = (PAYMV - @PAYMV) WHERE PAYMC = 'CASH' AND TILLNO = @TILLNO AND CO = @CO", mySQLconn)
                            AddPaymSQLParam(mySQLCmd, "@PAYMV", dChange.ToString(CultureInfo.InvariantCulture))
                            AddPaymSQLParam(mySQLCmd, "@TILLNO", GlbConst.giTillNo.ToString)
                            AddPaymSQLParam(mySQLCmd, "@CO", sDebCo)
                    End Select
                Else
                    ' Without a CASH row, sales and payments insert -dChange and returns insert
                    ' +dChange, matching the update branch applied to zero.
                    Select Case SalesType
                        Case SalesTrans.DebCashSale
                            mySQLCmd = New MySqlCommand("INSERT INTO USERPAYMV (PAYMC,PAYMV,TILLNO,CO) VALUES('CASH',@PAYMV,@TILLNO,@CO)", mySQLconn)
                            AddPaymSQLParam(mySQLCmd, "@PAYMV", (dChange * -1).ToString(CultureInfo.InvariantCulture))
                            AddPaymSQLParam(mySQLCmd, "@TILLNO", GlbConst.giTillNo.ToString)
                            AddPaymSQLParam(mySQLCmd, "@CO", sDebCo)
                        Case SalesTrans.DebCashRet
                            mySQLCmd = New MySqlCommand("INSERT INTO USERPAYMV (PAYMC,PAYMV,TILLNO,CO) VALUES('CASH',@PAYMV,@TILLNO,@CO)", mySQLconn)
                            AddPaymSQLParam(mySQLCmd, "@PAYMV", dChange.ToString(CultureInfo.InvariantCulture))
                            AddPaymSQLParam(mySQLCmd, "@TILLNO", GlbConst.giTillNo.ToString)
                            AddPaymSQLParam(mySQLCmd, "@CO", sDebCo)

                        Case SalesTrans.DebPaym
                            mySQLCmd = New MySqlCommand("INSERT INTO USERPAYMV (PAYMC,PAYMV,TILLNO,CO) VALUES('CASH',@PAYMV,@TILLNO,@CO)", mySQLconn)
                            AddPaymSQLParam(mySQLCmd, "@PAYMV", (dChange * -1).ToString(CultureInfo.InvariantCulture))
                            AddPaymSQLParam(mySQLCmd, "@TILLNO", GlbConst.giTillNo.ToString)
                            AddPaymSQLParam(mySQLCmd, "@CO", sDebCo)
                    End Select
                End If
                mySQLdtRead.Close()

                If mySQLCmd.ExecuteNonQuery = 0 Then
                    clsTopMostMessageBox.Show("Updating of USERPAYMV table failed !!!", "UPDATING USER PAYMENT TYPE AMOUNTS", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                    mySQLdtRead.Close()
                    Return False
                End If
            End If

            Return True

        Catch ex As Exception
            ' After the message the function falls through End Function and returns False, the
            ' default Boolean value.
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try
    End Function

    ''' <summary>
    ''' Inserts one POSPAYMV split row per non-zero tender, using TTYPE "CS" for a cash sale and
    ''' "CR" for a cash return, under sPOSCo. When CASH is among the tenders, the change is netted
    ''' off that row inside the SQL. Otherwise a separate CHANGE row of -dChange is added after the
    ''' loop. It returns True only when every insert affected a row.
    ''' </summary>
    Private Function POSPAYMVCashSaleRetupdate(ByVal SQLTrans As MySqlTransaction, ByVal SalesType As SalesTrans) As Boolean
        Dim iCount As Single, dCash As Double = 0, bCashRefund As Boolean
        Dim sTTypeSadex As String = ""

        Select Case SalesType
            Case SalesTrans.CashSale
                sTTypeSadex = "CS"
            Case SalesTrans.CashRet
                sTTypeSadex = "CR"
        End Select

        mySQLCmd.Transaction = SQLTrans

        Try
            For iCount = 0 To aPaymType.GetUpperBound(0)
                ' Both the code and the amount must be non-empty and the amount non-zero. The
                ' empty tests precede the numeric compare, so AndAlso never compares a blank
                ' amount with zero.
                If aPaymType(iCount, 0) <> "" AndAlso aPaymType(iCount, 2) <> "" AndAlso aPaymType(iCount, 2) <> 0 Then
                    ' bCashRefund notes that a CASH row was written, so the change is not given
                    ' its own row later. dCash is reset to 0 for other codes, so change comes off
                    ' the CASH row only.
                    If aPaymType(iCount, 0) = "CASH" Then
                        bCashRefund = True
                        dCash = dChange
                    Else
                        dCash = 0
                    End If

                    Select Case SalesType
                        Case SalesTrans.CashSale
                            ' PAYMV is computed in SQL as amount minus @CASH. Example: an 80 sale
                            ' paid with 100 CASH and 10 CARD, dChange 30. The CASH row stores 70
                            ' and the CARD row stores 10, so the rows sum to the sale.
                            mySQLCmd = New MySqlCommand("INSERT INTO POSPAYMV (TRANSNO,TTYPE,DATE,TIME,PAYMC,PAYMV,TILLNO,CO) VALUES(@TRANSNO,@TTYPE,@DATE,@TIME,@PAYMC,(@PAYMV - @CASH),@TILLNO,@CO)", mySQLconn)
                            AddPaymSQLParam(mySQLCmd, "@TRANSNO", sTransNo)
                            AddPaymSQLParam(mySQLCmd, "@TTYPE", sTTypeSadex)
                            ' DATE comes from the transaction date, but TIME is read from the
                            ' clock at each insert, so rows of one transaction can differ by a
                            ' second.
                            AddPaymSQLParam(mySQLCmd, "@DATE", Format(dTransDate, "yyyy-MM-dd"))
                            AddPaymSQLParam(mySQLCmd, "@TIME", Format(Now, "HH:mm:ss"))
                            AddPaymSQLParam(mySQLCmd, "@PAYMC", aPaymType(iCount, 0))
                            AddPaymSQLParam(mySQLCmd, "@PAYMV", CDbl(aPaymType(iCount, 2)).ToString(CultureInfo.InvariantCulture))
                            AddPaymSQLParam(mySQLCmd, "@CASH", dCash.ToString(CultureInfo.InvariantCulture))
                            AddPaymSQLParam(mySQLCmd, "@TILLNO", GlbConst.giTillNo.ToString)
                            AddPaymSQLParam(mySQLCmd, "@CO", sPOSCo)
                        ' Returns negate the difference in SQL. Example: an amount of -50 on CARD
                        ' with dCash 0 stores (-50 - 0) * -1 = 50.
                        Case SalesTrans.CashRet
                            'POSPAYMV's PAYMV field must not be negative
                            mySQLCmd = New MySqlCommand("INSERT INTO POSPAYMV (TRANSNO,TTYPE,DATE,TIME,PAYMC,PAYMV,TILLNO,CO) VALUES(@TRANSNO,@TTYPE,@DATE,@TIME,@PAYMC,((@PAYMV - @CASH) * -1),@TILLNO,@CO)", mySQLconn)
                            AddPaymSQLParam(mySQLCmd, "@TRANSNO", sTransNo)
                            AddPaymSQLParam(mySQLCmd, "@TTYPE", sTTypeSadex)
                            AddPaymSQLParam(mySQLCmd, "@DATE", Format(dTransDate, "yyyy-MM-dd"))
                            AddPaymSQLParam(mySQLCmd, "@TIME", Format(Now, "HH:mm:ss"))
                            AddPaymSQLParam(mySQLCmd, "@PAYMC", aPaymType(iCount, 0))
                            AddPaymSQLParam(mySQLCmd, "@PAYMV", CDbl(aPaymType(iCount, 2)).ToString(CultureInfo.InvariantCulture))
                            AddPaymSQLParam(mySQLCmd, "@CASH", dCash.ToString(CultureInfo.InvariantCulture))
                            AddPaymSQLParam(mySQLCmd, "@TILLNO", GlbConst.giTillNo.ToString)
                            AddPaymSQLParam(mySQLCmd, "@CO", sPOSCo)
                    End Select

                    ' The first insert that affects no row stops the method, and rows already
                    ' inserted for earlier codes are left as they are.
                    If mySQLCmd.ExecuteNonQuery = 0 Then
                        clsTopMostMessageBox.Show("Updating of POSPAYMV table failed !!!", "UPDATING TRANSACTION PAYMENT SPLITS", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        Return False
                    End If
                End If
            Next

            ' This block is reached only when no CASH tender was written and dChange is not zero,
            ' and any non-zero dChange qualifies. Example: 100 CARD on an 80 sale with dChange 20
            ' stores a CARD row of 100 and a CHANGE row of -20, summing to 80. The same -dChange
            ' sign is used for returns.
            If bCashRefund = False Then
                If dChange <> 0 Then
                    '  --- Change handling
                    mySQLCmd = New MySqlCommand("INSERT INTO POSPAYMV (TRANSNO,TTYPE,DATE,TIME,PAYMC,PAYMV,TILLNO,CO) VALUES(@TRANSNO,@TTYPE,@DATE,@TIME,'CHANGE',@PAYMV,@TILLNO,@CO)", mySQLconn)
                    AddPaymSQLParam(mySQLCmd, "@TRANSNO", sTransNo)
                    AddPaymSQLParam(mySQLCmd, "@TTYPE", sTTypeSadex)
                    AddPaymSQLParam(mySQLCmd, "@DATE", Format(dTransDate, "yyyy-MM-dd"))
                    AddPaymSQLParam(mySQLCmd, "@TIME", Format(Now, "HH:mm:ss"))
                    AddPaymSQLParam(mySQLCmd, "@PAYMV", (dChange * -1).ToString(CultureInfo.InvariantCulture))
                    AddPaymSQLParam(mySQLCmd, "@TILLNO", GlbConst.giTillNo.ToString)
                    AddPaymSQLParam(mySQLCmd, "@CO", sPOSCo)

                    If mySQLCmd.ExecuteNonQuery = 0 Then
                        clsTopMostMessageBox.Show("Updating of POSPAYMV table failed !!!", "UPDATING TRANSACTION PAYMENT SPLITS", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        Return False
                    End If
                End If
            End If

            Return True

        Catch ex As Exception
            ' After the message the function falls through and returns the default False.
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try
    End Function

    ''' <summary>
    ''' Does the debtor version of the POSPAYMV split writing, inserting DBPAYMV rows tagged with
    ''' sDebAccCode, sDebAccName and sDebCo. TTYPE is "DCS", "DCR" or "DAP" according to SalesType.
    ''' The netting rules match the POSPAYMV writer: CASH absorbs the change, and otherwise a CHANGE
    ''' row is added.
    ''' </summary>
    Private Function DBPAYMVDebtorSaleRetPaymRefundupdate(ByVal SQLTrans As MySqlTransaction, ByVal SalesType As SalesTrans) As Boolean
        Dim iCount As Single, dCash As Double = 0, bCashRefund As Boolean
        Dim sTTypeSadex As String = ""

        Select Case SalesType
            Case SalesTrans.DebCashSale
                sTTypeSadex = "DCS" '- Debtor Cash Sale
            Case SalesTrans.DebCashRet
                sTTypeSadex = "DCR" '- Debtor Cash Return
            Case SalesTrans.DebPaym
                sTTypeSadex = "DAP" '- Debtor Account Payment
        End Select

        mySQLCmd.Transaction = SQLTrans

        Try
            For iCount = 0 To aPaymType.GetUpperBound(0)
                ' Uses the same filter as the POSPAYMV writer, so blank or zero tenders produce no
                ' DBPAYMV row.
                If aPaymType(iCount, 0) <> "" AndAlso aPaymType(iCount, 2) <> "" AndAlso aPaymType(iCount, 2) <> 0 Then
                    ' Change is subtracted only on the CASH row; every other code gets dCash 0 and
                    ' is stored at its full amount.
                    If aPaymType(iCount, 0) = "CASH" Then
                        bCashRefund = True
                        dCash = dChange
                    Else
                        dCash = 0
                    End If

                    Select Case SalesType
                        Case SalesTrans.DebCashSale
                            ' Example: a debtor cash sale of 80 paid with 100 CASH and dChange 20
                            ' stores 80 on the CASH row.
                            mySQLCmd = New MySqlCommand("INSERT INTO DBPAYMV (DBACC,TRANSNO,TTYPE,DATE,TIME,PAYMC,PAYMV,TILLNO,CO,DBNAME) VALUES(@DBACC,@TRANSNO,@TTYPE,@DATE,@TIME,@PAYMC,(@PAYMV - @CASH),@TILLNO,@CO,@DBNAME)", mySQLconn)
                            AddPaymSQLParam(mySQLCmd, "@DBACC", sDebAccCode)
                            AddPaymSQLParam(mySQLCmd, "@TRANSNO", sTransNo)
                            AddPaymSQLParam(mySQLCmd, "@TTYPE", sTTypeSadex)
                            AddPaymSQLParam(mySQLCmd, "@DATE", Format(dTransDate, "yyyy-MM-dd"))
                            AddPaymSQLParam(mySQLCmd, "@TIME", Format(Now, "HH:mm:ss"))
                            AddPaymSQLParam(mySQLCmd, "@PAYMC", aPaymType(iCount, 0))
                            AddPaymSQLParam(mySQLCmd, "@PAYMV", CDbl(aPaymType(iCount, 2)).ToString(CultureInfo.InvariantCulture))
                            AddPaymSQLParam(mySQLCmd, "@CASH", dCash.ToString(CultureInfo.InvariantCulture))
                            AddPaymSQLParam(mySQLCmd, "@TILLNO", GlbConst.giTillNo.ToString)
                            AddPaymSQLParam(mySQLCmd, "@CO", sDebCo)
                            AddPaymSQLParam(mySQLCmd, "@DBNAME", sDebAccName)
                        ' A debtor return negates amount minus change in SQL, so -40 with no
                        ' change is stored as 40.
                        Case SalesTrans.DebCashRet
                            'DBPAYMV's PAYMV field must not be negative
                            mySQLCmd = New MySqlCommand("INSERT INTO DBPAYMV (DBACC,TRANSNO,TTYPE,DATE,TIME,PAYMC,PAYMV,TILLNO,CO,DBNAME) VALUES(@DBACC,@TRANSNO,@TTYPE,@DATE,@TIME,@PAYMC,((@PAYMV - @CASH) * -1),@TILLNO,@CO,@DBNAME)", mySQLconn)
                            AddPaymSQLParam(mySQLCmd, "@DBACC", sDebAccCode)
                            AddPaymSQLParam(mySQLCmd, "@TRANSNO", sTransNo)
                            AddPaymSQLParam(mySQLCmd, "@TTYPE", sTTypeSadex)
                            AddPaymSQLParam(mySQLCmd, "@DATE", Format(dTransDate, "yyyy-MM-dd"))
                            AddPaymSQLParam(mySQLCmd, "@TIME", Format(Now, "HH:mm:ss"))
                            AddPaymSQLParam(mySQLCmd, "@PAYMC", aPaymType(iCount, 0))
                            AddPaymSQLParam(mySQLCmd, "@PAYMV", CDbl(aPaymType(iCount, 2)).ToString(CultureInfo.InvariantCulture))
                            AddPaymSQLParam(mySQLCmd, "@CASH", dCash.ToString(CultureInfo.InvariantCulture))
                            AddPaymSQLParam(mySQLCmd, "@TILLNO", GlbConst.giTillNo.ToString)
                            AddPaymSQLParam(mySQLCmd, "@CO", sDebCo)
                            AddPaymSQLParam(mySQLCmd, "@DBNAME", sDebAccName)
                        ' An account payment uses the same unsigned formula as a sale, amount
                        ' minus @CASH.
                        Case SalesTrans.DebPaym
                            mySQLCmd = New MySqlCommand("INSERT INTO DBPAYMV (DBACC,TRANSNO,TTYPE,DATE,TIME,PAYMC,PAYMV,TILLNO,CO,DBNAME) VALUES(@DBACC,@TRANSNO,@TTYPE,@DATE,@TIME,@PAYMC,(@PAYMV - @CASH),@TILLNO,@CO,@DBNAME)", mySQLconn)
                            AddPaymSQLParam(mySQLCmd, "@DBACC", sDebAccCode)
                            AddPaymSQLParam(mySQLCmd, "@TRANSNO", sTransNo)
                            AddPaymSQLParam(mySQLCmd, "@TTYPE", sTTypeSadex)
                            AddPaymSQLParam(mySQLCmd, "@DATE", Format(dTransDate, "yyyy-MM-dd"))
                            AddPaymSQLParam(mySQLCmd, "@TIME", Format(Now, "HH:mm:ss"))
                            AddPaymSQLParam(mySQLCmd, "@PAYMC", aPaymType(iCount, 0))
                            AddPaymSQLParam(mySQLCmd, "@PAYMV", CDbl(aPaymType(iCount, 2)).ToString(CultureInfo.InvariantCulture))
                            AddPaymSQLParam(mySQLCmd, "@CASH", dCash.ToString(CultureInfo.InvariantCulture))
                            AddPaymSQLParam(mySQLCmd, "@TILLNO", GlbConst.giTillNo.ToString)
                            AddPaymSQLParam(mySQLCmd, "@CO", sDebCo)
                            AddPaymSQLParam(mySQLCmd, "@DBNAME", sDebAccName)
                    End Select

                    ' The first zero-row insert ends the method with False, and earlier rows are
                    ' not removed.
                    If mySQLCmd.ExecuteNonQuery = 0 Then
                        clsTopMostMessageBox.Show("Updating of DBPAYMV table failed !!!", "UPDATING TRANSACTION PAYMENT SPLITS", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        Return False
                    End If
                End If
            Next

            ' When no CASH tender absorbed the change, a separate CHANGE row of -dChange records
            ' it for the debtor account, for all three transaction types alike.
            If bCashRefund = False Then
                If dChange <> 0 Then
                    '  --- Change handling
                    'DBPAYMV's PAYMV field must be negative
                    mySQLCmd = New MySqlCommand("INSERT INTO DBPAYMV (DBACC,TRANSNO,TTYPE,DATE,TIME,PAYMC,PAYMV,TILLNO,CO,DBNAME) VALUES(@DBACC,@TRANSNO,@TTYPE,@DATE,@TIME,'CHANGE',@PAYMV,@TILLNO,@CO,@DBNAME)", mySQLconn)
                    AddPaymSQLParam(mySQLCmd, "@DBACC", sDebAccCode)
                    AddPaymSQLParam(mySQLCmd, "@TRANSNO", sTransNo)
                    AddPaymSQLParam(mySQLCmd, "@TTYPE", sTTypeSadex)
                    AddPaymSQLParam(mySQLCmd, "@DATE", Format(dTransDate, "yyyy-MM-dd"))
                    AddPaymSQLParam(mySQLCmd, "@TIME", Format(Now, "HH:mm:ss"))
                    AddPaymSQLParam(mySQLCmd, "@PAYMV", (dChange * -1).ToString(CultureInfo.InvariantCulture))
                    AddPaymSQLParam(mySQLCmd, "@TILLNO", GlbConst.giTillNo.ToString)
                    AddPaymSQLParam(mySQLCmd, "@CO", sDebCo)
                    AddPaymSQLParam(mySQLCmd, "@DBNAME", sDebAccName)

                    ' The single CHANGE insert is checked the same way as the split rows.
                    If mySQLCmd.ExecuteNonQuery = 0 Then
                        clsTopMostMessageBox.Show("Updating of DBPAYMV table failed !!!", "UPDATING TRANSACTION PAYMENT SPLITS", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        Return False
                    End If
                End If
            End If

            Return True

        Catch ex As Exception
            ' Besides the message and the default False return, this handler sets the shared
            ' bError flag, which the USERPAYMV and POSPAYMV writers' handlers do not do.
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            bError = True
        End Try
    End Function

End Class
