' Loads the most recent stock count for the current company and lets the user step through its
' items and confirm them. When the form is shown, it opens the stock connection and reads the
' latest date and cash-up number from STKMOVE. It then fills the grid with each item's leftover,
' closing balance and their difference for that date and cash-up, joined to STKMAST descriptions.
' Key handling turns Enter into Tab, F9 into a code search and F11 into the update confirmation.
' Shared flags keep the load to one run and let a failed grid refresh close the form.
Imports MySql.Data.MySqlClient
Imports MySql.Data
Imports System.Data
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine

Public Class FRMPOS154

    ''' <summary>
    ''' Set on the first Shown event so the queries and grid binding run only once.
    ''' </summary>
    Dim bActivate As Boolean
    Dim bDroppedDown As Boolean
    ''' <summary>
    ''' Guards FindCode against re-entry while a search is scanning the grid.
    ''' </summary>
    Dim bFindingCode As Boolean
    Dim mySQLdtadap As New MySqlDataAdapter
    Dim dtset As New DataSet
    Dim cCtrl As Control
    Dim mySQLCmd As New MySqlCommand
    Dim binds As New BindingSource

    Dim mySQLStockconn As New MySqlConnection
    ''' <summary>
    ''' Stays at the 1 Jan 2000 default, with the cash-up number at 0, when STKMOVE has no rows for
    ''' the company.
    ''' </summary>
    Dim dLastStockCountDate As Date
    Dim iLastCashUpNo As Integer
    ''' <summary>
    ''' Set by DataGridRefresh when it fails, and checked at the start of Shown.
    ''' </summary>
    Dim bError As Boolean

    Private Sub FRMPOS154_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        gfFrmMain = FRMPOS100
    End Sub

    Private Sub FRMPOS154_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' The connection can still be open here if the load failed after Open but before its own
        ' Close.
        If mySQLStockconn.State = ConnectionState.Open Then
            mySQLStockconn.Close()
        End If

        Dispose()

    End Sub

    Private Sub FRMPOS154_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' An unshifted quote key is swallowed and replaced by a backtick keystroke.
        If e.KeyCode = Keys.OemQuotes And e.Shift = False Then
            e.SuppressKeyPress = True
            SendKeys.Send("`")
        End If

        ' Enter on a grid that has rows is swallowed so the row does not change. Anywhere else,
        ' Enter becomes Tab to move to the next control.
        If e.KeyCode = Keys.Enter And Me.ActiveControl Is grdTrans And grdTrans.RowCount > 0 Then
            e.SuppressKeyPress = True
            Exit Sub
        End If

        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            SendKeys.Send("{TAB}")
        End If

        If e.KeyCode = Keys.F9 Then
            FindCode()
        End If

        If e.KeyCode = Keys.Escape Then
            btnClose_Click(btnClose, Nothing)
        End If

        If e.KeyCode = Keys.F11 Then
            ' Focus moves to Update first, so the click handler runs as if the button had been
            ' pressed.
            btnUpdate.Focus()
            btnUpdate_Click(btnUpdate, Nothing)
        End If

    End Sub

    Private Sub FRMPOS154_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub FRMPOS154_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        If bError = True Then Close()

        If bActivate = False Then

            bActivate = True

            dLastStockCountDate = DateSerial(2000, 1, 1)

            ' Showing the form and pumping messages lets it paint before the blocking queries
            ' start.
            Show()

            Application.DoEvents()

            Try

                mySQLStockconn = New MySqlConnection(gsmySQLStockConnectString)

                mySQLStockconn.Open()

                ' Input stays disabled until the grid is bound.
                Enabled = False

                Application.DoEvents()

                ' Sorting by date, then cash-up number, both descending, with LIMIT 1 returns only
                ' the latest count. For example, cash-ups 3 and 5 on the same latest date give 5.
                mySQLCmd = New MySqlCommand("SELECT DATE,CASHUPNO FROM STKMOVE WHERE CO = @CO ORDER BY DATE DESC,CASHUPNO DESC LIMIT 1 ", mySQLStockconn)
                mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                Dim mySQLrdr As MySqlDataReader = mySQLCmd.ExecuteReader()

                While mySQLrdr.Read

                    With mySQLrdr
                        dLastStockCountDate = .Item("DATE")
                        iLastCashUpNo = .Item("CASHUPNO")
                    End With

                End While
                mySQLrdr.Close()

                lblTrans.Text = "Last Stock Count Date: " & Format(dLastStockCountDate, "dd/MM/yyyy")

                dtset.Clear()
                grdTrans.DataSource = dtset

                ' BULK is the closing balance minus the leftover, so CBAL 12 and LEFTOVER 4 give
                ' 8. The cash-up number is written into the SQL text, while the date is passed as
                ' a yyyy-MM-dd string.
                mySQLdtadap.SelectCommand = New MySqlCommand("SELECT STKMOVE.STCODE,STKMAST.DESCR1,STKMOVE.LEFTOVER,STKMOVE.CBAL," & _
                                                             "(STKMOVE.CBAL - STKMOVE.LEFTOVER) AS BULK FROM STKMOVE LEFT OUTER JOIN STKMAST " & _
                                                             "ON STKMAST.STCODE = STKMOVE.STCODE AND STKMAST.CO = STKMOVE.CO WHERE STKMOVE.CO = @CO" & _
                                                             " AND STKMOVE.DATE = @DATE" & _
                                                             " AND STKMOVE.CASHUPNO = " & iLastCashUpNo.ToString & " ORDER BY STKMAST.DESCR1", mySQLStockconn)
                mySQLdtadap.SelectCommand.Parameters.AddWithValue("@CO", gsSYSCo)
                mySQLdtadap.SelectCommand.Parameters.AddWithValue("@DATE", Format(dLastStockCountDate, "yyyy-MM-dd"))

                mySQLdtadap.Fill(dtset)
                binds.DataSource = dtset.Tables(0)

                ' With column generation off, the grid shows only its own defined columns.
                grdTrans.AutoGenerateColumns = False
                grdTrans.DataSource = binds

                Enabled = True

                mySQLStockconn.Close()

                DataGridRefresh(True)

                If grdTrans.RowCount > 0 Then
                    ' Places the cursor in column index 3 of the first row.
                    grdTrans.CurrentCell = grdTrans.Item(3, 0)
                End If

            Catch ex As Exception
                clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Close()
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Refreshes the on-screen clock on each timer tick.
    ''' </summary>
    Private Sub tmrDate_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrDate.Tick
        lblDateTime.Text = Format(Now, "dd/MM/yyyy  HH:mm:ss")
    End Sub

    Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevious.Click
        ' Moves up one row by sending an Up key to the grid. DoEvents lets the key be processed
        ' before returning.
        If btnPrevious.Enabled = True Then
            grdTrans.Focus()
            SendKeys.Send("{UP}")
            Application.DoEvents()
        End If
    End Sub

    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click

        ' Nothing is saved here. Yes only closes the form, and No sends the user back to the grid.
        If clsTopMostMessageBox.Show("Have onhands been verified ?", "VERIFY", MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) = DialogResult.No Then
            grdTrans.Focus()
            Exit Sub
        End If

        Close()

    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        grdTrans.Focus()
        SendKeys.Send("{DOWN}")
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' An empty grid disables Previous, Next and Update. Otherwise Previous and Next are enabled
    ''' and Update keeps its current state.
    ''' </summary>
    Sub DataGridRefresh(ByVal bFrmLoad As Boolean)

        Try

            'CHECK NUMBER OF ROW FOR THE GRID 

            If grdTrans.RowCount = 0 Then
                btnPrevious.Enabled = False
                btnNext.Enabled = False
                btnUpdate.Enabled = False
            Else
                btnPrevious.Enabled = True
                btnNext.Enabled = True

                If grdTrans.RowCount = 0 Then
                    btnUpdate.Enabled = False
                End If

            End If

            grdTrans.Focus()

        Catch ex As Exception

            bError = True

            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)

        End Try

    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click

    End Sub

    Private Sub grdTrans_Scroll(sender As Object, e As ScrollEventArgs) Handles grdTrans.Scroll

    End Sub


    ''' <summary>
    ''' Scans the rows in order for the first STCODE equal to the trimmed search text. On a match,
    ''' it selects column 1 of that row and clears the search box. With no match, the text is left
    ''' unchanged.
    ''' </summary>
    Private Sub FindCode()

        Dim lLooper As Integer

        If bFindingCode = True Then Exit Sub

        bFindingCode = True

        lLooper = 000

        For lLooper = 0 To grdTrans.RowCount - 1

            If grdTrans.Item("STCODE", lLooper).Value = txtSearch.Text.Trim() Then
                grdTrans.CurrentCell = grdTrans.Item(1, lLooper)
                txtSearch.Text = ""
                grdTrans.Focus()
                bFindingCode = False
                Exit Sub
            End If

        Next

        bFindingCode = False

    End Sub

End Class
