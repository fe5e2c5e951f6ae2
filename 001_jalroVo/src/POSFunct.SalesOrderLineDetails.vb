' Rebuilds a saved debtor sales order into the sale grid and clears the daily transaction tables
' at end of day. DebtorSalesOrderLineDetails reads the order's lines from DBSALESORDDT and looks
' up most items through StockItemDetails. It then reprices each shown line and inserts one grid
' row per line, adding to the caller's running totals. The two end-of-day functions use the shared
' mySQLconn, which must already be open, and run their key statements inside the caller's
' SQLTrans. Only rows that DTRANSEndOfDayPosted flags as PROCESSED = 'Y' can later be deleted by
' DTRANSEndOfDayClear.
Imports Microsoft.VisualBasic
Imports System.IO
Imports System.Drawing.Imaging
Imports DPUruNet


Partial Public Class POSFunct

    '// General database declarations


    '//Debtor Sales and Quotes line insert and display
    ''' <summary>
    ''' Loads the saved lines of one sales order into grdSale, one grid row per shown line.
    ''' GrandTotal, VATTotal and QtyTotal are only added to, never reset here. Returns True only
    ''' when the whole order was read.
    ''' </summary>
    Public Function DebtorSalesOrderLineDetails(ByVal DebCo As String, ByVal AccCode As String, ByVal SalesOrdTransNo As String, ByVal SalesType As SalesTrans, ByVal ActType As ActionType, ByVal grdSale As DataGridView, ByVal mySQLStockConn As MySql.Data.MySqlClient.MySqlConnection, ByVal mySQLStockConn2 As MySql.Data.MySqlClient.MySqlConnection, ByVal UserViewCostCodeExclAlways As String, ByRef GrandTotal As Double, ByRef VATTotal As Decimal, ByRef QtyTotal As Double, ByRef Pic1 As String) As Boolean

        ' Counts the grid rows added so far; it starts at 0, so the first shown line goes to row
        ' index 0 and shows line number 1.
        Dim L As Integer
        Dim sNStTCode As String = "", sNDesc1 As String = "", sNDesc2 As String = "", dCostExcl As Double = 0, dCostIncl As Double = 0
        Dim dQty As Double = 1, dMODQty As Double = 1, dNetAmountIncl As Double = 0, dNetAmountExcl As Double = 0, dSPriceIncl As Double = 0
        Dim dTranDiscAmnt As Double = 0, dTranDiscPerct As Double = 0, dStockQty As Double = 0
        Dim sVATCode As String = "S", dNTaxRate As Double = 0, sSERVItem As String = "N", sMATRIX As String = "N", sPRWH As String = "Y"
        Dim bMATRIX As Boolean = False, bPrcChng As Boolean = False, dTotal As Double = 0, dSerial As Double = 0
        Dim dNQty As Double = 0, dDiscAmnt As Double = 0, LNo As Integer = 0
        Dim sSizeCode As String = "", sColCode As String = "", sPromNo As String = "", bLineFound As Boolean = False
        Dim dNetPriceExcl As Double = 0, dNetPriceIncl As Double = 0, bNIComm As Boolean = False, sNIComm As String = ""
        Dim sItmLineCode As String = "", iDiscApproved As Byte = 0, sVATChng As String = "N", sTranTo As String = "", dLastPrice As Double = 0
        Dim bDiscCalc As Boolean = False, dVATAMnt As Double = 0, sRepc As String = "", sRepn As String = "", sMatItmChge As String = "N", sStkFilname As String = ""
        Dim dOrigPrice As Double, dOrigAmnt As Double
        Dim bComboExist As Boolean = False, sNIPrtBold As String = "N", dDiscPct As Double = 0, sDisc3For2Cal As String = "N"
        Dim sReprint As String, sCategory As String
        Dim dExclCalAmnt As Double, dInclCalAmnt As Double
        Dim myDataReader As MySql.Data.MySqlClient.MySqlDataReader
        Dim sDiscType As String = "V", dDiscAmnt1 As Double = 0, dItmDiscPrct As Double = 0, sTileItem As String = "N", dSQMBox As Double = 0, dBoxQty As Single = 0, sBarcodeNumb As String = ""

        Try
            '// Get existing order using for loop
            mySQLconn2 = New MySql.Data.MySqlClient.MySqlConnection(GlbConst.gsmySQLConnectString)
            ' The reader stays open for the whole loop, and an open reader ties up its connection,
            ' so the lines are read on their own connection rather than on the stock connections
            ' passed to StockItemDetails.
            mySQLconn2.Open()
            ' There is no ORDER BY, so grid rows follow the order in which the server returns the
            ' lines.
            mySQLCmd = New MySql.Data.MySqlClient.MySqlCommand("SELECT STCODE,DESCR1,DESCR2,LINENO,BALQTY,COSTEXCL,COSTINCL,SPRICE,NETTSPRICEEX,NETTSPRICEIN,DISCAMNT,TOTAL,TAXIND,TAXC,VATAMNT,SERVITM,MATRIX,SIZEC,COLC,DEPC,ONPROMO,ITEMCOMM,REPC,REPN,STKWH,PRINTBOLD,DISCTYPE,DISCPERCT,TILEITEM,SQMBOX,BOXES FROM DBSALESORDDT WHERE CO = @CO AND TRANSNO = @TRANSNO AND DBACC = @DBACC AND TTYPE = 'DSO'", mySQLconn2)
            mySQLCmd.Parameters.AddWithValue("@CO", DebCo)
            mySQLCmd.Parameters.AddWithValue("@TRANSNO", SalesOrdTransNo)
            mySQLCmd.Parameters.AddWithValue("@DBACC", AccCode)
            myDataReader = mySQLCmd.ExecuteReader
            ' An order with no lines shows a warning and returns False without touching the totals
            ' or the grid.
            If Not myDataReader.HasRows Then
                clsTopMostMessageBox.Show("Debtor sales order number : " & SalesOrdTransNo & " line details has been deleted !!! Please contact the system administrator !!!", "DEBTOR SALES ORDER NUMBER : " & SalesOrdTransNo & " LINE DETAILS DELETED", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                myDataReader.Close()
                mySQLconn2.Close()
                Exit Function
            End If

            While myDataReader.Read
                '// Initialize Variables
                sNStTCode = "" : sNDesc1 = "" : sNDesc2 = "" : dCostExcl = 0 : dCostIncl = 0
                ' Each variable is reset per row so that values from the previous line or a
                ' previous StockItemDetails call never reach this line's grid cells; MATRIX,
                ' PROMDEAL and KITDCK lines skip the lookup and would otherwise inherit them.
                dQty = 1 : dMODQty = 1 : dNetAmountIncl = 0 : dNetAmountExcl = 0 : dSPriceIncl = 0
                dTranDiscAmnt = 0 : dTranDiscPerct = 0 : dStockQty = 0
                sVATCode = "S" : dNTaxRate = 0 : sSERVItem = "N" : sMATRIX = "N" : sPRWH = "Y"
                bMATRIX = False : bPrcChng = False : dTotal = 0 : dSerial = 0
                dNQty = 0 : dDiscAmnt = 0 : LNo = 0
                sSizeCode = "" : sColCode = "" : sPromNo = "" : bLineFound = False
                dNetPriceExcl = 0 : dNetPriceIncl = 0 : bNIComm = False : sNIComm = ""
                sItmLineCode = "" : iDiscApproved = 0 : sVATChng = "N" : sTranTo = "" : dLastPrice = 0
                bDiscCalc = False : dVATAMnt = 0 : sRepc = "" : sRepn = "" : sMatItmChge = "N" : sStkFilname = ""
                bComboExist = False : sNIPrtBold = "N" : dDiscPct = 0 : sDisc3For2Cal = "N"
                sDiscType = "V" : dDiscAmnt1 = 0 : dItmDiscPrct = 0 : sTileItem = "N" : dSQMBox = 0 : dBoxQty = 0 : sBarcodeNumb = ""

                '// Get Stock Item
                sNStTCode = myDataReader("STCODE")
                ' BALQTY is the outstanding balance quantity; lines with none left are normally
                ' not shown.
                dNQty = myDataReader("BALQTY")
                ' A matrix line with zero balance sets bComboExist, and the MATRIX test below then
                ' hides a MATRIX header on that same row.
                If myDataReader("MATRIX") = "Y" And dNQty = 0 Then
                    bComboExist = True
                End If

                ' And binds tighter than Or, so a row is shown when its balance is above 0, or it
                ' is a MATRIX header without bComboExist, or its code sorts between NOTES0 and
                ' NOTES99 as text; for example NOTES5 with balance 0 is still shown.
                If dNQty > 0 Or bComboExist = False And sNStTCode = "MATRIX" Or (sNStTCode >= "NOTES0" And sNStTCode <= "NOTES99") Then
                    If myDataReader("MATRIX") = "Y" Then bMATRIX = True Else bMATRIX = False
                    sSizeCode = myDataReader("SIZEC")
                    sColCode = myDataReader("COLC")

                    ' DISCTYPE V keeps the discount as an amount; any other type keeps the saved
                    ' percentage in the same display variable.
                    sDiscType = myDataReader("DISCTYPE")
                    If sDiscType = "V" Then
                        dDiscAmnt1 = myDataReader("DISCAMNT")
                    Else
                        dDiscAmnt1 = myDataReader("DISCPERCT")
                    End If

                    '// Display Query, Recalculate and then display
                    If sNStTCode <> "MATRIX" And sNStTCode <> "PROMDEAL" And sNStTCode <> "KITDCK" Then
                        ' StockItemDetails fills the variables passed to it from the stock master.
                        ' On failure the row is skipped before L is incremented, so the grid gets
                        ' no gap.
                        If Not StockItemDetails(sStkCo, sNStTCode, SalesType, ActType, mySQLStockConn, mySQLStockConn2, UserViewCostCodeExclAlways, sNStTCode, sNDesc1, sNDesc2, dCostExcl, dCostIncl, dQty, dMODQty, sPromNo, dNetAmountIncl, dNetAmountExcl, dSPriceIncl, dTranDiscAmnt, dTranDiscPerct, dDiscAmnt, dItmDiscPrct, dStockQty, sVATCode, dNTaxRate, sSERVItem, sMATRIX, sPRWH, bMATRIX, bPrcChng, dTotal, dSerial, LNo, sStkFilname, sItmLineCode, iDiscApproved, sVATChng, sTranTo, dLastPrice, 0, bDiscCalc, dVATAMnt, sSizeCode, sColCode, bNIComm, sNIComm, bLineFound, sMatItmChge, sNIPrtBold, dDiscPct, sDisc3For2Cal, sTileItem, dSQMBox, "", sBarcodeNumb) Then
                            clsTopMostMessageBox.Show("Stock item line not added !!! Stock Item : " + myDataReader("STCODE") + " - " + myDataReader("DESCR1") + " !!!", "STOCK ITEMS MASTER FILE", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                            Continue While
                        Else
                            ' The matrix price lookup uses the stock code, size and colour joined
                            ' with no separator, e.g. SHIRT, M and RED give SHIRTMRED.
                            If myDataReader("MATRIX") = "Y" Then
                                SizeColMatrixSearch(sStkCo, sNStTCode & sSizeCode & sColCode, mySQLStockConn, "", dNetAmountIncl, dNetAmountExcl, "", "")
                            End If
                        End If
                    End If

                    ' L is the displayed line number and also sets the insert position (L - 1).
                    L += 1
                    '// Recalculate Price
                    If sVATChng = "Y" Then
                        ' When the VAT setting changed, the saved cost prices replace the ones
                        ' just looked up.
                        dCostExcl = myDataReader("COSTEXCL")
                        dCostIncl = myDataReader("COSTINCL")
                    End If
                    bPrcChng = False : bLineFound = False : sReprint = "N" : sCategory = "N"
                    ' The looked-up price and discount are kept before either branch below can
                    ' overwrite them, so the grid carries both.
                    dOrigPrice = dSPriceIncl
                    dOrigAmnt = dDiscAmnt

                    ' With recalculation off or VAT changed, the saved selling price, discount and
                    ' net prices are used. Otherwise the current price and discount from
                    ' StockItemDetails are kept and the net prices are recomputed.
                    If bDebQteOrdRecalcPrices = False Or sVATChng = "Y" Then

                        dSPriceIncl = myDataReader("SPRICE")
                        dDiscAmnt = myDataReader("DISCAMNT")

                        dExclCalAmnt = dSPriceIncl
                        ' The line amount is quantity times discounted price, rounded to cents
                        ' through Format: 3 × (115 − 5) = 330.00.
                        dExclCalAmnt = dNQty * (dSPriceIncl - dDiscAmnt)
                        dExclCalAmnt = Format(dExclCalAmnt, "0.00")

                        '// Calculate TAX and TOTAL Line details
                        If sVATIndicator = "I" Then
                            ' With tax-inclusive prices the tax is taken out of the amount: 330 /
                            ' (100 + 15) × 15 = 43.04.
                            dInclCalAmnt = Format(((dSPriceIncl - dDiscAmnt) * dNQty), "0.00") / (100 + dNTaxRate) * dNTaxRate
                        ElseIf sVATIndicator = "E" Then
                            ' With tax-exclusive prices the tax is added on top: 330 × 15 / 100 =
                            ' 49.50; any other indicator gives no tax.
                            dInclCalAmnt = Format(((dSPriceIncl - dDiscAmnt) * dNQty), "0.00") * (dNTaxRate / 100)
                        Else
                            dInclCalAmnt = 0
                        End If
                        ' Format returns text, which is converted back to a number rounded to two
                        ' decimals.
                        dInclCalAmnt = Format(dInclCalAmnt, "0.00")
                        ' This branch uses the saved net prices as they stand.
                        dNetPriceExcl = myDataReader("NETTSPRICEEX")
                        dNetPriceIncl = myDataReader("NETTSPRICEIN")
                    Else
                        ' Same amount and tax formulas as above, but applied to the price and
                        ' discount from StockItemDetails.
                        dExclCalAmnt = dSPriceIncl
                        dExclCalAmnt = dNQty * (dSPriceIncl - dDiscAmnt)
                        dExclCalAmnt = Format(dExclCalAmnt, "0.00")

                        '// Calculate TAX and TOTAL Line details
                        If sVATIndicator = "I" Then
                            dInclCalAmnt = Format(((dSPriceIncl - dDiscAmnt) * dNQty), "0.00") / (100 + dNTaxRate) * dNTaxRate
                        ElseIf sVATIndicator = "E" Then
                            dInclCalAmnt = Format(((dSPriceIncl - dDiscAmnt) * dNQty), "0.00") * (dNTaxRate / 100)
                        Else
                            dInclCalAmnt = 0
                        End If
                        dInclCalAmnt = Format(dInclCalAmnt, "0.00")
                        '// Calculate tax for the price excluding tax
                        If sVATIndicator = "I" Then
                            ' Inclusive: the net price incl is 115 − 5 = 110 and excl is 110 /
                            ' 1.15 = 95.65. Exclusive: excl is 110 and incl is 110 × 1.15 =
                            ' 126.50.
                            dNetPriceIncl = Format((dSPriceIncl - dDiscAmnt), "0.00")
                            dNetPriceExcl = Format(dNetPriceIncl / (1 + (dNTaxRate / 100)), "0.00")
                        Else
                            dNetPriceExcl = Format((dSPriceIncl - dDiscAmnt), "0.00")
                            dNetPriceIncl = Format(dNetPriceExcl * (1 + (dNTaxRate / 100)), "0.00")
                        End If
                        ' Repriced lines use the global default discount type instead of the saved
                        ' one, and show the amount or the item percentage to match.
                        sDiscType = GlbConst.gsDefDiscCalc
                        If sDiscType = "V" Then
                            dDiscAmnt1 = dDiscAmnt
                        Else
                            dDiscAmnt1 = dItmDiscPrct
                        End If
                    End If

                    '// Add line items to grid
                    sNDesc1 = myDataReader("DESCR1")
                    sRepc = myDataReader("REPC")
                    sRepn = myDataReader("REPN")
                    ' Pic1 is overwritten by every shown line, so the caller gets the file name of
                    ' the last one.
                    Pic1 = sStkFilname
                    sNIPrtBold = myDataReader("PRINTBOLD")
                    sTileItem = myDataReader("TILEITEM")
                    dSQMBox = myDataReader("SQMBOX")
                    dBoxQty = myDataReader("BOXES")

                    ' PROMDEAL lines carry that word as their promotion number. The Rows.Insert
                    ' that follows passes cells by position, so its argument order must match the
                    ' grid's column order.
                    If sNStTCode = "PROMDEAL" Then sPromNo = "PROMDEAL"
                    '// Display Sales Line Items
                    grdSale.Rows.Insert(L - 1, L, sNStTCode, sNDesc1, dNQty, dSPriceIncl, dDiscAmnt, dDiscAmnt1, sDiscType, dExclCalAmnt, dInclCalAmnt, dCostExcl, dCostIncl, dNetPriceExcl, dNetPriceIncl, dStockQty, dQty, dMODQty, dNetAmountIncl, dNetAmountExcl,
                            sVATCode, dNTaxRate, sSERVItem, sPRWH, bMATRIX, sSizeCode, sColCode, sMATRIX, sReprint, dTotal, dSerial, LNo, sCategory, sNDesc2, sPromNo, sStkFilname, sItmLineCode, iDiscApproved,
                            sVATChng, sTranTo, dLastPrice, sRepc, dOrigPrice, dOrigAmnt, sMatItmChge, Left(sRepn, 60).Trim, "N", 0, myDataReader("LINENO"), sNIPrtBold, dDiscPct, sTileItem, dSQMBox, dBoxQty,
                            sBarcodeNumb, dNetPriceExcl, dNetPriceIncl)

                    ' Sales order and quote rows are coloured gold, with orange when selected.
                    If (SalesType = SalesTrans.DebSalesOrd Or SalesType = SalesTrans.DebQuote) Then grdSale.Rows(L - 1).DefaultCellStyle.BackColor = System.Drawing.Color.Gold : grdSale.Rows(L - 1).DefaultCellStyle.SelectionBackColor = System.Drawing.Color.Orange
                    ' Only positive balances count, so zero-quantity notes and matrix headers add
                    ' nothing to QtyTotal.
                    If dNQty > 0 Then QtyTotal += dNQty
                    VATTotal += dInclCalAmnt

                    ' Both branches add the line amount, so GrandTotal gets it whatever the VAT
                    ' indicator is.
                    If sVATIndicator = "I" Then GrandTotal += dExclCalAmnt Else GrandTotal += dExclCalAmnt
                End If
                ' bComboExist is also reset at the top of every row, so this clears it only for
                ' the rest of the current iteration.
                If bComboExist = True And sNStTCode = "MATRIX" Then bComboExist = False

            End While
            ' True is returned even when some lines were skipped because their stock lookup
            ' failed.
            myDataReader.Close()
            mySQLconn2.Close()
            Return True
        Catch myerror As Exception
            ' On any error the reader and the connection are closed, bError is set, and the
            ' function returns False. Totals already added for earlier lines stay added.
            clsTopMostMessageBox.Show("Error: " & myerror.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            If myDataReader IsNot Nothing AndAlso Not myDataReader.IsClosed Then myDataReader.Close()
            If mySQLconn2 IsNot Nothing Then mySQLconn2.Close()
            bError = True
        End Try
    End Function
    ''' <summary>
    ''' Runs end-of-day housekeeping on mySQLconn: it empties the scratch tables and marks the audit
    ''' records as printed. It then deletes processed daily transactions older than the retention
    ''' day count, and returns True when there was nothing to delete or the delete succeeded.
    ''' </summary>
    Private Function DTRANSEndOfDayClear(ByVal SQLTrans As MySql.Data.MySqlClient.MySqlTransaction) As Boolean

        Try
            '// Clear sales free stock items after sold
            mySQLCmd = New MySql.Data.MySqlClient.MySqlCommand("DELETE FROM DTRANS2", mySQLconn)
            ' This delete has no company filter, so it removes every DTRANS2 row.
            mySQLCmd.ExecuteNonQuery()

            '// Clear CARDAUTH
            mySQLCmd = New MySql.Data.MySqlClient.MySqlCommand("DELETE FROM CARDAUTHFNB WHERE CO = @CO", mySQLconn)
            ' Card authorisations are cleared only for the system company.
            mySQLCmd.Parameters.AddWithValue("@CO", GlbConst.gsSYSCo)
            mySQLCmd.ExecuteNonQuery()

            '// Update user audit file
            mySQLCmd = New MySql.Data.MySqlClient.MySqlCommand("UPDATE USERAUDIT SET EODPRINT = 'Y' WHERE CO = @CO AND EODPRINT = 'N'", mySQLconn)
            ' Marks the company's audit records as included in the end-of-day print.
            mySQLCmd.Parameters.AddWithValue("@CO", GlbConst.gsSYSCo)
            mySQLCmd.ExecuteNonQuery()

            '// Search DTRANS table for records not processed and updated last
            mySQLCmd = New MySql.Data.MySqlClient.MySqlCommand("SELECT DATE FROM DTRANS WHERE CO = @CO AND PROCESSED = 'Y' AND DATEDIFF('" & Format(dTransDate, "yyyy-MM-dd") & "',DATE) > " & GlbConst.giDailyTransDaysClear.ToString & " LIMIT 1", mySQLconn)
            ' Only the company is a parameter; the transaction date and day count are written into
            ' the SQL text. With giDailyTransDaysClear at 30, a row dated 31 days before
            ' dTransDate gives DATEDIFF 31 and qualifies, while one 30 days old is kept.
            mySQLCmd.Parameters.AddWithValue("@CO", GlbConst.gsSYSCo)
            mySQLdtRead = mySQLCmd.ExecuteReader
            ' Finding nothing old enough counts as success, so the delete below never runs against
            ' an empty set.
            If Not mySQLdtRead.HasRows = True Then
                mySQLdtRead.Close()
                Return True
            End If
            mySQLdtRead.Close()

            '// Clear DTRANS TABLE
            mySQLCmd = New MySql.Data.MySqlClient.MySqlCommand("DELETE FROM DTRANS WHERE CO = @CO AND PROCESSED = 'Y' AND DATEDIFF('" & Format(dTransDate, "yyyy-MM-dd") & "',DATE) > " & GlbConst.giDailyTransDaysClear.ToString & "", mySQLconn)
            ' Only this delete is enlisted in SQLTrans, so the caller's commit or rollback decides
            ' whether it sticks.
            mySQLCmd.Transaction = SQLTrans
            mySQLCmd.Parameters.AddWithValue("@CO", GlbConst.gsSYSCo)
            ' The probe above found rows, so deleting none is treated as a failure and returns
            ' False.
            If mySQLCmd.ExecuteNonQuery() = 0 Then
                clsTopMostMessageBox.Show("Clearing of DTRANS table failed !!!", "CLEARING DAILY TRANSACTION FILE AT END OF DAY", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Exit Function
            End If
            Return True
        Catch myerror As Exception
            ' Errors are shown and the function returns False.
            clsTopMostMessageBox.Show("Error: " & myerror.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try
    End Function
    ''' <summary>
    ''' Flags all of the company's unprocessed daily transactions as processed inside SQLTrans,
    ''' which makes them eligible for the age-based clearing.
    ''' </summary>
    Private Function DTRANSEndOfDayPosted(ByVal SQLTrans As MySql.Data.MySqlClient.MySqlTransaction) As Boolean
        Try
            '// UPDATE DTRANS
            mySQLCmd = New MySql.Data.MySqlClient.MySqlCommand("UPDATE DTRANS SET PROCESSED = 'Y' WHERE CO = @CO AND PROCESSED = 'N' ", mySQLconn)
            mySQLCmd.Transaction = SQLTrans
            mySQLCmd.Parameters.AddWithValue("@CO", GlbConst.gsSYSCo)
            ' Updating zero rows counts as a failure, so a company with no new unprocessed
            ' transactions gets False from this function.
            If mySQLCmd.ExecuteNonQuery() = 0 Then
                clsTopMostMessageBox.Show("Updating of DTRANS table failed !!!", "FLAGGING DAILY TRANSACTIONS AS POSTED AT END OF DAY", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Exit Function
            End If
            Return True
        Catch myerror As Exception
            ' Errors are shown and the function returns False, leaving the commit or rollback to
            ' the caller.
            clsTopMostMessageBox.Show("Error: " & myerror.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try
    End Function

End Class
