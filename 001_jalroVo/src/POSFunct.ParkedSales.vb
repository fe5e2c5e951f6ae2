' Writes a sale in progress into holding tables inside a MySQL transaction that the caller
' supplies, and deletes those rows again by company and transaction number. Cash sales go to
' POSINVDTTEMP (lines) and POSINVHDTEMP (header); debtor cash and account sales go to
' DBINVDTPARKTEMP and DBINVHDPARKTEMP. The cash line writer adds to the class-level totals
' dTotCostExcl, dTotCostIncl and dLineDiscTotal and sets iTotInvLines, which both header writers
' then read, so for a cash sale the lines must be written before the header. Every method reuses
' the shared mySQLCmd field on the shared mySQLconn and replaces it with a new command for each
' statement. Each method returns True only when its statements finish; otherwise it shows an error
' box and returns False.
Imports System.Data.SqlClient
Imports System.Globalization
Imports MySql.Data.MySqlClient
Imports MySql.Data
Imports System.Drawing.Imaging
Imports DPUruNet
Imports System.Security.Cryptography


Partial Public Class POSFunct
    'MYSQL------------------------------------------------------------------------------------------

#Region "POS"
    'POS CASH SALE-------------------------------------------------------------------------------
    Private Function POSINVDTTEMPCashSaleupdate(ByVal SQLTrans As MySql.Data.MySqlClient.MySqlTransaction, ByVal grdSale As DataGridView, ByVal SalesType As SalesTrans) As Boolean
        ' Assigning Nothing to a Boolean result gives False. True is set only after every grid row
        ' has been inserted, so any Exit Function or caught exception returns False.
        POSINVDTTEMPCashSaleupdate = Nothing

        Try
            Dim iCnt As Integer
            Dim sTransType As String = ""
            Dim sMatrix As String
            Dim sLineDiscPerct As Double

            mySQLCmd.Transaction = SQLTrans

            ' One INSERT is run per grid row, starting at index 0. With zero rows the loop body
            ' never runs, the function returns True, and iTotInvLines becomes 0.
            For iCnt = 0 To grdSale.RowCount - 1
                ' Only SalesTrans.CashSale is mapped, to "CS". Any other SalesType leaves
                ' sTransType as the empty string it was declared with, and the rows are written
                ' with an empty TTYPE.
                Select Case SalesType
                    Case SalesTrans.CashSale : sTransType = "CS"
                End Select

                ' The MATRIX cell is compared to the string "True" through late binding. A match
                ' stores "Y"; any other value, including an empty cell, stores "N".
                If grdSale.Item("MATRIX", iCnt).Value = "True" Then
                    sMatrix = "Y"
                Else
                    sMatrix = "N"
                End If

                ' The stored discount percentage is worked out in one of two ways. For DISCTYPE
                ' "P", DISCVAL already holds a percentage and is copied as is. For any other type,
                ' DISCVAL is taken as an amount off the unit price and is turned into a percentage
                ' of UPRICE.
                If grdSale.Item("DISCTYPE", iCnt).Value = "P" Then
                    sLineDiscPerct = grdSale.Item("DISCVAL", iCnt).Value
                Else
                    ' A zero unit price gives 0 percent, which avoids dividing by zero in the
                    ' branch below.
                    If grdSale.Item("UPRICE", iCnt).Value = 0 Then
                        sLineDiscPerct = 0
                    Else
                        ' Format rounds to two decimals as text, and the assignment turns that
                        ' text back into a Double. For example, DISCVAL 15 on UPRICE 120 gives
                        ' 12.5, and DISCVAL 10 on UPRICE 30 gives 33.333…, stored as 33.33.
                        sLineDiscPerct = Format((grdSale.Item("DISCVAL", iCnt).Value / grdSale.Item("UPRICE", iCnt).Value) * 100, "0.00")
                    End If
                End If

                ' A new command is built for each row and given SQLTrans through its constructor,
                ' so every line insert joins the caller's transaction. Each @ placeholder in the
                ' VALUES list needs a matching AddWithValue below, in the same position as its
                ' column in the column list.
                mySQLCmd = New MySqlCommand("INSERT INTO POSINVDTTEMP (" & _
                             "CO," & _
                             "TRANSNO," & _
                             "TTYPE," & _
                             "DATE," & _
                             "TIME," & _
                             "STCODE," & _
                             "DESCR1," & _
                             "DESCR2," & _
                             "LINENO," & _
                             "QTY," & _
                             "COSTEXCL," & _
                             "COSTINCL," & _
                             "SPRICE," & _
                             "NETTSPRICEEX," & _
                             "NETTSPRICEIN," & _
                             "DISCAMNT," & _
                             "TOTAL," & _
                             "TAXIND," & _
                             "TAXC," & _
                             "TAXPCT," & _
                             "VATAMNT," & _
                             "SERVITM," & _
                             "MATRIX," & _
                             "SIZEC," & _
                             "COLC," & _
                             "DEPC," & _
                             "ONPROMO," & _
                             "ITEMCOMM," & _
                             "REPC," & _
                             "REPN," & _
                             "PRINTBOLD," & _
                             "DISCTYPE," & _
                             "DISCPERCT," & _
                             "TILEITEM," & _
                             "SQMBOX," & _
                             "BOXES" & _
                         ") VALUES(" & _
                                 "@CO," & _
                                 "@TRANSNO," & _
                                 "@TTYPE," & _
                                 "@DATE," & _
                                 "@TIME," & _
                                 "@STCODE," & _
                                 "@DESCR1," & _
                                 "@DESCR2," & _
                                 "@LINENO," & _
                                 "@QTY," & _
                                 "@COSTEXCL," & _
                                 "@COSTINCL," & _
                                 "@SPRICE," & _
                                 "@NETTSPRICEEX," & _
                                 "@NETTSPRICEIN," & _
                                 "@DISCAMNT," & _
                                 "@TOTAL," & _
                                 "@TAXIND," & _
                                 "@TAXC," & _
                                 "@TAXPCT," & _
                                 "@VATAMNT," & _
                                 "@SERVITM," & _
                                 "@MATRIX," & _
                                 "@SIZEC," & _
                                 "@COLC," & _
                                 "@DEPC," & _
                                 "@ONPROMO," & _
                                 "@ITEMCOMM," & _
                                 "@REPC," & _
                                 "@REPN," & _
                                 "@PRINTBOLD," & _
                                 "@DISCTYPE," & _
                                 "@DISCPERCT," & _
                                 "@TILEITEM," & _
                                 "@SQMBOX," & _
                                 "@BOXES)", mySQLconn, SQLTrans)
                ' If(x, "") sends an empty string in place of a class field that is Nothing, so
                ' the parameter always has a value.
                mySQLCmd.Parameters.AddWithValue("@CO", If(sPOSCo, ""))
                mySQLCmd.Parameters.AddWithValue("@TRANSNO", If(sTransNo, ""))
                mySQLCmd.Parameters.AddWithValue("@TTYPE", sTransType)
                ' The date is sent as yyyy-MM-dd text. The time is read from the clock separately
                ' for each row as it is inserted, not once for the whole sale.
                mySQLCmd.Parameters.AddWithValue("@DATE", Format(dTransDate, "yyyy-MM-dd"))
                mySQLCmd.Parameters.AddWithValue("@TIME", Format(Now, "HH:mm:ss"))
                ' Convert.ToString turns an empty (Nothing) cell into an empty string instead of
                ' throwing.
                mySQLCmd.Parameters.AddWithValue("@STCODE", Convert.ToString(grdSale.Item("CODE", iCnt).Value))
                mySQLCmd.Parameters.AddWithValue("@DESCR1", Convert.ToString(grdSale.Item("DESCR1", iCnt).Value))
                mySQLCmd.Parameters.AddWithValue("@DESCR2", Convert.ToString(grdSale.Item("DESCR2", iCnt).Value))
                ' ToString on an empty cell throws, and the catch then returns False. LINE, SIZEC,
                ' COLC and DEPC must therefore hold values. The columns read through
                ' Convert.ToString send an empty string instead.
                mySQLCmd.Parameters.AddWithValue("@LINENO", grdSale.Item("LINE", iCnt).Value.ToString)
                ' Numeric cells are sent as text formatted with the invariant culture. The decimal
                ' separator is therefore always a point, for example "12.5", whatever regional
                ' settings the till uses.
                mySQLCmd.Parameters.AddWithValue("@QTY", Convert.ToString(grdSale.Item("QTY", iCnt).Value, CultureInfo.InvariantCulture))
                mySQLCmd.Parameters.AddWithValue("@COSTEXCL", Convert.ToString(grdSale.Item("COSTEXCL", iCnt).Value, CultureInfo.InvariantCulture))
                mySQLCmd.Parameters.AddWithValue("@COSTINCL", Convert.ToString(grdSale.Item("COSTINCL", iCnt).Value, CultureInfo.InvariantCulture))
                ' The grid column UPRICE supplies the SPRICE column.
                mySQLCmd.Parameters.AddWithValue("@SPRICE", Convert.ToString(grdSale.Item("UPRICE", iCnt).Value, CultureInfo.InvariantCulture))
                mySQLCmd.Parameters.AddWithValue("@NETTSPRICEEX", Convert.ToString(grdSale.Item("NETTSELLEXCL", iCnt).Value, CultureInfo.InvariantCulture))
                mySQLCmd.Parameters.AddWithValue("@NETTSPRICEIN", Convert.ToString(grdSale.Item("NETTSELLINCL", iCnt).Value, CultureInfo.InvariantCulture))
                mySQLCmd.Parameters.AddWithValue("@DISCAMNT", Convert.ToString(grdSale.Item("DISCAMNT", iCnt).Value, CultureInfo.InvariantCulture))
                mySQLCmd.Parameters.AddWithValue("@TOTAL", Convert.ToString(grdSale.Item("TOTAL", iCnt).Value, CultureInfo.InvariantCulture))
                ' The tax indicator comes from the class field sVATIndicator, so every line of the
                ' sale carries the same value.
                mySQLCmd.Parameters.AddWithValue("@TAXIND", If(sVATIndicator, ""))
                mySQLCmd.Parameters.AddWithValue("@TAXC", Convert.ToString(grdSale.Item("TAXCODE", iCnt).Value))
                mySQLCmd.Parameters.AddWithValue("@TAXPCT", Convert.ToString(grdSale.Item("TAXPERCT", iCnt).Value, CultureInfo.InvariantCulture))
                mySQLCmd.Parameters.AddWithValue("@VATAMNT", Convert.ToString(grdSale.Item("VATVAL", iCnt).Value, CultureInfo.InvariantCulture))
                mySQLCmd.Parameters.AddWithValue("@SERVITM", Convert.ToString(grdSale.Item("SERVITEM", iCnt).Value))
                ' sMatrix and sLineDiscPerct are the per-row values worked out at the top of the
                ' loop.
                mySQLCmd.Parameters.AddWithValue("@MATRIX", sMatrix)
                mySQLCmd.Parameters.AddWithValue("@SIZEC", grdSale.Item("SIZEC", iCnt).Value.ToString)
                mySQLCmd.Parameters.AddWithValue("@COLC", grdSale.Item("COLC", iCnt).Value.ToString)
                mySQLCmd.Parameters.AddWithValue("@DEPC", grdSale.Item("DEPC", iCnt).Value.ToString)
                mySQLCmd.Parameters.AddWithValue("@ONPROMO", Convert.ToString(grdSale.Item("ONPROMO", iCnt).Value))
                mySQLCmd.Parameters.AddWithValue("@ITEMCOMM", Convert.ToString(grdSale.Item("ITEMCOMM", iCnt).Value))
                mySQLCmd.Parameters.AddWithValue("@REPC", Convert.ToString(grdSale.Item("REPC", iCnt).Value))
                mySQLCmd.Parameters.AddWithValue("@REPN", Convert.ToString(grdSale.Item("REPN", iCnt).Value))
                mySQLCmd.Parameters.AddWithValue("@PRINTBOLD", Convert.ToString(grdSale.Item("BOLD", iCnt).Value))
                mySQLCmd.Parameters.AddWithValue("@DISCTYPE", Convert.ToString(grdSale.Item("DISCTYPE", iCnt).Value))
                ' The computed percentage is sent with a point decimal separator, for example
                ' "33.33".
                mySQLCmd.Parameters.AddWithValue("@DISCPERCT", sLineDiscPerct.ToString(CultureInfo.InvariantCulture))
                mySQLCmd.Parameters.AddWithValue("@TILEITEM", Convert.ToString(grdSale.Item("TILEITEM", iCnt).Value))
                mySQLCmd.Parameters.AddWithValue("@SQMBOX", Convert.ToString(grdSale.Item("SQMBOX", iCnt).Value, CultureInfo.InvariantCulture))
                mySQLCmd.Parameters.AddWithValue("@BOXES", Convert.ToString(grdSale.Item("BOXES", iCnt).Value, CultureInfo.InvariantCulture))
                ' If an insert reports zero rows, a message is shown and the function exits with
                ' False. Rows already inserted for earlier lines stay in SQLTrans; nothing in this
                ' method rolls them back.
                If mySQLCmd.ExecuteNonQuery = 0 Then
                    clsTopMostMessageBox.Show("Updating of POSINVDTTEMP table failed !!!", "UPDATING TRANSACTION LINE DETAILS", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, 8000)
                    Exit Function
                End If

                ' Each line adds cost times quantity, rounded to two decimals, to the shared
                ' running totals. These fields are only added to here, never reset, so they must
                ' start at zero for each sale. For example, COSTEXCL 4.333 × QTY 3 = 12.999, which
                ' adds 13.00.
                dTotCostExcl = dTotCostExcl + Format(grdSale.Item("COSTEXCL", iCnt).Value * grdSale.Item("QTY", iCnt).Value, "0.00")
                dTotCostIncl = dTotCostIncl + Format(grdSale.Item("COSTINCL", iCnt).Value * grdSale.Item("QTY", iCnt).Value, "0.00")
                ' The line discount total counts the per-unit DISCAMNT times quantity. For
                ' example, 2.50 × 4 adds 10.00 to dLineDiscTotal.
                dLineDiscTotal = dLineDiscTotal + Format(grdSale.Item("DISCAMNT", iCnt).Value * grdSale.Item("QTY", iCnt).Value, "0.00")
            Next

            POSINVDTTEMPCashSaleupdate = True

            ' The grid row count becomes the INVLINES value that the header writers send.
            iTotInvLines = grdSale.RowCount

        Catch ex As Exception
            ' An exception is shown with its message and the Err.Number that VB records for it,
            ' and the function returns False. Unlike the debtor writers, this method does not set
            ' bError.
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, 8000)
        End Try
    End Function
    ''' <summary>
    ''' Writes the single header row for a cash sale. It combines dGrandTotal and dVATTotal from
    ''' class state with the cost and discount totals and the line count that
    ''' POSINVDTTEMPCashSaleupdate accumulated, so it reads stale or zero values if called before
    ''' the line writer.
    ''' </summary>
    Private Function POSINVHDTEMPCashSaleupdate(ByVal SQLTrans As MySql.Data.MySqlClient.MySqlTransaction, ByVal SalesType As SalesTrans) As Boolean
        POSINVHDTEMPCashSaleupdate = Nothing

        Try
            Dim sTransType As String = ""
            Dim dProfit As Double

            ' As in the line writer, only CashSale maps to "CS"; any other type gives an empty
            ' TTYPE.
            Select Case SalesType
                Case SalesTrans.CashSale : sTransType = "CS"
            End Select

            ' Profit is the VAT-inclusive grand total, minus VAT, minus cost excluding VAT,
            ' rounded to two decimals. For example, 230.00 − 30.00 − 150.00 = 50.00.
            dProfit = dGrandTotal - dVATTotal - dTotCostExcl
            dProfit = Format(dProfit, "0.00")

            mySQLCmd.Transaction = SQLTrans

            ' The new command receives SQLTrans in its constructor, so the header insert commits
            ' or rolls back together with the lines.
            mySQLCmd = New MySqlCommand("INSERT INTO POSINVHDTEMP (" & _
                         "CO," & _
                         "TRANSNO," & _
                         "TTYPE," & _
                         "DATE," & _
                         "TIME," & _
                         "USERC," & _
                         "TILLNO," & _
                         "TAXIND," & _
                         "INVLINES," & _
                         "TOTINCL," & _
                         "COSTEXCL," & _
                         "COSTINCL," & _
                         "PROFIT," & _
                         "VATTOT," & _
                         "ACCPERIOD," & _
                         "REF1," & _
                         "LINEDISCVAL," & _
                         "DOCDISCVAL," & _
                         "REPC," & _
                         "REPN" & _
                     ") VALUES(" & _
                             "@CO," & _
                             "@TRANSNO," & _
                             "@TTYPE," & _
                             "@DATE," & _
                             "@TIME," & _
                             "@USERC," & _
                             "@TILLNO," & _
                             "@TAXIND," & _
                             "@INVLINES," & _
                             "@TOTINCL," & _
                             "@COSTEXCL," & _
                             "@COSTINCL," & _
                             "@PROFIT," & _
                             "@VATTOT," & _
                             "@ACCPERIOD," & _
                             "@REF1," & _
                             "@LINEDISCVAL," & _
                             "@DOCDISCVAL," & _
                             "@REPC," & _
                             "@REPN)", mySQLconn, SQLTrans)
            mySQLCmd.Parameters.AddWithValue("@CO", If(sPOSCo, ""))
            mySQLCmd.Parameters.AddWithValue("@TRANSNO", If(sTransNo, ""))
            mySQLCmd.Parameters.AddWithValue("@TTYPE", sTransType)
            mySQLCmd.Parameters.AddWithValue("@DATE", Format(dTransDate, "yyyy-MM-dd"))
            mySQLCmd.Parameters.AddWithValue("@TIME", Format(Now, "HH:mm:ss"))
            ' The user code, till number and accounting period come from the global GlbConst
            ' settings, not from the sale.
            mySQLCmd.Parameters.AddWithValue("@USERC", If(GlbConst.gsUserCode, ""))
            ' The till number is an integer field sent as text.
            mySQLCmd.Parameters.AddWithValue("@TILLNO", GlbConst.giTillNo.ToString)
            mySQLCmd.Parameters.AddWithValue("@TAXIND", If(sVATIndicator, ""))
            ' iTotInvLines is the line count set at the end of the line writer.
            mySQLCmd.Parameters.AddWithValue("@INVLINES", iTotInvLines.ToString)
            mySQLCmd.Parameters.AddWithValue("@TOTINCL", dGrandTotal.ToString(CultureInfo.InvariantCulture))
            mySQLCmd.Parameters.AddWithValue("@COSTEXCL", dTotCostExcl.ToString(CultureInfo.InvariantCulture))
            mySQLCmd.Parameters.AddWithValue("@COSTINCL", dTotCostIncl.ToString(CultureInfo.InvariantCulture))
            mySQLCmd.Parameters.AddWithValue("@PROFIT", dProfit.ToString(CultureInfo.InvariantCulture))
            mySQLCmd.Parameters.AddWithValue("@VATTOT", dVATTotal.ToString(CultureInfo.InvariantCulture))
            mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", If(GlbConst.gsSystemAccPeriod, ""))
            mySQLCmd.Parameters.AddWithValue("@REF1", If(sRef1, ""))
            mySQLCmd.Parameters.AddWithValue("@LINEDISCVAL", dLineDiscTotal.ToString(CultureInfo.InvariantCulture))
            ' The document discount column holds the document discount plus the rounding-down
            ' amount. For example, 5.00 + 0.03 is stored as 5.03.
            mySQLCmd.Parameters.AddWithValue("@DOCDISCVAL", (dDocDiscTotal + dDocRoundingDownTotal).ToString(CultureInfo.InvariantCulture))
            mySQLCmd.Parameters.AddWithValue("@REPC", If(sRepCode, ""))
            mySQLCmd.Parameters.AddWithValue("@REPN", If(sRepName, ""))
            ' Zero affected rows shows a message and returns False without touching the
            ' transaction.
            If mySQLCmd.ExecuteNonQuery = 0 Then
                clsTopMostMessageBox.Show("Updating of POSINVHDTEMP table failed !!!", "UPDATING TRANSACTION HEADER DETAILS", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, 8000)
                Exit Function
            End If

            POSINVHDTEMPCashSaleupdate = True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, 8000)
        End Try
    End Function
