' Writes a finished debtor sale or return to the database as one header row plus one row per grid
' line, either into DBINVHD/DBINVDT or into the DBINVHDTEMP/DBINVDTTEMP pair. Every insert runs on
' the shared connection and command fields of POSFunct and joins the transaction the caller passes
' in, so committing or rolling back stays with the caller. The DBINVDT writer adds cost, discount
' and VAT-exempt figures and the line count into class fields that the header writers then read,
' so for the main tables the detail writer must run before the header writer. Each function
' returns True only when all its inserts affect a row; otherwise it shows a message and returns
' the default False.
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports System.Drawing.Printing
Imports System.Security.Cryptography
Imports System.Convert
Imports System.Drawing.Color
Imports DPUruNet


Partial Public Class POSFunct

    ''' <summary>
    ''' Inserts one DBINVDT row per row of grdSale and, as it goes, adds each line's figures into
    ''' dTotCostExcl, dTotCostIncl, dLineDiscTotal and dTotVATExempt. Those fields are only added to
    ''' and never reset here, so the caller must zero them before the call or the header will carry
    ''' totals from an earlier sale.
    ''' </summary>
    Private Function DBINVDTDebtorSaleRetupdate(SQLTrans As MySqlTransaction, grdSale As DataGridView, SalesType As SalesTrans) As Boolean
        Dim iLine As Integer
        Dim sTType As String = ""
        ' Discount percentage written to DISCPERCT for the current line.
        Dim dToatalDisc As Double
        Dim sMatr As String

        Try

            With grdSale
                ' Cells are read by column name, so the grid must hold every column named below
                ' (CODE, UPRICE, DISCTYPE, BOXES and the rest); a missing one raises an exception
                ' that the Catch below handles.
                For iLine = 0 To .RowCount - 1
                    ' Maps the sale type to the three-letter TTYPE code; a SalesType outside the
                    ' four debtor cases leaves sTType as the empty string it started with. The
                    ' result is the same for every row.
                    Select Case SalesType
                        Case SalesTrans.DebCashSale : sTType = "DCS"
                        Case SalesTrans.DebCashRet : sTType = "DCR"
                        Case SalesTrans.DebAccSale : sTType = "DAS"
                        Case SalesTrans.DebAccRet : sTType = "DAR"
                    End Select
                    ' The MATRIX cell is compared with the text "True", so a Boolean True or the
                    ' string "True" stores "Y" and any other value stores "N".
                    If .Item("MATRIX", iLine).Value = "True" Then
                        sMatr = "Y"
                    Else
                        sMatr = "N"
                    End If

                    ' A DISCTYPE of "P" is treated as DISCVAL already being a percentage, stored
                    ' unchanged; any other type treats DISCVAL as an amount off the unit price and
                    ' turns it into a percentage.
                    If .Item("DISCTYPE", iLine).Value = "P" Then
                        dToatalDisc = .Item("DISCVAL", iLine).Value
                    Else

                        ' A zero unit price stores a 0 percentage instead of dividing by zero.
                        If .Item("UPRICE", iLine).Value = 0 Then
                            dToatalDisc = 0.0
                        Else
                            ' Percentage = DISCVAL / UPRICE * 100, rounded to two decimals through
                            ' the "0.00" format string and converted back to Double; e.g. DISCVAL
                            ' 2.50 on UPRICE 20.00 gives 12.50, and 1.00 on 3.00 gives 33.33.
                            dToatalDisc = Format(((.Item("DISCVAL", iLine).Value) / (.Item("UPRICE", iLine).Value)) * 100, "0.00")
                        End If
                    End If

                    ' A new command object replaces the shared mySQLCmd for every line, so
                    ' parameters from the previous row never pile up on this one.
                    mySQLCmd = New MySqlCommand("INSERT INTO DBINVDT (CO,TRANSNO,TTYPE,DBACC,DATE,TIME,STCODE,DESCR1,DESCR2,LINENO,QTY,COSTEXCL,COSTINCL,SPRICE,NETTSPRICEEX,NETTSPRICEIN,DISCAMNT,TOTAL,TAXIND,TAXC,TAXPCT,VATAMNT,SERVITM,MATRIX,SIZEC,COLC,DEPC,ONPROMO,ITEMCOMM,REPC,REPN,STKWH,PRINTBOLD,DISCTYPE,DISCPERCT,TILEITEM,SQMBOX,BOXES) VALUES(@CO,@TRANSNO,@TTYPE,@DBACC,@DATE,@TIME,@STCODE,@DESCR1,@DESCR2,@LINENO,@QTY,@COSTEXCL,@COSTINCL,@SPRICE,@NETTSPRICEEX,@NETTSPRICEIN,@DISCAMNT,@TOTAL,@TAXIND,@TAXC,@TAXPCT,@VATAMNT,@SERVITM,@MATRIX,@SIZEC,@COLC,@DEPC,@ONPROMO,@ITEMCOMM,@REPC,@REPN,@STKWH,@PRINTBOLD,@DISCTYPE,@DISCPERCT,@TILEITEM,@SQMBOX,@BOXES)", mySQLconn)
                    ' Appending "" turns a Nothing string field into an empty string, so the
                    ' parameter receives a value.
                    mySQLCmd.Parameters.AddWithValue("@CO", sDebCo & "")
                    mySQLCmd.Parameters.AddWithValue("@TRANSNO", sTransNo & "")
                    mySQLCmd.Parameters.AddWithValue("@TTYPE", sTType)
                    mySQLCmd.Parameters.AddWithValue("@DBACC", sDebAccCode & "")
                    ' The date is sent as yyyy-MM-dd text taken from the transaction date field,
                    ' while the time comes from the clock at the moment of each insert, so lines
                    ' written a second apart can carry different times from each other and from
                    ' the header.
                    mySQLCmd.Parameters.AddWithValue("@DATE", Format(dTransDate, "yyyy-MM-dd"))
                    mySQLCmd.Parameters.AddWithValue("@TIME", Format(Now, "HH:mm:ss"))
                    mySQLCmd.Parameters.AddWithValue("@STCODE", .Item("CODE", iLine).Value)
                    mySQLCmd.Parameters.AddWithValue("@DESCR1", .Item("DESCR1", iLine).Value)
                    mySQLCmd.Parameters.AddWithValue("@DESCR2", .Item("DESCR2", iLine).Value)
                    mySQLCmd.Parameters.AddWithValue("@LINENO", .Item("LINE", iLine).Value)
                    mySQLCmd.Parameters.AddWithValue("@QTY", .Item("QTY", iLine).Value)
                    mySQLCmd.Parameters.AddWithValue("@COSTEXCL", .Item("COSTEXCL", iLine).Value)
                    mySQLCmd.Parameters.AddWithValue("@COSTINCL", .Item("COSTINCL", iLine).Value)
                    mySQLCmd.Parameters.AddWithValue("@SPRICE", .Item("UPRICE", iLine).Value)
                    mySQLCmd.Parameters.AddWithValue("@NETTSPRICEEX", .Item("NETTSELLEXCL", iLine).Value)
                    mySQLCmd.Parameters.AddWithValue("@NETTSPRICEIN", .Item("NETTSELLINCL", iLine).Value)
                    mySQLCmd.Parameters.AddWithValue("@DISCAMNT", .Item("DISCAMNT", iLine).Value)
                    mySQLCmd.Parameters.AddWithValue("@TOTAL", .Item("TOTAL", iLine).Value)
                    mySQLCmd.Parameters.AddWithValue("@TAXIND", sVATIndicator & "")
                    mySQLCmd.Parameters.AddWithValue("@TAXC", .Item("TAXCODE", iLine).Value)
                    mySQLCmd.Parameters.AddWithValue("@TAXPCT", .Item("TAXPERCT", iLine).Value)
                    mySQLCmd.Parameters.AddWithValue("@VATAMNT", .Item("VATVAL", iLine).Value)
                    mySQLCmd.Parameters.AddWithValue("@SERVITM", .Item("SERVITEM", iLine).Value)
                    mySQLCmd.Parameters.AddWithValue("@MATRIX", sMatr)
                    mySQLCmd.Parameters.AddWithValue("@SIZEC", .Item("SIZEC", iLine).Value.ToString)
                    mySQLCmd.Parameters.AddWithValue("@COLC", .Item("COLC", iLine).Value.ToString)
                    mySQLCmd.Parameters.AddWithValue("@DEPC", .Item("DEPC", iLine).Value.ToString)
                    mySQLCmd.Parameters.AddWithValue("@ONPROMO", .Item("ONPROMO", iLine).Value)
                    mySQLCmd.Parameters.AddWithValue("@ITEMCOMM", .Item("ITEMCOMM", iLine).Value)
                    mySQLCmd.Parameters.AddWithValue("@REPC", .Item("REPC", iLine).Value)
                    mySQLCmd.Parameters.AddWithValue("@REPN", .Item("REPN", iLine).Value)
                    mySQLCmd.Parameters.AddWithValue("@STKWH", sSalesWHouse & "")
                    mySQLCmd.Parameters.AddWithValue("@PRINTBOLD", .Item("BOLD", iLine).Value)
                    mySQLCmd.Parameters.AddWithValue("@DISCTYPE", .Item("DISCTYPE", iLine).Value)
                    ' DISCPERCT takes the computed percentage rather than the grid's DISCVAL, so
                    ' both discount types end up stored on one percentage scale.
                    mySQLCmd.Parameters.AddWithValue("@DISCPERCT", dToatalDisc)
                    mySQLCmd.Parameters.AddWithValue("@TILEITEM", .Item("TILEITEM", iLine).Value)
                    mySQLCmd.Parameters.AddWithValue("@SQMBOX", .Item("SQMBOX", iLine).Value)
                    mySQLCmd.Parameters.AddWithValue("@BOXES", .Item("BOXES", iLine).Value)
                    ' Enlists the insert in the caller's transaction, so it is committed or rolled
                    ' back together with the other rows of the same sale.
                    mySQLCmd.Transaction = SQLTrans
                    ' No affected row stops the loop at once and returns False; rows already
                    ' inserted for earlier lines stay pending in the transaction for the caller to
                    ' deal with. bError is not set on this path, only on exceptions.
                    If mySQLCmd.ExecuteNonQuery = 0 Then
                        clsTopMostMessageBox.Show("Updating of DBINVDT table failed !!!", "UPDATING TRANSACTION LINE DETAILS", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        Exit Function
                    End If

                    ' Cost is multiplied by quantity and rounded to cents per line before adding,
                    ' so the total is a sum of rounded lines; e.g. cost 7.07 at quantity 4 adds
                    ' 28.28.
                    dTotCostExcl = dTotCostExcl + Format(.Item("COSTEXCL", iLine).Value * .Item("QTY", iLine).Value, "0.00")
                    dTotCostIncl = dTotCostIncl + Format(.Item("COSTINCL", iLine).Value * .Item("QTY", iLine).Value, "0.00")
                    dLineDiscTotal = dLineDiscTotal + Format(.Item("DISCAMNT", iLine).Value * .Item("QTY", iLine).Value, "0.00")  'rounded on the discounted price, but at the end of discount, eg: 4 x 7.07 = 28.28 but qty x 7.07 = 28.28444 but we discount (28.28 - 0.28)
                    ' Lines whose VAT value is zero add their whole TOTAL to the VAT-exempt total;
                    ' lines carrying any VAT add nothing to it.
                    If .Item("VATVAL", iLine).Value = 0 Then
                        dTotVATExempt = dTotVATExempt + .Item("TOTAL", iLine).Value
                    End If
                Next
            End With

            ' Reached only when every row inserted; an empty grid also gets here, returning True
            ' with no rows written and nothing added to the totals.
            DBINVDTDebtorSaleRetupdate = True
            ' The line count is stored only after a full successful pass; the header writers read
            ' it for INVLINES.
            iTotInvLines = grdSale.RowCount

        Catch ex As Exception
            ' Any exception, for example a missing grid column or a failed conversion, shows its
            ' message, sets the shared bError flag and returns False; the totals keep whatever was
            ' added before the failure.
            clsTopMostMessageBox.Show("Error: " + ex.Message, "Error Number: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            bError = True
        End Try
    End Function

    ''' <summary>
    ''' Inserts the single DBINVHD header row from the customer, user and total fields held on the
    ''' class. It reads iTotInvLines, dTotCostExcl, dTotCostIncl, dLineDiscTotal and dTotVATExempt,
    ''' which DBINVDTDebtorSaleRetupdate fills, so it must run after that function within the same
    ''' transaction.
    ''' </summary>
    Private Function DBINVHDDebtorSaleRetupdate(SQLTrans As MySqlTransaction, SalesType As SalesTrans) As Boolean
        Dim sTType As String = ""
        Dim dProfit As Double

        Try
            Select Case SalesType
                Case SalesTrans.DebCashSale : sTType = "DCS"
                Case SalesTrans.DebCashRet : sTType = "DCR"
                Case SalesTrans.DebAccSale : sTType = "DAS"
                Case SalesTrans.DebAccRet : sTType = "DAR"
            End Select
            ' Profit is the VAT-inclusive grand total less VAT less cost excluding VAT; e.g.
            ' 115.00 - 15.00 - 60.00 gives 40.00.
            dProfit = dGrandTotal - dVATTotal - dTotCostExcl
            ' Rounds through the "0.00" format string, so a profit of 40.005 or 39.996 is stored
            ' to two decimals.
            dProfit = Format(dProfit, "0.00")

            mySQLCmd = New MySqlCommand("INSERT INTO DBINVHD (CO,TRANSNO,TTYPE,DBACC,DATE,TIME,USERC,TILLNO,TAXIND,DBNAME,STADDR1,STADDR2,STADDR3,STADDR4,CONTACT,TEL,FAX,CELL,EMAIL,VATNO,INVLINES,TOTINCL,COSTEXCL,COSTINCL,PROFIT,LINEDISCVAL,DOCDISCVAL,VATTOT,VATEXEMPT,PAID,ACCPERIOD,REF1,REF2,DELCODE,RETCODE,REPC,REPN,STKWH) VALUES(@CO,@TRANSNO,@TTYPE,@DBACC,@DATE,@TIME,@USERC,@TILLNO,@TAXIND,@DBNAME,@STADDR1,@STADDR2,@STADDR3,@STADDR4,@CONTACT,@TEL,@FAX,@CELL,@EMAIL,@VATNO,@INVLINES,@TOTINCL,@COSTEXCL,@COSTINCL,@PROFIT,@LINEDISCVAL,@DOCDISCVAL,@VATTOT,@VATEXEMPT,@PAID,@ACCPERIOD,@REF1,@REF2,@DELCODE,@RETCODE,@REPC,@REPN,@STKWH)", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", sDebCo & "")
            mySQLCmd.Parameters.AddWithValue("@TRANSNO", sTransNo & "")
            mySQLCmd.Parameters.AddWithValue("@TTYPE", sTType)
            mySQLCmd.Parameters.AddWithValue("@DBACC", sDebAccCode & "")
            mySQLCmd.Parameters.AddWithValue("@DATE", Format(dTransDate, "yyyy-MM-dd"))
            mySQLCmd.Parameters.AddWithValue("@TIME", Format(Now, "HH:mm:ss"))
            mySQLCmd.Parameters.AddWithValue("@USERC", gsUserCode & "")
            mySQLCmd.Parameters.AddWithValue("@TILLNO", giTillNo.ToString)
            mySQLCmd.Parameters.AddWithValue("@TAXIND", sVATIndicator & "")
            mySQLCmd.Parameters.AddWithValue("@DBNAME", sDebAccName & "")
            mySQLCmd.Parameters.AddWithValue("@STADDR1", sDebStAddr1 & "")
            mySQLCmd.Parameters.AddWithValue("@STADDR2", sDebStAddr2 & "")
            mySQLCmd.Parameters.AddWithValue("@STADDR3", sDebStAddr3 & "")
            mySQLCmd.Parameters.AddWithValue("@STADDR4", sDebStAddr4 & "")
            mySQLCmd.Parameters.AddWithValue("@CONTACT", sDebContactPerson & "")
            mySQLCmd.Parameters.AddWithValue("@TEL", sDebTel & "")
            mySQLCmd.Parameters.AddWithValue("@FAX", sDebFax & "")
            mySQLCmd.Parameters.AddWithValue("@CELL", sDebCell & "")
            mySQLCmd.Parameters.AddWithValue("@EMAIL", sDebEmail & "")
            mySQLCmd.Parameters.AddWithValue("@VATNO", sDebVATNumber & "")
            ' Line count as left by the last successful run of DBINVDTDebtorSaleRetupdate.
            mySQLCmd.Parameters.AddWithValue("@INVLINES", iTotInvLines)
            mySQLCmd.Parameters.AddWithValue("@TOTINCL", dGrandTotal)
            mySQLCmd.Parameters.AddWithValue("@COSTEXCL", dTotCostExcl)
            mySQLCmd.Parameters.AddWithValue("@COSTINCL", dTotCostIncl)
            mySQLCmd.Parameters.AddWithValue("@PROFIT", dProfit)
            mySQLCmd.Parameters.AddWithValue("@LINEDISCVAL", dLineDiscTotal)
            ' Document discount is stored as the document discount plus the rounding-down amount,
            ' so both reductions show in one column.
            mySQLCmd.Parameters.AddWithValue("@DOCDISCVAL", dDocDiscTotal + dDocRoundingDownTotal)
            mySQLCmd.Parameters.AddWithValue("@VATTOT", dVATTotal)
            mySQLCmd.Parameters.AddWithValue("@VATEXEMPT", dTotVATExempt)
            ' Paid is what was tendered less change given; e.g. 200.00 tendered with 15.50 change
            ' stores 184.50.
            mySQLCmd.Parameters.AddWithValue("@PAID", dTendered - dChange)
            mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod & "")
            mySQLCmd.Parameters.AddWithValue("@REF1", sDebRef & "")
            mySQLCmd.Parameters.AddWithValue("@REF2", sDebRef2 & "")
            mySQLCmd.Parameters.AddWithValue("@DELCODE", sDebDelMethod & "")
            mySQLCmd.Parameters.AddWithValue("@RETCODE", sDebRetReason & "")
            mySQLCmd.Parameters.AddWithValue("@REPC", sRepCode & "")
            mySQLCmd.Parameters.AddWithValue("@REPN", sRepName & "")
            mySQLCmd.Parameters.AddWithValue("@STKWH", sSalesWHouse & "")
            mySQLCmd.Transaction = SQLTrans
            ' As in the detail writer, no affected row returns False without setting bError.
            If mySQLCmd.ExecuteNonQuery = 0 Then
                clsTopMostMessageBox.Show("Updating of DBINVHD table failed !!!", "UPDATING TRANSACTION HEADER DETAILS", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Exit Function
            End If
            DBINVHDDebtorSaleRetupdate = True

        Catch ex As Exception
            ' Exceptions show the message, set bError and return False; nothing is written to the
            ' header in that case.
            clsTopMostMessageBox.Show("Error: " + ex.Message, "Error Number: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            bError = True
        End Try
    End Function

    ''' <summary>
    ''' Writes the same per-line rows as DBINVDTDebtorSaleRetupdate, with the same type code, matrix
    ''' flag and discount-percentage rules, but into DBINVDTTEMP. Unlike that function it adds
    ''' nothing to the running totals and does not set iTotInvLines, so running it leaves the header
    ''' fields unchanged.
    ''' </summary>
    Private Function DBINVDTTEMPDebtorSaleRetupdate(SQLTrans As MySqlTransaction, grdSale As DataGridView, SalesType As SalesTrans) As Boolean
        Dim iLine As Integer
        Dim sTType As String = ""
        Dim dToatalDisc As Double
        Dim sMatr As String

        Try

            With grdSale
                For iLine = 0 To .RowCount - 1
                    Select Case SalesType
                        Case SalesTrans.DebCashSale : sTType = "DCS"
                        Case SalesTrans.DebCashRet : sTType = "DCR"
                        Case SalesTrans.DebAccSale : sTType = "DAS"
                        Case SalesTrans.DebAccRet : sTType = "DAR"
                    End Select
                    If .Item("MATRIX", iLine).Value = "True" Then
                        sMatr = "Y"
                    Else
                        sMatr = "N"
                    End If

                    ' Same discount rule as the main detail writer: "P" stores DISCVAL as is,
                    ' otherwise DISCVAL / UPRICE * 100 to two decimals, with a zero price giving
                    ' 0.
                    If .Item("DISCTYPE", iLine).Value = "P" Then
                        dToatalDisc = .Item("DISCVAL", iLine).Value
                    Else

                        If .Item("UPRICE", iLine).Value = 0 Then
                            dToatalDisc = 0.0
                        Else
                            dToatalDisc = Format(((.Item("DISCVAL", iLine).Value) / (.Item("UPRICE", iLine).Value)) * 100, "0.00")
                        End If
                    End If

                    ' Column list and parameter order match the DBINVDT insert, so a column added
                    ' to one of these inserts needs the same change in the other.
                    mySQLCmd = New MySqlCommand("INSERT INTO DBINVDTTEMP (CO,TRANSNO,TTYPE,DBACC,DATE,TIME,STCODE,DESCR1,DESCR2,LINENO,QTY,COSTEXCL,COSTINCL,SPRICE,NETTSPRICEEX,NETTSPRICEIN,DISCAMNT,TOTAL,TAXIND,TAXC,TAXPCT,VATAMNT,SERVITM,MATRIX,SIZEC,COLC,DEPC,ONPROMO,ITEMCOMM,REPC,REPN,STKWH,PRINTBOLD,DISCTYPE,DISCPERCT,TILEITEM,SQMBOX,BOXES) VALUES(@CO,@TRANSNO,@TTYPE,@DBACC,@DATE,@TIME,@STCODE,@DESCR1,@DESCR2,@LINENO,@QTY,@COSTEXCL,@COSTINCL,@SPRICE,@NETTSPRICEEX,@NETTSPRICEIN,@DISCAMNT,@TOTAL,@TAXIND,@TAXC,@TAXPCT,@VATAMNT,@SERVITM,@MATRIX,@SIZEC,@COLC,@DEPC,@ONPROMO,@ITEMCOMM,@REPC,@REPN,@STKWH,@PRINTBOLD,@DISCTYPE,@DISCPERCT,@TILEITEM,@SQMBOX,@BOXES)", mySQLconn)
                    mySQLCmd.Parameters.AddWithValue("@CO", sDebCo & "")
                    mySQLCmd.Parameters.AddWithValue("@TRANSNO", sTransNo & "")
                    mySQLCmd.Parameters.AddWithValue("@TTYPE", sTType)
                    mySQLCmd.Parameters.AddWithValue("@DBACC", sDebAccCode & "")
                    mySQLCmd.Parameters.AddWithValue("@DATE", Format(dTransDate, "yyyy-MM-dd"))
                    mySQLCmd.Parameters.AddWithValue("@TIME", Format(Now, "HH:mm:ss"))
                    mySQLCmd.Parameters.AddWithValue("@STCODE", .Item("CODE", iLine).Value)
                    mySQLCmd.Parameters.AddWithValue("@DESCR1", .Item("DESCR1", iLine).Value)
                    mySQLCmd.Parameters.AddWithValue("@DESCR2", .Item("DESCR2", iLine).Value)
                    mySQLCmd.Parameters.AddWithValue("@LINENO", .Item("LINE", iLine).Value)
                    mySQLCmd.Parameters.AddWithValue("@QTY", .Item("QTY", iLine).Value)
                    mySQLCmd.Parameters.AddWithValue("@COSTEXCL", .Item("COSTEXCL", iLine).Value)
                    mySQLCmd.Parameters.AddWithValue("@COSTINCL", .Item("COSTINCL", iLine).Value)
                    mySQLCmd.Parameters.AddWithValue("@SPRICE", .Item("UPRICE", iLine).Value)
                    mySQLCmd.Parameters.AddWithValue("@NETTSPRICEEX", .Item("NETTSELLEXCL", iLine).Value)
                    mySQLCmd.Parameters.AddWithValue("@NETTSPRICEIN", .Item("NETTSELLINCL", iLine).Value)
                    mySQLCmd.Parameters.AddWithValue("@DISCAMNT", .Item("DISCAMNT", iLine).Value)
                    mySQLCmd.Parameters.AddWithValue("@TOTAL", .Item("TOTAL", iLine).Value)
                    mySQLCmd.Parameters.AddWithValue("@TAXIND", sVATIndicator & "")
                    mySQLCmd.Parameters.AddWithValue("@TAXC", .Item("TAXCODE", iLine).Value)
                    mySQLCmd.Parameters.AddWithValue("@TAXPCT", .Item("TAXPERCT", iLine).Value)
                    mySQLCmd.Parameters.AddWithValue("@VATAMNT", .Item("VATVAL", iLine).Value)
                    mySQLCmd.Parameters.AddWithValue("@SERVITM", .Item("SERVITEM", iLine).Value)
                    mySQLCmd.Parameters.AddWithValue("@MATRIX", sMatr)
                    mySQLCmd.Parameters.AddWithValue("@SIZEC", .Item("SIZEC", iLine).Value.ToString)
                    mySQLCmd.Parameters.AddWithValue("@COLC", .Item("COLC", iLine).Value.ToString)
                    mySQLCmd.Parameters.AddWithValue("@DEPC", .Item("DEPC", iLine).Value.ToString)
                    mySQLCmd.Parameters.AddWithValue("@ONPROMO", .Item("ONPROMO", iLine).Value)
                    mySQLCmd.Parameters.AddWithValue("@ITEMCOMM", .Item("ITEMCOMM", iLine).Value)
                    mySQLCmd.Parameters.AddWithValue("@REPC", .Item("REPC", iLine).Value)
                    mySQLCmd.Parameters.AddWithValue("@REPN", .Item("REPN", iLine).Value)
                    mySQLCmd.Parameters.AddWithValue("@STKWH", sSalesWHouse & "")
                    mySQLCmd.Parameters.AddWithValue("@PRINTBOLD", .Item("BOLD", iLine).Value)
                    mySQLCmd.Parameters.AddWithValue("@DISCTYPE", .Item("DISCTYPE", iLine).Value)
                    mySQLCmd.Parameters.AddWithValue("@DISCPERCT", dToatalDisc)
                    mySQLCmd.Parameters.AddWithValue("@TILEITEM", .Item("TILEITEM", iLine).Value)
                    mySQLCmd.Parameters.AddWithValue("@SQMBOX", .Item("SQMBOX", iLine).Value)
                    mySQLCmd.Parameters.AddWithValue("@BOXES", .Item("BOXES", iLine).Value)
                    mySQLCmd.Transaction = SQLTrans
                    ' A failed row returns False with earlier rows pending in the caller's
                    ' transaction; no totals are touched either way.
                    If mySQLCmd.ExecuteNonQuery = 0 Then
                        clsTopMostMessageBox.Show("Updating of DBINVDTTEMP table failed !!!", "UPDATING TRANSACTION LINE DETAILS", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        Exit Function
                    End If

                Next
            End With

            ' An empty grid also returns True with nothing written.
            DBINVDTTEMPDebtorSaleRetupdate = True

        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " + ex.Message, "Error Number: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            bError = True
        End Try
    End Function

    ''' <summary>
    ''' Writes the same header row as DBINVHDDebtorSaleRetupdate into DBINVHDTEMP, with the same
    ''' profit, discount and paid calculations. It reads the shared line count and totals as they
    ''' stand; DBINVDTTEMPDebtorSaleRetupdate does not fill them, so their values come from whatever
    ''' set them before this call.
    ''' </summary>
    Private Function DBINVHDTEMPDebtorSaleRetupdate(SQLTrans As MySqlTransaction, SalesType As SalesTrans) As Boolean
        Dim sTType As String = ""
        Dim dProfit As Double

        Try
            Select Case SalesType
                Case SalesTrans.DebCashSale : sTType = "DCS"
                Case SalesTrans.DebCashRet : sTType = "DCR"
                Case SalesTrans.DebAccSale : sTType = "DAS"
                Case SalesTrans.DebAccRet : sTType = "DAR"
            End Select
            ' Same profit rule as the main header: grand total less VAT less cost excluding VAT,
            ' rounded to two decimals.
            dProfit = dGrandTotal - dVATTotal - dTotCostExcl
            dProfit = Format(dProfit, "0.00")

            mySQLCmd = New MySqlCommand("INSERT INTO DBINVHDTEMP (CO,TRANSNO,TTYPE,DBACC,DATE,TIME,USERC,TILLNO,TAXIND,DBNAME,STADDR1,STADDR2,STADDR3,STADDR4,CONTACT,TEL,FAX,CELL,EMAIL,VATNO,INVLINES,TOTINCL,COSTEXCL,COSTINCL,PROFIT,LINEDISCVAL,DOCDISCVAL,VATTOT,VATEXEMPT,PAID,ACCPERIOD,REF1,REF2,DELCODE,RETCODE,REPC,REPN,STKWH) VALUES(@CO,@TRANSNO,@TTYPE,@DBACC,@DATE,@TIME,@USERC,@TILLNO,@TAXIND,@DBNAME,@STADDR1,@STADDR2,@STADDR3,@STADDR4,@CONTACT,@TEL,@FAX,@CELL,@EMAIL,@VATNO,@INVLINES,@TOTINCL,@COSTEXCL,@COSTINCL,@PROFIT,@LINEDISCVAL,@DOCDISCVAL,@VATTOT,@VATEXEMPT,@PAID,@ACCPERIOD,@REF1,@REF2,@DELCODE,@RETCODE,@REPC,@REPN,@STKWH)", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", sDebCo & "")
            mySQLCmd.Parameters.AddWithValue("@TRANSNO", sTransNo & "")
            mySQLCmd.Parameters.AddWithValue("@TTYPE", sTType)
            mySQLCmd.Parameters.AddWithValue("@DBACC", sDebAccCode & "")
            mySQLCmd.Parameters.AddWithValue("@DATE", Format(dTransDate, "yyyy-MM-dd"))
            mySQLCmd.Parameters.AddWithValue("@TIME", Format(Now, "HH:mm:ss"))
            mySQLCmd.Parameters.AddWithValue("@USERC", gsUserCode & "")
            mySQLCmd.Parameters.AddWithValue("@TILLNO", giTillNo.ToString)
            mySQLCmd.Parameters.AddWithValue("@TAXIND", sVATIndicator & "")
            mySQLCmd.Parameters.AddWithValue("@DBNAME", sDebAccName & "")
            mySQLCmd.Parameters.AddWithValue("@STADDR1", sDebStAddr1 & "")
            mySQLCmd.Parameters.AddWithValue("@STADDR2", sDebStAddr2 & "")
            mySQLCmd.Parameters.AddWithValue("@STADDR3", sDebStAddr3 & "")
            mySQLCmd.Parameters.AddWithValue("@STADDR4", sDebStAddr4 & "")
            mySQLCmd.Parameters.AddWithValue("@CONTACT", sDebContactPerson & "")
            mySQLCmd.Parameters.AddWithValue("@TEL", sDebTel & "")
            mySQLCmd.Parameters.AddWithValue("@FAX", sDebFax & "")
            mySQLCmd.Parameters.AddWithValue("@CELL", sDebCell & "")
            mySQLCmd.Parameters.AddWithValue("@EMAIL", sDebEmail & "")
            mySQLCmd.Parameters.AddWithValue("@VATNO", sDebVATNumber & "")
            mySQLCmd.Parameters.AddWithValue("@INVLINES", iTotInvLines)
            mySQLCmd.Parameters.AddWithValue("@TOTINCL", dGrandTotal)
            mySQLCmd.Parameters.AddWithValue("@COSTEXCL", dTotCostExcl)
            mySQLCmd.Parameters.AddWithValue("@COSTINCL", dTotCostIncl)
            mySQLCmd.Parameters.AddWithValue("@PROFIT", dProfit)
            mySQLCmd.Parameters.AddWithValue("@LINEDISCVAL", dLineDiscTotal)
            mySQLCmd.Parameters.AddWithValue("@DOCDISCVAL", dDocDiscTotal + dDocRoundingDownTotal)
            mySQLCmd.Parameters.AddWithValue("@VATTOT", dVATTotal)
            mySQLCmd.Parameters.AddWithValue("@VATEXEMPT", dTotVATExempt)
            mySQLCmd.Parameters.AddWithValue("@PAID", dTendered - dChange)
            mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod & "")
            mySQLCmd.Parameters.AddWithValue("@REF1", sDebRef & "")
            mySQLCmd.Parameters.AddWithValue("@REF2", sDebRef2 & "")
            mySQLCmd.Parameters.AddWithValue("@DELCODE", sDebDelMethod & "")
            mySQLCmd.Parameters.AddWithValue("@RETCODE", sDebRetReason & "")
            mySQLCmd.Parameters.AddWithValue("@REPC", sRepCode & "")
            mySQLCmd.Parameters.AddWithValue("@REPN", sRepName & "")
            mySQLCmd.Parameters.AddWithValue("@STKWH", sSalesWHouse & "")
            mySQLCmd.Transaction = SQLTrans
            If mySQLCmd.ExecuteNonQuery = 0 Then
                clsTopMostMessageBox.Show("Updating of DBINVHDTEMP table failed !!!", "UPDATING TRANSACTION HEADER DETAILS", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Exit Function
            End If
            ' True only after the header row was inserted; a zero-row result or an exception
            ' leaves the default False, and only the exception path sets bError.
            DBINVHDTEMPDebtorSaleRetupdate = True

        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " + ex.Message, "Error Number: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            bError = True
        End Try
    End Function

End Class
