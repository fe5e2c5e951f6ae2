' Records the stock, promotion and invoice-line effects of a point-of-sale transaction in MySQL,
' taking its data from a sales DataGridView or from a saved sales order. Each method walks the
' lines and issues one parameterized UPDATE or INSERT per line through the shared mySQLCmd field.
' A method returns True only after every line has been processed. A command that affects zero
' rows, or any exception, shows a message box and leaves the Boolean result at its default of
' False, and updates already run for earlier lines are not undone here. The methods also share the
' class-level connections, company codes, transaction number and running cost totals.
Imports MySql.Data.MySqlClient
Imports System.Globalization
Imports DPUruNet
Imports System.Drawing.Imaging
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Microsoft.VisualBasic.Devices
Imports Microsoft.VisualBasic
Imports System.Drawing.Printing
Imports System.Environment

Partial Public Class POSFunct

    ''' <summary>
    ''' Adds each grid line's QTY to RESERVEDQTY and its BACKORDQTY to BACKORDER in STKMAST. For a
    ''' matrix line it also updates the one STKMASTMATRIX row selected by the line's barcode. Stock
    ''' rows are looked up by sStkCo and the line's CODE.
    ''' </summary>
    Private Function STKMASTDebtorNewSalesOrderupdate(ByVal SQLTrans As MySqlTransaction, ByVal grdSale As DataGridView) As Boolean

        Try
            Dim MyPOSInvRow As Integer
            Dim iQty As Double = 0
            Dim sCode As String = ""
            Dim iBarCode As String
            Dim sMatrix As String = "N"
            iBarCode = ""
            mySQLCmd.Transaction = SQLTrans
            For MyPOSInvRow = 0 To grdSale.RowCount - 1
                ' Resets the per-row values so a matrix flag or barcode left from the previous row
                ' cannot carry over to a plain item.
                iQty = 0
                sMatrix = "N"
                iBarCode = ""
                sCode = grdSale.Item("CODE", MyPOSInvRow).Value
                iQty = grdSale.Item("QTY", MyPOSInvRow).Value
                ' Format returns a string such as "2.346" for 2.3456, and assigning it back to the
                ' Double rounds the quantity to three decimals.
                iQty = Format(iQty, "0.000")

                Dim iBackOrder As Double = grdSale.Item("BACKORDQTY", MyPOSInvRow).Value
                iBackOrder = Format(iBackOrder, "0.000")

                ' Only a MATRIX cell equal to "True" marks a size/colour line; any other value
                ' leaves sMatrix as "N" and skips the STKMASTMATRIX update.
                If grdSale.Item("MATRIX", MyPOSInvRow).Value = "True" Then
                    sMatrix = "Y"
                    ' The matrix barcode is the stock code followed by the size and colour codes,
                    ' e.g. "ABC" + "L" + "RED" gives "ABCLRED".
                    iBarCode = sCode + grdSale.Item("SIZEC", MyPOSInvRow).Value + grdSale.Item("COLC", MyPOSInvRow).Value
                End If
                ' Note lines and the MATRIX, KITDCK and PROMDEAL codes carry no stock, so they are
                ' skipped. The NOTES test is a string range: "NOTES5" and "NOTES10" fall inside it
                ' because they compare character by character, while "NOTESX" does not because "X"
                ' sorts after "9".
                If (sCode >= "NOTES0" And sCode <= "NOTES99") Or sCode = "MATRIX" Or sCode = "KITDCK" Or sCode = "PROMDEAL" Then
                Else

                    mySQLCmd = New MySqlCommand("UPDATE STKMAST SET RESERVEDQTY = (RESERVEDQTY + @QTY), " _
                                                & "BACKORDER = (BACKORDER + @BACKORDER) " _
                                                & "WHERE CO = @CO AND STCODE = @STCODE", mySQLStockconn)
                    mySQLCmd.Parameters.AddWithValue("@QTY", iQty)
                    mySQLCmd.Parameters.AddWithValue("@BACKORDER", iBackOrder)
                    mySQLCmd.Parameters.AddWithValue("@CO", sStkCo)
                    mySQLCmd.Parameters.AddWithValue("@STCODE", sCode)

                    ' Zero affected rows means no STKMAST row exists for this company and code.
                    ' The message names the item, and the function exits, returning False.
                    If mySQLCmd.ExecuteNonQuery = 0 Then
                        clsTopMostMessageBox.Show("Updating of STKMAST table failed !!!", "UPDATING STOCK ITEM : " + grdSale.Item("CODE", MyPOSInvRow).Value + " - " + grdSale.Item("DESCR1", MyPOSInvRow).Value, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        Exit Function
                    End If
                    ' A matrix line adjusts both the parent STKMAST row and the STKMASTMATRIX row
                    ' whose BARCODE matches the built barcode.
                    If sMatrix = "Y" Then

                        mySQLCmd = New MySqlCommand("UPDATE STKMASTMATRIX SET RESERVEDQTY = (RESERVEDQTY + @QTY), " _
                                               & "BACKORDER = (BACKORDER + @BACKORDER) " _
                                               & "WHERE CO = @CO AND STCODE = @STCODE " _
                                               & "AND BARCODE = @BARCODE", mySQLStockconn)
                        mySQLCmd.Parameters.AddWithValue("@QTY", iQty)
                        mySQLCmd.Parameters.AddWithValue("@BACKORDER", iBackOrder)
                        mySQLCmd.Parameters.AddWithValue("@CO", sStkCo)
                        mySQLCmd.Parameters.AddWithValue("@STCODE", sCode)
                        mySQLCmd.Parameters.AddWithValue("@BARCODE", iBarCode)

                        If mySQLCmd.ExecuteNonQuery = 0 Then
                            clsTopMostMessageBox.Show("Updating of STKMASTMATRIX table failed !!!", "UPDATING STOCK ITEM : " + grdSale.Item("CODE", MyPOSInvRow).Value + " - " + grdSale.Item("DESCR1", MyPOSInvRow).Value, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                            Exit Function
                        End If

                    End If
                End If
            Next

            ' This is reached only when every grid row has been processed without a zero-row
            ' update.
            STKMASTDebtorNewSalesOrderupdate = True

        Catch ex As Exception
            ' Exceptions are not rethrown; the message is shown and the function returns False.
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try


    End Function
    ''' <summary>
    ''' Subtracts a saved sales order's outstanding quantities from stock, the reverse direction of
    ''' STKMASTDebtorNewSalesOrderupdate. It reads the DSO lines in DBSALESORDDT for sDebCo,
    ''' sSalesOrdTransNo and sDebAccCode, and for each stock line reduces RESERVEDQTY by BALQTY and
    ''' BACKORDER by BACKQTY. Matrix lines are also applied to STKMASTMATRIX.
    ''' </summary>
    Private Function STKMASTDebtorDeleteEditSalesOrderupdate(ByVal SQLTrans As MySqlTransaction) As Boolean

        Try

            ' A separate connection holds the reader open while the updates run on mySQLStockconn.
            ' MySQL Connector/NET allows no other command on a connection while it has an open
            ' reader.
            mySQLconn2 = New MySqlConnection(gsmySQLConnectString)


            mySQLconn2.Open()
            mySQLCmd = New MySqlCommand("SELECT STCODE,DESCR1,BALQTY,BACKQTY,MATRIX,SIZEC,COLC FROM DBSALESORDDT " _
                                         & "WHERE CO = @CO AND TRANSNO = @TRANSNO " _
                                         & "AND DBACC = @DBACC AND TTYPE = 'DSO'", mySQLconn2)
            mySQLCmd.Parameters.AddWithValue("@CO", sDebCo)
            mySQLCmd.Parameters.AddWithValue("@TRANSNO", sSalesOrdTransNo)
            mySQLCmd.Parameters.AddWithValue("@DBACC", sDebAccCode)
            mySQLdtRead = mySQLCmd.ExecuteReader
            ' An order with no saved lines has nothing to reverse, so the method closes the reader
            ' and connection and reports success.
            If mySQLdtRead.HasRows = False Then
                mySQLdtRead.Close()
                mySQLconn2.Close()
                STKMASTDebtorDeleteEditSalesOrderupdate = True
                Exit Function
            End If

            mySQLCmd.Transaction = SQLTrans
            While mySQLdtRead.Read

                With mySQLdtRead
                    Dim iBarcode As String
                    ' And binds tighter than Or, so this is the same exclusion as in the new-order
                    ' update: NOTES0 to NOTES99, MATRIX, KITDCK and PROMDEAL lines skip the stock
                    ' changes.
                    If .Item("STCODE") >= "NOTES0" And .Item("STCODE") <= "NOTES99" Or .Item("STCODE") = "MATRIX" Or .Item("STCODE") = "KITDCK" Or .Item("STCODE") = "PROMDEAL" Then
                    Else

                        'UPDATE STKMAST
                        mySQLCmd = New MySqlCommand("UPDATE STKMAST SET RESERVEDQTY = (RESERVEDQTY - @BALQTY), " _
                                                    + "BACKORDER = (BACKORDER - @BACKQTY)  " _
                                                    + " WHERE CO = @CO AND STCODE = @STCODE", mySQLStockconn)
                        ' The quantities come straight from the saved line rather than the grid,
                        ' so the amounts subtracted are whatever the order currently holds as
                        ' balance and back order.
                        mySQLCmd.Parameters.AddWithValue("@BALQTY", .Item("BALQTY"))
                        mySQLCmd.Parameters.AddWithValue("@BACKQTY", .Item("BACKQTY"))
                        mySQLCmd.Parameters.AddWithValue("@CO", sStkCo)
                        mySQLCmd.Parameters.AddWithValue("@STCODE", Convert.ToString(.Item("STCODE")))
                        If mySQLCmd.ExecuteNonQuery = 0 Then
                            clsTopMostMessageBox.Show("Updating of STKMAST table failed !!!", "UPDATING STOCK ITEM : " + .Item("STCODE") + " - " + .Item("DESCR1"), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                            ' The reader and the second connection are closed before the early
                            ' exit so the connection is not left open after a failed update.
                            mySQLdtRead.Close()
                            mySQLconn2.Close()
                            Exit Function
                        End If
                        ' Saved lines store the matrix flag as "Y", unlike the grid's "True" in
                        ' the new-order path.
                        If .Item("MATRIX") = "Y" Then

                            ' The barcode is rebuilt as stock code plus size code plus colour
                            ' code, matching how the new-order path builds it, so the same
                            ' STKMASTMATRIX row is reached.
                            iBarcode = .Item("STCODE") + .Item("SIZEC") + .Item("COLC")

                            'UPDATE STKMASTMATRIX
                            mySQLCmd = New MySqlCommand("UPDATE STKMASTMATRIX SET RESERVEDQTY = (RESERVEDQTY - @BALQTY), " _
                                                        + "BACKORDER = (BACKORDER - @BACKQTY)  " _
                                                        + " WHERE CO = @CO AND STCODE = @STCODE" _
                                                        + " AND BARCODE = @BARCODE", mySQLStockconn)
                            mySQLCmd.Parameters.AddWithValue("@BALQTY", .Item("BALQTY"))
                            mySQLCmd.Parameters.AddWithValue("@BACKQTY", .Item("BACKQTY"))
                            mySQLCmd.Parameters.AddWithValue("@CO", sStkCo)
                            mySQLCmd.Parameters.AddWithValue("@STCODE", Convert.ToString(.Item("STCODE")))
                            mySQLCmd.Parameters.AddWithValue("@BARCODE", iBarcode)
                            If mySQLCmd.ExecuteNonQuery = 0 Then
                                clsTopMostMessageBox.Show("Updating of STKMASTMATRIX table failed !!!", "UPDATING STOCK ITEM : " + .Item("STCODE") + " - " + .Item("DESCR1"), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                                mySQLdtRead.Close()
                                mySQLconn2.Close()
                                Exit Function
                            End If


                        End If
                    End If
                End With


            End While

            ' All lines have been read at this point; only the connection is closed before success
            ' is reported.
            mySQLconn2.Close()

            STKMASTDebtorDeleteEditSalesOrderupdate = True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            ' The check covers the case where the exception happened before the connection object
            ' was created.
            If mySQLconn2 IsNot Nothing Then mySQLconn2.Close()
        End Try

    End Function


    ''' <summary>
    ''' Adds the quantity of each promotion line to QTYSOLD in the STKMSPRICE row whose FLGIND
    ''' equals the line's PROMOFLGIND. A cash sale adds the quantity and a cash return subtracts it.
    ''' For any other SalesType neither Case runs, so dTotQty keeps the previous matching row's
    ''' value, or 0 on the first.
    ''' </summary>
    Private Function STKMSPRICECashSaleRetLaybyeSaleupdate(ByVal SQLTrans As MySqlTransaction, ByVal grdSale As DataGridView, ByVal SalesType As SalesTrans) As Boolean

        Try

            Dim MyPOSInvRow As Integer
            Dim dTotQty As Double = 0

            mySQLCmd.Transaction = SQLTrans

            For MyPOSInvRow = 0 To grdSale.RowCount - 1

                ' Only lines marked ONPROMO "Y" with a positive promotion id are counted; ordinary
                ' lines and lines with id 0 are skipped.
                If grdSale.Item("ONPROMO", MyPOSInvRow).Value = "Y" And grdSale.Item("PROMOFLGIND", MyPOSInvRow).Value > 0 Then
                    Select Case SalesType
                        Case SalesTrans.CashSale
                            dTotQty = grdSale.Item("QTY", MyPOSInvRow).Value
                            dTotQty = Format(dTotQty, "0.000")

                        Case SalesTrans.CashRet
                            dTotQty = grdSale.Item("QTY", MyPOSInvRow).Value
                            ' Format yields a string and the multiplication turns it back into a
                            ' negative number, e.g. QTY 2.5 becomes "2.500" and then -2.5, which
                            ' lowers QTYSOLD.
                            dTotQty = Format(dTotQty, "0.000") * -1
                    End Select

                    Dim iPromoId As Integer = grdSale.Item("PROMOFLGIND", MyPOSInvRow).Value
                    mySQLCmd = New MySqlCommand("UPDATE STKMSPRICE SET QTYSOLD = (QTYSOLD + @QTY) " _
                               & "WHERE FLGIND = @FLGIND", mySQLStockconn)
                    mySQLCmd.Parameters.AddWithValue("@QTY", dTotQty)
                    mySQLCmd.Parameters.AddWithValue("@FLGIND", iPromoId)

                    ' Zero affected rows means no STKMSPRICE row has that FLGIND; the function
                    ' stops and returns False, leaving earlier promotion updates applied.
                    If mySQLCmd.ExecuteNonQuery = 0 Then
                        clsTopMostMessageBox.Show("Updating of STKMSPRICE table failed !!!", "UPDATING STOCK ITEM : " + grdSale.Item("CODE", MyPOSInvRow).Value + " - " + grdSale.Item("DESCR1", MyPOSInvRow).Value, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        Exit Function
                    End If

                End If

            Next

            STKMSPRICECashSaleRetLaybyeSaleupdate = True

        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try

    End Function
    ''' <summary>
    ''' The debtor counterpart of the cash promotion update. Lines priced by debtor pricing
    ''' (DEBPRICING "Y") are counted as well as ONPROMO lines. Debtor cash and account sales add to
    ''' QTYSOLD; debtor cash and account returns subtract from it.
    ''' </summary>
    Private Function STKMSPRICEDebtorSaleRetupdate(ByVal SQLTrans As MySqlTransaction, ByVal grdSale As DataGridView, ByVal SalesType As SalesTrans) As Boolean

        Try

            Dim MyPOSInvRow As Integer
            Dim dTotQty As Double = 0

            mySQLCmd.Transaction = SQLTrans

            For MyPOSInvRow = 0 To grdSale.RowCount - 1

                ' The parentheses make the rule "either flag is Y, and the promotion id is
                ' positive"; without them a promo line with id 0 would be counted.
                If (grdSale.Item("ONPROMO", MyPOSInvRow).Value = "Y" Or grdSale.Item("DEBPRICING", MyPOSInvRow).Value = "Y") And grdSale.Item("PROMOFLGIND", MyPOSInvRow).Value > 0 Then
                    Select Case SalesType
                        Case SalesTrans.DebCashSale, SalesTrans.DebAccSale
                            dTotQty = grdSale.Item("QTY", MyPOSInvRow).Value
                            dTotQty = Format(dTotQty, "0.000")

                        Case SalesTrans.DebCashRet, SalesTrans.DebAccRet
                            dTotQty = grdSale.Item("QTY", MyPOSInvRow).Value
                            ' Returns are stored as negative quantities, e.g. QTY 3 becomes -3, so
                            ' a returned line reverses the earlier sale count.
                            dTotQty = Format(dTotQty, "0.000") * -1
                    End Select


                    Dim iPromoId As Integer = grdSale.Item("PROMOFLGIND", MyPOSInvRow).Value
                    mySQLCmd = New MySqlCommand("UPDATE STKMSPRICE SET QTYSOLD = (QTYSOLD + @QTY) " _
                               & "WHERE FLGIND = @FLGIND", mySQLStockconn)
                    mySQLCmd.Parameters.AddWithValue("@QTY", dTotQty)
                    mySQLCmd.Parameters.AddWithValue("@FLGIND", iPromoId)

                    If mySQLCmd.ExecuteNonQuery = 0 Then
                        clsTopMostMessageBox.Show("Updating of STKMSPRICE table failed !!!", "UPDATING STOCK ITEM : " + grdSale.Item("CODE", MyPOSInvRow).Value + " - " + grdSale.Item("DESCR1", MyPOSInvRow).Value, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        Exit Function
                    End If

                End If

            Next

            STKMSPRICEDebtorSaleRetupdate = True

        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            ' Unlike the cash version, an exception here also sets the class-level bError flag in
            ' addition to returning False.
            bError = True
        End Try

    End Function


    ''' <summary>
    ''' Inserts one POSINVDT detail row per grid line, typed "CS" for a cash sale or "CR" for a cash
    ''' return, under sPOSCo and sTransNo. The cost and discount totals are accumulated into the
    ''' class fields dTotCostExcl, dTotCostIncl and dLineDiscTotal. These fields are added to and
    ''' not reset here, so any values already in them carry forward. iTotInvLines is set only when
    ''' all rows insert.
    ''' </summary>
    Private Function POSINVDTCashSaleRetupdate(ByVal SQLTrans As MySqlTransaction, ByVal grdSale As DataGridView, ByVal SalesType As SalesTrans) As Boolean


        Try

            Dim MyPOSInvRow As Integer, sTTYpe As String = ""
            Dim sMatrix As String

            mySQLCmd.Transaction = SQLTrans
            For MyPOSInvRow = 0 To grdSale.RowCount - 1
                ' For any other SalesType neither Case runs, so sTTYpe keeps its previous value,
                ' which is "" on the first row.
                Select Case SalesType

                    Case SalesTrans.CashSale
                        sTTYpe = "CS"

                    Case SalesTrans.CashRet
                        sTTYpe = "CR"


                End Select

                If grdSale.Item("MATRIX", MyPOSInvRow).Value = "True" Then
                    sMatrix = "Y"
                Else
                    sMatrix = "N"
                End If

                Dim sDisc As Double
                ' DISCPERCT is always stored as a percentage. A "P" line already holds one, and a
                ' zero unit price gives 0 to avoid dividing by zero. Otherwise the discount value
                ' is converted, e.g. DISCVAL 5 on UPRICE 40 gives 12.50.
                If grdSale.Item("DISCTYPE", MyPOSInvRow).Value = "P" Then   'Discstoredper
                    sDisc = grdSale.Item("DISCVAL", MyPOSInvRow).Value
                ElseIf grdSale.Item("UPRICE", MyPOSInvRow).Value = 0 Then
                    sDisc = 0
                Else
                    sDisc = Format((grdSale.Item("DISCVAL", MyPOSInvRow).Value / grdSale.Item("UPRICE", MyPOSInvRow).Value) * 100, "0.00")
                End If

                mySQLCmd = New MySqlCommand("INSERT INTO POSINVDT (CO,TRANSNO,TTYPE,DATE,TIME,STCODE,DESCR1,DESCR2,LINENO,QTY,COSTEXCL,COSTINCL," _
                                                   & "SPRICE,NETTSPRICEEX,NETTSPRICEIN,DISCAMNT,TOTAL,TAXIND,TAXC,TAXPCT,VATAMNT," _
                                                   & "SERVITM,MATRIX,SIZEC,COLC,DEPC,ONPROMO,ITEMCOMM,REPC,REPN,PRINTBOLD," _
                                                   & "DISCTYPE,DISCPERCT,TILEITEM,SQMBOX,BOXES) VALUES" _
                                               & "(@CO,@TRANSNO,@TTYPE,@DATE,@TIME,@STCODE,@DESCR1,@DESCR2,@LINENO,@QTY,@COSTEXCL,@COSTINCL," _
                                               & "@SPRICE,@NETTSPRICEEX,@NETTSPRICEIN,@DISCAMNT,@TOTAL,@TAXIND,@TAXC,@TAXPCT,@VATAMNT," _
                                               & "@SERVITM,@MATRIX,@SIZEC,@COLC,@DEPC,@ONPROMO,@ITEMCOMM,@REPC,@REPN,@PRINTBOLD," _
                                               & "@DISCTYPE,@DISCPERCT,@TILEITEM,@SQMBOX,@BOXES)", mySQLconn)
                mySQLCmd.Parameters.AddWithValue("@CO", sPOSCo)
                mySQLCmd.Parameters.AddWithValue("@TRANSNO", sTransNo)
                mySQLCmd.Parameters.AddWithValue("@TTYPE", sTTYpe)
                ' The date comes from dTransDate, but the time is taken from the clock as each
                ' line is inserted, so lines of one transaction can differ by a second.
                mySQLCmd.Parameters.AddWithValue("@DATE", Format(dTransDate, "yyyy-MM-dd"))
                mySQLCmd.Parameters.AddWithValue("@TIME", Format(Now, "HH:mm:ss"))
                mySQLCmd.Parameters.AddWithValue("@STCODE", Convert.ToString(grdSale.Item("CODE", MyPOSInvRow).Value))
                mySQLCmd.Parameters.AddWithValue("@DESCR1", Convert.ToString(grdSale.Item("DESCR1", MyPOSInvRow).Value))
                mySQLCmd.Parameters.AddWithValue("@DESCR2", Convert.ToString(grdSale.Item("DESCR2", MyPOSInvRow).Value))
                mySQLCmd.Parameters.AddWithValue("@LINENO", grdSale.Item("LINE", MyPOSInvRow).Value.ToString)
                ' Numeric cells are converted with the invariant culture so the decimal separator
                ' is always a dot, e.g. 1,5 entered under a comma-decimal locale is sent as "1.5".
                mySQLCmd.Parameters.AddWithValue("@QTY", Convert.ToString(grdSale.Item("QTY", MyPOSInvRow).Value, CultureInfo.InvariantCulture))
                mySQLCmd.Parameters.AddWithValue("@COSTEXCL", Convert.ToString(grdSale.Item("COSTEXCL", MyPOSInvRow).Value, CultureInfo.InvariantCulture))
                mySQLCmd.Parameters.AddWithValue("@COSTINCL", Convert.ToString(grdSale.Item("COSTINCL", MyPOSInvRow).Value, CultureInfo.InvariantCulture))
                mySQLCmd.Parameters.AddWithValue("@SPRICE", Convert.ToString(grdSale.Item("UPRICE", MyPOSInvRow).Value, CultureInfo.InvariantCulture))
                mySQLCmd.Parameters.AddWithValue("@NETTSPRICEEX", Convert.ToString(grdSale.Item("NETTSELLEXCL", MyPOSInvRow).Value, CultureInfo.InvariantCulture))
                mySQLCmd.Parameters.AddWithValue("@NETTSPRICEIN", Convert.ToString(grdSale.Item("NETTSELLINCL", MyPOSInvRow).Value, CultureInfo.InvariantCulture))
                mySQLCmd.Parameters.AddWithValue("@DISCAMNT", Convert.ToString(grdSale.Item("DISCAMNT", MyPOSInvRow).Value, CultureInfo.InvariantCulture))
                mySQLCmd.Parameters.AddWithValue("@TOTAL", Convert.ToString(grdSale.Item("TOTAL", MyPOSInvRow).Value, CultureInfo.InvariantCulture))
                mySQLCmd.Parameters.AddWithValue("@TAXIND", sVATIndicator)
                mySQLCmd.Parameters.AddWithValue("@TAXC", Convert.ToString(grdSale.Item("TAXCODE", MyPOSInvRow).Value))
                mySQLCmd.Parameters.AddWithValue("@TAXPCT", Convert.ToString(grdSale.Item("TAXPERCT", MyPOSInvRow).Value, CultureInfo.InvariantCulture))
                mySQLCmd.Parameters.AddWithValue("@VATAMNT", Convert.ToString(grdSale.Item("VATVAL", MyPOSInvRow).Value, CultureInfo.InvariantCulture))
                mySQLCmd.Parameters.AddWithValue("@SERVITM", Convert.ToString(grdSale.Item("SERVITEM", MyPOSInvRow).Value))
                mySQLCmd.Parameters.AddWithValue("@MATRIX", sMatrix)
                ' Value.ToString raises an exception on an empty (Nothing) cell, which the Catch
                ' turns into a False result, whereas Convert.ToString would give "".
                mySQLCmd.Parameters.AddWithValue("@SIZEC", grdSale.Item("SIZEC", MyPOSInvRow).Value.ToString)
                mySQLCmd.Parameters.AddWithValue("@COLC", grdSale.Item("COLC", MyPOSInvRow).Value.ToString)
                mySQLCmd.Parameters.AddWithValue("@DEPC", grdSale.Item("DEPC", MyPOSInvRow).Value.ToString)
                mySQLCmd.Parameters.AddWithValue("@ONPROMO", Convert.ToString(grdSale.Item("ONPROMO", MyPOSInvRow).Value))
                mySQLCmd.Parameters.AddWithValue("@ITEMCOMM", Convert.ToString(grdSale.Item("ITEMCOMM", MyPOSInvRow).Value))
                mySQLCmd.Parameters.AddWithValue("@REPC", Convert.ToString(grdSale.Item("REPC", MyPOSInvRow).Value))
                mySQLCmd.Parameters.AddWithValue("@REPN", Convert.ToString(grdSale.Item("REPN", MyPOSInvRow).Value))
                mySQLCmd.Parameters.AddWithValue("@PRINTBOLD", Convert.ToString(grdSale.Item("BOLD", MyPOSInvRow).Value))
                mySQLCmd.Parameters.AddWithValue("@DISCTYPE", Convert.ToString(grdSale.Item("DISCTYPE", MyPOSInvRow).Value))
                mySQLCmd.Parameters.AddWithValue("@DISCPERCT", sDisc)
                mySQLCmd.Parameters.AddWithValue("@TILEITEM", Convert.ToString(grdSale.Item("TILEITEM", MyPOSInvRow).Value))
                mySQLCmd.Parameters.AddWithValue("@SQMBOX", Convert.ToString(grdSale.Item("SQMBOX", MyPOSInvRow).Value, CultureInfo.InvariantCulture))
                mySQLCmd.Parameters.AddWithValue("@BOXES", Convert.ToString(grdSale.Item("BOXES", MyPOSInvRow).Value, CultureInfo.InvariantCulture))


                ' A zero-row insert stops the loop and returns False; earlier lines stay inserted
                ' and their costs have already been added to the totals.
                If mySQLCmd.ExecuteNonQuery = 0 Then
                    clsTopMostMessageBox.Show("Updating of POSINVDT table failed !!!", "UPDATING TRANSACTION LINE DETAILS", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                    Exit Function
                End If

                ' Each line cost is unit cost times quantity rounded to two decimals before it is
                ' added, e.g. 3.333 × 3 = 9.999, which adds 10.00 to the total.
                dTotCostExcl = dTotCostExcl + Format((grdSale.Item("COSTEXCL", MyPOSInvRow).Value * grdSale.Item("QTY", MyPOSInvRow).Value), "0.00")
                dTotCostIncl = dTotCostIncl + Format((grdSale.Item("COSTINCL", MyPOSInvRow).Value * grdSale.Item("QTY", MyPOSInvRow).Value), "0.00")
                ' DISCAMNT is multiplied by QTY here, so the line-discount total treats it as a
                ' per-unit amount.
                dLineDiscTotal = dLineDiscTotal + Format((grdSale.Item("DISCAMNT", MyPOSInvRow).Value * grdSale.Item("QTY", MyPOSInvRow).Value), "0.00")
            Next

            POSINVDTCashSaleRetupdate = True
            ' The line count is taken from the grid only after every row has been inserted
            ' successfully.
            iTotInvLines = grdSale.RowCount

        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try


    End Function


End Class
