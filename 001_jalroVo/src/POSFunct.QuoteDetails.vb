' Loads a saved debtor quotation's lines into a sales grid, and reads a debtor sales order's
' header. DebtorQuoteLineDetails reads each DBQUOTEDT line and looks up current stock data through
' StockItemDetails, and SizeColMatrixSearch for matrix items. It then either keeps the stored
' pricing or recalculates it, inserts a grid row and adds to the caller's running totals.
' DebtorSalesOrderHeaderDetails checks the order's status in DBSALESORDHD, can prepare the next
' revision number for an edit, and can return the header fields. Both methods use shared
' connection, command and reader fields, and both set bError when an exception is caught.
Imports MySql.Data.MySqlClient
Imports System.IO
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class POSFunct

    ''' <summary>
    ''' Returns True when every row has been processed, and False (the Boolean default) when the
    ''' quote has no lines or an exception is caught. GrandTotal, VATTotal and QtyTotal are only
    ''' added to, never reset, so the caller must set them first. Pic1 ends up holding the delivery
    ''' instruction of the last line that was added.
    ''' </summary>
    Function DebtorQuoteLineDetails(ByVal DebCo As String, ByVal AccCode As String, ByVal QuoteTransNo As String, ByVal SalesType As SalesTrans,
                                    ByVal ActType As ActionType, ByVal grdSale As DataGridView, ByVal mySQLStockConn As MySqlConnection,
                                    ByVal mySQLStockConn2 As MySqlConnection, UserViewCostCodeExclAlways As String,
                                    ByRef GrandTotal As Double, ByRef VATTotal As Decimal, ByRef QtyTotal As Double, ByRef Pic1 As String) As Boolean

        ' Counts only the lines that are actually inserted. It serves as both the line number
        ' shown in the first grid column and, minus one, the row index, so skipped lines leave no
        ' gaps.
        Dim TranCount As Integer
        Dim sStkCode As String = ""
        Dim sStkDesc As String = ""
        Dim sDisplayStockCode As String = ""
        Dim dCostExcl As Double = 0
        Dim dCostIncl As Double = 0
        Dim dPackSize As Double = 1
        Dim dSellUnitQty As Double = 1
        Dim dRetStkQty As Double = 0
        Dim dStkMinLev As Double = 0
        Dim dRetailSellingPriceExcl As Double = 0 'Used for pricing per line
        Dim dRetailSellingPriceIncl As Double = 0
        Dim dPurchPriceExcl As Double = 0
        Dim dLineGPPerc As Double = 0
        Dim sPriceUpd As String = "S"
        Dim dVATRate As Double = 0
        Dim sSizeChartApp As String = "N"
        Dim sColChartApp As String = "N"
        Dim bDOSWRetStkTrak As String = "Y"
        Dim bMatrixIndReadD As Boolean = False
        Dim bDiscAmntManual As Boolean = False
        Dim dCostExclOrig As Double = 0
        Dim dCostInclOrig As Double = 0
        Dim dQtyOrd As Double = 1
        Dim dLineDiscAmnt As Double = 0
        Dim iLinePOOrdLineNo As Integer = 0
        Dim sSizeRangeCodeRead As String = ""
        Dim sColRangeCodeRead As String = ""
        Dim sTaxInd As String = ""
        Dim bLineDiscAmntManual As Boolean = False
        Dim dPriceExcl As Double = 0
        Dim dPriceIncl As Double = 0
        Dim bUseSmallStockSale As Boolean = False
        Dim sKitCode As String = ""
        Dim sLinePOOrdNo As String = ""
        Dim nType As Byte = 0
        Dim sSNTrack As String = "N"
        Dim sSupCodeOTW As String = ""
        Dim dLineSupp As Double = 0
        Dim bItemCommand As Boolean = False
        Dim dTilesSQMBox As Double = 0
        Dim sRepCode As String = ""
        Dim sRepName As String = ""
        Dim sSerItemTrack As String = "N"
        Dim sStockDelInstr As String = ""
        Dim sPrintBold As String = "N"
        Dim dDiscPercRown As Double = 0
        Dim sLineValidChar As String = "N"
        ' These four are set before each grid insert, so they need no per-row reset.
        Dim sPromoAlreadyAppliedInd As String
        Dim sLinePromoInd As String
        ' Holds the price and discount that StockItemDetails returned, before stored quote values
        ' may overwrite them. Both go into the grid row alongside the values in use.
        Dim dPriceOrigExcl As Double
        Dim dLineDiscAmntOrig As Double
        Dim sDiscTypeRead As String = "V"
        Dim dDiscAmntRead As Double = 0
        Dim dTotIncl As Double 'total price incl (this is the line total)
        Dim dVatAmnt As Double 'vat on total
        Dim mySQLdtReadQte As MySqlDataReader
        Dim dLineDiscPerc As Double = 0
        Dim sTileItem As String = "N"
        Dim dSQMBox As Double = 0
        Dim fBoxes As Single = 0
        Dim sMatReadD As String = ""

        Try

            ' Uses the shared mySQLconn2 field, so the Catch block and the normal exits must close
            ' it.
            mySQLconn2 = New MySqlConnection(GlbConst.gsmySQLConnectString)
            mySQLconn2.Open()
            ' Only lines of type 'DBQ' for this company, account and transaction number are read.
            mySQLCmd = New MySqlCommand("SELECT STCODE,DESCR1,DESCR2,LINENO,QTY,COSTEXCL,COSTINCL,SPRICE," & _
                                               "NETTSPRICEEX,NETTSPRICEIN,DISCAMNT,TOTAL,TAXIND,TAXC,VATAMNT,SERVITM,MATRIX,SIZEC,COLC,DEPC," & _
                                               "ONPROMO,ITEMCOMM,REPC,REPN,STKWH,PRINTBOLD,DISCTYPE,DISCPERCT,TILEITEM,SQMBOX,BOXES FROM DBQUOTEDT " & _
                                               "WHERE CO = @CO AND TRANSNO = @TRANSNO AND DBACC = @DBACC AND TTYPE = 'DBQ'", mySQLconn2)
            mySQLCmd.Parameters.AddWithValue("@CO", DebCo)
            mySQLCmd.Parameters.AddWithValue("@TRANSNO", QuoteTransNo)
            mySQLCmd.Parameters.AddWithValue("@DBACC", AccCode)
            mySQLdtReadQte = mySQLCmd.ExecuteReader

            ' An empty result is reported and exits without returning True, so the caller sees
            ' False.
            If mySQLdtReadQte.HasRows = False Then
                clsTopMostMessageBox.Show("Debtor quotation number : " & QuoteTransNo & " line details has been deleted !!! Please contact the system administrator !!!", "DEBTOR QUOTATION NUMBER : " & QuoteTransNo & " LINE DETAILS DELETED", MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000)
                mySQLdtReadQte.Close()
                mySQLconn2.Close()
                Exit Function
            End If

            Do While mySQLdtReadQte.Read

                'reset all saved values
                sStkCode = ""
                sStkDesc = ""
                sDisplayStockCode = ""
                dCostExcl = 0
                dCostIncl = 0
                dPackSize = 1
                dSellUnitQty = 1
                dRetStkQty = 0
                dStkMinLev = 0
                dRetailSellingPriceExcl = 0
                dRetailSellingPriceIncl = 0
                dPurchPriceExcl = 0
                dLineGPPerc = 0
                sPriceUpd = "S"
                dVATRate = 0
                sSizeChartApp = "N"
                sColChartApp = "N"
                bDOSWRetStkTrak = "Y"
                bMatrixIndReadD = False
                bDiscAmntManual = False
                dCostExclOrig = 0
                dCostInclOrig = 0
                dQtyOrd = 1
                dLineDiscAmnt = 0
                iLinePOOrdLineNo = 0
                sSizeRangeCodeRead = ""
                sColRangeCodeRead = ""
                sTaxInd = ""
                bLineDiscAmntManual = False
                dPriceExcl = 0
                dPriceIncl = 0
                bUseSmallStockSale = False
                sKitCode = ""
                sLinePOOrdNo = ""
                nType = 0
                sSNTrack = "N"
                sSupCodeOTW = ""
                dLineSupp = 0
                bItemCommand = False
                dTilesSQMBox = 0
                sRepCode = ""
                sRepName = ""
                sSerItemTrack = "N"
                sStockDelInstr = ""
                sPrintBold = "N"
                dDiscPercRown = 0
                sLineValidChar = "N"
                sDiscTypeRead = "V"
                dDiscAmntRead = 0
                dLineDiscPerc = 0
                sTileItem = "N"
                dSQMBox = 0
                fBoxes = 0
                sMatReadD = ""

                sStkCode = mySQLdtReadQte!STCODE
                If mySQLdtReadQte!MATRIX = "Y" Then
                    bMatrixIndReadD = True
                Else
                    bMatrixIndReadD = False
                End If
                sSizeRangeCodeRead = mySQLdtReadQte!SIZEC
                sColRangeCodeRead = mySQLdtReadQte!COLC
                ' DISCTYPE "V" means the shown discount is the value column DISCAMNT; any other
                ' code takes the percentage column DISCPERCT.
                sDiscTypeRead = mySQLdtReadQte!DISCTYPE
                If sDiscTypeRead = "V" Then
                    dDiscAmntRead = mySQLdtReadQte!DISCAMNT
                Else
                    dDiscAmntRead = mySQLdtReadQte!DISCPERCT
                End If

                ' PROMDEAL and KITDCK rows are dropped completely: no grid row, no line number and
                ' no totals.
                If sStkCode = "PROMDEAL" Or sStkCode = "KITDCK" Then
                    GoTo NextRecord
                Else
                    If sStkCode <> "MATRIX" And sStkCode <> "PROMDEAL" Then 'matrix header and masterboxes for 'promdeal' should not search further as they do not need to reduce stock qty as they are phantom items
                        'check that stkcode exists - if it has been deleted then should not be added
                        If StockItemDetails(sStkCo, sStkCode, SalesType, ActType, mySQLStockConn, mySQLStockConn2, UserViewCostCodeExclAlways, sStkCode, sStkDesc, sDisplayStockCode,
                                           dCostExcl, dCostIncl, dPackSize, dSellUnitQty, sTaxInd, dRetStkQty, dStkMinLev, dRetailSellingPriceExcl, dRetailSellingPriceIncl,
                                           dPurchPriceExcl, dLineDiscAmnt, dLineDiscPerc, dLineGPPerc, sPriceUpd, dVATRate, sSizeChartApp, sColChartApp, bDOSWRetStkTrak,
                                           bMatrixIndReadD, bDiscAmntManual, dCostExclOrig, dCostInclOrig, iLinePOOrdLineNo, sStockDelInstr, sLinePOOrdNo, nType, sSNTrack,
                                           sSupCodeOTW, dLineSupp, 0, bItemCommand, dTilesSQMBox, sSizeRangeCodeRead, sColRangeCodeRead, bUseSmallStockSale, sKitCode,
                                           bLineDiscAmntManual, sSerItemTrack, sPrintBold, dDiscPercRown, sLineValidChar, sTileItem, dSQMBox, "", sMatReadD) = False Then
                            clsTopMostMessageBox.Show("Stock item line not added !!! Stock Item : " + mySQLdtReadQte!STCODE + " - " + mySQLdtReadQte!DESCR1 + " !!!", "STOCK ITEMS MASTER FILE", MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000)
                            GoTo NextRow
                        End If
                        ' For matrix items the stock and minimum level are replaced with values
                        ' from the combined code of stock code, size range and colour range.
                        If mySQLdtReadQte!MATRIX = "Y" Then  'matrix item
                            SizeColMatrixSearch(sStkCo, sStkCode & sSizeRangeCodeRead & sColRangeCodeRead, mySQLStockConn, "", dRetStkQty, dStkMinLev, "", "")
                        End If
                    End If

                    ' Counting here, after the skip checks, keeps the inserted row index equal to
                    ' TranCount - 1.
                    TranCount += 1

                    If sSNTrack = "Y" Then  'get value from selected values and use them. If due to qty changes the new qty is bigger it will be changed to 0 anyway as new values (costs/price) must be selected
                        dCostExcl = mySQLdtReadQte!COSTEXCL
                        dCostIncl = mySQLdtReadQte!COSTINCL
                    End If

                    'default variables for reread
                    bDiscAmntManual = False
                    bLineDiscAmntManual = False
                    ' Promotion indicators always start as "N" on reload, so any promotion has to
                    ' be applied again afterwards.
                    sPromoAlreadyAppliedInd = "N"
                    sLinePromoInd = "N"

                    dPriceOrigExcl = dRetailSellingPriceExcl
                    dLineDiscAmntOrig = dLineDiscAmnt

                    'calculate pricing
                    dQtyOrd = mySQLdtReadQte!QTY
                    ' In this branch the saved selling price, discount, total, VAT and nett prices
                    ' are used unchanged, so the quote keeps its original figures.
                    If (bDebQteOrdRecalcPrices = False) Or (sSNTrack = "Y") Then 'when the item is tracked by serial numbers the selected serials were added with the price/cost of the serial number assigned to the transaction
                        dRetailSellingPriceExcl = mySQLdtReadQte!SPRICE
                        dLineDiscAmnt = mySQLdtReadQte!DISCAMNT
                        dTotIncl = mySQLdtReadQte!TOTAL
                        dVatAmnt = mySQLdtReadQte!VATAMNT
                        dPriceExcl = mySQLdtReadQte!NETTSPRICEEX
                        dPriceIncl = mySQLdtReadQte!NETTSPRICEIN
                    Else 'pricing must be recalculated and the quote will be billed at the current pricing
                        dTotIncl = dRetailSellingPriceExcl 'this works only when NOT using strip tile or square metre convertion as there it is price per item/box regardless of qty
                        'ordered and it should not recalc when qty ordered changes
                        dTotIncl = dQtyOrd * (dRetailSellingPriceExcl - dLineDiscAmnt)
                        ' Format returns a string that is converted back to Double, which rounds
                        ' the total to two decimals.
                        dTotIncl = Format(dTotIncl, "0.00")
                        If sVATIndicator = "I" Then
                            ' For VAT-inclusive pricing, VAT is taken out of the gross. For
                            ' example, 115 / (100 + 15) × 15 gives 15.
                            dVatAmnt = (Format((dRetailSellingPriceExcl - dLineDiscAmnt) * dQtyOrd, "0.00") / (100 + dVATRate)) * dVATRate
                        ElseIf sVATIndicator = "E" Then
                            ' For VAT-exclusive pricing, VAT is added on top. For example, 100 ×
                            ' (15 / 100) gives 15. Any other indicator gives no VAT.
                            dVatAmnt = Format((dRetailSellingPriceExcl - dLineDiscAmnt) * dQtyOrd, "0.00") * (dVATRate / 100)
                        Else
                            dVatAmnt = 0
                        End If
                        dVatAmnt = Format(dVatAmnt, "0.00")
                        ' With inclusive pricing the discounted price is the incl figure and excl
                        ' is derived (115 / 1.15 = 100). Otherwise the discounted price is excl
                        ' and incl is derived (100 × 1.15 = 115).
                        If sVATIndicator = "I" Then
                            dPriceIncl = Format((dRetailSellingPriceExcl - dLineDiscAmnt), "0.00")
                            dPriceExcl = Format(dPriceIncl / (1 + (dVATRate / 100)), "0.00")
                        Else
                            dPriceExcl = Format(dRetailSellingPriceExcl - dLineDiscAmnt, "0.00")
                            dPriceIncl = Format(dPriceExcl * (1 + (dVATRate / 100)), "0.00")
                        End If
                        ' Recalculated lines show the discount in the global default form, taken
                        ' from the stock lookup's discount amount or percentage.
                        sDiscTypeRead = GlbConst.gsDefDiscCalc
                        If sDiscTypeRead = "V" Then
                            dDiscAmntRead = dLineDiscAmnt
                        Else
                            dDiscAmntRead = dLineDiscPerc
                        End If
                    End If

                    ' The quote's own description replaces the one from the stock file, so deal or
                    ' promo wording is kept.
                    sStkDesc = mySQLdtReadQte!DESCR1 'item/deal/promo description
                    sRepCode = mySQLdtReadQte!REPC
                    sRepName = mySQLdtReadQte!REPN
                    ' Pic1 is overwritten on each line, so only the last added line's instruction
                    ' is returned.
                    Pic1 = sStockDelInstr
                    sPrintBold = mySQLdtReadQte!PRINTBOLD
                    sTileItem = mySQLdtReadQte!TILEITEM
                    dSQMBox = mySQLdtReadQte!SQMBOX
                    fBoxes = mySQLdtReadQte!BOXES

                    ' The column order here must match the grid's column layout exactly. The rep
                    ' name is cut to 60 characters and trimmed, and three fixed values ("N", 0, 0)
                    ' are inserted between it and sPrintBold.
                    grdSale.Rows.Insert(TranCount - 1, TranCount, sStkCode, sStkDesc, dQtyOrd, dRetailSellingPriceExcl, _
                                        dLineDiscAmnt, dDiscAmntRead, sDiscTypeRead, dTotIncl, dVatAmnt, dCostExcl, dCostIncl, _
                                        dPriceExcl, dPriceIncl, dLineGPPerc, dPackSize, dSellUnitQty, dRetStkQty, dStkMinLev, sPriceUpd, dVATRate, _
                                        sSizeChartApp, bDOSWRetStkTrak, bMatrixIndReadD, sSizeRangeCodeRead, sColRangeCodeRead, sColChartApp, _
                                        sPromoAlreadyAppliedInd, dCostExclOrig, dCostInclOrig, iLinePOOrdLineNo, sLinePromoInd, sDisplayStockCode, sTaxInd, _
                                        sStockDelInstr, sLinePOOrdNo, nType, sSNTrack, sSupCodeOTW, dLineSupp, sRepCode, dPriceOrigExcl, dLineDiscAmntOrig, _
                                        sSerItemTrack, Left(sRepName, 60).Trim, "N", 0, 0, sPrintBold, dDiscPercRown, sTileItem, dSQMBox, fBoxes, sMatReadD)
                    ' Lines whose ordered quantity exceeds dStkMinLev are coloured. Orders and
                    ' quotes always get gold. Cash and account sales get gold when bDOSWRetStkTrak
                    ' is "Y" and red otherwise. Other sale types are not coloured.
                    If dQtyOrd > dStkMinLev Then
                        If SalesType = SalesTrans.DebSalesOrd Or SalesType = SalesTrans.DebQuote Then
                            grdSale.Rows(TranCount - 1).DefaultCellStyle.BackColor = Color.Gold
                            grdSale.Rows(TranCount - 1).DefaultCellStyle.SelectionBackColor = Color.Orange
                        ElseIf SalesType = SalesTrans.DebCashSale Or SalesType = SalesTrans.DebAccSale Then
                            If bDOSWRetStkTrak = "Y" Then
                                grdSale.Rows(TranCount - 1).DefaultCellStyle.BackColor = Color.Gold
                                grdSale.Rows(TranCount - 1).DefaultCellStyle.SelectionBackColor = Color.Orange
                            Else
                                grdSale.Rows(TranCount - 1).DefaultCellStyle.BackColor = Color.Red
                                grdSale.Rows(TranCount - 1).DefaultCellStyle.SelectionBackColor = Color.LightCoral
                            End If
                        End If
                    End If

                    ' Only positive quantities count towards QtyTotal, so negative lines do not
                    ' reduce it.
                    If dQtyOrd > 0 Then
                        QtyTotal = QtyTotal + dQtyOrd
                    End If

                    ' VAT from every line is added, whether it was stored or recalculated.
                    VATTotal = VATTotal + dVatAmnt

                    ' Both branches add the same line total, so GrandTotal does not depend on the
                    ' VAT indicator.
                    If sVATIndicator = "I" Then
                        GrandTotal = GrandTotal + dTotIncl
                    Else
                        GrandTotal = GrandTotal + dTotIncl
                    End If

                End If

