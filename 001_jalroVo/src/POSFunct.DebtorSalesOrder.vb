' Records debtor sales orders and quotes in MySQL, keeping a main database and a separate stock
' database in step. UpdateDebtorSalesOrderTrans is the entry point. It gets a new order number, or
' reloads the stored order, and opens one connection and one transaction per database. It then
' runs the stock helpers first, then the order lines, the header, parked-sale clean-up and split
' follow-up, and commits only when every step returns True. The helpers share class-level state
' rather than parameters: mySQLCmd, mySQLconn, mySQLStockconn and the debtor, total and
' transaction-number fields must be set before they run. Each helper reports failure by showing a
' message and returning the default False, which the caller answers by rolling back.
Partial Public Class POSFunct



#Region "Sales Order Functions"

    ''' <summary>
    ''' Returns True only after both transactions commit. Every failure branch rolls back both
    ''' transactions, closes both connections and exits with the default False. ActType picks the
    ''' stock work: Add and Split post new movements from grdSale, Delete reverses the stored
    ''' order's movements, and Edit reverses them and then posts the grid again. An edited order is
    ''' therefore rebuilt from the grid rather than adjusted line by line.
    ''' </summary>
    Public Function UpdateDebtorSalesOrderTrans(grdSale As DataGridView, ActType As ActionType) As Boolean

        ' Used here only to hand out the next sales order number for Add and Split.
        Dim objGlbFunctions As New GlbFunct

        ' One transaction per database, because the stock tables use a different connection
        ' string. Both start as Nothing so the catch block can tell whether they were ever begun.
        Dim SQLTrans As MySql.Data.MySqlClient.MySqlTransaction = Nothing
        Dim StockSQLTrans As MySql.Data.MySqlClient.MySqlTransaction = Nothing
        ' Passed to DebtorSalesOrderHeaderDetails on the Edit and Delete paths and not read again
        ' in this method.
        Dim bSalesOrderData As Boolean

        'remove the single invert commas as single invert commas will give an error.
        sDebAccName = Replace(sDebAccName, "'", "")

        ' Any exception below, including one from a helper that lets it escape, lands in the
        ' single catch at the end, which undoes both transactions.
        Try

            'Get transaction numbers
            Select Case ActType
                ' A new or split order needs a fresh number in sTransNo before anything is
                ' written. If numbering fails, the method leaves before any connection is opened,
                ' so there is nothing to roll back.
                Case ActionType.Add, ActionType.Split
                    'Get sales order number
                    If objGlbFunctions.DebtorsSaleOrderNo(sDebCo, sTransNo) = False Then Exit Function

                ' For an existing order, the shared debtor, address, rep and delivery fields are
                ' refilled from the stored order sSalesOrdTransNo, so the later header write uses
                ' those values rather than whatever was left from a previous sale.
                Case ActionType.Edit, ActionType.Delete
                    'Get customer trans sales history data.
                    If DebtorSalesOrderHeaderDetails(sDebCo, sDebAccCode, sSalesOrdTransNo, ActType, bSalesOrderData, sDebAccName, sDebStAddr1, sDebStAddr2, sDebStAddr3, sDebStAddr4, sDebContactPerson, sDebTel, sDebFax, sDebCell, sDebEmail, sDebRef, sDebRef2, sDebVATNumber, sRepCode, sRepName, dDebQteOrdValidDate, dDelDate, dDelTime, sDebDelMethod) = False Then
                        mySQLconn.Close()
                        Exit Function
                    End If
            End Select

            'open connection to the database
            mySQLconn = New MySql.Data.MySqlClient.MySqlConnection(GlbConst.gsmySQLConnectString)
            ' The connection is created fresh on each call and stored in the shared field, so
            ' every helper that builds a command on mySQLconn runs on this connection.
            mySQLconn.Open()

            'open connection to stock details
            mySQLStockconn = New MySql.Data.MySqlClient.MySqlConnection(GlbConst.gsmySQLStockConnectString)
            ' Stock helpers receive StockSQLTrans and work through this second connection. Stock
            ' changes are undone separately from the sales order tables.
            mySQLStockconn.Open()

            'open transaction
            SQLTrans = mySQLconn.BeginTransaction()

            'open stock transaction
            StockSQLTrans = mySQLStockconn.BeginTransaction()


            ' Stock is processed before the order lines and header, so a stock failure stops the
            ' save before any sales order row is touched.
            Select Case ActType
                Case ActionType.Add, ActionType.Split
                    'Update the stock movements and tables
                    If STKMASTDebtorNewSalesOrderupdate(StockSQLTrans, grdSale) = False Then
                        ' Both transactions are rolled back even though only stock work has run,
                        ' so neither is left open when its connection is closed.
                        SQLTrans.Rollback()
                        StockSQLTrans.Rollback()
                        mySQLconn.Close()
                        mySQLStockconn.Close()
                        Exit Function
                    End If

                ' A deleted order only needs its earlier stock movements and reservations
                ' reversed; grdSale is not consulted.
                Case ActionType.Delete
                    'Reverse Stock Movements and tables
                    If STKMASTDebtorDeleteEditSalesOrderupdate(StockSQLTrans) = False Then
                        SQLTrans.Rollback()
                        StockSQLTrans.Rollback()
                        mySQLconn.Close()
                        mySQLStockconn.Close()
                        Exit Function
                    End If

                ' An edit first reverses everything the stored order posted to stock, then posts
                ' the grid as if it were new. Doing it in this order keeps a changed quantity from
                ' being counted twice.
                Case ActionType.Edit
                    'Reverse stock movements and tables
                    If STKMASTDebtorDeleteEditSalesOrderupdate(StockSQLTrans) = False Then
                        SQLTrans.Rollback()
                        StockSQLTrans.Rollback()
                        mySQLconn.Close()
                        mySQLStockconn.Close()
                        Exit Function
                    End If

                    'Update the new stock details into stock movements and tables
                    If STKMASTDebtorNewSalesOrderupdate(StockSQLTrans, grdSale) = False Then
                        SQLTrans.Rollback()
                        StockSQLTrans.Rollback()
                        mySQLconn.Close()
                        mySQLStockconn.Close()
                        Exit Function
                    End If

            End Select

            'update transaction lines
            If DBSALESORDDTDebSalesOrdupdate(SQLTrans, ActType, grdSale) = False Then
                SQLTrans.Rollback()
                StockSQLTrans.Rollback()
                mySQLconn.Close()
                mySQLStockconn.Close()
                Exit Function
            End If

            'update header details
            If DBSALESORDHDDebSalesOrdupdate(SQLTrans, ActType) = False Then
                SQLTrans.Rollback()
                StockSQLTrans.Rollback()
                mySQLconn.Close()
                mySQLStockconn.Close()
                Exit Function
            End If

            'if from a parked sale then clear the parked receipt
            If iParkSaleImportType = 0 Then
                'Clear the parked cash sales invoice number from the stock header and detail temps
                iArrayCounter = 0
                ' aParkedCashSaleTransNo is two-dimensional, and column 0 of each row holds a
                ' parked cash sale number. The loop walks the first dimension up to its upper
                ' bound.
                For iArrayCounter = 0 To aParkedCashSaleTransNo.GetUpperBound(0)
                    'Make sure control does not go past last position
                    If aParkedCashSaleTransNo(iArrayCounter, 0) = Nothing Then
                        Exit For
                    End If
                    'clear the invoice numbers
                    If POSINVHDTEMPCashSaleClear(SQLTrans, aParkedCashSaleTransNo(iArrayCounter, 0)) = False Then
                        'update transaction headers
                        SQLTrans.Rollback()
                        ' Failing to clear a parked header undoes everything, including the
                        ' already-written sales order lines and header, because they share
                        ' SQLTrans.
                        StockSQLTrans.Rollback()
                        mySQLconn.Close()
                        mySQLStockconn.Close()
                        Exit Function
                    End If

                    ' The parked detail rows are cleared after their header for the same number.
                    ' Both clears run inside SQLTrans, so a later failure restores both.
                    If POSINVDTTEMPCashSaleClear(SQLTrans, aParkedCashSaleTransNo(iArrayCounter, 0)) = False Then
                        'update transaction lines
                        SQLTrans.Rollback()
                        StockSQLTrans.Rollback()
                        mySQLconn.Close()
                        mySQLStockconn.Close()
                        Exit Function
                    End If

                Next
            End If

            ' Split-only follow-up runs after the new order's stock, lines and header exist. The
            ' order being split is adjusted last so it is never changed before its replacement is
            ' in place.
            If ActType = ActionType.Split Then
                'Update deleted order number after the update of the new split sales order number
                If STKMASTDebtorSplitSalesOrderupdate(StockSQLTrans) = False Then
                    SQLTrans.Rollback()
                    StockSQLTrans.Rollback()
                    mySQLconn.Close()
                    mySQLStockconn.Close()
                    Exit Function
                End If

                'update deleted sales order number after the new split sales order was created
                If DBSALESORDDTDebtorSplitSalesOrderupdate(SQLTrans) = False Then
                    SQLTrans.Rollback()
                    StockSQLTrans.Rollback()
                    mySQLconn.Close()
                    mySQLStockconn.Close()
                    Exit Function
                End If
            End If

            'commit the transaction
            SQLTrans.Commit()
            ' The main database commits first and the stock database second, each on its own
            ' transaction, and both connections are closed afterwards.
            StockSQLTrans.Commit()
            mySQLconn.Close()
            mySQLStockconn.Close()

            'transaction done....
            Return True

        Catch excep As Exception
            ' Rollback errors are swallowed, for example when a transaction was already committed
            ' or its connection has dropped. This lets the cleanup still close the connections and
            ' show the original error.
            Try
                If SQLTrans IsNot Nothing Then SQLTrans.Rollback()
                If StockSQLTrans IsNot Nothing Then StockSQLTrans.Rollback()
            Catch
            End Try
            ' The null checks cover an exception raised before a connection object was created.
            If mySQLconn IsNot Nothing Then mySQLconn.Close()
            If mySQLStockconn IsNot Nothing Then mySQLStockconn.Close()
            ' Shows the exception text with Err.Number in the caption. The method then returns the
            ' default False.
            Call clsTopMostMessageBox.Show("Error: " & excep.Message, _
                                         "Error Number: " & Err.Number.ToString(), _
                                         MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            ' bError is a shared flag set on unexpected exceptions so the calling screen can tell
            ' that an error occurred.
            bError = True
        End Try

    End Function

    ''' <summary>
    ''' Writes one DBQUOTEHD quote header for the given action. Add inserts a new 'DBQ' row keyed by
    ''' sTransNo. Edit finds the stored quote by sQuoteTransNo and overwrites it, including its
    ''' TRANSNO. Delete removes the quote sQuoteTransNo. Success means the statement changed at
    ''' least one row; zero rows produce a message and a False result.
    ''' </summary>
    Private Function DBQUOTEHDDebQuoteupdate(SQLTrans As MySql.Data.MySqlClient.MySqlTransaction, ActType As ActionType) As Boolean
        '*******************************************************************************
        'cost excl
        'selling incl
        'GP calc from excl
        'cost excl   =  67.1875   =   67.19
        'Vat           10.0781   =   10.08
        'selling incl  77.2656   =   77.27
        'profit excl   10                9.91** no adjustment as dont want to introduce vat onto this
        'margin        13.9860   =      13
        '******************************************************************************
        Dim dTotProdtExcl As Double

        ' The header comment above works through the rounding: cost is excluding VAT, selling is
        ' including VAT, and profit is derived from the excluding figures without adding VAT back.
        Try

            'VAT adjustment required must calculates as *calculated on printout
            dTotProdtExcl = dGrandTotal - dVATTotal - dTotCostExcl
            ' Profit excluding VAT is the grand total less VAT less cost, rounded to two decimals
            ' by formatting it and converting the text back to Double. For example, 115.00 - 15.00
            ' - 80.456 = 19.544, which is stored as 19.54. The other money values are written
            ' unrounded.
            dTotProdtExcl = Format(dTotProdtExcl, "0.00")

            'Insert/Update cashsales header details

            'update header details
            mySQLCmd.Transaction = SQLTrans

            ' Add, Edit and Delete each build their own command text and parameters. The command
            ' is executed once after the Select.
            Select Case ActType
                Case ActionType.Add
                    ' TRANSNO2 is fixed to '0' and TTYPE to 'DBQ' in the statement text itself.
                    ' Every other value is a named parameter filled from the shared fields below.
                    mySQLCmd = New MySql.Data.MySqlClient.MySqlCommand("INSERT INTO DBQUOTEHD " & _
                                                                    "(CO," & _
                                                                    "TRANSNO," & _
                                                                    "TRANSNO2," & _
                                                                    "TTYPE," & _
                                                                    "DBACC," & _
                                                                    "DATE," & _
                                                                    "TIME," & _
                                                                    "VALIDDATE," & _
                                                                    "DELQTE," & _
                                                                    "USERC," & _
                                                                    "USERDATE," & _
                                                                    "USERTIME," & _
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
                                                                    "QTELINES," & _
                                                                    "TOTINCL," & _
                                                                    "COSTEXCL," & _
                                                                    "COSTINCL," & _
                                                                    "PROFIT," & _
                                                                    "DISCTOT," & _
                                                                    "VATTOT," & _
                                                                    "ACCPERIOD," & _
                                                                    "REF1," & _
                                                                    "REF2," & _
                                                                    "DELCODE," & _
                                                                    "REPC," & _
                                                                    "REPN," & _
                                                                    "STKWH)" & _
                                                                    " VALUES(" & _
                                                                    "@CO," & _
                                                                    "@TRANSNO," & _
                                                                    "'" & "0" & "'," & _
                                                                    "'" & "DBQ" & "'," & _
                                                                    "@DBACC," & _
                                                                    "@DATE," & _
                                                                    "@TIME," & _
                                                                    "@VALIDDATE," & _
                                                                    "@DELQTE," & _
                                                                    "@USERC," & _
                                                                    "@USERDATE," & _
                                                                    "@USERTIME," & _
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
                                                                    "@QTELINES," & _
                                                                    "@TOTINCL," & _
                                                                    "@COSTEXCL," & _
                                                                    "@COSTINCL, " & _
                                                                    "@PROFIT," & _
                                                                    "@DISCTOT," & _
                                                                    "@VATTOT," & _
                                                                    "@ACCPERIOD," & _
                                                                    "@REF1," & _
                                                                    "@REF2," & _
                                                                    "@DELCODE," & _
                                                                    "@REPC," & _
                                                                    "@REPN," & _
                                                                    "@STKWH" & ")", mySQLconn)
                    ' Each If(x, "") swaps a Nothing field for an empty string, so every text
                    ' column gets a value instead of a null parameter.
                    mySQLCmd.Parameters.AddWithValue("@CO", If(sDebCo, ""))
                    mySQLCmd.Parameters.AddWithValue("@TRANSNO", If(sTransNo, ""))
                    mySQLCmd.Parameters.AddWithValue("@DBACC", If(sDebAccCode, ""))
                    ' Dates are sent as yyyy-MM-dd text and times as HH:mm:ss text. TIME, USERDATE
                    ' and USERTIME come from Now as each parameter is added, while DATE comes from
                    ' dTransDate.
                    mySQLCmd.Parameters.AddWithValue("@DATE", Format(dTransDate, "yyyy-MM-dd"))
                    mySQLCmd.Parameters.AddWithValue("@TIME", Format(Now, "HH:mm:ss"))
                    mySQLCmd.Parameters.AddWithValue("@VALIDDATE", Format(dDebQteOrdValidDate, "yyyy-MM-dd"))
                    mySQLCmd.Parameters.AddWithValue("@DELQTE", If(sDebQteDel, ""))
                    mySQLCmd.Parameters.AddWithValue("@USERC", If(GlbConst.gsUserCode, ""))
                    mySQLCmd.Parameters.AddWithValue("@USERDATE", Format(Now, "yyyy-MM-dd"))
                    mySQLCmd.Parameters.AddWithValue("@USERTIME", Format(Now, "HH:mm:ss"))
                    ' The till number is sent as text.
                    mySQLCmd.Parameters.AddWithValue("@TILLNO", GlbConst.giTillNo.ToString)
                    mySQLCmd.Parameters.AddWithValue("@TAXIND", If(sVATIndicator, ""))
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
                    ' QTELINES records the line count held in iTotInvLines, not a count taken from
                    ' any grid.
                    mySQLCmd.Parameters.AddWithValue("@QTELINES", iTotInvLines.ToString)
                    ' Money values go in as Double. Only PROFIT was rounded beforehand.
                    mySQLCmd.Parameters.AddWithValue("@TOTINCL", dGrandTotal)
                    mySQLCmd.Parameters.AddWithValue("@COSTEXCL", dTotCostExcl)
                    mySQLCmd.Parameters.AddWithValue("@COSTINCL", dTotCostIncl)
                    mySQLCmd.Parameters.AddWithValue("@PROFIT", dTotProdtExcl)
                    mySQLCmd.Parameters.AddWithValue("@DISCTOT", dLineDiscTotal)
                    mySQLCmd.Parameters.AddWithValue("@VATTOT", dVATTotal)
                    mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", If(GlbConst.gsSystemAccPeriod, ""))
                    mySQLCmd.Parameters.AddWithValue("@REF1", If(sDebRef, ""))
                    mySQLCmd.Parameters.AddWithValue("@REF2", If(sDebRef2, ""))
                    mySQLCmd.Parameters.AddWithValue("@DELCODE", If(sDebDelMethod, ""))
                    mySQLCmd.Parameters.AddWithValue("@REPC", If(sRepCode, ""))
                    mySQLCmd.Parameters.AddWithValue("@REPN", If(sRepName, ""))
                    mySQLCmd.Parameters.AddWithValue("@STKWH", If(sSalesWHouse, ""))

                Case ActionType.Edit
                    ' The row is found by the old quote number (@QUOTETRANSNO from sQuoteTransNo)
                    ' and TRANSNO is set to sTransNo, so an edit can renumber the quote.
                    ' INUSEUSERC and INUSEUSERN are emptied, releasing the in-use marker. TAXIND,
                    ' TTYPE and DBACC are not changed by an edit.
                    mySQLCmd = New MySql.Data.MySqlClient.MySqlCommand("UPDATE DBQUOTEHD SET " & _
                                                                        "TRANSNO =  @TRANSNO, " & _
                                                                        "TRANSNO2 = @TRANSNO2,  " & _
                                                                        "DATE = @DATE, " & _
                                                                        "TIME = @TIME, " & _
                                                                        "VALIDDATE = @VALIDDATE, " & _
                                                                        "DELQTE = @DELQTE, " & _
                                                                        "USERC = @USERC, " & _
                                                                        "USERDATE = @USERDATE, " & _
                                                                        "USERTIME = @USERTIME, " & _
                                                                        "TILLNO = @TILLNO, " & _
                                                                        "DBNAME = @DBNAME, " & _
                                                                        "STADDR1 = @STADDR1, " & _
                                                                        "STADDR2 = @STADDR2, " & _
                                                                        "STADDR3 = @STADDR3, " & _
                                                                        "STADDR4 = @STADDR4, " & _
                                                                        "CONTACT = @CONTACT, " & _
                                                                        "TEL = @TEL, " & _
                                                                        "FAX = @FAX, " & _
                                                                        "CELL = @CELL, " & _
                                                                        "EMAIL = @EMAIL, " & _
                                                                        "VATNO = @VATNO, " & _
                                                                        "QTELINES = @QTELINES, " & _
                                                                        "TOTINCL = @TOTINCL, " & _
                                                                        "COSTEXCL = @COSTEXCL, " & _
                                                                        "COSTINCL = @COSTINCL, " & _
                                                                        "PROFIT = @PROFIT, " & _
                                                                        "DISCTOT = @DISCTOT, " & _
                                                                        "VATTOT = @VATTOT, " & _
                                                                        "ACCPERIOD = @ACCPERIOD, " & _
                                                                        "REF1 = @REF1, " & _
                                                                        "REF2 = @REF2, " & _
                                                                        "DELCODE = @DELCODE, " & _
                                                                        "REPC = @REPC, " & _
                                                                        "REPN = @REPN, " & _
                                                                        "STKWH =@STKWH, " & _
                                                                        "INUSEUSERC = '', " & _
                                                                        "INUSEUSERN = '' " & _
                                                                        "WHERE CO = @CO AND " & _
                                                                        "TRANSNO = @QUOTETRANSNO AND " & _
                                                                        "DBACC = @DBACC AND " _
                                                                        & "TTYPE = " & "'" & "DBQ" & "'", mySQLconn)
                    ' Parameters are matched by name, so their order here does not need to follow
                    ' the SET list.
                    mySQLCmd.Parameters.AddWithValue("@TRANSNO", If(sTransNo, ""))
                    mySQLCmd.Parameters.AddWithValue("@TRANSNO2", If(sQuoteTransNo2, ""))
                    mySQLCmd.Parameters.AddWithValue("@DATE", Format(dTransDate, "yyyy-MM-dd"))
                    mySQLCmd.Parameters.AddWithValue("@TIME", Format(Now, "HH:mm:ss"))
                    mySQLCmd.Parameters.AddWithValue("@VALIDDATE", Format(dDebQteOrdValidDate, "yyyy-MM-dd"))
                    mySQLCmd.Parameters.AddWithValue("@DELQTE", If(sDebQteDel, ""))
                    mySQLCmd.Parameters.AddWithValue("@USERC", If(GlbConst.gsUserCode, ""))
                    mySQLCmd.Parameters.AddWithValue("@USERDATE", Format(Now, "yyyy-MM-dd"))
                    mySQLCmd.Parameters.AddWithValue("@USERTIME", Format(Now, "HH:mm:ss"))
                    mySQLCmd.Parameters.AddWithValue("@TILLNO", GlbConst.giTillNo.ToString)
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
                    mySQLCmd.Parameters.AddWithValue("@QTELINES", iTotInvLines.ToString)
                    mySQLCmd.Parameters.AddWithValue("@TOTINCL", dGrandTotal)
                    mySQLCmd.Parameters.AddWithValue("@COSTEXCL", dTotCostExcl)
                    mySQLCmd.Parameters.AddWithValue("@COSTINCL", dTotCostIncl)
                    mySQLCmd.Parameters.AddWithValue("@PROFIT", dTotProdtExcl)
                    mySQLCmd.Parameters.AddWithValue("@DISCTOT", dLineDiscTotal)
                    mySQLCmd.Parameters.AddWithValue("@VATTOT", dVATTotal)
                    mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", If(GlbConst.gsSystemAccPeriod, ""))
                    mySQLCmd.Parameters.AddWithValue("@REF1", If(sDebRef, ""))
                    mySQLCmd.Parameters.AddWithValue("@REF2", If(sDebRef2, ""))
                    mySQLCmd.Parameters.AddWithValue("@DELCODE", If(sDebDelMethod, ""))
                    mySQLCmd.Parameters.AddWithValue("@REPC", If(sRepCode, ""))
                    mySQLCmd.Parameters.AddWithValue("@REPN", If(sRepName, ""))
                    mySQLCmd.Parameters.AddWithValue("@STKWH", If(sSalesWHouse, ""))
                    mySQLCmd.Parameters.AddWithValue("@CO", If(sDebCo, ""))
                    ' sQuoteTransNo picks the existing row, while sTransNo above supplies the
                    ' number it is given.
                    mySQLCmd.Parameters.AddWithValue("@QUOTETRANSNO", If(sQuoteTransNo, ""))
                    mySQLCmd.Parameters.AddWithValue("@DBACC", If(sDebAccCode, ""))

                ' A delete is keyed on company, quote number sQuoteTransNo, debtor account and
                ' type 'DBQ'. No line rows are touched here.
                Case ActionType.Delete
                    'update header details

                    mySQLCmd = New MySql.Data.MySqlClient.MySqlCommand("DELETE FROM DBQUOTEHD WHERE " & _
                                                                    "CO = @CO AND " & _
                                                                    "TRANSNO = @TRANSNO AND " & _
                                                                    "DBACC = @DBACC AND " & _
                                                                    "TTYPE = " & "'" & "DBQ" & "'", mySQLconn)
                    mySQLCmd.Parameters.AddWithValue("@CO", If(sDebCo, ""))
                    mySQLCmd.Parameters.AddWithValue("@TRANSNO", If(sQuoteTransNo, ""))
                    mySQLCmd.Parameters.AddWithValue("@DBACC", If(sDebAccCode, ""))
            End Select

            ' Zero affected rows counts as failure; for Edit or Delete it means no quote matched
            ' the key. The message is shown and the method exits with False without setting
            ' bError.
            If mySQLCmd.ExecuteNonQuery = 0 Then
                Call clsTopMostMessageBox.Show("Updating of DBQUOTEHD table failed !!!", "UPDATING TRANSACTION HEADER DETAILS", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Exit Function
            End If

            Return True

        Catch excep As Exception
            Call clsTopMostMessageBox.Show("Error: " & excep.Message, _
                                         "Error Number: " & Err.Number.ToString(), _
                                         MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            bError = True
        End Try

    End Function

    ''' <summary>
    ''' Stamps the quote sQuoteTransNo with LINVNO = sTransNo, linking it to the document created
    ''' from it. The affected-row count is not checked, so a missing quote still gives True.
    ''' </summary>
    Private Function DBQUOTEHDDebSaleupdate(SQLTrans As MySql.Data.MySqlClient.MySqlTransaction) As Boolean
        Try

            'update header details
            mySQLCmd.Transaction = SQLTrans

            mySQLCmd = New MySql.Data.MySqlClient.MySqlCommand("UPDATE DBQUOTEHD SET " & _
                                                                    "LINVNO = @LINVNO " & _
                                                                    "WHERE CO = @CO AND " & _
                                                                    "TRANSNO = @TRANSNO AND " & _
                                                                    "DBACC = @DBACC AND " & _
                                                                    "TTYPE = " & "'" & "DBQ" & "'", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@LINVNO", If(sTransNo, ""))
            mySQLCmd.Parameters.AddWithValue("@CO", If(sDebCo, ""))
            mySQLCmd.Parameters.AddWithValue("@TRANSNO", If(sQuoteTransNo, ""))
            mySQLCmd.Parameters.AddWithValue("@DBACC", If(sDebAccCode, ""))
            ' The result of ExecuteNonQuery is ignored, so success here depends only on no
            ' exception being raised.
            mySQLCmd.ExecuteNonQuery()

            Return True

        Catch excep As Exception
            Call clsTopMostMessageBox.Show("Error: " & excep.Message, _
                                         "Error Number: " & Err.Number.ToString(), _
                                         MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            bError = True
        End Try

    End Function

    ''' <summary>
    ''' Closes the sales order header sSalesOrdTransNo once a sale has been written from it: STATUS
    ''' becomes 'C', LINVNO is set to sTransNo and the in-use marker is cleared. Zero affected rows
    ''' means failure.
    ''' </summary>
    Private Function DBSALESORDHDDebSaleupdate(SQLTrans As MySql.Data.MySqlClient.MySqlTransaction) As Boolean
        Dim sSOStatus As String

        ' The initial 'P' is always replaced by 'C' before the statement runs, so this method only
        ' ever writes a closed status.
        sSOStatus = "P"

        Try

            'cash sale is inserted into the sales invoice so can close the sales order
            sSOStatus = "C"

            'update header details
            mySQLCmd.Transaction = SQLTrans

            ' The match is on company, order number, debtor account and type 'DSO'. The status
            ' already on the row does not matter.
            mySQLCmd = New MySql.Data.MySqlClient.MySqlCommand("UPDATE DBSALESORDHD SET " & _
                                                                    "STATUS = @STATUS, " & _
                                                                    "LINVNO = @LINVNO, " & _
                                                                    "INUSEUSERC = '', " & _
                                                                    "INUSEUSERN = '' " & _
                                                                    "WHERE CO = @CO AND " & _
                                                                    "TRANSNO = @TRANSNO AND " & _
                                                                    "DBACC = @DBACC AND " & _
                                                                    "TTYPE = " & "'" & "DSO" & "'", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@STATUS", sSOStatus)
            mySQLCmd.Parameters.AddWithValue("@LINVNO", If(sTransNo, ""))
            mySQLCmd.Parameters.AddWithValue("@CO", If(sDebCo, ""))
            mySQLCmd.Parameters.AddWithValue("@TRANSNO", If(sSalesOrdTransNo, ""))
            mySQLCmd.Parameters.AddWithValue("@DBACC", If(sDebAccCode, ""))
            ' No matching header row means the order was not found, and the method reports it and
            ' returns False.
            If mySQLCmd.ExecuteNonQuery = 0 Then
                Call clsTopMostMessageBox.Show("Updating of DBSALESORDHD table failed !!!", "UPDATING TRANSACTION HEADER DETAILS", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Exit Function
            End If

            Return True

        Catch excep As Exception
            Call clsTopMostMessageBox.Show("Error: " & excep.Message, _
                                         "Error Number: " & Err.Number.ToString(), _
                                         MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            bError = True
        End Try

    End Function

    ''' <summary>
    ''' Delivers grid rows against sales order sSalesOrdTransNo. For each real order line it reads
    ''' the outstanding BALQTY and delivers the smaller of grid quantity and balance. It then lowers
    ''' BALQTY, adds the delivered amount to DELQTY, marks the line 'C' at zero balance and releases
    ''' that amount from stock reservations. Reads go through a second connection, mySQLconn2, which
    ''' is opened here and closed on every exit path.
    ''' </summary>
    Private Function DBSALESORDDTDebSaleupdate(SQLTrans As MySql.Data.MySqlClient.MySqlTransaction, grdSale As DataGridView) As Boolean
        Dim dSaleItemQty As Double
        Dim sSaleItemCode As String
        Dim sSaleItemReadonly As String = "N"
        Dim sSaleItemBarcode As String = ""
        Dim iLineNo As Single
        Dim iRowCount As Integer
        Dim mySQLDataReader As MySql.Data.MySqlClient.MySqlDataReader = Nothing

        'ITEM RELATED FIELDS
        Dim dItemOrdQty As Double
        Dim dItemBalQty As Double
        Dim sItemLineStatus As String = "A"

        Try

            'Open second connection to the database
            mySQLconn2 = New MySql.Data.MySqlClient.MySqlConnection(GlbConst.gsmySQLConnectString)
            ' The lookup reader runs on this separate connection, while the updates below go
            ' through mySQLconn and mySQLStockconn.
            mySQLconn2.Open()

            'reserved qty of the sale item  is updated
            mySQLCmd.Transaction = SQLTrans

            'update detail table and low level stock control
            'dont take notes ( desciptions )
            For iRowCount = 0 To grdSale.RowCount - 1
                ' Every per-row value is reset so that a 'C' status, barcode or quantity from the
                ' previous row cannot carry over.
                dSaleItemQty = 0
                sSaleItemCode = ""
                sSaleItemReadonly = "N"
                sSaleItemBarcode = ""
                iLineNo = 0
                dItemOrdQty = 0
                dItemBalQty = 0
                sItemLineStatus = "A"

                ' Grid cells are read by column name and converted implicitly to the local types,
                ' so CODE, QTY and SALESORDLINE must hold compatible values.
                sSaleItemCode = grdSale.Item("CODE", iRowCount).Value
                dSaleItemQty = grdSale.Item("QTY", iRowCount).Value
                ' The quantity is rounded to three decimals, for example 2.34567 becomes 2.346,
                ' before it is compared with the stored balance.
                dSaleItemQty = Format(dSaleItemQty, "0.000")
                ' SALESORDLINE ties the grid row to a stored order line. A value of 0 marks a row
                ' with no order line, and such rows are skipped below.
                iLineNo = grdSale.Item("SALESORDLINE", iRowCount).Value
                ' Matrix rows are flagged so that the variant reservation is also released. Their
                ' barcode is the item code followed by the size and colour codes; for example,
                ' code SHIRT1 with size L and colour BLU gives SHIRT1LBLU.
                If grdSale.Item("MATRIX", iRowCount).Value = "True" Then
                    sSaleItemReadonly = "Y"
                    sSaleItemBarcode = sSaleItemCode + grdSale.Item("SIZEC", iRowCount).Value + grdSale.Item("COLC", iRowCount).Value
                End If

                ' The skip list covers note rows, MATRIX and PROMDEAL header rows, and rows
                ' without an order line. The notes test is a string range, so any code sorting
                ' between NOTES0 and NOTES99, such as NOTES5 or NOTES10, is skipped.
                If (sSaleItemCode >= "NOTES0" And sSaleItemCode <= "NOTES99") Or sSaleItemCode = "MATRIX" Or sSaleItemCode = "PROMDEAL" Or iLineNo = 0 Then
                    'Do not write out notes
                Else

                    'Get some data for checking before the updating of the line item data
                    mySQLCmd = New MySql.Data.MySqlClient.MySqlCommand("SELECT ORDQTY,BALQTY,DELQTY FROM DBSALESORDDT WHERE " & _
                                                                       "CO = @CO AND " & _
                                                                       "TRANSNO = @TRANSNO AND " & _
                                                                       "DBACC = @DBACC AND " & _
                                                                       "TTYPE = " & "'" & "DSO" & "' AND " & _
                                                                       "LINENO = @LINENO AND " & _
                                                                       " STATUS <> 'X' AND" & _
                                                                       " STATUS <> 'C'", mySQLconn2)
                    ' Only lines whose status is neither 'X' nor 'C' qualify, so a line that was
                    ' cancelled or already completed returns no row.
                    mySQLCmd.Parameters.AddWithValue("@CO", If(sDebCo, ""))
                    mySQLCmd.Parameters.AddWithValue("@TRANSNO", If(sSalesOrdTransNo, ""))
                    mySQLCmd.Parameters.AddWithValue("@DBACC", If(sDebAccCode, ""))
                    mySQLCmd.Parameters.AddWithValue("@LINENO", iLineNo.ToString)

                    mySQLDataReader = mySQLCmd.ExecuteReader

                    ' A missing line aborts the whole delivery. The method closes the reader and
                    ' second connection and returns False so the caller can roll back.
                    If mySQLDataReader.HasRows = False Then
                        Call clsTopMostMessageBox.Show("Debtor sales order line number : " & iLineNo.ToString & " line details has been deleted/completed !!! Please contact the system administrator !!!", _
                                                         "DEBTOR SALES ORDER NUMBER : " & sSalesOrdTransNo & " LINE DETAILS DELETED/COMPLETED", MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000)
                        mySQLDataReader.Close()
                        mySQLconn2.Close()
                        Exit Function
                    End If

                    ' The loop keeps the values computed from the last row read. The lookup key is
                    ' expected to match a single line.
                    While mySQLDataReader.Read

                        With mySQLDataReader

                            ' For example, grid quantity 5 against BALQTY 3 delivers 3, leaves 0
                            ' and sets 'C'. Grid quantity 2 against BALQTY 3 delivers 2, leaves 1
                            ' and keeps 'A'. Over-delivery is capped at the balance.
                            dItemOrdQty = dSaleItemQty

                            'The qty fully delivered depend which one is the smaller value. The balance due value or the Order qty
                            If .Item("BALQTY") < dItemOrdQty Then dItemOrdQty = .Item("BALQTY")

                            dItemBalQty = .Item("BALQTY") - dItemOrdQty
                            If dItemBalQty <= 0 Then
                                dItemBalQty = 0
                                'all items is delivered
                                sItemLineStatus = "C"
                            End If

                        End With

                    End While

                    ' The reader must be closed before mySQLconn2 can run the next row's lookup.
                    mySQLDataReader.Close()

                    'update line quantities
                    mySQLCmd = New MySql.Data.MySqlClient.MySqlCommand("UPDATE DBSALESORDDT SET " & _
                                                                    "STATUS = @STATUS, " & _
                                                                    "BALQTY = @BALQTY, " & _
                                                                    "DELQTY = (DELQTY + @DELQTY)" & _
                                                                    " WHERE " & _
                                                                    "CO = @CO AND " & _
                                                                    "TRANSNO = @TRANSNO AND " & _
                                                                    "DBACC = @DBACC AND " & _
                                                                    "TTYPE = " & "'" & "DSO" & "' AND " & _
                                                                    "LINENO = @LINENO", mySQLconn)
                    ' DELQTY is increased inside SQL, so deliveries from earlier sales add up.
                    ' BALQTY is replaced with the value computed above.
                    mySQLCmd.Parameters.AddWithValue("@STATUS", sItemLineStatus)
                    mySQLCmd.Parameters.AddWithValue("@BALQTY", dItemBalQty)
                    mySQLCmd.Parameters.AddWithValue("@DELQTY", dItemOrdQty)
                    mySQLCmd.Parameters.AddWithValue("@CO", If(sDebCo, ""))
                    mySQLCmd.Parameters.AddWithValue("@TRANSNO", If(sSalesOrdTransNo, ""))
                    mySQLCmd.Parameters.AddWithValue("@DBACC", If(sDebAccCode, ""))
                    mySQLCmd.Parameters.AddWithValue("@LINENO", iLineNo.ToString)
                    ' A failed line update closes the second connection and returns False, leaving
                    ' the caller to roll back the lines already updated in this loop.
                    If mySQLCmd.ExecuteNonQuery = 0 Then
                        Call clsTopMostMessageBox.Show("Updating of DBSALESORDDT table failed !!!", "UPDATING TRANSACTION LINE DETAILS", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        mySQLconn2.Close()
                        Exit Function
                    End If

                    'update stock control details
                    mySQLCmd = New MySql.Data.MySqlClient.MySqlCommand("UPDATE STKMAST SET " & _
                                                                       "RESERVEDQTY = (RESERVEDQTY - @QTY)" & _
                                                                       " WHERE " & _
                                                                       "CO = @CO AND " & _
                                                                       "STCODE = @STCODE", mySQLStockconn)
                    ' The reservation is reduced by the delivered quantity, not the grid quantity,
                    ' so it falls by exactly what the order line gave up. The stock company sStkCo
                    ' and the stock connection are used here.
                    mySQLCmd.Parameters.AddWithValue("@QTY", dItemOrdQty)
                    mySQLCmd.Parameters.AddWithValue("@CO", If(sStkCo, ""))
                    mySQLCmd.Parameters.AddWithValue("@STCODE", If(sSaleItemCode, ""))
                    If mySQLCmd.ExecuteNonQuery = 0 Then
                        ' The caption names the failing item using its grid CODE and DESCR1 so the
                        ' user can find the row.
                        Call clsTopMostMessageBox.Show("Updating of STKMAST table failed !!!", "UPDATING STOCK ITEM : " + grdSale.Item("CODE", iRowCount).Value + _
                                                        " - " + grdSale.Item("DESCR1", iRowCount).Value, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        mySQLconn2.Close()
                        Exit Function
                    End If

                    ' Matrix items also hold a reservation per variant, found by item code plus
                    ' the barcode built above, and it is reduced by the same delivered quantity.
                    If sSaleItemReadonly = "Y" Then
                        mySQLCmd = New MySql.Data.MySqlClient.MySqlCommand("UPDATE STKMASTMATRIX SET " & _
                                                                           "RESERVEDQTY = (RESERVEDQTY - @QTY)" & _
                                                                           " WHERE " & _
                                                                           "CO = @CO AND " & _
                                                                           "STCODE = @STCODE AND " & _
                                                                           "BARCODE = @BARCODE", mySQLStockconn)
                        mySQLCmd.Parameters.AddWithValue("@QTY", dItemOrdQty)
                        mySQLCmd.Parameters.AddWithValue("@CO", If(sStkCo, ""))
                        mySQLCmd.Parameters.AddWithValue("@STCODE", If(sSaleItemCode, ""))
                        mySQLCmd.Parameters.AddWithValue("@BARCODE", If(sSaleItemBarcode, ""))
                        If mySQLCmd.ExecuteNonQuery = 0 Then
                            Call clsTopMostMessageBox.Show("Updating of STKMASTMATRIX table failed !!!", "UPDATING STOCK ITEM : " + grdSale.Item("CODE", iRowCount).Value + _
                                                            " - " + grdSale.Item("DESCR1", iRowCount).Value, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                            mySQLconn2.Close()
                            Exit Function
                        End If
                    End If

                End If
            Next

            ' Reached only when every row was processed; the second connection is closed before
            ' reporting success.
            mySQLconn2.Close()
            Return True

        Catch excep As Exception
            ' The reader and second connection are closed if still open, the error is shown, and
            ' the method falls through to return the default False.
            If mySQLDataReader IsNot Nothing AndAlso Not mySQLDataReader.IsClosed Then mySQLDataReader.Close()
            If mySQLconn2 IsNot Nothing Then mySQLconn2.Close()
            Call clsTopMostMessageBox.Show("Error: " & excep.Message, _
                                         "Error Number: " & Err.Number.ToString(), _
                                         MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try

    End Function

#End Region

End Class
