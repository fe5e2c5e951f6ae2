' Builds a stock-count grid for the point-of-sale company and date held by FRMPOS150, then returns
' the results to that form. On first display, the form loads each non-matrix stock item, limited
' to the user's assigned categories. For each item it adds the day's IBT, GRV and GRN quantities,
' the unprocessed sales and returns, and the time of the latest unprocessed sale. The user enters
' counted, damaged and leftover quantities, and each edit recomputes the row's short quantity.
' Closing hides the form, after it sets short, damaged and counted flags and a rounded short value
' on FRMPOS150.
Imports System.Drawing.Color
Imports MySql.Data.MySqlClient
Imports MySql.Data
Imports CrystalDecisions.CrystalReports.Engine
Imports jalroVo.StringEnum
Imports DPUruNet
Public Class FRMPOS153

    ''' <summary>
    ''' Makes the loading work in the Shown handler run only once, even if Shown is raised again.
    ''' </summary>
    Private bActivate As Boolean
    Private bDroppedDown As Boolean
    Private bFindingCode As Boolean
    Private cCtrl As Control
    ''' <summary>
    ''' Reused for every query, so each new statement replaces the previous command object.
    ''' </summary>
    Private mySQLCmd As New MySqlCommand
    Private iQty As Integer
    Private binds As New BindingSource
    Private mySQLStockconn As New MySqlConnection
    Private mySQLconn As New MySqlConnection
    ''' <summary>
    ''' dQtyBeforeEdit receives the value a count cell held when editing started, and dCounted holds
    ''' the row total that CellEndEdit builds.
    ''' </summary>
    Private dQtyBeforeEdit, dCounted As Double

    ''' <summary>
    ''' Second stock connection for the per-item STKTRANS sums, because the item reader stays open
    ''' on mySQLStockconn while those queries run.
    ''' </summary>
    Private mySQLStockconn2 As New MySqlConnection

    ''' <summary>
    ''' Set when DataGridRefresh fails, so the next Shown event closes the form.
    ''' </summary>
    Private bError As Boolean

    Private Sub FRMPOS153_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        ' Whenever this form gains focus, the global main-form reference is pointed at FRMPOS150.
        GlbConst.gfFrmMain = FRMPOS150

    End Sub

    Private Sub FRMPOS153_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If mySQLStockconn.State = ConnectionState.Open Then mySQLStockconn.Close()
        If mySQLStockconn2.State = ConnectionState.Open Then mySQLStockconn2.Close()
        If mySQLconn.State = ConnectionState.Open Then mySQLconn.Close()
        ' Not disposed here: FRMPOS150 reads grdTrans when it saves and prints, and disposes this form.
    End Sub

    Private Sub FRMPOS153_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' An unshifted quote key is swallowed and replaced with a backtick.
        If e.KeyCode = Keys.OemQuotes And e.Shift = False Then e.SuppressKeyPress = True : SendKeys.Send("`")
        ' Enter inside a grid that has rows is only suppressed, so the grid keeps its current
        ' cell, while anywhere else Enter becomes Tab and moves to the next control.
        If e.KeyCode = Keys.Enter And Me.ActiveControl Is grdTrans And grdTrans.RowCount > 0 Then
            e.SuppressKeyPress = True
        ElseIf e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            SendKeys.Send("{TAB}")
        End If
        If e.KeyCode = Keys.F9 Then Me.FindCode()
        ' Escape goes through the same path as the Close button, so the totals are still written
        ' to FRMPOS150.
        If e.KeyCode = Keys.Escape Then Me.btnClose_Click(btnClose, Nothing)

    End Sub

    Private Sub FRMPOS153_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub FRMPOS153_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        ' bError can only be true here if an earlier DataGridRefresh failed.
        If bError Then Close()

        If Not bActivate Then
            bActivate = True
            ' The form is shown and painted before the long load, so the user sees it while the
            ' queries run.
            Me.Show()
            Application.DoEvents()


            Try

                mySQLconn = New MySqlConnection(GlbConst.gsmySQLConnectString)

                mySQLconn.Open()

                ' Preset category condition that stays in the query when the user has no
                ' USERSTKCATSTKCOUNT rows.
                Dim sCatCs As String = " AND CATC = '$%555^^%$$$$$$$$$'"
                Dim lstCatCs As New List(Of Object)

                Dim iCtr2 As Byte = 0
                mySQLCmd = New MySqlCommand("SELECT CATC FROM USERSTKCATSTKCOUNT WHERE USERC = @USERC", mySQLconn)
                mySQLCmd.Parameters.AddWithValue("@USERC", GlbConst.gsUserCode)
                Dim dataRd1 As MySqlDataReader = mySQLCmd.ExecuteReader
                If dataRd1.HasRows Then
                    sCatCs = ""
                    While dataRd1.Read
                        With dataRd1
                            If iCtr2 = 0 Then
                                iCtr2 = 1
                                sCatCs = sCatCs + " CATC = @CATC" & lstCatCs.Count
                            Else
                                sCatCs = sCatCs + " OR CATC = @CATC" & lstCatCs.Count
                            End If
                            lstCatCs.Add(.Item("CATC"))
                        End With
                    End While
                    sCatCs = "(" & sCatCs & ")"
                    sCatCs = " AND " & sCatCs

                End If
                dataRd1.Close()
                ' The main connection is closed and opened again below together with both stock
                ' connections.
                mySQLconn.Close()

                mySQLconn = New MySqlConnection(GlbConst.gsmySQLConnectString)

                mySQLconn.Open()
                mySQLStockconn = New MySqlConnection(GlbConst.gsmySQLStockConnectString)

                mySQLStockconn.Open()

                mySQLStockconn2 = New MySqlConnection(GlbConst.gsmySQLStockConnectString)

                mySQLStockconn2.Open()


                ' Long session read and write timeouts are set on all three connections, since the
                ' item loop keeps them busy for one query per item, several times over.
                mySQLCmd = New MySqlCommand("SET NET_WRITE_TIMEOUT=99999; SET NET_READ_TIMEOUT=99999", mySQLconn)
                mySQLCmd.ExecuteNonQuery()
                mySQLCmd = New MySqlCommand("SET NET_WRITE_TIMEOUT=99999; SET NET_READ_TIMEOUT=99999", mySQLStockconn)
                mySQLCmd.ExecuteNonQuery()
                mySQLCmd = New MySqlCommand("SET NET_WRITE_TIMEOUT=99999; SET NET_READ_TIMEOUT=99999", mySQLStockconn2)
                mySQLCmd.ExecuteNonQuery()

                ' Input is blocked during the load, and DoEvents lets the disabled state paint
                ' first.
                Me.Enabled = False
                Application.DoEvents()
                mySQLCmd = New MySqlCommand("SELECT CO,STCODE,DESCR1,DESCR2,LCSTEXCL,LCSTINCL,WCSTEXCL,WCSTINCL,DSELLEXCL,DSELLINCL,CBALONHAND,ONHAND FROM STKMAST WHERE CO = @CO AND MATRIXITEM = 'N' " & sCatCs & " ORDER BY DESCR1", mySQLStockconn)
                mySQLCmd.Parameters.AddWithValue("@CO", FRMPOS150.POSTrans.sPOSCo)
                For iCat As Integer = 0 To lstCatCs.Count - 1
                    mySQLCmd.Parameters.AddWithValue("@CATC" & iCat, lstCatCs(iCat))
                Next
                Dim dataRd As MySqlDataReader = mySQLCmd.ExecuteReader
                Dim dIBTBTL As Double
                Dim dGRVBTL As Double
                Dim dGRNBTL As Double
                Dim dSold As Double
                Dim dReturn As Double

                Dim tTime As Date
                Dim dataRd2 As MySqlDataReader

                While dataRd.Read
                    With dataRd
                        dIBTBTL = 0
                        dGRVBTL = 0
                        dGRNBTL = 0
                        dSold = 0
                        dReturn = 0
                        ' Items with no unprocessed sale keep this midnight value as their
                        ' last-sale time.
                        tTime = CDate("00:00:00")
                        Dim sCode As String = .Item("STCODE")

                        ' SUM returns one row even when nothing matches, with a NULL value, so the
                        ' IsDBNull check leaves the total at zero for items with no transactions
                        ' of this type on the transaction date.
                        mySQLCmd = New MySqlCommand("SELECT SUM(QTY) AS QTY FROM STKTRANS WHERE CO = @CO AND TTYPE = 'IBT' AND STCODE = @STCODE AND USERDATE = @USERDATE", mySQLStockconn2)
                        mySQLCmd.Parameters.AddWithValue("@CO", FRMPOS150.POSTrans.sPOSCo)
                        mySQLCmd.Parameters.AddWithValue("@STCODE", sCode)
                        mySQLCmd.Parameters.AddWithValue("@USERDATE", Format(FRMPOS150.POSTrans.dTransDate, "yyyy-MM-dd"))
                        ' Each reader on mySQLStockconn2 must be closed before the next query on
                        ' that connection, because a MySQL connection allows only one open reader.
                        dataRd2 = mySQLCmd.ExecuteReader
                        While dataRd2.Read
                            With dataRd2
                                If IsDBNull(.Item("QTY")) = False Then
                                    dIBTBTL = .Item("QTY")
                                End If
                            End With
                        End While
                        dataRd2.Close()


                        mySQLCmd = New MySqlCommand("SELECT SUM(QTY) AS QTY FROM STKTRANS WHERE CO = @CO AND TTYPE = 'GRV' AND STCODE = @STCODE AND USERDATE = @USERDATE", mySQLStockconn2)
                        mySQLCmd.Parameters.AddWithValue("@CO", FRMPOS150.POSTrans.sPOSCo)
                        mySQLCmd.Parameters.AddWithValue("@STCODE", sCode)
                        mySQLCmd.Parameters.AddWithValue("@USERDATE", Format(FRMPOS150.POSTrans.dTransDate, "yyyy-MM-dd"))
                        dataRd2 = mySQLCmd.ExecuteReader
                        While dataRd2.Read
                            With dataRd2
                                If IsDBNull(.Item("QTY")) = False Then
                                    dGRVBTL = .Item("QTY")
                                End If
                            End With
                        End While
                        dataRd2.Close()

                        mySQLCmd = New MySqlCommand("SELECT SUM(QTY) AS QTY FROM STKTRANS WHERE CO = @CO AND TTYPE = 'GRN' AND STCODE = @STCODE AND USERDATE = @USERDATE", mySQLStockconn2)
                        mySQLCmd.Parameters.AddWithValue("@CO", FRMPOS150.POSTrans.sPOSCo)
                        mySQLCmd.Parameters.AddWithValue("@STCODE", sCode)
                        mySQLCmd.Parameters.AddWithValue("@USERDATE", Format(FRMPOS150.POSTrans.dTransDate, "yyyy-MM-dd"))
                        dataRd2 = mySQLCmd.ExecuteReader
                        While dataRd2.Read
                            With dataRd2
                                If IsDBNull(.Item("QTY")) = False Then
                                    dGRNBTL = .Item("QTY")
                                End If
                            End With
                        End While
                        dataRd2.Close()

                        ' Sales and returns are read from DTRANS on the main connection, are not
                        ' limited by date, and count only rows with PROCESSED = 'N'.
                        mySQLCmd = New MySqlCommand("SELECT SUM(QTY) AS QTY FROM DTRANS WHERE CO = @CO AND (TTYPE = 'CS' OR TTYPE = 'DAS' OR TTYPE = 'DCS' OR TTYPE = 'LPU') AND PROCESSED = 'N' AND CODE = @CODE", mySQLconn)
                        mySQLCmd.Parameters.AddWithValue("@CO", FRMPOS150.POSTrans.sPOSCo)
                        mySQLCmd.Parameters.AddWithValue("@CODE", sCode)
                        dataRd2 = mySQLCmd.ExecuteReader
                        While dataRd2.Read
                            With dataRd2
                                If IsDBNull(.Item("QTY")) = False Then
                                    dSold = .Item("QTY")
                                End If
                            End With
                        End While
                        dataRd2.Close()

                        mySQLCmd = New MySqlCommand("SELECT SUM(QTY) AS QTY FROM DTRANS WHERE CO = @CO AND (TTYPE = 'CR' OR TTYPE = 'DAR' OR TTYPE = 'DCR') AND PROCESSED = 'N' AND CODE = @CODE", mySQLconn)
                        mySQLCmd.Parameters.AddWithValue("@CO", FRMPOS150.POSTrans.sPOSCo)
                        mySQLCmd.Parameters.AddWithValue("@CODE", sCode)
                        dataRd2 = mySQLCmd.ExecuteReader
                        While dataRd2.Read
                            With dataRd2
                                If IsDBNull(.Item("QTY")) = False Then
                                    dReturn = .Item("QTY")
                                End If
                            End With
                        End While
                        dataRd2.Close()

                        ' Latest unprocessed sale for the item, ordered by date and then time,
                        ' descending, with LIMIT 1.
                        mySQLCmd = New MySqlCommand("SELECT TIME FROM DTRANS WHERE CO = @CO AND (TTYPE = 'CS' OR TTYPE = 'DAS' OR TTYPE = 'DCS' OR TTYPE = 'LPU') AND PROCESSED = 'N' AND CODE = @CODE ORDER BY DATE DESC,TIME DESC LIMIT 1", mySQLconn)
                        mySQLCmd.Parameters.AddWithValue("@CO", FRMPOS150.POSTrans.sPOSCo)
                        mySQLCmd.Parameters.AddWithValue("@CODE", sCode)
                        dataRd2 = mySQLCmd.ExecuteReader
                        While dataRd2.Read
                            With dataRd2
                                If IsDBNull(.Item("TIME")) = False Then
                                    tTime = CDate(.Item("TIME").ToString)
                                End If
                            End With
                        End While
                        dataRd2.Close()

                        Dim cSell As Double
                        Dim cSellCost As Double
                        ' gsSellCostCalc "W" takes the WCST cost pair, and any other value takes
                        ' the LCST pair.
                        If GlbConst.gsSellCostCalc = "W" Then
                            cSell = .Item("WCSTEXCL")
                            cSellCost = .Item("WCSTINCL")
                        Else
                            cSell = .Item("LCSTEXCL")
                            cSellCost = .Item("LCSTINCL")
                        End If
                        ' In VB a local declared without an initializer inside a loop keeps its
                        ' value between iterations, so iLine counts 1, 2, 3 across items and each
                        ' row is inserted at the end.
                        Dim iLine As Integer
                        iLine = iLine + 1
                        ' Row values are positional, so their order must match the grid's column
                        ' order. The three zeros start the entry quantities empty, and the negated
                        ' on-hand figure equals what CellEndEdit would compute as the short
                        ' quantity when all counts are zero.
                        Me.grdTrans.Rows.Insert(iLine - 1, iLine, .Item("STCODE"), .Item("DESCR1"), 0, 0, 0, .Item("ONHAND") * (-1), .Item("ONHAND"), cSell, cSellCost, .Item("DSELLEXCL"), Format(.Item("DSELLINCL"), "0.00"), .Item("DESCR2"), .Item("CBALONHAND"), dIBTBTL, dGRVBTL, dGRNBTL, dSold, dReturn, tTime)
                    End With
                End While
                Me.Enabled = True
                dataRd.Close()


                mySQLconn.Close()
                mySQLStockconn.Close()
                mySQLStockconn2.Close()

                DataGridRefresh(True)
                ' Focus starts on column 3 of the first row, the first editable quantity when the
                ' grid has rows.
                If grdTrans.RowCount > 0 Then grdTrans.CurrentCell = grdTrans(3, 0)
            Catch ex As Exception
                clsTopMostMessageBox.Show("Error: " + ex.Message, "Error Number: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                ' Any load failure shows the error for 8 seconds and closes the form, which the
                ' FormClosed handler follows by closing whichever connections are still open.
                Me.Close()
            End Try

        End If

    End Sub

    Private Sub tmrDate_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrDate.Tick
        ' Timer-driven clock shown on the form.
        lblDateTime.Text = Format(Now, "dd/MM/yyyy  HH:mm:ss")
    End Sub

    Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevious.Click
        If btnPrevious.Enabled = True Then
            grdTrans.Focus()
            ' Moves one row up by sending the arrow key to the grid, so the grid's own navigation
            ' and edit commit apply.
            SendKeys.Send("{UP}")
            Application.DoEvents()
        End If
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        grdTrans.Focus()
        SendKeys.Send("{DOWN}")
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Enables the Update and navigation buttons only when the grid has rows, then returns focus to
    ''' the grid. Any error sets bError.
    ''' </summary>
    Public Sub DataGridRefresh(ByVal bFrmLoad As Boolean)
        Try
            If grdTrans.RowCount = 0 Then
                btnUpdate.Enabled = False
                btnPrevious.Enabled = False
                btnNext.Enabled = False
            Else
                btnUpdate.Enabled = True
                btnPrevious.Enabled = True
                btnNext.Enabled = True
                If grdTrans.RowCount = 0 Then
                    btnUpdate.Enabled = False
                End If
            End If
            grdTrans.Focus()

        Catch ex As Exception
            bError = True
            clsTopMostMessageBox.Show("Error: " + ex.Message, "Error Number: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        If btnClose.Enabled = True Then
            ' A pending cell edit is committed by moving the current cell left, which raises
            ' CellEndEdit so the row's short quantity is recomputed before the totals below are
            ' read.
            If grdTrans.IsCurrentCellDirty Then
                grdTrans.Focus()
                SendKeys.Send("{LEFT}")
                Application.DoEvents()
                grdTrans.Focus()
            End If

            ' Only the short value is reset here. The three flags are only ever set to True in
            ' this loop, so any value they already held on FRMPOS150 is kept.
            FRMPOS150.dStockShortOverValue = 0
            For ctr As Integer = 0 To grdTrans.RowCount - 1
                If grdTrans.Item("SHORTQTY", ctr).Value <> 0 Then FRMPOS150.bStockShort = True
                If grdTrans.Item("DAMAGED", ctr).Value > 0 Then
                    FRMPOS150.bStockDamaged = True
                    ' A damaged quantity also marks the stock as counted.
                    FRMPOS150.bStockCounted = True
                End If
                If grdTrans.Item("COUNTED", ctr).Value > 0 Then FRMPOS150.bStockCounted = True
                ' Each row adds short quantity times SELLINCL, rounded to 2 decimals before
                ' summing. For example, a short of -3 at 12.50 adds -37.50.
                FRMPOS150.dStockShortOverValue = FRMPOS150.dStockShortOverValue + CDbl(Format(grdTrans.Item("SHORTQTY", ctr).Value * grdTrans.Item("SELLINCL", ctr).Value, "0.00"))
            Next
            ' Hidden rather than closed, so the grid stays readable by FRMPOS150.
            Me.Hide()
        End If

    End Sub

    Private Sub grdTrans_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdTrans.CellEndEdit
        With grdTrans
            ' Non-numeric input becomes 0, negatives are clamped to 0, and assigning to the
            ' Integer iQty rounds fractional input to a whole number.
            If IsNumeric(.CurrentCell.Value) = False Then
                .CurrentCell.Value = "0"
            End If
            iQty = .CurrentCell.Value
            If iQty < 0 Then
                iQty = 0
            End If
            .CurrentCell.Value = Format(iQty, "0")
            ' Counted, damaged and leftover are summed as the row's physical total, whichever cell
            ' was edited.
            dCounted = CInt(grdTrans.Item("COUNTED", .CurrentCell.RowIndex).Value) + CInt(grdTrans.Item("DAMAGED", .CurrentCell.RowIndex).Value) + CInt(grdTrans.Item("LEFTOVER", .CurrentCell.RowIndex).Value)

            ' Short quantity is the total minus on hand. For example, on hand 10, with counted 7,
            ' damaged 1 and leftover 0, gives -2, and the row turns red. An exact match gives 0,
            ' and the row turns green.
            grdTrans.Item("SHORTQTY", .CurrentCell.RowIndex).Value = dCounted - CInt(grdTrans.Item("ONHAND", .CurrentCell.RowIndex).Value)
            If grdTrans.Item("SHORTQTY", .CurrentCell.RowIndex).Value = 0 Then
                .Rows(.CurrentCell.RowIndex).DefaultCellStyle.BackColor = Color.LightGreen
            Else
                .Rows(.CurrentCell.RowIndex).DefaultCellStyle.BackColor = Color.IndianRed
            End If


        End With
        DataGridRefresh(False)
    End Sub

    Private Sub grdTrans_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles grdTrans.Scroll

    End Sub

    ''' <summary>
    ''' Triggered by F9. Selects the first row whose CODE equals the trimmed search text exactly,
    ''' then clears the search box. The bFindingCode flag keeps a second call from running while one
    ''' is in progress.
    ''' </summary>
    Private Sub FindCode()
        If bFindingCode = False Then
            bFindingCode = True
            Dim ctr As Integer = 0
            For ctr = 0 To grdTrans.RowCount - 1
                If grdTrans.Item("CODE", ctr).Value = txtSearch.Text.Trim Then
                    ' The match is selected in column 1, not the quantity column used on load.
                    grdTrans.CurrentCell = grdTrans.Item(1, ctr)
                    txtSearch.Text = ""
                    grdTrans.Focus()
                    bFindingCode = False
                    Exit Sub
                End If

            Next

            bFindingCode = False
        End If
    End Sub

    Private Sub grdTrans_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles grdTrans.CellBeginEdit
        ' Only the three count columns record their value before the edit starts.
        If grdTrans.Columns.Item(grdTrans.CurrentCell.ColumnIndex).Name = "LEFTOVER" Or grdTrans.Columns.Item(grdTrans.CurrentCell.ColumnIndex).Name = "DAMAGED" Or grdTrans.Columns.Item(grdTrans.CurrentCell.ColumnIndex).Name = "COUNTED" Then
            If grdTrans.Columns.Item(grdTrans.CurrentCell.ColumnIndex).Name = "LEFTOVER" Then dQtyBeforeEdit = grdTrans.Item("LEFTOVER", grdTrans.CurrentCell.RowIndex).Value
            If grdTrans.Columns.Item(grdTrans.CurrentCell.ColumnIndex).Name = "DAMAGED" Then dQtyBeforeEdit = grdTrans.Item("DAMAGED", grdTrans.CurrentCell.RowIndex).Value
            If grdTrans.Columns.Item(grdTrans.CurrentCell.ColumnIndex).Name = "COUNTED" Then dQtyBeforeEdit = grdTrans.Item("COUNTED", grdTrans.CurrentCell.RowIndex).Value
        End If
    End Sub

End Class
