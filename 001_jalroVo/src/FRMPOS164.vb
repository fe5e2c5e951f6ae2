Imports MySql
Public Class FRMPOS164
    Dim bActivate As Boolean, bErrorClose As Boolean
    Dim mySQLconn As New MySql.Data.MySqlClient.MySqlConnection
    Public fFRMCALLING As Form
    Public bAutoLogOn As Boolean
    Dim bCallerClose As Boolean

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Eight buttons share this handler, which picks the action by sender.name; the KeyDown hotkeys
    ''' call it with the button as sender. ActOnCaller runs before any action, so a Close on the
    ''' calling form made here is held back until this menu has closed.
    ''' </summary>
    Private Sub btnDelLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelLine.Click, btnVoid.Click, btnCashReturn.Click, btnLogOut.Click, btnLineDisc.Click, btnDocDisc.Click, btnTillDrawings.Click, btnSellPrice.Click
        ' The buttons stay hidden until txtScan_Validated accepts a super-user password. This
        ' guard therefore keeps a hotkey from running an action whose button was never revealed.
        If sender.Enabled = False Or sender.Visible = False Then
            Exit Sub
        End If
        ActOnCaller()
        ' Every case reads and changes frmPOS101 and its POSTrans, whatever fFRMCALLING is; only
        ' the till drawings case checks the caller first.
        With frmPOS101
            Select Case sender.name
                Case btnDelLine.Name
                    ' With an empty grid there is no current row, and the CurrentCell lookups
                    ' below would fail, so the handler returns before reaching them.
                    If .grdSale.RowCount = 0 Then
                        Exit Sub
                    End If
                    If .grdSale.Item("CODE", .grdSale.CurrentCell.RowIndex).Value = "MATRIX" Then
                        Exit Sub
                    End If
                    ' The delete-line case loads the row's line number (column 0), stock code
                    ' (column 1), TOTAL, QTY and VATVAL into frmPOS101's edit fields, and only
                    ' then calls UpdateLine. These fields must be set before that call.
                    .iAction = ActionType.Delete
                    .iEditLineNo = .grdSale.Item(0, .grdSale.CurrentCell.RowIndex).Value
                    .sStkCode = .grdSale.Item(1, .grdSale.CurrentCell.RowIndex).Value
                    .dEditTotal = .grdSale.Item("TOTAL", .grdSale.CurrentCell.RowIndex).Value
                    .dEditQty = .grdSale.Item("QTY", .grdSale.CurrentCell.RowIndex).Value
                    .dEditVAT = .grdSale.Item("VATVAL", .grdSale.CurrentCell.RowIndex).Value
                    .UpdateLine()
                    Me.Close()
                    Exit Sub
                Case btnLineDisc.Name
                    If .grdSale.RowCount = 0 Then
                        Exit Sub
                    End If
                    If .grdSale.Item("CODE", .grdSale.CurrentCell.RowIndex).Value = "MATRIX" Then
                        Exit Sub
                    End If
                    ' Codes are compared as strings against a range. For example, "NOTES5" and
                    ' "NOTES123" both fall between "NOTES0" and "NOTES99" under binary comparison,
                    ' so those rows are skipped. "NOTES" on its own sorts before "NOTES0" and is
                    ' not skipped.
                    If .grdSale.Item("CODE", .grdSale.CurrentCell.RowIndex).Value >= "NOTES0" And .grdSale.Item("CODE", .grdSale.CurrentCell.RowIndex).Value <= "NOTES99" Then
                        Exit Sub
                    End If
                    ' Line discount and selling price both put frmPOS101 into Edit for the current
                    ' line and open frmPOS166. The only difference is iSuperUserOption: 0 here and
                    ' 1 in the selling-price case.
                    .iAction = ActionType.Edit
                    .iEditLineNo = .grdSale.Item(0, .grdSale.CurrentCell.RowIndex).Value
                    .sStkCode = .grdSale.Item(1, .grdSale.CurrentCell.RowIndex).Value
                    frmPOS166.iSuperUserOption = 0
                    frmPOS166.ShowDialog()
                    Me.Close()
                    Exit Sub
                Case btnSellPrice.Name
                    If .grdSale.RowCount = 0 Then
                        Exit Sub
                    End If
                    If .grdSale.Item("CODE", .grdSale.CurrentCell.RowIndex).Value = "MATRIX" Then
                        Exit Sub
                    End If
                    If .grdSale.Item("CODE", .grdSale.CurrentCell.RowIndex).Value >= "NOTES0" And .grdSale.Item("CODE", .grdSale.CurrentCell.RowIndex).Value <= "NOTES99" Then
                        Exit Sub
                    End If
                    .iAction = ActionType.Edit
                    .iEditLineNo = .grdSale.Item(0, .grdSale.CurrentCell.RowIndex).Value
                    .sStkCode = .grdSale.Item(1, .grdSale.CurrentCell.RowIndex).Value
                    frmPOS166.iSuperUserOption = 1
                    frmPOS166.ShowDialog()
                    Me.Close()
                    Exit Sub
                Case btnVoid.Name
                    ' If Voids returns False, only the menu closes and frmPOS101 stays open. On
                    ' success, frmPOS100 is flagged for a cash sale and frmPOS101 is closed.
                    If Not .POSTrans.Voids(gsPOSCo, giTillNo) Then
                        Me.Close()
                        Exit Sub
                    End If
                    With frmPOS100
                        .bTransact = True
                        .bDebtorsTrans = False
                        .iSalesTrans = SalesTrans.CashSale
                    End With
                    ' This is frmPOS101.Close. CallerClosing cancels it and sets bCallerClose, and
                    ' FormClosed issues the close again once the menu is gone.
                    .Close()
                    Me.Close()
                    Exit Sub
                Case btnTillDrawings.Name
                    ' The action only runs when the menu was opened from frmPOS101. From any other
                    ' caller the handler returns and the menu stays open.
                    If fFRMCALLING Is frmPOS101 Then
                        With frmPOS100
                            .iSalesTrans = SalesTrans.TillDraw
                            .bTransact = True
                            .bDebtorsTrans = False
                            .bLaybyesTrans = False
                        End With
                        .btnPettyCash.Enabled = True
                        ' frmPOS101's petty cash handler is called directly, with its button
                        ' enabled just before the call.
                        .btnPettyCash_Click(.btnPettyCash, Nothing)
                        Me.Close()
                        Exit Sub
                    End If
                    Exit Sub
                Case btnCashReturn.Name
                    With frmPOS100
                        clsTopMostMessageBox.Show("WARNING: Processing Cash Returns !!!", "CASH RETURNS", MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000)
                        .iSalesTrans = SalesTrans.CashRet
                        .bTransact = True
                        .bDebtorsTrans = False
                        .bLaybyesTrans = False
                        .bExitDebLaybyeMenuLevel = True
                    End With
                    .Close()
                    Me.Close()
                    Exit Sub
                Case btnLogOut.Name
                    'close / logout till
                    If Not .POSTrans.CloseTill(gsPOSCo, giTillNo) Then
                        .Close()
                        Me.Close()
                        Exit Sub
                    End If
                    frmPOS100.bTransact = False
                    frmPOS100.bDebtorsTrans = False
                    frmPOS100.bLaybyesTrans = False
                    .Close()
                    Me.Close()
                    Exit Sub
                Case btnDocDisc.Name
                    ' The document discount is handled entirely by frmPOS101's own handler; the
                    ' menu closes once that call returns.
                    .btnDocDisc_Click(.btnDocDisc, Nothing)
                    Me.Close()
                    Exit Sub
                Case Else
                    Exit Select
            End Select
        End With
    End Sub

    ''' <summary>
    ''' The menu acts on the form that opened it, which Windows leaves enabled and closes once the menu has closed.
    ''' Mono's modal menu disables it (its controls read disabled, its Close is ignored), and that form, closed
    ''' inside the menu's modal loop, would leave its own loop running: so it is enabled, and its close waits.
    ''' </summary>
    Private Sub ActOnCaller()
        fFRMCALLING.Enabled = True
        ' Removing the handler before adding it keeps repeated calls from attaching CallerClosing
        ' twice. This matters because a handler can exit early, and the user can then press
        ' another button.
        RemoveHandler fFRMCALLING.FormClosing, AddressOf CallerClosing
        AddHandler fFRMCALLING.FormClosing, AddressOf CallerClosing
    End Sub

    Private Sub CallerClosing(sender As Object, e As FormClosingEventArgs)
        ' Every attempt to close the caller is cancelled while the handler is attached. The
        ' attempt is only recorded, so FormClosed can replay it.
        e.Cancel = True
        bCallerClose = True
    End Sub

    Private Sub FRMPOS164_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' The handler is detached first so that the Close queued at the end of this method is not
        ' cancelled again.
        RemoveHandler fFRMCALLING.FormClosing, AddressOf CallerClosing
        If mySQLconn.State = ConnectionState.Open Then
            mySQLconn.Close()
        End If
        Me.Dispose()
        ' A caller hidden meanwhile (till drawings) ends its modal loop by itself.
        If bCallerClose And fFRMCALLING.Visible Then fFRMCALLING.BeginInvoke(New MethodInvoker(AddressOf fFRMCALLING.Close))
    End Sub

    ''' <summary>
    ''' Hotkeys go through the same click handlers with the matching button as sender. The
    ''' Enabled/Visible guards in those handlers therefore apply to hotkeys as well.
    ''' </summary>
    Private Sub FRMPOS164_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            ' An unshifted apostrophe key is swallowed and a backtick is sent in its place. With
            ' Shift held, the key passes through unchanged.
            Case Keys.OemQuotes
                If e.Shift = False Then
                    e.SuppressKeyPress = True
                    SendKeys.Send("`")
                End If
            ' Enter moves focus as Tab would. Leaving txtScan this way is what raises its
            ' Validated event and starts the password check.
            Case Keys.Enter
                e.SuppressKeyPress = True
                SendKeys.Send("{TAB}")
            Case Keys.F2
                btnDelLine_Click(btnDelLine, Nothing)
                Exit Sub
            Case Keys.F3
                btnDelLine_Click(btnVoid, Nothing)
                Exit Sub
            Case Keys.F4
                btnDelLine_Click(btnCashReturn, Nothing)
                Exit Sub
            Case Keys.F5
                btnDelLine_Click(btnLogOut, Nothing)
                Exit Sub
            Case Keys.F6
                btnDelTableOrder_Click(btnDelTableOrder, Nothing)
                Exit Sub
            Case Keys.F7
                btnOverridePWD_Click(btnOverridePWD, Nothing)
                Exit Sub
            Case Keys.F8
                btnDelTelOrder_Click(btnDelTelOrder, Nothing)
                Exit Sub
            Case Keys.F9
                btnDelLine_Click(btnLineDisc, Nothing)
                Exit Sub
            Case Keys.F11
                btnDelLine_Click(btnDocDisc, Nothing)
                Exit Sub
            Case Keys.D1 'Till Drawings
                btnDelLine_Click(btnTillDrawings, Nothing)
                Exit Sub
            Case Keys.D2 'Selling Price
                btnDelLine_Click(btnSellPrice, Nothing)
                Exit Sub
            Case Keys.Escape
                btnExit_Click(btnExit, Nothing)
                Exit Sub
        End Select
    End Sub

    Private Sub FRMPOS164_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Position and size are only adjusted when the caller is frmPOS101. The menu lines up with
        ' Panel5's left (less 2) and top, and its height reaches the caller's bottom edge plus 2.
        ' Example: caller Height 700 and Panel5.Top 120 give a menu Height of 582.
        If fFRMCALLING Is frmPOS101 Then
            With frmPOS101
                Me.Left = .Panel5.Left - 2
                Me.Top = .Panel5.Top
                Me.Height = .Height - .Panel5.Top + 2
            End With
        End If
    End Sub

    Private Sub txtScan_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtScan.GotFocus
        ' Selecting all the text means the next scan or typed password replaces the old one rather
        ' than being appended to it.
        sender.selectall()
    End Sub

    ''' <summary>
    ''' The super-user check runs when focus leaves txtScan, or when btnFingerprintLogin calls this
    ''' method directly. If the password is accepted, txtScan is disabled and buttons are revealed
    ''' according to the caller and its state. If it is rejected, the box is cleared and refocused.
    ''' </summary>
    Private Sub txtScan_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtScan.Validated
        Dim bMatchFound As Boolean
        Dim cmdStockLoad As New MySql.Data.MySqlClient.MySqlCommand
        Try
            ' A new connection replaces the field on every check. FormClosed closes whichever
            ' connection is left open.
            mySQLconn = New MySql.Data.MySqlClient.MySqlConnection(gsmySQLConnectString)
            mySQLconn.Open()
            ' With bAutoLogOn set, the text is compared directly with TILLSUSRPWD. Otherwise the
            ' server applies SHA1 to it before comparing.
            If bAutoLogOn Then
                cmdStockLoad = New MySql.Data.MySqlClient.MySqlCommand("SELECT TILLSUSR,PWDEXP FROM USERM WHERE TILLSUSR = 'Y' AND TILLSUSRPWD = @PWD AND STATUS = 'A' LIMIT 1", mySQLconn)
            Else
                cmdStockLoad = New MySql.Data.MySqlClient.MySqlCommand("SELECT TILLSUSR,PWDEXP FROM USERM WHERE TILLSUSR = 'Y' AND TILLSUSRPWD = SHA1(@PWD) AND STATUS = 'A' LIMIT 1", mySQLconn)
            End If
            ' The trimmed text is sent as a parameter, so it is never spliced into the SQL text.
            cmdStockLoad.Parameters.AddWithValue("@PWD", txtScan.Text.Trim)
            Dim drStockRow As MySql.Data.MySqlClient.MySqlDataReader = cmdStockLoad.ExecuteReader
            If Not drStockRow.HasRows Then
                clsTopMostMessageBox.Show("Tills super user not found !!! Please contact the system administrator !!!", "TILLS SUPER USER", MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000)
                drStockRow.Close()
                mySQLconn.Close()
                txtScan.Text = ""
                txtScan.Focus()
                Exit Sub
            End If
            ' LIMIT 1 means at most one row comes back, so this loop body runs at most once.
            Do While drStockRow.Read
                'password expired ???
                If Format$(drStockRow("PWDEXP"), "yyyy/MM/dd") < Format$(Today, "yyyy/MM/dd") Then
                    clsTopMostMessageBox.Show("!!! USER SESSION EXPIRED. PLEASE CONTACT SUPERVISOR !!!", "USER SESSION EXPIRED", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                    drStockRow.Close()
                    mySQLconn.Close()
                    txtScan.Text = ""
                    txtScan.Focus()
                    Exit Sub
                End If
            Loop
            drStockRow.Close()
            mySQLconn.Close()
            ' Disabling txtScan after acceptance stops a later focus change from running the check
            ' again.
            txtScan.Enabled = False
            If fFRMCALLING Is frmPOS101 Then
                With frmPOS101
                    ' With no transaction active, the menu shows cash returns and till drawings,
                    ' logout unless frmPOS100 is in a debtors transaction, and void only when
                    ' frmPOS101's logout caption starts with "VOID". With a transaction active,
                    ' void is always shown, and the line actions appear only if the grid has rows.
                    If Not .bTransActivated Then
                        btnCashReturn.Visible = True
                        btnTillDrawings.Visible = True
                        If frmPOS100.bDebtorsTrans = False Then
                            btnLogOut.Visible = True
                        End If
                        If Strings.Left(.btnLogout.Text, 4) = "VOID" Then
                            btnVoid.Visible = True
                        End If
                    Else
                        btnVoid.Visible = True
                        If .grdSale.RowCount > 0 Then
                            btnDelLine.Visible = True
                            btnLineDisc.Visible = True
                            btnSellPrice.Visible = True
                        End If
                    End If
                    ' Document discount is shown whenever the grid has rows, except for debtor
                    ' quotes and sales orders, whether or not a transaction is active.
                    If Not frmPOS100.iSalesTrans = SalesTrans.DebQuote And Not frmPOS100.iSalesTrans = SalesTrans.DebSalesOrd And .grdSale.RowCount > 0 Then
                        btnDocDisc.Visible = True
                    End If
                End With
            End If
            If fFRMCALLING Is frmPOS112 Then
                With frmPOS112
                    'call to check which button is tapped
                    Dim tbTable As Control = .btnTable
                    ' TableStatus is called to refresh frmPOS112's state for the current table. If
                    ' sBackColour is LightGreen afterwards, table-order delete is offered; the
                    ' override-password button is shown in every case.
                    .TableStatus(CStr(.btnTable.Tag), .btnTable, .btnTable.AccessibleDescription)
                    If CType(.sBackColour, Color) = Color.LightGreen Then
                        btnDelTableOrder.Visible = True
                    End If
                    btnOverridePWD.Visible = True
                End With
            End If
            If fFRMCALLING Is frmPOS113 Then
                If frmPOS113.grdSalesOrders.RowCount > 0 Then
                    bMatchFound = True
                    btnDelTelOrder.Visible = True
                End If
                ' bMatchFound is only set in the frmPOS113 branch. So this warning appears only
                ' when that caller's grid is empty.
                If Not bMatchFound Then clsTopMostMessageBox.Show("WARNING: No valid options for selected transaction/function !!!", "TILLS SUPER USER", MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000)
            End If
        Catch Ex As Exception
            ' Any exception, whether from the connection, the query or a cast, shows the message
            ' and closes the menu, so no button is revealed.
            clsTopMostMessageBox.Show("Error: " & Ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Me.Close()
        End Try
    End Sub

    Private Sub btnDelTableOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelTableOrder.Click
        If sender.Enabled = False Or sender.Visible = False Then
            Exit Sub
        End If
        ActOnCaller()
        Try
            With frmPOS112
                Select Case sender.name
                    Case btnDelTableOrder.Name
                        ' The caller's closes are already being held back by ActOnCaller.
                        ' Returning here leaves the menu open, and those closes wait until the
                        ' menu itself closes.
                        If .btnTable Is Nothing Then Exit Sub
                        ' The table's status is checked again before deleting. If TableStatus
                        ' returns False, the menu closes.
                        If Not .TableStatus(CStr(.btnTable.Tag), .btnTable, .btnTable.AccessibleDescription) Then
                            Me.Close()
                            Exit Sub
                        End If
                        ' Deletion needs the table to show LightGreen and its button to be
                        ' enabled. Otherwise the handler returns and the menu stays open.
                        If CType(.sBackColour, Color) <> Color.LightGreen Or .btnTable.Enabled = False Then Exit Sub
                        'check if user wants to delete the transaction + order
                        If DialogResult.No = clsTopMostMessageBox.Show("Delete selected table order ?", "DELETE TABLE ORDER : " & .btnTable.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) Then
                            btnDelTableOrder.Focus()
                            Exit Sub
                        End If
                        ' frmPOS100 is set to sales order and frmPOS101 to a delete action. The
                        ' account code is taken from the table button's Tag and the order number
                        ' from its AccessibleName. All of this is done before DebtorDetails runs
                        ' with these values.
                        frmPOS100.iSalesTrans = SalesTrans.DebSalesOrd
                        frmPOS101.iQuoteOrdAction = ActionType.Delete
                        With frmPOS101.POSTrans
                            .sDebAccCode = CStr(frmPOS112.btnTable.Tag)
                            .sSalesOrdTransNo = frmPOS112.btnTable.AccessibleName
                        End With
                        'delete from o/s orders
                        With frmPOS101.POSTrans
                            frmPOS112.bDebtorContinue = False
                            ' When DebtorDetails fails, iSalesTrans is reset to None. The menu
                            ' closes only if frmPOS112.bError is set; otherwise it stays open.
                            If Not .DebtorDetails(.sDebCo, .sDebAccCode, frmPOS100.iSalesTrans, .sDebAccName, .sDebStAddr1, .sDebStAddr2, .sDebStAddr3, .sDebStAddr4, .sDebContactPerson, .sDebTel, .sDebFax, .sDebCell, .sDebEmail, .sDebVATRegistered, .sDebVATNumber, .sRepCode, .sVATIndicator, .dDebCreditLimit, .iDebCreditTerms, .sDebCreditLimitCheck, .sDebPricingStruct, .dDebPricingPerct, .sDebPriceCode, .dDebCurrentOwe, .dDebDaysOwe30, .dDebDaysOwe60, .dDebDaysOwe90, .dDebDaysOwe120, .dDebDaysOwe150, .dDebDaysOwe180, .dDebDaysOwe180Over, .dDebTotalOwe, .sEditDebDetails, .sDebCrBalAlloc, .sDebBackOrderStatus, .sPrintDebBal, .sDebDefaultToPricingCode, frmPOS112.bError, False) Then
                                frmPOS100.iSalesTrans = SalesTrans.None
                                If frmPOS112.bError Then
                                    Me.Close()
                                End If
                                Exit Sub
                            End If
                            frmPOS112.bDebtorContinue = True
                        End With
                        .bDebtorContinue = True
                        ' This closes frmPOS112, which is deferred until the menu has closed.
                        .Close()
                        Me.Close()
                        Exit Sub
                    Case Else
                        Exit Select
                End Select
            End With
        Catch Ex As Exception
            clsTopMostMessageBox.Show("Error: " & Ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the other actions, this one does not call ActOnCaller. It only sets
    ''' frmPOS112.bOverridePWD and closes the menu.
    ''' </summary>
    Private Sub btnOverridePWD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOverridePWD.Click
        If sender.Enabled = False Or sender.Visible = False Then
            Exit Sub
        End If
        'table override password
        frmPOS112.bOverridePWD = True
        Me.Close()
    End Sub

    Private Sub btnDelTelOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelTelOrder.Click
        If sender.Enabled = False Or sender.Visible = False Then
            Exit Sub
        End If
        ActOnCaller()
        ' The empty-grid check comes after ActOnCaller, so the caller is already hooked even when
        ' nothing is done.
        If frmPOS113.grdSalesOrders.RowCount = 0 Then
            Exit Sub
        End If
        Try
            With frmPOS113
                Select Case sender.name
                    Case btnDelTelOrder.Name
                        'check if user wants to delete the transaction + order
                        If DialogResult.No = clsTopMostMessageBox.Show("Delete selected tel order ?", "DELETE TEL ORDER : " & frmPOS113.grdSalesOrders.Item("TRANSNO", frmPOS113.grdSalesOrders.CurrentCell.RowIndex).Value, MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) Then
                            btnDelTelOrder.Focus()
                            Exit Sub
                        End If
                        frmPOS100.iSalesTrans = SalesTrans.DebSalesOrd
                        frmPOS101.iQuoteOrdAction = ActionType.Delete
                        With frmPOS101.POSTrans
                            ' The order number comes from the current row's TRANSNO column and the
                            ' account from its DBACC column.
                            .sSalesOrdTransNo = frmPOS113.grdSalesOrders.Item("TRANSNO", frmPOS113.grdSalesOrders.CurrentCell.RowIndex).Value
                            .sDebAccCode = frmPOS113.grdSalesOrders.Item("DBACC", frmPOS113.grdSalesOrders.CurrentCell.RowIndex).Value
                        End With
                        With frmPOS101.POSTrans
                            frmPOS113.bDebtorContinue = False
                            If Not .DebtorDetails(.sDebCo, .sDebAccCode, frmPOS100.iSalesTrans, .sDebAccName, .sDebStAddr1, .sDebStAddr2, .sDebStAddr3, .sDebStAddr4, .sDebContactPerson, .sDebTel, .sDebFax, .sDebCell, .sDebEmail, .sDebVATRegistered, .sDebVATNumber, .sRepCode, .sVATIndicator, .dDebCreditLimit, .iDebCreditTerms, .sDebCreditLimitCheck, .sDebPricingStruct, .dDebPricingPerct, .sDebPriceCode, .dDebCurrentOwe, .dDebDaysOwe30, .dDebDaysOwe60, .dDebDaysOwe90, .dDebDaysOwe120, .dDebDaysOwe150, .dDebDaysOwe180, .dDebDaysOwe180Over, .dDebTotalOwe, .sEditDebDetails, .sDebCrBalAlloc, .sDebBackOrderStatus, .sPrintDebBal, .sDebDefaultToPricingCode, frmPOS113.bError, False) Then
                                frmPOS100.iSalesTrans = SalesTrans.None
                                If frmPOS113.bError Then
                                    Me.Close()
                                End If
                                Exit Sub
                            End If
                            frmPOS113.bDebtorContinue = True
                            ' bDebQteSalesOrdLoadLines is True only while the order lines load. It
                            ' is reset after a successful load; if the load fails, it stays True
                            ' and the menu closes.
                            .bDebQteSalesOrdLoadLines = True
                            ' The order's lines are loaded into frmPOS101's grid and totals, using
                            ' frmPOS101's two stock connections.
                            If Not .DebtorSalesOrderLineDetails(.sDebCo, .sDebAccCode, .sSalesOrdTransNo, frmPOS100.iSalesTrans, frmPOS101.iQuoteOrdAction, frmPOS101.grdSale, frmPOS101.mySQLStockconn, frmPOS101.mySQLStockconn2, frmPOS100.sUserCostPriceCodeExclAlways, frmPOS101.dGrandTotal, frmPOS101.dVATTotal, frmPOS101.dQtyTotal, frmPOS101.sPic1) Then
                                frmPOS100.iSalesTrans = SalesTrans.None
                                Me.Close()
                                Exit Sub
                            End If
                            .bDebQteSalesOrdLoadLines = False
                        End With
                        .bDebtorContinue = True
                        .Close()
                        Me.Close()
                        Exit Sub
                    Case Else
                        Exit Select
                End Select
            End With
        Catch Ex As Exception
            clsTopMostMessageBox.Show("Error: " & Ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Me.Close()
        End Try
    End Sub

    Private Sub btnFingerprintLogin_Click(sender As Object, e As EventArgs) Handles btnFingerprintLogin.Click
        If btnFingerprintLogin.Enabled = False Or btnFingerprintLogin.Visible = False Then Exit Sub
        'call fingerprint function
        URUIdentify2.ShowDialog()
        'auto login
        If bAutoLogOn Then txtScan_Validated(txtScan, Nothing)
    End Sub
End Class