#End Region
#Region "DEBTOR"
    'DEBTOR CASH SALE----------------------------------------------------------------------------
    Private Function DBINVDTPARKTEMPDebtorSaleupdate(ByVal SQLTrans As MySql.Data.MySqlClient.MySqlTransaction, ByVal grdSale As DataGridView, ByVal SalesType As SalesTrans) As Boolean
        ' Debtor version of the line writer. It writes the same per-line fields plus the debtor
        ' account and sales warehouse, under the debtor company sDebCo. Unlike the cash line
        ' writer, it does not add to dTotCostExcl, dTotCostIncl or dLineDiscTotal and does not set
        ' iTotInvLines. The debtor header therefore sends those shared fields as they already
        ' stand.
        DBINVDTPARKTEMPDebtorSaleupdate = Nothing

        Try
            Dim iCnt As Integer
            Dim sTransType As String = ""
            Dim sMatrix As String
            Dim sLineDiscPerct As Double

            mySQLCmd.Transaction = SQLTrans

            For iCnt = 0 To grdSale.RowCount - 1
                ' DebCashSale maps to "DCS" and DebAccSale to "DAS". Any other SalesType leaves
                ' TTYPE empty.
                Select Case SalesType
                    Case SalesTrans.DebCashSale : sTransType = "DCS"
                    Case SalesTrans.DebAccSale : sTransType = "DAS"
                End Select

                If grdSale.Item("MATRIX", iCnt).Value = "True" Then
                    sMatrix = "Y"
                Else
                    sMatrix = "N"
                End If

                ' The discount percentage is derived exactly as in the cash line writer. A "P"
                ' type copies DISCVAL; otherwise DISCVAL is divided by UPRICE and multiplied by
                ' 100, and a zero price gives 0.
                If grdSale.Item("DISCTYPE", iCnt).Value = "P" Then
                    sLineDiscPerct = grdSale.Item("DISCVAL", iCnt).Value
                Else
                    If grdSale.Item("UPRICE", iCnt).Value = 0 Then
                        sLineDiscPerct = 0
                    Else
                        sLineDiscPerct = Format((grdSale.Item("DISCVAL", iCnt).Value / grdSale.Item("UPRICE", iCnt).Value) * 100, "0.00")
                    End If
                End If

                ' This table adds DBACC and STKWH to the cash line columns. Both are taken from
                ' class fields, so every line of the sale shares them.
                mySQLCmd = New MySqlCommand("INSERT INTO DBINVDTPARKTEMP (" & _
                             "CO," & _
                             "TRANSNO," & _
                             "TTYPE," & _
                             "DBACC," & _
                             "DATE," & _
                             "TIME," & _
                             "STCODE," & _
                             "DESCR1," & _
                             "DESCR2," & _
                             "LINENO," & _
                             "QTY," & _
                             "COSTEXCL," & _
                             "COSTINCL," & _
                             "SPRICE," & _
                             "NETTSPRICEEX," & _
                             "NETTSPRICEIN," & _
                             "DISCAMNT," & _
                             "TOTAL," & _
                             "TAXIND," & _
                             "TAXC," & _
                             "TAXPCT," & _
                             "VATAMNT," & _
                             "SERVITM," & _
                             "MATRIX," & _
                             "SIZEC," & _
                             "COLC," & _
                             "DEPC," & _
                             "ONPROMO," & _
                             "ITEMCOMM," & _
                             "REPC," & _
                             "REPN," & _
                             "STKWH," & _
                             "PRINTBOLD," & _
                             "DISCTYPE," & _
                             "DISCPERCT," & _
                             "TILEITEM," & _
                             "SQMBOX," & _
                             "BOXES" & _
                         ") VALUES(" & _
                                 "@CO," & _
                                 "@TRANSNO," & _
                                 "@TTYPE," & _
                                 "@DBACC," & _
                                 "@DATE," & _
                                 "@TIME," & _
                                 "@STCODE," & _
                                 "@DESCR1," & _
                                 "@DESCR2," & _
                                 "@LINENO," & _
                                 "@QTY," & _
                                 "@COSTEXCL," & _
                                 "@COSTINCL," & _
                                 "@SPRICE," & _
                                 "@NETTSPRICEEX," & _
                                 "@NETTSPRICEIN," & _
                                 "@DISCAMNT," & _
                                 "@TOTAL," & _
                                 "@TAXIND," & _
                                 "@TAXC," & _
                                 "@TAXPCT," & _
                                 "@VATAMNT," & _
                                 "@SERVITM," & _
                                 "@MATRIX," & _
                                 "@SIZEC," & _
                                 "@COLC," & _
                                 "@DEPC," & _
                                 "@ONPROMO," & _
                                 "@ITEMCOMM," & _
                                 "@REPC," & _
                                 "@REPN," & _
                                 "@STKWH," & _
                                 "@PRINTBOLD," & _
                                 "@DISCTYPE," & _
                                 "@DISCPERCT," & _
                                 "@TILEITEM," & _
                                 "@SQMBOX," & _
                                 "@BOXES)", mySQLconn, SQLTrans)
                ' The company comes from sDebCo rather than sPOSCo. The two debtor clear methods
                ' filter on the same field, so they find these rows.
                mySQLCmd.Parameters.AddWithValue("@CO", If(sDebCo, ""))
                mySQLCmd.Parameters.AddWithValue("@TRANSNO", If(sTransNo, ""))
                mySQLCmd.Parameters.AddWithValue("@TTYPE", sTransType)
                mySQLCmd.Parameters.AddWithValue("@DBACC", If(sDebAccCode, ""))
                mySQLCmd.Parameters.AddWithValue("@DATE", Format(dTransDate, "yyyy-MM-dd"))
                mySQLCmd.Parameters.AddWithValue("@TIME", Format(Now, "HH:mm:ss"))
                mySQLCmd.Parameters.AddWithValue("@STCODE", Convert.ToString(grdSale.Item("CODE", iCnt).Value))
                mySQLCmd.Parameters.AddWithValue("@DESCR1", Convert.ToString(grdSale.Item("DESCR1", iCnt).Value))
                mySQLCmd.Parameters.AddWithValue("@DESCR2", Convert.ToString(grdSale.Item("DESCR2", iCnt).Value))
                ' LINE, SIZEC, COLC and DEPC are read with .ToString here as well, so an empty
                ' cell in any of them ends the method through the catch block.
                mySQLCmd.Parameters.AddWithValue("@LINENO", grdSale.Item("LINE", iCnt).Value.ToString)
                mySQLCmd.Parameters.AddWithValue("@QTY", Convert.ToString(grdSale.Item("QTY", iCnt).Value, CultureInfo.InvariantCulture))
                mySQLCmd.Parameters.AddWithValue("@COSTEXCL", Convert.ToString(grdSale.Item("COSTEXCL", iCnt).Value, CultureInfo.InvariantCulture))
                mySQLCmd.Parameters.AddWithValue("@COSTINCL", Convert.ToString(grdSale.Item("COSTINCL", iCnt).Value, CultureInfo.InvariantCulture))
                mySQLCmd.Parameters.AddWithValue("@SPRICE", Convert.ToString(grdSale.Item("UPRICE", iCnt).Value, CultureInfo.InvariantCulture))
                mySQLCmd.Parameters.AddWithValue("@NETTSPRICEEX", Convert.ToString(grdSale.Item("NETTSELLEXCL", iCnt).Value, CultureInfo.InvariantCulture))
                mySQLCmd.Parameters.AddWithValue("@NETTSPRICEIN", Convert.ToString(grdSale.Item("NETTSELLINCL", iCnt).Value, CultureInfo.InvariantCulture))
                mySQLCmd.Parameters.AddWithValue("@DISCAMNT", Convert.ToString(grdSale.Item("DISCAMNT", iCnt).Value, CultureInfo.InvariantCulture))
                mySQLCmd.Parameters.AddWithValue("@TOTAL", Convert.ToString(grdSale.Item("TOTAL", iCnt).Value, CultureInfo.InvariantCulture))
                mySQLCmd.Parameters.AddWithValue("@TAXIND", If(sVATIndicator, ""))
                mySQLCmd.Parameters.AddWithValue("@TAXC", Convert.ToString(grdSale.Item("TAXCODE", iCnt).Value))
                mySQLCmd.Parameters.AddWithValue("@TAXPCT", Convert.ToString(grdSale.Item("TAXPERCT", iCnt).Value, CultureInfo.InvariantCulture))
                mySQLCmd.Parameters.AddWithValue("@VATAMNT", Convert.ToString(grdSale.Item("VATVAL", iCnt).Value, CultureInfo.InvariantCulture))
                mySQLCmd.Parameters.AddWithValue("@SERVITM", Convert.ToString(grdSale.Item("SERVITEM", iCnt).Value))
                mySQLCmd.Parameters.AddWithValue("@MATRIX", sMatrix)
                mySQLCmd.Parameters.AddWithValue("@SIZEC", grdSale.Item("SIZEC", iCnt).Value.ToString)
                mySQLCmd.Parameters.AddWithValue("@COLC", grdSale.Item("COLC", iCnt).Value.ToString)
                mySQLCmd.Parameters.AddWithValue("@DEPC", grdSale.Item("DEPC", iCnt).Value.ToString)
                mySQLCmd.Parameters.AddWithValue("@ONPROMO", Convert.ToString(grdSale.Item("ONPROMO", iCnt).Value))
                mySQLCmd.Parameters.AddWithValue("@ITEMCOMM", Convert.ToString(grdSale.Item("ITEMCOMM", iCnt).Value))
                mySQLCmd.Parameters.AddWithValue("@REPC", Convert.ToString(grdSale.Item("REPC", iCnt).Value))
                mySQLCmd.Parameters.AddWithValue("@REPN", Convert.ToString(grdSale.Item("REPN", iCnt).Value))
                ' sSalesWHouse fills STKWH on every line, and the debtor header repeats the same
                ' value.
                mySQLCmd.Parameters.AddWithValue("@STKWH", If(sSalesWHouse, ""))
                mySQLCmd.Parameters.AddWithValue("@PRINTBOLD", Convert.ToString(grdSale.Item("BOLD", iCnt).Value))
                mySQLCmd.Parameters.AddWithValue("@DISCTYPE", Convert.ToString(grdSale.Item("DISCTYPE", iCnt).Value))
                mySQLCmd.Parameters.AddWithValue("@DISCPERCT", sLineDiscPerct.ToString(CultureInfo.InvariantCulture))
                mySQLCmd.Parameters.AddWithValue("@TILEITEM", Convert.ToString(grdSale.Item("TILEITEM", iCnt).Value))
                mySQLCmd.Parameters.AddWithValue("@SQMBOX", Convert.ToString(grdSale.Item("SQMBOX", iCnt).Value, CultureInfo.InvariantCulture))
                mySQLCmd.Parameters.AddWithValue("@BOXES", Convert.ToString(grdSale.Item("BOXES", iCnt).Value, CultureInfo.InvariantCulture))
                ' Zero affected rows on any line stops the loop with False. Earlier line inserts
                ' remain in SQLTrans.
                If mySQLCmd.ExecuteNonQuery = 0 Then
                    clsTopMostMessageBox.Show("Updating of DBINVDTPARKTEMP table failed !!!", "UPDATING TRANSACTION LINE DETAILS", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, 8000)
                    Exit Function
                End If
            Next

            DBINVDTPARKTEMPDebtorSaleupdate = True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, 8000)
            ' Besides returning False, an exception sets the shared bError flag to True. Nothing
            ' here sets it back to False.
            bError = True
        End Try
    End Function
    ''' <summary>
    ''' Writes the debtor sale header. It copies the customer's name, address and contact details
    ''' from the sDeb* class fields into the row alongside the totals, payment and reference fields.
    ''' </summary>
    Private Function DBINVHDPARKTEMPDebtorSaleupdate(ByVal SQLTrans As MySql.Data.MySqlClient.MySqlTransaction, ByVal SalesType As SalesTrans) As Boolean
        DBINVHDPARKTEMPDebtorSaleupdate = Nothing

        Try
            Dim sTransType As String = ""
            ' sFullyPaid is never reassigned in this method, so FCURRCODE is always written as an
            ' empty string.
            Dim sFullyPaid As String = ""
            Dim dProfit As Double

            Select Case SalesType
                Case SalesTrans.DebCashSale : sTransType = "DCS"
                Case SalesTrans.DebAccSale : sTransType = "DAS"
            End Select

            ' Profit is derived as in the cash header. For example, grand total 115.00, VAT 15.00
            ' and cost 60.00 give 40.00.
            dProfit = dGrandTotal - dVATTotal - dTotCostExcl
            dProfit = Format(dProfit, "0.00")

            mySQLCmd.Transaction = SQLTrans

            ' The header insert runs on SQLTrans through the constructor, like the lines.
            mySQLCmd = New MySqlCommand("INSERT INTO DBINVHDPARKTEMP (" & _
                         "CO," & _
                         "TRANSNO," & _
                         "TTYPE," & _
                         "DBACC," & _
                         "DATE," & _
                         "TIME," & _
                         "USERC," & _
                         "TILLNO," & _
                         "TAXIND," & _
                         "DBNAME," & _
                         "STADDR1," & _
                         "STADDR2," & _
                         "STADDR3," & _
                         "STADDR4," & _
                         "CONTACT," & _
                         "TEL," & _
                         "FAX," & _
                         "CELL," & _
                         "EMAIL," & _
                         "VATNO," & _
                         "INVLINES," & _
                         "TOTINCL," & _
                         "COSTEXCL," & _
                         "COSTINCL," & _
                         "PROFIT," & _
                         "LINEDISCVAL," & _
                         "DOCDISCVAL," & _
                         "VATTOT," & _
                         "VATEXEMPT," & _
                         "PAID," & _
                         "FCURRCODE," & _
                         "ACCPERIOD," & _
                         "REF1," & _
                         "REF2," & _
                         "DELCODE," & _
                         "RETCODE," & _
                         "REPC," & _
                         "REPN," & _
                         "STKWH" & _
                     ") VALUES(" & _
                             "@CO," & _
                             "@TRANSNO," & _
                             "@TTYPE," & _
                             "@DBACC," & _
                             "@DATE," & _
                             "@TIME," & _
                             "@USERC," & _
                             "@TILLNO," & _
                             "@TAXIND," & _
                             "@DBNAME," & _
                             "@STADDR1," & _
                             "@STADDR2," & _
                             "@STADDR3," & _
                             "@STADDR4," & _
                             "@CONTACT," & _
                             "@TEL," & _
                             "@FAX," & _
                             "@CELL," & _
                             "@EMAIL," & _
                             "@VATNO," & _
                             "@INVLINES," & _
                             "@TOTINCL," & _
                             "@COSTEXCL," & _
                             "@COSTINCL," & _
                             "@PROFIT," & _
                             "@LINEDISCVAL," & _
                             "@DOCDISCVAL," & _
                             "@VATTOT," & _
                             "@VATEXEMPT," & _
                             "@PAID," & _
                             "@FCURRCODE," & _
                             "@ACCPERIOD," & _
                             "@REF1," & _
                             "@REF2," & _
                             "@DELCODE," & _
                             "@RETCODE," & _
                             "@REPC," & _
                             "@REPN," & _
                             "@STKWH)", mySQLconn, SQLTrans)
            mySQLCmd.Parameters.AddWithValue("@CO", If(sDebCo, ""))
            mySQLCmd.Parameters.AddWithValue("@TRANSNO", If(sTransNo, ""))
            mySQLCmd.Parameters.AddWithValue("@TTYPE", sTransType)
            mySQLCmd.Parameters.AddWithValue("@DBACC", If(sDebAccCode, ""))
            mySQLCmd.Parameters.AddWithValue("@DATE", Format(dTransDate, "yyyy-MM-dd"))
            mySQLCmd.Parameters.AddWithValue("@TIME", Format(Now, "HH:mm:ss"))
            mySQLCmd.Parameters.AddWithValue("@USERC", If(GlbConst.gsUserCode, ""))
            mySQLCmd.Parameters.AddWithValue("@TILLNO", GlbConst.giTillNo.ToString)
            mySQLCmd.Parameters.AddWithValue("@TAXIND", If(sVATIndicator, ""))
            ' The debtor's name, street address, contact numbers, email and VAT number are stored
            ' in the header row as they stand in the class fields when this runs.
            mySQLCmd.Parameters.AddWithValue("@DBNAME", If(sDebAccName, ""))
            mySQLCmd.Parameters.AddWithValue("@STADDR1", If(sDebStAddr1, ""))
            mySQLCmd.Parameters.AddWithValue("@STADDR2", If(sDebStAddr2, ""))
            mySQLCmd.Parameters.AddWithValue("@STADDR3", If(sDebStAddr3, ""))
            mySQLCmd.Parameters.AddWithValue("@STADDR4", If(sDebStAddr4, ""))
            mySQLCmd.Parameters.AddWithValue("@CONTACT", If(sDebContactPerson, ""))
            mySQLCmd.Parameters.AddWithValue("@TEL", If(sDebTel, ""))
            mySQLCmd.Parameters.AddWithValue("@FAX", If(sDebFax, ""))
            mySQLCmd.Parameters.AddWithValue("@CELL", If(sDebCell, ""))
            mySQLCmd.Parameters.AddWithValue("@EMAIL", If(sDebEmail, ""))
            mySQLCmd.Parameters.AddWithValue("@VATNO", If(sDebVATNumber, ""))
            ' The line count and the cost and line-discount totals are the shared class fields.
            ' The debtor line writer leaves them unchanged.
            mySQLCmd.Parameters.AddWithValue("@INVLINES", iTotInvLines.ToString)
            mySQLCmd.Parameters.AddWithValue("@TOTINCL", dGrandTotal.ToString(CultureInfo.InvariantCulture))
            mySQLCmd.Parameters.AddWithValue("@COSTEXCL", dTotCostExcl.ToString(CultureInfo.InvariantCulture))
            mySQLCmd.Parameters.AddWithValue("@COSTINCL", dTotCostIncl.ToString(CultureInfo.InvariantCulture))
            mySQLCmd.Parameters.AddWithValue("@PROFIT", dProfit.ToString(CultureInfo.InvariantCulture))
            mySQLCmd.Parameters.AddWithValue("@LINEDISCVAL", dLineDiscTotal.ToString(CultureInfo.InvariantCulture))
            mySQLCmd.Parameters.AddWithValue("@DOCDISCVAL", (dDocDiscTotal + dDocRoundingDownTotal).ToString(CultureInfo.InvariantCulture))
            mySQLCmd.Parameters.AddWithValue("@VATTOT", dVATTotal.ToString(CultureInfo.InvariantCulture))
            ' dTotVATExempt is sent with the other totals using invariant formatting.
            mySQLCmd.Parameters.AddWithValue("@VATEXEMPT", dTotVATExempt.ToString(CultureInfo.InvariantCulture))
            ' The amount paid is the amount tendered minus the change given. For example, 250.00
            ' tendered with 20.00 change is stored as 230.00.
            mySQLCmd.Parameters.AddWithValue("@PAID", (dTendered - dChange).ToString(CultureInfo.InvariantCulture))
            mySQLCmd.Parameters.AddWithValue("@FCURRCODE", sFullyPaid)
            mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", If(GlbConst.gsSystemAccPeriod, ""))
            ' The debtor header's REF1 comes from sDebRef, while the cash header's REF1 comes from
            ' sRef1.
            mySQLCmd.Parameters.AddWithValue("@REF1", If(sDebRef, ""))
            mySQLCmd.Parameters.AddWithValue("@REF2", If(sDebRef2, ""))
            mySQLCmd.Parameters.AddWithValue("@DELCODE", If(sDebDelMethod, ""))
            mySQLCmd.Parameters.AddWithValue("@RETCODE", If(sDebRetReason, ""))
            mySQLCmd.Parameters.AddWithValue("@REPC", If(sRepCode, ""))
            mySQLCmd.Parameters.AddWithValue("@REPN", If(sRepName, ""))
            mySQLCmd.Parameters.AddWithValue("@STKWH", If(sSalesWHouse, ""))
            ' Zero affected rows shows a message and returns False; an exception also sets bError.
            If mySQLCmd.ExecuteNonQuery = 0 Then
                clsTopMostMessageBox.Show("Updating of DBINVHDPARKTEMP table failed !!!", "UPDATING TRANSACTION HEADER DETAILS", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, 8000)
                Exit Function
            End If

            DBINVHDPARKTEMPDebtorSaleupdate = True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, 8000)
            bError = True
        End Try
    End Function

    ''' <summary>
    ''' Deletes the debtor header rows for one parked sale. It matches sDebCo and
    ''' sParkedSaleTransNo, not sTransNo, so the parked number must be set before calling.
    ''' </summary>
    Private Function DBINVHDPARKTEMPDebtorCashSaleClear(ByVal SQLTrans As MySql.Data.MySqlClient.MySqlTransaction) As Boolean
        DBINVHDPARKTEMPDebtorCashSaleClear = Nothing

        Try
            mySQLCmd.Transaction = SQLTrans
            mySQLCmd = New MySqlCommand("DELETE FROM DBINVHDPARKTEMP WHERE CO = @CO AND TRANSNO = @TRANSNO", mySQLconn, SQLTrans)
            mySQLCmd.Parameters.AddWithValue("@CO", If(sDebCo, ""))
            mySQLCmd.Parameters.AddWithValue("@TRANSNO", If(sParkedSaleTransNo, ""))
            ' The number of deleted rows is not checked, so deleting nothing still returns True.
            mySQLCmd.ExecuteNonQuery()

            DBINVHDPARKTEMPDebtorCashSaleClear = True
        Catch ex As Exception
            ' Only an exception gives False here; bError is not set.
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, 8000)
        End Try
    End Function
    ''' <summary>
    ''' Deletes the debtor line rows for the same company and parked transaction number as the
    ''' debtor header clear. Both use the caller's transaction, so the two deletes commit or roll
    ''' back together.
    ''' </summary>
    Private Function DBINVDTPARKTEMPDebtorCashSaleClear(ByVal SQLTrans As MySql.Data.MySqlClient.MySqlTransaction) As Boolean
        DBINVDTPARKTEMPDebtorCashSaleClear = Nothing

        Try
            mySQLCmd.Transaction = SQLTrans
            mySQLCmd = New MySqlCommand("DELETE FROM DBINVDTPARKTEMP WHERE CO = @CO AND TRANSNO = @TRANSNO", mySQLconn, SQLTrans)
            mySQLCmd.Parameters.AddWithValue("@CO", If(sDebCo, ""))
            mySQLCmd.Parameters.AddWithValue("@TRANSNO", If(sParkedSaleTransNo, ""))
            ' As with the header clear, zero matching rows still counts as success.
            mySQLCmd.ExecuteNonQuery()

            DBINVDTPARKTEMPDebtorCashSaleClear = True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, 8000)
        End Try
    End Function
    ''' <summary>
    ''' Deletes the cash line rows for one parked sale. The transaction number is passed in as
    ''' ParkedCashSaleNo instead of being read from a field, and the company comes from sPOSCo.
    ''' </summary>
    Private Function POSINVDTTEMPCashSaleClear(ByVal SQLTrans As MySql.Data.MySqlClient.MySqlTransaction, ByVal ParkedCashSaleNo As String) As Boolean
        POSINVDTTEMPCashSaleClear = Nothing

        Try

            mySQLCmd.Transaction = SQLTrans
            mySQLCmd = New MySqlCommand("DELETE FROM POSINVDTTEMP WHERE CO = @CO AND TRANSNO = @TRANSNO", mySQLconn, SQLTrans)
            mySQLCmd.Parameters.AddWithValue("@CO", If(sPOSCo, ""))
            mySQLCmd.Parameters.AddWithValue("@TRANSNO", If(ParkedCashSaleNo, ""))
            ' A missing parked sale deletes nothing and still returns True.
            mySQLCmd.ExecuteNonQuery()

            POSINVDTTEMPCashSaleClear = True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, 8000)
        End Try
    End Function
    ''' <summary>The header rows of the same parked sale, as POSINVDTTEMPCashSaleClear does for the lines.</summary>
    Private Function POSINVHDTEMPCashSaleClear(ByVal SQLTrans As MySql.Data.MySqlClient.MySqlTransaction, ByVal ParkedCashSaleNo As String) As Boolean
        ' The result is set only by the explicit Return True. If an exception occurs, execution
        ' falls through to End Function, and the Boolean default of False is returned.
        Try
            ' The command gets SQLTrans from its constructor, so this delete joins the same
            ' transaction as the line delete.
            mySQLCmd = New MySqlCommand("DELETE FROM POSINVHDTEMP WHERE CO = @CO AND TRANSNO = @TRANSNO", mySQLconn, SQLTrans)
            mySQLCmd.Parameters.AddWithValue("@CO", If(sPOSCo, ""))
            mySQLCmd.Parameters.AddWithValue("@TRANSNO", If(ParkedCashSaleNo, ""))
            mySQLCmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, 8000)
        End Try
    End Function
#End Region
End Class
