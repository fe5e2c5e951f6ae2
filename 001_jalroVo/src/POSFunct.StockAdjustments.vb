' Applies a counted stock adjustment, read from a grid of stock lines, to the stock database, and
' separately syncs one item's warehouse on-hand figure to a head-office connection. Each of the
' four adjustment routines walks every grid row and turns the DAMAGED or SHORTQTY column into a
' signed quantity: damaged counts are negated and short counts keep their sign. STKMAST on-hand,
' warehouse on-hand, the STKTRANS movement history and the STKADJDT line details are each written
' by their own routine, and each takes the same transaction and grid. They share class-level
' state: the command and reader objects, the company, warehouse, transaction number and date, and
' the error flag.
Imports System.Runtime.InteropServices
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Imports MySql.Data.MySqlClient
Imports vb = Microsoft.VisualBasic

Partial Public Class POSFunct

#Region "Stock Adjustments Creation Procedures"

    ''' <summary>
    ''' Adds each row's signed quantity to ONHAND in STKMAST for the current stock company. Returns
    ''' True only after every row is processed. A row whose update touches no record shows a message
    ''' and ends the function early, which returns False; an exception sets bError and also returns
    ''' False.
    ''' </summary>
    Private Function STKMASTAdjUpdate(ByVal SQLTrans As MySqlTransaction, ByVal grdTrans As DataGridView, ByVal TransType As String) As Boolean

        Dim i As Integer
        Dim dQty As Double = 0.0
        Dim sStockCode As String = ""

        Try
            mySQLCmd.Transaction = SQLTrans

            ' Rows are read by index, so the "CODE", "DESCR1" and adjustment-type columns must
            ' exist in the grid.
            For i = 0 To grdTrans.RowCount - 1

                dQty = 0.0
                sStockCode = ""

                ' Codes from "NOTES0" to "NOTES99" and the code "MATRIX" are skipped. The test is
                ' a string comparison, not a numeric one, so "NOTES12" also falls inside the
                ' range.
                sStockCode = grdTrans("CODE", i).Value

                'MATRIX CODES do not update on ONHAND

                If (sStockCode >= "NOTES0" And sStockCode <= "NOTES99") Or sStockCode = "MATRIX" Then
                Else

                    ' A damaged count lowers stock, so a DAMAGED value of 3 becomes -3. Any
                    ' TransType other than DAMAGED or SHORTQTY leaves dQty at 0, and the row is
                    ' skipped.
                    If TransType = "DAMAGED" Then
                        dQty = grdTrans("DAMAGED", i).Value * -1
                    End If

                    ' SHORTQTY is used as stored, so a negative value lowers ONHAND and a positive
                    ' value raises it.
                    If TransType = "SHORTQTY" Then
                        dQty = grdTrans("SHORTQTY", i).Value
                    End If

                    If dQty <> 0 Then

                        ' The quantity is added in SQL rather than written as a new total, so a
                        ' value changed elsewhere between reads is not overwritten.
                        mySQLCmd = New MySqlCommand("UPDATE STKMAST SET ONHAND = (ONHAND + @QTY) WHERE CO = @CO AND STCODE = @STCODE LIMIT 1", mySQLStockconn)
                        mySQLCmd.Parameters.AddWithValue("@QTY", dQty)
                        mySQLCmd.Parameters.AddWithValue("@CO", sStkCo)
                        mySQLCmd.Parameters.AddWithValue("@STCODE", sStockCode)
                        ' Zero affected rows means no STKMAST record matches this company and
                        ' code. Processing stops at this row, and rows already updated are not
                        ' undone here.
                        If mySQLCmd.ExecuteNonQuery = 0 Then
                            clsTopMostMessageBox.Show("Updating of STKMAST table failed !!!", "UPDATING STOCK ITEM : " & sStockCode & " - " & grdTrans("DESCR1", i).Value, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                            Exit Function
                        End If
                    End If
                End If    'MATRIX Stop
            Next

            STKMASTAdjUpdate = True

        Catch ex As Exception
            ' bError lets the caller see that a failure happened, because the function itself only
            ' returns False.
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            bError = True
        End Try

    End Function
    ''' <summary>
    ''' Same row walk and signed quantity as STKMASTAdjUpdate, but it updates the per-warehouse
    ''' on-hand table for sSalesWHouse. It creates the warehouse record when none exists yet.
    ''' </summary>
    Private Function STKWHSEONHANDSAdjupdate(ByVal SQLTrans As MySqlTransaction, ByVal grdTrans As DataGridView, ByVal TransType As String) As Boolean

        Dim i As Integer
        Dim dQty As Double = 0.0
        Dim sStockCode As String = ""

        Try
            mySQLCmd.Transaction = SQLTrans

            For i = 0 To grdTrans.RowCount - 1

                dQty = 0.0

                sStockCode = grdTrans("CODE", i).Value

                'MATRIX CODES do not update on ONHAND

                If (sStockCode >= "NOTES0" And sStockCode <= "NOTES99") Or sStockCode = "MATRIX" Then
                Else

                    If TransType = "DAMAGED" Then
                        dQty = grdTrans("DAMAGED", i).Value * -1
                    End If

                    If TransType = "SHORTQTY" Then
                        dQty = grdTrans("SHORTQTY", i).Value
                    End If

                    ' A SELECT first decides between UPDATE and INSERT. A new warehouse record
                    ' starts at the signed quantity itself, for example -3 for three damaged
                    ' units.
                    If dQty <> 0 Then

                        'Check if record exists - UPDATE else INSERT

                        mySQLCmd = New MySqlCommand("SELECT ONHAND FROM STKWHSEONHANDS WHERE CO = @CO AND WH = @WH  AND STCODE = @STCODE LIMIT 1", mySQLStockconn)
                        mySQLCmd.Parameters.AddWithValue("@CO", sStkCo)
                        mySQLCmd.Parameters.AddWithValue("@WH", sSalesWHouse)
                        mySQLCmd.Parameters.AddWithValue("@STCODE", sStockCode)
                        ' The reader is closed in both branches before the next command runs,
                        ' because the connection cannot execute another command while a reader is
                        ' open.
                        mySQLdtRead = mySQLCmd.ExecuteReader
                        If mySQLdtRead.HasRows Then

                            mySQLdtRead.Close()

                            mySQLCmd = New MySqlCommand("UPDATE STKWHSEONHANDS SET ONHAND = (ONHAND + @QTY) WHERE CO = @CO AND WH = @WH  AND STCODE = @STCODE LIMIT 1", mySQLStockconn)

                        Else

                            mySQLdtRead.Close()

                            ' The parameters are added after the branch, because the UPDATE and
                            ' INSERT statements use the same four names.
                            mySQLCmd = New MySqlCommand("INSERT INTO STKWHSEONHANDS (CO,WH,STCODE,ONHAND) VALUES(@CO,@WH,@STCODE,@QTY)", mySQLStockconn)
                        End If
                        mySQLdtRead.Close()

                        mySQLCmd.Parameters.AddWithValue("@QTY", dQty)
                        mySQLCmd.Parameters.AddWithValue("@CO", sStkCo)
                        mySQLCmd.Parameters.AddWithValue("@WH", sSalesWHouse)
                        mySQLCmd.Parameters.AddWithValue("@STCODE", sStockCode)

                        ' A zero row count from either UPDATE or INSERT stops processing at this
                        ' row and returns False.
                        If mySQLCmd.ExecuteNonQuery = 0 Then
                            clsTopMostMessageBox.Show("Updating of STKWHSEONHANDS table failed !!!", "UPDATING STOCK ITEM : " & grdTrans("CODE", i).Value & " - " & grdTrans("DESCR1", i).Value, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                            Exit Function
                        End If
                    End If
                End If    'MATRIX Stop
            Next

            STKWHSEONHANDSAdjupdate = True

        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            bError = True
        End Try

    End Function
    ''' <summary>
    ''' Writes one STKTRANS movement record per adjusted row. Each record is tagged with TTYPE
    ''' "ADJ", the fixed references 'CASHUP' and 'DAILY STOCK COUNT', the current user and time, and
    ''' the system accounting period.
    ''' </summary>
    Private Function STKTRANSAdjupdate(ByVal SQLTrans As MySqlTransaction, ByVal grdTrans As DataGridView, ByVal TransType As String) As Boolean

        Dim sTType, sDesc As String
        Dim i As Integer
        Dim dQty As Double = 0.0
        Dim dCostExcl As Double = 0.0
        Dim sStockCode As String

        Try
            mySQLCmd.Transaction = SQLTrans

            For i = 0 To grdTrans.RowCount - 1

                sTType = ""
                sDesc = ""
                dQty = 0.0
                dCostExcl = 0.0
                sStockCode = grdTrans("CODE", i).Value

                If (sStockCode >= "NOTES0" And sStockCode <= "NOTES99") Or sStockCode = "MATRIX" Then
                Else

                    ' The cost is read before the quantity is known, so the sign change below can
                    ' follow the quantity.
                    dCostExcl = grdTrans("COSTEXCL", i).Value
                    sTType = "ADJ"
                    sDesc = "Stock Adjustments"

                    If TransType = "DAMAGED" Then
                        dQty = grdTrans("DAMAGED", i).Value * -1
                    End If

                    If TransType = "SHORTQTY" Then
                        dQty = grdTrans("SHORTQTY", i).Value
                    End If

                    If dQty <> 0 Then

                        ' The cost takes the quantity's sign. A quantity of -3 with a cost of
                        ' 10.00 is stored as -3 and -10.00, so negative movements have negative
                        ' cost.
                        If dQty < 0 Then
                            dCostExcl = dCostExcl * -1
                        End If

                        ' sTransNo and dTransDate are class-level values and must be set before
                        ' this call. Every row written in one call shares the same transaction
                        ' number.
                        mySQLCmd = New MySqlCommand("INSERT INTO STKTRANS (CO,WH,TRANSNO,TTYPE,STCODE,TDATE,QTY,COSTEXCL,REF1,REF2,DESCR,USERC,USERDATE,USERTIME,ACCPERIOD) " & _
                        "VALUES(@CO,@WH,@TRANSNO,@TTYPE,@STCODE,@TDATE,@QTY,@COSTEXCL,'CASHUP','DAILY STOCK COUNT',@DESCR,@USERC,@USERDATE,@USERTIME,@ACCPERIOD)", mySQLStockconn)
                        mySQLCmd.Parameters.AddWithValue("@CO", sStkCo)
                        mySQLCmd.Parameters.AddWithValue("@WH", sSalesWHouse)
                        mySQLCmd.Parameters.AddWithValue("@TRANSNO", sTransNo)
                        mySQLCmd.Parameters.AddWithValue("@TTYPE", sTType)
                        mySQLCmd.Parameters.AddWithValue("@STCODE", sStockCode)
                        mySQLCmd.Parameters.AddWithValue("@TDATE", Format(dTransDate, "yyyy-MM-dd"))
                        mySQLCmd.Parameters.AddWithValue("@QTY", dQty)
                        mySQLCmd.Parameters.AddWithValue("@COSTEXCL", dCostExcl)
                        mySQLCmd.Parameters.AddWithValue("@DESCR", sDesc)
                        mySQLCmd.Parameters.AddWithValue("@USERC", GlbConst.gsUserCode)
                        mySQLCmd.Parameters.AddWithValue("@USERDATE", Format(Now, "yyyy-MM-dd"))
                        mySQLCmd.Parameters.AddWithValue("@USERTIME", Format(Now, "HH:mm:ss"))
                        mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", GlbConst.gsSystemAccPeriod)
                        ' On a zero row count only a message is shown. The loop goes on to the
                        ' next row, and the function still returns True.
                        If mySQLCmd.ExecuteNonQuery() = 0 Then
                            clsTopMostMessageBox.Show("Updating of STKTRANS table failed !!!", "UPDATING STOCK ITEM : " & grdTrans("CODE", i).Value & " - " & grdTrans("DESCR1", i).Value, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        End If
                    End If
                End If      'MATRIX Stop
            Next

            STKTRANSAdjupdate = True

        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            bError = True
        End Try

    End Function
    ''' <summary>
    ''' Writes the STKADJDT detail lines and builds the totals for the adjustment. Each written line
    ''' gets the next line number, starting at 1, and the running count and excluding-VAT total are
    ''' kept in iTotStkAdjLines and dStkAdjTotExcl.
    ''' </summary>
    Private Function STKADJDTAdjupdate(ByVal SQLTrans As MySqlTransaction, ByVal grdTrans As DataGridView, ByVal TransType As String) As Boolean

        Dim sTType, sDesc, sStatus As String
        Dim i As Integer
        Dim iStkAdjLastLine As Integer
        Dim dQty As Double = 0.0
        Dim dLineTot As Double = 0.0
        Dim sQtyType As String = ""

        ' The class-level totals are reset here, so they describe only the lines written by this
        ' call.
        iTotStkAdjLines = 0
        dStkAdjTotExcl = 0.0
        sStatus = "P"
        sTType = "ADJ"

        Try
            mySQLCmd.Transaction = SQLTrans

            ' NOTES and MATRIX codes are not filtered out here, so they receive detail lines
            ' whenever their quantity is non-zero.
            For i = 0 To grdTrans.RowCount - 1

                If TransType = "DAMAGED" Then
                    dQty = grdTrans("DAMAGED", i).Value * -1
                End If

                If TransType = "SHORTQTY" Then
                    dQty = grdTrans("SHORTQTY", i).Value
                End If

                If dQty <> 0 Then

                    ' ADJTYPE records the direction: "S" for a quantity below zero, and "A" for
                    ' anything above zero.
                    If dQty < 0 Then
                        sQtyType = "S"      '< 0 = SHORT QTY  
                    Else
                        sQtyType = "A"
                    End If

                    ' The line total is quantity times the excluding-VAT cost, rounded to two
                    ' decimals by formatting it and converting the text back. For example, 3 ×
                    ' 1.333 = 3.999 becomes "4.00", which is stored as 4.
                    dLineTot = dQty * grdTrans("COSTEXCL", i).Value
                    dLineTot = Format(dLineTot, "0.00")
                    iTotStkAdjLines = iTotStkAdjLines + 1

                    dStkAdjTotExcl = dStkAdjTotExcl + dLineTot

                    ' iStkAdjLastLine is a local that starts at 0, so line numbers run 1, 2, 3
                    ' only over the rows actually written, with skipped zero-quantity rows leaving
                    ' no gaps.
                    iStkAdjLastLine = iStkAdjLastLine + 1

                    mySQLCmd = New MySqlCommand("INSERT INTO STKADJDT (CO,TRANSNO,TTYPE,STATUS,WH,TDATE,VATIND,STCODE,DESCR1,DESCR2,LINENO,QTY,COSTEXCL,COSTINCL,LINETOT,LINEVAT,ADJTYPE,ACCPERIOD) " & _
                    "VALUES(@CO,@TRANSNO,@TTYPE,@STATUS,@WH,@TDATE,'E',@STCODE,@DESCR1,@DESCR2,@LINENO,@QTY,@COSTEXCL,@COSTINCL,@LINETOT,'0',@ADJTYPE,@ACCPERIOD)", mySQLStockconn)
                    mySQLCmd.Parameters.AddWithValue("@CO", sStkCo)
                    mySQLCmd.Parameters.AddWithValue("@TRANSNO", sTransNo)
                    mySQLCmd.Parameters.AddWithValue("@TTYPE", sTType)
                    mySQLCmd.Parameters.AddWithValue("@STATUS", sStatus)
                    mySQLCmd.Parameters.AddWithValue("@WH", sSalesWHouse)
                    mySQLCmd.Parameters.AddWithValue("@TDATE", Format(dTransDate, "yyyy-MM-dd"))
                    mySQLCmd.Parameters.AddWithValue("@STCODE", grdTrans("CODE", i).Value)
                    mySQLCmd.Parameters.AddWithValue("@DESCR1", grdTrans("DESCR1", i).Value)
                    mySQLCmd.Parameters.AddWithValue("@DESCR2", grdTrans("DESCR2", i).Value)
                    ' VATIND is fixed at 'E' and LINEVAT at '0' in the SQL. The grid's COSTINCL is
                    ' stored as given, without any VAT calculation here.
                    mySQLCmd.Parameters.AddWithValue("@LINENO", iStkAdjLastLine)
                    mySQLCmd.Parameters.AddWithValue("@QTY", dQty)
                    mySQLCmd.Parameters.AddWithValue("@COSTEXCL", grdTrans("COSTEXCL", i).Value)
                    mySQLCmd.Parameters.AddWithValue("@COSTINCL", grdTrans("COSTINCL", i).Value)
                    mySQLCmd.Parameters.AddWithValue("@LINETOT", dLineTot)
                    mySQLCmd.Parameters.AddWithValue("@ADJTYPE", sQtyType)
                    mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", GlbConst.gsSystemAccPeriod)
                    ' A zero row count stops processing with False. The totals then cover only the
                    ' lines written before the failure.
                    If mySQLCmd.ExecuteNonQuery() = 0 Then
                        clsTopMostMessageBox.Show("Updating of STKADJDT table failed !!!", "UPDATING STOCK ADJUSTMENTS LINE DETAILS", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        Exit Function
                    End If
                End If
            Next

            STKADJDTAdjupdate = True

        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            bError = True
        End Try

    End Function

#End Region

    ''' <summary>
    ''' Adds Qty to one item's on-hand figure in the given warehouse over the supplied connection,
    ''' using the system company GlbConst.gsSYSCo rather than the stock company. When the item is a
    ''' matrix item, it also adds Qty to the size and colour record. It returns True only when every
    ''' step succeeds; any failure returns False without setting bError.
    ''' </summary>
    Private Function STKWHSEONHANDSHOADJGRVHeadOfficesyncronize(ByVal Warehouse As String, ByVal Qty As Double, ByVal StockCode As String, ByVal StockDescr1 As String, ByVal Matrix As String, ByVal SizeCode As String, ByVal ColourCode As String, ByRef mySQLconn3 As MySqlConnection) As Boolean
        Dim sMCode As String = ""

        Try

            'MATRIX CODES do not update on ONHAND
            If (StockCode >= "NOTES0" And StockCode <= "NOTES99") Or StockCode = "MATRIX" Then
            Else

                ' The same select-then-update-or-insert pattern used for the branch warehouse
                ' table is applied here, but through mySQLconn3.
                mySQLCmd = New MySqlCommand("SELECT ONHAND FROM STKWHSEONHANDS WHERE CO = @CO AND WH = @WH  AND STCODE = @STCODE LIMIT 1", mySQLconn3)
                mySQLCmd.Parameters.AddWithValue("@CO", GlbConst.gsSYSCo)
                mySQLCmd.Parameters.AddWithValue("@WH", Warehouse)
                mySQLCmd.Parameters.AddWithValue("@STCODE", StockCode)

                Dim sqlReader As MySqlDataReader = mySQLCmd.ExecuteReader
                If sqlReader.HasRows Then

                    sqlReader.Close()

                    mySQLCmd = New MySqlCommand("UPDATE STKWHSEONHANDS SET ONHAND = (ONHAND + @QTY) WHERE CO = @CO AND WH = @WH  AND STCODE = @STCODE LIMIT 1", mySQLconn3)
                Else
                    sqlReader.Close()

                    mySQLCmd = New MySqlCommand("INSERT INTO STKWHSEONHANDS (CO,WH,STCODE,ONHAND) VALUES(@CO,@WH,@STCODE,@QTY)", mySQLconn3)
                End If
                sqlReader.Close()

                mySQLCmd.Parameters.AddWithValue("@QTY", Qty)
                mySQLCmd.Parameters.AddWithValue("@CO", GlbConst.gsSYSCo)
                mySQLCmd.Parameters.AddWithValue("@WH", Warehouse)
                mySQLCmd.Parameters.AddWithValue("@STCODE", StockCode)

                If mySQLCmd.ExecuteNonQuery = 0 Then
                    clsTopMostMessageBox.Show("Updating of BRANCH TO HEAD OFFICE STKWHSEONHANDS table failed !!!", "UPDATING STOCK ITEM : " & StockCode & " - " & StockDescr1, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                    Exit Function
                End If
                ' A Matrix value that is neither empty nor "N" marks a size and colour item, and
                ' only such items also update STKWHSEMATRIXONHANDS.
                If Matrix <> "" And Matrix <> "N" Then

                    ' The matrix record key is the stock, size and colour codes joined with no
                    ' separator. For example, "ABC", "L" and "RED" give "ABCLRED".
                    sMCode = StockCode & SizeCode & ColourCode

                    mySQLCmd = New MySqlCommand("SELECT ONHAND FROM STKWHSEMATRIXONHANDS WHERE CO = @CO AND WH = @WH  AND STCODE = @STCODE AND BARCODE = @BARCODE LIMIT 1", mySQLconn3)
                    mySQLCmd.Parameters.AddWithValue("@CO", GlbConst.gsSYSCo)
                    mySQLCmd.Parameters.AddWithValue("@WH", Warehouse)
                    mySQLCmd.Parameters.AddWithValue("@STCODE", StockCode)
                    mySQLCmd.Parameters.AddWithValue("@BARCODE", sMCode)

                    sqlReader = mySQLCmd.ExecuteReader
                    If sqlReader.HasRows Then

                        sqlReader.Close()

                        mySQLCmd = New MySqlCommand("UPDATE STKWHSEMATRIXONHANDS SET ONHAND = (ONHAND + @QTY) WHERE CO = @CO AND WH = @WH  AND STCODE = @STCODE AND BARCODE = @BARCODE LIMIT 1", mySQLconn3)
                    Else
                        sqlReader.Close()

                        ' A new matrix record also stores the size and colour codes separately,
                        ' beside the combined barcode.
                        mySQLCmd = New MySqlCommand("INSERT INTO STKWHSEMATRIXONHANDS (CO,WH,STCODE,BARCODE,SIZEC,COLC,ONHAND) VALUES(@CO,@WH,@STCODE,@BARCODE,@SIZEC,@COLC,@QTY)", mySQLconn3)
                    End If
                    sqlReader.Close()

                    mySQLCmd.Parameters.AddWithValue("@QTY", Qty)
                    mySQLCmd.Parameters.AddWithValue("@CO", GlbConst.gsSYSCo)
                    mySQLCmd.Parameters.AddWithValue("@WH", Warehouse)
                    mySQLCmd.Parameters.AddWithValue("@STCODE", StockCode)
                    mySQLCmd.Parameters.AddWithValue("@BARCODE", sMCode)
                    mySQLCmd.Parameters.AddWithValue("@SIZEC", SizeCode)
                    mySQLCmd.Parameters.AddWithValue("@COLC", ColourCode)

                    If mySQLCmd.ExecuteNonQuery = 0 Then
                        clsTopMostMessageBox.Show("Updating of BRANCH TO HEAD OFFICE STKWHSEMATRIXONHANDS table failed !!!", "UPDATING STOCK ITEM : " & StockCode & " - " & StockDescr1, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        Exit Function
                    End If

                End If
            End If    'MATRIX STOP

            ' Reached only when every executed statement affected at least one row, or when the
            ' item was a NOTES or MATRIX code and nothing was written.
            Return True

        Catch ex As Exception
            ' Any exception falls through to the end of the function, which returns False.
            clsTopMostMessageBox.Show("Error: " & ex.Message, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)

        End Try

    End Function

End Class
