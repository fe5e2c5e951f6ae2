' Posts point-of-sale work to two MySQL databases: cash sales and returns (or their parked
' copies), debtor sales, returns and payments, a single till cash-up and an end-of-day cash-up
' across all tills. Each public method sets the shared connection fields, begins a transaction on
' each connection it opens, and calls table-specific helper functions in a fixed order. When a
' helper returns False, the method rolls back, closes the connections and exits early, returning
' False. Helpers read their inputs from shared class fields such as sTransNo, dTendered, the
' company codes and the flags, so these must be set before a public method is called. Exceptions
' are shown in a top-most message box and not rethrown, so a caller only ever sees a False result.
Imports MySql.Data.MySqlClient

Partial Public Class POSFunct

    ''' <summary>
    ''' Posts a cash sale or cash return. With ParkSale set, it stores the sale only in the
    ''' temporary POS invoice tables on the main database. Otherwise it posts the till, payment,
    ''' stock, invoice and ledger tables across both databases. The result is True only after every
    ''' commit; any helper failure or exception leaves it at the Boolean default of False.
    ''' </summary>
    Public Function UpdateCashSaleRetTrans(ByVal grdSale As DataGridView, ByVal SalesType As SalesTrans, ByVal ParkSale As Boolean) As Boolean
        Dim SQLTrans As MySqlTransaction
        Dim SQLStockTrans As MySqlTransaction
        Dim GFunctions As New GlbFunct

        Try
            ' Parked path: only the main database is touched, so a single transaction covers every
            ' write.
            If ParkSale = True Then
                mySQLconn = New MySqlConnection(GlbConst.gsmySQLConnectString)
                mySQLconn.Open()
                SQLTrans = mySQLconn.BeginTransaction()

                ' The parked sale number is requested after the transaction begins; if that fails
                ' nothing has been written yet, and the stock connection is left alone because
                ' this path never opens it.
                If GFunctions.ParkSalesNo(sPOSCo, sTransNo) = False Then
                    SQLTrans.Rollback()
                    mySQLconn.Close()
                    Exit Function
                End If
                ' Detail lines from the grid go in before the header row; both share the
                ' transaction, so a header failure also discards the lines.
                If POSINVDTTEMPCashSaleupdate(SQLTrans, grdSale, SalesType) = False Then
                    SQLTrans.Rollback()
                    mySQLconn.Close()
                    ' mySQLStockconn is a shared field that this path does not open. The Nothing
                    ' test keeps a first call, where the field was never assigned, from throwing;
                    ' otherwise it closes whatever an earlier call left in the field.
                    If Not mySQLStockconn Is Nothing Then mySQLStockconn.Close()
                    Exit Function
                End If
                If POSINVHDTEMPCashSaleupdate(SQLTrans, SalesType) = False Then
                    SQLTrans.Rollback()
                    mySQLconn.Close()
                    If Not mySQLStockconn Is Nothing Then mySQLStockconn.Close()
                    Exit Function
                End If
                ' Import type 0: every parked sale listed in the first column of
                ' aParkedCashSaleTransNo is removed from both temporary tables, header then
                ' detail, in the same transaction that writes the new parked copy.
                If iParkSaleImportType = 0 Then
                    iArrayCounter = 0
                    For iArrayCounter = 0 To Me.aParkedCashSaleTransNo.GetUpperBound(0)
                        ' The list is read from index 0 and the first empty slot ends it. For
                        ' example, entries A, B, Nothing clear A and B only; a completely filled
                        ' array runs to the upper bound.
                        If Me.aParkedCashSaleTransNo(iArrayCounter, 0) = Nothing Then Exit For
                        If POSINVHDTEMPCashSaleClear(SQLTrans, Me.aParkedCashSaleTransNo(iArrayCounter, 0)) = False Then
                            SQLTrans.Rollback()
                            mySQLconn.Close()
                            If Not mySQLStockconn Is Nothing Then mySQLStockconn.Close()
                            Exit Function
                        End If
                        ' A failed detail clear also discards the header clears done for earlier
                        ' entries, since all of them share SQLTrans.
                        If POSINVDTTEMPCashSaleClear(SQLTrans, Me.aParkedCashSaleTransNo(iArrayCounter, 0)) = False Then
                            SQLTrans.Rollback()
                            mySQLconn.Close()
                            If Not mySQLStockconn Is Nothing Then mySQLStockconn.Close()
                            Exit Function
                        End If
                    Next
                End If

                ' Import type 1 instead clears the parked debtor cash sale. An empty
                ' sParkedSaleTransNo skips this even when the type is 1.
                If Me.sParkedSaleTransNo <> "" And iParkSaleImportType = 1 Then
                    If DBINVHDPARKTEMPDebtorCashSaleClear(SQLTrans) = False Then
                        SQLTrans.Rollback()
                        mySQLconn.Close()
                        If Not mySQLStockconn Is Nothing Then mySQLStockconn.Close()
                        Exit Function
                    End If
                    If DBINVDTPARKTEMPDebtorCashSaleClear(SQLTrans) = False Then
                        SQLTrans.Rollback()
                        mySQLconn.Close()
                        If Not mySQLStockconn Is Nothing Then mySQLStockconn.Close()
                        Exit Function
                    End If
                End If

                ' Committing here makes the new parked copy and the removal of the imported parked
                ' sales take effect together.
                SQLTrans.Commit()

                mySQLconn.Close()

                Return True

            Else

                ' Normal path: the cash sale or return number is allocated before any connection
                ' opens, so a failed allocation needs no rollback. Any other SalesType value gets
                ' no number here and continues with the current sTransNo.
                Select Case SalesType
                    Case SalesTrans.CashSale
                        If GFunctions.CashSaleNo(sPOSCo, sTransNo) = False Then
                            Exit Function
                        End If
                    Case SalesTrans.CashRet
                        If GFunctions.CashReturnNo(sPOSCo, sTransNo) = False Then
                            Exit Function
                        End If
                End Select

                ' New connections replace whatever the shared fields held from an earlier call.
                mySQLconn = New MySqlConnection(GlbConst.gsmySQLConnectString)
                mySQLconn.Open()
                ' Stock tables use a separate connection string, so a second connection and
                ' transaction are needed. Every failure below rolls back both transactions.
                mySQLStockconn = New MySqlConnection(GlbConst.gsmySQLStockConnectString)
                mySQLStockconn.Open()

                SQLTrans = mySQLconn.BeginTransaction()
                ' The till master update (TILLM) runs first, on the main transaction.
                SQLStockTrans = mySQLStockconn.BeginTransaction()

                ''Call Update functions
                If TILLMCashSaleRetTillDrawEndOfDayDebtorLaybyeupdate(SQLTrans, SalesType) = False Then
                    SQLTrans.Rollback()
                    SQLStockTrans.Rollback()
                    mySQLconn.Close()
                    mySQLStockconn.Close()
                    Exit Function
                End If

                ' Payment value tables are updated only when money was tendered; a dTendered of
                ' zero or less skips both USERPAYMV and POSPAYMV.
                If dTendered > 0 Then
                    If USERPAYMVCashSaleRetupdate(SQLTrans, SalesType) = False Then
                        SQLTrans.Rollback()
                        SQLStockTrans.Rollback()
                        mySQLconn.Close()
                        mySQLStockconn.Close()
                        Exit Function
                    End If
                    ' POSPAYMV is written only for plain cash sales and cash returns.
                    If SalesType = SalesTrans.CashSale Or SalesType = SalesTrans.CashRet Then
                        If POSPAYMVCashSaleRetupdate(SQLTrans, SalesType) = False Then
                            SQLTrans.Rollback()
                            SQLStockTrans.Rollback()
                            mySQLconn.Close()
                            mySQLStockconn.Close()
                            Exit Function
                        End If
                    End If
                End If

                ' Stock master, warehouse on-hand and price updates each read the grid lines and
                ' run on the stock transaction, one helper per table.
                If STKMASTCashSaleRetDebtorLaybyeupdate(SQLStockTrans, grdSale, SalesType) = False Then
                    SQLTrans.Rollback()
                    SQLStockTrans.Rollback()
                    mySQLconn.Close()
                    mySQLStockconn.Close()
                    Exit Function
                End If

                ' A warehouse failure also undoes the stock master changes just made, because both
                ' use SQLStockTrans.
                If STKWHSEONHANDSCashSaleRetDebtorupdate(SQLStockTrans, grdSale, SalesType) = False Then
                    SQLTrans.Rollback()
                    SQLStockTrans.Rollback()
                    mySQLconn.Close()
                    mySQLStockconn.Close()
                    Exit Function
                End If

                ' The price update for cash documents comes after the quantity tables.
                If STKMSPRICECashSaleRetLaybyeSaleupdate(SQLStockTrans, grdSale, SalesType) = False Then
                    SQLTrans.Rollback()
                    SQLStockTrans.Rollback()
                    mySQLconn.Close()
                    mySQLStockconn.Close()
                    Exit Function
                End If

                ' Invoice detail is written before the header, in the same order as on the parked
                ' path.
                If POSINVDTCashSaleRetupdate(SQLTrans, grdSale, SalesType) = False Then
                    SQLTrans.Rollback()
                    SQLStockTrans.Rollback()
                    mySQLconn.Close()
                    mySQLStockconn.Close()
                    Exit Function
                End If
                If POSINVHDCashSaleRetupdate(SQLTrans, SalesType) = False Then
                    SQLTrans.Rollback()
                    SQLStockTrans.Rollback()
                    mySQLconn.Close()
                    mySQLStockconn.Close()
                    Exit Function
                End If

                ' DTRANSCashSaleRetupdate is always called with False, and called again with True
                ' only when something was tendered. An untendered sale therefore makes one call to
                ' it and a tendered sale makes two.
                If DTRANSCashSaleRetupdate(SQLTrans, SalesType, False, grdSale) = False Then
                    SQLTrans.Rollback()
                    SQLStockTrans.Rollback()
                    mySQLconn.Close()
                    mySQLStockconn.Close()
                    Exit Function
                End If
                If dTendered > 0 Then
                    ' This second call uses the same grid and SalesType; only the flag differs.
                    If DTRANSCashSaleRetupdate(SQLTrans, SalesType, True, grdSale) = False Then
                        SQLTrans.Rollback()
                        SQLStockTrans.Rollback()
                        mySQLconn.Close()
                        mySQLStockconn.Close()
                        Exit Function
                    End If
                End If

                ' Document discount and round-down are summed before the test. For example, 5.00
                ' discount plus 0.03 rounding gives 5.03, so the discount entry is posted; 0 plus
                ' 0 skips it.
                If dDocDiscTotal + dDocRoundingDownTotal > 0 Then
                    If DTRANSCashSaleRetDocDiscountupdate(SQLTrans, SalesType) = False Then
                        SQLTrans.Rollback()
                        SQLStockTrans.Rollback()
                        mySQLconn.Close()
                        mySQLStockconn.Close()
                        Exit Function
                    End If
                End If
                ' Stock transaction history is written only when the shared sPOSStockMove flag is
                ' exactly "Y".
                If sPOSStockMove = "Y" Then
                    If STKTRANSCashSaleReturnupdate(SQLStockTrans, grdSale, SalesType) = False Then
                        SQLTrans.Rollback()
                        SQLStockTrans.Rollback()
                        mySQLconn.Close()
                        mySQLStockconn.Close()
                        Exit Function
                    End If
                End If
                ' Return-reason rows go to DTRANS3 only for cash returns that carry a non-empty
                ' reason code.
                If sRetReasonCode <> "" And SalesType = SalesTrans.CashRet Then
                    If DTRANS3CashReturnupdate(SQLTrans, grdSale, SalesType) = False Then
                        SQLTrans.Rollback()
                        SQLStockTrans.Rollback()
                        mySQLconn.Close()
                        mySQLStockconn.Close()
                        Exit Function
                    End If
                End If

                ' The main database commits before the stock database; these are two separate
                ' transactions, each committed on its own.
                SQLTrans.Commit()
                SQLStockTrans.Commit()

                mySQLconn.Close()

                mySQLStockconn.Close()

                Return True
            End If
        Catch ex As Exception
            ' Any exception shows the message together with the Err number, closes whichever
            ' shared connections are set, and the function returns False.
            clsTopMostMessageBox.Show("Error: " + ex.Message, "Error Number: " + Err().Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            If Not mySQLconn Is Nothing Then mySQLconn.Close()
            If Not mySQLStockconn Is Nothing Then mySQLStockconn.Close()
        End Try

    End Function

    ''' <summary>
    ''' Posts a debtor cash or account sale, a return, or a debtor payment. Each type takes its own
    ''' number sequence. Both databases are then updated in one pass: till and payment values, stock
    ''' and invoices for sales and returns, the ledgers, the debtor master, any imported quote or
    ''' sales order, and RESTTABLE.
    ''' </summary>
    Public Function UpdateDebtorSaleRetPaymRefundTrans(ByVal grdSale As DataGridView, ByVal SalesType As SalesTrans) As Boolean
        Dim SQLTrans As MySqlTransaction
        Dim SQLStockTrans As MySqlTransaction
        Dim GFunctions As New GlbFunct

        ' Apostrophes are stripped from the shared account name before anything else runs, and the
        ' change remains even if the posting later fails.
        sDebAccName = Replace(sDebAccName, "'", "")

        Try
            ' A SalesType value not listed here allocates no number and proceeds with the current
            ' sTransNo.
            Select Case SalesType
                Case SalesTrans.DebCashSale, SalesTrans.DebAccSale
                    If GFunctions.DebtorsSaleNo(sDebCo, sTransNo) = False Then
                        Exit Function
                    End If
                Case SalesTrans.DebCashRet, SalesTrans.DebAccRet
                    If GFunctions.DebtorsReturnNo(sDebCo, sTransNo) = False Then
                        Exit Function
                    End If
                Case SalesTrans.DebPaym
                    If GFunctions.DebtorsPaymentNo(sDebCo, sTransNo) = False Then
                        Exit Function
                    End If
            End Select
            ' Both connections open before the balance lookup, so they must be closed on its
            ' failure as well.
            mySQLconn = New MySqlConnection(GlbConst.gsmySQLConnectString)
            mySQLconn.Open()
            mySQLStockconn = New MySqlConnection(GlbConst.gsmySQLStockConnectString)
            mySQLStockconn.Open()

            ' The debtor's latest balance is looked up, passing dDebLatestBal, before any
            ' transaction begins. On failure there is nothing to roll back, so only the
            ' connections are closed.
            If DebtorLatestBalanceOwe(sDebCo, sDebAccCode, dDebLatestBal, False) = False Then
                mySQLconn.Close()
                mySQLStockconn.Close()
                Exit Function
            End If

            ' From here on, every failure rolls back both transactions before closing.
            SQLTrans = mySQLconn.BeginTransaction()
            SQLStockTrans = mySQLStockconn.BeginTransaction()

            ''Call Update functions
            If TILLMCashSaleRetTillDrawEndOfDayDebtorLaybyeupdate(SQLTrans, SalesType) = False Then
                SQLTrans.Rollback()
                SQLStockTrans.Rollback()
                mySQLconn.Close()
                mySQLStockconn.Close()
                Exit Function
            End If

            ' Payment values are updated only when dTendered is above zero.
            If dTendered > 0 Then
                If USERPAYMVDebtorSaleRetPaymRefundupdate(SQLTrans, SalesType) = False Then
                    SQLTrans.Rollback()
                    SQLStockTrans.Rollback()
                    mySQLconn.Close()
                    mySQLStockconn.Close()
                    Exit Function
                End If
                ' Account sales and returns update USERPAYMV but not DBPAYMV; cash-type debtor
                ' documents and payments update both.
                If SalesType = SalesTrans.DebCashSale Or SalesType = SalesTrans.DebCashRet Or SalesType = SalesTrans.DebPaym Then
                    If DBPAYMVDebtorSaleRetPaymRefundupdate(SQLTrans, SalesType) = False Then
                        SQLTrans.Rollback()
                        SQLStockTrans.Rollback()
                        mySQLconn.Close()
                        mySQLStockconn.Close()
                        Exit Function
                    End If
                End If
            End If

            ' Everything in this block applies to sales and returns only. A payment moves no stock
            ' and writes no invoice; it takes the separate branch further down.
            If SalesType <> SalesTrans.DebPaym Then
                If STKMASTCashSaleRetDebtorLaybyeupdate(SQLStockTrans, grdSale, SalesType) = False Then
                    SQLTrans.Rollback()
                    SQLStockTrans.Rollback()
                    mySQLconn.Close()
                    mySQLStockconn.Close()
                    Exit Function
                End If

                If STKWHSEONHANDSCashSaleRetDebtorupdate(SQLStockTrans, grdSale, SalesType) = False Then
                    SQLTrans.Rollback()
                    SQLStockTrans.Rollback()
                    mySQLconn.Close()
                    mySQLStockconn.Close()
                    Exit Function
                End If

                ' Debtor documents use their own price helper rather than the one used for cash
                ' sales.
                If STKMSPRICEDebtorSaleRetupdate(SQLStockTrans, grdSale, SalesType) = False Then
                    SQLTrans.Rollback()
                    SQLStockTrans.Rollback()
                    mySQLconn.Close()
                    mySQLStockconn.Close()
                    Exit Function
                End If

                ' Invoice detail and header are each written twice, to the main table and to its
                ' TEMP copy, with detail before header.
                If DBINVDTDebtorSaleRetupdate(SQLTrans, grdSale, SalesType) = False Then
                    SQLTrans.Rollback()
                    SQLStockTrans.Rollback()
                    mySQLconn.Close()
                    mySQLStockconn.Close()
                    Exit Function
                End If
                If DBINVDTTEMPDebtorSaleRetupdate(SQLTrans, grdSale, SalesType) = False Then
                    SQLTrans.Rollback()
                    SQLStockTrans.Rollback()
                    mySQLconn.Close()
                    mySQLStockconn.Close()
                    Exit Function
                End If
                If DBINVHDDebtorSaleRetupdate(SQLTrans, SalesType) = False Then
                    SQLTrans.Rollback()
                    SQLStockTrans.Rollback()
                    mySQLconn.Close()
                    mySQLStockconn.Close()
                    Exit Function
                End If
                If DBINVHDTEMPDebtorSaleRetupdate(SQLTrans, SalesType) = False Then
                    SQLTrans.Rollback()
                    SQLStockTrans.Rollback()
                    mySQLconn.Close()
                    mySQLStockconn.Close()
                    Exit Function
                End If

                ' The two flags select the ledger variant. (False, False) is always written,
                ' (True, False) only when something was tendered, and (True, True) when tendered
                ' and dDebAmntCrAlloc is above zero. For example, a tendered sale with 20 of
                ' credit allocated makes three calls, while an untendered one makes one.
                If DTRANSDebtorSaleRetupdate(SQLTrans, SalesType, False, False, grdSale) = False Then
                    SQLTrans.Rollback()
                    SQLStockTrans.Rollback()
                    mySQLconn.Close()
                    mySQLStockconn.Close()
                    Exit Function
                End If
                If dTendered > 0 Then
                    If DTRANSDebtorSaleRetupdate(SQLTrans, SalesType, True, False, grdSale) = False Then
                        SQLTrans.Rollback()
                        SQLStockTrans.Rollback()
                        mySQLconn.Close()
                        mySQLStockconn.Close()
                        Exit Function
                    End If
                    ' A credit allocation without a tender never reaches this call, because the
                    ' test is nested inside dTendered > 0.
                    If dDebAmntCrAlloc > 0 Then
                        If DTRANSDebtorSaleRetupdate(SQLTrans, SalesType, True, True, grdSale) = False Then
                            SQLTrans.Rollback()
                            SQLStockTrans.Rollback()
                            mySQLconn.Close()
                            mySQLStockconn.Close()
                            Exit Function
                        End If
                    End If
                End If
                ' Stock history for debtor documents follows sDebStockMove, not the sPOSStockMove
                ' flag used for cash sales.
                If sDebStockMove = "Y" Then
                    If STKTRANSDebtorSaleReturnupdate(SQLStockTrans, grdSale, SalesType) = False Then
                        SQLTrans.Rollback()
                        SQLStockTrans.Rollback()
                        mySQLconn.Close()
                        mySQLStockconn.Close()
                        Exit Function
                    End If
                End If

                ' DBTRANS repeats the same three-step flag pattern as DTRANS above, but without
                ' the grid argument.
                If DBTRANSDebtorSaleRetupdate(SQLTrans, SalesType, False, False) = False Then
                    SQLTrans.Rollback()
                    SQLStockTrans.Rollback()
                    mySQLconn.Close()
                    mySQLStockconn.Close()
                    Exit Function
                End If
                If dTendered > 0 Then
                    If DBTRANSDebtorSaleRetupdate(SQLTrans, SalesType, True, False) = False Then
                        SQLTrans.Rollback()
                        SQLStockTrans.Rollback()
                        mySQLconn.Close()
                        mySQLStockconn.Close()
                        Exit Function
                    End If
                    If dDebAmntCrAlloc > 0 Then
                        If DBTRANSDebtorSaleRetupdate(SQLTrans, SalesType, True, True) = False Then
                            SQLTrans.Rollback()
                            SQLStockTrans.Rollback()
                            mySQLconn.Close()
                            mySQLStockconn.Close()
                            Exit Function
                        End If
                    End If
                End If

                ' The same summed discount and rounding test as for cash sales decides whether the
                ' document discount entry is posted.
                If dDocDiscTotal + dDocRoundingDownTotal > 0 Then
                    If DTRANSDebtorSaleRetDocDiscountupdate(SQLTrans, SalesType) = False Then
                        SQLTrans.Rollback()
                        SQLStockTrans.Rollback()
                        mySQLconn.Close()
                        mySQLStockconn.Close()
                        Exit Function
                    End If
                End If
            End If

            ' Payments post their own DTRANS entry and then their own DBTRANS entry here instead
            ' of the sale and return ledger calls.
            If SalesType = SalesTrans.DebPaym Then
                If DTRANSDebtorPaymRefundupdate(SQLTrans, SalesType) = False Then
                    SQLTrans.Rollback()
                    SQLStockTrans.Rollback()
                    mySQLconn.Close()
                    mySQLStockconn.Close()
                    Exit Function
                End If

                If DBTRANSDebtorPaymRefundupdate(SQLTrans, SalesType) = False Then
                    SQLTrans.Rollback()
                    SQLStockTrans.Rollback()
                    mySQLconn.Close()
                    mySQLStockconn.Close()
                    Exit Function
                End If
            End If

            ' The debtor master is updated for every type, after all ledger rows for the document.
            If DBMASTDebtorSaleRetPaymRefundupdate(SQLTrans, SalesType) = False Then
                SQLTrans.Rollback()
                SQLStockTrans.Rollback()
                mySQLconn.Close()
                mySQLStockconn.Close()
                Exit Function
            End If
            ' When the sale was imported from a quote, the quote header is updated in the same
            ' main transaction, so a failure here also undoes the sale.
            If bDebQuoteImport = True Then
                If DBQUOTEHDDebSaleupdate(SQLTrans) = False Then
                    SQLTrans.Rollback()
                    SQLStockTrans.Rollback()
                    mySQLconn.Close()
                    mySQLStockconn.Close()
                    Exit Function
                End If
            End If

            ' Sales order import updates the order detail first and then the header, both from the
            ' main transaction.
            If bDebSalesOrdImport = True Then
                If DBSALESORDDTDebSaleupdate(SQLTrans, grdSale) = False Then
                    SQLTrans.Rollback()
                    SQLStockTrans.Rollback()
                    mySQLconn.Close()
                    mySQLStockconn.Close()
                    Exit Function
                End If
                If DBSALESORDHDDebSaleupdate(SQLTrans) = False Then
                    SQLTrans.Rollback()
                    SQLStockTrans.Rollback()
                    mySQLconn.Close()
                    mySQLStockconn.Close()
                    Exit Function
                End If
            End If

            ' RESTTABLEupdate runs for every SalesType, and its failure still aborts the whole
            ' posting.
            If RESTTABLEupdate(SQLTrans, SalesType) = False Then
                SQLTrans.Rollback()
                SQLStockTrans.Rollback()
                mySQLconn.Close()
                mySQLStockconn.Close()
                Exit Function
            End If

            ' As with cash sales, the main database commits before the stock database.
            SQLTrans.Commit()
            SQLStockTrans.Commit()

            mySQLconn.Close()

            mySQLStockconn.Close()

            Return True
        Catch ex As Exception
            ' Unlike the other public methods, this one also sets bError on an exception before
            ' closing the connections.
            clsTopMostMessageBox.Show("Error: " + ex.Message, "Error Number: " + Err().Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            bError = True
            If Not mySQLconn Is Nothing Then mySQLconn.Close()
            If Not mySQLStockconn Is Nothing Then mySQLStockconn.Close()
        End Try

    End Function

    ''' <summary>
    ''' Closes out the current till. It allocates a cash-up number, updates the till master with the
    ''' closing float, records the cash-up, clears the till's payment values and runs the
    ''' TILLCOINAGEAUDIT update. When stock was counted, it also posts damaged and short stock
    ''' adjustments and the cash-up stock movement.
    ''' </summary>
    Public Function UpdateTillCashUpTrans(ByVal dClosingFloat As Double, ByVal dOpeningFloat As Double, ByVal StockCounted As Boolean, ByVal StockDamaged As Boolean, ByVal StockShort As Boolean, ByVal grdTrans As DataGridView) As Boolean
        Dim SQLTrans As MySqlTransaction
        Dim SQLStockTrans As MySqlTransaction
        Dim GFunctions As New GlbFunct

        Try

            ' Both connections and both transactions are opened before the cash-up number is
            ' taken.
            mySQLconn = New MySqlConnection(GlbConst.gsmySQLConnectString)
            mySQLconn.Open()
            mySQLStockconn = New MySqlConnection(GlbConst.gsmySQLStockConnectString)
            mySQLStockconn.Open()

            SQLTrans = mySQLconn.BeginTransaction()
            SQLStockTrans = mySQLStockconn.BeginTransaction()

            ' The cash-up number is keyed on the stock company sStkCo and is requested after both
            ' transactions have begun. A failure here rolls back both transactions.
            If GFunctions.CashUpNo(sStkCo, iCashUpNo2) = False Then
                SQLTrans.Rollback()
                SQLStockTrans.Rollback()
                mySQLStockconn.Close()
                mySQLconn.Close()
                Exit Function
            End If

            ' Main-database updates run in this order: TILLM, USERCASHUP, USERPAYMV, then
            ' TILLCOINAGEAUDIT.
            If TILLMTillCashUpupdate(SQLTrans, dClosingFloat) = False Then
                SQLStockTrans.Rollback()
                mySQLStockconn.Close()
                mySQLconn.Close()
                Exit Function
            End If
            If USERCASHUPTillCashupupdate(SQLTrans, dClosingFloat, dOpeningFloat) = False Then
                SQLStockTrans.Rollback()
                mySQLStockconn.Close()
                mySQLconn.Close()
                Exit Function
            End If
            If USERPAYMVTillCashUpupdate(SQLTrans) = False Then
                SQLStockTrans.Rollback()
                mySQLStockconn.Close()
                mySQLconn.Close()
                Exit Function
            End If
            ' The coinage audit update is the last main-database step before any stock work.
            If TILLCOINAGEAUDITCashupupdate(SQLTrans) = False Then
                SQLStockTrans.Rollback()
                mySQLStockconn.Close()
                mySQLconn.Close()
                Exit Function
            End If
            ' Stock adjustments are considered only when stock was counted. StockDamaged and
            ' StockShort are independent, so with both set the adjustment steps run twice.
            If StockCounted = True Then
                If StockDamaged = True Then
                    ' Each adjustment block requests its own StkAdjNo, so the damaged and short
                    ' adjustments each get a separate number request.
                    If GFunctions.StkAdjNo(sStkCo, sTransNo) = False Then
                        SQLTrans.Rollback()
                        SQLStockTrans.Rollback()
                        mySQLStockconn.Close()
                        mySQLconn.Close()
                        Exit Function
                    End If
                    ' Adjustment detail, header, stock master, warehouse on-hand and stock
                    ' transaction rows all take the reason text passed as the last argument, and
                    ' all run on the stock transaction.
                    If STKADJDTAdjupdate(SQLStockTrans, grdTrans, "DAMAGED") = False Then
                        SQLStockTrans.Rollback()
                        mySQLStockconn.Close()
                        mySQLconn.Close()
                        Exit Function
                    End If
                    If STKADJHDAdjupdate(SQLStockTrans, "DAMAGED") = False Then
                        SQLStockTrans.Rollback()
                        mySQLStockconn.Close()
                        mySQLconn.Close()
                        Exit Function
                    End If
                    If STKMASTAdjUpdate(SQLStockTrans, grdTrans, "DAMAGED") = False Then
                        SQLStockTrans.Rollback()
                        mySQLStockconn.Close()
                        mySQLconn.Close()
                        Exit Function
                    End If
                    If STKWHSEONHANDSAdjupdate(SQLStockTrans, grdTrans, "DAMAGED") = False Then
                        SQLStockTrans.Rollback()
                        mySQLStockconn.Close()
                        mySQLconn.Close()
                        Exit Function
                    End If
                    If STKTRANSAdjupdate(SQLStockTrans, grdTrans, "DAMAGED") = False Then
                        SQLStockTrans.Rollback()
                        mySQLStockconn.Close()
                        mySQLconn.Close()
                        Exit Function
                    End If
                End If

                ' Same five steps as the damaged block, but tagged SHORTQTY.
                If StockShort = True Then
                    If GFunctions.StkAdjNo(sStkCo, sTransNo) = False Then
                        SQLTrans.Rollback()
                        SQLStockTrans.Rollback()
                        mySQLStockconn.Close()
                        mySQLconn.Close()
                        Exit Function
                    End If
                    If STKADJDTAdjupdate(SQLStockTrans, grdTrans, "SHORTQTY") = False Then
                        SQLStockTrans.Rollback()
                        mySQLStockconn.Close()
                        mySQLconn.Close()
                        Exit Function
                    End If
                    If STKADJHDAdjupdate(SQLStockTrans, "SHORTQTY") = False Then
                        SQLStockTrans.Rollback()
                        mySQLStockconn.Close()
                        mySQLconn.Close()
                        Exit Function
                    End If
                    If STKMASTAdjUpdate(SQLStockTrans, grdTrans, "SHORTQTY") = False Then
                        SQLStockTrans.Rollback()
                        mySQLStockconn.Close()
                        mySQLconn.Close()
                        Exit Function
                    End If
                    If STKWHSEONHANDSAdjupdate(SQLStockTrans, grdTrans, "SHORTQTY") = False Then
                        SQLStockTrans.Rollback()
                        mySQLStockconn.Close()
                        mySQLconn.Close()
                        Exit Function
                    End If
                    If STKTRANSAdjupdate(SQLStockTrans, grdTrans, "SHORTQTY") = False Then
                        SQLStockTrans.Rollback()
                        mySQLStockconn.Close()
                        mySQLconn.Close()
                        Exit Function
                    End If
                End If

                ' The stock movement for the cash-up is posted whenever stock was counted, even
                ' when nothing was damaged or short.
                If STKMOVECashupupdate(SQLStockTrans, grdTrans) = False Then
                    SQLStockTrans.Rollback()
                    mySQLStockconn.Close()
                    mySQLconn.Close()
                    Exit Function
                End If
            End If

            ' Main commit first, then stock, matching the sale methods.
            SQLTrans.Commit()
            SQLStockTrans.Commit()

            mySQLconn.Close()

            mySQLStockconn.Close()

            Return True
        Catch ex As Exception
            ' On an exception, only the message is shown here, with the title ERROR, and the
            ' function returns False.
            clsTopMostMessageBox.Show("Error: " + ex.Message, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try

    End Function

    ''' <summary>
    ''' Runs the end-of-day automatic cash-up for every till of the system company. It resets all
    ''' tills and then moves the outstanding payment values into USERCASHUP, using the main database
    ''' only.
    ''' </summary>
    Public Function UpdateEODAutoCashupTrans() As Boolean
        Dim SQLTrans As MySqlTransaction

        Try
            mySQLconn = New MySqlConnection(GlbConst.gsmySQLConnectString)
            mySQLconn.Open()

            SQLTrans = mySQLconn.BeginTransaction()

            ' The till reset must succeed before payment values are moved; a company with no TILLM
            ' rows fails at this step.
            If TILLMEndOfDayAutoCashUpupdate(SQLTrans) = False Then
                SQLTrans.Rollback()
                mySQLconn.Close()
                Exit Function
            End If
            ' A failed payment move also rolls back the till reset above, since both share
            ' SQLTrans.
            If USERPAYMVEndOfDayAutoCashUpupdate(SQLTrans) = False Then
                SQLTrans.Rollback()
                mySQLconn.Close()
                Exit Function
            End If

            SQLTrans.Commit()
            mySQLconn.Close()
            Return True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " + ex.Message, "Error Number: " + Err().Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try

    End Function

    ''' <summary>
    ''' Resets the till in GlbConst.giTillNo: TILLVAL is set to 0, the CASHUP counter rises by one
    ''' and CFLOAT is set to the closing float. For example, till 3 at CASHUP 7 ends at 8, with
    ''' CFLOAT equal to dClosingFloat.
    ''' </summary>
    Private Function TILLMTillCashUpupdate(ByVal SQLTrans As MySqlTransaction, ByVal dClosingFloat As Double) As Boolean
        Try
            mySQLCmd.Transaction = SQLTrans
            ' CASHUP+'1' adds one to the stored counter, because MySQL converts the quoted 1 to a
            ' number in arithmetic.
            mySQLCmd = New MySqlCommand("UPDATE TILLM SET TILLVAL = ('0'), CASHUP = " & _
                                              "(CASHUP+'1'), CFLOAT = @CFLOAT WHERE CO = @CO AND TILLNO = @TILLNO", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CFLOAT", dClosingFloat)
            mySQLCmd.Parameters.AddWithValue("@CO", GlbConst.gsSYSCo)
            mySQLCmd.Parameters.AddWithValue("@TILLNO", GlbConst.giTillNo.ToString)
            ' ExecuteNonQuery returns a row count, and comparing it with Nothing tests for zero.
            ' An update that matches no till row is therefore reported as a failure, and the
            ' function returns False.
            If mySQLCmd.ExecuteNonQuery = Nothing Then
                clsTopMostMessageBox.Show("Updating of TILLM table failed !!!", "UPDATING USER TILL DETAILS", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Exit Function
            End If

            Return True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " + ex.Message, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try

    End Function

    ''' <summary>
    ''' Same reset as the single-till cash-up, but applied to every till of the company at once and
    ''' leaving CFLOAT unchanged.
    ''' </summary>
    Private Function TILLMEndOfDayAutoCashUpupdate(ByVal SQLTrans As MySqlTransaction) As Boolean
        Try
            mySQLCmd.Transaction = SQLTrans
            mySQLCmd = New MySqlCommand("UPDATE TILLM SET TILLVAL = ('0'), CASHUP = " & _
                                              "(CASHUP+'1') WHERE CO = @CO", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", GlbConst.gsSYSCo)
            ' Zero tills updated counts as failure here as well.
            If mySQLCmd.ExecuteNonQuery = Nothing Then
                clsTopMostMessageBox.Show("Updating of TILLM table failed !!!", "UPDATING USER TILL DETAILS", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Exit Function
            End If

            Return True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " + ex.Message, "Error Number: " + Err().Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try

    End Function

    ''' <summary>
    ''' Copies every nonzero payment value for the company into USERCASHUP, then empties USERPAYMV
    ''' for that company.
    ''' </summary>
    Private Function USERPAYMVEndOfDayAutoCashUpupdate(ByVal SQLTrans As MySqlTransaction) As Boolean
        Try
            mySQLCmd.Transaction = SQLTrans
            mySQLCmd = New MySqlCommand("SELECT PAYMV FROM USERPAYMV WHERE CO = @CO AND PAYMV <> '0' LIMIT 1", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", GlbConst.gsSYSCo)
            ' With no nonzero value there is nothing to copy. Returning True here skips both the
            ' insert and the delete, so any zero-value rows stay in USERPAYMV.
            mySQLdtRead = mySQLCmd.ExecuteReader
            If mySQLdtRead.HasRows = False Then
                mySQLdtRead.Close()
                Return True
            End If
            ' The reader must be closed before another command runs on the same connection.
            mySQLdtRead.Close()
            ' Each copied row stores PAYMV in both PAYMV and PAYMVSYS, takes the current date and
            ' time, and gets a fixed CASHUPNO literal. The join copies only rows whose till has a
            ' TILLM row for the company.
            mySQLCmd = New MySqlCommand("INSERT INTO USERCASHUP (PAYMC,PAYMV,PAYMVSYS,TILLNO,CO,DATE,TIME,CASHUPNO) " & _
                                        "SELECT USERPAYMV.PAYMC,USERPAYMV.PAYMV,USERPAYMV.PAYMV,USERPAYMV.TILLNO,USERPAYMV.CO,@DATE,@TIME,'" & _
                                        "1000" & "'" & _
                                        " FROM USERPAYMV,TILLM WHERE USERPAYMV.CO = @CO AND USERPAYMV.PAYMV <> '0' AND TILLM.CO = @CO AND TILLM.TILLNO = USERPAYMV.TILLNO", mySQLconn)
            ' The date is sent as yyyy-MM-dd and the time as 24-hour HH:mm:ss text.
            mySQLCmd.Parameters.AddWithValue("@DATE", Format(Now, "yyyy-MM-dd"))
            mySQLCmd.Parameters.AddWithValue("@TIME", Format(Now, "HH:mm:ss"))
            mySQLCmd.Parameters.AddWithValue("@CO", GlbConst.gsSYSCo)
            If mySQLCmd.ExecuteNonQuery = Nothing Then
                clsTopMostMessageBox.Show("Updating of USERCASHUP table failed !!!", "UPDATING USER TILL AMOUNTS", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Exit Function
            End If
            ' The delete removes all of the company's rows, including zero values and any row the
            ' join did not copy.
            mySQLCmd = New MySqlCommand("DELETE FROM USERPAYMV WHERE CO = @CO", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", GlbConst.gsSYSCo)
            If mySQLCmd.ExecuteNonQuery = Nothing Then
                clsTopMostMessageBox.Show("Clearing of USERPAYMV table failed !!!", "CLEARING TILL PAYMENT VALUES", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Exit Function
            End If
            Return True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " + ex.Message, "Error Number: " + Err().Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try

    End Function

    ''' <summary>
    ''' Deletes the payment values for this till only. If the first slot of aPaymType is empty,
    ''' nothing is deleted and the result is True.
    ''' </summary>
    Private Function USERPAYMVTillCashUpupdate(ByVal SQLTrans As MySqlTransaction) As Boolean
        Try
            ' Comparing with Nothing also matches the type's default value, such as an empty or
            ' zero entry, not only an unset slot.
            If aPaymType(0, 0) = Nothing Then
                Return True
            End If
            mySQLCmd.Transaction = SQLTrans
            mySQLCmd = New MySqlCommand("DELETE FROM USERPAYMV WHERE TILLNO = @TILLNO AND CO = @CO", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@TILLNO", GlbConst.giTillNo.ToString)
            mySQLCmd.Parameters.AddWithValue("@CO", GlbConst.gsSYSCo)
            ' Deleting no rows is reported as a failure, so a till with payment types but no
            ' USERPAYMV rows makes the cash-up roll back.
            If mySQLCmd.ExecuteNonQuery = Nothing Then
                clsTopMostMessageBox.Show("Updating of USERPAYMV table failed !!!", "UPDATING USER TILL VALUES", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Exit Function
            End If
            Return True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " + ex.Message, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try

    End Function

End Class
