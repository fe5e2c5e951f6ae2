' Writes the database records for closing out a till and for till drawings: one cash-up row per
' payment type, stock on-hand changes for sales and returns, a drawing expense row, the till's
' running CASH total, and a daily-transaction row for document discount and rounding.
' UpdateTillDrawingsTrans is the public entry point for drawings. It gets a drawing number, opens
' a new connection into the shared field mySQLconn and begins a transaction. It then calls the
' TILLM update, DRAWEXPDTTillDrawupdate, USERPAYMVTillDrawupdate and DTRANSDrawupdate in that
' order, and rolls back at the first one that returns False. The private helpers share class
' fields instead of taking parameters: mySQLconn, mySQLCmd, mySQLdtRead, mySQLStockconn and values
' such as sPOSCo, sTillDrawNo, dDrawTotalIncl and dTransDate, which must be set before they run.
' The helpers show a top-most message box on failure and leave their Boolean result at its default
' False.
Imports MySql.Data.MySqlClient
Imports System.ComponentModel
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports System.Drawing

Partial Public Class POSFunct
    '-----------------------------------------------------------------------------------------------------------------------------------------------------------------


    'Stock/Cash

    'Till Draw

    'Debtors
    '-------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
#Region "UPDATE TRANS CashUP and Stock Updates - Common To All Sales"

    ''' <summary>
    ''' Reads the till's last cash-up number from TILLM, adds one and keeps it in the class field
    ''' iCashUpNo. It then inserts one USERCASHUP row for each filled entry of aPaymType through the
    ''' shared mySQLconn, which must already be open. It returns True only when every insert reports
    ''' an affected row.
    ''' </summary>
    Private Function USERCASHUPTillCashupupdate(ByVal SQLTrans As MySqlTransaction, ByVal dClosingFloat As Double, ByVal dOpeningFloat As Double) As Boolean
        'Adds records to the USERCASHUP table
        Dim i As Integer
        Dim sPaymCode As String = ""
        Dim dPaymValue As Double = 0.0
        Dim dPaymVarience As Double = 0.0
        Dim dTotAmntVarience As Double = 0.0
        ' Starts False, so the float figures are written on the first payment row only.
        Dim bFloatDone As Boolean
        Dim dCashFloat As Double
        Dim dFloatVarience As Double

        Dim dOpenFloat As Double

        Dim mySQLCmd As New MySqlCommand
        Dim mySQLdtRead As MySqlDataReader
        Dim myCashUpConn As New MySqlConnection  'TEST for Error 22/10/2018 

        Try

            ' The TILLM read runs on its own connection, which is closed as soon as the number has
            ' been read; the inserts below go through mySQLconn instead.
            myCashUpConn = New MySqlConnection(GlbConst.gsmySQLConnectString)  'TEST for Error 22/10/2018
            myCashUpConn.Open()  'TEST for Error 22/10/2018

            mySQLCmd.Transaction = SQLTrans


            mySQLCmd = New MySqlCommand("SELECT CASHUP FROM TILLM WHERE CO = @CO AND TILLNO = @TILLNO ", myCashUpConn)
            mySQLCmd.Parameters.AddWithValue("@CO", GlbConst.gsSYSCo)
            mySQLCmd.Parameters.AddWithValue("@TILLNO", GlbConst.giTillNo.ToString)
            mySQLdtRead = mySQLCmd.ExecuteReader
            If mySQLdtRead.HasRows Then
                While mySQLdtRead.Read
                    With mySQLdtRead
                        ' If several rows match, the last one read wins; if none match, iCashUpNo
                        ' keeps whatever value the class field already held.
                        iCashUpNo = .Item("CASHUP")
                    End With
                End While
            End If
            mySQLdtRead.Close()
            myCashUpConn.Close()  'TEST for Error 22/10/2018

            ' Every row of this cash-up shares the incremented number, e.g. CASHUP 41 in TILLM
            ' gives rows written with CASHUPNO 42.
            iCashUpNo = iCashUpNo + 1

            i = 0 'Write the payment type running total...payment type is control by the POS settings

            ' aPaymType is a two-column-plus array: column 0 holds the payment code, column 1 the
            ' system value and column 2 the counted value. The loop stops at the first empty code,
            ' so used entries must be packed at the start of the array.
            For i = 0 To aPaymType.GetUpperBound(0)
                'Gets the description of the payment type set up for the Till...usually RCASH (CASH), MC/V (MasterCard/Visa, AMEX(Amex),DEBIT(Debit Card), CHEQUE, ACC, VOUCH/DISC(Discovery) - works closely with POS settings
                If aPaymType(i, 0) = vbNullString Then
                    Exit For
                End If

                'OPENCLOSEFLOAT
                If bFloatDone = False Then
                    ' The names are crossed: dCashFloat carries the opening float into OFLOAT and
                    ' dOpenFloat carries the closing float into CFLOAT. The variance is closing
                    ' minus opening, e.g. opening 500.00 and closing 480.50 give -19.50.
                    dCashFloat = dOpeningFloat
                    dOpenFloat = dClosingFloat
                    dFloatVarience = dOpenFloat - dCashFloat
                    ' Format returns a string, and assigning it back to the Double rounds the
                    ' variance to two decimals.
                    dFloatVarience = Format(dFloatVarience, "0.00")

                    bFloatDone = True
                Else
                    ' Later payment rows get zero floats, so summing OFLOAT, CFLOAT or FLOATVAR
                    ' over one cash-up number counts the float once.
                    dCashFloat = 0.0
                    dOpenFloat = 0.0
                    dFloatVarience = 0.0
                End If

                sPaymCode = aPaymType(i, 0)
                dPaymValue = CDbl(aPaymType(i, 1)) 'The value of the individual payment for TILLM
                dPaymVarience = CDbl(aPaymType(i, 2)) 'totals of the actual amounts paid/received by the user after persons/groups have been involved in the transaction
                ' Variance is counted minus system, e.g. 1200 counted against 1250 recorded gives
                ' -50. Note that PAYMV stores the counted value (column 2) and PAYMVSYS stores the
                ' system value (column 1).
                dTotAmntVarience = dPaymVarience - dPaymValue

                mySQLCmd = New MySqlCommand("INSERT INTO USERCASHUP (PAYMC,PAYMV,PAYMVSYS,TILLNO,CO,CASHUPVAR,DATE,TIME,CASHUPNO,OFLOAT,CFLOAT,FLOATVAR) VALUES(@PAYMC,@PAYMV,@PAYMVSYS,@TILLNO,@CO,@CASHUPVAR,@DATE,@TIME,@CASHUPNO,@OFLOAT,@CFLOAT,@FLOATVAR )", mySQLconn)
                mySQLCmd.Parameters.AddWithValue("@PAYMC", sPaymCode)
                mySQLCmd.Parameters.AddWithValue("@PAYMV", dPaymVarience)
                mySQLCmd.Parameters.AddWithValue("@PAYMVSYS", dPaymValue)
                mySQLCmd.Parameters.AddWithValue("@TILLNO", GlbConst.giTillNo.ToString)
                mySQLCmd.Parameters.AddWithValue("@CO", GlbConst.gsSYSCo)
                mySQLCmd.Parameters.AddWithValue("@CASHUPVAR", dTotAmntVarience)
                ' Date and time come from Now for each row, not from dTransDate.
                mySQLCmd.Parameters.AddWithValue("@DATE", Format(Now, "yyyy-MM-dd"))
                mySQLCmd.Parameters.AddWithValue("@TIME", Format(Now, "HH:mm:ss"))
                mySQLCmd.Parameters.AddWithValue("@CASHUPNO", iCashUpNo)
                mySQLCmd.Parameters.AddWithValue("@OFLOAT", dCashFloat)
                mySQLCmd.Parameters.AddWithValue("@CFLOAT", dOpenFloat)
                mySQLCmd.Parameters.AddWithValue("@FLOATVAR", dFloatVarience)
                ' A row that does not insert ends the function with False; rows inserted earlier
                ' in the loop are not removed here.
                If mySQLCmd.ExecuteNonQuery = 0 Then
                    clsTopMostMessageBox.Show("Updating of USERCASHUP table failed !!!", "UPDATING USER TILL AMOUNTS", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                    Exit Function
                End If
            Next i

            USERCASHUPTillCashupupdate = True

        Catch myerror As Exception
            ' Closes the reader and the cash-up connection before reporting, so the exception does
            ' not leave them open.
            If mySQLdtRead IsNot Nothing AndAlso Not mySQLdtRead.IsClosed Then mySQLdtRead.Close()
            myCashUpConn.Close()
            clsTopMostMessageBox.Show("Error: " & myerror.Message, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try
    End Function

    ''' <summary>
    ''' Adjusts warehouse stock for each line of the sale grid. When sDebStaggeredInv is "Y" it
    ''' changes nothing and returns True. Otherwise it upserts STKWHSEONHANDS for company sStkCo and
    ''' warehouse sSalesWHouse. Kit types 3 and 4 are exploded into their linked components, and
    ''' matrix lines also update STKWHSEMATRIXONHANDS. On-hand statements run on mySQLStockconn,
    ''' which must already be open, while kit links are read on a fresh mySQLconn2, so the component
    ''' reader can stay open while updates run on the other connection.
    ''' </summary>
    Private Function STKWHSEONHANDSCashSaleRetDebtorupdate(ByVal SQLTrans As MySqlTransaction, ByVal grdSale As DataGridView, ByVal SalesType As SalesTrans) As Boolean
        'Updates STKWHSEONHANDS and STKWHSEMATRIXONHANDS tables - i.e. the Stock On Hands in the warehouse
        Dim m As Integer  'Loop for orders
        Dim dQty As Double = 0.0
        ' Only set when the branch flag is "Y"; otherwise it stays 0, and BRQTY is added to by
        ' zero and left unchanged.
        Dim dReseverdQty As Double = 0.0 'Reserverd Stock for Branches if on system - This feature will allow the management to enter stock quantities (on their main system) being sent to the different branches, so all the users will know that the stock is to be transfered from Warehouse
        Dim sKey As String = ""
        Dim sMatrixKey As String
        Dim MyDataReader As MySqlDataReader
        Dim dLinkQty As Double

        If sDebStaggeredInv = "Y" Then
            STKWHSEONHANDSCashSaleRetDebtorupdate = True
        Else
            Try

                mySQLconn2 = New MySqlConnection(GlbConst.gsmySQLStockConnectString)  'TEST for Error 22/10/2018
                mySQLconn2.Open()  'TEST for Error 22/10/2018

                mySQLCmd.Transaction = SQLTrans


                '* ONHAND UPDATES
                For m = 0 To (grdSale.RowCount - 1)
                    dQty = 0
                    dLinkQty = 0.0
                    sKey = grdSale.Item("CODE", m).Value

                    ' Sales negate the quantity because stock leaves, and returns keep it
                    ' positive; both are rounded to three decimals, e.g. a sale of 2.5 gives -2.5.
                    ' For any other SalesType, dQty stays 0. For kit types 3 and 4 the quantity
                    ' moves to dLinkQty and the kit code itself gets 0, so only its components
                    ' change.
                    Select Case SalesType
                        Case SalesTrans.CashSale, SalesTrans.DebCashSale, SalesTrans.DebAccSale 'SALES - Service Items do not affect stock
                            dQty = grdSale.Item("QTY", m).Value
                            dQty = Format(dQty, "0.000") * -1
                            If grdSale.Item("KITTYPE", m).Value = "3" Or grdSale.Item("KITTYPE", m).Value = "4" Then
                                dLinkQty = dQty
                                dQty = 0
                            End If
                        Case SalesTrans.CashRet, SalesTrans.DebCashRet, SalesTrans.DebAccRet 'RETURNS -  Service Items do not affect stock
                            dQty = grdSale.Item("QTY", m).Value
                            dQty = Format(dQty, "0.000")
                            If grdSale.Item("KITTYPE", m).Value = "3" Or grdSale.Item("KITTYPE", m).Value = "4" Then
                                dLinkQty = dQty
                                dQty = 0
                            End If
                    End Select
                    '----------ZERO OUT THE QTY IF IT IS A SERVICE ITEM
                    If grdSale.Item("SERVITEM", m).Value = "Y" Then
                        dQty = 0
                    End If
                    If GlbConst.gsSYSCoBranch = "Y" Then
                        dReseverdQty = dQty
                    End If
                    '-------------
                    If Not (sKey >= "NOTES0" And sKey <= "NOTES99" Or sKey = "MATRIX" Or sKey = "KITDCK" Or sKey = "PROMDEAL") Then
                        ' Existence check followed by UPDATE or INSERT. A new code is created
                        ' holding the signed quantity, e.g. a first sale of 3 creates ONHAND -3.
                        mySQLCmd = New MySqlCommand("SELECT ONHAND FROM STKWHSEONHANDS WHERE CO = @CO AND WH = @WH  AND STCODE = @STCODE LIMIT 1", mySQLStockconn)
                        mySQLCmd.Parameters.AddWithValue("@CO", sStkCo)
                        mySQLCmd.Parameters.AddWithValue("@WH", sSalesWHouse)
                        mySQLCmd.Parameters.AddWithValue("@STCODE", sKey)
                        mySQLdtRead = mySQLCmd.ExecuteReader
                        If mySQLdtRead.HasRows = True Then
                            mySQLdtRead.Close()
                            mySQLCmd = New MySqlCommand("UPDATE STKWHSEONHANDS SET ONHAND = (ONHAND + @QTY), BRQTY = (BRQTY + @BRQTY) WHERE CO = @CO AND WH = @WH  AND STCODE = @STCODE LIMIT 1", mySQLStockconn)
                        Else
                            mySQLdtRead.Close()
                            mySQLCmd = New MySqlCommand("INSERT INTO STKWHSEONHANDS (CO,WH,STCODE,ONHAND,BRQTY) VALUES(@CO,@WH,@STCODE,@QTY,@BRQTY)", mySQLStockconn)
                        End If
                        mySQLdtRead.Close()
                        mySQLCmd.Parameters.AddWithValue("@CO", sStkCo)
                        mySQLCmd.Parameters.AddWithValue("@WH", sSalesWHouse)
                        mySQLCmd.Parameters.AddWithValue("@STCODE", sKey)
                        mySQLCmd.Parameters.AddWithValue("@QTY", dQty)
                        mySQLCmd.Parameters.AddWithValue("@BRQTY", dReseverdQty)
                        ' On a row that does not update, mySQLconn2 is closed and False is
                        ' returned; stock changed for earlier grid lines is not reversed here.
                        If mySQLCmd.ExecuteNonQuery = 0 Then
                            clsTopMostMessageBox.Show("Updating of STKWHSEONHANDS table failed !!!", "UPDATING STOCK ITEM : " + grdSale.Item("CODE", m).Value + " - " + grdSale.Item("DESCR1", m).Value, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                            mySQLconn2.Close()
                            Exit Function
                        End If
                        ' Each STKKITLINKDT row for the kit gets dLinkQty times UNITS, e.g.
                        ' selling 2 kits (dLinkQty -2) with UNITS 3 lowers that component by 6.
                        If grdSale.Item("KITTYPE", m).Value = "3" Or grdSale.Item("KITTYPE", m).Value = "4" Then
                            mySQLCmd = New MySqlCommand("SELECT LINKCODE,UNITS FROM STKKITLINKDT WHERE CO = @CO AND STCODE = @STCODE", mySQLconn2)
                            mySQLCmd.Parameters.AddWithValue("@CO", sStkCo)
                            mySQLCmd.Parameters.AddWithValue("@STCODE", sKey)
                            MyDataReader = mySQLCmd.ExecuteReader()
                            If MyDataReader.HasRows Then
                                While (MyDataReader.Read)
                                    With MyDataReader
                                        ' dQty is reused for each component, so after this loop it
                                        ' holds the last component's quantity.
                                        dQty = dLinkQty * .Item("UNITS")
                                        dQty = Format(dQty, "0.000")
                                        If GlbConst.gsSYSCoBranch = "Y" Then
                                            dReseverdQty = dQty
                                        End If
                                        ' This lookup runs on mySQLStockconn while MyDataReader is
                                        ' still open on mySQLconn2.
                                        mySQLCmd = New MySqlCommand("SELECT ONHAND FROM STKWHSEONHANDS WHERE CO = @CO AND WH = @WH  AND STCODE = @STCODE LIMIT 1", mySQLStockconn)
                                        mySQLCmd.Parameters.AddWithValue("@CO", sStkCo)
                                        mySQLCmd.Parameters.AddWithValue("@WH", sSalesWHouse)
                                        mySQLCmd.Parameters.AddWithValue("@STCODE", .Item("LINKCODE"))
                                        mySQLdtRead = mySQLCmd.ExecuteReader
                                        If mySQLdtRead.HasRows = True Then
                                            mySQLdtRead.Close()
                                            mySQLCmd = New MySqlCommand("UPDATE STKWHSEONHANDS SET ONHAND = (ONHAND + @QTY), BRQTY = (BRQTY + @BRQTY) WHERE CO = @CO AND WH = @WH  AND STCODE = @STCODE LIMIT 1", mySQLStockconn)
                                        Else
                                            mySQLdtRead.Close()
                                            mySQLCmd = New MySqlCommand("INSERT INTO STKWHSEONHANDS (CO,WH,STCODE,ONHAND,BRQTY) VALUES(@CO,@WH,@STCODE,@QTY,@BRQTY)", mySQLStockconn)
                                        End If
                                        mySQLdtRead.Close()
                                        mySQLCmd.Parameters.AddWithValue("@CO", sStkCo)
                                        mySQLCmd.Parameters.AddWithValue("@WH", sSalesWHouse)
                                        mySQLCmd.Parameters.AddWithValue("@STCODE", .Item("LINKCODE"))
                                        mySQLCmd.Parameters.AddWithValue("@QTY", dQty)
                                        mySQLCmd.Parameters.AddWithValue("@BRQTY", dReseverdQty)
                                        If mySQLCmd.ExecuteNonQuery = 0 Then
                                            ' The reader is closed before the connection, and the
                                            ' function then returns False.
                                            clsTopMostMessageBox.Show("Updating of STKWHSEONHANDS table failed !!!", "UPDATING STOCK ITEM : " + .Item("LINKCODE") + " - " + grdSale.Item("DESCR1", m).Value, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                                            MyDataReader.Close()
                                            mySQLconn2.Close()
                                            Exit Function
                                        End If
                                    End With
                                End While
                            End If
                            MyDataReader.Close()
                        End If
                        'SECTION OF MATRIX UPDATES...
                        If grdSale.Item("MATRIX", m).Value = "True" Then
                            ' The matrix barcode key is the stock code, size code and colour code
                            ' joined, e.g. SHIRT, M and RED give SHIRTMRED.
                            sMatrixKey = sKey + grdSale.Item("SIZEC", m).Value + grdSale.Item("COLC", m).Value
                            mySQLCmd = New MySqlCommand("SELECT ONHAND FROM STKWHSEMATRIXONHANDS WHERE CO = @CO AND WH = @WH  AND STCODE = @STCODE AND BARCODE = @BARCODE LIMIT 1", mySQLStockconn)
                            mySQLCmd.Parameters.AddWithValue("@CO", sStkCo)
                            mySQLCmd.Parameters.AddWithValue("@WH", sSalesWHouse)
                            mySQLCmd.Parameters.AddWithValue("@STCODE", sKey)
                            mySQLCmd.Parameters.AddWithValue("@BARCODE", sMatrixKey)
                            mySQLdtRead = mySQLCmd.ExecuteReader
                            If mySQLdtRead.HasRows = True Then
                                mySQLdtRead.Close()
                                ' The matrix table has no BRQTY column, so branch reservations are
                                ' tracked only in STKWHSEONHANDS.
                                mySQLCmd = New MySqlCommand("UPDATE STKWHSEMATRIXONHANDS SET ONHAND = (ONHAND + @QTY) WHERE CO = @CO AND WH = @WH  AND STCODE = @STCODE AND BARCODE = @BARCODE LIMIT 1", mySQLStockconn)
                            Else
                                mySQLdtRead.Close()
                                ' SIZEC and COLC are bound only for the insert, because the update
                                ' statement does not reference them.
                                mySQLCmd = New MySqlCommand("INSERT INTO STKWHSEMATRIXONHANDS (CO,WH,STCODE,BARCODE,SIZEC,COLC,ONHAND) VALUES(@CO,@WH,@STCODE,@BARCODE,@SIZEC,@COLC,@QTY)", mySQLStockconn)
                                mySQLCmd.Parameters.AddWithValue("@SIZEC", grdSale.Item("SIZEC", m).Value)
                                mySQLCmd.Parameters.AddWithValue("@COLC", grdSale.Item("COLC", m).Value)
                            End If
                            mySQLdtRead.Close()
                            mySQLCmd.Parameters.AddWithValue("@CO", sStkCo)
                            mySQLCmd.Parameters.AddWithValue("@WH", sSalesWHouse)
                            mySQLCmd.Parameters.AddWithValue("@STCODE", sKey)
                            mySQLCmd.Parameters.AddWithValue("@BARCODE", sMatrixKey)
                            mySQLCmd.Parameters.AddWithValue("@QTY", dQty)
                            If mySQLCmd.ExecuteNonQuery = 0 Then
                                clsTopMostMessageBox.Show("Updating of STKWHSEMATRIXONHANDS table failed !!!", "UPDATING STOCK ITEM : " + grdSale.Item("CODE", m).Value + " - " + grdSale.Item("DESCR1", m).Value, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                                mySQLconn2.Close()
                                Exit Function
                            End If
                        End If
                    End If
                Next m  'POSTHREAD ok

                mySQLconn2.Close()  'TEST for Error 22/10/2018

                STKWHSEONHANDSCashSaleRetDebtorupdate = True

            Catch myerror As Exception
                ' Closes the kit reader and mySQLconn2 if they are still open, then reports the
                ' error number and returns False.
                If MyDataReader IsNot Nothing AndAlso Not MyDataReader.IsClosed Then MyDataReader.Close()
                If mySQLconn2 IsNot Nothing Then mySQLconn2.Close()
                clsTopMostMessageBox.Show("Error: " & myerror.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Exit Function
            End Try
        End If

    End Function

    ''' <summary>
    ''' Returns True only after all four updates succeed and the transaction commits; any False
    ''' result or exception leads to a rollback attempt and a False return.
    ''' </summary>
    Public Function UpdateTillDrawingsTrans(ByVal SalesType As SalesTrans) As Boolean
        Dim mySQLTrans As MySqlTransaction
        Dim ClassFunctions As New GlbFunct
        Try
            ' If no drawing number is obtained, nothing is opened and False is returned.
            If ClassFunctions.TillDrawingsNo(sPOSCo, sTillDrawNo) = False Then
                Exit Function
            End If

            ' Replaces the shared mySQLconn, which the helper functions below use for their
            ' commands.
            mySQLconn = New MySqlConnection(GlbConst.gsmySQLConnectString)  'TEST for Error 22/10/2018
            mySQLconn.Open()  'TEST for Error 22/10/2018
            mySQLTrans = mySQLconn.BeginTransaction()

            ' The TILLM update runs first and is the only step given SalesType.
            If TILLMCashSaleRetTillDrawEndOfDayDebtorLaybyeupdate(mySQLTrans, SalesType) = False Then
                mySQLTrans.Rollback()  'TEST for Error 22/10/2018
                mySQLconn.Close()  'TEST for Error 22/10/2018
                Exit Function
            End If

            If DRAWEXPDTTillDrawupdate(mySQLTrans) = False Then
                mySQLTrans.Rollback()  'TEST for Error 22/10/2018
                mySQLconn.Close()  'TEST for Error 22/10/2018
                Exit Function
            End If

            If USERPAYMVTillDrawupdate(mySQLTrans) = False Then
                mySQLTrans.Rollback()  'TEST for Error 22/10/2018
                mySQLconn.Close()  'TEST for Error 22/10/2018
                Exit Function
            End If

            If DTRANSDrawupdate(mySQLTrans) = False Then
                mySQLTrans.Rollback()  'TEST for Error 22/10/2018
                mySQLconn.Close()  'TEST for Error 22/10/2018
                Exit Function
            End If

            ' Commit happens only here, after the last helper has returned True.
            mySQLTrans.Commit()  'TEST for Error 22/10/2018
            mySQLconn.Close()  'TEST for Error 22/10/2018

            UpdateTillDrawingsTrans = True

        Catch myerror As Exception
            ' Rollback is wrapped in its own Try so a second failure does not replace the original
            ' error message. The connection is closed here only when a transaction was begun.
            If mySQLTrans IsNot Nothing Then
                Try
                    mySQLTrans.Rollback()
                Catch
                End Try
                mySQLconn.Close()
            End If
            clsTopMostMessageBox.Show("Error: " & myerror.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Inserts one DRAWEXPDT row for the current drawing, using sTillDrawNo and the total
    ''' dDrawTotalIncl. The date comes from dTransDate and the time from Now. It runs on mySQLconn
    ''' as opened by UpdateTillDrawingsTrans.
    ''' </summary>
    Private Function DRAWEXPDTTillDrawupdate(ByVal SQLTrans As MySqlTransaction) As Boolean
        'Adds records to the DRAWEXPDT table for till drawing expensess
        Try

            mySQLCmd.Transaction = SQLTrans

            mySQLCmd = New MySqlCommand("INSERT INTO DRAWEXPDT (CO,TRANSNO,DATE,TIME,USERC,TILLNO,AMNTINCL,ACCPERIOD,EXPCODE,EXPDESCR,EXPDESCR2) VALUES(@CO,@TRANSNO,@DATE,@TIME,@USERC,@TILLNO,@AMNTINCL,@ACCPERIOD,@EXPCODE,@EXPDESCR,@EXPDESCR2)", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", sPOSCo)
            mySQLCmd.Parameters.AddWithValue("@TRANSNO", sTillDrawNo)
            mySQLCmd.Parameters.AddWithValue("@DATE", Format(dTransDate, "yyyy-MM-dd"))
            mySQLCmd.Parameters.AddWithValue("@TIME", Format(Now, "HH:mm:ss"))
            mySQLCmd.Parameters.AddWithValue("@USERC", GlbConst.gsUserCode)
            mySQLCmd.Parameters.AddWithValue("@TILLNO", GlbConst.giTillNo.ToString)
            mySQLCmd.Parameters.AddWithValue("@AMNTINCL", dDrawTotalIncl)
            mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", GlbConst.gsSystemAccPeriod)
            ' If() substitutes an empty string when the expense code or descriptions are Nothing,
            ' so no Nothing value is bound for these columns.
            mySQLCmd.Parameters.AddWithValue("@EXPCODE", If(sDrawExpCode, ""))
            mySQLCmd.Parameters.AddWithValue("@EXPDESCR", If(sDrawExpDescr, ""))
            mySQLCmd.Parameters.AddWithValue("@EXPDESCR2", If(sDrawExpDetails, ""))
            If mySQLCmd.ExecuteNonQuery = 0 Then
                clsTopMostMessageBox.Show("Updating of DRAWEXPDT table failed !!!", "UPDATING TILL DRAWINGS EXPENSES DETAILS", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Exit Function
            End If

            DRAWEXPDTTillDrawupdate = True

        Catch myerror As Exception
            clsTopMostMessageBox.Show("Error: " & myerror.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Keeps the till's running CASH total in USERPAYMV in step with a drawing. An existing row is
    ''' reduced by dDrawTotalIncl, e.g. 800 minus 150 gives 650; with no row, a new one is inserted
    ''' holding -150. Both paths have the same net effect on the balance.
    ''' </summary>
    Private Function USERPAYMVTillDrawupdate(ByVal SQLTrans As MySqlTransaction) As Boolean
        'Adds records to the USERPAYMV table for till drawings ONLY
        '-------------------------------------------------------------------------------------------

        mySQLCmd.Transaction = SQLTrans
        Try
            ' The payment code CASH is written into the SQL, so only the cash row of this till and
            ' company is touched.
            mySQLCmd = New MySqlCommand("SELECT PAYMC FROM USERPAYMV WHERE PAYMC = 'CASH' AND TILLNO = @TILLNO AND CO = @CO", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@TILLNO", GlbConst.giTillNo.ToString)
            mySQLCmd.Parameters.AddWithValue("@CO", sPOSCo)
            mySQLdtRead = mySQLCmd.ExecuteReader
            'Existing USERPAYMV
            If mySQLdtRead.HasRows Then
                mySQLCmd = New MySqlCommand("UPDATE USERPAYMV SET PAYMV = (PAYMV - @PAYMV) WHERE PAYMC = 'CASH' AND TILLNO = @TILLNO AND CO = @CO", mySQLconn)
                mySQLCmd.Parameters.AddWithValue("@PAYMV", dDrawTotalIncl)
            Else
                mySQLCmd = New MySqlCommand("INSERT INTO USERPAYMV (PAYMC,PAYMV,TILLNO,CO) VALUES('CASH',@PAYMV,@TILLNO,@CO)", mySQLconn)
                mySQLCmd.Parameters.AddWithValue("@PAYMV", dDrawTotalIncl * -1)
            End If
            mySQLCmd.Parameters.AddWithValue("@TILLNO", GlbConst.giTillNo.ToString)
            mySQLCmd.Parameters.AddWithValue("@CO", sPOSCo)
            ' The reader must be closed before ExecuteNonQuery, because the same connection cannot
            ' run a command while a reader on it is still open.
            mySQLdtRead.Close()
            If mySQLCmd.ExecuteNonQuery = 0 Then
                clsTopMostMessageBox.Show("Updating of USERPAYMV table failed !!!", "UPDATING USER TILL VALUES", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                mySQLdtRead.Close()
                Exit Function
            End If

            USERPAYMVTillDrawupdate = True

        Catch myerror As Exception
            clsTopMostMessageBox.Show("Error: " & myerror.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Exit Function
        End Try

    End Function

    ''' <summary>
    ''' Inserts one DTRANS row for the document discount plus rounding-down amounts of a cash sale
    ''' or return, under transaction number sTransNo.
    ''' </summary>
    Private Function DTRANSCashSaleRetDocDiscountupdate(ByVal SQLTrans As MySqlTransaction, ByVal SalesType As SalesTrans) As Boolean
        'Adds the records to the DTRANS table for sales to the debtors...printed via the debtors line totals to make sure that we have the same documents....not printing back up when there could be a mismatch in records
        Dim sTransType As String = ""
        Dim sTransDescr As String = ""
        Dim dProfit As Double = 0.0
        Dim fSign As Single
        Dim dTotal As Double = 0.0

        Try

            ' A cash sale writes negative amounts and a return writes positive ones. For any other
            ' SalesType, fSign stays 0 and the row is written with zero amounts and an empty type.
            Select Case SalesType
                Case SalesTrans.CashSale
                    sTransType = "CS"
                    sTransDescr = "Rounding/Doc. Discount - Cash Sale"
                    fSign = -1
                Case SalesTrans.CashRet
                    sTransType = "CR"
                    sTransDescr = "Rounding/Doc. Discount - Cash Return"
                    fSign = 1
            End Select

            ' With VAT indicator I, TOTAL includes VAT; otherwise TOTAL excludes it. PROFIT always
            ' excludes VAT. E.g. discount 10.00 plus rounding 0.35 with VAT 1.35 gives TOTAL 10.35
            ' and PROFIT 9.00 when the indicator is I, otherwise 9.00 for both. A cash sale stores
            ' these as -10.35 and -9.00.
            If sVATIndicator = "I" Then
                dProfit = (dDocDiscTotal + dDocRoundingDownTotal) - (dDocDiscVAT + dDocRoundingDownVAT)
                dTotal = (dDocDiscTotal + dDocRoundingDownTotal)
            Else
                dProfit = (dDocDiscTotal + dDocRoundingDownTotal) - (dDocDiscVAT + dDocRoundingDownVAT)
                dTotal = (dDocDiscTotal + dDocRoundingDownTotal) - (dDocDiscVAT + dDocRoundingDownVAT)
            End If

            ' Only PROFIT is rounded to two decimals; TOTAL and VATAMNT are written as calculated.
            dProfit = Format(dProfit, "0.00")

            mySQLCmd.Transaction = SQLTrans

            mySQLCmd = New MySqlCommand("INSERT INTO DTRANS (CO,TRANSNO,TTYPE,DATE,TIME,USERC,TILLNO,ACCPERIOD,DESCR1,TOTAL,PROFIT,TAXIND,VATAMNT) VALUES(@CO,@TRANSNO,@TTYPE,@DATE,@TIME,@USERC,@TILLNO,@ACCPERIOD,@DESCR1,@TOTAL,@PROFIT,@TAXIND,@VATAMNT)", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", sPOSCo)
            mySQLCmd.Parameters.AddWithValue("@TRANSNO", sTransNo)
            mySQLCmd.Parameters.AddWithValue("@TTYPE", sTransType)
            mySQLCmd.Parameters.AddWithValue("@DATE", Format(dTransDate, "yyyy-MM-dd"))
            mySQLCmd.Parameters.AddWithValue("@TIME", Format(Now, "HH:mm:ss"))
            mySQLCmd.Parameters.AddWithValue("@USERC", GlbConst.gsUserCode)
            mySQLCmd.Parameters.AddWithValue("@TILLNO", GlbConst.giTillNo.ToString)
            mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", GlbConst.gsSystemAccPeriod)
            mySQLCmd.Parameters.AddWithValue("@DESCR1", sTransDescr)
            mySQLCmd.Parameters.AddWithValue("@TOTAL", dTotal * fSign)
            mySQLCmd.Parameters.AddWithValue("@PROFIT", dProfit * fSign)
            mySQLCmd.Parameters.AddWithValue("@TAXIND", sVATIndicator)
            ' VAT is signed the same way as TOTAL and PROFIT, e.g. -1.35 on a cash sale.
            mySQLCmd.Parameters.AddWithValue("@VATAMNT", (dDocDiscVAT + dDocRoundingDownVAT) * fSign)
            If mySQLCmd.ExecuteNonQuery = 0 Then
                clsTopMostMessageBox.Show("Updating of DTRANS table failed !!!", "UPDATING DAILY TRANSACTION FILE", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Exit Function
            End If

            DTRANSCashSaleRetDocDiscountupdate = True

        Catch myerror As Exception
            clsTopMostMessageBox.Show("Error: " & myerror.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Exit Function
        End Try


    End Function
#End Region

#Region "UPDATE TRANS DEBTOR Transaction Updates - Common To All Sales"

#End Region


End Class
