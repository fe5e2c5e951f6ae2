' Pushes a branch's unsent sales, till and stock data from the local MySQL databases to a head
' office MySQL database, then logs the run there. SynchronizeHeadOfficeFiles first confirms that
' the remote database holds this company with BRANCH = 'N'. It then calls the per-table sync
' functions in a fixed order, stopping at the first that returns False, and finishes by inserting
' a BREOD row into HOBRSYNCLOG. Each sync step opens a branch connection and a head office
' connection, copies rows read under FOR UPDATE, flags or zeroes the branch rows, and commits head
' office before the branch. Most steps reassign the shared class fields mySQLconn, mySQLconn2,
' mySQLCmd and mySQLdtRead, so each opens fresh connections rather than reusing earlier state;
' HeadOfficeCopyUnsent works only with its own local objects.
Imports MySql.Data.MySqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports System.IO.Ports
Imports System.IO
Imports DPUruNet
Imports System.Data.SqlClient

Partial Public Class POSFunct

    ''' <summary>
    ''' Returns True only when the verification, every sync step and the log insert all run without
    ''' an exception. Any Exit Function leaves the default False. A log insert that affects no rows
    ''' shows a message but still lets the function return True.
    ''' </summary>
    Private Function SynchronizeHeadOfficeFiles() As Boolean

        Try
            mySQLconn2 = New MySqlConnection(gsSYSCoBranchHODBPath)
            mySQLconn2.Open()

            ' No matching row means the remote target lacks the company or is not flagged as head
            ' office, so nothing is copied and the function returns False.
            mySQLCmd = New MySqlCommand("SELECT CO FROM COMAST WHERE CO = @CO AND BRANCH = 'N' LIMIT 1", mySQLconn2)
            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
            mySQLdtRead = mySQLCmd.ExecuteReader
            If mySQLdtRead.HasRows = False Then
                mySQLdtRead.Close()
                mySQLconn2.Close()
                clsTopMostMessageBox.Show("Failure..Remote site is not a head office company", "REMOTE SITE HEAD OFFICE VERIFICATION", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Exit Function
            End If
            mySQLdtRead.Close()
            ' Closed here because every sync step below assigns a new connection to mySQLconn2.
            mySQLconn2.Close()

            ' The chain stops at the first False. Steps that already ran have committed their own
            ' transactions, and those commits are not undone.
            If ANNTRANSHeadOfficesyncronize() = False Then Exit Function
            If ANNTILLVHeadOfficesyncronize() = False Then Exit Function
            If STKMASTSALESHeadOfficesyncronize() = False Then Exit Function
            If STKDEPTSALESHeadOfficesyncronize() = False Then Exit Function
            If DTRANS3HeadOfficesyncronize() = False Then Exit Function
            If STKADJHDHOHeadOfficesyncronize() = False Then Exit Function

            If STKMOVEHeadOfficesyncronize() = False Then Exit Function

            mySQLconn2 = New MySqlConnection(gsSYSCoBranchHODBPath)
            mySQLconn2.Open()

            ' The log row records the user and accounting period of the run, with the date and
            ' time taken from the local clock.
            mySQLCmd = New MySqlCommand("INSERT INTO HOBRSYNCLOG (CO,BRACC,BRNAME,IND,DATE,TIME,USERC,ACCPERIOD,UNAME) VALUES(@CO,@BRACC,@BRNAME,'BREOD',@DATE,@TIME,@USERC,@ACCPERIOD,@UNAME)", mySQLconn2)
            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
            mySQLCmd.Parameters.AddWithValue("@BRACC", gsSYSCoBranchCode)
            mySQLCmd.Parameters.AddWithValue("@BRNAME", gsSYSCoName)
            mySQLCmd.Parameters.AddWithValue("@DATE", Format(Now(), "yyyy-MM-dd"))
            mySQLCmd.Parameters.AddWithValue("@TIME", Format(Now(), "HH:mm:ss"))
            mySQLCmd.Parameters.AddWithValue("@USERC", gsUserCode)
            mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)
            mySQLCmd.Parameters.AddWithValue("@UNAME", gsUserName)
            If mySQLCmd.ExecuteNonQuery = 0 Then
                clsTopMostMessageBox.Show("Updating of HOBRSYNCLOG HEAD OFFICE table failed !!!", "UPDATING HEAD OFFICE SYNC LOG FILE", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            End If
            mySQLconn2.Close()

            SynchronizeHeadOfficeFiles = True
        Catch ex As Exception
            ' Error number 5 gets the connection-failure message, and any other number gets the
            ' generic one. Both paths set the shared bError flag and return False.
            Select Case Err.Number
                Case 5
                    clsTopMostMessageBox.Show("Failure..Invalid Connection String / Cannot Connect To Head Office Database", "Error: " & ex.Message & "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                    bError = True
                    Exit Function
                Case Else
                    clsTopMostMessageBox.Show("Syncronization Failure", "Error: " & ex.Message & "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                    bError = True
                    Exit Function
            End Select
        End Try
    End Function

    ''' <summary>
    ''' Copies unsent ANNTRANS rows to head office, tagged with the branch code and SYNC = 'Y'. In
    ''' the same pass it totals net sales and posts that total to the branch's head office account.
    ''' Returns True when nothing is unsent or when all writes commit. A write that affects no rows,
    ''' or an exception, returns False without reaching the commits.
    ''' </summary>
    Private Function ANNTRANSHeadOfficesyncronize() As Boolean

        Try

            mySQLconn = New MySqlConnection(gsmySQLConnectString)
            mySQLconn.Open()
            mySQLconn2 = New MySqlConnection(gsSYSCoBranchHODBPath)
            mySQLconn2.Open()

            ' Both transactions stay open across the whole copy. The head office inserts, the
            ' balance posting and the branch SYNC update are committed only at the end, after
            ' every write has succeeded.
            Dim sqlInTrans As MySqlTransaction = mySQLconn.BeginTransaction
            Dim sqlOutTrans As MySqlTransaction = mySQLconn2.BeginTransaction

            ' Running total of sales excluding VAT over the copied rows. Only the seven TTYPE
            ' codes tested below contribute to it.
            Dim dNetSales As Double = 0

            ' FOR UPDATE locks the selected branch rows until the branch transaction ends.
            mySQLCmd = New MySqlCommand("SELECT CO,DATE,EODDATE,EODNO,USERC,TILLNO,TTYPE,TOTINCL,COSTEXCL,COSTINCL,PROFIT,VATTOT,TOTEXEMPT,TOTEXPORT,TOTDISC,ACCPERIOD,BO,PAYMV,CASHUPVAR,HEADCOUNT,INVCOUNT,NONBANKING FROM ANNTRANS WHERE CO = @CO AND SYNC = 'N' FOR UPDATE", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
            mySQLdtRead = mySQLCmd.ExecuteReader
            ' With no unsent rows there is nothing to copy or post, so the function reports
            ' success without writing to head office.
            If mySQLdtRead.HasRows = False Then
                mySQLdtRead.Close()
                mySQLconn.Close()
                mySQLconn2.Close()

                Return True
            End If

            Do While mySQLdtRead.Read

                With mySQLdtRead
                    ' Example: a CS row with TOTINCL 115 and VATTOT 15 adds 100 to dNetSales. Rows
                    ' of any other TTYPE are still copied but not counted.
                    If ![TTYPE] = "CS" Or ![TTYPE] = "CR" Or ![TTYPE] = "DAS" Or ![TTYPE] = "DAR" Or ![TTYPE] = "DCS" Or ![TTYPE] = "DCR" Or ![TTYPE] = "LPU" Then
                        dNetSales = dNetSales + ![TOTINCL] - ![VATTOT]
                    End If

                    ' Every column is copied as read, except CO and BRACC, which come from this
                    ' branch's settings. The two dates are sent as yyyy-MM-dd text.
                    mySQLCmd = New MySqlCommand("INSERT INTO ANNTRANS (CO,BRACC,SYNC,DATE,EODDATE,EODNO,USERC,TILLNO,TTYPE,TOTINCL,COSTEXCL,COSTINCL,PROFIT,VATTOT,TOTEXEMPT,TOTEXPORT,TOTDISC,ACCPERIOD,BO,PAYMV,CASHUPVAR,HEADCOUNT,INVCOUNT,NONBANKING) " &
                                                    " VALUES(@CO,@BRACC,'Y',@DATE,@EODDATE,@EODNO,@USERC,@TILLNO,@TTYPE,@TOTINCL,@COSTEXCL,@COSTINCL,@PROFIT,@VATTOT,@TOTEXEMPT,@TOTEXPORT,@TOTDISC,@ACCPERIOD,@BO,@PAYMV,@CASHUPVAR,@HEADCOUNT,@INVCOUNT,@NONBANKING)", mySQLconn2)
                    mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                    mySQLCmd.Parameters.AddWithValue("@BRACC", gsSYSCoBranchCode)
                    mySQLCmd.Parameters.AddWithValue("@DATE", Format(![DATE], "yyyy-MM-dd"))
                    mySQLCmd.Parameters.AddWithValue("@EODDATE", Format(![EODDATE], "yyyy-MM-dd"))
                    mySQLCmd.Parameters.AddWithValue("@EODNO", ![EODNO])
                    mySQLCmd.Parameters.AddWithValue("@USERC", ![USERC])
                    mySQLCmd.Parameters.AddWithValue("@TILLNO", ![TILLNO])
                    mySQLCmd.Parameters.AddWithValue("@TTYPE", ![TTYPE])
                    mySQLCmd.Parameters.AddWithValue("@TOTINCL", ![TOTINCL])
                    mySQLCmd.Parameters.AddWithValue("@COSTEXCL", ![COSTEXCL])
                    mySQLCmd.Parameters.AddWithValue("@COSTINCL", ![COSTINCL])
                    mySQLCmd.Parameters.AddWithValue("@PROFIT", ![PROFIT])
                    mySQLCmd.Parameters.AddWithValue("@VATTOT", ![VATTOT])
                    mySQLCmd.Parameters.AddWithValue("@TOTEXEMPT", ![TOTEXEMPT])
                    mySQLCmd.Parameters.AddWithValue("@TOTEXPORT", ![TOTEXPORT])
                    mySQLCmd.Parameters.AddWithValue("@TOTDISC", ![TOTDISC])
                    mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", ![ACCPERIOD])
                    mySQLCmd.Parameters.AddWithValue("@BO", ![BO])
                    mySQLCmd.Parameters.AddWithValue("@PAYMV", ![PAYMV])
                    mySQLCmd.Parameters.AddWithValue("@CASHUPVAR", ![CASHUPVAR])
                    mySQLCmd.Parameters.AddWithValue("@HEADCOUNT", ![HEADCOUNT])
                    mySQLCmd.Parameters.AddWithValue("@INVCOUNT", ![INVCOUNT])
                    mySQLCmd.Parameters.AddWithValue("@NONBANKING", ![NONBANKING])
                    If mySQLCmd.ExecuteNonQuery = 0 Then
                        clsTopMostMessageBox.Show("Updating of HEAD OFFICE ANNTRANS table failed !!!", "UPDATING HEAD OFFICE ANNUAL TRANSACTIONS FILE", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        Exit Function
                    End If
                End With
            Loop
            ' The reader must be closed before mySQLconn runs the SYNC update below, because a
            ' MySQL connection cannot run a command while a reader on it is open.
            mySQLdtRead.Close()

            ' Zero net sales posts nothing. Example: dNetSales 100 gives type BRSD, subtracts 100
            ' from CURR and CBAL, and logs TOTINCL 100. dNetSales -40 gives BRSC, adds 40 to both
            ' balances, and logs TOTINCL 40.
            If dNetSales <> 0 Then
                Dim sTranType As String

                If dNetSales < 0 Then
                    sTranType = "BRSC"
                Else
                    sTranType = "BRSD"
                End If

                ' Never changed after this line, so BRBAL in the HOBRTRANS row is written as 0.
                Dim dOPBal As Double = 0

                ' The amount is the negated net sales, so the balance moves opposite to the sales
                ' total. The branch's HOBRMAST row must already exist; if no row is updated, the
                ' step fails.
                mySQLCmd = New MySqlCommand("UPDATE HOBRMAST SET CURR = (CURR + @AMNT), CBAL = (CBAL + @AMNT) WHERE CO = @CO AND BRACC = @BRACC LIMIT 1", mySQLconn2)
                mySQLCmd.Parameters.AddWithValue("@AMNT", dNetSales * -1)
                mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                mySQLCmd.Parameters.AddWithValue("@BRACC", gsSYSCoBranchCode)
                If mySQLCmd.ExecuteNonQuery = 0 Then
                    clsTopMostMessageBox.Show("Updating of HEAD OFFICE HOBRMAST table failed !!!", "UPDATING BRANCH MASTER BALANCES", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                    Exit Function
                End If

                mySQLCmd = New MySqlCommand("INSERT INTO HOBRTRANS (CO,TRANSNO,TTYPE,BRACC,DATE,TIME,TOTINCL,ACCPERIOD,BRBAL,REF1,REF2,DESCR,VATAMNT,USERC,BRNAME) VALUES(@CO," &
                                            "'BRANCHSYNC',@TTYPE,@BRACC,@DATE,@TIME,@TOTINCL,@ACCPERIOD,@BRBAL,'','','Net Branch Sales/Returns Sync','0',@USERC,@BRNAME)", mySQLconn2)
                mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                mySQLCmd.Parameters.AddWithValue("@TTYPE", sTranType)
                mySQLCmd.Parameters.AddWithValue("@BRACC", gsSYSCoBranchCode)
                ' The transaction date comes from the shared dTransDate field, while the time is
                ' the current clock time.
                mySQLCmd.Parameters.AddWithValue("@DATE", Format(dTransDate, "yyyy-MM-dd"))
                mySQLCmd.Parameters.AddWithValue("@TIME", Format(Now(), "HH:mm:ss"))
                mySQLCmd.Parameters.AddWithValue("@TOTINCL", Math.Abs(dNetSales))
                mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)
                mySQLCmd.Parameters.AddWithValue("@BRBAL", dOPBal)
                mySQLCmd.Parameters.AddWithValue("@USERC", gsUserCode)
                mySQLCmd.Parameters.AddWithValue("@BRNAME", gsSYSCoName)
                If mySQLCmd.ExecuteNonQuery = 0 Then
                    clsTopMostMessageBox.Show("Updating of HOBRTRANS table failed !!!", "UPDATING BRANCH TRANSACTION FILE", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                    Exit Function
                End If

            End If

            ' Runs only after every head office write has succeeded. The earlier select found
            ' rows, so at least one row matches, and an update that affects none ends the step
            ' with False.
            mySQLCmd = New MySqlCommand("UPDATE ANNTRANS SET SYNC = 'Y' WHERE CO = @CO AND SYNC = 'N'", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
            If mySQLCmd.ExecuteNonQuery = 0 Then
                clsTopMostMessageBox.Show("Updating of BRANCH ANNTRANS table failed !!!", "UPDATING BRANCH ANNUAL TRANSACTIONS FILE", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Exit Function
            End If

            ' Head office commits first. If that commit throws, the branch transaction is never
            ' committed and its rows stay unsent for the next run.
            sqlOutTrans.Commit()
            sqlInTrans.Commit()
            mySQLconn.Close()
            mySQLconn2.Close()

            Return True

        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        Finally
            ' Finally runs on every path, including the early returns, so the shared reader and
            ' connections are closed however the function ends. Closing an already closed reader
            ' or connection has no effect.
            If mySQLdtRead IsNot Nothing Then mySQLdtRead.Close()
            If mySQLconn IsNot Nothing Then mySQLconn.Close()
            If mySQLconn2 IsNot Nothing Then mySQLconn2.Close()
        End Try

    End Function

    ''' <summary>
    ''' Copies unsent ANNTILLV rows to head office with the branch code and SYNC = 'Y', then flags
    ''' them as sent on the branch. It follows the same lock, copy, flag and commit order as
    ''' ANNTRANSHeadOfficesyncronize, but posts no balance.
    ''' </summary>
    Private Function ANNTILLVHeadOfficesyncronize() As Boolean

        Try

            mySQLconn = New MySqlConnection(gsmySQLConnectString)
            mySQLconn.Open()
            mySQLconn2 = New MySqlConnection(gsSYSCoBranchHODBPath)
            mySQLconn2.Open()

            Dim sqlInTrans As MySqlTransaction = mySQLconn.BeginTransaction
            Dim sqlOutTrans As MySqlTransaction = mySQLconn2.BeginTransaction

            mySQLCmd = New MySqlCommand("SELECT USERC,PAYMC,PAYMV,TILLNO,CO,DATE,TIME,CASHUPVAR,VOIDS,CASHUPS,CASHUPNO,OFLOAT,CFLOAT,FLOATVAR FROM ANNTILLV WHERE CO = @CO AND SYNC = 'N' FOR UPDATE", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
            mySQLdtRead = mySQLCmd.ExecuteReader
            If mySQLdtRead.HasRows = False Then
                mySQLdtRead.Close()
                mySQLconn.Close()
                mySQLconn2.Close()
                Return True
            End If

            Do While mySQLdtRead.Read

                With mySQLdtRead

                    mySQLCmd = New MySqlCommand("INSERT INTO ANNTILLV (BRACC,SYNC,USERC,PAYMC,PAYMV,TILLNO,CO,DATE,TIME,CASHUPVAR,VOIDS,CASHUPS,CASHUPNO,OFLOAT,CFLOAT,FLOATVAR) " &
                                                                         " VALUES(@BRACC,'Y',@USERC,@PAYMC,@PAYMV,@TILLNO,@CO,@DATE,@TIME,@CASHUPVAR,@VOIDS,@CASHUPS,@CASHUPNO,@OFLOAT,@CFLOAT,@FLOATVAR)", mySQLconn2)
                    mySQLCmd.Parameters.AddWithValue("@BRACC", gsSYSCoBranchCode)
                    mySQLCmd.Parameters.AddWithValue("@USERC", ![USERC])
                    mySQLCmd.Parameters.AddWithValue("@PAYMC", ![PAYMC])
                    mySQLCmd.Parameters.AddWithValue("@PAYMV", ![PAYMV])
                    mySQLCmd.Parameters.AddWithValue("@TILLNO", ![TILLNO])
                    mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                    mySQLCmd.Parameters.AddWithValue("@DATE", Format(![DATE], "yyyy-MM-dd"))
                    ' TIME is sent as the text form of the reader value, not formatted the way
                    ' DATE is.
                    mySQLCmd.Parameters.AddWithValue("@TIME", ![TIME].ToString)
                    mySQLCmd.Parameters.AddWithValue("@CASHUPVAR", ![CASHUPVAR])
                    mySQLCmd.Parameters.AddWithValue("@VOIDS", ![VOIDS])
                    mySQLCmd.Parameters.AddWithValue("@CASHUPS", ![CASHUPS])
                    mySQLCmd.Parameters.AddWithValue("@CASHUPNO", ![CASHUPNO])
                    mySQLCmd.Parameters.AddWithValue("@OFLOAT", ![OFLOAT])
                    mySQLCmd.Parameters.AddWithValue("@CFLOAT", ![CFLOAT])
                    mySQLCmd.Parameters.AddWithValue("@FLOATVAR", ![FLOATVAR])
                    If mySQLCmd.ExecuteNonQuery = 0 Then
                        clsTopMostMessageBox.Show("Updating of HEAD OFFICE ANNTILLV table failed !!!", "UPDATING HEAD OFFICE TILLS FILE", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        Exit Function
                    End If
                End With
            Loop
            mySQLdtRead.Close()

            ' Runs only after the reader is closed and every insert has succeeded. Zero affected
            ' rows ends the step with False before either commit.
            mySQLCmd = New MySqlCommand("UPDATE ANNTILLV SET SYNC = 'Y' WHERE CO = @CO AND SYNC = 'N'", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
            If mySQLCmd.ExecuteNonQuery = 0 Then
                clsTopMostMessageBox.Show("Updating of BRANCH ANNTILLV table failed !!!", "UPDATING BRANCH TILLS FILE", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Exit Function
            End If

            sqlOutTrans.Commit()
            sqlInTrans.Commit()
            mySQLconn.Close()
            mySQLconn2.Close()

            Return True

        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        Finally
            If mySQLdtRead IsNot Nothing Then mySQLdtRead.Close()
            If mySQLconn IsNot Nothing Then mySQLconn.Close()
            If mySQLconn2 IsNot Nothing Then mySQLconn2.Close()
        End Try

    End Function

    ''' <summary>
    ''' Moves the per-item branch sales accumulators in STKMAST into head office STKMASTSALES for
    ''' the current accounting period, then zeroes them on the branch. An item is sent when BRQTY,
    ''' BRTOTEXCL or BRCOSTEXCL is nonzero.
    ''' </summary>
    Private Function STKMASTSALESHeadOfficesyncronize() As Boolean

        Dim sqlInTrans As MySqlTransaction
        Dim sqlOutTrans As MySqlTransaction
        Dim mySQLdtRead2 As MySqlDataReader
        Dim mySQLconn3 As MySqlConnection = New MySqlConnection

        Try

            mySQLconn = New MySqlConnection(gsmySQLConnectString)
            mySQLconn.Open()
            mySQLconn2 = New MySqlConnection(gsSYSCoBranchHODBPath)
            mySQLconn2.Open()
            mySQLconn3 = New MySqlConnection(gsmySQLConnectString)
            mySQLconn3.Open()

            sqlInTrans = mySQLconn.BeginTransaction
            sqlOutTrans = mySQLconn2.BeginTransaction

            mySQLCmd = New MySqlCommand("SELECT STCODE,DESCR1,BRQTY,BRTOTEXCL,BRTOTINCL,BRCOSTEXCL,BRCOSTINCL,BRPROFIT,BRTOTEXEMPT FROM STKMAST WHERE (BRCOSTEXCL <> 0 OR BRTOTEXCL <> 0 OR BRQTY <> 0) AND CO = @CO FOR UPDATE", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
            mySQLdtRead = mySQLCmd.ExecuteReader
            If mySQLdtRead.HasRows = False Then
                mySQLdtRead.Close()
                mySQLconn.Close()
                mySQLconn2.Close()
                mySQLconn3.Close()
                Return True
            End If

            Do While mySQLdtRead.Read

                With mySQLdtRead

                    ' Each item is upserted in two steps. A lookup on CO, ACCPERIOD, STCODE and
                    ' BRACC decides between adding to an existing head office row and inserting a
                    ' new one. Example: head office TOTQTY 10 plus branch BRQTY 3 gives 13; with
                    ' no existing row, TOTQTY starts at 3.
                    mySQLCmd = New MySqlCommand("SELECT STCODE FROM STKMASTSALES WHERE CO = @CO AND ACCPERIOD = @ACCPERIOD AND STCODE = @STCODE AND BRACC = @BRACC LIMIT 1", mySQLconn2)
                    mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                    mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)
                    mySQLCmd.Parameters.AddWithValue("@STCODE", ![STCODE])
                    mySQLCmd.Parameters.AddWithValue("@BRACC", gsSYSCoBranchCode)
                    mySQLdtRead2 = mySQLCmd.ExecuteReader
                    If mySQLdtRead2.HasRows = True Then
                        mySQLCmd = New MySqlCommand("UPDATE STKMASTSALES SET TOTQTY = (TOTQTY + @BRQTY), TOTEXCL = (TOTEXCL + @BRTOTEXCL), TOTINCL = (TOTINCL + @BRTOTINCL), " &
                                                    "COSTEXCL = (COSTEXCL + @BRCOSTEXCL), COSTINCL = (COSTINCL + @BRCOSTINCL), PROFIT = (PROFIT + @BRPROFIT), TOTEXEMPT = (TOTEXEMPT + @BRTOTEXEMPT) WHERE CO = @CO AND ACCPERIOD = @ACCPERIOD " &
                                                    "AND STCODE = @STCODE AND BRACC = @BRACC LIMIT 1", mySQLconn2)
                    Else
                        mySQLCmd = New MySqlCommand("INSERT INTO STKMASTSALES (CO,BRACC,ACCPERIOD,STCODE,TOTQTY,TOTEXCL,TOTINCL,COSTEXCL,COSTINCL,PROFIT,TOTEXEMPT) VALUES(@CO,@BRACC,@ACCPERIOD," &
                                                    "@STCODE,@BRQTY,@BRTOTEXCL,@BRTOTINCL,@BRCOSTEXCL,@BRCOSTINCL," &
                                                    "@BRPROFIT,@BRTOTEXEMPT)", mySQLconn2)
                    End If
                    ' Both statements use the same parameter names, so one set of bindings serves
                    ' whichever statement was chosen.
                    mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                    mySQLCmd.Parameters.AddWithValue("@BRACC", gsSYSCoBranchCode)
                    mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)
                    mySQLCmd.Parameters.AddWithValue("@STCODE", ![STCODE])
                    mySQLCmd.Parameters.AddWithValue("@BRQTY", ![BRQTY])
                    mySQLCmd.Parameters.AddWithValue("@BRTOTEXCL", ![BRTOTEXCL])
                    mySQLCmd.Parameters.AddWithValue("@BRTOTINCL", ![BRTOTINCL])
                    mySQLCmd.Parameters.AddWithValue("@BRCOSTEXCL", ![BRCOSTEXCL])
                    mySQLCmd.Parameters.AddWithValue("@BRCOSTINCL", ![BRCOSTINCL])
                    mySQLCmd.Parameters.AddWithValue("@BRPROFIT", ![BRPROFIT])
                    mySQLCmd.Parameters.AddWithValue("@BRTOTEXEMPT", ![BRTOTEXEMPT])
                    ' The lookup reader must be closed before mySQLconn2 runs the write, because
                    ' the connection cannot run a command while a reader on it is open.
                    mySQLdtRead2.Close()
                    If mySQLCmd.ExecuteNonQuery = 0 Then
                        clsTopMostMessageBox.Show("Updating of HEAD OFFICE STKMASTSALES table failed !!!", "UPDATING STOCK ITEM : " & ![STCODE] & " - " & ![DESCR1], MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        Exit Function
                    End If

                End With
            Loop
            mySQLdtRead.Close()

            ' Zeroes the accumulators on every item of the company, once all sent items are
            ' written to head office. The next run then carries only sales made after this point.
            mySQLCmd = New MySqlCommand("UPDATE STKMAST SET BRQTY = '0', BRTOTEXCL = '0', BRTOTINCL = '0',  BRCOSTEXCL = '0', BRCOSTINCL = '0', BRPROFIT = '0', BRTOTEXEMPT = '0' WHERE CO = @CO", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
            If mySQLCmd.ExecuteNonQuery = 0 Then
                clsTopMostMessageBox.Show("Updating of BRANCH STKMAST table failed !!!", "UPDATING BRANCH STOCK PERIOD SALES FILE", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Exit Function
            End If

            ' Same commit order as the other steps: head office first, then the branch.
            sqlOutTrans.Commit()
            sqlInTrans.Commit()
            mySQLconn.Close()
            mySQLconn2.Close()
            mySQLconn3.Close()

            Return True

        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        Finally
            If mySQLdtRead IsNot Nothing Then mySQLdtRead.Close()
            If mySQLconn IsNot Nothing Then mySQLconn.Close()
            If mySQLconn2 IsNot Nothing Then mySQLconn2.Close()
            mySQLconn3.Close()
        End Try

    End Function

    ''' <summary>
    ''' The branch's unsent STKDEPTSALES and STKADJHD rows (stock database) go to head office marked
    ''' as sent, with the branch in SYNCBRACC, and are then marked as sent here, as
    ''' STKMOVEHeadOfficesyncronize does for STKMOVE. Both sides commit only when every row is copied.
    ''' </summary>
    Private Function STKDEPTSALESHeadOfficesyncronize() As Boolean
        ' CO and SYNC are left out of the column list because HeadOfficeCopyUnsent supplies CO
        ' itself and writes SYNC.
        Return HeadOfficeCopyUnsent("STKDEPTSALES", "DATE,DEPC,TOTQTY,TOTEXCL,TOTINCL,COSTEXCL,COSTINCL,PROFIT,TOTEXEMPT,ACCPERIOD")
    End Function

    Private Function STKADJHDHOHeadOfficesyncronize() As Boolean
        Return HeadOfficeCopyUnsent("STKADJHD", "TRANSNO,TTYPE,WH,TDATE,REF,CAPTDOC,VATIND,COSTCALC,TRANSLINES,ADJEXCL,ADJINCL,ADJVAT,STATUS,COMMENTS,USERC,USERN,USERDATE,USERTIME,ACCPERIOD,CLASSC")
    End Function

    ''' <summary>
    ''' Table and Cols go into the SQL text as they stand. Cols must therefore be a comma-separated
    ''' list of column names with no spaces, each present in Table in both databases. It reads from
    ''' the stock connection string and holds its own connections and commands, so it leaves the
    ''' shared fields untouched.
    ''' </summary>
    Private Function HeadOfficeCopyUnsent(ByVal Table As String, ByVal Cols As String) As Boolean
        Try
            ' Using closes both connections on every path. An exception before the commits
            ' therefore ends the step with nothing committed, and the function returns False after
            ' the message.
            Using cnBr As New MySqlConnection(gsmySQLStockConnectString), cnHO As New MySqlConnection(gsSYSCoBranchHODBPath)
                cnBr.Open()
                cnHO.Open()
                Dim trBr As MySqlTransaction = cnBr.BeginTransaction(), trHO As MySqlTransaction = cnHO.BeginTransaction()
                ' cmd is bound to the branch transaction, so reusing it for the UPDATE below keeps
                ' both statements in that transaction.
                Dim cmd As New MySqlCommand("SELECT " & Cols & " FROM " & Table & " WHERE CO = @CO AND SYNC = 'N' FOR UPDATE", cnBr, trBr)
                cmd.Parameters.AddWithValue("@CO", gsSYSCo)
                Dim dt As New DataTable
                ' Loading into a DataTable reads all rows and closes the reader, which frees cnBr
                ' for the UPDATE that reuses cmd.
                dt.Load(cmd.ExecuteReader())
                Dim aCol() As String = Cols.Split(","c)
                For Each r As DataRow In dt.Rows
                    ' Example: Cols "DATE,DEPC" builds INSERT INTO STKDEPTSALES
                    ' (CO,SYNCBRACC,SYNC,DATE,DEPC) VALUES(@CO,@SYNCBRACC,'Y',@DATE,@DEPC). The
                    ' head office copy carries the branch code in SYNCBRACC.
                    Dim cmdHO As New MySqlCommand("INSERT INTO " & Table & " (CO,SYNCBRACC,SYNC," & Cols & ") VALUES(@CO,@SYNCBRACC,'Y',@" & String.Join(",@", aCol) & ")", cnHO, trHO)
                    cmdHO.Parameters.AddWithValue("@CO", gsSYSCo)
                    cmdHO.Parameters.AddWithValue("@SYNCBRACC", gsSYSCoBranchCode)
                    For Each c As String In aCol
                        ' Each value is read from the row under the same name used for its
                        ' parameter, so the select list and the parameters line up. DBNull values
                        ' are passed through unchanged.
                        cmdHO.Parameters.AddWithValue("@" & c, r(c))
                    Next
                    ' Unlike the other steps, there is no affected-row check here. A failing
                    ' insert raises an exception, which skips both commits.
                    cmdHO.ExecuteNonQuery()
                Next
                ' Reuses cmd with its @CO parameter and branch transaction still attached. When no
                ' row was unsent, this matches nothing, and the step still commits and returns
                ' True.
                cmd.CommandText = "UPDATE " & Table & " SET SYNC = 'Y' WHERE CO = @CO AND SYNC = 'N'"
                cmd.ExecuteNonQuery()
                trHO.Commit()
                trBr.Commit()
            End Using
            Return True
        Catch ex As Exception
            ' The caption names the table, so the user can see which of the two copy steps failed.
            clsTopMostMessageBox.Show("Error: " & ex.Message, "UPDATING HEAD OFFICE " & Table, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try
    End Function

End Class
