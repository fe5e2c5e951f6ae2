' Writes the line items of a sales order held in a grid into DBSALESORDDT, and reads a debtor
' quotation header from DBQUOTEHD. The line writer runs inside a transaction the caller supplies,
' on the shared mySQLconn field. It also fills class-level totals and a line count. The header
' reader opens its own connection through that same field. It either passes the header fields back
' through ByRef arguments or works out the next revision number of the quotation. Both methods
' report failure by returning False and showing a top-most message box. An exception also sets
' bError.
Imports MySql.Data.MySqlClient
Imports System.Globalization

Partial Public Class POSFunct

    ''' <summary>
    ''' Returns True only when every step succeeds. A failed insert leaves the function through Exit
    ''' Function before the return value is set, so the caller gets False. The function neither
    ''' commits nor rolls back SQLTrans; the caller owns the transaction. mySQLconn must be the
    ''' connection SQLTrans was started on.
    ''' </summary>
    Private Function DBSALESORDDTDebSalesOrdupdate(ByVal SQLTrans As MySqlTransaction, ByVal ActType As ActionType, ByVal grdSale As System.Windows.Forms.DataGridView) As Boolean

        Dim sVatInd As String
        Dim dDiscPrct As Double

        Try

            ' An edit works by deleting the stored lines and re-inserting every grid row. Both
            ' steps run in the same transaction, so a rollback by the caller brings the old lines
            ' back. The delete matches on sSalesOrdTransNo, while the inserts below use sTransNo.
            If ActType = ActionType.Edit Then
                'Delete All Existing Lines before doing Update of existing Transaction
                mySQLCmd = New MySqlCommand("DELETE FROM DBSALESORDDT WHERE CO = @CO AND TRANSNO = @TRANSNO AND DBACC = @DBACC AND TTYPE = 'DSO'", mySQLconn)
                mySQLCmd.Parameters.AddWithValue("@CO", sDebCo)
                mySQLCmd.Parameters.AddWithValue("@TRANSNO", sSalesOrdTransNo)
                mySQLCmd.Parameters.AddWithValue("@DBACC", sDebAccCode)
                mySQLCmd.Transaction = SQLTrans
                mySQLCmd.ExecuteNonQuery()
            End If


            ' Add, Edit and Split insert one row per grid row. Delete removes the stored lines and
            ' inserts nothing. Any other ActionType skips both branches but still returns True.
            Select Case ActType

                Case ActionType.Add, ActionType.Edit, ActionType.Split
                    For i As Integer = 0 To grdSale.RowCount - 1
                        ' A MATRIX cell equal to "True" is stored as "Y" and anything else as "N".
                        ' The stored value goes into the MATRIX column, not TAXIND.
                        If grdSale.Item("MATRIX", i).Value = "True" Then
                            sVatInd = "Y"
                        Else
                            sVatInd = "N"
                        End If

                        ' DISCPERCT is always stored as a percentage. With DISCTYPE "P", DISCVAL
                        ' is already a percentage and is used as it is. Otherwise DISCVAL is an
                        ' amount and is turned into a percentage of UPRICE, rounded to two
                        ' decimals. Example: DISCVAL 15 and UPRICE 200 give 15 / 200 * 100 = 7.5,
                        ' stored as 7.50.
                        If grdSale.Item("DISCTYPE", i).Value = "P" Then
                            dDiscPrct = CDbl(grdSale.Item("DISCVAL", i).Value)
                        Else
                            ' A zero unit price gives a 0% discount instead of dividing by zero.
                            If grdSale.Item("UPRICE", i).Value = 0 Then
                                dDiscPrct = 0
                            Else
                                dDiscPrct = Format(grdSale.Item("DISCVAL", i).Value / grdSale.Item("UPRICE", i).Value * 100, "0.00")
                            End If
                        End If

                        ' TTYPE is fixed to 'DSO' in the SQL text. The same value is used in the
                        ' deletes, so a re-save finds and replaces exactly these rows.
                        mySQLCmd = New MySqlCommand("INSERT INTO DBSALESORDDT " &
                                                    "(CO," &
                                                    "TRANSNO," &
                                                    "TTYPE," &
                                                    "DBACC," &
                                                    "DATE," &
                                                    "TIME," &
                                                    "USERC," &
                                                    "USERDATE," &
                                                    "USERTIME," &
                                                    "STCODE," &
                                                    "DESCR1," &
                                                    "DESCR2," &
                                                    "LINENO," &
                                                    "ORDQTY," &
                                                    "BALQTY," &
                                                    "COSTEXCL," &
                                                    "COSTINCL," &
                                                    "SPRICE," &
                                                    "NETTSPRICEEX," &
                                                    "NETTSPRICEIN," &
                                                    "DISCAMNT," &
                                                    "TOTAL," &
                                                    "TAXIND," &
                                                    "TAXC," &
                                                    "TAXPCT," &
                                                    "VATAMNT," &
                                                    "SERVITM," &
                                                    "MATRIX," &
                                                    "SIZEC," &
                                                    "COLC," &
                                                    "DEPC," &
                                                    "ONPROMO," &
                                                    "ITEMCOMM," &
                                                    "REPC," &
                                                    "REPN," &
                                                    "STKWH," &
                                                    "PRINTBOLD," &
                                                    "DISCTYPE," &
                                                    "DISCPERCT," &
                                                    "TILEITEM," &
                                                    "SQMBOX," &
                                                    "BOXES)" &
                                                    " VALUES(" &
                                                    "@CO,@TRANSNO,'DSO',@DBACC,@DATE,@TIME,@USERC,@USERDATE,@USERTIME," &
                                                    "@STCODE,@DESCR1,@DESCR2,@LINENO,@ORDQTY,@BALQTY,@COSTEXCL,@COSTINCL," &
                                                    "@SPRICE,@NETTSPRICEEX,@NETTSPRICEIN,@DISCAMNT,@TOTAL,@TAXIND,@TAXC," &
                                                    "@TAXPCT,@VATAMNT,@SERVITM,@MATRIX,@SIZEC,@COLC,@DEPC,@ONPROMO,@ITEMCOMM," &
                                                    "@REPC,@REPN,@STKWH,@PRINTBOLD,@DISCTYPE,@DISCPERCT,@TILEITEM,@SQMBOX,@BOXES)", mySQLconn)

                        With mySQLCmd.Parameters
                            .AddWithValue("@CO", sDebCo)
                            .AddWithValue("@TRANSNO", sTransNo)
                            .AddWithValue("@DBACC", sDebAccCode)
                            ' Dates and times are sent as text in yyyy-MM-dd and HH:mm:ss form.
                            ' Now() is read separately for each of the three user and time fields.
                            .AddWithValue("@DATE", Format(dTransDate, "yyyy-MM-dd"))
                            .AddWithValue("@TIME", Format(Now(), "HH:mm:ss"))
                            .AddWithValue("@USERC", gsUserCode)
                            .AddWithValue("@USERDATE", Format(Now(), "yyyy-MM-dd"))
                            .AddWithValue("@USERTIME", Format(Now(), "HH:mm:ss"))
                            .AddWithValue("@STCODE", Convert.ToString(grdSale.Item("CODE", i).Value))
                            .AddWithValue("@DESCR1", Convert.ToString(grdSale.Item("DESCR1", i).Value))
                            .AddWithValue("@DESCR2", Convert.ToString(grdSale.Item("DESCR2", i).Value))
                            ' LINE, SIZEC, COLC, DEPC, ONPROMO, ITEMCOMM and REPC/REPN are
                            ' converted with .Value.ToString. An empty cell (Nothing) throws here
                            ' and ends in the Catch. The columns that use Convert.ToString give an
                            ' empty string for Nothing instead.
                            .AddWithValue("@LINENO", grdSale.Item("LINE", i).Value.ToString)
                            ' Numeric cells are turned to text with the invariant culture, so the
                            ' decimal separator is always a dot, whatever the regional settings.
                            ' ORDQTY and BALQTY both start as the grid quantity.
                            .AddWithValue("@ORDQTY", Convert.ToString(grdSale.Item("QTY", i).Value, CultureInfo.InvariantCulture))
                            .AddWithValue("@BALQTY", Convert.ToString(grdSale.Item("QTY", i).Value, CultureInfo.InvariantCulture))
                            .AddWithValue("@COSTEXCL", Convert.ToString(grdSale.Item("COSTEXCL", i).Value, CultureInfo.InvariantCulture))
                            .AddWithValue("@COSTINCL", Convert.ToString(grdSale.Item("COSTINCL", i).Value, CultureInfo.InvariantCulture))
                            .AddWithValue("@SPRICE", Convert.ToString(grdSale.Item("UPRICE", i).Value, CultureInfo.InvariantCulture))
                            .AddWithValue("@NETTSPRICEEX", Convert.ToString(grdSale.Item("NETTSELLEXCL", i).Value, CultureInfo.InvariantCulture))
                            .AddWithValue("@NETTSPRICEIN", Convert.ToString(grdSale.Item("NETTSELLINCL", i).Value, CultureInfo.InvariantCulture))
                            .AddWithValue("@DISCAMNT", Convert.ToString(grdSale.Item("DISCAMNT", i).Value, CultureInfo.InvariantCulture))
                            .AddWithValue("@TOTAL", Convert.ToString(grdSale.Item("TOTAL", i).Value, CultureInfo.InvariantCulture))
                            ' TAXIND comes from the class-level sVATIndicator, not from the grid.
                            ' DebtorQuoteHeaderDetails sets it when it loads header details.
                            .AddWithValue("@TAXIND", sVATIndicator)
                            .AddWithValue("@TAXC", Convert.ToString(grdSale.Item("TAXCODE", i).Value))
                            .AddWithValue("@TAXPCT", Convert.ToString(grdSale.Item("TAXPERCT", i).Value, CultureInfo.InvariantCulture))
                            .AddWithValue("@VATAMNT", Convert.ToString(grdSale.Item("VATVAL", i).Value, CultureInfo.InvariantCulture))
                            .AddWithValue("@SERVITM", Convert.ToString(grdSale.Item("SERVITEM", i).Value))
                            .AddWithValue("@MATRIX", sVatInd)
                            .AddWithValue("@SIZEC", grdSale.Item("SIZEC", i).Value.ToString)
                            .AddWithValue("@COLC", grdSale.Item("COLC", i).Value.ToString)
                            .AddWithValue("@DEPC", grdSale.Item("DEPC", i).Value.ToString)
                            .AddWithValue("@ONPROMO", grdSale.Item("ONPROMO", i).Value.ToString)
                            .AddWithValue("@ITEMCOMM", grdSale.Item("ITEMCOMM", i).Value.ToString)
                            .AddWithValue("@REPC", grdSale.Item("REPC", i).Value.ToString)
                            .AddWithValue("@REPN", grdSale.Item("REPN", i).Value.ToString)
                            ' Every line gets the same stock warehouse, sSalesWHouse, whatever the
                            ' grid holds.
                            .AddWithValue("@STKWH", sSalesWHouse)
                            .AddWithValue("@PRINTBOLD", Convert.ToString(grdSale.Item("BOLD", i).Value))
                            .AddWithValue("@DISCTYPE", Convert.ToString(grdSale.Item("DISCTYPE", i).Value))
                            .AddWithValue("@DISCPERCT", dDiscPrct)
                            .AddWithValue("@TILEITEM", Convert.ToString(grdSale.Item("TILEITEM", i).Value))
                            .AddWithValue("@SQMBOX", Convert.ToString(grdSale.Item("SQMBOX", i).Value, CultureInfo.InvariantCulture))
                            .AddWithValue("@BOXES", Convert.ToString(grdSale.Item("BOXES", i).Value, CultureInfo.InvariantCulture))
                        End With
                        mySQLCmd.Transaction = SQLTrans

                        ' These class-level totals are only added to, never reset here, so the
                        ' caller must zero them before a save. Each line's cost times quantity is
                        ' rounded to two decimals before it is added. Example: cost 10.5 and
                        ' quantity 3 add 31.50. The sums are built before the insert below runs.
                        dTotCostExcl = dTotCostExcl + (CDbl(Format(grdSale.Item("COSTEXCL", i).Value * grdSale.Item("QTY", i).Value, "0.00")))
                        dTotCostIncl = dTotCostIncl + (CDbl(Format(grdSale.Item("COSTINCL", i).Value * grdSale.Item("QTY", i).Value, "0.00")))
                        dLineDiscTotal = dLineDiscTotal + (CDbl(Format(grdSale.Item("DISCAMNT", i).Value * grdSale.Item("QTY", i).Value, "0.00")))

                        ' ExecuteNonQuery returns the number of affected rows. Zero converts to
                        ' False, which is treated as a failed insert and stops the loop.
                        If mySQLCmd.ExecuteNonQuery Then
                        Else
                            clsTopMostMessageBox.Show("Updating of DBSALESORDDT table failed !!!", "UPDATING TRANSACTION LINE DETAILS", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                            Exit Function
                        End If
                    Next

                ' The Delete branch runs the same statement as the edit pre-delete. It matches on
                ' sSalesOrdTransNo, company and debtor account.
                Case ActionType.Delete
                    mySQLCmd = New MySqlCommand("DELETE FROM DBSALESORDDT WHERE CO = @CO AND TRANSNO = @TRANSNO AND DBACC = @DBACC AND TTYPE = 'DSO'", mySQLconn)
                    mySQLCmd.Parameters.AddWithValue("@CO", sDebCo)
                    mySQLCmd.Parameters.AddWithValue("@TRANSNO", sSalesOrdTransNo)
                    mySQLCmd.Parameters.AddWithValue("@DBACC", sDebAccCode)
                    mySQLCmd.Transaction = SQLTrans
                    mySQLCmd.ExecuteNonQuery()

            End Select

            DBSALESORDDTDebSalesOrdupdate = True

            ' Records how many grid rows were handled. This is set in the Delete case too, and
            ' only when no exception occurred.
            iTotInvLines = grdSale.RowCount

        Catch ex As Exception
            ' On an exception the function returns False and sets the shared bError flag. The
            ' transaction is left for the caller to deal with.
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            bError = True
        End Try

    End Function

    ''' <summary>
    ''' Runs in one of two modes. With GetDetails True, it copies the header fields into the ByRef
    ''' arguments and sVATIndicator. When editing with GetDetails False, it instead works out the
    ''' next revision number in sTransNo and sQuoteTransNo2. It returns True only when the header
    ''' exists and is not marked deleted.
    ''' </summary>
    Public Function DebtorQuoteHeaderDetails(ByVal DebCo As String, ByVal AccCode As String, ByVal QuoteTransNo As String, ByVal ActType As ActionType, ByRef GetDetails As Boolean, ByRef AccName As String, ByRef StrAddr1 As String, ByRef StrAddr2 As String, ByRef StrAddr3 As String, ByRef StrAddr4 As String, ByRef ContactPerson As String, ByRef Tel As String, ByRef Fax As String, ByRef Cell As String, ByRef Email As String, ByRef ClientRef As String, ByRef OurRef As String, ByRef ClientVATNo As String, ByRef RepCode As String, ByRef RepName As String, ByRef DeleteQuote As String, ByRef QuoteValidDate As Date) As Boolean

        Try
            ' A new connection is stored in the shared mySQLconn field, replacing whatever
            ' connection the field held before. It is closed again on every normal exit path.
            mySQLconn = New MySqlConnection(gsmySQLConnectString)
            mySQLconn.Open()

            mySQLCmd = New MySqlCommand("SELECT TRANSNO,TRANSNO2,DBACC,STATUS,VALIDDATE,DELQTE,TAXIND,DBNAME,STADDR1,STADDR2,STADDR3,STADDR4,CONTACT,TEL,FAX,CELL,EMAIL,VATNO,REF1,REF2,REPC,REPN,STKWH,INUSEUSERC,INUSEUSERN FROM DBQUOTEHD WHERE CO = @CO AND TRANSNO = @TRANSNO AND DBACC = @DBACC AND TTYPE = 'DBQ'", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", DebCo)
            mySQLCmd.Parameters.AddWithValue("@TRANSNO", QuoteTransNo)
            mySQLCmd.Parameters.AddWithValue("@DBACC", AccCode)

            mySQLdtRead = mySQLCmd.ExecuteReader

            ' A missing header row is reported and returns False without reading anything.
            If mySQLdtRead.HasRows = False Then
                clsTopMostMessageBox.Show("Debtor quotation number : " & QuoteTransNo & " header details has been deleted !!! Please contact the system administrator !!!", "DEBTOR QUOTATION NUMBER : " & QuoteTransNo & "HEADER DETAILS DELETED", MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000)
                mySQLdtRead.Close()
                mySQLconn.Close()
                Exit Function
            Else
                ' Every matching row is read. If there were several, the values from the last row
                ' would stand.
                Do While mySQLdtRead.Read
                    With mySQLdtRead
                        ' STATUS "X" marks the quotation as deleted. It returns False and closes
                        ' the reader and connection first, because Exit Function skips the closing
                        ' lines further down.
                        If .Item("STATUS") = "X" Then
                            clsTopMostMessageBox.Show("Debtor quotation number : " & QuoteTransNo & " has been deleted by another user !!! Please contact the system administrator !!!", "DEBTOR QUOTATION NUMBER : " & QuoteTransNo & " DELETED", MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000)
                            mySQLdtRead.Close()
                            mySQLconn.Close()
                            Exit Function
                        Else
                            ' Uses the class-level sQuoteTransNo, not the QuoteTransNo argument.
                            ' If TRANSNO2 is already above zero, 1 + Len(TRANSNO2) characters are
                            ' cut from the end to drop the old "-revision" suffix before the new
                            ' one is added. If TRANSNO2 is 0, the base number gets "-1". Example:
                            ' "Q100" becomes "Q100-1".
                            If ActType = ActionType.Edit And GetDetails = False Then
                                If .Item("TRANSNO2") > 0 Then
                                    sTransNo = Left(sQuoteTransNo, Len(sQuoteTransNo) - (1 + Len(.Item("TRANSNO2")))) & "-" & (CInt(.Item("TRANSNO2")) + 1).ToString
                                Else
                                    sTransNo = sQuoteTransNo & "-" & (CInt(.Item("TRANSNO2")) + 1).ToString
                                End If

                                ' Holds the new revision number on its own, which is TRANSNO2 plus
                                ' one.
                                sQuoteTransNo2 = (CInt(.Item("TRANSNO2")) + 1).ToString
                            End If

                            ' Columns are assigned straight to String and Date outputs. A NULL
                            ' column cannot convert and throws, which lands in the Catch and
                            ' returns False.
                            If GetDetails = True Then
                                ' sVATIndicator is shared state. DBSALESORDDTDebSalesOrdupdate
                                ' later writes it to TAXIND on every order line.
                                sVATIndicator = .Item("TAXIND")
                                QuoteValidDate = .Item("VALIDDATE")
                                AccName = .Item("DBNAME")
                                StrAddr1 = .Item("STADDR1")
                                StrAddr2 = .Item("STADDR2")
                                StrAddr3 = .Item("STADDR3")
                                StrAddr4 = .Item("STADDR4")
                                ContactPerson = .Item("CONTACT")
                                Tel = .Item("TEL")
                                Fax = .Item("FAX")
                                Cell = .Item("CELL")
                                Email = .Item("EMAIL")
                                ClientVATNo = .Item("VATNO")
                                ClientRef = .Item("REF1")
                                OurRef = .Item("REF2")
                                RepCode = .Item("REPC")
                                RepName = .Item("REPN")
                                DeleteQuote = .Item("DELQTE")
                            End If
                        End If
                    End With
                Loop
            End If

            mySQLdtRead.Close()
            mySQLconn.Close()

            ' True is returned only after the rows have been read and both the reader and the
            ' connection have been closed.
            DebtorQuoteHeaderDetails = True

        Catch ex As Exception
            ' Cleans up the reader and connection before the message box is shown. The function
            ' then returns False and sets bError.
            CloseReaderAndConn()
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            bError = True
        End Try

    End Function

End Class
