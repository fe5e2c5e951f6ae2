' Looks up stock items in the STKMAST table, joined to STKDEPTM for the department name and
' filtered by company, and returns the chosen item to FRMPOS101. Load opens FRMPOS101's two
' connections and picks the price column and the starting search mode. Shown runs the first query
' through txtSearch_TextChanged, which rebuilds and reruns the query on every change to the search
' text and binds the rows to grdStock through binds. The search mode is kept in iSearchType and
' mirrored in FRMPOS101.sSearchType, so the next opening resumes the same mode. Selecting a row
' writes sStkCode, sLastStkItemEntered and iAction on FRMPOS101, then closes the form.
Imports MySql.Data.MySqlClient
Imports System.Math
Imports System.Drawing.Printing
Imports System.IO.BinaryReader
Imports CrystalDecisions.CrystalReports.Engine

Public Class FRMPOS103

    ''' <summary>
    ''' Holds the one result table the adapter fills; it is cleared before every fill so rows from
    ''' earlier searches do not pile up.
    ''' </summary>
    Private dtset As New DataSet
    ''' <summary>
    ''' Its SelectCommand is replaced on each search, so DataGridRefresh(False) reruns whichever
    ''' query and parameters were set last.
    ''' </summary>
    Private mySQLdtadap As New MySqlDataAdapter
    ''' <summary>
    ''' SQL fragment for the SELL column, chosen in Load as the inclusive or exclusive price and
    ''' spliced into every query text.
    ''' </summary>
    Private sFieldExclIncl As String
    ''' <summary>
    ''' Search mode: 0 is a substring match over several fields, 1 lists from DESCR1, 2 lists from
    ''' STCODE, and 3 is a one-time unfiltered listing used to reposition on the last item.
    ''' </summary>
    Private iSearchType As Byte
    ''' <summary>
    ''' Column that Find matches in mode 3 to place the cursor on the last item entered.
    ''' </summary>
    Private sSearchField As String
    ''' <summary>
    ''' ORDER BY column for the mode 3 listing, matching the field of the mode it came from.
    ''' </summary>
    Private sOrderField As String

    ''' <summary>
    ''' Set by any caught error; when Load sets it, Shown closes the form before any query runs.
    ''' </summary>
    Public bError As Boolean
    ''' <summary>
    ''' FLGIND value that DataGridRefresh(False) looks for to restore the current row after a
    ''' refill.
    ''' </summary>
    Public iFlgInd As Integer

    ''' <summary>
    ''' Sits between dtset.Tables(0) and grdStock; its Position is the row that selection reads.
    ''' </summary>
    Public binds As New BindingSource


    Private Sub FRMPOS103_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated

        gfFrmMain = FRMPOS101

    End Sub

    ''' <summary>
    ''' Disposes the form as soon as it closes, so every opening works on a new instance.
    ''' </summary>
    Private Sub FRMPOS103_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed

        Dispose()

    End Sub

    Private Sub FRMPOS103_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown

        'SET EXTENDED KEY ACTIONS
        If e.KeyCode = Keys.Oem7 And e.Shift = False Then e.SuppressKeyPress = True : SendKeys.Send("`")
        ' Must come before the general Enter rule; Exit Sub stops that rule from also sending a
        ' TAB after a grid selection.
        If e.KeyCode = Keys.Enter And ActiveControl Is grdStock Then btnSelect_Click(btnSelect, Nothing) : Exit Sub
        ' Makes Enter behave like Tab in every control except the grid.
        If e.KeyCode = Keys.Enter Then e.SuppressKeyPress = True : SendKeys.Send("{TAB}")

        If e.KeyCode = Keys.Escape Then btnClose_Click(btnClose, Nothing)
        If e.KeyCode = Keys.F7 Then btnSearchStkCode_Click(btnSearchStkCode, Nothing)
        If e.KeyCode = Keys.F8 Then btnSearchDescr1_Click(btnSearchDescr1, Nothing)
        If e.KeyCode = Keys.F9 Then iSearchType = 0 : btnSearchText_Click(btnSearchText, Nothing)
        ' Moves focus to the select button before selecting.
        If e.KeyCode = Keys.F11 Then btnSelect.Focus() : btnSelect_Click(btnSelect, Nothing)
        ' Up and Down in the search box step through the grid rows, but the move leaves focus in
        ' the grid.
        If e.KeyCode = Keys.Up And ActiveControl Is txtSearch Then btnPrevious_Click(btnPrevious, Nothing)
        If e.KeyCode = Keys.Down And ActiveControl Is txtSearch Then btnNext_Click(btnNext, Nothing)

    End Sub

    Private Sub FRMPOS103_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        Try

            ' Both connections belong to FRMPOS101 and are opened only if they are not already
            ' open, so the form can reuse them.
            If FRMPOS101.mySQLStockconn.State <> ConnectionState.Open Then FRMPOS101.mySQLStockconn.Open()
            If FRMPOS101.mySQLStockconn2.State <> ConnectionState.Open Then FRMPOS101.mySQLStockconn2.Open()

            ' In mode "A" the queries return available quantity under the ONHAND alias, so only
            ' the header text changes and the column binding stays the same.
            If gsSellDisplayOnhandAvail = "A" Then
                grdStock.Columns("ONHAND").HeaderText = "Available"
            End If

            'SET DEFAULT FIELDS
            sFieldExclIncl = "(STKMAST.DSELLINCL) AS SELL"
            ' VAT indicators "E" and "Z" show the exclusive price; any other value keeps the
            ' inclusive one.
            If FRMPOS101.POSTrans.sVATIndicator = "E" Or FRMPOS101.POSTrans.sVATIndicator = "Z" Then
                grdStock.Columns("SELL").HeaderText = "Selling Excl."
                sFieldExclIncl = "(STKMAST.DSELLEXCL) AS SELL"
            End If
            If FRMPOS100.sUserViewAvailableOnhand = "N" Then grdStock.Columns("ONHAND").Visible = False

            'SET DEFAULT SEARCH
            iSearchType = gsStockSearchDefaultSeq
            ' Resumes the stored search mode only when an item was entered earlier; otherwise it
            ' resets the stored mode to the default so the two stay in step.
            With FRMPOS101
                If .sLastStkItemEntered <> "" Then iSearchType = .sSearchType Else .sSearchType = gsStockSearchDefaultSeq
            End With
            ' Sets the header and the field pair that the mode 3 listing uses; a value outside 0
            ' to 2 leaves all three unset.
            Select Case iSearchType
                Case 0 : lblHeader.Text = "Stock Item Search : Search All" : sSearchField = "DESCR1" : sOrderField = "STKMAST.DESCR1"
                Case 1 : lblHeader.Text = "Stock Item Search : Description 1 Search" : sSearchField = "DESCR1" : sOrderField = "STKMAST.DESCR1"
                Case 2 : lblHeader.Text = "Stock Item Search : Stock Code Search" : sSearchField = "STCODE" : sOrderField = "STKMAST.STCODE"
            End Select

        Catch ex As Exception
            bError = True
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000.0F)
        End Try

    End Sub

    Private Sub FRMPOS103_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        If bError = True Then Close() : Exit Sub

        'IF A STOCK ITEM WAS SCANNED, SHOW NEXT ITEM IN LIST AFTER LAST ITEM SEARCHED FOR
        If FRMPOS101.sLastStkItemEntered <> "" Then
            ' Mode 3 lists the company's items with no text filter, ordered by the previous mode's
            ' field, so the grid can open positioned on the last item instead of at the top.
            iSearchType = 3
            txtSearch_TextChanged(txtSearch, Nothing)
        Else
            txtSearch_TextChanged(txtSearch, Nothing)
        End If

    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click

        ' The Enabled check keeps Escape, which calls this directly, from closing the form while
        ' the button is disabled.
        If btnClose.Enabled = True Then Close()

    End Sub

    ''' <summary>
    ''' With bFrmLoad False it refills from the current command and moves to the iFlgInd row; with
    ''' True it only updates the buttons to match the rows already bound.
    ''' </summary>
    Public Sub DataGridRefresh(ByVal bFrmLoad As Boolean)

        Try

            If bFrmLoad = False Then
                dtset.Clear()
                mySQLdtadap.Fill(dtset)
                binds.Position = binds.Find("FLGIND", iFlgInd)
            End If

            'SET/DISABLE BUTTONS
            If grdStock.RowCount = 0 Then
                btnSelect.Enabled = False
                btnPrevious.Enabled = False
                btnNext.Enabled = False
            Else
                btnSelect.Enabled = True
                btnPrevious.Enabled = True
                btnNext.Enabled = True
            End If

        Catch ex As Exception
            bError = True
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000.0F)
        End Try

    End Sub

    Private Sub btnSelect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelect.Click

        If btnSelect.Enabled = True Then
            If grdStock.RowCount = 0 Then Exit Sub
            With FRMPOS101
                'IF SEACH WAS BY STOCK CODE THEN DON'T SET sLastStkItemEntered BECAUSE SEARCH FLD MAY NOT BE UNIQUE.
                If .sSearchType = 2 Then .sLastStkItemEntered = grdStock.Item(0, grdStock.CurrentCell.RowIndex).Value.ToString() Else .sLastStkItemEntered = grdStock.Item(1, grdStock.CurrentCell.RowIndex).Value.ToString()
                ' Column 0 of the current row is returned as the stock code.
                .sStkCode = grdStock.Item(0, grdStock.CurrentCell.RowIndex).Value
                ' Tells FRMPOS101 which action to take with sStkCode once this form closes.
                .iAction = ActionType.Add
            End With
            Close()
        End If

    End Sub

    Private Sub grdStock_CellMouseDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles grdStock.CellMouseDoubleClick

        ' The row count check stops a double-click on an empty grid from selecting.
        If grdStock.RowCount <> 0 Then btnSelect_Click(btnSelect, Nothing)

    End Sub

    Private Sub btnPrevious_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrevious.Click

        ' Moves one row by focusing the grid and sending an arrow key, so the grid's own
        ' navigation handles the first and last rows.
        If btnPrevious.Enabled = True Then grdStock.Focus() : SendKeys.Send("{UP}")

    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNext.Click

        If btnNext.Enabled = True Then grdStock.Focus() : SendKeys.Send("{DOWN}")

    End Sub

    Private Sub txtSearch_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtSearch.GotFocus

        ' Selecting all the text on focus means the next keystroke replaces the old search instead
        ' of adding to it.
        sender.selectall()

    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtSearch.TextChanged

        Try

            ' Clearing the dataset and rebinding the grid before the new fill keeps stale rows
            ' from showing while the query runs.
            dtset.Clear()
            grdStock.DataSource = dtset
            Select Case iSearchType
                ' Matches the text anywhere in STCODE, DESCR1, DESCR2, ISBN, BARCODE or SUPPCODE;
                ' typing "ab" searches for "%ab%", with rows ordered by DESCR1 and capped at
                ' giRecordLimitInd.
                Case 0
                    'SEARCH ALL
                    Select Case gsSellDisplayOnhandAvail
                        ' Available quantity is worked out in SQL; for example ONHAND 10 with
                        ' RESERVEDQTY 2, DISPATCHQTY 1 and the other quantities 0 shows 7.
                        Case "A"
                            'Available = Onhand - Reserved - Layby - Approq - Damagedq - Expiredq - Dispatchqty
                            mySQLdtadap.SelectCommand = New MySqlCommand("SELECT STKMAST.STCODE,STKMAST.DESCR1,STKMAST.DESCR2,STKDEPTM.DNAME," & sFieldExclIncl & ",(STKMAST.ONHAND - STKMAST.RESERVEDQTY - STKMAST.LAYBYEQTY - STKMAST.APPROQTY - STKMAST.DAMAGEDQTY - STKMAST.EXPIREDQTY - STKMAST.DISPATCHQTY) AS ONHAND,STKMAST.PIC1,STKMAST.FLGIND FROM STKMAST" &
                                                                                                " LEFT OUTER JOIN STKDEPTM ON STKMAST.DEPC = STKDEPTM.DEPC AND STKMAST.CO = STKDEPTM.CO" &
                                                                                                " WHERE STKMAST.CO = @CO AND (STKMAST.STCODE LIKE @SEARCHLIKE OR STKMAST.DESCR1 LIKE @SEARCHLIKE" &
                                                                                                " OR STKMAST.DESCR2 LIKE @SEARCHLIKE OR STKMAST.ISBN LIKE @SEARCHLIKE OR STKMAST.BARCODE LIKE @SEARCHLIKE OR STKMAST.SUPPCODE LIKE @SEARCHLIKE)" &
                                                                                                " ORDER BY STKMAST.DESCR1 LIMIT " & CStr(giRecordLimitInd), FRMPOS101.mySQLStockconn)

                        Case "O"
                            'ONHAND
                            mySQLdtadap.SelectCommand = New MySqlCommand("SELECT STKMAST.STCODE,STKMAST.DESCR1,STKMAST.DESCR2,STKDEPTM.DNAME," & sFieldExclIncl & ",STKMAST.ONHAND,STKMAST.PIC1,STKMAST.FLGIND FROM STKMAST" &
                                                                         " LEFT OUTER JOIN STKDEPTM ON STKMAST.DEPC = STKDEPTM.DEPC AND STKMAST.CO = STKDEPTM.CO" &
                                                                         " WHERE STKMAST.CO = @CO AND (STKMAST.STCODE LIKE @SEARCHLIKE OR STKMAST.DESCR1 LIKE @SEARCHLIKE" &
                                                                         " OR STKMAST.DESCR2 LIKE @SEARCHLIKE OR STKMAST.ISBN LIKE @SEARCHLIKE OR STKMAST.BARCODE LIKE @SEARCHLIKE OR STKMAST.SUPPCODE LIKE @SEARCHLIKE)" &
                                                                         " ORDER BY STKMAST.DESCR1 LIMIT " & CStr(giRecordLimitInd), FRMPOS101.mySQLStockconn)

                    End Select
                ' Lists descriptions that sort at or after the text, not only those that contain
                ' it; typing "CH" starts the list at the first DESCR1 that sorts at or after "CH"
                ' and keeps going past it, and empty text lists from the start.
                Case 1
                    'DESCR1 SEARCH
                    Select Case gsSellDisplayOnhandAvail
                        Case "A"
                            'Available = Onhand - Reserved - Layby - Approq - Damagedq - Expiredq - Dispatchqty
                            mySQLdtadap.SelectCommand = New MySqlCommand("SELECT STKMAST.STCODE,STKMAST.DESCR1,STKMAST.DESCR2,STKDEPTM.DNAME," & sFieldExclIncl & ",(STKMAST.ONHAND - STKMAST.RESERVEDQTY - STKMAST.LAYBYEQTY - STKMAST.APPROQTY - STKMAST.DAMAGEDQTY - STKMAST.EXPIREDQTY - STKMAST.DISPATCHQTY) AS ONHAND,STKMAST.PIC1,STKMAST.FLGIND FROM STKMAST" &
                                                                         " LEFT OUTER JOIN STKDEPTM ON STKMAST.DEPC = STKDEPTM.DEPC AND STKMAST.CO = STKDEPTM.CO" &
                                                                         " WHERE STKMAST.CO = @CO AND STKMAST.DESCR1 >= @SEARCH" &
                                                                         " ORDER BY STKMAST.DESCR1 LIMIT " & CStr(giRecordLimitInd), FRMPOS101.mySQLStockconn)

                        Case "O"
                            'ONHAND
                            mySQLdtadap.SelectCommand = New MySqlCommand("SELECT STKMAST.STCODE,STKMAST.DESCR1,STKMAST.DESCR2,STKDEPTM.DNAME," & sFieldExclIncl & ",STKMAST.ONHAND,STKMAST.PIC1,STKMAST.FLGIND FROM STKMAST" &
                                                                         " LEFT OUTER JOIN STKDEPTM ON STKMAST.DEPC = STKDEPTM.DEPC AND STKMAST.CO = STKDEPTM.CO" &
                                                                         " WHERE STKMAST.CO = @CO AND STKMAST.DESCR1 >= @SEARCH" &
                                                                         " ORDER BY STKMAST.DESCR1 LIMIT " & CStr(giRecordLimitInd), FRMPOS101.mySQLStockconn)

                    End Select
                ' Same listing as mode 1 but keyed and ordered on STCODE.
                Case 2
                    'STCODE SEARCH
                    Select Case gsSellDisplayOnhandAvail
                        Case "A"
                            'Available = Onhand - Reserved - Layby - Approq - Damagedq - Expiredq - Dispatchqty
                            mySQLdtadap.SelectCommand = New MySqlCommand("SELECT STKMAST.STCODE,STKMAST.DESCR1,STKMAST.DESCR2,STKDEPTM.DNAME," & sFieldExclIncl & ",(STKMAST.ONHAND - STKMAST.RESERVEDQTY - STKMAST.LAYBYEQTY - STKMAST.APPROQTY - STKMAST.DAMAGEDQTY - STKMAST.EXPIREDQTY - STKMAST.DISPATCHQTY) AS ONHAND,STKMAST.PIC1,STKMAST.FLGIND FROM STKMAST" &
                                                                         " LEFT OUTER JOIN STKDEPTM ON STKMAST.DEPC = STKDEPTM.DEPC AND STKMAST.CO = STKDEPTM.CO" &
                                                                         " WHERE STKMAST.CO = @CO AND STKMAST.STCODE >= @SEARCH" &
                                                                         " ORDER BY STKMAST.STCODE LIMIT " & CStr(giRecordLimitInd), FRMPOS101.mySQLStockconn)

                        Case "O"
                            'ONHAND
                            mySQLdtadap.SelectCommand = New MySqlCommand("SELECT STKMAST.STCODE,STKMAST.DESCR1,STKMAST.DESCR2,STKDEPTM.DNAME," & sFieldExclIncl & ",STKMAST.ONHAND,STKMAST.PIC1,STKMAST.FLGIND FROM STKMAST" &
                                                                         " LEFT OUTER JOIN STKDEPTM ON STKMAST.DEPC = STKDEPTM.DEPC AND STKMAST.CO = STKDEPTM.CO" &
                                                                         " WHERE STKMAST.CO = @CO AND STKMAST.STCODE >= @SEARCH" &
                                                                         " ORDER BY STKMAST.STCODE LIMIT " & CStr(giRecordLimitInd), FRMPOS101.mySQLStockconn)

                    End Select
                ' No text filter, so mode 3 returns the first giRecordLimitInd items in
                ' sOrderField order.
                Case 3
                    'SHOWS ALL ITEMS IN A SPECIFIC ORDER IF NO TEXT WAS FOUND
                    Select Case gsSellDisplayOnhandAvail
                        Case "A"
                            'Available = Onhand - Reserved - Layby - Approq - Damagedq - Expiredq - Dispatchqty
                            mySQLdtadap.SelectCommand = New MySqlCommand("SELECT STKMAST.STCODE,STKMAST.DESCR1,STKMAST.DESCR2,STKDEPTM.DNAME," & sFieldExclIncl & ",(STKMAST.ONHAND - STKMAST.RESERVEDQTY - STKMAST.LAYBYEQTY - STKMAST.APPROQTY - STKMAST.DAMAGEDQTY - STKMAST.EXPIREDQTY - STKMAST.DISPATCHQTY) AS ONHAND,STKMAST.PIC1,STKMAST.FLGIND FROM STKMAST" &
                                                                                                " LEFT OUTER JOIN STKDEPTM ON STKMAST.DEPC = STKDEPTM.DEPC AND STKMAST.CO = STKDEPTM.CO" &
                                                                                                " WHERE STKMAST.CO = @CO" &
                                                                                                " ORDER BY " & sOrderField & " LIMIT " & CStr(giRecordLimitInd), FRMPOS101.mySQLStockconn)

                        Case "O"
                            'ONHAND
                            mySQLdtadap.SelectCommand = New MySqlCommand("SELECT STKMAST.STCODE,STKMAST.DESCR1,STKMAST.DESCR2,STKDEPTM.DNAME," & sFieldExclIncl & ",STKMAST.ONHAND,STKMAST.PIC1,STKMAST.FLGIND FROM STKMAST" &
                                                                        " LEFT OUTER JOIN STKDEPTM ON STKMAST.DEPC = STKDEPTM.DEPC AND STKMAST.CO = STKDEPTM.CO" &
                                                                        " WHERE STKMAST.CO = @CO" &
                                                                        " ORDER BY " & sOrderField & " LIMIT " & CStr(giRecordLimitInd), FRMPOS101.mySQLStockconn)

                    End Select
            End Select
            ' All three parameters are cleared and added again each time, because the new command
            ' text may refer to any of them; each query ignores the ones it does not name.
            If mySQLdtadap.SelectCommand IsNot Nothing Then
                With mySQLdtadap.SelectCommand.Parameters
                    .Clear()
                    .AddWithValue("@CO", FRMPOS101.POSTrans.sStkCo)
                    .AddWithValue("@SEARCH", txtSearch.Text)
                    ' Wraps the text in % for LIKE; @SEARCH keeps the raw text for the >=
                    ' comparisons.
                    .AddWithValue("@SEARCHLIKE", "%" & txtSearch.Text & "%")
                End With
            End If
            mySQLdtadap.Fill(dtset)
            binds.DataSource = dtset.Tables(0)
            ' Places the cursor on the row whose sSearchField equals the last item, then restores
            ' the stored mode so the next keystroke runs a normal search; btnSelect stores STCODE
            ' or DESCR1 to match this field.
            If iSearchType = 3 Then
                binds.Position = binds.Find(sSearchField, FRMPOS101.sLastStkItemEntered)
                iSearchType = FRMPOS101.sSearchType
            End If
            ' Set before binding so only the grid's designed columns show and PIC1 and FLGIND stay
            ' hidden.
            grdStock.AutoGenerateColumns = False
            grdStock.DataSource = binds

            ' Passes True because the fill above has already happened, so only the buttons are
            ' updated.
            DataGridRefresh(True)
        Catch ex As MySqlException
            bError = True
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000.0F)
        End Try

    End Sub

    Private Sub btnSearchText_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearchText.Click

        ' The mode is stored on FRMPOS101 as well so the next opening of this form starts in it.
        iSearchType = 0
        FRMPOS101.sSearchType = CStr(0)
        lblHeader.Text = "Stock Item Search : Search All"
        ' Clearing the text raises TextChanged, which reruns the query in the new mode.
        If btnSearchText.Enabled = True Then txtSearch.Text = "" : txtSearch.Focus()

    End Sub

    Private Sub btnSearchDescr1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearchDescr1.Click

        ' Description 1 mode lists from the typed text onward in DESCR1 order.
        iSearchType = 1
        FRMPOS101.sSearchType = CStr(1)
        lblHeader.Text = "Stock Item Search : Description 1 Search"
        If btnSearchText.Enabled = True Then txtSearch.Text = "" : txtSearch.Focus()

    End Sub

    Private Sub btnSearchStkCode_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearchStkCode.Click

        ' Stock code mode lists from the typed text onward in STCODE order.
        iSearchType = 2
        FRMPOS101.sSearchType = CStr(2)
        lblHeader.Text = "Stock Item Search : Stock Code Search"
        If btnSearchText.Enabled = True Then txtSearch.Text = "" : txtSearch.Focus()

    End Sub

End Class
