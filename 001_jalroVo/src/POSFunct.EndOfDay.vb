Imports MySql.Data.MySqlClient
Imports DPUruNet
Imports System.Drawing.Imaging

Partial Public Class POSFunct

#Region "CHECK TABLE EACH PROCESS"


#End Region

#Region "END OF DAY UPDATE POSTED"

    ''' <summary>
    ''' Returns True once both transactions have committed. Any step returning False rolls back both
    ''' transactions, closes both connections and exits, which returns False because the result was
    ''' never set.
    ''' </summary>
    Public Function UpdateEndOfDayTrans() As Boolean

        Dim myTrans As MySqlTransaction = Nothing
        Dim myTransStock As MySqlTransaction = Nothing

        Try

            'OPEN DBASE
            mySQLconn = New MySqlConnection(gsmySQLConnectString)
            ' The main and stock databases each get their own connection and transaction. Each
            ' step must be given the transaction for the database it writes to.
            mySQLconn.Open()

            'OPEN STOCK DBASE
            mySQLStockconn = New MySqlConnection(gsmySQLStockConnectString)
            mySQLStockconn.Open()

            'RESET TIME OUT ETC / PREVENT LOST CONNECTION
            mySQLCmd = New MySqlCommand("SET NET_WRITE_TIMEOUT=99999; SET NET_READ_TIMEOUT=99999", mySQLconn)
            ' These timeouts are session variables, so they only affect this connection. The stock
            ' connection needs the same statement below.
            mySQLCmd.ExecuteNonQuery()

            mySQLCmd = New MySqlCommand("SET NET_WRITE_TIMEOUT=99999; SET NET_READ_TIMEOUT=99999", mySQLStockconn)
            mySQLCmd.ExecuteNonQuery()

            '2022-06-18 new stock pack child link update seperated out from normal stock.
            'STRING ALL UPDATES IN A TRANSACTION, AS END OF DAY STOCK UPDATE IS SEPERATE A FLAG FOR SUCCESS, THEN CREATES ISSUES, SO HAVE TO ALL BECOME ENTIRE COMMIT SUCCESFULL THROUGHOUT ALL UPDATES, TO THEN PROCEED
            'WILL ROLLBACK IF ANY ISSUES ARISE
            ' Both transactions begin only after the timeouts are set, so every step below runs
            ' with the longer limits.
            myTrans = mySQLconn.BeginTransaction()
            myTransStock = mySQLStockconn.BeginTransaction()

            'LINE UPDATE
            'UPDATE END OF DAY NUMBER ON POSNUMB / POSEODNO
            If EODEndOfDayNumber(myTrans) = False Then
                ' Both sides roll back so that neither database keeps a partial day when the other
                ' does not.
                myTrans.Rollback()
                myTransStock.Rollback()
                mySQLconn.Close()
                mySQLStockconn.Close()
                Exit Function
            End If

            'LINE UPDATE
            'CREATE ANNTRANS RECORD
            FRMPOS130.lblProcess2.Text = "ANNTRANS"
            FRMPOS130.lblProcessTime2.Text = Format(Now, "dd/MM/yyyy HH:mm:ss")
            ' DoEvents lets the progress labels repaint while this long run holds the UI thread.
            Application.DoEvents()
            If ANNTRANSEndOfDayupdate(myTrans) = False Then
                myTrans.Rollback()
                myTransStock.Rollback()
                mySQLconn.Close()
                mySQLStockconn.Close()
                Exit Function
            End If

            'LINE UPDATE
            'CREATE STOCK DEPT SALES IN A TRANSACTION TO OBTAIN DEPT SALES BEFORE IT IS RESET IN STKMAST
            'CREATE STOCK DEPT SALES
            FRMPOS130.lblProcess2.Text = "STKDEPTSALES"
            FRMPOS130.lblProcessTime2.Text = Format(Now, "dd/MM/yyyy HH:mm:ss")
            Application.DoEvents()
            ' Stock steps take myTransStock and run on the stock connection; the rest take
            ' myTrans.
            If STKDEPTSALESEndOfDayupdate(myTransStock) = False Then
                myTrans.Rollback()
                myTransStock.Rollback()
                mySQLconn.Close()
                mySQLStockconn.Close()
                Exit Function
            End If

            'LINE UPDATE
            'CREATE SALES UPDATE IN STK MAST
            FRMPOS130.lblProcess2.Text = "STKMASTSALES"
            FRMPOS130.lblProcessTime2.Text = Format(Now, "dd/MM/yyyy HH:mm:ss")
            Application.DoEvents()
            If STKMASTSALESEndOfDayupdate(myTransStock) = False Then
                myTrans.Rollback()
                myTransStock.Rollback()
                mySQLconn.Close()
                mySQLStockconn.Close()
                Exit Function
            End If

            'LINE UPDATE
            'CREATE SALES UPDATE IN STK MAST
            FRMPOS130.lblProcess2.Text = "STKMASTMATRIXSALES"
            FRMPOS130.lblProcessTime2.Text = Format(Now, "dd/MM/yyyy HH:mm:ss")
            Application.DoEvents()
            If STKMASTMATRIXSALESEndOfDayupdate(myTransStock) = False Then
                myTrans.Rollback()
                myTransStock.Rollback()
                mySQLconn.Close()
                mySQLStockconn.Close()
                Exit Function
            End If

            'LINE UPDATE
            'CREATE EMPSREPSSALES FOR INDIVIDUAL EMP/REPS SALES
            FRMPOS130.lblProcess2.Text = "EMPSREPSSALES"
            FRMPOS130.lblProcessTime2.Text = Format(Now, "dd/MM/yyyy HH:mm:ss")
            Application.DoEvents()
            If EMPSREPSSALESEndOfDayupdate(myTrans) = False Then
                myTrans.Rollback()
                myTransStock.Rollback()
                mySQLconn.Close()
                mySQLStockconn.Close()
                Exit Function
            End If
            'LINE UPDATE
            'CREATE EMPSREPSSALES2 FOR INDIVIDUAL EMP/REPS SALES.. NOTE SALESDIFF FOR POINTS BASED ON FINAL CALC TRANS
            FRMPOS130.lblProcess2.Text = "EMPSREPSSALES2"
            FRMPOS130.lblProcessTime2.Text = Format(Now, "dd/MM/yyyy HH:mm:ss")
            Application.DoEvents()
            If EMPSREPSSALES2EndOfDayupdate(myTrans) = False Then
                myTrans.Rollback()
                myTransStock.Rollback()
                mySQLconn.Close()
                mySQLStockconn.Close()
                Exit Function
            End If

            'LINE UPDATE
            'CREATE ANNTILLV RECORD
            FRMPOS130.lblProcess2.Text = "ANNTILLV"
            FRMPOS130.lblProcessTime2.Text = Format(Now, "dd/MM/yyyy HH:mm:ss")
            Application.DoEvents()
            If ANNTILLVEndOfDayupdate(myTrans) = False Then
                myTrans.Rollback()
                myTransStock.Rollback()
                mySQLconn.Close()
                mySQLStockconn.Close()
                Exit Function
            End If

            'LINE UPDATE
            'CREATE POSTILM RECORD
            FRMPOS130.lblProcess2.Text = "TILLM"
            FRMPOS130.lblProcessTime2.Text = Format(Now, "dd/MM/yyyy HH:mm:ss")
            Application.DoEvents()
            If TILLMCashSaleRetTillDrawEndOfDayDebtorLaybyeupdate(myTrans, SalesTrans.EndOfDay) = False Then
                myTrans.Rollback()
                myTransStock.Rollback()
                mySQLconn.Close()
                mySQLStockconn.Close()
                Exit Function
            End If

            'LINE UPDATE
            'POSNUMBER RESET DOCNOS
            FRMPOS130.lblProcess2.Text = "POSNUMB - RESET"
            FRMPOS130.lblProcessTime2.Text = Format(Now, "dd/MM/yyyy HH:mm:ss")
            Application.DoEvents()
            ' The reset runs only when the flag is exactly "Y". Any other value, including an
            ' unset string, skips it.
            If sPOSResetSaleNo = "Y" Then
                If POSNUMBResetCashSaleRetNo(myTrans) = False Then
                    myTrans.Rollback()
                    myTransStock.Rollback()
                    mySQLconn.Close()
                    mySQLStockconn.Close()
                    Exit Function
                End If
            End If

            'LINE UPDATE
            'POSINVHD CLEAR
            FRMPOS130.lblProcess2.Text = "POSINVHD - HOUSEKEEPING"
            FRMPOS130.lblProcessTime2.Text = Format(Now, "dd/MM/yyyy HH:mm:ss")
            Application.DoEvents()
            If POSINVHDClearCashSalesRetsDays(myTrans) = False Then
                myTrans.Rollback()
                myTransStock.Rollback()
                mySQLconn.Close()
                mySQLStockconn.Close()
                Exit Function
            End If

            'LINE UPDATE
            'POSINVDT CLEAR
            FRMPOS130.lblProcess2.Text = "POSINVDT - HOUSEKEEPING"
            FRMPOS130.lblProcessTime2.Text = Format(Now, "dd/MM/yyyy HH:mm:ss")
            Application.DoEvents()
            If POSINVDTClearCashSalesRetsDays(myTrans) = False Then
                myTrans.Rollback()
                myTransStock.Rollback()
                mySQLconn.Close()
                mySQLStockconn.Close()
                Exit Function
            End If

            'LINE UPDATE
            'DBINVHDTEMP CLEAR
            FRMPOS130.lblProcess2.Text = "DBINVHDTEMP - HOUSEKEEPING"
            FRMPOS130.lblProcessTime2.Text = Format(Now, "dd/MM/yyyy HH:mm:ss")
            Application.DoEvents()
            If DBINVHDTEMPClearDebtorSalesRets(myTrans) = False Then
                myTrans.Rollback()
                myTransStock.Rollback()
                mySQLconn.Close()
                mySQLStockconn.Close()
                Exit Function
            End If

            'LINE UPDATE
            'DBINVDTTEMP CLEAR
            FRMPOS130.lblProcess2.Text = "DBINVDTTEMP - HOUSEKEEPING"
            FRMPOS130.lblProcessTime2.Text = Format(Now, "dd/MM/yyyy HH:mm:ss")
            Application.DoEvents()
            If DBINVDTTEMPClearDebtorSalesRets(myTrans) = False Then
                myTrans.Rollback()
                myTransStock.Rollback()
                mySQLconn.Close()
                mySQLStockconn.Close()
                Exit Function
            End If

            'LINE UPDATE
            'POSINVHDTEMP CLEAR SALES
            FRMPOS130.lblProcess2.Text = "POSINVHDTEMP - HOUSEKEEPING"
            FRMPOS130.lblProcessTime2.Text = Format(Now, "dd/MM/yyyy HH:mm:ss")
            Application.DoEvents()
            If POSINVHDTEMPClearSales(myTrans) = False Then
                myTrans.Rollback()
                myTransStock.Rollback()
                mySQLconn.Close()
                mySQLStockconn.Close()
                Exit Function
            End If

            'LINE UPDATE
            'POSINVDTTEMP CLEAR
            FRMPOS130.lblProcess2.Text = "POSINVDTTEMP - HOUSEKEEPING"
            FRMPOS130.lblProcessTime2.Text = Format(Now, "dd/MM/yyyy HH:mm:ss")
            Application.DoEvents()
            If POSINVDTTEMPEODClearSales(myTrans) = False Then
                myTrans.Rollback()
                myTransStock.Rollback()
                mySQLconn.Close()
                mySQLStockconn.Close()
                Exit Function
            End If


            'LINE UPDATE
            'UPDATE DBMAST WITH INVOICE INVOICE NOS AND SALES CHANGES
            FRMPOS130.lblProcess2.Text = "DBMAST"
            FRMPOS130.lblProcessTime2.Text = Format(Now, "dd/MM/yyyy HH:mm:ss")
            Application.DoEvents()
            If DBMASTEndOfDayupdate(myTrans) = False Then
                myTrans.Rollback()
                myTransStock.Rollback()
                mySQLconn.Close()
                mySQLStockconn.Close()
                Exit Function
            End If


            'LINE UPDATE
            'UPDATE LOYTMAST
            FRMPOS130.lblProcess2.Text = "LOYTMAST"
            FRMPOS130.lblProcessTime2.Text = Format(Now, "dd/MM/yyyy HH:mm:ss")
            Application.DoEvents()
            If LOYTMASTEndOfDayupdate(myTrans) = False Then
                myTrans.Rollback()
                myTransStock.Rollback()
                mySQLconn.Close()
                mySQLStockconn.Close()
                Exit Function
            End If

            'LINE UPDATE
            'POSPAYMV CLEAR PAYMENTS
            FRMPOS130.lblProcess2.Text = "POSPAYMV - HOUSEKEEPING"
            FRMPOS130.lblProcessTime2.Text = Format(Now, "dd/MM/yyyy HH:mm:ss")
            Application.DoEvents()
            If POSPAYMVClearCashSalesRetsDays(myTrans) = False Then
                myTrans.Rollback()
                myTransStock.Rollback()
                mySQLconn.Close()
                mySQLStockconn.Close()
                Exit Function
            End If

            'LINE UPDATE
            'STKMAST SOLD CHANGES AFFTER CALCULATIONS FOR SOLD ETC
            FRMPOS130.lblProcess2.Text = "STKMAST"
            FRMPOS130.lblProcessTime2.Text = Format(Now, "dd/MM/yyyy HH:mm:ss")
            Application.DoEvents()
            ' Keep this after the dept and stock sales steps above, which read the day's sales
            ' before STKMAST changes them.
            If STKMASTEndOfDayupdate(myTransStock) = False Then
                myTrans.Rollback()
                myTransStock.Rollback()
                mySQLconn.Close()
                mySQLStockconn.Close()
                Exit Function
            End If

            'LINE UPDATE
            'UPDATE DTRANS POSTED SYSTEM
            FRMPOS130.lblProcess2.Text = "DTRANS - POSTED"
            FRMPOS130.lblProcessTime2.Text = Format(Now, "dd/MM/yyyy HH:mm:ss")
            Application.DoEvents()
            ' Marks DTRANS as posted before the DTRANS housekeeping step below runs.
            If DTRANSEndOfDayPosted(myTrans) = False Then
                myTrans.Rollback()
                myTransStock.Rollback()
                mySQLconn.Close()
                mySQLStockconn.Close()
                Exit Function
            End If

            'LINE UPDATE
            'UPDATE STKPROMOSALES POSTED SYSTEM
            FRMPOS130.lblProcess2.Text = "STKPROMOSALES - POSTED"
            FRMPOS130.lblProcessTime2.Text = Format(Now, "dd/MM/yyyy HH:mm:ss")
            Application.DoEvents()
            If STKPROMOSALESEndOfDayPosted(myTrans) = False Then
                myTrans.Rollback()
                myTransStock.Rollback()
                mySQLconn.Close()
                mySQLStockconn.Close()
                Exit Function
            End If

            'LINE UPDATE
            'DTRANS HOUSEKEEPING
            FRMPOS130.lblProcess2.Text = "DTRANS - HOUSEKEEPING"
            FRMPOS130.lblProcessTime2.Text = Format(Now, "dd/MM/yyyy HH:mm:ss")
            Application.DoEvents()
            If DTRANSEndOfDayClear(myTrans) = False Then
                myTrans.Rollback()
                myTransStock.Rollback()
                mySQLconn.Close()
                mySQLStockconn.Close()
                Exit Function
            End If

            'LINE UPDATE
            'STOCK PACK LINKS CHILD UPDATE, THESE ADD TO STOCK QTYS AND SO WE WILL DO APART OF TRANSACTION, BUT ALSO SINCE ITS A CHILD 1 TO MANY PARENTS WILL CAUSE ISSUE... SO DO SAFEY FIRST SERIAL AND LOCK TABLE IF POSSIBLE

            FRMPOS130.lblProcess2.Text = "STOCK PACK LINKS - DIRECT"
            FRMPOS130.lblProcessTime2.Text = Format(Now, "dd/MM/yyyy HH:mm:ss")
            Application.DoEvents()
            ' This is the last step inside the transactions; its note explains why it is done
            ' serially.
            If StockPackLinksChildLinkDirectEndOfDayupdate(myTransStock) = False Then
                myTransStock.Rollback()
                mySQLconn.Close()
                mySQLStockconn.Close()
                Exit Function
            End If

            ' Main-database postings commit first, then the stock postings.
            myTrans.Commit()
            myTrans = Nothing
            myTransStock.Commit()
            myTransStock = Nothing

            'SEPERATED ACTION FROM TRANSACTION AS NOT WORKING PROPER DURING TRANSACTION, RELATNG TO STOCK PACK LINK TABLE CAUSING HUGE ISSUE
            FRMPOS130.lblProcess2.Text = "ANNTILLV - HOUSEKEEPING"
            FRMPOS130.lblProcessTime2.Text = Format(Now, "dd/MM/yyyy HH:mm:ss")
            Application.DoEvents()
            ' The main connection is closed here, so later checks of its state see it closed.
            mySQLconn.Close()

            FRMPOS130.lblProcess2.Text = "STOCK PACK LINKS - INDIRECT"
            FRMPOS130.lblProcessTime2.Text = Format(Now, "dd/MM/yyyy HH:mm:ss")
            Application.DoEvents()

            ' This runs after both commits, so nothing above can be rolled back from here. When it
            ' returns False, the head office sync is skipped.
            If StockPackLinksChildLinkIndirectEndOfDayupdate() = False Then
                mySQLStockconn.Close()
                Return True
            End If

            mySQLStockconn.Close()
            ' The result is set before the sync, so the Exit Function below still returns True
            ' when the sync fails. A sync failure does not undo the committed close.
            UpdateEndOfDayTrans = True


            ' Head office sync runs only for a branch ("Y") whose sync mode is "1" or "2".
            If gsSYSCoBranch = "Y" And (gsSYSCoBranchHOSync = "1" Or gsSYSCoBranchHOSync = "2") Then
                'UPDATE HEAD OFFICE FILES
                If SynchronizeHeadOfficeFiles() = False Then
                    ' Each close is guarded by a state check, so connections that are already
                    ' closed are left alone.
                    If mySQLconn.State = ConnectionState.Open Then mySQLconn.Close()
                    If mySQLconn2.State = ConnectionState.Open Then mySQLconn2.Close()
                    If mySQLStockconn.State = ConnectionState.Open Then mySQLStockconn.Close()
                    Exit Function
                Else
                    If mySQLconn.State = ConnectionState.Open Then mySQLconn.Close()
                    If mySQLconn2.State = ConnectionState.Open Then mySQLconn2.Close()
                    If mySQLStockconn.State = ConnectionState.Open Then mySQLStockconn.Close()
                End If
            End If


            Return True
        Catch ex As Exception
            ' An exception thrown before the result is set returns False. One thrown during the
            ' head office sync returns True, because the close was already committed.
            Try
                If myTrans IsNot Nothing Then myTrans.Rollback()
            Catch
            End Try
            Try
                If myTransStock IsNot Nothing Then myTransStock.Rollback()
            Catch
            End Try
            If mySQLconn IsNot Nothing AndAlso mySQLconn.State = ConnectionState.Open Then mySQLconn.Close()
            If mySQLStockconn IsNot Nothing AndAlso mySQLStockconn.State = ConnectionState.Open Then mySQLStockconn.Close()
            Call clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try

    End Function
#End Region

End Class
