Imports System.Globalization
Imports MySql.Data.MySqlClient

Partial Public Class POSFunct

    Private Function ANNTILLVEndOfDayupdate(ByVal SQLTrans As MySqlTransaction) As Boolean
        Try
            ' This sets a property on the command left by an earlier call, so mySQLCmd must
            ' already hold an instance or this throws before any work starts.
            mySQLCmd.Transaction = SQLTrans
            'Check if there are any rows on which to process
            mySQLCmd = New MySqlCommand("SELECT PAYMV FROM USERCASHUP WHERE CO = @CO LIMIT 1", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
            mySQLdtRead = mySQLCmd.ExecuteReader
            If mySQLdtRead.HasRows = False Then
                'Close datareader and exit
                mySQLdtRead.Close()
                Return True
            End If
            'Close datareader
            mySQLdtRead.Close()
            'Update ANNTILLV (ANNUAL TILL FILE - VARIENCE USERS TO CASHUP) table with DAILY USERCASHUP data at end of day to be purged after monthly cash up day
            mySQLCmd = New MySqlCommand("INSERT INTO ANNTILLV (USERC,PAYMC,PAYMV,TILLNO,CO,DATE,TIME,CASHUPVAR,VOIDS,CASHUPS,CASHUPNO," _
                                        & "OFLOAT,CFLOAT,FLOATVAR) SELECT USERCASHUP.USERC,USERCASHUP.PAYMC,USERCASHUP.PAYMV,USERCASHUP.TILLNO," _
                                        & "USERCASHUP.CO,USERCASHUP.DATE,USERCASHUP.TIME,USERCASHUP.CASHUPVAR,TILLM.VOIDS,TILLM.CASHUP,USERCASHUP.CASHUPNO," _
                                        & "USERCASHUP.OFLOAT,USERCASHUP.CFLOAT,USERCASHUP.FLOATVAR FROM USERCASHUP,TILLM WHERE USERCASHUP.CO = @CO " _
                                        & "AND USERCASHUP.PAYMV <> '0' AND TILLM.CO = @CO AND TILLM.TILLNO = USERCASHUP.TILLNO", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
            ' Only cash-ups with PAYMV other than '0' and a matching TILLM till are archived. If
            ' none qualify, nothing is archived and USERCASHUP is still cleared.
            If mySQLCmd.ExecuteNonQuery() < 0 Then
                clsTopMostMessageBox.Show("Updating of ANNTILLV table failed !!!", "UPDATING ANNUAL TILL FILE",
                                       MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Return False
            End If
            'Clearing USERCASHUP (USERS CASHUP FILE) table at end of day
            mySQLCmd = New MySqlCommand("DELETE FROM USERCASHUP WHERE CO = @CO", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
            If mySQLCmd.ExecuteNonQuery() = 0 Then
                clsTopMostMessageBox.Show("Clearing of USERCASHUP table failed !!!", "CLEARING USER CASHUP FILE",
                                       MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Return False
            End If
            ANNTILLVEndOfDayupdate = True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString,
                                   MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try
    End Function

    Public Function EODLOGEndOfDayStart() As Boolean
        Try
            ' This opens a fresh connection into the shared field, and it is closed again before a
            ' normal return.
            mySQLconn = New MySqlConnection(gsmySQLConnectString)
            mySQLconn.Open()
            'Update EODLOG (END OF DAY LOG) table with POS STARTED information
            mySQLCmd = New MySqlCommand("INSERT INTO EODLOG (CO,DATE,TIME,USERC,ACCPERIOD,UNAME,EODPROCESS) VALUES(" _
                                        & "@CO,'" & Format(Now, "yyyy-MM-dd") & "','" _
                                        & Format(Now, "HH:mm:ss") & "',@USERC," _
                                        & "@ACCPERIOD,@UNAME,'" _
                                        & "STARTED (TILL)" & "')", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
            mySQLCmd.Parameters.AddWithValue("@USERC", gsUserCode)
            mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)
            mySQLCmd.Parameters.AddWithValue("@UNAME", gsUserName)
            If mySQLCmd.ExecuteNonQuery() = 0 Then
                clsTopMostMessageBox.Show("Updating of EODLOG table failed !!!", "UPDATING END OF DAY START LOG FILE",
                                       MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                mySQLconn.Close()
                Exit Function
            End If
            mySQLconn.Close()
            EODLOGEndOfDayStart = True
        Catch ex As Exception
            If mySQLconn IsNot Nothing Then mySQLconn.Close()
            clsTopMostMessageBox.Show("Error: " & ex.Message, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try
    End Function

    Public Function EODLOGEndOfDayEnd() As Boolean
        Try
            mySQLconn = New MySqlConnection(gsmySQLConnectString)
            mySQLconn.Open()
            'Update EODLOG (END OF DAY LOG) table to END OF DAY Completed
            mySQLCmd = New MySqlCommand("INSERT INTO EODLOG (CO,DATE,TIME,USERC,ACCPERIOD,UNAME,EODPROCESS) VALUES(" _
                                        & "@CO,'" & Format(Now, "yyyy-MM-dd") & "','" _
                                        & Format(Now, "HH:mm:ss") & "',@USERC," _
                                        & "@ACCPERIOD,@UNAME,'" _
                                        & "COMPLETED (TILL)" & "')", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
            mySQLCmd.Parameters.AddWithValue("@USERC", gsUserCode)
            mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)
            mySQLCmd.Parameters.AddWithValue("@UNAME", gsUserName)
            If mySQLCmd.ExecuteNonQuery() = 0 Then
                clsTopMostMessageBox.Show("Updating of EODLOG table failed !!!", "UPDATING END OF DAY COMPLETED LOG FILE",
                                       MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                ' Exit Function here leaves the result False.
                Exit Function
            End If
            mySQLconn.Close()
            EODLOGEndOfDayEnd = True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try
    End Function

    Private Function POSNUMBResetCashSaleRetNo(ByVal SQLTrans As MySqlTransaction) As Boolean
        Try
            mySQLCmd.Transaction = SQLTrans
            'Reset numbering at the end of day for Cash Sales and Cash Returns
            mySQLCmd = New MySqlCommand("UPDATE POSNUMB SET CASHSALENO = '0',CASHRETNO = '0' WHERE CO = @CO", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
            If mySQLCmd.ExecuteNonQuery() = 0 Then
                clsTopMostMessageBox.Show("Updating of POSNUMB table failed !!!", "RESET CASH SALES AND CASH RETURNS NUMBERING AT END OF DAY",
                                       MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Return False
            End If
            POSNUMBResetCashSaleRetNo = True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString,
                                   MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try
    End Function

    Private Function POSINVHDClearCashSalesRetsDays(ByVal SQLTrans As MySqlTransaction) As Boolean
        Try
            'Check if there are any rows on which to process
            mySQLCmd = New MySqlCommand("SELECT DATE FROM POSINVHD WHERE CO = @CO AND DATEDIFF('" & Format(dTransDate, "yyyy-MM-dd") & "',DATE) > " & iCashSaleRetDaysClear.ToString & " LIMIT 1", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
            mySQLdtRead = mySQLCmd.ExecuteReader
            If mySQLdtRead.HasRows = False Then
                'Close datareader and exit
                mySQLdtRead.Close()
                Return True
            End If
            'Close datareader
            mySQLdtRead.Close()
            mySQLCmd.Transaction = SQLTrans
            'Clear POSINVHD table at end of day of Cash Sales and Returns Transactions based on number of days kept on file in POSADMIN table pSAVECASHSALEDAYS
            mySQLCmd = New MySqlCommand("DELETE FROM POSINVHD WHERE CO = @CO AND DATEDIFF('" & Format(dTransDate, "yyyy-MM-dd") & "',DATE) > " & iCashSaleRetDaysClear.ToString & "", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
            If mySQLCmd.ExecuteNonQuery() = 0 Then
                clsTopMostMessageBox.Show("Clearing of POSINVHD table failed !!!", "CLEARING CASH SALES AND CASH RETURNS TRANSACTIONS AT END OF DAY",
                                       MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Return False
            End If
            POSINVHDClearCashSalesRetsDays = True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString,
                                   MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try
    End Function

    Private Function POSINVDTClearCashSalesRetsDays(ByVal SQLTrans As MySqlTransaction) As Boolean
        Try
            'Check if there are any rows on which to process
            mySQLCmd = New MySqlCommand("SELECT DATE FROM POSINVDT WHERE CO = @CO AND DATEDIFF('" & Format(dTransDate, "yyyy-MM-dd") & "',DATE) > " & iCashSaleRetDaysClear.ToString & " LIMIT 1", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
            mySQLdtRead = mySQLCmd.ExecuteReader
            If mySQLdtRead.HasRows = False Then
                'Close datareader and exit
                mySQLdtRead.Close()
                Return True
            End If
            'Close datareader
            mySQLdtRead.Close()
            mySQLCmd.Transaction = SQLTrans
            'Clear POSINVDT tableat end of day of Cash Sales and Returns Transactions based on number of days kept on file in POSADMIN table pSAVECASHSALEDAYS
            mySQLCmd = New MySqlCommand("DELETE FROM POSINVDT WHERE CO = @CO AND DATEDIFF('" & Format(dTransDate, "yyyy-MM-dd") & "',DATE) > " & iCashSaleRetDaysClear.ToString & "", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
            If mySQLCmd.ExecuteNonQuery() = 0 Then
                clsTopMostMessageBox.Show("Clearing of POSINVDT table failed !!!", "CLEARING CASH SALES AND CASH RETURNS TRANSACTIONS AT END OF DAY",
                                       MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Return False
            End If
            POSINVDTClearCashSalesRetsDays = True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try
    End Function

    Private Function DBINVHDTEMPClearDebtorSalesRets(ByVal SQLTrans As MySqlTransaction) As Boolean
        Try
            'Check if there are any rows on which to process
            mySQLCmd = New MySqlCommand("SELECT TRANSNO FROM DBINVHDTEMP WHERE CO = @CO LIMIT 1", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
            mySQLdtRead = mySQLCmd.ExecuteReader
            If mySQLdtRead.HasRows = False Then
                'Close datareader and exit
                mySQLdtRead.Close()
                Return True
            End If
            'Close datareader
            mySQLdtRead.Close()
            mySQLCmd.Transaction = SQLTrans
            'Clear DBINVHDTEMP TEMPORARY SALES AND RETURNS table (should always be Empty - out in case transactions remain after EODLOG started process)
            mySQLCmd = New MySqlCommand("DELETE FROM DBINVHDTEMP WHERE CO = @CO", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
            If mySQLCmd.ExecuteNonQuery() = 0 Then
                clsTopMostMessageBox.Show("Clearing of DBINVHDTEMP table failed !!!", "CLEARING DEBTORS SALES AND RETURNS TEMP TABLET AT END OF DAY",
                                       MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Return False
            End If
            DBINVHDTEMPClearDebtorSalesRets = True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try
    End Function

    Private Function DBINVDTTEMPClearDebtorSalesRets(ByVal SQLTrans As MySqlTransaction) As Boolean
        Try
            'Check if there are any rows on which to process
            mySQLCmd = New MySqlCommand("SELECT TRANSNO FROM DBINVDTTEMP WHERE CO = @CO LIMIT 1", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
            mySQLdtRead = mySQLCmd.ExecuteReader
            If mySQLdtRead.HasRows = False Then
                'Close datareader and exit
                mySQLdtRead.Close()
                Return True
            End If
            'Close datareader
            mySQLdtRead.Close()
            mySQLCmd.Transaction = SQLTrans
            'Clear DBINVDTTEMP TEMPORARY SALES AND RETURNS table (should always be Empty - out in case transactions remain after EODLOG started process)
            mySQLCmd = New MySqlCommand("DELETE FROM DBINVDTTEMP WHERE CO = @CO", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
            If mySQLCmd.ExecuteNonQuery() = 0 Then
                clsTopMostMessageBox.Show("Clearing of DBINVDTTEMP table failed !!!", "CLEARING DEBTORS SALES AND RETURNS TEMP TABLET AT END OF DAY",
                                       MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Return False
            End If
            DBINVDTTEMPClearDebtorSalesRets = True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try
    End Function

    Private Function POSPAYMVClearCashSalesRetsDays(ByVal SQLTrans As MySqlTransaction) As Boolean
        Try
            'Check if there are any rows on which to process
            mySQLCmd = New MySqlCommand("SELECT DATE FROM POSPAYMV WHERE CO = @CO AND DATEDIFF('" & Format(dTransDate, "yyyy-MM-dd") & "',DATE) > " & iCashSaleRetDaysClear.ToString & " LIMIT 1", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
            mySQLdtRead = mySQLCmd.ExecuteReader
            If mySQLdtRead.HasRows = False Then
                'Close datareader and exit
                mySQLdtRead.Close()
                Return True
            End If
            'Close datareader
            mySQLdtRead.Close()
            mySQLCmd.Transaction = SQLTrans
            'Clear POSPAYMV table at end of day of Cash Sales and Returns Transactions based on number of days kept on file in POSADMIN table pSAVECASHSALEDAYS
            mySQLCmd = New MySqlCommand("DELETE FROM POSPAYMV WHERE CO = @CO AND DATEDIFF('" & Format(dTransDate, "yyyy-MM-dd") & "',DATE) > " & iCashSaleRetDaysClear.ToString & "", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
            If mySQLCmd.ExecuteNonQuery() = 0 Then
                clsTopMostMessageBox.Show("Clearing of POSPAYMV table failed !!!", "CLEARING CASH SALES AND CASH RETURNS TRANSACTIONS AT END OF DAY",
                                       MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Return False
            End If
            POSPAYMVClearCashSalesRetsDays = True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString,
                                   MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try
    End Function

    Private Function STKMASTEndOfDayupdate(ByVal SQLTrans As MySqlTransaction) As Boolean
        Dim iDayInt As Byte

        Try
            'Update CRDBAL (CREDITORS BALANCES TABLE) table with current creditor balance
            mySQLCmd = New MySqlCommand("INSERT INTO CRDBAL (CO,DATE,CBAL) SELECT CO,'" & Format(Now(), "yyyy-MM-dd") & "', " _
                                        & "SUM(CBAL) FROM CRMAST WHERE CO = @CO", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
            mySQLCmd.ExecuteNonQuery()
            mySQLCmd.Transaction = SQLTrans
            'Update STKMAST (STOCK MASTER) table 7DAY SALES/COSTS + Today's SALES/COSTS to 7 DAYS TOTALS
            If gsSYSCoBranch = "Y" Then
                ' Each 7-day total has the daily figure subtracted, then the daily figure is
                ' zeroed. With 7DQTYSOLD 40 and DQTYSOLD 5 the row ends with 35 and 0. CBALONHAND
                ' takes a copy of ONHAND.
                mySQLCmd = New MySqlCommand("UPDATE STKMAST SET 7DQTYSOLD = (7DQTYSOLD - DQTYSOLD), 7DSALESEXCL = (7DSALESEXCL - DSALESEXCL), " _
                                            & "7DCOSTEXCL = (7DCOSTEXCL - DCOSTEXCL), DQTYSOLD = '0', DSALESEXCL = '0', DCOSTEXCL = '0', " _
                                            & "CBALONHAND = ONHAND WHERE CO = @CO", mySQLStockconn)
            Else
                mySQLCmd = New MySqlCommand("UPDATE STKMAST SET 7DQTYSOLD = (7DQTYSOLD - DQTYSOLD), 7DSALESEXCL = (7DSALESEXCL - DSALESEXCL), " _
                                            & "7DCOSTEXCL = (7DCOSTEXCL - DCOSTEXCL), DQTYSOLD = '0', DSALESEXCL = '0', DCOSTEXCL = '0', " _
                                            & "BRQTY = '0', CBALONHAND = ONHAND WHERE CO = @CO", mySQLStockconn)
            End If
            ' Stock rows are keyed by sStkCo on mySQLStockconn, not by gsSYSCo on mySQLconn. The
            ' caller must set sStkCo and open that connection first.
            mySQLCmd.Parameters.AddWithValue("@CO", sStkCo)
            If mySQLCmd.ExecuteNonQuery() = 0 Then
                clsTopMostMessageBox.Show("Updating of STKMAST table failed !!!", "CLEARING STOCK MASTER DAILY VALUES AT END OF DAY",
                                       MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                ' Exit Function leaves the result False even though the CRDBAL row above has
                ' already been inserted.
                Exit Function
            End If
            'Get current system day of the week as Integer 1-7 with days starting on a Monday 1 and checking for correct culture of day of week
            Dim dDayOfWeek As DayOfWeek = CultureInfo.CreateSpecificCulture("en-US").Calendar.GetDayOfWeek(Date.Today)
            Select Case gsEndOfWeekDay
                Case "Monday"
                    iDayInt = 1
                Case "Tuesday"
                    iDayInt = 2
                Case "Wednesday"
                    iDayInt = 3
                Case "Thursday"
                    iDayInt = 4
                Case "Friday"
                    iDayInt = 5
                Case "Saturday"
                    iDayInt = 6
                Case "Sunday"
                    iDayInt = 7
            End Select
            ' This maps the .NET DayOfWeek value (Sunday 0 to Saturday 6) onto 1 = Monday to 7 =
            ' Sunday. Sunday gives (0 + 6) Mod 7 + 1 = 7, Monday gives (1 + 6) Mod 7 + 1 = 1 and
            ' Saturday gives (6 + 6) Mod 7 + 1 = 6. If gsEndOfWeekDay matches none of the cases,
            ' iDayInt stays 0, never matches, and the weekly totals are not cleared.
            If iDayInt = (CInt(dDayOfWeek) + 6) Mod 7 + 1 Then
                'Update STKMAST (STOCK MASTER) table WEEKLY SALES/COSTS + Today's SALES/COSTS to WEEKLY TOTALS
                mySQLCmd = New MySqlCommand("UPDATE STKMAST SET WQTYSOLD = '0', WSALESEXCL = '0', WCOSTEXCL = '0' WHERE CO = @CO", mySQLStockconn)
                mySQLCmd.Parameters.AddWithValue("@CO", sStkCo)
                If mySQLCmd.ExecuteNonQuery() = 0 Then
                    clsTopMostMessageBox.Show("Updating of STKMAST table failed !!!", "CLEARING STOCK MASTER WEEKLY VALUES AT END OF DAY",
                                           MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                    Exit Function
                End If
            End If
            'Check if STKMASTMATRIX exists i.e. clothing stock
            mySQLCmd = New MySqlCommand("SELECT CO FROM STKMASTMATRIX WHERE CO = @CO LIMIT 1", mySQLStockconn)
            mySQLCmd.Parameters.AddWithValue("@CO", sStkCo)
            mySQLdtRead = mySQLCmd.ExecuteReader
            ' With no matrix rows for sStkCo the step ends here as successful, and the matrix
            ' updates are skipped.
            If mySQLdtRead.HasRows = False Then
                'Close datareader and exit
                mySQLdtRead.Close()
                Return True
            End If
            'Close datareader
            mySQLdtRead.Close()
            'Update STKMASTMATRIX (STOCK MASTER) table 7DAY SALES/COSTS + Today's SALES/COSTS to 7 DAYS TOTALS
            mySQLCmd = New MySqlCommand("UPDATE STKMASTMATRIX SET 7DQTYSOLD = (7DQTYSOLD - DQTYSOLD), 7DSALESEXCL = (7DSALESEXCL - DSALESEXCL), " _
                                            & "7DCOSTEXCL = (7DCOSTEXCL - DCOSTEXCL), DQTYSOLD = '0', DSALESEXCL = '0', DCOSTEXCL = '0' WHERE CO = @CO", mySQLStockconn)
            mySQLCmd.Parameters.AddWithValue("@CO", sStkCo)
            If mySQLCmd.ExecuteNonQuery() = 0 Then
                clsTopMostMessageBox.Show("Updating of STKMASTMATRIX table failed !!!", "CLEARING STOCK MATRIX MASTER DAILY VALUES AT END OF DAY",
                                       MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Exit Function
            End If
            'Check if its end of week day and then update STKMASTMATRIX (STOCK MASTER) table WEEK SALES/COSTS + Today's SALES/COSTS to 7 DAYS TOTALS
            If gsEndOfWeekDay = WeekdayName(Weekday(Date.Today)) Then
                mySQLCmd = New MySqlCommand("UPDATE STKMASTMATRIX SET WQTYSOLD = '0', WSALESEXCL = '0', WCOSTEXCL = '0' WHERE CO = @CO", mySQLStockconn)
                mySQLCmd.Parameters.AddWithValue("@CO", sStkCo)
                If mySQLCmd.ExecuteNonQuery() = 0 Then
                    clsTopMostMessageBox.Show("Updating of STKMASTMATRIX table failed !!!", "CLEARING STOCK MATRIX MASTER WEEKLY VALUES AT END OF DAY",
                                           MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                    Exit Function
                End If
            End If
            STKMASTEndOfDayupdate = True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString,
                                   MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try
    End Function

    Private Function DBMASTEndOfDayupdate(ByVal SQLTrans As MySqlTransaction) As Boolean
        Try
            'Check if DBMAST table is setup and has data
            mySQLCmd = New MySqlCommand("SELECT CO FROM DBMAST WHERE CO = @CO LIMIT 1", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
            mySQLdtRead = mySQLCmd.ExecuteReader
            If mySQLdtRead.HasRows = False Then
                'Close datareader and exit
                mySQLdtRead.Close()
                Return True
            End If
            'Close datareader
            mySQLdtRead.Close()
            mySQLCmd.Transaction = SQLTrans
            'Update DBMAST (DEBTORS MASTER) table Daily SALES/COSTS + Today's SALES/COSTS to 7 DAYS TOTALS
            mySQLCmd = New MySqlCommand("UPDATE DBMAST SET 7DSALESEXCL = (7DSALESEXCL - DSALESEXCL), 7DCOSTEXCL = (7DCOSTEXCL - DCOSTEXCL), " _
                                        & "DSALESEXCL = '0', DCOSTEXCL = '0' WHERE CO = @CO", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
            If mySQLCmd.ExecuteNonQuery() = 0 Then
                clsTopMostMessageBox.Show("Updating of DBMAST table failed !!!", "CLEARING DEBTORS MASTER DAILY VALUES AT END OF DAY",
                                       MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Exit Function
            End If
            'Update DBDBAL (DEBTORS BALANCES TABLE) table with current debtors balance
            mySQLCmd = New MySqlCommand("INSERT INTO DBDBAL (CO,DATE,CBAL) SELECT CO,'" & Format(Now(), "yyyy-MM-dd") & "', " _
                                        & "SUM(CBAL) FROM DBMAST WHERE CO = @CO", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
            If mySQLCmd.ExecuteNonQuery() = 0 Then
                clsTopMostMessageBox.Show("Updating of DBDBAL table failed !!!", "DEBTORS CURRENT BALANCE AT END OF DAY",
                                       MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Exit Function
            End If
            ' This uses the same text comparison as the matrix weekly reset, so the debtor weekly
            ' totals clear on the same days as STKMASTMATRIX.
            If gsEndOfWeekDay = WeekdayName(Weekday(Date.Today)) Then
                mySQLCmd = New MySqlCommand("UPDATE DBMAST SET WSALESEXCL = '0', WCOSTEXCL = '0' WHERE CO = @CO", mySQLconn)
                mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                If mySQLCmd.ExecuteNonQuery() = 0 Then
                    clsTopMostMessageBox.Show("Updating of DBMAST table failed !!!", "CLEARING DEBTORS MASTER WEEKLY VALUES AT END OF DAY",
                                           MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                    Exit Function
                End If
            End If
            DBMASTEndOfDayupdate = True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString,
                                   MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try
    End Function

End Class
