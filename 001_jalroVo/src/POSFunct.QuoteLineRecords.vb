' Saves a debtor quote's line items and a debtor sales-order header to MySQL, inside a transaction
' the caller supplies. The line routine walks the sale grid row by row and inserts one DBQUOTEDT
' row per grid row, after first clearing the stored lines when editing. As it goes, it adds cost
' and discount figures to class-level totals and records the line count. The header routine reads
' those totals, with the grand and VAT totals, to insert, update or delete a DBSALESORDHD row, so
' the line routine has to run first for the header figures to match the grid. Neither routine
' commits or rolls back; each returns True only when it completes, otherwise False, and an
' exception also sets bError.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports MySql.Data.MySqlClient

Partial Public Class POSFunct

    Private Function DBQUOTEDTDebQuoteupdate(ByVal SQLTrans As MySqlTransaction, ByVal ActType As ActionType, ByVal grdSale As DataGridView) As Boolean
        Try
            ' An edit replaces the stored lines: the old rows are deleted here and all grid rows
            ' are inserted again below. The delete matches on sQuoteTransNo but the inserts carry
            ' sTransNo, so the lines are replaced under the same number only when the two hold the
            ' same value.
            If ActType = ActionType.Edit Then
                mySQLCmd = New MySqlCommand("DELETE FROM DBQUOTEDT " & "WHERE CO = @CO " & "AND TRANSNO = @TRANSNO " & "AND DBACC = @DBACC AND TTYPE = 'DBQ'", mySQLconn)
                mySQLCmd.Parameters.AddWithValue("@CO", If(sDebCo, ""))
                mySQLCmd.Parameters.AddWithValue("@TRANSNO", If(sQuoteTransNo, ""))
                mySQLCmd.Parameters.AddWithValue("@DBACC", If(sDebAccCode, ""))
                ' The delete joins the caller's transaction, so a rollback after a later failed
                ' insert brings the old lines back.
                mySQLCmd.Transaction = SQLTrans
                ' The affected-row count is not checked here, so an edit of a quote with no stored
                ' lines goes ahead.
                mySQLCmd.ExecuteNonQuery()
            End If

            Dim iCounter As Integer
            Dim sStkMatrix As String
            Dim dDiscPerct As Double

            ' Add and Edit insert the grid rows, and Delete removes the stored lines. Any other
            ' action does no database work here, but still returns True and sets iTotInvLines.
            Select Case ActType
                Case ActionType.Add, ActionType.Edit
                    ' An empty grid inserts nothing, adds nothing to the totals and returns True
                    ' with iTotInvLines set to 0.
                    For iCounter = 0 To grdSale.RowCount - 1
                        ' The matrix flag is written as "Y" or "N" and concatenated into the SQL.
                        ' Any cell value that does not compare equal to "True", including an empty
                        ' cell, gives "N".
                        If grdSale.Item("MATRIX", iCounter).Value = "True" Then
                            sStkMatrix = "Y"
                        Else
                            sStkMatrix = "N"
                        End If

                        ' DISCPERCT always holds a percentage. When DISCTYPE is "P", DISCVAL is
                        ' already a percent; otherwise DISCVAL is treated as an amount and
                        ' converted against the unit price. The zero-price branch keeps the code
                        ' from dividing by zero.
                        If grdSale.Item("DISCTYPE", iCounter).Value = "P" Then
                            dDiscPerct = grdSale.Item("DISCVAL", iCounter).Value
                        ElseIf grdSale.Item("UPRICE", iCounter).Value = 0 Then
                            dDiscPerct = 0.0
                        Else
                            ' Format returns a string that is converted back to Double, so the
                            ' percentage is rounded to two places, e.g. DISCVAL 10 and UPRICE 30
                            ' give 10/30*100 = 33.333..., then "33.33", then 33.33.
                            dDiscPerct = Format(grdSale.Item("DISCVAL", iCounter).Value / grdSale.Item("UPRICE", iCounter).Value * 100, "0.00")
                        End If

                        ' Most values are bound as parameters, but TTYPE, the dates and times, the
                        ' matrix flag and the discount percent are concatenated into the text.
                        ' DATE comes from dTransDate, while TIME, USERDATE and USERTIME come from
                        ' separate reads of Now.
                        mySQLCmd = New MySqlCommand("INSERT INTO DBQUOTEDT (CO,TRANSNO,TTYPE,DBACC,DATE,TIME,USERC," _
                                                                & "USERDATE,USERTIME,STCODE,DESCR1,DESCR2,LINENO,QTY,COSTEXCL,COSTINCL," _
                                                                & "SPRICE,NETTSPRICEEX,NETTSPRICEIN,DISCAMNT,TOTAL,TAXIND,TAXC,TAXPCT,VATAMNT,SERVITM," _
                                                                & "MATRIX,SIZEC,COLC,DEPC,ONPROMO,ITEMCOMM,REPC,REPN,STKWH,PRINTBOLD,DISCTYPE,DISCPERCT," _
                                                                & "TILEITEM,SQMBOX,BOXES) VALUES(" _
                                                                & "@CO," _
                                                                & "@TRANSNO,'" _
                                                                & "DBQ" & "'," _
                                                                & "@DBACC,'" _
                                                                & Format(dTransDate, "yyyy-MM-dd") & "','" _
                                                                & Format(Now, "HH:mm:ss") & "'," _
                                                                & "@USERC,'" _
                                                                & Format(Now, "yyyy-MM-dd") & "','" _
                                                                & Format(Now, "HH:mm:ss") & "'," _
                                                                & "@STCODE," _
                                                                & "@DESCR1," _
                                                                & "@DESCR2," _
                                                                & "@LINENUM," _
                                                                & "@QTY, " _
                                                                & "@COSTEXCL," _
                                                                & "@COSTINCL," _
                                                                & "@SPRICE," _
                                                                & "@NETTSPRICEEX, " _
                                                                & "@NETTSPRICEIN," _
                                                                & "@DISCAMNT," _
                                                                & "@TOTAL," _
                                                                & "@TAXIND," _
                                                                & "@TAXC," _
                                                                & "@TAXPCT," _
                                                                & "@VATAMNT," _
                                                                & "@SERVITM,'" _
                                                                & sStkMatrix & "'," _
                                                                & "@SIZEC," _
                                                                & "@COLC," _
                                                                & "@DEPC," _
                                                                & "@ONPROMO," _
                                                                & "@ITEMCOMM," _
                                                                & "@REPC," _
                                                                & "@REPN," _
                                                                & "@STKWH," _
                                                                & "@PRINTBOLD," _
                                                                & "@DISCTYPE," _
                                                                & dDiscPerct.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," _
                                                                & "@TILEITEM," _
                                                                & "@SQMBOX," _
                                                                & "@BOXES)", mySQLconn, SQLTrans)
                        ' Every placeholder in the INSERT needs a matching parameter. @LINENUM
                        ' feeds the LINENO column.
                        mySQLCmd.Parameters.AddWithValue("@CO", If(sDebCo, ""))
                        mySQLCmd.Parameters.AddWithValue("@TRANSNO", If(sTransNo, ""))
                        mySQLCmd.Parameters.AddWithValue("@DBACC", If(sDebAccCode, ""))
                        mySQLCmd.Parameters.AddWithValue("@USERC", If(gsUserCode, ""))
                        ' Convert.ToString turns a Nothing or DBNull cell into an empty string, so
                        ' these text columns tolerate blank cells.
                        mySQLCmd.Parameters.AddWithValue("@STCODE", Convert.ToString(grdSale.Item("CODE", iCounter).Value))
                        mySQLCmd.Parameters.AddWithValue("@DESCR1", Convert.ToString(grdSale.Item("DESCR1", iCounter).Value))
                        mySQLCmd.Parameters.AddWithValue("@DESCR2", Convert.ToString(grdSale.Item("DESCR2", iCounter).Value))
                        mySQLCmd.Parameters.AddWithValue("@TAXIND", If(sVATIndicator, ""))
                        mySQLCmd.Parameters.AddWithValue("@TAXC", Convert.ToString(grdSale.Item("TAXCODE", iCounter).Value))
                        mySQLCmd.Parameters.AddWithValue("@SERVITM", Convert.ToString(grdSale.Item("SERVITEM", iCounter).Value))
                        ' These seven cells are read with .ToString directly, so a cell whose
                        ' Value is Nothing raises an exception. That exception is handled by the
                        ' Catch at the end of the method.
                        mySQLCmd.Parameters.AddWithValue("@SIZEC", grdSale.Item("SIZEC", iCounter).Value.ToString)
                        mySQLCmd.Parameters.AddWithValue("@COLC", grdSale.Item("COLC", iCounter).Value.ToString)
                        mySQLCmd.Parameters.AddWithValue("@DEPC", grdSale.Item("DEPC", iCounter).Value.ToString)
                        mySQLCmd.Parameters.AddWithValue("@ONPROMO", grdSale.Item("ONPROMO", iCounter).Value.ToString)
                        mySQLCmd.Parameters.AddWithValue("@ITEMCOMM", grdSale.Item("ITEMCOMM", iCounter).Value.ToString)
                        mySQLCmd.Parameters.AddWithValue("@REPC", grdSale.Item("REPC", iCounter).Value.ToString)
                        mySQLCmd.Parameters.AddWithValue("@REPN", grdSale.Item("REPN", iCounter).Value.ToString)
                        mySQLCmd.Parameters.AddWithValue("@STKWH", If(sSalesWHouse, ""))
                        mySQLCmd.Parameters.AddWithValue("@PRINTBOLD", Convert.ToString(grdSale.Item("BOLD", iCounter).Value))
                        mySQLCmd.Parameters.AddWithValue("@DISCTYPE", Convert.ToString(grdSale.Item("DISCTYPE", iCounter).Value))
                        mySQLCmd.Parameters.AddWithValue("@TILEITEM", Convert.ToString(grdSale.Item("TILEITEM", iCounter).Value))
                        ' Numeric cells are passed as the raw cell object, so AddWithValue takes
                        ' the parameter type from whatever runtime type the cell holds.
                        mySQLCmd.Parameters.AddWithValue("@LINENUM", grdSale.Item("LINE", iCounter).Value)
                        mySQLCmd.Parameters.AddWithValue("@QTY", grdSale.Item("QTY", iCounter).Value)
                        mySQLCmd.Parameters.AddWithValue("@COSTEXCL", grdSale.Item("COSTEXCL", iCounter).Value)
                        mySQLCmd.Parameters.AddWithValue("@COSTINCL", grdSale.Item("COSTINCL", iCounter).Value)
                        ' The grid's unit price (UPRICE) is stored in the SPRICE column.
                        mySQLCmd.Parameters.AddWithValue("@SPRICE", grdSale.Item("UPRICE", iCounter).Value)
                        mySQLCmd.Parameters.AddWithValue("@NETTSPRICEEX", grdSale.Item("NETTSELLEXCL", iCounter).Value)
                        mySQLCmd.Parameters.AddWithValue("@NETTSPRICEIN", grdSale.Item("NETTSELLINCL", iCounter).Value)
                        mySQLCmd.Parameters.AddWithValue("@DISCAMNT", grdSale.Item("DISCAMNT", iCounter).Value)
                        mySQLCmd.Parameters.AddWithValue("@TOTAL", grdSale.Item("TOTAL", iCounter).Value)
                        mySQLCmd.Parameters.AddWithValue("@TAXPCT", grdSale.Item("TAXPERCT", iCounter).Value)
                        mySQLCmd.Parameters.AddWithValue("@VATAMNT", grdSale.Item("VATVAL", iCounter).Value)
                        mySQLCmd.Parameters.AddWithValue("@SQMBOX", grdSale.Item("SQMBOX", iCounter).Value)
                        mySQLCmd.Parameters.AddWithValue("@BOXES", grdSale.Item("BOXES", iCounter).Value)
                        ' Per-unit cost times quantity is rounded to two places and added to the
                        ' running total, e.g. COSTEXCL 10.125 and QTY 2 add 20.25. The header
                        ' routine reads these totals. They are added before the insert runs, so a
                        ' row whose insert fails has already been counted.
                        dTotCostExcl = dTotCostExcl + Format(grdSale.Item("COSTEXCL", iCounter).Value * grdSale.Item("QTY", iCounter).Value, "0.00")
                        dTotCostIncl = dTotCostIncl + Format(grdSale.Item("COSTINCL", iCounter).Value * grdSale.Item("QTY", iCounter).Value, "0.00")
                        ' The discount total multiplies DISCAMNT by quantity, which treats
                        ' DISCAMNT as a per-unit amount.
                        dLineDiscTotal = dLineDiscTotal + Format(grdSale.Item("DISCAMNT", iCounter).Value * grdSale.Item("QTY", iCounter).Value, "0.00")

                        ' An insert that affects no rows counts as failure. The function returns
                        ' False without setting bError, and rows inserted earlier stay in the
                        ' transaction for the caller to handle.
                        If mySQLCmd.ExecuteNonQuery = 0 Then
                            clsTopMostMessageBox.Show("Updating of DBQUOTEDT table failed !!!", "UPDATING TRANSACTION LINE DETAILS",
                                   MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                            Exit Function
                        End If
                    Next

                ' A full delete uses the same key as the edit pre-delete. Unlike that pre-delete,
                ' removing zero rows here is reported as a failure.
                Case ActionType.Delete
                    mySQLCmd = New MySqlCommand("DELETE FROM DBQUOTEDT " & "WHERE CO = @CO " & "AND TRANSNO = @TRANSNO " & "AND DBACC = @DBACC AND TTYPE = 'DBQ'", mySQLconn, SQLTrans)
                    mySQLCmd.Parameters.AddWithValue("@CO", If(sDebCo, ""))
                    mySQLCmd.Parameters.AddWithValue("@TRANSNO", If(sQuoteTransNo, ""))
                    mySQLCmd.Parameters.AddWithValue("@DBACC", If(sDebAccCode, ""))

                    If mySQLCmd.ExecuteNonQuery = 0 Then
                        clsTopMostMessageBox.Show("Updating of DBQUOTEDT table failed !!!", "DELETING TRANSACTION LINE DETAILS",
                               MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        Exit Function
                    End If
            End Select

            ' The result is set only after all the work succeeds. iTotInvLines takes the grid's
            ' row count in every successful case, including Delete, and the header routine writes
            ' it to ORDLINES.
            DBQUOTEDTDebQuoteupdate = True
            iTotInvLines = grdSale.RowCount

        Catch ex As Exception
            ' Err.Number reports the VB error number for the caught exception. bError flags the
            ' failure for the caller, and the function returns False because its result was never
            ' set.
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            bError = True
        End Try

    End Function

    ''' <summary>
    ''' Writes the sales-order header from class-level state rather than from parameters. It reads
    ''' the customer fields and the totals built up by the line routine (cost, discount and line
    ''' count), together with dGrandTotal and dVATTotal. It returns True only when the single
    ''' statement it runs changes at least one row.
    ''' </summary>
    Private Function DBSALESORDHDDebSalesOrdupdate(ByVal SQLTrans As MySqlTransaction, ByVal ActType As ActionType) As Boolean
        Try
            Dim dTotProfit As Double
            ' Profit is the VAT-inclusive grand total minus VAT minus the cost excluding VAT, e.g.
            ' 1150 - 150 - 700 = 300. The Format round trip then rounds it to two decimals.
            dTotProfit = dGrandTotal - dVATTotal - dTotCostExcl
            dTotProfit = Format(dTotProfit, "0.00")

            Select Case ActType
                ' Add and Split both create a new header with TRANSNO2 set to '0' and TTYPE 'DSO',
                ' numbered by sTransNo.
                Case ActionType.Add, ActionType.Split
                    ' The totals are concatenated with InvariantCulture so they always use "." as
                    ' the decimal point whatever the machine's locale, e.g. 1234.5 becomes
                    ' "1234.5", never "1234,5". DELTIME takes only the time part of dDelTime, and
                    ' the till number is stored as quoted text.
                    mySQLCmd = New MySqlCommand("INSERT INTO DBSALESORDHD (CO,TRANSNO,TRANSNO2,TTYPE,DBACC,DATE,TIME," _
                                              & "VALIDDATE,DELDATE,DELTIME," _
                                              & "USERC,USERDATE,USERTIME,TILLNO,TAXIND," _
                                              & "DBNAME,STADDR1,STADDR2,STADDR3,STADDR4," _
                                              & "CONTACT,TEL,FAX,CELL,EMAIL,VATNO,ORDLINES," _
                                              & "TOTINCL,COSTEXCL,COSTINCL,PROFIT,DISCTOT,VATTOT," _
                                              & "ACCPERIOD,REF1,REF2,DELCODE,REPC,REPN,STKWH) " _
                                                          & "VALUES(@CO," _
                                                                       & "@TRANSNO,'" _
                                                                       & "0','" _
                                                                       & "DSO'," _
                                                                       & "@DBACC,'" _
                                                                       & Format(dTransDate, "yyyy-MM-dd") & "','" _
                                                                       & Format(Now, "HH:mm:ss") & "','" _
                                                                       & Format(dDebQteOrdValidDate, "yyyy-MM-dd") & "','" _
                                                                       & Format(dDelDate, "yyyy-MM-dd") & "','" _
                                                                       & Format(dDelTime, "HH:mm:ss") & "'," _
                                                                       & "@USERC,'" _
                                                                       & Format(Now, "yyyy-MM-dd") & "','" _
                                                                       & Format(Now, "HH:mm:ss") & "','" _
                                                                       & giTillNo.ToString & "'," _
                                                                       & "@TAXIND," _
                                                                       & "@DBNAME," _
                                                                       & "@STADDR1," _
                                                                       & "@STADDR2," _
                                                                       & "@STADDR3," _
                                                                       & "@STADDR4," _
                                                                       & "@CONTACT," _
                                                                       & "@TEL," _
                                                                       & "@FAX," _
                                                                       & "@CELL," _
                                                                       & "@EMAIL," _
                                                                       & "@VATNO," _
                                                                       & iTotInvLines.ToString & "," _
                                                                       & dGrandTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," _
                                                                       & dTotCostExcl.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," _
                                                                       & dTotCostIncl.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " _
                                                                       & dTotProfit.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," _
                                                                       & dLineDiscTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," _
                                                                       & dVATTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," _
                                                                       & "@ACCPERIOD," _
                                                                       & "@REF1," _
                                                                       & "@REF2," _
                                                                       & "@DELCODE," _
                                                                       & "@REPC," _
                                                                       & "@REPN," _
                                                                       & "@STKWH)", mySQLconn)
                    ' Text fields are bound as parameters, and a Nothing string field is stored as
                    ' an empty string.
                    mySQLCmd.Parameters.AddWithValue("@CO", If(sDebCo, ""))
                    mySQLCmd.Parameters.AddWithValue("@TRANSNO", If(sTransNo, ""))
                    mySQLCmd.Parameters.AddWithValue("@DBACC", If(sDebAccCode, ""))
                    mySQLCmd.Parameters.AddWithValue("@USERC", If(gsUserCode, ""))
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
                    mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", If(gsSystemAccPeriod, ""))
                    mySQLCmd.Parameters.AddWithValue("@REF1", If(sDebRef, ""))
                    mySQLCmd.Parameters.AddWithValue("@REF2", If(sDebRef2, ""))
                    mySQLCmd.Parameters.AddWithValue("@DELCODE", If(sDebDelMethod, ""))
                    mySQLCmd.Parameters.AddWithValue("@REPC", If(sRepCode, ""))
                    mySQLCmd.Parameters.AddWithValue("@REPN", If(sRepName, ""))
                    mySQLCmd.Parameters.AddWithValue("@STKWH", If(sSalesWHouse, ""))
                ' Edit finds the existing order by sSalesOrdTransNo and can renumber it to
                ' sTransNo, setting TRANSNO2 from sSalesOrdTransNo2. It also blanks the in-use
                ' user columns and resets RECVD, PICKED and DISPATCHED to NULL, which clears those
                ' stages for the edited order. TAXIND is not part of this update.
                Case ActionType.Edit
                    mySQLCmd = New MySqlCommand("UPDATE DBSALESORDHD SET TRANSNO =  @TRANSNO, " _
                                              & "TRANSNO2 = @TRANSNO2,  " _
                                              & "DATE = '" & Format(dTransDate, "yyyy-MM-dd") & "', " _
                                              & "TIME = '" & Format(Now, "HH:mm:ss") & "', " _
                                              & "VALIDDATE = '" & Format(dDebQteOrdValidDate, "yyyy-MM-dd") & "', " _
                                              & "DELDATE = '" & Format(dDelDate, "yyyy-MM-dd") & "', " _
                                              & "DELTIME = '" & Format(dDelTime, "HH:mm:ss") & "', " _
                                              & "USERC = @USERC, " _
                                              & "USERDATE = '" & Format(Now, "yyyy-MM-dd") & "', " _
                                              & "USERTIME = '" & Format(Now, "HH:mm:ss") & "', " _
                                              & "TILLNO = '" & giTillNo.ToString & "', " _
         & "DBNAME = @DBNAME, " _
         & "STADDR1 = @STADDR1, " _
         & "STADDR2 = @STADDR2, " _
         & "STADDR3 = @STADDR3, " _
         & "STADDR4 = @STADDR4, " _
         & "CONTACT = @CONTACT, " _
         & "TEL = @TEL, " _
         & "FAX = @FAX, " _
         & "CELL = @CELL, " _
         & "EMAIL = @EMAIL, " _
         & "VATNO = @VATNO, " _
                                              & "ORDLINES = " & iTotInvLines.ToString & ", " _
                                              & "TOTINCL = " & dGrandTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " _
                                              & "COSTEXCL = " & dTotCostExcl.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " _
                                              & "COSTINCL = " & dTotCostIncl.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " _
                                              & "PROFIT = " & dTotProfit.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " _
                                              & "DISCTOT = " & dLineDiscTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " _
                                              & "VATTOT = " & dVATTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " _
                                              & "ACCPERIOD = @ACCPERIOD, " _
                                              & "REF1 = @REF1, " _
                                              & "REF2 = @REF2, " _
                                              & "DELCODE = @DELCODE, " _
                                              & "REPC = @REPC, " _
                                              & "REPN = @REPN, " _
                                              & "STKWH =@STKWH, " _
& "INUSEUSERC = '', " _
& "INUSEUSERN = '', " _
& "RECVD = NULL, " _
& "PICKED = NULL, " _
& "DISPATCHED = NULL " _
                                              & "WHERE CO = @CO " _
                                              & "AND TRANSNO = @ORDTRANSNO " _
                                              & "AND DBACC = @DBACC AND TTYPE = 'DSO'", mySQLconn)
                    ' @TRANSNO is the new number written to the row, while @ORDTRANSNO, added
                    ' further down, is the number used to find it.
                    mySQLCmd.Parameters.AddWithValue("@TRANSNO", If(sTransNo, ""))
                    mySQLCmd.Parameters.AddWithValue("@TRANSNO2", If(sSalesOrdTransNo2, ""))
                    mySQLCmd.Parameters.AddWithValue("@USERC", If(gsUserCode, ""))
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
                    mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", If(gsSystemAccPeriod, ""))
                    mySQLCmd.Parameters.AddWithValue("@REF1", If(sDebRef, ""))
                    mySQLCmd.Parameters.AddWithValue("@REF2", If(sDebRef2, ""))
                    mySQLCmd.Parameters.AddWithValue("@DELCODE", If(sDebDelMethod, ""))
                    mySQLCmd.Parameters.AddWithValue("@REPC", If(sRepCode, ""))
                    mySQLCmd.Parameters.AddWithValue("@REPN", If(sRepName, ""))
                    mySQLCmd.Parameters.AddWithValue("@STKWH", If(sSalesWHouse, ""))
                    mySQLCmd.Parameters.AddWithValue("@CO", If(sDebCo, ""))
                    mySQLCmd.Parameters.AddWithValue("@ORDTRANSNO", If(sSalesOrdTransNo, ""))
                    mySQLCmd.Parameters.AddWithValue("@DBACC", If(sDebAccCode, ""))

                ' Delete removes the header matching sSalesOrdTransNo, the same key the Edit
                ' branch searches on.
                Case ActionType.Delete
                    mySQLCmd = New MySqlCommand("DELETE FROM DBSALESORDHD " _
                                              & "WHERE CO = @CO " _
                                              & "AND TRANSNO = @TRANSNO " _
                                              & "AND DBACC = @DBACC AND TTYPE = 'DSO'", mySQLconn)
                    mySQLCmd.Parameters.AddWithValue("@CO", If(sDebCo, ""))
                    mySQLCmd.Parameters.AddWithValue("@TRANSNO", If(sSalesOrdTransNo, ""))
                    mySQLCmd.Parameters.AddWithValue("@DBACC", If(sDebAccCode, ""))
            End Select

            ' The transaction is attached once here, after the Select, so whichever command was
            ' built runs inside the caller's transaction.
            mySQLCmd.Transaction = SQLTrans
            ' No affected rows counts as failure, for example an Edit or Delete whose key matches
            ' no DSO header. The function then returns False without setting bError.
            If mySQLCmd.ExecuteNonQuery = 0 Then
                clsTopMostMessageBox.Show("Updating of DBSALESORDHD table failed !!!", "UPDATING TRANSACTION HEADER DETAILS", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Exit Function
            End If

            ' The result is set only after the statement reports at least one changed row.
            DBSALESORDHDDebSalesOrdupdate = True


        Catch ex As Exception
            ' As in the line routine, the caught error is shown with its VB error number and
            ' bError is set; the result stays False.
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            bError = True
        End Try

    End Function

End Class
