' Records a debtor cash or account sale or return as stock movements and as a debtor ledger entry,
' inside a MySQL transaction supplied by the caller. The stock routine walks the sale grid row by
' row and skips note and special codes. For an ordinary item it inserts one STKTRANS row, and for
' kit types 3 and 4 it inserts one row for each linked component read from STKKITLINKDT. Sales are
' posted with negative quantity and cost, and returns with positive values. The ledger routine
' moves the debtor's running balance according to the sale type and the payment flag, then inserts
' one DBTRANS row carrying the new balance. Both routines read class-level state such as company,
' account, transaction number, date and totals, and return False after showing a message on
' failure.
Option Strict Off
Option Explicit On

Imports MySql.Data.MySqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class POSFunct

    ''' <summary>
    ''' Posts the stock side of a debtor sale or return from the sale grid. It returns True once
    ''' every qualifying row is inserted, and False after the first failed insert or exception.
    ''' </summary>
    Private Function STKTRANSDebtorSaleReturnupdate(ByVal SQLTrans As MySqlTransaction, ByVal grdSale As DataGridView, ByVal SalesType As SalesTrans) As Boolean
        Dim sTransType As String
        Dim sDescription As String
        Dim sStkCode As String
        Dim sWarehouse As String
        Dim sSizeCode As String
        Dim sColCode As String
        Dim dQty As Double
        Dim dKitQty As Double
        Dim dCost As Double
        Dim myReader3 As MySqlDataReader
        Dim iCnt As Integer

        ' When staggered invoicing is "Y", stock posting is skipped entirely and the call still
        ' reports success.
        If sDebStaggeredInv = "Y" Then Return True

        Try
            ' This second connection is used only to read kit links. It is kept apart from the
            ' connection the inserts use, so the kit reader can stay open while each component row
            ' is inserted.
            mySQLconn2 = New MySqlConnection(GlbConst.gsmySQLStockConnectString)
            mySQLconn2.Open()

            mySQLCmd.Transaction = SQLTrans

            ' Update the STKTRANS table  
            For iCnt = 0 To grdSale.RowCount - 1
                ' These values are reset for every row so that nothing carries over from the
                ' previous line, for example a kit quantity left in dKitQty.
                sTransType = ""
                sDescription = ""
                dCost = 0
                dQty = 0
                dKitQty = 0
                sStkCode = CStr(grdSale.Item("CODE", iCnt).Value)
                ' Every row is posted to the same sale warehouse, whatever the grid holds.
                sWarehouse = sSalesWHouse
                sSizeCode = CStr(grdSale.Item("SIZEC", iCnt).Value)
                sColCode = CStr(grdSale.Item("COLC", iCnt).Value)

                ' The codes are compared as strings, so codes such as NOTES1 or NOTES42 fall in
                ' the range and, like MATRIX, KITDCK and PROMDEAL, produce no stock record.
                If Not ((sStkCode >= "NOTES0" And sStkCode <= "NOTES99") Or sStkCode = "MATRIX" Or sStkCode = "KITDCK" Or sStkCode = "PROMDEAL") Then
                    Select Case SalesType
                        Case SalesTrans.DebCashSale
                            sTransType = "DCS"
                            sDescription = "Debtor Cash Sale"
                            dCost = grdSale.Item("COSTEXCL", iCnt).Value
                            dCost *= -1
                            dQty = grdSale.Item("QTY", iCnt).Value
                            ' Format returns a string that is converted back to Double under
                            ' Option Strict Off, which rounds to three decimals. For example,
                            ' 1.23456 becomes "1.235" and then -1.235, so a sale reduces stock.
                            dQty = Format(dQty, "0.000") * -1

                            ' For kit types 3 and 4 the signed quantity moves into dKitQty and the
                            ' row's own quantity becomes zero, because only the component rows are
                            ' posted.
                            If grdSale.Item("KITTYPE", iCnt).Value = "3" Or grdSale.Item("KITTYPE", iCnt).Value = "4" Then
                                'Build the KIT
                                dKitQty = dQty
                                dQty = 0
                                sDescription = sDescription & " - KIT Build"
                            End If
                        ' Returns keep the grid quantity and cost positive, which puts stock back.
                        Case SalesTrans.DebCashRet
                            sTransType = "DCR"
                            sDescription = "Debtor Cash Return"
                            dCost = grdSale.Item("COSTEXCL", iCnt).Value
                            dQty = grdSale.Item("QTY", iCnt).Value
                            dQty = Format(dQty, "0.000")

                            If grdSale.Item("KITTYPE", iCnt).Value = "3" Or grdSale.Item("KITTYPE", iCnt).Value = "4" Then
                                'Build the KIT
                                dKitQty = dQty
                                dQty = 0
                                sDescription = sDescription & " - KIT Build"
                            End If
                        Case SalesTrans.DebAccSale
                            sTransType = "DAS"
                            sDescription = "Debtor Account Sale"
                            dCost = grdSale.Item("COSTEXCL", iCnt).Value
                            dCost *= -1

                            dQty = grdSale.Item("QTY", iCnt).Value
                            dQty = Format(dQty, "0.000") * -1

                            If grdSale.Item("KITTYPE", iCnt).Value = "3" Or grdSale.Item("KITTYPE", iCnt).Value = "4" Then
                                'Build the KIT
                                dKitQty = dQty
                                dQty = 0
                                sDescription = sDescription & " - KIT Build"
                            End If

                        Case SalesTrans.DebAccRet
                            sTransType = "DAR"
                            sDescription = "Debtor Account Return"
                            dCost = grdSale.Item("COSTEXCL", iCnt).Value

                            dQty = grdSale.Item("QTY", iCnt).Value
                            dQty = Format(dQty, "0.000")

                            If grdSale.Item("KITTYPE", iCnt).Value = "3" Or grdSale.Item("KITTYPE", iCnt).Value = "4" Then
                                'Build the KIT
                                dKitQty = dQty
                                dQty = 0
                                sDescription = sDescription & " - KIT Build"
                            End If
                    End Select

                    ' A kit row writes no STKTRANS record for the kit code itself. It writes one
                    ' record for each component linked to it in STKKITLINKDT.
                    If grdSale.Item("KITTYPE", iCnt).Value = "3" Or grdSale.Item("KITTYPE", iCnt).Value = "4" Then
                        mySQLCmd = New MySqlCommand("SELECT STKKITLINKDT.LINKCODE,STKKITLINKDT.UNITS,STKMAST.LCSTEXCL " &
                                                    "FROM STKKITLINKDT " &
                                                    "LEFT OUTER JOIN STKMAST ON STKKITLINKDT.CO = STKMAST.CO " &
                                                    "AND STKKITLINKDT.LINKCODE = STKMAST.STCODE " &
                                                    "WHERE STKKITLINKDT.CO = @CO AND STKKITLINKDT.STCODE = @STCODE", mySQLconn2)
                        ' If(x, "") sends an empty string instead of Nothing when a value is
                        ' unset.
                        mySQLCmd.Parameters.AddWithValue("@CO", If(sStkCo, ""))
                        mySQLCmd.Parameters.AddWithValue("@STCODE", If(sStkCode, ""))
                        myReader3 = mySQLCmd.ExecuteReader
                        Do While myReader3.Read
                            ' A component's quantity is the kit quantity times the units per kit.
                            ' For example, selling 2 kits gives a dKitQty of -2, and with UNITS of
                            ' 3 the result is -6. The sign therefore comes from the kit quantity.
                            dQty = dKitQty * myReader3("UNITS")
                            dQty = Format(dQty, "0.000")

                            ' A component's cost is taken from the stock master's LCSTEXCL, not
                            ' from the grid, and is negated for cash and account sales to match
                            ' the quantity sign.
                            If SalesType = SalesTrans.DebCashSale Or SalesType = SalesTrans.DebAccSale Then
                                dCost = myReader3("LCSTEXCL") * -1
                            Else
                                dCost = myReader3("LCSTEXCL")
                            End If

                            ' A component row takes the component's LINKCODE as its stock code but
                            ' keeps the kit row's size and colour codes.
                            mySQLCmd = New MySqlCommand("INSERT INTO STKTRANS (CO,WH,TRANSNO,TTYPE,STCODE,TDATE,QTY,COSTEXCL,REF1,TILLNO," &
                                                        "DESCR,USERC,USERDATE,USERTIME,ACCPERIOD,ACCNO,SIZEC,COLC) " &
                                                        "VALUES(@CO,@WH,@TRANSNO,@TTYPE,@STCODE,@TDATE,@QTY,@COSTEXCL,@REF1,@TILLNO," &
                                                        "@DESCR,@USERC,@USERDATE,@USERTIME,@ACCPERIOD,@ACCNO,@SIZEC,@COLC)", mySQLStockconn)
                            With mySQLCmd.Parameters
                                .AddWithValue("@CO", If(sDebCo, ""))
                                .AddWithValue("@WH", If(sWarehouse, ""))
                                .AddWithValue("@TRANSNO", If(sTransNo, ""))
                                .AddWithValue("@TTYPE", If(sTransType, ""))
                                .AddWithValue("@STCODE", myReader3("LINKCODE").ToString)
                                ' TDATE holds the transaction date as yyyy-MM-dd text, while
                                ' USERDATE and USERTIME record the moment of posting.
                                .AddWithValue("@TDATE", Format(dTransDate, "yyyy-MM-dd"))
                                .AddWithValue("@QTY", dQty)
                                .AddWithValue("@COSTEXCL", dCost)
                                .AddWithValue("@REF1", If(sDebRef, ""))
                                .AddWithValue("@TILLNO", GlbConst.giTillNo)
                                .AddWithValue("@DESCR", If(sDescription, ""))
                                .AddWithValue("@USERC", If(GlbConst.gsUserCode, ""))
                                .AddWithValue("@USERDATE", Format(Now, "yyyy-MM-dd"))
                                .AddWithValue("@USERTIME", Format(Now, "HH:mm:ss"))
                                .AddWithValue("@ACCPERIOD", If(GlbConst.gsSystemAccPeriod, ""))
                                .AddWithValue("@ACCNO", If(sDebAccCode, ""))
                                .AddWithValue("@SIZEC", If(sSizeCode, ""))
                                .AddWithValue("@COLC", If(sColCode, ""))
                            End With
                            ' An insert that affects no rows counts as failure. The reader and the
                            ' read connection are closed and control jumps to errExit, so the
                            ' function returns False. Rows inserted earlier are not undone here.
                            If mySQLCmd.ExecuteNonQuery = 0 Then
                                clsTopMostMessageBox.Show("Updating of STKTRANS table failed !!!", "UPDATING STOCK ITEM : " & myReader3("LINKCODE").ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                                myReader3.Close()
                                mySQLconn2.Close()
                                GoTo errExit
                            End If
                        Loop
                        ' The reader is closed before the next grid row, which may open another
                        ' reader on the same connection.
                        myReader3.Close()
                    Else
                        ' A non-kit item writes a single row using the signed grid cost and
                        ' quantity worked out above.
                        mySQLCmd = New MySqlCommand("INSERT INTO STKTRANS (CO,WH,TRANSNO,TTYPE,STCODE,TDATE,QTY,COSTEXCL,REF1,DESCR,TILLNO,USERC," &
                                                    "USERDATE,USERTIME,ACCPERIOD,ACCNO,SIZEC,COLC) " &
                                                    "VALUES(@CO,@WH,@TRANSNO,@TTYPE,@STCODE,@TDATE,@QTY,@COSTEXCL,@REF1,@DESCR,@TILLNO,@USERC," &
                                                    "@USERDATE,@USERTIME,@ACCPERIOD,@ACCNO,@SIZEC,@COLC)", mySQLStockconn)
                        With mySQLCmd.Parameters
                            .AddWithValue("@CO", If(sDebCo, ""))
                            .AddWithValue("@WH", If(sWarehouse, ""))
                            .AddWithValue("@TRANSNO", If(sTransNo, ""))
                            .AddWithValue("@TTYPE", If(sTransType, ""))
                            .AddWithValue("@STCODE", If(sStkCode, ""))
                            .AddWithValue("@TDATE", Format(dTransDate, "yyyy-MM-dd"))
                            .AddWithValue("@QTY", dQty)
                            .AddWithValue("@COSTEXCL", dCost)
                            .AddWithValue("@REF1", If(sDebRef, ""))
                            .AddWithValue("@DESCR", If(sDescription, ""))
                            .AddWithValue("@TILLNO", GlbConst.giTillNo)
                            .AddWithValue("@USERC", If(GlbConst.gsUserCode, ""))
                            .AddWithValue("@USERDATE", Format(Now, "yyyy-MM-dd"))
                            .AddWithValue("@USERTIME", Format(Now, "HH:mm:ss"))
                            .AddWithValue("@ACCPERIOD", If(GlbConst.gsSystemAccPeriod, ""))
                            .AddWithValue("@ACCNO", If(sDebAccCode, ""))
                            .AddWithValue("@SIZEC", If(sSizeCode, ""))
                            .AddWithValue("@COLC", If(sColCode, ""))
                        End With
                        If mySQLCmd.ExecuteNonQuery = 0 Then
                            ' The failure message identifies the row by its grid code and
                            ' description.
                            clsTopMostMessageBox.Show("Updating of STKTRANS table failed !!!", "UPDATING STOCK ITEM : " & grdSale.Item("CODE", iCnt).Value & " - " & grdSale.Item("DESCR1", iCnt).Value, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                            mySQLconn2.Close()
                            GoTo errExit
                        End If
                    End If
                End If
            Next

            mySQLconn2.Close()

            ' Success is returned only after the loop has posted every grid row.
            Return True

        Catch Expr As Exception
            ' On any exception the error is shown, the class-level bError flag is set, and any
            ' open reader and the read connection are closed. Execution then reaches errExit and
            ' the function returns False.
            clsTopMostMessageBox.Show("Error: " & Expr.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            bError = True
            If myReader3 IsNot Nothing AndAlso Not myReader3.IsClosed Then myReader3.Close()
            If mySQLconn2 IsNot Nothing Then mySQLconn2.Close()
        End Try

' Reaching this label leaves the Boolean result unassigned, so the function returns False.
errExit:
    End Function

    ''' <summary>
    ''' Posts the debtor ledger side. With bSalePayment False it records the sale or return document
    ''' itself, including VAT. With bSalePayment True it records a payment or refund, and
    ''' bAmntCrAlloc chooses a credit-balance allocation instead of a plain payment.
    ''' </summary>
    Private Function DBTRANSDebtorSaleRetupdate(ByVal SQLTrans As MySqlTransaction, ByVal SalesType As SalesTrans, ByVal bSalePayment As Boolean, ByVal bAmntCrAlloc As Boolean) As Boolean
        Dim sTransType As String
        Dim sDebTransDesc As String
        Dim sRef1 As String
        Dim sRef2 As String

        Try
            'REF1 contains the Ref number enterd on the sale screen
            'REF2 contains the Return reason
            sTransType = ""
            sDebTransDesc = ""
            sRef1 = ""
            sRef2 = ""
            ' REF1 and REF2 are copied from the class-level reference and return reason, so the
            ' empty defaults are replaced straight away.
            sRef1 = sDebRef
            sRef2 = sDebRetReason

            Select Case bSalePayment
                Case False
                    Select Case SalesType
                        Case SalesTrans.DebCashSale
                            sTransType = "DCS"
                            sDebTransDesc = "Debtor Cash Sale"
                            ' The running balance rises on sales and falls on returns. For
                            ' example, a balance of 100 becomes 140 after a 40 sale, and a P3
                            ' payment of 40 brings it back to 100. The balance is changed before
                            ' the insert and is not restored if the insert fails.
                            dDebLatestBal += dGrandTotal
                        Case SalesTrans.DebAccSale
                            sTransType = "DAS"
                            sDebTransDesc = "Debtor Account Sale"
                            dDebLatestBal += dGrandTotal
                        Case SalesTrans.DebCashRet
                            sTransType = "DCR"
                            sDebTransDesc = "Debtor Cash Return"
                            dDebLatestBal -= dGrandTotal
                        Case SalesTrans.DebAccRet
                            sTransType = "DAR"
                            sDebTransDesc = "Debtor Account Return"
                            dDebLatestBal -= dGrandTotal
                    End Select

                ' Only cash sales and cash returns are handled for payments. Any other type leaves
                ' the transaction type and description empty and the balance unchanged, but a row
                ' is still inserted below.
                Case True
                    Select Case SalesType
                        Case SalesTrans.DebCashSale
                            If bAmntCrAlloc = False Then
                                sTransType = "P3"
                                sDebTransDesc = "Payment - Debtor Cash Sale"
                                dDebLatestBal -= dGrandTotal
                            ElseIf bAmntCrAlloc Then
                                sTransType = "DPA"
                                sDebTransDesc = "Credit Bal. Paym. - Debtor Cash Sale"

                                ' A credit allocation lowers the balance by the allocated amount
                                ' dDebAmntCrAlloc, not by the grand total.
                                dDebLatestBal -= dDebAmntCrAlloc
                            End If
                        Case SalesTrans.DebCashRet
                            sTransType = "P4"
                            sDebTransDesc = "Refund - Debtor Cash Return"
                            dDebLatestBal += dGrandTotal
                    End Select
            End Select

            mySQLCmd.Transaction = SQLTrans

            Select Case bSalePayment
                Case False
                    ' Only document rows carry a VAT amount. Payment rows use a column list
                    ' without VATAMNT.
                    mySQLCmd = New MySqlCommand("INSERT INTO DBTRANS (CO,TRANSNO,TTYPE,DBACC,DATE,TIME,TOTINCL,ACCPERIOD,DBBAL,REF1,REF2,DESCR,VATAMNT,USERC,TILLNO,DBNAME) " &
                                                "VALUES(@CO,@TRANSNO,@TTYPE,@DBACC,@DATE,@TIME,@TOTINCL,@ACCPERIOD,@DBBAL,@REF1,@REF2,@DESCR,@VATAMNT,@USERC,@TILLNO,@DBNAME)", mySQLconn)
                    mySQLCmd.Parameters.AddWithValue("@TOTINCL", dGrandTotal)
                    mySQLCmd.Parameters.AddWithValue("@VATAMNT", dVATTotal)
                Case True
                    If bAmntCrAlloc = False Then
                        mySQLCmd = New MySqlCommand("INSERT INTO DBTRANS (CO,TRANSNO,TTYPE,DBACC,DATE,TIME,TOTINCL,ACCPERIOD,DBBAL,REF1,REF2,DESCR,USERC,TILLNO,DBNAME) " &
                                                    "VALUES(@CO,@TRANSNO,@TTYPE,@DBACC,@DATE,@TIME,@TOTINCL,@ACCPERIOD,@DBBAL,@REF1,@REF2,@DESCR,@USERC,@TILLNO,@DBNAME)", mySQLconn)
                        mySQLCmd.Parameters.AddWithValue("@TOTINCL", dGrandTotal)
                    ElseIf bAmntCrAlloc Then
                        mySQLCmd = New MySqlCommand("INSERT INTO DBTRANS (CO,TRANSNO,TTYPE,DBACC,DATE,TIME,TOTINCL,ACCPERIOD,DBBAL,REF1,REF2,DESCR,USERC,TILLNO,DBNAME) " &
                                                    "VALUES(@CO,@TRANSNO,@TTYPE,@DBACC,@DATE,@TIME,@TOTINCL,@ACCPERIOD,@DBBAL,@REF1,@REF2,@DESCR,@USERC,@TILLNO,@DBNAME)", mySQLconn)
                        ' For an allocation, TOTINCL records the allocated amount, so it matches
                        ' the balance movement made above.
                        mySQLCmd.Parameters.AddWithValue("@TOTINCL", dDebAmntCrAlloc)
                    End If
            End Select

            With mySQLCmd.Parameters
                .AddWithValue("@CO", If(sDebCo, ""))
                .AddWithValue("@TRANSNO", If(sTransNo, ""))
                .AddWithValue("@TTYPE", If(sTransType, ""))
                .AddWithValue("@DBACC", If(sDebAccCode, ""))
                .AddWithValue("@DATE", Format(dTransDate, "yyyy-MM-dd"))
                .AddWithValue("@TIME", Format(Now, "HH:mm:ss"))
                .AddWithValue("@ACCPERIOD", If(GlbConst.gsSystemAccPeriod, ""))
                ' DBBAL stores the balance after this movement, giving each ledger row the
                ' account's running total.
                .AddWithValue("@DBBAL", dDebLatestBal)
                .AddWithValue("@REF1", If(sRef1, ""))
                .AddWithValue("@REF2", If(sRef2, ""))
                .AddWithValue("@DESCR", If(sDebTransDesc, ""))
                .AddWithValue("@USERC", If(GlbConst.gsUserCode, ""))
                ' The till number is sent as text here, while the stock inserts pass the numeric
                ' value.
                .AddWithValue("@TILLNO", GlbConst.giTillNo.ToString)
                .AddWithValue("@DBNAME", If(sDebAccName, ""))
            End With

            ' An insert that affects no rows is reported and jumps to errExit, so the function
            ' returns False.
            If mySQLCmd.ExecuteNonQuery = 0 Then
                clsTopMostMessageBox.Show("Updating of DBTRANS table failed !!!", "UPDATING DEBTOR TRANSACTION FILE", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                GoTo errExit
            End If

            ' True is set only once the DBTRANS row has been inserted.
            DBTRANSDebtorSaleRetupdate = True
            Exit Function

        Catch Expr As Exception
            ' Exceptions are shown and the bError flag is set. The function then returns False,
            ' but the balance change made earlier in the call remains.
            clsTopMostMessageBox.Show("Error: " & Expr.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            bError = True
        End Try

errExit:
    End Function

End Class
