' Handles a scanned or typed stock code on the sale screen, along with the sale/return toggle,
' cash-up, petty-cash and header-flash controls. The scan path resets the shared line fields and
' fills them from POSTrans. It then runs duplicate, margin, stock and credit checks and computes
' the line total and VAT. If every check passes it hands the line to UpdateLine. The button
' handlers set FRMPOS100's transaction flags and iSalesTrans before closing this form, so the
' caller reads that state afterwards to decide the next mode.
Imports System.Math
Imports MySql.Data.MySqlClient
Partial Public Class FRMPOS101
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region

#Region "Global Variables"

	'GENERAL SALE SCREENS

#End Region

#Region "Declarations"


#End Region

#Region "Constants"


#End Region

#Region "Methods"
	''' <summary>
	''' Every validation failure uses Exit Sub before UpdateLine, so a rejected scan adds nothing.
	''' bHKProductsNextLevel starts False and is set True only when a line is added or merged into
	''' an existing one.
	''' </summary>
	Private Sub txtScanValidated(ByVal CodeEntered As String)

		bHKProductsNextLevel = False

		If FRMPOS100.iSalesTrans = SalesTrans.None Then
			MsgBox("No transaction selected. Please select a valid option !!!", MsgBoxStyle.Exclamation, "NO VALID TRANSACTION SELECTED")
			Exit Sub
		End If
		' Only the Add action does any work; any other iAction falls through to the end untouched.
		If iAction = ActionType.Add Then
			' Clear every line field first, so values from the previous item cannot carry into
			' this one when the lookup leaves a field unset.
			sStkCode = ""
			sStkDescr = ""
			sStkDescr2 = ""
			dCostExcl = 0
			dCostIncl = 0
			dPer = 1
			dUnitsPack = 1
			dOnhand = 0
			dAvailable = 0
			sSizeDescr = ""
			sColDescr = ""
			dSellPrice = 0
			dSellExcl = 0
			dSellIncl = 0
			dMaxDiscPerct = 0
			sTaxCode = "S"
			dTaxPerct = 0
			sServiceItem = "N"
			sSellBelowCost = "N"
			sSellNegOnhandAvailable = "Y"
			bMatrixItem = False
			bOnPromotion = False
			dPromoMaxQty = 0
			dPromoQtySold = 0
			dDiscAmount = 0
			iPromoFlagInd = 0
			sSizeCode = ""
			sColCode = ""
			sDeptCode = ""
			dNettSellExcl = 0
			dNettSellIncl = 0
			sSecretCostCode = ""
			iQtyDecimal = 0
			sNonStockItem = "N"
			sNonStockCostCalc = ""
			dNonStockMinGP = 0
			bScaleItem = False
			dScalePriceTot = 0
			bDisplayMatrix = False
			sMatrixCode = ""
			sCommItem = "N"
			sPrintBold = "N"
			dMinGPPerct = 0
			sMaxDiscStd = "N"
			dDiscPerct = 0
			sTileItem = "N"
			dSQMBox = 0
			iBoxes = 0
			sDepItem = "N"
			sKitType = ""

			dOrigNettSellExcl = 0
			dOrigNettSellIncl = 0

			POSTrans.StockAltBarCode(POSTrans.sStkCo, CodeEntered, mySQLStockconn, CodeEntered)

			' A False result means the code was not matched, and the branch below handles it.
			If POSTrans.StockItemDetails(POSTrans.sStkCo, CodeEntered, FRMPOS100.iSalesTrans,
										iQuoteOrdAction, mySQLStockconn, mySQLStockconn2, FRMPOS100.sUserCostPriceCodeExclAlways, sStkCode,
										sStkDescr, sStkDescr2, dCostExcl, dCostIncl, dPer,
										dUnitsPack, sDeptCode, dOnhand, dAvailable, dSellPrice,
										dSellExcl, dSellIncl, dDiscAmount, dDiscPerct, dMaxDiscPerct,
										sTaxCode, dTaxPerct, sServiceItem, sSellBelowCost, sSellNegOnhandAvailable,
										bMatrixItem, bOnPromotion, dPromoMaxQty, dPromoQtySold, iPromoFlagInd,
										sPic1, sSecretCostCode, iQtyDecimal, sNonStockItem, sNonStockCostCalc,
										dNonStockMinGP, dQty, bScaleItem, dScalePriceTot, sSizeCode,
										sColCode, bDisplayMatrix, sMatrixCode, bDebtorsPricing, sCommItem,
										sPrintBold, dMinGPPerct, sMaxDiscStd, sTileItem, dSQMBox, sDepItem, sKitType) = False Then

				Beep()
				Beep()
				Beep()
				Beep()

				' With "D", the FRMPOS106 dialog shows first and the product search opens unless
				' bFRMPOS106Cancel was set. With "A", the search opens at once. Any other value
				' only shows the not-found message.
				If gsStockSearch = "D" Then
					bFRMPOS106Cancel = False
					FRMPOS106.ShowDialog()
					If bFRMPOS106Cancel = False Then
						Call btnProdSearch_Click(btnProdSearch, Nothing)
						Exit Sub
					End If
				ElseIf gsStockSearch = "A" Then
					Call btnProdSearch_Click(btnProdSearch, Nothing)
					Exit Sub
				Else
					FRMPOS106.btnItemNotFound.Text = "!!! ITEM NOT FOUND !!!" & vbCr & "PRESS ESC TO CLOSE"
					FRMPOS106.ShowDialog()
					Exit Sub
				End If
				GoTo Exit_Sub

			End If

			With FRMPOS100

				' Duplicate lines are refused only on debtor transaction types, and only when
				' sItemDuplicate is "N".
				If (.iSalesTrans = SalesTrans.DebAccRet Or
				.iSalesTrans = SalesTrans.DebAccSale Or
				.iSalesTrans = SalesTrans.DebCashRet Or
				.iSalesTrans = SalesTrans.DebCashSale Or
				.iSalesTrans = SalesTrans.DebQuote Or
				.iSalesTrans = SalesTrans.DebSalesOrd) Then
					If .sItemDuplicate = "N" Then
						If ItemExists(sStkCode, CodeEntered) = True Then
							Exit Sub
						End If
					End If
				End If

				If .sUserNewSaleLineMatchStockItem = "Y" Then
					' When the scan matches an existing line, that line is used instead of a new
					' one. The flag still signals success.
					If NewLineMatchStockItem(sStkCode, CodeEntered) = True Then
						bHKProductsNextLevel = True
						Exit Sub
					End If
				End If

			End With
			picPictures.ImageLocation = sPic1
			' Deposit items carry a negative quantity, and the margin and stock checks below skip
			' them.
			If sDepItem = "Y" Then
				dQty = dQty * -1
			End If

			If FRMPOS100.sUserLinkRep = "Y" Then
				sRepCodeLine = FRMPOS100.sUserRepCode
				sRepNameLine = FRMPOS100.sUserRepName
			ElseIf sActivateSalesRepsType = "S" And FRMPOS100.sUserLinkRep = "N" Then
				sRepCodeLine = POSTrans.sRepCode
				sRepNameLine = POSTrans.sRepName
			End If

			If sNonStockItem = "Y" Then
				Dim sPriceEntered As String
				sPriceEntered = 0

				' TopMost is turned off so the InputBox can appear above this form.
				TopMost = False
				sPriceEntered = InputBox("", "Enter Selling Price")
				Top = -1

				If Not IsNumeric(sPriceEntered) Then
					clsTopMostMessageBox.Show("Selling price entered not a valid number !!!", "ADD", MessageBoxButtons.OK, MessageBoxIcon.Error)
					Exit Sub
				Else
					' The Format/CDbl round trip rounds the entered price to two decimals.
					dSellPrice = CDbl(Format(CDbl(sPriceEntered), "0.00"))
				End If

				If dSellPrice <= 0 Then
					clsTopMostMessageBox.Show("Selling price entered cannot be less than or equal to ZERO !!!", "ADD", MessageBoxButtons.OK, MessageBoxIcon.Error)
					Exit Sub
				End If

				' In VAT-inclusive mode the entered price includes tax. For example, 115.00 at 15%
				' gives 115.00 / 1.15 = 100.00 excluding tax.
				If POSTrans.sVATIndicator = "I" Then ' VAT inclusive
					dNettSellIncl = CDbl(Format(dSellPrice, "0.00"))
					dNettSellExcl = CDbl(Format(dNettSellIncl / (1 + (dTaxPerct / 100)), "0.00"))
				Else
					dNettSellExcl = CDbl(Format(dSellPrice, "0.00"))
					dNettSellIncl = CDbl(Format(dNettSellExcl * (1 + (dTaxPerct / 100)), "0.00"))
				End If

				' Cost is derived from the price so that the margin equals dNonStockMinGP. For
				' example, 115.00 with a 20% minimum GP gives cost incl 92.00 and cost excl 80.00.
				If POSTrans.sVATIndicator = "I" Then ' VAT inclusive
					dCostIncl = CDbl(Format(dNettSellIncl * (1 - dNonStockMinGP / 100), "0.00"))
					dCostExcl = CDbl(Format(dCostIncl / (1 + dTaxPerct / 100), "0.00"))
				Else
					dCostExcl = CDbl(Format(dNettSellExcl * (1 - dNonStockMinGP / 100), "0.00"))
					dCostIncl = CDbl(Format(dCostExcl * (1 + dTaxPerct / 100), "0.00"))
				End If

				Dim dNonStockGP As Double

				dNonStockGP = CDbl(Format(((dNettSellExcl - dCostExcl) / dNettSellExcl) * 100, "0.00"))

				' The 0.2 point allowance absorbs rounding. Continuing the example, the GP is (100
				' - 80) / 100 * 100 = 20.00, which becomes 20.20 and passes a 20% minimum.
				dNonStockGP = dNonStockGP + 0.2

				If dNonStockMinGP > dNonStockGP And sNonStockCostCalc <> "A" Then
					clsTopMostMessageBox.Show("GP % is less than the minimum specified GP % of " & Format(dNonStockMinGP, "0.00") & " !!!", "ADD/EDIT", MessageBoxButtons.OK, MessageBoxIcon.Error)
					Exit Sub
				End If

			End If

			'IF SELL BELOW COST IS FALSE THEN CHECK IF LINE SELLING PRICE IS LESS OR EQUAL TO LINE COST
			If sSellBelowCost = "N" And sDepItem = "N" _
			And FRMPOS100.iSalesTrans <> SalesTrans.CashRet _
			And FRMPOS100.iSalesTrans <> SalesTrans.DebCashRet _
			And FRMPOS100.iSalesTrans <> SalesTrans.DebAccRet Then
				' Returns are exempt from this check. For example, sell excl 50.00 less a 5.00
				' discount is 45.00, which is below a cost of 46.00 and is blocked.
				If dSellExcl - dDiscAmount < dCostExcl Then
					clsTopMostMessageBox.Show("Item below cost !!! Please contact the system administrator !!!", "STOCK ITEM : " & sStkCode & " - " & sStkDescr, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
					Exit Sub
				End If
			End If

			'IF SELL BELOW COST IS FALSE AND MIN GP PER SET CHECK THAT NETT SELL IS NOT LESS THAT MIN GP % ALLOWED
			If sSellBelowCost = "N" And sDepItem = "N" And dMinGPPerct > 0 _
			And FRMPOS100.iSalesTrans <> SalesTrans.CashRet _
			And FRMPOS100.iSalesTrans <> SalesTrans.DebCashRet _
			And FRMPOS100.iSalesTrans <> SalesTrans.DebAccRet Then
				' The minimum selling price excluding tax is cost plus the minimum GP. For
				' example, cost 80.00 at 25% gives 100.00, so any nett excl below 100.00 is
				' refused.
				dMinGPSellExcl = dCostExcl * (1 + dMinGPPerct / 100)
				dMinGPSellExcl = CDbl(Format(dMinGPSellExcl, "0.00"))

				If POSTrans.sVATIndicator = "I" Then ' VAT inclusive
					dNettSellIncl = CDbl(Format(dSellPrice - dDiscAmount, "0.00"))
					dNettSellExcl = CDbl(Format(dNettSellIncl / (1 + dTaxPerct / 100), "0.00"))
				Else
					dNettSellExcl = CDbl(Format(dSellPrice - dDiscAmount, "0.00"))
					dNettSellIncl = CDbl(Format(dNettSellExcl * (1 + dTaxPerct / 100), "0.00"))
				End If

				If CDbl(Format(dNettSellExcl, "0.00")) < dMinGPSellExcl Then
					clsTopMostMessageBox.Show("Item below minimum GP % !!! Please contact the system administrator !!!", "STOCK ITEM : " & sStkCode & " - " & sStkDescr, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
					Exit Sub
				End If
			End If

			'Check for negative onhand
			If sSellNegOnhandAvailable = "N" And sServiceItem = "N" And sDepItem = "N" _
			And FRMPOS100.iSalesTrans <> SalesTrans.CashRet _
			And FRMPOS100.iSalesTrans <> SalesTrans.DebCashRet _
			And FRMPOS100.iSalesTrans <> SalesTrans.DebAccRet Then
				' On quotes and sales orders, short stock is let through silently and the line is
				' still added.
				If dQty > dAvailable Then
					If FRMPOS100.iSalesTrans = SalesTrans.DebQuote Or FRMPOS100.iSalesTrans = SalesTrans.DebSalesOrd Then
						'NO WARNING MESSAGE IF SALES TRANSACTION TYPE IS A QUOTE OR SALES ORDER
					Else
						clsTopMostMessageBox.Show("Quantity greater than available onhand quantity !!! Please contact the system administrator !!!", "STOCK ITEM : " & sStkCode & " - " & sStkDescr, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
						Exit Sub
					End If
				End If
			End If

			dAddQty = dQty

			' For scale items, dScalePriceTot is already the line value, so the per-unit discount
			' is multiplied by the quantity for the total. The per-unit discount is kept in
			' dSaveDiscAmount for the nett unit prices below.
			If bScaleItem = True Then
				Dim dSaveDiscAmount As Double
				dSaveDiscAmount = dDiscAmount
				dDiscAmount = CDbl(Format(dDiscAmount * dQty, "0.00"))
				dAddTotal = dScalePriceTot - dDiscAmount

				If POSTrans.sVATIndicator = "I" Then ' VAT inclusive
					' Extracting VAT from an inclusive amount: 115.00 / (100 + 15) * 15 = 15.00.
					dAddVAT = CDec((dScalePriceTot - dDiscAmount) / (100 + dTaxPerct) * dTaxPerct)
				ElseIf POSTrans.sVATIndicator = "E" Then 'VAT Exclusive
					dAddVAT = CDec((dScalePriceTot - dDiscAmount) * (dTaxPerct / 100))
				Else
					dAddVAT = CDec(0)
				End If

				dAddVAT = CDec(Format(dAddVAT, "0.00"))

				If POSTrans.sVATIndicator = "I" Then ' VAT inclusive
					dNettSellIncl = CDbl(Format(dSellPrice - dSaveDiscAmount, "0.00"))
					dNettSellExcl = CDbl(Format(dNettSellIncl / (1 + dTaxPerct / 100), "0.00"))
				Else
					dNettSellExcl = CDbl(Format(dSellPrice - dSaveDiscAmount, "0.00"))
					dNettSellIncl = CDbl(Format(dNettSellExcl * (1 + dTaxPerct / 100), "0.00"))
				End If

			Else
				dAddTotal = dSellPrice
				' The line total is quantity times the discounted unit price. For example, 3 *
				' (10.00 - 1.00) = 27.00. This overwrites the assignment just above.
				dAddTotal = dAddQty * (dSellPrice - dDiscAmount)
				dAddTotal = CDbl(Format(dAddTotal, "0.00"))

				If POSTrans.sVATIndicator = "I" Then ' VAT inclusive
					' VAT is worked on the rounded line total rather than per unit, so it matches
					' the displayed total.
					Dim dVATTot As Double = CDbl(Format((dSellPrice - dDiscAmount) * dQty, "0.00"))
					dAddVAT = CDec(dVATTot / (100 + dTaxPerct) * dTaxPerct)
				ElseIf POSTrans.sVATIndicator = "E" Then 'VAT Exclusive
					Dim dVATTot As Double = CDbl(Format((dSellPrice - dDiscAmount) * dQty, "0.00"))
					dAddVAT = CDec(dVATTot * (dTaxPerct / 100))
				Else
					dAddVAT = CDec(0)
				End If

				dAddVAT = CDec(Format(dAddVAT, "0.00"))

				If POSTrans.sVATIndicator = "I" Then ' VAT inclusive
					dNettSellIncl = CDbl(Format(dSellPrice - dDiscAmount, "0.00"))
					dNettSellExcl = CDbl(Format(dNettSellIncl / (1 + dTaxPerct / 100), "0.00"))
				Else
					dNettSellExcl = CDbl(Format(dSellPrice - dDiscAmount, "0.00"))
					dNettSellIncl = CDbl(Format(dNettSellExcl * (1 + dTaxPerct / 100), "0.00"))
				End If

			End If

			'Check if Debtors Credit Limit Exceeded
			If FRMPOS100.iSalesTrans = SalesTrans.DebAccSale Then
				' The running grand total plus this line is compared with the debtor's remaining
				' headroom. VAT is added separately only in exclusive mode, since inclusive totals
				' already contain it.
				Dim dAddTotalVAT As Double
				If iAction = ActionType.Add Then
					dAddTotalVAT = CDbl(dGrandTotal) + dAddTotal
				End If
				If POSTrans.sVATIndicator = "E" AndAlso iAction = ActionType.Add Then
					dAddTotalVAT = dAddTotalVAT + CDbl(dAddVAT)
				End If
				If (POSTrans.dDebTotalOwe + dAddTotalVAT) > POSTrans.dDebCreditLimit AndAlso (POSTrans.sDebCreditLimitCheck = "S" Or POSTrans.sDebCreditLimitCheck = "W") Then
					clsTopMostMessageBox.Show("Credit limit exceeded !!!", "CREDIT LIMIT EXCEEDED", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
					' "S" blocks the line, while "W" only warns and lets the line be added.
					If POSTrans.sDebCreditLimitCheck = "S" Then
						Exit Sub
					End If
				End If
			End If

			' This is a string range, so any code sorting between "NOTES0" and "NOTES99" counts,
			' including "NOTES5" and also "NOTES100". Such lines become text-only, with every
			' quantity, price and stock field cleared.
			If sStkCode >= "NOTES0" And sStkCode <= "NOTES99" Then
				sStkDescr = sHKProductsDescr
				If bNoteRequest = True Then
					TopMost = False
					sStkDescr = InputBox("", "Enter Note/Request")
					Top = -1
					' Note text is cut to 50 characters.
					sStkDescr = Strings.Left(sStkDescr, 50)
				End If
				bNoteRequest = False
				sSellNegOnhandAvailable = "N"
				bMatrixItem = False
				sSizeCode = ""
				sColCode = ""
				dQty = 0
				dAddQty = 0
				dSellPrice = 0
				dSellExcl = 0
				dSellIncl = 0
				sDeptCode = ""
				sPic1 = ""
				sSecretCostCode = ""
				sTaxCode = ""
				sServiceItem = "N"
				sSellBelowCost = "N"
				sCommItem = "N"
				sRepCodeLine = ""
				sRepNameLine = ""
				dDiscPerct = 0
				sTileItem = "N"
				sDepItem = "N"
				bHKProductsNextLevel = True
				Call UpdateLine()
			Else
				bHKProductsNextLevel = True
				Call UpdateLine()
			End If

		End If

Exit_Sub:

	End Sub

	''' <summary>
	''' Each press toggles between cash sale and cash return. The warning appears when switching
	''' into returns from a cash sale or from no transaction.
	''' </summary>
	Private Sub btnSale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSale.Click

		' The guard makes a programmatic call do nothing while the button is disabled or hidden.
		If btnSale.Enabled = False Or btnSale.Visible = False Then
			Exit Sub
		End If

		With FRMPOS100
			If .iSalesTrans = SalesTrans.CashSale Or .iSalesTrans = SalesTrans.None Then
				clsTopMostMessageBox.Show("WARNING: Processing Cash Returns !!!", "CASH RETURNS", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
			End If
			If .iSalesTrans = SalesTrans.CashRet Then
				.iSalesTrans = SalesTrans.CashSale
			Else
				.iSalesTrans = SalesTrans.CashRet
			End If
			.bTransact = True
			.bDebtorsTrans = False
			.bLaybyesTrans = False
			.bExitDebLaybyeMenuLevel = True
		End With

		' The form closes with bTransact set, so the caller continues in the newly chosen mode.
		Close()
	End Sub

	Private Sub btnCashUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCashUp.Click

		If btnCashUp.Enabled = False Then
			Exit Sub
		End If
		' FRMPOS128 hides its sale details and shows "TILL BUSY" while cash-up runs.
		With FRMPOS128
			.lblHeader.Text = "TILL BUSY"
			.lblGrandTotal.Visible = False
			.grdSale.Visible = False
			.picPictures.Visible = False
			.lblPromotion.Visible = False
		End With
		FRMPOS100.iSalesTrans = SalesTrans.CashUp
		Me.Hide()

		FRMPOS150.ShowDialog()

		' After the cash-up dialog, a logout request closes the till. The form closes whether or
		' not CloseTill succeeds, but the transaction flags are cleared only on success.
		If bCashUpLogout Then
			If POSTrans.CloseTill(GlbConst.gsPOSCo, GlbConst.giTillNo) = False Then
				Me.Close()
				Exit Sub
			Else
				FRMPOS100.bTransact = False
				FRMPOS100.bDebtorsTrans = False
				FRMPOS100.bLaybyesTrans = False
				Me.Close()
				Exit Sub
			End If
		End If
		' The cash-up dialog can leave iSalesTrans set to EndOfDay. In that case the end-of-day
		' dialog runs, and a confirmed end of day closes the till the same way as a logout.
		If FRMPOS100.iSalesTrans = SalesTrans.EndOfDay Then
			FRMPOS130.ShowDialog()
			Me.Hide()
			If bEndOFDayOK Then
				If POSTrans.CloseTill(GlbConst.gsPOSCo, GlbConst.giTillNo) = False Then
					Me.Close()
					Exit Sub
				Else
					FRMPOS100.bTransact = False
					FRMPOS100.bDebtorsTrans = False
					FRMPOS100.bLaybyesTrans = False
					Me.Close()
					Exit Sub
				End If
			End If
		End If

		' Any path that does not close the till returns to a normal cash sale.
		With FRMPOS100
			.bTransact = True
			.bDebtorsTrans = False
			.bLaybyesTrans = False
			.iSalesTrans = SalesTrans.CashSale
		End With

		Me.Close()
	End Sub

	''' <summary>
	''' Petty cash uses the TillDraw mode while FRMPOS140 is open, then always resets to a cash
	''' sale.
	''' </summary>
	Public Sub btnPettyCash_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPettyCash.Click

		If btnPettyCash.Enabled = False Then
			Exit Sub
		End If
		FRMPOS100.iSalesTrans = SalesTrans.TillDraw
		With FRMPOS128
			.lblHeader.Text = "TILL BUSY"
			.lblGrandTotal.Visible = False
			.grdSale.Visible = False
			.picPictures.Visible = False
			.lblPromotion.Visible = False
		End With
		Me.Hide()

		FRMPOS140.ShowDialog()

		With FRMPOS100
			.bTransact = True
			.bDebtorsTrans = False
			.bLaybyesTrans = False
			.iSalesTrans = SalesTrans.CashSale
		End With

		Me.Close()
	End Sub

#End Region

	''' <summary>
	''' Each tick swaps the header between red and black to make it flash. Any colour other than red
	''' switches it to red.
	''' </summary>
	Private Sub tmrFlash_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrFlash.Tick
		If lblHeader.ForeColor = Color.Red Then
			lblHeader.ForeColor = Color.Black
		Else
			lblHeader.ForeColor = Color.Red
		End If
	End Sub

End Class
