' Writes the database records for a finished cash sale or cash return: one POSINVHD header row,
' then DTRANS detail rows or a single payment row, then STKTRANS stock movement rows. Each
' function takes the caller's transaction and reads totals and identifiers from the class's shared
' fields, such as dGrandTotal, sTransNo and sPOSCo. Where line detail is needed, it also reads the
' sale grid's named columns. All three build one INSERT at a time in the shared mySQLCmd, passing
' text as named parameters and writing amounts and dates into the SQL text. Each returns True only
' after all of its inserts affect a row; otherwise it shows a message box and returns False, the
' Boolean default.
Imports System.Globalization

Partial Public Class POSFunct

    ''' <summary>
    ''' Inserts the one POSINVHD header, with type "CS" for a cash sale or "CR" for a cash return;
    ''' any other SalesType leaves TTYPE empty. Every total comes straight from the shared fields,
    ''' so they must already hold the finished transaction's values when this runs.
    ''' </summary>
    Private Function POSINVHDCashSaleRetupdate(ByVal SQLTrans As MySql.Data.MySqlClient.MySqlTransaction, ByVal SalesType As SalesTrans) As Boolean
        Try
            Dim dCOSIP As Double
            Dim sTrType As String

            sTrType = ""
            Select Case SalesType
                Case SalesTrans.CashSale
                    sTrType = "CS"

                Case SalesTrans.CashRet
                    sTrType = "CR"
            End Select

            ' Header profit is what is left of the grand total after VAT and the cost excluding
            ' VAT. For example, a grand total of 115.00 with VAT 15.00 and cost 60.00 gives a
            ' profit of 40.00.
            dCOSIP = dGrandTotal - dVATTotal - dTotCostExcl
            ' Rounds the profit to two decimals by formatting it and reading the string back into
            ' the Double.
            dCOSIP = Format(dCOSIP, "0.00")

            mySQLCmd.Transaction = SQLTrans
            ' Amounts are written with InvariantCulture so the decimal separator is a point
            ' whatever the machine's locale. The date is the transaction date, but the time is the
            ' current clock. DOCDISCVAL stores the document discount plus the rounding-down total,
            ' so 5.00 and 0.20 give 5.20.
            mySQLCmd = New MySql.Data.MySqlClient.MySqlCommand("INSERT INTO POSINVHD (CO,TRANSNO,TTYPE,DATE,TIME,USERC,TILLNO,TAXIND,INVLINES,TOTINCL,COSTEXCL,COSTINCL,PROFIT,VATTOT,ACCPERIOD,REF1,LINEDISCVAL,DOCDISCVAL,REPC,REPN) VALUES(@CO,@TRANSNO,@TTYPE,'" & Format(dTransDate, "yyyy-MM-dd") & "','" & Format(Now, "HH:mm:ss") & "',@USERC,'" & giTillNo.ToString & "',@TAXIND," & iTotInvLines.ToString & "," & dGrandTotal.ToString(CultureInfo.InvariantCulture) & "," & dTotCostExcl.ToString(CultureInfo.InvariantCulture) & "," & dTotCostIncl.ToString(CultureInfo.InvariantCulture) & "," & dCOSIP.ToString(CultureInfo.InvariantCulture) & "," & dVATTotal.ToString(CultureInfo.InvariantCulture) & ",@ACCPERIOD,@REF1," & dLineDiscTotal.ToString(CultureInfo.InvariantCulture) & "," & (dDocDiscTotal + dDocRoundingDownTotal).ToString(CultureInfo.InvariantCulture) & ",@REPC,@REPN)", mySQLconn)
            ' If(x, "") turns a Nothing field into an empty string, as appending "" does for the
            ' global strings below, so none of these parameters is sent as null.
            mySQLCmd.Parameters.AddWithValue("@CO", If(sPOSCo, ""))
            mySQLCmd.Parameters.AddWithValue("@TRANSNO", If(sTransNo, ""))
            mySQLCmd.Parameters.AddWithValue("@TTYPE", If(sTrType, ""))
            mySQLCmd.Parameters.AddWithValue("@USERC", gsUserCode & "")
            mySQLCmd.Parameters.AddWithValue("@TAXIND", If(sVATIndicator, ""))
            mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod & "")
            mySQLCmd.Parameters.AddWithValue("@REF1", If(sRef1, ""))
            mySQLCmd.Parameters.AddWithValue("@REPC", If(sRepCode, ""))
            mySQLCmd.Parameters.AddWithValue("@REPN", If(sRepName, ""))
            ' ExecuteNonQuery returns the number of rows affected, and zero means no header was
            ' written. Exit Function then returns False, because the result was never set.
            If mySQLCmd.ExecuteNonQuery() = 0 Then
                clsTopMostMessageBox.Show("Updating of POSINVHD table failed !!!", "UPDATING TRANSACTION HEADER DETAILS", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Exit Function
            End If

            POSINVHDCashSaleRetupdate = True

        Catch ex As Exception
            ' Any exception is shown with its message and Err.Number, and the function returns
            ' False.
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try
    End Function
    ''' <summary>
    ''' Writes the DTRANS detail. With bSalePayment False it inserts one row per saleable grid line.
    ''' With bSalePayment True it inserts a single payment row carrying the grand total for the
    ''' whole transaction.
    ''' </summary>
    Private Function DTRANSCashSaleRetupdate(ByVal SQLTrans As MySql.Data.MySqlClient.MySqlTransaction, ByVal SalesType As SalesTrans, ByVal bSalePayment As Boolean, ByVal grdSale As System.Windows.Forms.DataGridView) As Boolean
        Try
            Dim iRow As Integer
            Dim sTrType As String
            Dim sDescr As String
            Dim dCOSIP As Double

            ' Sign multiplier, +1 for a sale and -1 for a return, so return quantities and amounts
            ' are stored as negatives. Any other SalesType leaves it at 0.
            Dim svatind As Single

            Dim sMatrix As String
            Dim ilineno As Integer
            Dim bPOPayment As Boolean = True

            sTrType = ""
            sDescr = ""
            dCOSIP = 0

            ' Value for HEADCOUNT: 1 on the first inserted line and 0 on every later one, so the
            ' lines of one transaction sum to one.
            ilineno = 1
            Select Case bSalePayment
                Case False
                    Select Case SalesType
                        Case SalesTrans.CashSale
                            sTrType = "CS"
                            sDescr = "Cash Sale"
                            svatind = 1

                        Case SalesTrans.CashRet
                            sTrType = "CR"
                            sDescr = "Cash Return"
                            svatind = -1
                    End Select

                ' bPOPayment is always True, so this Case matches when bSalePayment is True. A
                ' sale payment then gets type "P1" and a return refund gets "P2".
                Case bPOPayment
                    Select Case SalesType
                        Case SalesTrans.CashSale
                            sTrType = "P1"
                            sDescr = "Payment - Cash Sale"
                            svatind = 1

                        Case SalesTrans.CashRet
                            sTrType = "P2"
                            sDescr = "Refund - Cash Return"
                            svatind = -1
                    End Select
            End Select

            mySQLCmd.Transaction = SQLTrans
            Select Case bSalePayment
                Case False
                    For iRow = 0 To grdSale.RowCount - 1
                        ' Note rows and the "MATRIX" row are skipped and get no DTRANS line. Note
                        ' rows are codes from "NOTES0" to "NOTES99" by string comparison; "NOTES5"
                        ' falls inside because "5" sorts before "9".
                        If (grdSale("CODE", iRow).Value >= "NOTES0" And grdSale("CODE", iRow).Value <= "NOTES99") Or grdSale("CODE", iRow).Value = "MATRIX" Then
                        Else
                            ' Line profit is TOTAL less cost excluding VAT times quantity, and
                            ' only when sVATIndicator is "I" is the line's VATVAL also taken off.
                            ' With "I", TOTAL 115, COSTEXCL 30, QTY 2 and VATVAL 15 give 115 - 60
                            ' - 15 = 40.
                            If sVATIndicator = "I" Then
                                dCOSIP = grdSale("TOTAL", iRow).Value - (grdSale("COSTEXCL", iRow).Value * grdSale("QTY", iRow).Value) - grdSale("VATVAL", iRow).Value
                            Else
                                dCOSIP = grdSale("TOTAL", iRow).Value - (grdSale("COSTEXCL", iRow).Value * grdSale("QTY", iRow).Value)
                            End If
                            dCOSIP = Format(dCOSIP, "0.00")

                            ' The grid's MATRIX cell is compared with the text "True" and stored
                            ' as "Y" or "N".
                            If grdSale("MATRIX", iRow).Value = "True" Then
                                sMatrix = "Y"
                            Else
                                sMatrix = "N"
                            End If

                            ' Quantity, costs, prices, discount, total, VAT and profit are all
                            ' multiplied by svatind, so returning 2 items at 25.00 each stores QTY
                            ' -2 and TOTAL -50. REPC2 gets the same @REPC value, and HEADCOUNT
                            ' gets ilineno as a quoted literal.
                            mySQLCmd = New MySql.Data.MySqlClient.MySqlCommand("INSERT INTO DTRANS (CO,TRANSNO,TTYPE,DATE,TIME,USERC,TILLNO,ACCPERIOD,CODE,DESCR1,DESCR2,LINENO,QTY,COSTEXCL,COSTINCL,SPRICE,NETTSPRICEEX,NETTSPRICEIN,DISCAMNT,TOTAL,PROFIT,TAXIND,TAXC,TAXPCT,VATAMNT,SERVITM,MATRIX,SIZEC,COLC,DEPC,ONPROMO,ITEMCOMM,REPC,REPN,REPC2,STKWH,HEADCOUNT) VALUES(@CO,@TRANSNO,@TTYPE,'" + Format(dTransDate, "yyyy-MM-dd") + "','" + Format(Now, "HH:mm:ss") + "',@USERC,'" + giTillNo.ToString + "',@ACCPERIOD,@CODE,@DESCR1,@DESCR2,@LINENO," + Convert.ToString(grdSale("QTY", iRow).Value * svatind, CultureInfo.InvariantCulture) + ", " + Convert.ToString(grdSale("COSTEXCL", iRow).Value * svatind, CultureInfo.InvariantCulture) + "," + Convert.ToString(grdSale("COSTINCL", iRow).Value * svatind, CultureInfo.InvariantCulture) + "," + Convert.ToString(grdSale("UPRICE", iRow).Value * svatind, CultureInfo.InvariantCulture) + "," + Convert.ToString(grdSale("NETTSELLEXCL", iRow).Value * svatind, CultureInfo.InvariantCulture) + ", " + Convert.ToString(grdSale("NETTSELLINCL", iRow).Value * svatind, CultureInfo.InvariantCulture) + "," + Convert.ToString(grdSale("DISCAMNT", iRow).Value * svatind, CultureInfo.InvariantCulture) + "," + Convert.ToString(grdSale("TOTAL", iRow).Value * svatind, CultureInfo.InvariantCulture) + "," + (dCOSIP * svatind).ToString(CultureInfo.InvariantCulture) + ",@TAXIND,@TAXC,@TAXPCT," + Convert.ToString(grdSale("VATVAL", iRow).Value * svatind, CultureInfo.InvariantCulture) + ",@SERVITM,@MATRIX,@SIZEC,@COLC,@DEPC,@ONPROMO,@ITEMCOMM,@REPC,@REPN,@REPC,@STKWH,'" + ilineno.ToString + "')", mySQLconn)
                            mySQLCmd.Parameters.AddWithValue("@CO", If(sPOSCo, ""))
                            mySQLCmd.Parameters.AddWithValue("@TRANSNO", If(sTransNo, ""))
                            mySQLCmd.Parameters.AddWithValue("@TTYPE", If(sTrType, ""))
                            mySQLCmd.Parameters.AddWithValue("@USERC", gsUserCode & "")
                            mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod & "")
                            ' LINENO comes from the grid's LINE column rather than from ilineno,
                            ' so it keeps the grid's own numbering.
                            mySQLCmd.Parameters.AddWithValue("@LINENO", grdSale("LINE", iRow).Value)
                            mySQLCmd.Parameters.AddWithValue("@TAXIND", If(sVATIndicator, ""))
                            mySQLCmd.Parameters.AddWithValue("@TAXC", grdSale("TAXCODE", iRow).Value & "")
                            mySQLCmd.Parameters.AddWithValue("@TAXPCT", grdSale("TAXPERCT", iRow).Value)
                            mySQLCmd.Parameters.AddWithValue("@SERVITM", grdSale("SERVITEM", iRow).Value & "")
                            mySQLCmd.Parameters.AddWithValue("@MATRIX", sMatrix)
                            mySQLCmd.Parameters.AddWithValue("@SIZEC", grdSale("SIZEC", iRow).Value & "")
                            mySQLCmd.Parameters.AddWithValue("@COLC", grdSale("COLC", iRow).Value & "")
                            mySQLCmd.Parameters.AddWithValue("@DEPC", grdSale("DEPC", iRow).Value & "")
                            mySQLCmd.Parameters.AddWithValue("@ONPROMO", grdSale("ONPROMO", iRow).Value & "")
                            mySQLCmd.Parameters.AddWithValue("@ITEMCOMM", grdSale("ITEMCOMM", iRow).Value & "")
                            mySQLCmd.Parameters.AddWithValue("@STKWH", If(sSalesWHouse, ""))
                            mySQLCmd.Parameters.AddWithValue("@CODE", grdSale("CODE", iRow).Value & "")
                            mySQLCmd.Parameters.AddWithValue("@DESCR1", grdSale("DESCR1", iRow).Value & "")
                            mySQLCmd.Parameters.AddWithValue("@DESCR2", grdSale("DESCR2", iRow).Value & "")
                            mySQLCmd.Parameters.AddWithValue("@REPC", If(sRepCode, ""))
                            mySQLCmd.Parameters.AddWithValue("@REPN", If(sRepName, ""))
                            ' A line that inserts nothing stops the loop at once and returns
                            ' False, so later grid lines are not written.
                            If mySQLCmd.ExecuteNonQuery() = 0 Then
                                clsTopMostMessageBox.Show("Updating of DTRANS table failed !!!", "UPDATING DAILY TRANSACTION FILE", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                                Exit Function
                            End If

                            ' From here on, every written line gets HEADCOUNT 0.
                            ilineno = 0
                        End If
                    Next iRow 'loop for items

                    ' The item branch returns here, so the shared execute after the Select runs
                    ' only for the payment row.
                    DTRANSCashSaleRetupdate = True
                    Exit Function

                Case bPOPayment

                    ' The payment row holds only the signed grand total and a description. A
                    ' refund of 80.00 is stored as -80.00 with type "P2".
                    mySQLCmd = New MySql.Data.MySqlClient.MySqlCommand("INSERT INTO DTRANS (CO,TRANSNO,TTYPE,DATE,TIME,USERC,TILLNO,TOTAL,ACCPERIOD,DESCR1) VALUES(@CO,@TRANSNO,@TTYPE,'" & Format(dTransDate, "yyyy-MM-dd") & "','" & Format(Now, "HH:mm:ss") & "',@USERC,'" & giTillNo.ToString & "'," & (dGrandTotal * svatind).ToString(CultureInfo.InvariantCulture) & ",@ACCPERIOD,@DESCR1)", mySQLconn)
                    mySQLCmd.Parameters.AddWithValue("@CO", If(sPOSCo, ""))
                    mySQLCmd.Parameters.AddWithValue("@TRANSNO", If(sTransNo, ""))
                    mySQLCmd.Parameters.AddWithValue("@TTYPE", If(sTrType, ""))
                    mySQLCmd.Parameters.AddWithValue("@USERC", gsUserCode & "")
                    mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod & "")
                    mySQLCmd.Parameters.AddWithValue("@DESCR1", If(sDescr, ""))
            End Select

            ' Runs the payment insert built in the second Case.
            If mySQLCmd.ExecuteNonQuery() = 0 Then
                clsTopMostMessageBox.Show("Updating of DTRANS table failed !!!", "UPDATING DAILY TRANSACTION FILE", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Exit Function
            End If

            DTRANSCashSaleRetupdate = True

        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try
    End Function
    ''' <summary>
    ''' Writes a STKTRANS stock movement for each stock line in the grid: sales as negative quantity
    ''' and cost, returns as positive. Kit lines of type "3" or "4" are split into one movement per
    ''' component listed in STKKITLINKDT, and the kit code itself gets no movement.
    ''' </summary>
    Private Function STKTRANSCashSaleReturnupdate(ByVal SQLTrans As MySql.Data.MySqlClient.MySqlTransaction, ByVal grdSale As System.Windows.Forms.DataGridView, ByVal SalesType As SalesTrans) As Boolean
        Try
            Dim sTrType As String
            Dim sDescr As String
            Dim dQty As Double
            Dim dcostexcl As Double
            Dim dPPQty As Double
            Dim mySTKreader As MySql.Data.MySqlClient.MySqlDataReader
            Dim iRow As Integer
            Dim sSizeC As String
            Dim sColC As String
            Dim sCode As String

            ' Kit links are read on this separate connection so its reader can stay open while
            ' each component insert runs on mySQLStockconn. It is closed before each return below.
            mySQLconn2 = New MySql.Data.MySqlClient.MySqlConnection(gsmySQLStockConnectString)
            mySQLconn2.Open()

            mySQLCmd.Transaction = SQLTrans
            For iRow = 0 To grdSale.RowCount - 1
                ' Per-row values are reset so nothing from the previous grid line carries over.
                sTrType = ""
                sDescr = ""
                dQty = 0
                dcostexcl = 0
                dPPQty = 0

                sCode = grdSale("CODE", iRow).Value
                sSizeC = grdSale("SIZEC", iRow).Value
                sColC = grdSale("COLC", iRow).Value
                Select Case sCode
                    ' Note rows, the MATRIX row and the KITDCK and PROMDEAL codes move no stock
                    ' and are skipped.
                    Case "NOTES0" To "NOTES99", "MATRIX", "KITDCK", "PROMDEAL"

                    Case Else
                        Select Case SalesType
                            Case SalesTrans.CashSale
                                sTrType = "CS"
                                sDescr = "Cash Sale"
                                dcostexcl = grdSale("COSTEXCL", iRow).Value
                                ' A sale takes stock out, so cost and quantity are negated after
                                ' the quantity is rounded to three decimals. For example, QTY 2
                                ' and COSTEXCL 10.00 become -2 and -10.00.
                                dcostexcl *= -1
                                dQty = grdSale("QTY", iRow).Value
                                dQty = Format(dQty, "0.000") * -1

                                'write packing pack coder (9,10) as an out with a component on 8
                                If grdSale("KITTYPE", iRow).Value = "3" Or grdSale("KITTYPE", iRow).Value = "4" Then
                                    ' For a kit, the signed quantity is kept in dPPQty and the
                                    ' kit's own quantity is zeroed, because only its components
                                    ' are written below.
                                    dPPQty = dQty
                                    dQty = 0
                                    sDescr = sDescr & " - KIT Build"
                                End If

                            Case SalesTrans.CashRet
                                sTrType = "CR"
                                sDescr = "Cash Return"
                                ' A return puts stock back, so cost and quantity keep their
                                ' positive signs.
                                dcostexcl = grdSale("COSTEXCL", iRow).Value
                                dQty = grdSale("QTY", iRow).Value
                                dQty = Format(dQty, "0.000")

                                'write packing pack coder (9,10) as an out with a component on 8
                                If grdSale("KITTYPE", iRow).Value = "3" Or grdSale("KITTYPE", iRow).Value = "4" Then
                                    dPPQty = dQty
                                    dQty = 0
                                    sDescr = sDescr & " - KIT Build"
                                End If

                        End Select

                        If grdSale("KITTYPE", iRow).Value = "3" Or grdSale("KITTYPE", iRow).Value = "4" Then
                            ' Lists each component code of the kit with its units per kit and its
                            ' cost excluding VAT from STKMAST. The lookup filters on sStkCo, while
                            ' the rows written use sPOSCo.
                            mySQLCmd = New MySql.Data.MySqlClient.MySqlCommand("SELECT STKKITLINKDT.LINKCODE,STKKITLINKDT.UNITS,STKMAST.LCSTEXCL FROM STKKITLINKDT LEFT OUTER JOIN STKMAST ON STKKITLINKDT.CO = STKMAST.CO AND STKKITLINKDT.LINKCODE = STKMAST.STCODE WHERE STKKITLINKDT.CO = @CO AND STKKITLINKDT.STCODE = @STCODE", mySQLconn2)
                            mySQLCmd.Parameters.AddWithValue("@CO", If(sStkCo, ""))
                            mySQLCmd.Parameters.AddWithValue("@STCODE", If(sCode, ""))
                            mySTKreader = mySQLCmd.ExecuteReader()

                            ' A kit with no link rows writes no movement at all for that grid
                            ' line.
                            If mySTKreader.HasRows Then
                                While mySTKreader.Read()
                                    With mySTKreader

                                        ' Component quantity is the kit quantity times the units
                                        ' per kit, rounded to three decimals. Selling 2 kits whose
                                        ' component has UNITS 3 gives -2 × 3 = -6.
                                        dQty = dPPQty * !UNITS
                                        dQty = Format(dQty, "0.000")
                                        ' Component cost is taken from STKMAST and negated for a
                                        ' sale, like the item cost above.
                                        If SalesType = SalesTrans.CashSale Then
                                            dcostexcl = !LCSTEXCL * -1
                                        Else 'ref
                                            dcostexcl = !LCSTEXCL
                                        End If

                                        ' Same INSERT as for a plain item, except that STCODE is
                                        ' the component's LINKCODE and the kit row's size and
                                        ' colour codes are reused.
                                        mySQLCmd = New MySql.Data.MySqlClient.MySqlCommand("INSERT INTO STKTRANS (CO,WH,TRANSNO,TTYPE,STCODE,TDATE,QTY,COSTEXCL,REF1,TILLNO,DESCR,USERC,USERDATE,USERTIME,ACCPERIOD,SIZEC,COLC) VALUES(@CO,@WH,@TRANSNO,@TTYPE,@STCODE,'" & Format(dTransDate, "yyyy-MM-dd") & "'," & dQty.ToString(CultureInfo.InvariantCulture) & "," & dcostexcl.ToString(CultureInfo.InvariantCulture) & ",@REF1," & giTillNo.ToString & ",@DESCR,@USERC,'" & Format(Now, "yyyy-MM-dd") & "','" & Format(Now, "HH:mm:ss") & "',@ACCPERIOD,@SIZEC,@COLC)", mySQLStockconn)
                                        mySQLCmd.Parameters.AddWithValue("@CO", If(sPOSCo, ""))
                                        mySQLCmd.Parameters.AddWithValue("@WH", If(sSalesWHouse, ""))
                                        mySQLCmd.Parameters.AddWithValue("@TRANSNO", If(sTransNo, ""))
                                        mySQLCmd.Parameters.AddWithValue("@TTYPE", If(sTrType, ""))
                                        mySQLCmd.Parameters.AddWithValue("@DESCR", If(sDescr, ""))
                                        mySQLCmd.Parameters.AddWithValue("@USERC", gsUserCode & "")
                                        mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod & "")
                                        mySQLCmd.Parameters.AddWithValue("@SIZEC", If(sSizeC, ""))
                                        mySQLCmd.Parameters.AddWithValue("@COLC", If(sColC, ""))
                                        mySQLCmd.Parameters.AddWithValue("@STCODE", !LINKCODE & "")
                                        mySQLCmd.Parameters.AddWithValue("@REF1", If(sRef1, ""))
                                        ' When a component insert fails, the reader and the second
                                        ' connection are closed before returning False.
                                        If mySQLCmd.ExecuteNonQuery() = 0 Then
                                            clsTopMostMessageBox.Show("Updating of STKTRANS table failed !!!", "UPDATING STOCK ITEM : " + !LINKCODE + " - " + !DESCR1, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                                            mySTKreader.Close()
                                            mySQLconn2.Close()
                                            Exit Function
                                        End If
                                    End With
                                End While
                            End If

                            ' The reader is closed before the next grid row runs another query on
                            ' mySQLconn2, since a connection allows only one open reader.
                            mySTKreader.Close()

                        Else

                            ' A plain stock item writes one movement with the row's own code,
                            ' quantity and cost.
                            mySQLCmd = New MySql.Data.MySqlClient.MySqlCommand("INSERT INTO STKTRANS (CO,WH,TRANSNO,TTYPE,STCODE,TDATE,QTY,COSTEXCL,REF1,TILLNO,DESCR,USERC,USERDATE,USERTIME,ACCPERIOD,SIZEC,COLC) VALUES(@CO,@WH,@TRANSNO,@TTYPE,@STCODE,'" & Format(dTransDate, "yyyy-MM-dd") & "'," & dQty.ToString(CultureInfo.InvariantCulture) & "," & dcostexcl.ToString(CultureInfo.InvariantCulture) & ",@REF1," & giTillNo.ToString & ",@DESCR,@USERC,'" & Format(Now, "yyyy-MM-dd") & "','" & Format(Now, "HH:mm:ss") & "',@ACCPERIOD,@SIZEC,@COLC)", mySQLStockconn)
                            mySQLCmd.Parameters.AddWithValue("@CO", If(sPOSCo, ""))
                            mySQLCmd.Parameters.AddWithValue("@WH", If(sSalesWHouse, ""))
                            mySQLCmd.Parameters.AddWithValue("@TRANSNO", If(sTransNo, ""))
                            mySQLCmd.Parameters.AddWithValue("@TTYPE", If(sTrType, ""))
                            mySQLCmd.Parameters.AddWithValue("@DESCR", If(sDescr, ""))
                            mySQLCmd.Parameters.AddWithValue("@USERC", gsUserCode & "")
                            mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod & "")
                            mySQLCmd.Parameters.AddWithValue("@SIZEC", If(sSizeC, ""))
                            mySQLCmd.Parameters.AddWithValue("@COLC", If(sColC, ""))
                            mySQLCmd.Parameters.AddWithValue("@STCODE", If(sCode, ""))
                            mySQLCmd.Parameters.AddWithValue("@REF1", If(sRef1, ""))
                            If mySQLCmd.ExecuteNonQuery() = 0 Then
                                clsTopMostMessageBox.Show("Updating of STKTRANS table failed !!!", "UPDATING STOCK ITEM : " + grdSale("CODE", iRow).Value + " - " + grdSale("DESCR1", iRow).Value, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                                mySQLconn2.Close()
                                Exit Function
                            End If

                        End If

                End Select 'non stock items

            Next iRow

            ' Reached only after every grid row has been handled, so True means every stock insert
            ' affected a row.
            mySQLconn2.Close()
            STKTRANSCashSaleReturnupdate = True

        Catch ex As Exception
            ' Exceptions are shown with their message and number, and the function returns False.
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try
    End Function
End Class
