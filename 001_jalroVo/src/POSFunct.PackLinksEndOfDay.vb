' Breaks larger stock packs into their smaller linked items at end of day, so that linked items
' whose warehouse on-hand has gone negative are brought back up. For each pack header it reads the
' link rows, works out how many parent units to split, and posts a matching decrease on the source
' item and increase on the link in STKWHSEONHANDS and STKMAST, plus optional STKTRANS movement
' rows. Direct-link headers always split from the header item inside the caller's transaction.
' Indirect-link headers split from the next lower position link where one exists, each split in
' its own transaction, and rescan after each such split. The helpers replace the shared mySQLCmd
' and mySQLdtRead fields, so callers keep their own readers on separate connections; a last helper
' sets a RESTTABLE row's status for debtor sales.
Imports MySql.Data.MySqlClient

Partial Public Class POSFunct


    ''' <summary>
    ''' Processes every header flagged DIRECTLINK 'Y' inside the caller's SQLTrans, always taking
    ''' stock from the header item itself. Returns True only after all headers are done. When a
    ''' helper fails, it closes its readers and connections and leaves through Exit Try, so the
    ''' function returns the Boolean default False without rolling anything back, leaving that to
    ''' the caller. An exception shows a message box and also returns False.
    ''' </summary>
    Private Function StockPackLinksChildLinkDirectEndOfDayupdate(ByVal SQLTrans As MySqlTransaction) As Boolean
        Dim ChildCode As String
        ' Created with New at declaration so the unconditional Close in the Catch block has an
        ' object to call even when the failure happens before the connection is opened.
        Dim mySQLconn3 As New MySqlConnection
        Dim mySQLdtRead3 As MySqlDataReader
        Dim OnHandQty As Double
        Dim mySQLdtRead4 As MySqlDataReader
        Dim sngOHPerc As Double = 0.0
        Dim sngNoofUnits As Double
        Dim sngLinkNoofUnits As Double
        Dim sngNewQty As Double
        Dim Warehouse As String
        Dim ChildDescr1 As String
        Dim LinkDescr1 As String = ""
        Dim LinkCode As String
        Dim sngCostExcl As Double = 0.0
        Dim sngLinkCost As Double

        Try
            'Set the transaction type to SQLTrans
            mySQLCmd.Transaction = SQLTrans

            '--------------------------------------------------
            ' get all the stock items that have been flaged as a pack split item and assigned 
            ' the same POS for all links with Direct Link
            '--------------------------------------------------
            mySQLconn2 = New MySqlConnection(GlbConst.gsmySQLStockConnectString)
            ' The outer and inner readers each get their own connection, because a MySqlConnection
            ' allows only one open reader at a time. The updates run on mySQLStockconn, which
            ' holds neither reader.
            mySQLconn2.Open()

            mySQLconn3 = New MySqlConnection(GlbConst.gsmySQLStockConnectString)
            mySQLconn3.Open()

            ' Get the Child 
            mySQLCmd = New MySqlCommand("SELECT STKPACKLINKHD.STCODE,STKPACKLINKHD.UNITS,STKMAST.DESCR1," &
                            "STKMAST.LCSTEXCL,STKMAST.WCSTEXCL " &
                            "FROM STKPACKLINKHD LEFT OUTER JOIN STKMAST ON STKMAST.STCODE = STKPACKLINKHD.STCODE AND STKMAST.CO = STKPACKLINKHD.CO " &
                            "WHERE STKPACKLINKHD.CO = @CO" &
                            " AND STKPACKLINKHD.DIRECTLINK = 'Y' ORDER BY STKPACKLINKHD.STCODE", mySQLconn2)
            ' The LEFT JOIN supplies description and both cost columns from STKMAST. If a header
            ' has no STKMAST row, DESCR1 comes back as DBNull and assigning it to a String throws,
            ' which ends the whole run through the Catch block.
            mySQLCmd.Parameters.AddWithValue("@CO", Me.sStkCo)

            ' mySQLCmd is a shared field that is replaced for the inner query and inside every
            ' helper; the reader returned here stays valid regardless.
            mySQLdtRead3 = mySQLCmd.ExecuteReader
            While mySQLdtRead3.Read
                With mySQLdtRead3
                    ChildCode = .Item("STCODE")
                    ChildDescr1 = .Item("DESCR1")
                    sngNoofUnits = .Item("UNITS")

                    'Obtain cost excl
                    If GlbConst.gsSellCostCalc = "L" Then
                        sngCostExcl = .Item("LCSTEXCL")
                    Else
                        sngCostExcl = .Item("WCSTEXCL")
                    End If

                    'Get the pack breakdown level for the child to link
                    mySQLCmd = New MySqlCommand("SELECT STKPACKLINKDT.LINKCODE,STKPACKLINKDT.DESCR1," &
                            "STKPACKLINKDT.POS,STKPACKLINKDT.UNITS,STKWHSEONHANDS.WH,STKWHSEONHANDS.ONHAND " &
                            "FROM STKPACKLINKDT LEFT OUTER JOIN STKWHSEONHANDS ON STKWHSEONHANDS.CO = STKPACKLINKDT.CO " &
                            "AND STKWHSEONHANDS.STCODE = STKPACKLINKDT.LINKCODE " &
                            "WHERE STKPACKLINKDT.CO = @CO" &
                            " AND STKPACKLINKDT.STCODE = @STCODE" &
                            " AND STKWHSEONHANDS.ONHAND < 0  ORDER BY STKPACKLINKDT.POS DESC", mySQLconn3)
                    ' The join matches only company and stock code, not warehouse, so each link
                    ' yields one row per warehouse it has on-hand in. Only negative on-hands are
                    ' returned, with the highest POS first.
                    mySQLCmd.Parameters.AddWithValue("@CO", Me.sStkCo)
                    mySQLCmd.Parameters.AddWithValue("@STCODE", ChildCode)
                    mySQLdtRead4 = mySQLCmd.ExecuteReader

                    While mySQLdtRead4.Read
                        With mySQLdtRead4
                            LinkCode = .Item("LINKCODE")
                            LinkDescr1 = .Item("DESCR1")
                            If IsDBNull(.Item("ONHAND")) Then
                                OnHandQty = 0.0
                            Else
                                OnHandQty = .Item("ONHAND")
                            End If
                            sngLinkNoofUnits = .Item("UNITS")
                            Warehouse = .Item("WH")
                            ' Worked example: header UNITS 24, cost 48.00, link UNITS 6 with
                            ' on-hand -10. Link cost = 6 / 24 * 48 = 12.00. Split ratio = 24 / 6 =
                            ' 4.00. Both values pass through Format, so they are rounded to two
                            ' decimals; a 10 / 3 ratio becomes 3.33.
                            sngLinkCost = Format((sngLinkNoofUnits / sngNoofUnits * sngCostExcl), "0.00")
                            sngOHPerc = Format((sngNoofUnits / sngLinkNoofUnits), "0.00")
                            sngNewQty = Math.Abs(OnHandQty) / sngOHPerc
                            ' Rounding up makes enough parent units get split to lift the link to
                            ' zero or above: 10 / 4 = 2.5 becomes 3, so the child drops by 3 and
                            ' the link rises by 3 * 4 = 12, ending at 2. The warehouse, stock
                            ' master and optional movement updates below all use these same two
                            ' quantities, in the warehouse of the negative link row.
                            sngNewQty = Math.Ceiling(sngNewQty)

                            '-------------------------------------------------------------------------------------------
                            ' subtract the child's qty from the stock master file 
                            '-------------------------------------------------------------------------------------------
                            '-------------------------------------------------------------------------------------------
                            ' update STKWHSEONHANDS on parent
                            '-------------------------------------------------------------------------------------------
                            If Not STKWHSEONHANDSPackLinksEndOfDayupdate(SQLTrans, ChildCode, (sngNewQty * -1), Warehouse, ChildDescr1) Then
                                ' The same cleanup repeats after each helper. It closes both
                                ' readers and both extra connections, then skips Return True so
                                ' the function yields False. The first failure stops all remaining
                                ' headers.
                                mySQLdtRead3.Close()
                                mySQLdtRead4.Close()
                                mySQLconn3.Close()
                                mySQLconn2.Close()
                                Exit Try
                            End If
                            '-------------------------------------------------------------------------------------------
                            ' update STKWHSEONHANDS on link
                            '-------------------------------------------------------------------------------------------
                            If Not STKWHSEONHANDSPackLinksEndOfDayupdate(SQLTrans, LinkCode, sngNewQty * sngOHPerc, Warehouse, LinkDescr1) Then
                                mySQLdtRead3.Close()
                                mySQLdtRead4.Close()
                                mySQLconn3.Close()
                                mySQLconn2.Close()
                                Exit Try
                            End If
                            '-------------------------------------------------------------------------------------------
                            ' update STKMAST on parent
                            '-------------------------------------------------------------------------------------------
                            If Not STKMASTPackLinksEndOfDayupdate(SQLTrans, ChildCode, (sngNewQty * -1), Warehouse, ChildDescr1) Then
                                mySQLdtRead3.Close()
                                mySQLdtRead4.Close()
                                mySQLconn3.Close()
                                mySQLconn2.Close()
                                Exit Try
                            End If
                            '-------------------------------------------------------------------------------------------
                            ' update STKMAST on link
                            '-------------------------------------------------------------------------------------------
                            If Not STKMASTPackLinksEndOfDayupdate(SQLTrans, LinkCode, sngNewQty * sngOHPerc, Warehouse, LinkDescr1) Then
                                mySQLdtRead3.Close()
                                mySQLdtRead4.Close()
                                mySQLconn3.Close()
                                mySQLconn2.Close()
                                Exit Try
                            End If
                            '-------------------------------------------------------------------------------------------
                            ' create transactions if required on parent
                            '-------------------------------------------------------------------------------------------
                            If sAdjStockMovements = "Y" Then
                                ' Movement rows are written only when sAdjStockMovements is "Y".
                                ' The parent row references the link and carries the header cost.
                                ' The link row below references the child and carries the scaled
                                ' link cost.
                                If Not STKTRANSPackLinksEndOfDayupdate(SQLTrans, ChildCode, (sngNewQty * -1), Warehouse, ChildDescr1, LinkCode, LinkDescr1, sngCostExcl) Then
                                    mySQLdtRead3.Close()
                                    mySQLdtRead4.Close()
                                    mySQLconn3.Close()
                                    mySQLconn2.Close()
                                    Exit Try
                                End If
                                '-------------------------------------------------------------------------------------------
                                ' create transactions if required on link
                                '-------------------------------------------------------------------------------------------
                                If Not STKTRANSPackLinksEndOfDayupdate(SQLTrans, LinkCode, sngNewQty * sngOHPerc, Warehouse, LinkDescr1, ChildCode, ChildDescr1, sngLinkCost) Then
                                    mySQLdtRead3.Close()
                                    mySQLdtRead4.Close()
                                    mySQLconn3.Close()
                                    mySQLconn2.Close()
                                    Exit Try
                                End If
                            End If
                        End With
                    End While
                    ' The inner reader must be closed before the next header runs ExecuteReader on
                    ' mySQLconn3 again.
                    mySQLdtRead4.Close()
                End With
            End While
            mySQLdtRead3.Close()
            mySQLconn2.Close()
            mySQLconn3.Close()

            Return True

        Catch ex As Exception
            ' mySQLconn3 always exists because of its New at declaration. mySQLconn2 is a class
            ' field, so it is checked for Nothing first.
            mySQLconn3.Close()
            If mySQLconn2 IsNot Nothing Then mySQLconn2.Close()
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, _
            MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try

    End Function

    ''' <summary>
    ''' Processes every header flagged DIRECTLINK 'N'. It takes no transaction from the caller: each
    ''' split begins, commits or rolls back its own transaction on mySQLStockconn. When a negative
    ''' link sits above position 1, the stock is taken from the link one position lower where one
    ''' exists, and the link list is then re-read from the top. A link that goes negative by
    ''' supplying stock is therefore filled on a later pass, down to position 1, which draws from
    ''' the header. Failures return False after rolling back only the current split.
    ''' </summary>
    Private Function StockPackLinksChildLinkIndirectEndOfDayupdate() As Boolean
        Dim ChildCode As String
        Dim mySQLconn3 As New MySqlConnection
        Dim mySQLdtRead3 As MySqlDataReader
        Dim OnHandQty As Double
        Dim mySQLdtRead4 As MySqlDataReader
        Dim mySQLdtRead5 As MySqlDataReader
        Dim sngOHPerc As Double = 0.0
        Dim sngNoofUnits As Double
        Dim sngLinkNoofUnits As Double
        Dim sngNewQty As Double
        Dim Warehouse As String
        Dim ChildDescr1 As String
        Dim LinkDescr1 As String = ""
        Dim LinkCode As String
        Dim sngCostExcl As Double = 0.0
        Dim sngLinkCost As Double
        Dim iPOS As Integer
        ' A third connection is needed for the lower-position lookup, because mySQLconn2 and
        ' mySQLconn3 both hold open readers at that point.
        Dim mySQLconn4 As New MySqlConnection
        Dim SQLTrans As MySqlTransaction
        ' Set after a lower-position lookup so the current scan of links is abandoned and
        ' restarted from LoopStart with fresh on-hand values.
        Dim CheckLink As Boolean


        Try

            '--------------------------------------------------
            ' get all the stock items that have been flaged as a pack split item and assigned 
            ' the same POS for all links with an Indirect Link
            '--------------------------------------------------
            mySQLconn2 = New MySqlConnection(GlbConst.gsmySQLStockConnectString)
            mySQLconn2.Open()

            mySQLconn4 = New MySqlConnection(GlbConst.gsmySQLStockConnectString)
            mySQLconn4.Open()

            mySQLCmd = New MySqlCommand("SELECT STKPACKLINKHD.STCODE,STKPACKLINKHD.UNITS,STKMAST.DESCR1," &
                            "STKMAST.LCSTEXCL,STKMAST.WCSTEXCL " &
                            "FROM STKPACKLINKHD LEFT OUTER JOIN STKMAST ON STKMAST.STCODE = STKPACKLINKHD.STCODE AND STKMAST.CO = STKPACKLINKHD.CO " &
                            "WHERE STKPACKLINKHD.CO = @CO" &
                            " AND STKPACKLINKHD.DIRECTLINK = 'N' ORDER BY STKPACKLINKHD.STCODE", mySQLconn2)
            mySQLCmd.Parameters.AddWithValue("@CO", Me.sStkCo)

            mySQLdtRead3 = mySQLCmd.ExecuteReader
            While mySQLdtRead3.Read
                With mySQLdtRead3
                    ChildCode = .Item("STCODE")
                    ChildDescr1 = .Item("DESCR1")
                    sngNoofUnits = .Item("UNITS")

                    'Obtain cost excl
                    If GlbConst.gsSellCostCalc = "L" Then
                        sngCostExcl = .Item("LCSTEXCL")
                    Else
                        sngCostExcl = .Item("WCSTEXCL")
                    End If

                    'Get the pack breakdown level for the child to link

LoopStart:

                    ' Each pass, first or restarted, closes and reopens mySQLconn3. On the first
                    ' pass this closes the unopened connection from the declaration, which ADO.NET
                    ' treats as a no-op.
                    mySQLconn3.Close()
                    mySQLconn3 = New MySqlConnection(GlbConst.gsmySQLStockConnectString)
                    mySQLconn3.Open()

                    mySQLCmd = New MySqlCommand("SELECT STKPACKLINKDT.LINKCODE,STKPACKLINKDT.DESCR1," &
                            "STKPACKLINKDT.POS,STKPACKLINKDT.UNITS,STKWHSEONHANDS.WH,STKWHSEONHANDS.ONHAND " &
                            "FROM STKPACKLINKDT LEFT OUTER JOIN STKWHSEONHANDS ON STKWHSEONHANDS.CO = STKPACKLINKDT.CO " &
                            "AND STKWHSEONHANDS.STCODE = STKPACKLINKDT.LINKCODE " &
                            "WHERE STKPACKLINKDT.CO = @CO" &
                            " AND STKPACKLINKDT.STCODE = @STCODE" &
                            " ORDER BY STKPACKLINKDT.POS DESC", mySQLconn3)
                    ' Unlike the direct variant, this query has no ONHAND filter. Rows with a null
                    ' or non-negative on-hand are still read but skipped by the checks below.
                    mySQLCmd.Parameters.AddWithValue("@CO", Me.sStkCo)
                    mySQLCmd.Parameters.AddWithValue("@STCODE", ChildCode)

                    mySQLdtRead4 = mySQLCmd.ExecuteReader

                    While mySQLdtRead4.Read
                        With mySQLdtRead4
                            If Not IsDBNull(.Item("ONHAND")) Then
                                ' Only strictly negative on-hand values go on to be split; zero is
                                ' left alone.
                                If Not .Item("ONHAND") >= 0 Then
                                    LinkCode = .Item("LINKCODE")
                                    LinkDescr1 = .Item("DESCR1")
                                    OnHandQty = .Item("ONHAND")
                                    sngLinkNoofUnits = .Item("UNITS")
                                    Warehouse = .Item("WH")

                                    '-------------------------------------------------------------------------------------------
                                    ' check if the link below is zero or less
                                    '-------------------------------------------------------------------------------------------
                                    iPOS = CInt(CSng(.Item("POS")) - 1)

                                    ' iPOS is the position just below this link. At POS 1 or lower
                                    ' there is no lower link, so the header itself is the source.
                                    If iPOS > 0 Then
                                        mySQLCmd = New MySqlCommand("SELECT STKPACKLINKDT.LINKCODE,STKPACKLINKDT.DESCR1," &
                                                "STKPACKLINKDT.POS,STKPACKLINKDT.UNITS,STKWHSEONHANDS.WH,STKWHSEONHANDS.ONHAND " &
                                                "FROM STKPACKLINKDT LEFT OUTER JOIN STKWHSEONHANDS ON STKWHSEONHANDS.CO = STKPACKLINKDT.CO " &
                                                "AND STKWHSEONHANDS.STCODE = STKPACKLINKDT.LINKCODE " &
                                                "WHERE STKPACKLINKDT.CO = @CO" &
                                                " AND STKPACKLINKDT.STCODE = @STCODE" &
                                                " AND STKPACKLINKDT.POS = " & iPOS.ToString & " ORDER BY STKPACKLINKDT.POS DESC", mySQLconn4)
                                        mySQLCmd.Parameters.AddWithValue("@CO", Me.sStkCo)
                                        mySQLCmd.Parameters.AddWithValue("@STCODE", ChildCode)
                                        ' Looks up the link at that lower position for the same
                                        ' header on mySQLconn4. Like the main query, it can return
                                        ' one row per warehouse.
                                        mySQLdtRead5 = mySQLCmd.ExecuteReader

                                        ' If the lower link exists, it becomes the source for this
                                        ' split. When several warehouse rows come back, the code,
                                        ' description and units from the last row read are the
                                        ' ones used.
                                        If mySQLdtRead5.HasRows = True Then
                                            While mySQLdtRead5.Read
                                                With mySQLdtRead5
                                                    ChildCode = .Item("LINKCODE")
                                                    ChildDescr1 = .Item("DESCR1")
                                                    sngNoofUnits = .Item("UNITS")

                                                    'Obtain cost excl
                                                    If GlbConst.gsSellCostCalc = "L" Then
                                                        sngCostExcl = mySQLdtRead3.Item("LCSTEXCL")
                                                    Else
                                                        sngCostExcl = mySQLdtRead3.Item("WCSTEXCL")
                                                    End If
                                                    ' The source cost is the header cost scaled by
                                                    ' units. Example: lower link UNITS 12, header UNITS
                                                    ' 24, header cost 48.00 gives 12 / 24 * 48 = 24.00.
                                                    sngCostExcl = Format(sngNoofUnits / mySQLdtRead3.Item("UNITS") * sngCostExcl, "0.00")
                                                End With
                                            End While
                                        Else
                                            ' No link exists at the lower position, so the header
                                            ' item from the outer reader is the source, exactly as
                                            ' at POS 1.
                                            ChildCode = mySQLdtRead3.Item("STCODE")
                                            ChildDescr1 = mySQLdtRead3.Item("DESCR1")
                                            sngNoofUnits = mySQLdtRead3.Item("UNITS")

                                            'Obtain cost excl
                                            If GlbConst.gsSellCostCalc = "L" Then
                                                sngCostExcl = mySQLdtRead3.Item("LCSTEXCL")
                                            Else
                                                sngCostExcl = mySQLdtRead3.Item("WCSTEXCL")
                                            End If
                                        End If
                                        mySQLdtRead5.Close()
                                        ' Set whether or not a lower link was found, so every
                                        ' split made from a position above 1 is followed by a
                                        ' rescan.
                                        CheckLink = True
                                    Else
                                        ' Position 1 or lower: the header row from the outer
                                        ' reader supplies code, description, units and cost.
                                        ChildCode = mySQLdtRead3.Item("STCODE")
                                        ChildDescr1 = mySQLdtRead3.Item("DESCR1")
                                        sngNoofUnits = mySQLdtRead3.Item("UNITS")

                                        'Obtain cost excl
                                        If GlbConst.gsSellCostCalc = "L" Then
                                            sngCostExcl = mySQLdtRead3.Item("LCSTEXCL")
                                        Else
                                            sngCostExcl = mySQLdtRead3.Item("WCSTEXCL")
                                        End If
                                    End If
                                    ' Same formulas as the direct variant, with the chosen
                                    ' source's units and cost. Cascade example: source UNITS 12 at
                                    ' cost 24.00, link UNITS 6 at -10. Link cost = 6 / 12 * 24 =
                                    ' 12.00, ratio = 2.00, split = ceil(10 / 2) = 5, so the source
                                    ' drops by 5 and the link rises by 10 to 0.
                                    sngLinkCost = Format((sngLinkNoofUnits / sngNoofUnits * sngCostExcl), "0.00")
                                    sngOHPerc = Format((sngNoofUnits / sngLinkNoofUnits), "0.00")
                                    sngNewQty = Math.Abs(OnHandQty) / sngOHPerc
                                    sngNewQty = Math.Ceiling(sngNewQty)

                                    'Start SQL Transaction
                                    SQLTrans = Me.mySQLStockconn.BeginTransaction
                                    ' The transaction is per split, not per run. A later failure
                                    ' rolls back only its own split, while splits already
                                    ' committed stay in place.
                                    mySQLCmd.Transaction = SQLTrans
                                    '-------------------------------------------------------------------------------------------
                                    ' subtract the child's qty from the stock master file 
                                    '-------------------------------------------------------------------------------------------
                                    '-------------------------------------------------------------------------------------------
                                    ' update STKWHSEONHANDS on parent
                                    '-------------------------------------------------------------------------------------------
                                    If Not STKWHSEONHANDSPackLinksEndOfDayupdate(SQLTrans, ChildCode, (sngNewQty * -1), Warehouse, ChildDescr1) Then
                                        ' On any helper failure, this split is rolled back, every
                                        ' reader and connection is closed, and Exit Try makes the
                                        ' function return False. No further headers are processed.
                                        SQLTrans.Rollback()
                                        mySQLdtRead3.Close()
                                        mySQLdtRead4.Close()
                                        mySQLconn3.Close()
                                        mySQLconn2.Close()
                                        mySQLconn4.Close()
                                        Exit Try
                                    End If
                                    '-------------------------------------------------------------------------------------------
                                    ' update STKWHSEONHANDS on link
                                    '-------------------------------------------------------------------------------------------
                                    If Not STKWHSEONHANDSPackLinksEndOfDayupdate(SQLTrans, LinkCode, sngNewQty * sngOHPerc, Warehouse, LinkDescr1) Then
                                        SQLTrans.Rollback()
                                        mySQLdtRead3.Close()
                                        mySQLdtRead4.Close()
                                        mySQLconn3.Close()
                                        mySQLconn2.Close()
                                        mySQLconn4.Close()
                                        Exit Try
                                    End If
                                    '-------------------------------------------------------------------------------------------
                                    ' update STKMAST on parent
                                    '-------------------------------------------------------------------------------------------
                                    If Not STKMASTPackLinksEndOfDayupdate(SQLTrans, ChildCode, (sngNewQty * -1), Warehouse, ChildDescr1) Then
                                        SQLTrans.Rollback()
                                        mySQLdtRead3.Close()
                                        mySQLdtRead4.Close()
                                        mySQLconn3.Close()
                                        mySQLconn2.Close()
                                        mySQLconn4.Close()
                                        Exit Try
                                    End If
                                    '-------------------------------------------------------------------------------------------
                                    ' update STKMAST on link
                                    '-------------------------------------------------------------------------------------------
                                    If Not STKMASTPackLinksEndOfDayupdate(SQLTrans, LinkCode, sngNewQty * sngOHPerc, Warehouse, LinkDescr1) Then
                                        SQLTrans.Rollback()
                                        mySQLdtRead3.Close()
                                        mySQLdtRead4.Close()
                                        mySQLconn3.Close()
                                        mySQLconn2.Close()
                                        mySQLconn4.Close()
                                        Exit Try
                                    End If
                                    '-------------------------------------------------------------------------------------------
                                    ' create transactions if required on parent
                                    '-------------------------------------------------------------------------------------------
                                    If sAdjStockMovements = "Y" Then
                                        ' Movement rows are added only when sAdjStockMovements is
                                        ' "Y", with each side referencing the other item and
                                        ' carrying its own cost.
                                        If Not STKTRANSPackLinksEndOfDayupdate(SQLTrans, ChildCode, (sngNewQty * -1), Warehouse, ChildDescr1, LinkCode, LinkDescr1, sngCostExcl) Then
                                            SQLTrans.Rollback()
                                            mySQLdtRead3.Close()
                                            mySQLdtRead4.Close()
                                            mySQLconn3.Close()
                                            mySQLconn2.Close()
                                            mySQLconn4.Close()
                                            Exit Try
                                        End If
                                        '-------------------------------------------------------------------------------------------
                                        ' create transactions if required on link
                                        '-------------------------------------------------------------------------------------------
                                        If Not STKTRANSPackLinksEndOfDayupdate(SQLTrans, LinkCode, sngNewQty * sngOHPerc, Warehouse, LinkDescr1, ChildCode, ChildDescr1, sngLinkCost) Then
                                            SQLTrans.Rollback()
                                            mySQLdtRead3.Close()
                                            mySQLdtRead4.Close()
                                            mySQLconn3.Close()
                                            mySQLconn2.Close()
                                            mySQLconn4.Close()
                                            Exit Try
                                        End If
                                    End If
                                    ' Committing here makes the new on-hands visible to the
                                    ' re-query at LoopStart.
                                    SQLTrans.Commit()
                                End If
                            End If
                            ' Restart after a lower-position split. ChildCode had been overwritten
                            ' with the lower link's code, so it is reset to the header code before
                            ' the links are queried again. Continuing the cascade example: the
                            ' source link at 0 is now -5, so the next pass sees it as negative. At
                            ' POS 1 it draws from the header: ratio 24 / 12 = 2, ceil(5 / 2) = 3
                            ' header units split, and it ends at 1 with no further restart. The
                            ' other source fields are reassigned in every branch before use.
                            If CheckLink Then
                                CheckLink = False
                                mySQLdtRead4.Close()
                                mySQLconn3.Close()
                                ChildCode = mySQLdtRead3.Item("STCODE")
                                GoTo LoopStart
                            End If
                        End With
                    End While
                    ' Reached when a pass through the links finishes without a restart, leaving
                    ' mySQLconn3 free for the next header.
                    mySQLdtRead4.Close()
                End With
            End While
            mySQLdtRead3.Close()
            mySQLconn2.Close()
            mySQLconn3.Close()
            mySQLconn4.Close()
            Return True

        Catch ex As Exception
            ' mySQLconn3 and mySQLconn4 were created at declaration, so closing them is possible
            ' even if the error came before they were opened.
            mySQLconn3.Close()
            mySQLconn4.Close()
            If mySQLconn2 IsNot Nothing Then mySQLconn2.Close()
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, _
            MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try

    End Function

    ''' <summary>
    ''' Adds Qty, which may be negative, to the on-hand of one item in one warehouse for the current
    ''' stock company, creating the row if it does not exist. Returns True on success. Returns
    ''' False, after a message box, when no row is affected or an exception occurs.
    ''' </summary>
    Private Function STKWHSEONHANDSPackLinksEndOfDayupdate(ByVal SQLTrans As MySqlTransaction, _
                                ByVal StockCode As String, ByVal Qty As Double, ByVal Warehouse As String, _
                                ByVal StockDescr1 As String) As Boolean


        Try
            'Set the transaction type to SQLTrans
            mySQLCmd.Transaction = SQLTrans

            '-------------------------------------------------------
            'Insert into or Update STOCK ONHAND Tables 
            '-------------------------------------------------------
            mySQLCmd = New MySqlCommand("SELECT ONHAND FROM STKWHSEONHANDS" & _
                                " WHERE CO = @CO AND WH = @WH" & _
                                "  AND STCODE = @STCODE", mySQLStockconn)
            ' The existence check decides between UPDATE and INSERT. It runs on mySQLStockconn
            ' using the shared mySQLdtRead field.
            mySQLCmd.Parameters.AddWithValue("@CO", Me.sStkCo)
            mySQLCmd.Parameters.AddWithValue("@WH", Warehouse)
            mySQLCmd.Parameters.AddWithValue("@STCODE", StockCode)
            mySQLdtRead = mySQLCmd.ExecuteReader
            If mySQLdtRead.HasRows = True Then
                ' The reader is closed in both branches before ExecuteNonQuery, because the same
                ' connection cannot run a command while a reader is open.
                mySQLdtRead.Close()
                ' Qty goes into the SQL text with the invariant culture, so the decimal separator
                ' is always a period whatever the machine's regional settings. A negative Qty
                ' gives text such as ONHAND + -3.
                mySQLCmd = New MySqlCommand("UPDATE STKWHSEONHANDS SET ONHAND = (ONHAND" & _
                                             " + " & Qty.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")" & _
                                             " WHERE CO = @CO AND WH = @WH" & _
                                             "  AND STCODE = @STCODE", mySQLStockconn)
            Else
                mySQLdtRead.Close()
                ' With no existing row, the new row starts at Qty itself. A parent reduced by 3 in
                ' a warehouse where it had no row therefore starts at -3.
                mySQLCmd = New MySqlCommand("INSERT INTO STKWHSEONHANDS " & _
                        "(CO,WH,STCODE,ONHAND) " & _
                        "VALUES(" & _
                        "@CO," & _
                        "@WH," & _
                        "@STCODE," & Qty.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")", mySQLStockconn)
            End If
            ' The parameters are added after the branch because the command object was replaced in
            ' either case.
            mySQLCmd.Parameters.AddWithValue("@CO", Me.sStkCo)
            mySQLCmd.Parameters.AddWithValue("@WH", Warehouse)
            mySQLCmd.Parameters.AddWithValue("@STCODE", StockCode)
            mySQLdtRead.Close()
            ' Zero affected rows is treated as failure. Exit Function then returns False, which
            ' makes both split loops stop.
            If mySQLCmd.ExecuteNonQuery = 0 Then
                clsTopMostMessageBox.Show("Updating of STKWHSEONHANDS table failed !!!", "UPDATING STOCK ITEM : " & _
                StockCode & " - " & StockDescr1, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Exit Function
            End If

            Return True

        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, _
            MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try
    End Function

    ''' <summary>
    ''' Inserts one STKTRANS movement row for a pack split. Ref1 and Ref2 carry the code and
    ''' description of the other item in the pair, and CostExcl is the per-item cost the caller
    ''' computed. It returns False on zero rows or an exception, and only in the exception case also
    ''' sets bError.
    ''' </summary>
    Private Function STKTRANSPackLinksEndOfDayupdate(ByVal SQLTrans As MySqlTransaction, ByVal StockCode As String, _
        ByVal Qty As Double, ByVal Warehouse As String, ByVal StockDescr1 As String, _
        ByVal Ref1 As String, ByVal Ref2 As String, ByVal CostExcl As Double) As Boolean

        Dim TTYPE As String = "ADJ"
        Dim DESCR As String = "EOD Stock Items Parent/Child Pack Splits"

        Try
            'Set the transaction type to SQLTrans
            mySQLCmd.Transaction = SQLTrans

            ' TRANSNO is always the literal EODPACKSPLIT. TDATE comes from dTransDate, while
            ' USERDATE and USERTIME come from the current clock. ACCPERIOD is the global system
            ' period, and the numbers use the invariant culture as in the on-hand helper.
            mySQLCmd = New MySqlCommand("INSERT INTO STKTRANS " & _
                    "(CO,WH,TRANSNO,TTYPE,STCODE,TDATE,QTY,COSTEXCL,REF1,REF2" & _
                    ",DESCR,USERC,USERDATE,USERTIME,ACCPERIOD) " & _
                    "VALUES(" & _
                      "@CO," & _
                      "@WH,'" & _
                      "EODPACKSPLIT" & "','" & _
                      TTYPE & "'," & _
                      "@STCODE,'" & _
                      Format(dTransDate, "yyyy-MM-dd") & "'," & _
                      Qty.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & _
                      CostExcl.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & _
                      "@REF1," & _
                      "@REF2,'" & _
                      DESCR & "'," & _
                      "@USERC,'" & _
                      Format(Now, "yyyy-MM-dd") & "','" & _
                      Format(Now, "HH:mm:ss") & "','" & _
                      GlbConst.gsSystemAccPeriod & "')", Me.mySQLStockconn)
            mySQLCmd.Parameters.AddWithValue("@CO", Me.sStkCo)
            mySQLCmd.Parameters.AddWithValue("@WH", Warehouse)
            mySQLCmd.Parameters.AddWithValue("@STCODE", StockCode)
            mySQLCmd.Parameters.AddWithValue("@REF1", Ref1)
            mySQLCmd.Parameters.AddWithValue("@REF2", Ref2)
            mySQLCmd.Parameters.AddWithValue("@USERC", GlbConst.gsUserCode)
            ' No inserted row means failure. The message names the item and Exit Function returns
            ' False.
            If mySQLCmd.ExecuteNonQuery = 0 Then
                clsTopMostMessageBox.Show("Updating of STKTRANS table failed !!!", "UPDATING STOCK ITEM : " & StockCode _
                 & " - " & StockDescr1, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Exit Function
            End If
            Return True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, _
            MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            ' Only this helper sets bError when an exception occurs; the other helpers just return
            ' False.
            Me.bError = True
        End Try

    End Function
    ''' <summary>
    ''' Adds Qty to the company-wide ONHAND of one stock item in STKMAST. The row is keyed by
    ''' company and code only, so splits in different warehouses for the same item all accumulate in
    ''' this one row.
    ''' </summary>
    Private Function STKMASTPackLinksEndOfDayupdate(ByVal SQLTrans As MySqlTransaction, ByVal StockCode As String, _
    ByVal Qty As Double, ByVal Warehouse As String, ByVal StockDescr1 As String) As Boolean


        Try
            'Set the transaction type to SQLTrans
            mySQLCmd.Transaction = SQLTrans

            '---------------------------------------------------------------------------------------------------------------
            ' update the STKMAST file with stock on hand 
            '---------------------------------------------------------------------------------------------------------------
            'Update Stock Table
            mySQLCmd = New MySqlCommand("UPDATE STKMAST SET " & _
                   "ONHAND = (ONHAND + '" & Qty.ToString(System.Globalization.CultureInfo.InvariantCulture) & "')" & _
                   " WHERE CO = @CO AND STCODE = @STCODE", mySQLStockconn)
            ' The quantity is embedded as a quoted literal in invariant format, and MySQL converts
            ' it to a number for the addition.
            mySQLCmd.Parameters.AddWithValue("@CO", Me.sStkCo)
            mySQLCmd.Parameters.AddWithValue("@STCODE", StockCode)

            ' No matching STKMAST row for the company and code leaves zero rows affected, which is
            ' reported and returned as False.
            If mySQLCmd.ExecuteNonQuery = 0 Then
                clsTopMostMessageBox.Show("Updating of STKMAST table failed !!!", "UPDATING STOCK ITEM : " & _
                StockCode & " - " & StockDescr1, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Exit Function
            End If

            Return True

        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, _
            MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try

    End Function

    ''' <summary>
    ''' For debtor account and cash sales, ensures a RESTTABLE row keyed by the debtor account code
    ''' exists with STATUS '1'. It uses mySQLconn and the debtor company. Returns True when the sale
    ''' type does not apply or the write succeeds, and False after a message box otherwise.
    ''' </summary>
    Private Function RESTTABLEupdate(ByVal SQLTrans As MySqlTransaction, ByVal SalesType As SalesTrans) As Boolean

        ' Every other sale type returns True immediately without touching the database.
        If SalesType <> SalesTrans.DebAccSale And SalesType <> SalesTrans.DebCashSale Then
            Return True
        End If
        Try


            '-------------------------------------------------------
            'Insert into or Update RESTTABLE Table if DEBACCSALE
            '-------------------------------------------------------
            mySQLCmd = New MySqlCommand("SELECT TABLEC FROM RESTTABLE" & _
                                        " WHERE CO = @CO AND TABLEC = @TABLEC", mySQLconn)
            ' sDebAccCode is stored as TABLEC; the existence check decides between update and
            ' insert.
            mySQLCmd.Parameters.AddWithValue("@CO", sDebCo)
            mySQLCmd.Parameters.AddWithValue("@TABLEC", sDebAccCode)
            mySQLdtRead = mySQLCmd.ExecuteReader
            If mySQLdtRead.HasRows = True Then
                mySQLdtRead.Close()
                ' An existing row only has its status set; its TNAME is left as it was.
                mySQLCmd = New MySqlCommand("UPDATE RESTTABLE SET STATUS = '1'" & _
                             " WHERE CO = @CO AND TABLEC = @TABLEC", mySQLconn)
            Else
                mySQLdtRead.Close()
                mySQLCmd = New MySqlCommand("INSERT INTO RESTTABLE (CO,TABLEC,TNAME,STATUS) VALUES(" & _
                    "@CO,@TABLEC," & _
                    "@TNAME,'" & "1" & "')", mySQLconn)
                ' TNAME is supplied only for a new row, taken from sDebAccName.
                mySQLCmd.Parameters.AddWithValue("@TNAME", sDebAccName)
            End If
            mySQLCmd.Parameters.AddWithValue("@CO", sDebCo)
            mySQLCmd.Parameters.AddWithValue("@TABLEC", sDebAccCode)

            mySQLdtRead.Close()
            ' Zero affected rows is shown as a failure using the debtor name, and Exit Function
            ' returns False.
            If mySQLCmd.ExecuteNonQuery = 0 Then
                clsTopMostMessageBox.Show("Updating of RESTTABLE table failed !!!", "UPDATING TABLE : " & sDebAccName, _
                MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Exit Function
            End If
            Return True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, _
            MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try

    End Function

End Class
