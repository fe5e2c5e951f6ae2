' Copies a branch's pending cash refund return reason rows to the head office database, and
' updates the till coinage audit, stock reservations and split debtor sales orders. The head
' office copy opens both connections itself, wraps each in its own transaction and releases them
' through a shared rollback helper on any failure. The other three functions take a transaction
' from the caller and never commit or roll it back themselves. All of them reuse the class-level
' connection, command and reader fields, so their calls must not overlap. Each reports failure
' with a timed message box and returns False.
Imports System.IO
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports MySql.Data.MySqlClient
Imports MySql.Data
Imports System.Math
Partial Public Class POSFunct
#Region "XANALYSIS UPLOADS/DOWNLOADS"

#Region "UPLOADS XANALYSIS SETTINGS"
#End Region
#Region "variables"
#End Region
#Region "DTRANS3 HEAD OFFICE uploads"
    ''' <summary>
    ''' Returns True when there is nothing to copy or when every pending CRR row has been inserted
    ''' at head office and marked as sent. Returns False, after rolling both sides back, when any
    ''' insert or the marking step affects no rows, or when anything throws.
    ''' </summary>
    Private Function DTRANS3HeadOfficesyncronize() As Boolean
        Dim blnReturn As Boolean
        Dim cmd1 As MySqlTransaction = Nothing
        Dim cmd2 As MySqlTransaction = Nothing

        Try
            ' mySQLconn is the branch database that is read and marked, and mySQLconn2 is the head
            ' office database that receives the copies.
            mySQLconn = New MySqlConnection(gsmySQLConnectString)
            mySQLconn.Open()

            mySQLconn2 = New MySqlConnection(gsSYSCoBranchHODBPath)
            mySQLconn2.Open()

            ' Raises the network read and write timeouts on each session so a long copy of many
            ' rows is less likely to be cut off partway through.
            mySQLCmd = New MySqlCommand("SET NET_WRITE_TIMEOUT=99999; SET NET_READ_TIMEOUT=99999", mySQLconn)
            mySQLCmd.ExecuteNonQuery()

            mySQLCmd = New MySqlCommand("SET NET_WRITE_TIMEOUT=99999; SET NET_READ_TIMEOUT=99999", mySQLconn2)
            mySQLCmd.ExecuteNonQuery()

            ' Both transactions start before any read, so a failure at any point can be undone on
            ' both databases together.
            cmd1 = mySQLconn.BeginTransaction
            cmd2 = mySQLconn2.BeginTransaction
            ' Holds the TRANSNO and TILLNO of each copied row, so the later UPDATE touches only
            ' what was actually sent.
            Dim aSyncedRows As New System.Collections.Generic.List(Of String())

            '--All CASHIERS Cash refund returns reasons
            mySQLCmd = New MySqlCommand("SELECT CO,TRANSNO,TTYPE,DATE,TIME,USERC,USERN,TILLNO,TILLID,CODE,DESCR1,DESCR2,QTY,MATRIX,SIZEC,COLC,NETTSPRICEEX,NETTSPRICEIN,FLD1,FLD2,FLD3 FROM DTRANS3 WHERE CO = @CO AND SYNC = 'N' AND TTYPE = 'CRR'", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)

            mySQLdtRead = mySQLCmd.ExecuteReader()
            ' With no pending rows, the function closes both connections and reports success
            ' without writing anything.
            If Not mySQLdtRead.HasRows Then
                mySQLdtRead.Close()
                mySQLconn.Close()
                mySQLconn2.Close()
                Return True

            Else
                With mySQLdtRead
                    Do While mySQLdtRead.Read()
                        ' The reader stays open on mySQLconn while each insert runs on mySQLconn2,
                        ' which works only because they are separate connections. The copy is
                        ' stamped SYNC 'Y' and tagged with this branch's code in BRACC.
                        mySQLCmd = New MySqlCommand("INSERT INTO DTRANS3 (CO,BRACC,SYNC,TRANSNO,TTYPE,DATE,TIME,USERC,USERN,TILLNO,TILLID,CODE,DESCR1,DESCR2,QTY,MATRIX,SIZEC,COLC,NETTSPRICEEX,NETTSPRICEIN,FLD1,FLD2,FLD3) VALUES(@CO,@BRACC,'Y',@TRANSNO,@TTYPE,@DATE,@TIME,@USERC,@USERN,@TILLNO,@TILLID,@CODE,@DESCR1,@DESCR2,@QTY,@MATRIX,@SIZEC,@COLC,@NETTSPRICEEX,@NETTSPRICEIN,@FLD1,@FLD2,@FLD3)", mySQLconn2)
                        mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                        mySQLCmd.Parameters.AddWithValue("@BRACC", gsSYSCoBranchCode)
                        mySQLCmd.Parameters.AddWithValue("@TRANSNO", .Item("TRANSNO").ToString)
                        mySQLCmd.Parameters.AddWithValue("@TTYPE", .Item("TTYPE").ToString)
                        ' The date is written as yyyy-MM-dd and the numbers with the invariant
                        ' culture. A quantity of 2.5 is then sent as "2.5" even on a machine whose
                        ' culture uses a comma as the decimal separator.
                        mySQLCmd.Parameters.AddWithValue("@DATE", Format(.Item("DATE"), "yyyy-MM-dd"))
                        mySQLCmd.Parameters.AddWithValue("@TIME", .Item("TIME").ToString)
                        mySQLCmd.Parameters.AddWithValue("@USERC", .Item("USERC").ToString)
                        mySQLCmd.Parameters.AddWithValue("@USERN", .Item("USERN").ToString)
                        mySQLCmd.Parameters.AddWithValue("@TILLNO", .Item("TILLNO").ToString)
                        mySQLCmd.Parameters.AddWithValue("@TILLID", .Item("TILLID").ToString)
                        mySQLCmd.Parameters.AddWithValue("@CODE", .Item("CODE").ToString)
                        mySQLCmd.Parameters.AddWithValue("@DESCR1", .Item("DESCR1").ToString)
                        mySQLCmd.Parameters.AddWithValue("@DESCR2", .Item("DESCR2").ToString)
                        mySQLCmd.Parameters.AddWithValue("@QTY", Convert.ToString(.Item("QTY"), Globalization.CultureInfo.InvariantCulture))
                        mySQLCmd.Parameters.AddWithValue("@MATRIX", .Item("MATRIX").ToString)
                        mySQLCmd.Parameters.AddWithValue("@SIZEC", .Item("SIZEC").ToString)
                        mySQLCmd.Parameters.AddWithValue("@COLC", .Item("COLC").ToString)
                        mySQLCmd.Parameters.AddWithValue("@NETTSPRICEEX", Convert.ToString(.Item("NETTSPRICEEX"), Globalization.CultureInfo.InvariantCulture))
                        mySQLCmd.Parameters.AddWithValue("@NETTSPRICEIN", Convert.ToString(.Item("NETTSPRICEIN"), Globalization.CultureInfo.InvariantCulture))
                        mySQLCmd.Parameters.AddWithValue("@FLD1", .Item("FLD1").ToString)
                        mySQLCmd.Parameters.AddWithValue("@FLD2", .Item("FLD2").ToString)
                        mySQLCmd.Parameters.AddWithValue("@FLD3", .Item("FLD3").ToString)
                        ' An insert that reports zero affected rows aborts the whole run. Both
                        ' transactions are rolled back, and Exit Function returns the default
                        ' False.
                        If mySQLCmd.ExecuteNonQuery = 0 Then
                            clsTopMostMessageBox.Show("Updating of HEAD OFFICE DTRANS3 table failed !!!", "UPDATING HEAD OFFICE RETURNS REASONS TRANSACTIONS FILE", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                            DTRANS3HeadOfficeRelease(cmd1, cmd2)
                            Exit Function
                        End If
                        ' A transaction with several lines adds the same pair more than once.
                        aSyncedRows.Add(New String() {.Item("TRANSNO").ToString, .Item("TILLNO").ToString})
                    Loop
                End With

            End If
            ' The reader must be closed before more commands can run on mySQLconn.
            mySQLdtRead.Close()

            ' Marks only the transactions copied above, so a row written after the SELECT stays
            ' pending.
            Dim intSynced As Integer = 0
            For Each aSyncedRow As String() In aSyncedRows
                mySQLCmd = New MySqlCommand("UPDATE DTRANS3 SET SYNC = 'Y' WHERE CO = @CO AND SYNC = 'N' AND TTYPE = 'CRR' AND TRANSNO = @TRANSNO AND TILLNO = @TILLNO", mySQLconn)
                mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                mySQLCmd.Parameters.AddWithValue("@TRANSNO", aSyncedRow(0))
                mySQLCmd.Parameters.AddWithValue("@TILLNO", aSyncedRow(1))
                ' A repeated pair adds 0 here, because its rows already lost SYNC = 'N' on the
                ' first pass. intSynced therefore counts distinct rows marked, not list entries.
                intSynced += mySQLCmd.ExecuteNonQuery
            Next
            ' If no branch row was marked, the head office inserts are rolled back too, so the
            ' next run copies them again rather than duplicating them.
            If intSynced = 0 Then
                clsTopMostMessageBox.Show("Updating of BRANCH DTRANS3 table failed !!!", "UPDATING BRANCH DAILY 3 TRANSACTIONS FILE", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                DTRANS3HeadOfficeRelease(cmd1, cmd2)
                Exit Function
            End If

            ' The two transactions are on separate connections and commit one after the other,
            ' head office first, so the branch rows stay pending if that commit fails.
            cmd2.Commit() : cmd1.Commit()

            mySQLconn.Close()
            mySQLconn2.Close()

            Return True

        Catch myerror As Exception
            ' Any exception, including one from a commit, ends up here. The remaining transaction
            ' work is rolled back and the function returns False.
            clsTopMostMessageBox.Show("Error: " & myerror.Message, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            DTRANS3HeadOfficeRelease(cmd1, cmd2)
            Exit Function
        End Try

        Return blnReturn
    End Function

    ''' <summary>
    ''' Shared cleanup for the synchronise function's failure paths: it closes the reader, rolls
    ''' back both transactions and closes both connections.
    ''' </summary>
    Private Sub DTRANS3HeadOfficeRelease(ByVal SQLTrans1 As MySqlTransaction, ByVal SQLTrans2 As MySqlTransaction)
        Try
            If mySQLdtRead IsNot Nothing AndAlso Not mySQLdtRead.IsClosed Then mySQLdtRead.Close()
        Catch
        End Try
        ' Each rollback has its own Try, so a transaction that is already finished or broken does
        ' not stop the other from being rolled back or the connections from being closed.
        For Each SQLTrans As MySqlTransaction In New MySqlTransaction() {SQLTrans1, SQLTrans2}
            Try
                If SQLTrans IsNot Nothing Then SQLTrans.Rollback()
            Catch
            End Try
        Next
        Try
            If mySQLconn IsNot Nothing Then mySQLconn.Close()
            If mySQLconn2 IsNot Nothing Then mySQLconn2.Close()
        Catch
        End Try
    End Sub
#End Region

#End Region

#Region "Tillcoinageaudit use to track the amount of coins in the cash draws (COMPCERT V/R FILE)"
    ''' <summary>
    ''' Adds each coin's count and total from aCoinage onto today's row in TILLCOINAGEAUDIT for the
    ''' current company, inserting the row if none exists yet. Returns True only when every eligible
    ''' entry wrote a row.
    ''' </summary>
    Private Function TILLCOINAGEAUDITCashupupdate(ByVal SQLTrans As MySqlTransaction) As Boolean
        ' intcount is a Byte, which limits how many aCoinage rows the loop can index.
        Dim intcount As Byte
        Try
            For intcount = 0 To aCoinage.GetUpperBound(0)
                ' Column 0 is the coin code, column 1 the count and column 2 the total. Entries
                ' with no code or a zero count are skipped.
                If aCoinage(intcount, 0) <> "" And aCoinage(intcount, 1) <> 0 Then
                    mySQLCmd.Transaction = SQLTrans
                    mySQLCmd = New MySqlCommand("SELECT COINC FROM TILLCOINAGEAUDIT WHERE COINC = @COINC AND DATE = @DATE AND CO = @CO", mySQLconn)
                    mySQLCmd.Parameters.AddWithValue("@COINC", aCoinage(intcount, 0))
                    mySQLCmd.Parameters.AddWithValue("@DATE", Format(Now(), "yyyy-MM-dd"))
                    mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                    mySQLdtRead = mySQLCmd.ExecuteReader

                    ' Rows are keyed per coin, per company and per calendar day, since the date
                    ' comes from Now(). If today's row holds COUNT 10 and the cash-up adds 5, the
                    ' update leaves 15, and TOTAL grows the same way.
                    If mySQLdtRead.HasRows Then
                        mySQLCmd = New MySqlCommand("UPDATE TILLCOINAGEAUDIT SET COUNT = (COUNT + @COUNT), TOTAL = (TOTAL + @TOTAL) WHERE COINC = @COINC AND  DATE = @DATE  AND CO = @CO", mySQLconn)
                        mySQLCmd.Parameters.AddWithValue("@COUNT", aCoinage(intcount, 1).ToString)
                        mySQLCmd.Parameters.AddWithValue("@TOTAL", aCoinage(intcount, 2).ToString)
                        mySQLCmd.Parameters.AddWithValue("@COINC", aCoinage(intcount, 0))
                        mySQLCmd.Parameters.AddWithValue("@DATE", Format(Now(), "yyyy-MM-dd"))
                        mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                    Else
                        mySQLCmd = New MySqlCommand("INSERT INTO TILLCOINAGEAUDIT (CO,DATE,COINC,COUNT,TOTAL) VALUES(@CO,@DATE,@COINC,@COUNT,@TOTAL)", mySQLconn)
                        mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                        mySQLCmd.Parameters.AddWithValue("@DATE", Format(Now(), "yyyy-MM-dd"))
                        mySQLCmd.Parameters.AddWithValue("@COINC", aCoinage(intcount, 0))
                        mySQLCmd.Parameters.AddWithValue("@COUNT", aCoinage(intcount, 1).ToString)
                        mySQLCmd.Parameters.AddWithValue("@TOTAL", aCoinage(intcount, 2).ToString)
                    End If
                    ' The SELECT reader has to be closed before the UPDATE or INSERT can execute
                    ' on the same connection.
                    mySQLdtRead.Close()

                    If mySQLCmd.ExecuteNonQuery = 0 Then
                        clsTopMostMessageBox.Show("Updating of TILLCOINAGEAUDIT table failed !!!", "UPDATING TILL COINAGE AUDIT FILE", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        mySQLdtRead.Close()
                        Exit Function
                    End If
                End If
            Next
            Return True
        Catch myerror As Exception
            clsTopMostMessageBox.Show("Error: " & myerror.Message, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Exit Function
        End Try
    End Function
#End Region

#Region "Update Debtor Split Transactions STKMAST File "
    ''' <summary>
    ''' Releases reserved stock for the split order lines by subtracting each line's quantity from
    ''' RESERVEDQTY in STKMAST. This runs on the stock connection under sStkCo and returns False if
    ''' any stock code matches no row.
    ''' </summary>
    Private Function STKMASTDebtorSplitSalesOrderupdate(ByVal SQLTrans As MySqlTransaction) As Boolean
        Dim intsplitorderlinecount As Integer

        Try
            mySQLCmd.Transaction = SQLTrans
            For intsplitorderlinecount = 0 To aSplitOrder.GetUpperBound(0)
                ' aSplitOrder is filled from the top. The first empty stock code marks the end of
                ' the used lines.
                If aSplitOrder(intsplitorderlinecount, 0) = "" Then Exit For
                ' Since And binds tighter than Or, this reads as (NOTES0 <= code <= NOTES99) or
                ' MATRIX, KITDCK or PROMDEAL. The range is a string comparison, so NOTES5 and
                ' NOTES123 both fall inside it, but NOTESX does not. Matching lines reserve no
                ' stock and are passed over.
                If aSplitOrder(intsplitorderlinecount, 0) >= "NOTES0" And aSplitOrder(intsplitorderlinecount, 0) <= "NOTES99" Or aSplitOrder(intsplitorderlinecount, 0) = "MATRIX" Or aSplitOrder(intsplitorderlinecount, 0) = "KITDCK" Or aSplitOrder(intsplitorderlinecount, 0) = "PROMDEAL" Then  'Check that the column heading is not for notes,spaces or parent stock items that are handled by kitstock component items
                Else
                    ' Column 2 is the quantity. A stock item with RESERVEDQTY 10 on a line of 3 is
                    ' left at 7.
                    mySQLCmd = New MySqlCommand("UPDATE STKMAST SET RESERVEDQTY = (RESERVEDQTY - @QTY) WHERE CO = @CO AND STCODE = @STCODE", mySQLStockconn)
                    mySQLCmd.Parameters.AddWithValue("@QTY", aSplitOrder(intsplitorderlinecount, 2).ToString)
                    mySQLCmd.Parameters.AddWithValue("@CO", sStkCo)
                    mySQLCmd.Parameters.AddWithValue("@STCODE", aSplitOrder(intsplitorderlinecount, 0))
                    If mySQLCmd.ExecuteNonQuery = 0 Then
                        clsTopMostMessageBox.Show("Updating of STKMAST table failed !!!", "UPDATING STOCK ITEM : " & aSplitOrder(intsplitorderlinecount, 0) & " - " & aSplitOrder(intsplitorderlinecount, 3), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        mySQLdtRead.Close()
                        mySQLconn2.Close()
                        Exit Function
                    End If
                End If
            Next

            ' mySQLconn2 is closed both here and on the failure path above.
            mySQLconn2.Close()

            Return True
        Catch myerror As Exception
            clsTopMostMessageBox.Show("Error: " & myerror.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Exit Function
        End Try
    End Function
#End Region

#Region "Update Debtor Split Transactions DBSALESORDDT & DBSALESORDHD File's"
    ''' <summary>
    ''' Recomputes the split sales order header from the lines in aSplitOrder, deletes the detail
    ''' lines listed in aSplitOrder2, and rewrites the DSO header for sSalesOrdTransNo and
    ''' sSplitOrderDebAccCode. Returns False if any delete or the header update affects no rows.
    ''' </summary>
    Private Function DBSALESORDDTDebtorSplitSalesOrderupdate(ByVal SQLTrans As MySqlTransaction) As Boolean
        Dim intsplitorderlinecount As Integer

        Try
            mySQLCmd.Transaction = SQLTrans
            For intsplitorderlinecount = 0 To aSplitOrder.GetUpperBound(0)
                If aSplitOrder(intsplitorderlinecount, 0) = "" Then Exit For
                ' The class-level totals are only added to here, never reset, so they must start
                ' at zero before the call. Each unit value in columns 4 to 6 is multiplied by the
                ' quantity in column 2 and rounded to two decimals before being added. For
                ' example, a cost of 1.333 times 3 adds 4.00.
                dSplitOrderTotCostExcl = dSplitOrderTotCostExcl + Format(aSplitOrder(intsplitorderlinecount, 4) * aSplitOrder(intsplitorderlinecount, 2), "0.00")
                dSplitOrderTotCostIncl = dSplitOrderTotCostIncl + Format(aSplitOrder(intsplitorderlinecount, 5) * aSplitOrder(intsplitorderlinecount, 2), "0.00")
                dSplitOrderLineDiscTotal = dSplitOrderLineDiscTotal + Format(aSplitOrder(intsplitorderlinecount, 6) * aSplitOrder(intsplitorderlinecount, 2), "0.00")
                ' Columns 7 (VAT) and 8 (line total) are already line amounts. They are added as
                ' they are, without a quantity or rounding.
                dSplitOrderVatTotal = dSplitOrderVatTotal + aSplitOrder(intsplitorderlinecount, 7)

                dSplitOrderGrandTotal = dSplitOrderGrandTotal + aSplitOrder(intsplitorderlinecount, 8)
            Next

            For intsplitorderlinecount = 0 To aSplitOrder2.GetUpperBound(0)
                If aSplitOrder2(intsplitorderlinecount, 0) = "" Then Exit For
                ' Each listed line is removed by its stock code and line number. A line that is
                ' not found stops the function before the header is touched.
                mySQLCmd = New MySqlCommand("DELETE FROM DBSALESORDDT WHERE CO = @CO AND TRANSNO = @TRANSNO AND DBACC = @DBACC AND TTYPE = 'DSO' AND LINENO = @LINENO AND STCODE = @STCODE", mySQLconn)
                mySQLCmd.Parameters.AddWithValue("@CO", sDebCo)
                mySQLCmd.Parameters.AddWithValue("@TRANSNO", sSalesOrdTransNo)
                mySQLCmd.Parameters.AddWithValue("@DBACC", sSplitOrderDebAccCode)
                mySQLCmd.Parameters.AddWithValue("@LINENO", aSplitOrder2(intsplitorderlinecount, 1).ToString)
                mySQLCmd.Parameters.AddWithValue("@STCODE", aSplitOrder2(intsplitorderlinecount, 0).ToString)
                If mySQLCmd.ExecuteNonQuery = 0 Then
                    clsTopMostMessageBox.Show("Updating of DBSALESORDDT table failed !!!", "UPDATING TRANSACTION LINE DETAILS", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                    Exit Function
                End If
            Next

            '(4Jun2014)
            If sVATIndicator = "E" Then
                ' Under indicator "E" the line totals exclude VAT, so VAT is added on top. For
                ' example, 100 of lines plus 15 VAT gives a grand total of 115.
                dSplitOrderGrandTotal = dSplitOrderGrandTotal + dSplitOrderVatTotal
            End If

            ' Profit is the VAT-exclusive takings less cost. Continuing the example with a cost of
            ' 60, 115 - 15 - 60 gives a profit of 40.00.
            dSplitOrderProfit = dSplitOrderGrandTotal - dSplitOrderVatTotal - dSplitOrderTotCostExcl
            dSplitOrderProfit = Format(dSplitOrderProfit, "0.00")

            ' Besides the new totals, the update clears the in-use user fields and sets RECVD,
            ' PICKED and DISPATCHED back to NULL. The order date is taken from dTransDate, while
            ' the times come from the clock.
            mySQLCmd = New MySqlCommand("UPDATE DBSALESORDHD SET DATE = @DATE, TIME = @TIME, USERC = @USERC, USERDATE = @USERDATE, USERTIME = @USERTIME, TILLNO = @TILLNO, TOTINCL = @TOTINCL, COSTEXCL = @COSTEXCL, COSTINCL = @COSTINCL, PROFIT = @PROFIT, DISCTOT = @DISCTOT, VATTOT = @VATTOT, INUSEUSERC = '', INUSEUSERN = '', RECVD = NULL, PICKED = NULL, DISPATCHED = NULL WHERE CO = @CO AND TRANSNO = @TRANSNO AND DBACC = @DBACC AND TTYPE = 'DSO'", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@DATE", Format(dTransDate, "yyyy-MM-dd"))
            mySQLCmd.Parameters.AddWithValue("@TIME", Format(Now(), "HH:mm:ss"))
            mySQLCmd.Parameters.AddWithValue("@USERC", gsUserCode)
            mySQLCmd.Parameters.AddWithValue("@USERDATE", Format(Now, "yyyy-MM-dd"))
            mySQLCmd.Parameters.AddWithValue("@USERTIME", Format(Now, "HH:mm:ss"))
            mySQLCmd.Parameters.AddWithValue("@TILLNO", giTillNo.ToString)
            mySQLCmd.Parameters.AddWithValue("@TOTINCL", dSplitOrderGrandTotal)
            mySQLCmd.Parameters.AddWithValue("@COSTEXCL", dSplitOrderTotCostExcl)
            mySQLCmd.Parameters.AddWithValue("@COSTINCL", dSplitOrderTotCostIncl)
            mySQLCmd.Parameters.AddWithValue("@PROFIT", dSplitOrderProfit)
            mySQLCmd.Parameters.AddWithValue("@DISCTOT", dSplitOrderLineDiscTotal)
            mySQLCmd.Parameters.AddWithValue("@VATTOT", dSplitOrderVatTotal)
            mySQLCmd.Parameters.AddWithValue("@CO", sDebCo)
            mySQLCmd.Parameters.AddWithValue("@TRANSNO", sSalesOrdTransNo)
            mySQLCmd.Parameters.AddWithValue("@DBACC", sSplitOrderDebAccCode)
            If mySQLCmd.ExecuteNonQuery = 0 Then
                clsTopMostMessageBox.Show("Updating of DBSALESORDHD table failed !!!", "UPDATING TRANSACTION HEADER DETAILS", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Exit Function
            End If

            Return True
        Catch myerror As Exception
            clsTopMostMessageBox.Show("Error: " & myerror.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Exit Function
        End Try
    End Function
#End Region

End Class
