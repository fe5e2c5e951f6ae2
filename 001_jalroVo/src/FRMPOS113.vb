' Lists a company's open debtor sales orders and lets the operator edit one, turn it into a cash
' or account sale, print it, or start a new one. Load fills a DataSet through a MySQL adapter, and
' a BindingSource feeds it to the grid; DataGridRefresh reruns that same adapter and sets which
' buttons are enabled. Each action button copies the selected TRANSNO and DBACC into the shared
' FRMPOS101.POSTrans. Edit, cash sale and print then load the order header and lines into
' FRMPOS101.grdSale, and edit and cash sale call DebtorDetails first. The outcome goes back
' through shared state (FRMPOS100.iSalesTrans, FRMPOS101.iQuoteOrdAction and bDebtorContinue)
' before the form closes.
Imports System
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient
Imports System.Drawing.Graphics
Imports System.Drawing.Printing
Public Class FRMPOS113
    ''' <summary>
    ''' Set when loading or refreshing fails, and passed to DebtorDetails; the Shown handler and the
    ''' action buttons close the form when it is True.
    ''' </summary>
    Public bError As Boolean
    Public sStaffPwd As String
    Public bContinue As Boolean
    Public bPwd As Boolean
    ''' <summary>
    ''' Public flag. The action buttons clear it before DebtorDetails and set it True on success,
    ''' and the New button reads it right after FRMPOS114 closes to decide whether a new order goes
    ''' ahead.
    ''' </summary>
    Public bDebtorContinue As Boolean
    Public bOverridePWD As Boolean
    ''' <summary>
    ''' ESC/POS helper, used here only by the print button for slip-type forms.
    ''' </summary>
    Dim ESCPOSTrans As ESCPOSFunct = New ESCPOSFunct
    Dim mySQLdtRead As MySqlDataReader
    Dim mySQLCmd As MySqlCommand = New MySqlCommand
    ''' <summary>
    ''' Receives DebtorDetails' account-sale result in the cash-sale path only; when True the
    ''' transaction type is switched to DebAccSale just before closing.
    ''' </summary>
    Private bAccountSale As Boolean
    Dim mySQLconn As MySqlConnection = New MySqlConnection
    Dim dtset As DataSet = New DataSet
    Dim mySQLdtadap As MySqlDataAdapter = New MySqlDataAdapter
    ''' <summary>
    ''' FLGIND value that DataGridRefresh looks for after a refill, to put the grid back on that
    ''' row.
    ''' </summary>
    Public iFlgInd As Integer
    ''' <summary>
    ''' Sits between the DataSet table and the grid, so Find and Position can move the current row
    ''' by column value.
    ''' </summary>
    Public binds As BindingSource = New BindingSource

    Private Sub FRMPOS113_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Points the global gfFrmMain at FRMPOS101 each time this form is activated.
        gfFrmMain = FRMPOS101
    End Sub

    Private Sub FRMPOS113_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Disposing on close means the next use of the default FRMPOS113 instance builds a fresh
        ' form, and Load runs the query again.
        Me.Dispose()
    End Sub

    Private Sub FRMPOS113_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Enter is turned into Tab so the operator can move between controls with Enter.
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{TAB}")
        End If
        If e.KeyCode = Keys.F1 Then
            ' F1 opens FRMPOS164 modally and hands it this form as the caller.
            FRMPOS164.fFRMCALLING = Me
            FRMPOS164.ShowDialog()
        End If
    End Sub

    Private Sub FRMPOS113_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Starts from an empty DataSet so a repeated load does not stack rows on old ones.
            dtset.Clear()
            grdSalesOrders.DataSource = dtset

            ' Only orders whose status is neither 'X' nor 'C' are listed, sorted by debtor name;
            ' the row cap comes from giRecordLimitInd, so a limit of 500 makes the statement end
            ' in "LIMIT 500". It runs on FRMPOS101's connection.
            mySQLdtadap.SelectCommand = New MySqlCommand("SELECT TRANSNO,DATE,DBACC,DBNAME,TEL,CELL,STADDR1,STADDR2,STADDR3,STADDR4,FLGIND,DELCODE FROM DBSALESORDHD WHERE CO = @CO AND (STATUS <> 'X' AND STATUS <> 'C') ORDER BY DBNAME LIMIT " & giRecordLimitInd.ToString & "" & "", FRMPOS101.mySQLconn)
            mySQLdtadap.SelectCommand.Parameters.AddWithValue("@CO", gsDEBCo)
            mySQLdtadap.Fill(dtset)
            binds.DataSource = dtset.Tables(0)
            grdSalesOrders.AutoGenerateColumns = False
            grdSalesOrders.DataSource = binds
            ' Passing True skips the refill, since Fill has just run, and only updates the
            ' buttons.
            DataGridRefresh(True)
        Catch myException As MySqlException
            bError = True
            clsTopMostMessageBox.Show("Error: " & myException.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try
    End Sub

    Public Sub DataGridRefresh(ByVal bFrmLoad As Boolean)
        Try
            ' With False the table is cleared and refilled from the stored select command; without
            ' Clear, Fill would append the rows a second time.
            If bFrmLoad = False Then
                dtset.Clear()

                mySQLdtadap.Fill(dtset)

                ' Find returns the index of the first row whose FLGIND equals iFlgInd, and the
                ' grid moves to that row.
                binds.Position = (binds.Find("FLGIND", iFlgInd))
            End If
            ' Cash sale, edit and print need a selected row, so they are disabled on an empty
            ' grid; New always stays available.
            If grdSalesOrders.RowCount = 0 Then
                btnDebCashSale.Enabled = False
                btnDebSalesOrderEdit.Enabled = False
                btnDebSalesOrderPrint.Enabled = False
            Else
                btnDebCashSale.Enabled = True
                btnDebSalesOrderEdit.Enabled = True
                btnDebSalesOrderPrint.Enabled = True
            End If
        Catch myException As Exception
            bError = True
            clsTopMostMessageBox.Show("Error: " & myException.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try
    End Sub

    Private Sub FRMPOS113_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' An error during Load only sets bError, so the form is closed here once it has been
        ' shown.
        If bError = True Then
            Me.Close()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnDebSalesOrderEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDebSalesOrderEdit.Click
        ' Repeats the enabled, visible and row-count checks so a disabled button or an empty grid
        ' makes the handler do nothing.
        If btnDebSalesOrderEdit.Enabled = False Or btnDebSalesOrderEdit.Visible = False Or grdSalesOrders.RowCount = 0 Then
            Exit Sub
        End If

        ' The transaction type and action are set first because DebtorDetails and the line loader
        ' take them as inputs.
        FRMPOS100.iSalesTrans = SalesTrans.DebSalesOrd
        FRMPOS101.iQuoteOrdAction = ActionType.Edit

        ' Set the appropriate details for the selected Debtors Sales Order
        With FRMPOS101.POSTrans
            ' Store the transaction number and debtor account code
            .sSalesOrdTransNo = grdSalesOrders.Item("TRANSNO", grdSalesOrders.CurrentCell.RowIndex).Value
            ' Both keys come from the row of the current cell; the RowCount check above makes sure
            ' there is one.
            .sDebAccCode = grdSalesOrders.Item("DBACC", grdSalesOrders.CurrentCell.RowIndex).Value

            ' Load all the additional relevant debtor account(including credit limit check)
            With FRMPOS101.POSTrans
                ' Cleared first so any early exit below leaves it False.
                bDebtorContinue = False

                ' DebtorDetails fills POSTrans' account, pricing, credit and ageing fields for the
                ' company and account. On False the transaction type is reset, and the form closes
                ' only when bError shows an error; otherwise it stays open so another order can be
                ' picked.
                If .DebtorDetails(.sDebCo, .sDebAccCode, FRMPOS100.iSalesTrans, .sDebAccName, .sDebStAddr1, .sDebStAddr2, .sDebStAddr3, _
                            .sDebStAddr4, .sDebContactPerson, .sDebTel, .sDebFax, .sDebCell, .sDebEmail, .sDebVATRegistered, .sDebVATNumber, _
                            .sRepCode, .sVATIndicator, .dDebCreditLimit, .iDebCreditTerms, .sDebCreditLimitCheck, .sDebPricingStruct, _
                            .dDebPricingPerct, .sDebPriceCode, .dDebCurrentOwe, .dDebDaysOwe30, .dDebDaysOwe60, .dDebDaysOwe90, _
                            .dDebDaysOwe120, .dDebDaysOwe150, .dDebDaysOwe180, .dDebDaysOwe180Over, .dDebTotalOwe, .sEditDebDetails, _
                            .sDebCrBalAlloc, .sDebBackOrderStatus, .sPrintDebBal, .sDebDefaultToPricingCode, bError, .bAccountSaleDebtor) = False Then
                    FRMPOS100.iSalesTrans = SalesTrans.None
                    If bError = True Then
                        Me.Close()
                    End If
                    Exit Sub
                End If
                bDebtorContinue = True
            End With

            ' iQuoteOrdAction was set to Edit above, so the header and lines are always loaded on
            ' this path.
            If FRMPOS101.iQuoteOrdAction = ActionType.Edit Then
                ' Get the sales order header details 
                With FRMPOS101.POSTrans
                    ' A failed header load resets the transaction type and closes the form without
                    ' loading any lines.
                    If .DebtorSalesOrderHeaderDetails(.sDebCo, .sDebAccCode, .sSalesOrdTransNo, FRMPOS101.iQuoteOrdAction, True,
                                                      .sDebAccName, .sDebStAddr1, .sDebStAddr2, .sDebStAddr3, .sDebStAddr4, .sDebContactPerson,
                                                      .sDebTel, .sDebFax, .sDebCell, .sDebEmail, .sDebRef, .sDebRef2, .sDebVATNumber,
                                                      .sRepCode, .sRepName, .dDebQteOrdValidDate, .dDelDate, .dDelTime, .sDebDelMethod) = False Then
                        FRMPOS100.iSalesTrans = SalesTrans.None
                        Me.Close()
                        Exit Sub
                    End If

                    ' The flag is True only while DebtorSalesOrderLineDetails fills
                    ' FRMPOS101.grdSale and its totals. A failure resets the transaction type and
                    ' closes the form; after success the flag is cleared.
                    .bDebQteSalesOrdLoadLines = True

                    ' Get the sales order line details 
                    If .DebtorSalesOrderLineDetails(.sDebCo, .sDebAccCode, .sSalesOrdTransNo, FRMPOS100.iSalesTrans, FRMPOS101.iQuoteOrdAction, FRMPOS101.grdSale,
                                                    FRMPOS101.mySQLStockconn, FRMPOS101.mySQLStockconn2, FRMPOS100.sUserCostPriceCodeExclAlways,
                                                    FRMPOS101.dGrandTotal, FRMPOS101.dVATTotal, FRMPOS101.dQtyTotal, FRMPOS101.sPic1) = False Then
                        FRMPOS100.iSalesTrans = SalesTrans.None
                        Me.Close()
                        Exit Sub
                    End If

                    .bDebQteSalesOrdLoadLines = False
                    ' New lines are numbered after the loaded ones; three loaded lines make the
                    ' next line number 4.
                    FRMPOS101.iNewLineNo = FRMPOS101.grdSale.RowCount + 1

                    ' Check if the quote valid date is greater than the transaction date(ie fwd date sale) and show the fwd indic to be selected
                    .bDebQteOrdValidDate = True
                    ' Both dates are formatted as zero-padded yyyy/MM/dd, so comparing the strings
                    ' gives date order. A transaction date later than the valid date makes
                    ' bDebQteOrdValidDate False.
                    If Format(.dTransDate, "yyyy/MM/dd") > Format(.dDebQteOrdValidDate, "yyyy/MM/dd") Then
                        .bDebQteOrdValidDate = False
                    End If
                    FRMPOS101.bPromoAffectedSale = True
                End With
            End If
            ' Reaching here means the debtor, header and lines all loaded, so the form closes with
            ' the order staged in FRMPOS101.
            bDebtorContinue = True
            If bDebtorContinue = True Then
                Me.Close()
            End If
        End With
    End Sub

    Private Sub btnDebCashSale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDebCashSale.Click
        ' Same steps as edit, except the lines load under DebCashSale and DebtorDetails writes its
        ' account-sale result into this form's bAccountSale.
        If btnDebCashSale.Enabled = False Or btnDebCashSale.Visible = False Or grdSalesOrders.RowCount = 0 Then
            Exit Sub
        End If

        ' The cash-sale type is what DebtorDetails and the line loader receive, even when the
        ' debtor later turns out to be an account-sale debtor.
        FRMPOS100.iSalesTrans = SalesTrans.DebCashSale
        FRMPOS101.iQuoteOrdAction = ActionType.Edit

        ' Set the appropriate details for the selected Debtors Sales Order
        With FRMPOS101.POSTrans
            ' Store the transaction number and debtor account code
            .sSalesOrdTransNo = grdSalesOrders.Item("TRANSNO", grdSalesOrders.CurrentCell.RowIndex).Value
            .sDebAccCode = grdSalesOrders.Item("DBACC", grdSalesOrders.CurrentCell.RowIndex).Value

            ' Load all the additional relevant debtor account(including credit limit check)
            With FRMPOS101.POSTrans
                bDebtorContinue = False

                If .DebtorDetails(.sDebCo, .sDebAccCode, FRMPOS100.iSalesTrans, .sDebAccName, .sDebStAddr1, .sDebStAddr2, .sDebStAddr3, _
                            .sDebStAddr4, .sDebContactPerson, .sDebTel, .sDebFax, .sDebCell, .sDebEmail, .sDebVATRegistered, .sDebVATNumber, _
                            .sRepCode, .sVATIndicator, .dDebCreditLimit, .iDebCreditTerms, .sDebCreditLimitCheck, .sDebPricingStruct, _
                            .dDebPricingPerct, .sDebPriceCode, .dDebCurrentOwe, .dDebDaysOwe30, .dDebDaysOwe60, .dDebDaysOwe90, _
                            .dDebDaysOwe120, .dDebDaysOwe150, .dDebDaysOwe180, .dDebDaysOwe180Over, .dDebTotalOwe, .sEditDebDetails, _
                            .sDebCrBalAlloc, .sDebBackOrderStatus, .sPrintDebBal, .sDebDefaultToPricingCode, bError, bAccountSale) = False Then
                    FRMPOS100.iSalesTrans = SalesTrans.None
                    If bError = True Then
                        Me.Close()
                    End If
                    Exit Sub
                End If
                bDebtorContinue = True
            End With

            If FRMPOS101.iQuoteOrdAction = ActionType.Edit Then
                ' Get the sales order header details 
                With FRMPOS101.POSTrans
                    If .DebtorSalesOrderHeaderDetails(.sDebCo, .sDebAccCode, .sSalesOrdTransNo, FRMPOS101.iQuoteOrdAction, True,
                                                      .sDebAccName, .sDebStAddr1, .sDebStAddr2, .sDebStAddr3, .sDebStAddr4, .sDebContactPerson,
                                                      .sDebTel, .sDebFax, .sDebCell, .sDebEmail, .sDebRef, .sDebRef2, .sDebVATNumber,
                                                      .sRepCode, .sRepName, .dDebQteOrdValidDate, .dDelDate, .dDelTime, .sDebDelMethod) = False Then
                        FRMPOS100.iSalesTrans = SalesTrans.None
                        Me.Close()
                        Exit Sub
                    End If

                    .bDebQteSalesOrdLoadLines = True

                    ' Get the sales order line details 
                    If .DebtorSalesOrderLineDetails(.sDebCo, .sDebAccCode, .sSalesOrdTransNo, FRMPOS100.iSalesTrans, FRMPOS101.iQuoteOrdAction, FRMPOS101.grdSale,
                                                    FRMPOS101.mySQLStockconn, FRMPOS101.mySQLStockconn2, FRMPOS100.sUserCostPriceCodeExclAlways,
                                                    FRMPOS101.dGrandTotal, FRMPOS101.dVATTotal, FRMPOS101.dQtyTotal, FRMPOS101.sPic1) = False Then
                        FRMPOS100.iSalesTrans = SalesTrans.None
                        Me.Close()
                        Exit Sub
                    End If

                    .bDebQteSalesOrdLoadLines = False
                    FRMPOS101.bPromoAffectedSale = True

                    FRMPOS101.iNewLineNo = FRMPOS101.grdSale.RowCount + 1

                    ' Check if the quote valid date is greater than the transaction date(ie fwd date sale) and show the fwd indic to be selected
                    .bDebQteOrdValidDate = True
                    If Format(.dTransDate, "yyyy/MM/dd") > Format(.dDebQteOrdValidDate, "yyyy/MM/dd") Then
                        .bDebQteOrdValidDate = False
                    End If
                End With
            End If
            bDebtorContinue = True
            If bDebtorContinue = True Then
                ' The switch to DebAccSale happens only after the lines have loaded as a cash
                ' sale, so the caller receives an account sale.
                If bAccountSale = True Then
                    FRMPOS100.iSalesTrans = SalesTrans.DebAccSale
                End If
                Me.Close()
            End If
        End With
    End Sub

    Private Sub btnDebSalesOrderNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDebSalesOrderNew.Click
        ' No row check here, because a new order does not depend on a selected grid row.
        If btnDebSalesOrderNew.Enabled = False Or btnDebSalesOrderNew.Visible = False Then
            Exit Sub
        End If
        ' Account selection happens in FRMPOS114. When bDebtorContinue is still False afterwards,
        ' this form stays open.
        FRMPOS114.ShowDialog()

        If bDebtorContinue = True Then
            FRMPOS100.iSalesTrans = SalesTrans.DebSalesOrd
            ' For Add, only DebtorDetails runs, on the account code already in POSTrans; no header
            ' or lines are loaded.
            FRMPOS101.iQuoteOrdAction = ActionType.Add

            With FRMPOS101.POSTrans
                ' Load all the additional relevant account (including credit limit check)
                bDebtorContinue = False
                If .DebtorDetails(.sDebCo, .sDebAccCode, FRMPOS100.iSalesTrans, .sDebAccName, .sDebStAddr1, .sDebStAddr2, .sDebStAddr3, _
                                  .sDebStAddr4, .sDebContactPerson, .sDebTel, .sDebFax, .sDebCell, .sDebEmail, .sDebVATRegistered, .sDebVATNumber, _
                                  .sRepCode, .sVATIndicator, .dDebCreditLimit, .iDebCreditTerms, .sDebCreditLimitCheck, .sDebPricingStruct, _
                                  .dDebPricingPerct, .sDebPriceCode, .dDebCurrentOwe, .dDebDaysOwe30, .dDebDaysOwe60, .dDebDaysOwe90, .dDebDaysOwe120, _
                                  .dDebDaysOwe150, .dDebDaysOwe180, .dDebDaysOwe180Over, .dDebTotalOwe, .sEditDebDetails, .sDebCrBalAlloc, _
                                  .sDebBackOrderStatus, .sPrintDebBal, .sDebDefaultToPricingCode, bError, .bAccountSaleDebtor) = False Then
                    FRMPOS100.iSalesTrans = SalesTrans.None
                    If bError = True Then
                        Me.Close()
                    End If
                    Exit Sub
                Else
                    bDebtorContinue = True
                End If
            End With
        End If

        If bDebtorContinue = True Then
            ' Puts a fixed code in the return-reason field before handing the new order back.
            FRMPOS101.POSTrans.sDebRetReason = "TELORDFC"
            Me.Close()
        End If
    End Sub

    Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevious.Click
        If btnPrevious.Enabled = False Then
            Exit Sub
        End If
        ' Focus goes to the grid first so the arrow key moves its current row, just as the
        ' keyboard would.
        grdSalesOrders.Focus()
        SendKeys.Send("{UP}")
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        If btnNext.Enabled = False Then
            Exit Sub
        End If
        ' Same as Previous, but moves one row down.
        grdSalesOrders.Focus()
        SendKeys.Send("{DOWN}")
    End Sub

    Private Sub btnDebSalesOrderPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDebSalesOrderPrint.Click
        ' Prints the selected order without calling DebtorDetails; only the header and lines are
        ' reloaded.
        If btnDebSalesOrderPrint.Enabled = False Or btnDebSalesOrderPrint.Visible = False Or grdSalesOrders.RowCount = 0 Then
            Exit Sub
        End If

        Try
            Dim sPrinterIntfName As String

            FRMPOS100.iSalesTrans = SalesTrans.DebSalesOrd
            FRMPOS101.iQuoteOrdAction = ActionType.Edit

            ' Set the appropriate details for the selected Debtors Sales Order
            With FRMPOS101.POSTrans
                ' Store the transaction number and debtor account code
                .sSalesOrdTransNo = grdSalesOrders.Item("TRANSNO", grdSalesOrders.CurrentCell.RowIndex).Value
                .sDebAccCode = grdSalesOrders.Item("DBACC", grdSalesOrders.CurrentCell.RowIndex).Value
                ' The order number is copied into sTransNo so the printed document carries it.
                .sTransNo = .sSalesOrdTransNo
                ' The sale grid is emptied before the lines load, so the print holds only this
                ' order's lines.
                FRMPOS101.grdSale.Rows.Clear()

                ' Get the sales order header details 
                With FRMPOS101.POSTrans
                    If .DebtorSalesOrderHeaderDetails(.sDebCo, .sDebAccCode, .sSalesOrdTransNo, FRMPOS101.iQuoteOrdAction, True,
                                                      .sDebAccName, .sDebStAddr1, .sDebStAddr2, .sDebStAddr3, .sDebStAddr4, .sDebContactPerson,
                                                      .sDebTel, .sDebFax, .sDebCell, .sDebEmail, .sDebRef, .sDebRef2, .sDebVATNumber,
                                                      .sRepCode, .sRepName, .dDebQteOrdValidDate, .dDelDate, .dDelTime, .sDebDelMethod) = False Then
                        FRMPOS100.iSalesTrans = SalesTrans.None
                        Me.Close()
                        Exit Sub
                    End If

                    .bDebQteSalesOrdLoadLines = True

                    ' Get the sales order line details 
                    If .DebtorSalesOrderLineDetails(.sDebCo, .sDebAccCode, .sSalesOrdTransNo, FRMPOS100.iSalesTrans, FRMPOS101.iQuoteOrdAction, FRMPOS101.grdSale,
                                                    FRMPOS101.mySQLStockconn, FRMPOS101.mySQLStockconn2, FRMPOS100.sUserCostPriceCodeExclAlways,
                                                    FRMPOS101.dGrandTotal, FRMPOS101.dVATTotal, FRMPOS101.dQtyTotal, FRMPOS101.sPic1) = False Then
                        .bDebQteSalesOrdLoadLines = False
                        FRMPOS100.iSalesTrans = SalesTrans.None
                        Me.Close()
                        Exit Sub
                    End If

                    .bDebQteSalesOrdLoadLines = False

                    ' Set global totals for the sales summary
                    .dGrandTotal = Format(FRMPOS101.dGrandTotal, "0.00")
                    .dVATTotal = Format(FRMPOS101.dVATTotal, "0.00")
                    .dSubTotal = Format((.dGrandTotal - .dVATTotal), "0.00")

                    .dDocDiscTotal = Format(FRMPOS101.dDocDiscAmount, "0.00")
                    .dDocDiscVAT = Format(FRMPOS101.dDocDiscVAT, "0.00")
                    ' The document discount and rounding-down amounts are copied into POSTrans the
                    ' same way for the slip.
                    .dDocRoundingDownTotal = Format(FRMPOS101.dDocRoundingDownAmount, "0.00")
                    .dDocRoundingDownVAT = Format(FRMPOS101.dDocRoundingDownVAT, "0.00")

                    ' Limit the rep name field length
                    .sRepName = Strings.Left(.sRepName, 60).Trim

                    ' Only delivery method "DEL" prints the delivery banner; any other value,
                    ' empty included, prints the collect banner.
                    If .sDebDelMethod = "DEL" Then
                        .sTakeAwayEatIn = "*** DELIVERY ***"
                    Else
                        .sTakeAwayEatIn = "*** COLLECT ***"
                    End If

                    ' For ex vat always add vat to the grand total
                    If .sVATIndicator = "E" Then
                        ' With VAT indicator "E" the VAT is added onto the grand total, so 100.00
                        ' plus 15.00 VAT prints 115.00.
                        .dGrandTotal = .dGrandTotal + .dVATTotal
                    End If
                End With

                ' Send data to printer(invoice OR continuous station)
                With FRMPOS100
                    ' An interface of "None" returns at once, before the reset and close at the
                    ' end of the handler.
                    If .sDebSalesOrdPrinterIntf = "None" Then
                        Exit Sub
                    End If
                    sPrinterIntfName = .sDebSalesOrdPrinterIntf

                    'Print the work invoice
                    If .sDebSalesOrdPrint = "A" Or .sDebSalesOrdPrint = "R" Or .sDebSalesOrdPrint = "S" Then

                        ' Setting S lets the operator pick the printer; cancelling the dialog
                        ' returns without printing or closing.
                        If .sDebSalesOrdPrint = "S" Then
                            If PrintDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                                sPrinterIntfName = PrintDialog.PrinterSettings.PrinterName
                            Else
                                Exit Sub
                            End If
                        End If

                        ' Print ESC /POS work invoice 
                        If Strings.Left(.sDebSalesOrdFormType, 4) = "Slip" Then
                            If ESCPOSTrans.ESCPOSSaleSlipPrinter(.sDebSalesOrdFormType, sPrinterIntfName, .iSalesTrans, FRMPOS101.POSTrans, FRMPOS101.grdSale) = False Then
                                Me.Close()
                                Exit Sub
                            End If
                        End If
                    End If
                End With
            End With
            ' The transaction type is reset after printing so nothing is left staged for a sale.
            FRMPOS100.iSalesTrans = SalesTrans.None
            Me.Close()
        Catch myException As Exception
            ' The error number is compared as a string. One specific number gets the
            ' printer-not-found message, any other shows the exception text, and both close the
            ' form.
            Select Case Err.Number.ToString
                Case "-2147483135"
                    clsTopMostMessageBox.Show("Cannot print document as user specified printer not found in windows printer collection !!! Please contact the system administrator !!!", "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000)
                    Me.Close()
                Case Else
                    clsTopMostMessageBox.Show("Error: " & myException.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                    Me.Close()
            End Select
        End Try
    End Sub
End Class