' Both labels sit at the end of the loop body, so each GoTo simply moves on to the next row.
NextRow:

NextRecord:
            Loop

            ' The shared connection is closed only after all rows are read, because the reader
            ' needs it open.
            mySQLdtReadQte.Close()
            mySQLconn2.Close()

            Return True

        Catch myerror As Exception
            ' The reader is closed only if it was opened and is still open. The function then
            ' returns False with bError set.
            If mySQLdtReadQte IsNot Nothing AndAlso Not mySQLdtReadQte.IsClosed Then mySQLdtReadQte.Close()
            If mySQLconn2 IsNot Nothing Then mySQLconn2.Close()
            clsTopMostMessageBox.Show("Error: " + myerror.Message, "Error Number: " & Err.Number.ToString,
                MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            bError = True
        End Try

    End Function

    ''' <summary>
    ''' Returns True only if the order exists and no row has status "X" (deleted) or "C"
    ''' (closed/completed). The ByRef header fields are filled only when GetDetails is True.
    ''' </summary>
    Function DebtorSalesOrderHeaderDetails(ByVal DebCo As String, ByVal AccCode As String, ByVal SalesOrdTransNo As String, _
            ByVal ActType As ActionType, ByRef GetDetails As Boolean, ByRef AccName As String, ByRef StrAddr1 As String, _
            ByRef StrAddr2 As String, ByRef StrAddr3 As String, ByRef StrAddr4 As String, ByRef ContactPerson As String, _
            ByRef Tel As String, ByRef Fax As String, ByRef Cell As String, ByRef Email As String, ByRef ClientRef As String, ByRef OurRef As String, _
            ByRef ClientVATNo As String, ByRef RepCode As String, ByRef RepName As String, ByRef SalesOrdValidDate As Date, _
            ByRef DeliveryDate As Date, ByRef DeliveryTime As Date, ByRef DelCode As String) As Boolean
        Try

            ' Uses the shared mySQLconn and mySQLdtRead fields, which CloseReaderAndConn closes on
            ' error.
            mySQLconn = New MySqlConnection(GlbConst.gsmySQLConnectString)
            mySQLconn.Open()
            ' Restricts the read to sales-order headers of type 'DSO' for the given company,
            ' number and account.
            mySQLCmd = New MySqlCommand("SELECT TRANSNO,TRANSNO2,DBACC,STATUS,VALIDDATE,DELDATE,DELTIME,TAXIND,DBNAME,STADDR1," & _
                                           "STADDR2,STADDR3,STADDR4,CONTACT,TEL,FAX,CELL,EMAIL,VATNO,REF1,REF2,REPC,REPN,STKWH,INUSEUSERC,INUSEUSERN,DELCODE " & _
                                           "FROM DBSALESORDHD WHERE CO = @CO AND TRANSNO = @TRANSNO AND DBACC = @DBACC AND TTYPE = 'DSO'", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", DebCo)
            mySQLCmd.Parameters.AddWithValue("@TRANSNO", SalesOrdTransNo)
            mySQLCmd.Parameters.AddWithValue("@DBACC", AccCode)
            mySQLdtRead = mySQLCmd.ExecuteReader

            ' With no header row the method warns and exits, so it returns False.
            If mySQLdtRead.HasRows = False Then
                clsTopMostMessageBox.Show("Debtor sales order number : " & SalesOrdTransNo & " header details has been deleted !!! Please contact the system administrator !!!", "DEBTOR SALES ORDER NUMBER : " & SalesOrdTransNo & "HEADER DETAILS DELETED", MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000)
                mySQLdtRead.Close()
                mySQLconn.Close()
                Exit Function
            End If

            ' Every matching row is checked. If more than one matched, the last row's values would
            ' be the ones left in the outputs.
            Do While mySQLdtRead.Read

                ' A deleted order stops the load, and the method returns False so the caller does
                ' not go on with it.
                If mySQLdtRead!STATUS = "X" Then
                    clsTopMostMessageBox.Show("Debtor sales order number : " & SalesOrdTransNo & " has been deleted by another user !!! Please contact the system administrator !!!", "DEBTOR SALES ORDER NUMBER : " & SalesOrdTransNo & " DELETED", MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000)
                    mySQLdtRead.Close()
                    mySQLconn.Close()
                    Exit Function
                End If

                ' A completed order is handled the same way as a deleted one: warning, close,
                ' return False.
                If mySQLdtRead!STATUS = "C" Then
                    clsTopMostMessageBox.Show("Debtor sales order number : " & SalesOrdTransNo & " has been closed/completed by another user !!! Please contact the system administrator !!!", "DEBTOR SALES ORDER NUMBER : " & SalesOrdTransNo & " CLOSED/COMPLETED", MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000)
                    mySQLdtRead.Close()
                    mySQLconn.Close()
                    Exit Function
                End If

                ' When editing without loading details, the next revision number is prepared from
                ' TRANSNO2, using the sSalesOrdTransNo field rather than the SalesOrdTransNo
                ' parameter.
                If ActType = ActionType.Edit And GetDetails = False Then
                    If mySQLdtRead!TRANSNO2 > 0 Then
                        ' An already-revised number has its trailing section removed, one
                        ' character plus Len of TRANSNO2, and then "-" and the next revision are
                        ' appended.
                        sTransNo = Microsoft.VisualBasic.Left(sSalesOrdTransNo, Len(sSalesOrdTransNo) - (1 + Len(mySQLdtRead!TRANSNO2))) & "-" & (CInt(mySQLdtRead!TRANSNO2) + 1).ToString
                    Else
                        ' A first edit simply appends "-1", because TRANSNO2 is 0 or less here.
                        sTransNo = sSalesOrdTransNo & "-" & (CInt(mySQLdtRead!TRANSNO2) + 1).ToString
                    End If
                    ' Stores the new revision number on its own so it can be saved separately from
                    ' the full number.
                    sSalesOrdTransNo2 = (CInt(mySQLdtRead!TRANSNO2) + 1).ToString
                End If

                If GetDetails = True Then
                    ' sVATIndicator is a shared field that the pricing recalculation in
                    ' DebtorQuoteLineDetails reads, so it must be set before those calculations
                    ' run.
                    sVATIndicator = mySQLdtRead!TAXIND
                    SalesOrdValidDate = mySQLdtRead!VALIDDATE
                    DeliveryDate = mySQLdtRead!DELDATE
                    ' The time value is converted to text and then implicitly back to a Date for
                    ' the ByRef output.
                    DeliveryTime = mySQLdtRead!DELTIME.ToString
                    AccName = mySQLdtRead!DBNAME
                    StrAddr1 = mySQLdtRead!STADDR1
                    StrAddr2 = mySQLdtRead!STADDR2
                    StrAddr3 = mySQLdtRead!STADDR3
                    StrAddr4 = mySQLdtRead!STADDR4
                    ContactPerson = mySQLdtRead!CONTACT
                    Tel = mySQLdtRead!TEL
                    Fax = mySQLdtRead!FAX
                    Cell = mySQLdtRead!CELL
                    Email = mySQLdtRead!EMAIL
                    ClientVATNo = mySQLdtRead!VATNO
                    ClientRef = mySQLdtRead!REF1
                    OurRef = mySQLdtRead!REF2
                    RepCode = mySQLdtRead!REPC
                    RepName = mySQLdtRead!REPN
                    DelCode = mySQLdtRead!DELCODE
                End If
            Loop

            ' Both shared objects are closed before returning True, so they must not be used
            ' afterwards without reopening.
            mySQLdtRead.Close()
            mySQLconn.Close()

            Return True

        Catch myerror As Exception
            ' Any exception closes the shared reader and connection, reports the error, sets
            ' bError and returns False.
            CloseReaderAndConn()
            clsTopMostMessageBox.Show("Error: " + myerror.Message, "Error Number: " & Err.Number.ToString,
                MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            bError = True
        End Try

    End Function

End Class
