' Runs one till transaction: items are rung onto grdSale, running totals are kept in this form's
' fields, and the finished sale is handed to POSTrans to be saved, parked or voided. Load copies
' the user's rights and the sale mode from FRMPOS100. Shown fills POSTrans settings, opens the
' three MySQL connections and loads the lookup arrays. Items reach txtScanValidated from the scan
' box, product search, hot-key departments or an imported parked sale. Every line change goes
' through UpdateLine and then DataGridRefresh. Tender, park, void and logout all end in Close,
' which disposes the form, so each sale gets a new instance of it.
Imports MySql.Data.MySqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FRMPOS101
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' UpdateLine's Rows.Add fills cells by position, so these columns and its argument list must
    ''' stay in the same order.
    ''' </summary>
    Friend WithEvents BACKORDSTATUS As DataGridViewTextBoxColumn
    Friend WithEvents BACKORDQTY As DataGridViewTextBoxColumn
    Friend WithEvents SALESORDLINE As DataGridViewTextBoxColumn
    Friend WithEvents BOLD As DataGridViewTextBoxColumn
    Friend WithEvents MINGP As DataGridViewTextBoxColumn
    Friend WithEvents TILEITEM As DataGridViewTextBoxColumn
    Friend WithEvents SQMBOX As DataGridViewTextBoxColumn
    Friend WithEvents BOXES As DataGridViewTextBoxColumn
    Friend WithEvents KITTYPE As DataGridViewTextBoxColumn
    Friend WithEvents INITNETTSELLEXCL As DataGridViewTextBoxColumn
    Friend WithEvents INITNETTSELLINCL As DataGridViewTextBoxColumn
    Friend WithEvents IDENTIFIER As DataGridViewTextBoxColumn
    ''' <summary>
    ''' btnPrevious and btnNext share btnNext_Click, which tells them apart by sender; the Up and
    ''' Down keys are routed there too.
    ''' </summary>
    Friend WithEvents btnPrevious As Button
    Friend WithEvents btnNext As Button

    ''' <summary>
    ''' Public fields are shared with the dialogs this form opens; values such as sStkCode,
    ''' bTendered and dTendered are read back here once a dialog closes.
    ''' </summary>
    Public bError As Boolean
    Public iKeyF As Byte
    Public sActivateSalesRepsType As String
    Public mySQLdtRead As MySql.Data.MySqlClient.MySqlDataReader
    Public bParkSale As Boolean
    Public bPromoAffectedSale As Boolean
    Public bEndOFDayOK As Boolean
    Public bFRMPOS106Cancel As Boolean
    Public bCashUpLogout As Boolean
    Public bQuoteOrderContinue As Boolean
    Public iHKProductsGrouping As Integer
    Public sHKProductsParentPos As String
    Public sHKProductsParentLevel As String
    Public iHKProductsLevel As Integer
    Public iHKProductsButtonType As Byte
    Public bHKProductsNextLevel As Boolean
    Public sHKProductsDescr As String
    Public iNewLineFocus As Integer
    Public bCashRetReasonContactCell As Boolean
    Public iUserDisplayScreen As Byte
    Public sLastStkItemEntered As String
    Public sSearchType As String
    Public bTakeAway As Boolean
    Public sStkCode As String
    ''' <summary>
    ''' iNewLineNo is the LINE number the next added row gets; Shown and UpdateLine keep it at
    ''' RowCount + 1.
    ''' </summary>
    Public iNewLineNo As Single
    ''' <summary>
    ''' iEditLineNo is one-based, matching the LINE column; UpdateLine subtracts 1 to index
    ''' grdSale.Rows.
    ''' </summary>
    Public iEditLineNo As Single
    Public bTransActivated As Boolean
    Public dMinGPSellExcl As Double
    Public bUpdated As Boolean
    ''' <summary>
    ''' The dAdd* values describe a line as it will be and the dEdit* values describe it as it was;
    ''' UpdateLine adds the difference to the totals.
    ''' </summary>
    Public dAddQty As Double
    Public dAddTotal As Double
    Public dEditTotal As Double
    Public dEditQty As Double
    Public dAddVAT As Decimal
    Public sLevel2Note As String
    Public dEditVAT As Decimal
    Public sIdentifier As String
    Public sMainIdentifierDeleteLine As String
    ''' <summary>
    ''' dGrandTotal already has the document discount (dDocDiscAmount) taken off it.
    ''' </summary>
    Public dGrandTotal As Decimal
    Public dVATTotal As Decimal
    Public dBeforeVATTotal As Decimal
    Public dDebAmntCrAlloc As Double
    Public dTendered As Double
    Public dChange As Double
    Public bTendered As Boolean
    Private bNoteRequest As Boolean
    Public dQtyTotal As Decimal
    Public bDebtorAgeingOK As Boolean
    Public dGratuity As Double
    Public iHeadCount As Integer
    Private bErrorClose As Boolean
    ''' <summary>
    ''' dDocDiscAmount and dDocDiscVAT are the amounts currently taken off the totals; they are zero
    ''' when there is no document discount.
    ''' </summary>
    Public dDocDiscAmount As Double
    Public sDocDiscType As String
    Public dDocDiscVal As Double
    Public dEditDocDiscAmount As Double
    Public dDocDiscVAT As Double
    Public dEditDocDiscVAT As Double
    Public dDocRoundingDownAmount As Double
    Public dDocRoundingDownVAT As Double
    ''' <summary>
    ''' iSplitOrderCounter is the next free row of POSTrans.aSplitOrder while a table's order is
    ''' being split.
    ''' </summary>
    Public iSplitOrderCounter As Integer
    Public iArrayCounter As Single
    Public sStkDescr As String
    Public dQty As Double
    Public dSellPrice As Double
    Public sStkDescr2 As String
    Public dCostExcl As Double
    Public dCostIncl As Double
    Public dPer As Double
    Public dOrigNettSellExcl As Double
    Public dOrigNettSellIncl As Double
    Public dUnitsPack As Double
    Public dOnhand As Double
    Public dAvailable As Double
    Public dSellExcl As Double
    Public dSellIncl As Double
    Public dMaxDiscPerct As Double
    Public sTaxCode As String
    Public dTaxPerct As Double
    Public sServiceItem As String
    Public sSellBelowCost As String
    Public sSellNegOnhandAvailable As String
    Public bMatrixItem As Boolean
    Public bOnPromotion As Boolean
    Public dPromoMaxQty As Double
    Public dPromoQtySold As Double
    Public dDiscAmount As Double
    Public iPromoFlagInd As Integer
    Public sSizeCode As String
    Public sColCode As String
    Public sDeptCode As String
    Public dNettSellExcl As Double
    Public dNettSellIncl As Double
    Public bDebtorsPricing As Boolean
    Public sPic1 As String
    Public sSecretCostCode As String
    Public iQtyDecimal As Byte
    Public sNonStockItem As String
    Public sNonStockCostCalc As String
    Public dNonStockMinGP As Double
    Public bScaleItem As Boolean
    Public dScalePriceTot As Double
    Public sSizeDescr As String
    Public sColDescr As String
    Public bDisplayMatrix As Boolean
    Public sMatrixCode As String
    ''' <summary>
    ''' These start as "" so lines rung up before a rep is chosen hold empty strings rather than
    ''' Nothing.
    ''' </summary>
    Public sRepCodeLine As String = ""
    Public sRepNameLine As String = ""
    Public sCommItem As String
    Public sPrintBold As String
    Public dMinGPPerct As Double
    Public sMaxDiscStd As String
    Public dDiscPerct As Double
    Public sTileItem As String
    Public dSQMBox As Double
    Public iBoxes As Single
    Public sDepItem As String
    Public sKitType As String
    Public sHKDeptSelected As String
    Public sHKDeptName As String
    Public iTemplateLine As Integer
    Private bActivate As Boolean
    Private sPrinter As String
    Private iRow As Integer
    Private bTelOrders As Boolean
    Private bUpdateContinue As Boolean
    Private bPromoOnTenderCalc As Boolean
    Private iCount As Single
    ''' <summary>
    ''' Copies of the user's amend rights taken in Load; "Y" allows the action.
    ''' </summary>
    Private sUserAmendPrice As String
    Private sUserAmendQty As String
    Private sUserAmendDiscount As String

    ' The promotion code reads these POSTrans values unqualified.
    Public ReadOnly Property sVATIndicator As String
        Get
            Return POSTrans.sVATIndicator
        End Get
    End Property
    ''' <summary>
    ''' Each property only forwards to POSTrans, so these values are set on POSTrans (as Shown
    ''' does), never through the form.
    ''' </summary>
    Private ReadOnly Property sDebCo As String
        Get
            Return POSTrans.sDebCo
        End Get
    End Property
    Private ReadOnly Property sStkCo As String
        Get
            Return POSTrans.sStkCo
        End Get
    End Property
    Private ReadOnly Property sDebAccCode As String
        Get
            Return POSTrans.sDebAccCode
        End Get
    End Property
    Private ReadOnly Property dTransDate As Date
        Get
            Return POSTrans.dTransDate
        End Get
    End Property
    Private ReadOnly Property bAccountSaleDebtor As Boolean
        Get
            Return POSTrans.bAccountSaleDebtor
        End Get
    End Property

    ''' <summary>
    ''' Runs each time the form gains focus: it registers itself as the main form and puts focus
    ''' back in the scan box, so keystrokes go to txtScan.
    ''' </summary>
    Private Sub FRMPOS101_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        GlbConst.gfFrmMain = Me
        txtScan.Focus()
    End Sub

    Private Sub FRMPOS101_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Disposing on close means FRMPOS100 opens a fresh till for the next transaction.
        mySQLconn.Close()
        mySQLStockconn.Close()
        mySQLStockconn2.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Also re-run by AfterOrderScreen after the tables or telephone screens change the mode, so
    ''' the header and buttons follow the new iSalesTrans. It resets dQty to 1 each time.
    ''' </summary>
    Private Sub FRMPOS101_Load(sender As Object, e As EventArgs) Handles Me.Load
        lblUser.Text = gsUserCode & " - " & gsUserName
        lblCo.Text = gsSYSCoName
        lblTillNo.Text = giTillNo.ToString
        lblVersion.Text = "Version : " & Application.ProductVersion
        lblDateTime.Text = Format(Now, "dd/MM/yyyy - HH:mm:ss")
        With FRMPOS100
            Select Case .iSalesTrans
                ' In a cash return, btnSale's caption offers the way back to a cash sale (F4).
                Case SalesTrans.CashRet : lblHeader.Text = "Cash Return" : btnSale.Text = "CASH" & vbCrLf & "SALE" & vbCrLf & "(F4)"
                Case SalesTrans.DebSalesOrd : lblHeader.Text = "Order : " & POSTrans.sDebAccName
                Case Else : lblHeader.Text = "Cash Sale"
            End Select
            ' The flash timer runs only during a cash return.
            tmrFlash.Enabled = .iSalesTrans = SalesTrans.CashRet
            sUserAmendPrice = .sUserAmendPrice
            sUserAmendQty = .sUserAmendQty
            sUserAmendDiscount = .sUserAmendLineDiscount
            iUserDisplayScreen = .iUserDisplayScreen
            btnQty.Enabled = sUserAmendQty = "Y"
            btnPettyCash.Enabled = .sUserTillDraw = "Y"
            ' Cash-up opens for users who have either the cash-up right or the end-of-day right.
            btnCashUp.Enabled = .sUserCashUp = "Y" Or .sUserEndOfDay = "Y"
            btnMinForm.Enabled = .sUserMinimizeScreen = "Y"
            ' The minimise button is shown only to users allowed to use it.
            btnMinForm.Visible = btnMinForm.Enabled
            btnCancelKitchenPrint.Visible = .iSalesTrans = SalesTrans.DebSalesOrd
        End With
        ' The company's sales reps setting: "S" gives each line the staff member chosen (btnStaff).
        sActivateSalesRepsType = gsSalesReps
        ' dQty is the quantity of the next item rung up; btnQty changes it for one item and
        ' UpdateLine sets it back to 1.
        dQty = 1
    End Sub

    ''' <summary>
    ''' bActivate lets this setup run at most once per form instance; Activated can fire many times,
    ''' but only Shown does this work.
    ''' </summary>
    Private Sub FRMPOS101_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If bActivate Then Exit Sub
        bActivate = True
        With POSTrans
            .dTransDate = Today
            .sPOSCo = gsPOSCo
            .sStkCo = gsSTKCo
            .sDebCo = gsDEBCo
            .sVATIndicator = gsDefTaxInd
            ' The user's own stock warehouse wins when set; otherwise the company default sales
            ' warehouse is used.
            .sSalesWHouse = If(FRMPOS100.sUserStockWareHouse <> "", FRMPOS100.sUserStockWareHouse, gsDefSalesWHouse)
            .sPOSStockMove = FRMPOS100.POSTrans.sPOSStockMove
            .sPOSResetSaleNo = FRMPOS100.POSTrans.sPOSResetSaleNo
            .iCashSaleRetDaysClear = FRMPOS100.POSTrans.iCashSaleRetDaysClear
            .sAdjStockMovements = FRMPOS100.POSTrans.sAdjStockMovements
            .sDebStockMove = FRMPOS100.POSTrans.sDebStockMove
            .sItemDuplicate = FRMPOS100.sItemDuplicate
            .dAccPeriodFromDate = FRMPOS100.POSTrans.dAccPeriodFromDate
            .dAccPeriodToDate = FRMPOS100.POSTrans.dAccPeriodToDate
            .sLinkUserRep = FRMPOS100.sUserLinkRep
            .sRepCode = FRMPOS100.sUserRepCode
            .sRepName = FRMPOS100.sUserRepName
            .dUserDocMaxDiscPerct = FRMPOS100.dUserTotSaleMaxDiscPerct
        End With
        ' Any failure while opening the connections or loading the arrays shows the error and
        ' closes the form, which disposes it.
        Try
            mySQLconn.ConnectionString = gsmySQLConnectString
            mySQLconn.Open()
            mySQLStockconn.ConnectionString = gsmySQLStockConnectString
            mySQLStockconn.Open()
            mySQLStockconn2.ConnectionString = gsmySQLStockConnectString
            mySQLStockconn2.Open()
            If GetHotKeyDepartments() = False Then Exit Sub
            ' FillArray stores columns in SELECT order, so aTaxRate gets the tax code in column 0
            ' and its percentage in column 1.
            FillArray(POSTrans.aTaxRate, "SELECT TAXC,TAXPCT FROM TAXM WHERE CO = @CO")
            ' The two '' fields pad columns 1 and 2, so PAYMC lands in column 0 and DRAWER in
            ' column 3.
            FillArray(POSTrans.aPaymType, "SELECT PAYMC,'','',DRAWER FROM PAYMTM WHERE CO = @CO ORDER BY SEQ")
            POSTrans.aPaymType(15, 0) = "GRATUITY" ' FRMPOS104 keeps the gratuity in the last row
            ' Column 3 holds the text 'TRUE' when the employee has a password and 'FALSE' when it
            ' is empty; only active sales staff are loaded.
            FillArray(aSalesStaff, "SELECT EMPCODE,EMPFNAME,EMPSNAME,IF(USRPWD = '','FALSE','TRUE') FROM EMPMAST WHERE CO = @CO AND SALES = 'Y' AND STATUS = 'A'")
            FillArray(aReturnReasons, "SELECT RETC,DESCR FROM RETREASONM WHERE CO = @CO")
            ' btnDept1_Click matches on these positions: 0 DEPC, 7 TEMPLLN, 8 GRP, 9 HKLEVEL, 11
            ' PARENTLEVEL and 12 PARENTPOS. The ORDER BY keeps each department's products in load
            ' order.
            FillArray(aHKProducts, "SELECT DEPC,STCODE,LOADORD,DESCR1,DESCR2,PRICE,BUTTONCOL,TEMPLLN,GRP,HKLEVEL,BTNTYPE,PARENTLEVEL,PARENTPOS FROM SALESTEMPLPRODHK WHERE CO = @CO ORDER BY DEPC,LOADORD")
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Close()
            Exit Sub
        End Try
        ' iUserDisplayScreen is one-based, and 0 means no customer display. For example, 2 with
        ' two monitors places FRMPOS128 on AllScreens(1); 3 with only two monitors shows nothing.
        If iUserDisplayScreen > 0 AndAlso Screen.AllScreens.Length >= iUserDisplayScreen Then
            FRMPOS128.Location = Screen.AllScreens(iUserDisplayScreen - 1).Bounds.Location
            FRMPOS128.Show()
        End If
        iAction = ActionType.Add
        ' With an empty grid the first line is numbered 1.
        iNewLineNo = grdSale.RowCount + 1
        DataGridRefresh(True)
    End Sub

    ' Fills a till array from the company's rows, one column per field.
    Private Sub FillArray(ByVal aTable As Array, ByVal sSql As String)
        Dim iRow As Integer
        Dim cmd As New MySqlCommand(sSql, mySQLconn)
        cmd.Parameters.AddWithValue("@CO", gsSYSCo)
        Using rd As MySqlDataReader = cmd.ExecuteReader
            ' Stops at whichever runs out first, the reader's rows or the array's rows.
            While rd.Read AndAlso iRow <= aTable.GetUpperBound(0)
                ' Only min(FieldCount, array width) columns are copied, so extra fields or extra
                ' array columns are ignored.
                For iCol = 0 To Math.Min(rd.FieldCount, aTable.GetLength(1)) - 1
                    aTable.SetValue(rd(iCol).ToString, iRow, iCol)
                Next
                iRow += 1
            End While
        End Using
    End Sub

    Private Sub tmrDate_Tick(sender As Object, e As EventArgs) Handles tmrDate.Tick
        lblDateTime.Text = Format(Now, "dd/MM/yyyy - HH:mm:ss")
    End Sub

    Private Sub FRMPOS101_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                ' Enter in the scan box is swallowed so it does not also reach another control,
                ' and the typed code is rung up.
                If ActiveControl Is txtScan Then e.SuppressKeyPress = True : btnScan_Click(btnScan, Nothing)
            Case Keys.Delete
                ' Delete removes the current line only while the scan box is empty, so Delete
                ' still edits text typed there.
                If txtScan.Text = "" Then btnDelLine_Click(btnDelLine, Nothing)
            Case Keys.Up, Keys.Down
                ' Handled stops the grid from also moving on the same arrow key.
                btnNext_Click(If(e.KeyCode = Keys.Up, btnPrevious, btnNext), Nothing)
                e.Handled = True
            Case Keys.F1 : btnSuperUser_Click(btnSuperUser, Nothing)
            Case Keys.F2 : btnPettyCash_Click(btnPettyCash, Nothing)
            ' F4 parks a sale that has lines; with an empty sale it goes to btnSale instead.
            Case Keys.F4 : If bTransActivated Then btnParkSale_Click(btnParkSale, Nothing) Else btnSale_Click(btnSale, Nothing)
            Case Keys.F5 : btnCashUp_Click(btnCashUp, Nothing)
            Case Keys.F6 : btnTelOrders_Click(btnTelOrders, Nothing)
            ' F8 needs this extra user setting on top of btnQty being enabled.
            Case Keys.F8 : If FRMPOS100.sUserQtyFunctionF8 = "Y" Then btnQty_Click(btnQty, Nothing)
            Case Keys.F9 : btnProdSearch_Click(btnProdSearch, Nothing)
            Case Keys.F10 : btnParkSaleImport_Click(btnParkSaleImport, Nothing)
            Case Keys.F11 : btnTender_Click(btnTender, Nothing)
            Case Keys.Escape : btnLogout_Click(btnLogout, Nothing)
            Case Keys.OemOpenBrackets : btnMinForm_Click(btnMinForm, Nothing)
            Case Keys.OemCloseBrackets : btnMaxForm_Click(btnMaxForm, Nothing)
        End Select
    End Sub

    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click, btnPrevious.Click
        If grdSale.RowCount = 0 Then Exit Sub
        ' Uses the form's iRow field. Up on row 0 gives -1 and Down on the last row gives
        ' RowCount; the range check then leaves the selection where it is.
        iRow = grdSale.CurrentCell.RowIndex + If(sender Is btnPrevious, -1, 1)
        If iRow >= 0 And iRow < grdSale.RowCount Then grdSale.CurrentCell = grdSale("DESCR1", iRow)
    End Sub

    ''' <summary>
    ''' The scan box: a code typed or scanned and then Enter or Scan is rung up through txtScanValidated.
    ''' </summary>
    Private Sub btnScan_Click(sender As Object, e As EventArgs) Handles btnScan.Click
        ' The box is cleared before the code is rung up, so it is ready for the next scan even if
        ' txtScanValidated shows a message.
        Dim sCode As String = txtScan.Text.Trim
        txtScan.Clear()
        txtScan.Focus()
        If sCode = "" Then Exit Sub
        iAction = ActionType.Add
        txtScanValidated(sCode)
    End Sub

    ''' <summary>
    ''' Multiple quantity: the number in the scan box becomes the quantity of the next item.
    ''' </summary>
    Private Sub btnQty_Click(sender As Object, e As EventArgs) Handles btnQty.Click
        If btnQty.Enabled = False Then Exit Sub
        ' "2.5" sets dQty to 2.5; "0", a negative value or text only shows the warning and leaves
        ' dQty unchanged. The box is cleared either way.
        If IsNumeric(txtScan.Text) AndAlso CDbl(txtScan.Text) > 0 Then
            dQty = CDbl(txtScan.Text)
        Else
            clsTopMostMessageBox.Show("Please enter a valid quantity before pressing Multiple Qty !!!", "QUANTITY", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
        End If
        txtScan.Clear()
        txtScan.Focus()
    End Sub

    Private Sub btnNote_Click(sender As Object, e As EventArgs) Handles btnNote.Click
        ' The next note item rung up asks for its text.
        bNoteRequest = True
        ' If a code is already typed, Note rings it up at once with the note request set.
        If txtScan.Text.Trim <> "" Then btnScan_Click(btnScan, Nothing)
    End Sub

    Private Sub btnProdSearch_Click(sender As Object, e As EventArgs) Handles btnProdSearch.Click
        ' iAction is None while FRMPOS103 is open; an item is rung up only if the dialog sets Add
        ' and leaves a code in sStkCode. Add is restored afterwards in every case.
        iAction = ActionType.None
        sStkCode = ""
        FRMPOS103.ShowDialog()
        If iAction = ActionType.Add And sStkCode <> "" Then txtScanValidated(sStkCode)
        iAction = ActionType.Add
    End Sub

    ''' <summary>
    ''' A department button offers its hot-key products (FRMPOS108) level by level: each product chosen is
    ''' rung up, and its lower level, if any, is offered next.
    ''' </summary>
    Private Sub btnDept1_Click(sender As Object, e As EventArgs) Handles btnDept1.Click, btnDept2.Click, btnDept3.Click, btnDept4.Click, btnDept5.Click, btnDept6.Click,
        btnDept7.Click, btnDept8.Click, btnDept9.Click, btnDept10.Click, btnDept11.Click, btnDept12.Click, btnDept13.Click, btnDept14.Click, btnDept15.Click, btnDept16.Click,
        btnDept17.Click, btnDept18.Click, btnDept19.Click, btnDept20.Click, btnDept21.Click, btnDept22.Click, btnDept23.Click, btnDept24.Click
        ' Each department button carries its department code in Tag, its template line in
        ' AccessibleDescription and its identifier in AccessibleName. Val of an empty description
        ' gives 0.
        sHKDeptSelected = sender.Tag
        sHKDeptName = sender.Text
        iTemplateLine = Val(sender.AccessibleDescription)
        sIdentifier = sender.AccessibleName
        ' Browsing starts at level 1 with no parent and group 0.
        iHKProductsLevel = 1
        iHKProductsGrouping = 0
        sHKProductsParentLevel = ""
        sHKProductsParentPos = ""
        ' FRMPOS108 is opened only for a level that has products (as it selects them).
        Dim bLevelHasProducts = Function() Enumerable.Range(0, aHKProducts.GetLength(0)).Any(Function(i) aHKProducts(i, 0) = sHKDeptSelected AndAlso
            aHKProducts(i, 7) = iTemplateLine AndAlso (aHKProducts(i, 8) = iHKProductsGrouping Or sHKProductsParentLevel & sHKProductsParentPos = "") AndAlso
            aHKProducts(i, 9) = iHKProductsLevel AndAlso aHKProducts(i, 11) = sHKProductsParentLevel AndAlso aHKProducts(i, 12) = sHKProductsParentPos)
        bHKProductsNextLevel = True
        ' The loop goes on while FRMPOS108 leaves bHKProductsNextLevel True and the next level has
        ' matching products. The level advances on each pass, even when no product was chosen.
        Do While bHKProductsNextLevel AndAlso bLevelHasProducts()
            sStkCode = ""
            FRMPOS108.ShowDialog()
            If bHKProductsNextLevel And sStkCode <> "" Then txtScanValidated(sStkCode)
            iHKProductsLevel += 1
        Loop
        iAction = ActionType.Add
        ' The identifier is cleared so items rung up later from the scan box do not carry this
        ' button's identifier.
        sIdentifier = ""
        txtScan.Focus()
    End Sub

    ''' <summary>
    ''' Adds (iAction Add), changes (Edit, from frmPOS166) or removes (Delete) a sale line and moves the
    ''' totals by the difference between the new and the old line values.
    ''' </summary>
    Public Sub UpdateLine()
        Select Case iAction
            Case ActionType.Add
                ' Values go in by column position. The trailing values line up with the columns
                ' declared at the top: a new line starts with BACKORDSTATUS "N", BACKORDQTY 0 and
                ' SALESORDLINE 0. Its nett sell prices are also copied into INITNETTSELLEXCL/INCL,
                ' which Edit does not overwrite.
                grdSale.Rows.Add(iNewLineNo, sStkCode, sStkDescr, dAddQty, dSellPrice, dDiscAmount, dDiscPerct, "P", dAddTotal, dAddVAT, dCostExcl, dCostIncl,
                    dNettSellExcl, dNettSellIncl, dMaxDiscPerct, dPer, dUnitsPack, dOnhand, dAvailable, sTaxCode, dTaxPerct, sServiceItem, sSellNegOnhandAvailable,
                    bMatrixItem, sSizeCode, sColCode, sSellBelowCost, If(bOnPromotion, "Y", "N"), dPromoMaxQty, dPromoQtySold, iPromoFlagInd, If(bDebtorsPricing, "Y", "N"),
                    sStkDescr2, sDeptCode, sPic1, sSecretCostCode, iQtyDecimal, sNonStockItem, sNonStockCostCalc, dNonStockMinGP, sRepCodeLine, dSellPrice, dDiscAmount,
                    sCommItem, sRepNameLine, "N", 0, 0, sPrintBold, dMinGPPerct, sTileItem, dSQMBox, iBoxes, sKitType, dNettSellExcl, dNettSellIncl, sIdentifier)
                ' Lines of an order go to the kitchen printer unless that is cancelled.
                If FRMPOS100.iSalesTrans = SalesTrans.DebSalesOrd Then grdSale.Rows(grdSale.RowCount - 1).DefaultCellStyle.SelectionBackColor = Color.LightGreen
                dEditTotal = 0 : dEditVAT = 0 : dEditQty = 0
            Case ActionType.Edit
                ' Edit rewrites only the price, quantity, discount, total, VAT and nett cells; the
                ' code and other cells stay as they were.
                With grdSale.Rows(CInt(iEditLineNo) - 1)
                    .Cells("QTY").Value = dAddQty : .Cells("UPRICE").Value = dSellPrice : .Cells("DISCAMNT").Value = dDiscAmount : .Cells("DISCVAL").Value = dDiscPerct
                    .Cells("TOTAL").Value = dAddTotal : .Cells("VATVAL").Value = dAddVAT : .Cells("NETTSELLEXCL").Value = dNettSellExcl : .Cells("NETTSELLINCL").Value = dNettSellIncl
                End With
            Case ActionType.Delete
                ' Splitting a table's order: a line deleted stays on the old table (POSTrans.aSplitOrder).
                If iQuoteOrdAction = ActionType.Split Then
                    ' Nine cells are copied into columns 0 to 8 in the order listed; Choose is
                    ' one-based, hence iCol + 1.
                    For iCol = 0 To 8
                        POSTrans.aSplitOrder(iSplitOrderCounter, iCol) = grdSale(Choose(iCol + 1, "CODE", "SALESORDLINE", "QTY", "DESCR1", "COSTEXCL", "COSTINCL", "DISCAMNT", "VATVAL", "TOTAL"), CInt(iEditLineNo) - 1).Value.ToString
                    Next
                    iSplitOrderCounter += 1
                End If
                grdSale.Rows.RemoveAt(CInt(iEditLineNo) - 1)
                For iRow = 0 To grdSale.RowCount - 1
                    grdSale(0, iRow).Value = iRow + 1
                Next
                dAddTotal = 0 : dAddVAT = 0 : dAddQty = 0
            Case Else
                Exit Sub
        End Select
        dGrandTotal += dAddTotal - dEditTotal
        ' dBeforeVATTotal keeps the VAT as it was so the VAT change can be found next. With
        ' indicator "E", line totals exclude VAT, so that change is also added to the grand total:
        ' adding a 100.00 line with 15.00 VAT raises dGrandTotal by 115.00.
        dBeforeVATTotal = dVATTotal
        dVATTotal += dAddVAT - dEditVAT
        If sVATIndicator = "E" Then dGrandTotal += dVATTotal - dBeforeVATTotal
        dQtyTotal += dAddQty - dEditQty
        iNewLineNo = grdSale.RowCount + 1
        ' After any change the till goes back to adding one item at a time.
        iAction = ActionType.Add
        dQty = 1
        bUpdated = True
        ' A document discount was worked out on the old lines, so it is taken off again.
        If dDocDiscAmount <> 0 Then
            ' The discount is added back to the totals and cleared; FRMPOS118 is then shown with
            ' call type 10.
            dGrandTotal += dDocDiscAmount : dVATTotal += dDocDiscVAT : dDocDiscAmount = 0 : dDocDiscVAT = 0
            FRMPOS118.iCallType = 10
            FRMPOS118.ShowDialog()
        End If
        ' True moves the selection to the last row.
        DataGridRefresh(True)
    End Sub

    ''' <summary>
    ''' Shows the totals and sets the buttons that depend on whether the sale has lines.
    ''' </summary>
    Private Sub DataGridRefresh(ByVal bFrmLoad As Boolean)
        bTransActivated = grdSale.RowCount > 0
        lblGrandTotal.Text = Format(dGrandTotal, "0.00")
        lblVAT.Text = Format(dVATTotal, "0.00")
        lblQty.Text = dQtyTotal.ToString
        lblDocDiscAmount.Text = Format(dDocDiscAmount, "0.00")
        lblDocDisc.Visible = dDocDiscAmount <> 0
        lblDocDiscAmount.Visible = lblDocDisc.Visible
        btnLogout.Text = If(bTransActivated, "VOID", "LOGOUT") & vbCrLf & vbCrLf & "(ESC)"
        btnDocDisc.Visible = bTransActivated And FRMPOS100.sUserDocDiscount = "Y" And FRMPOS100.iSalesTrans <> SalesTrans.DebSalesOrd
        btnParkSale.Visible = bTransActivated And FRMPOS100.iSalesTrans = SalesTrans.CashSale
        btnParkSaleImport.Visible = Not bTransActivated And FRMPOS100.iSalesTrans = SalesTrans.CashSale
        btnSale.Enabled = Not bTransActivated And FRMPOS100.sUserCashRet = "Y"
        If bFrmLoad And bTransActivated Then grdSale.CurrentCell = grdSale("DESCR1", grdSale.RowCount - 1)
        ' The customer display shows the grand total in currency format.
        If iUserDisplayScreen > 0 Then FRMPOS128.lblGrandTotal.Text = Format(dGrandTotal, "Currency")
        txtScan.Focus()
    End Sub

    ''' <summary>
    ''' Debtor sales refuse the same item twice when the debtors settings say so.
    ''' </summary>
    Private Function ItemExists(ByVal StkCode As String, ByVal CodeEntered As String) As Boolean
        For iRow = 0 To grdSale.RowCount - 1
            If grdSale("CODE", iRow).Value = StkCode Then
                clsTopMostMessageBox.Show("Stock item already entered !!!", "STOCK ITEM : " & StkCode, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' With the user's "match stock item" setting, an item already on the sale gets the new quantity added
    ''' to its line instead of a new line.
    ''' </summary>
    Private Function NewLineMatchStockItem(ByVal StkCode As String, ByVal CodeEntered As String) As Boolean
        ' A note line keeps its own text, so a note is never added to another.
        If StkCode >= "NOTES0" And StkCode <= "NOTES99" Then Return False
        ' The first line with the same code that is not on promotion takes the extra quantity. For
        ' example, a line of 2 with dQty 3 becomes 5, priced at that line's price and discount. It
        ' is then saved as an Edit, so the totals move only by the difference. The NOTES range
        ' check above compares strings, so "NOTES100" also falls inside it.
        For iRow = 0 To grdSale.RowCount - 1
            If grdSale("CODE", iRow).Value = StkCode And grdSale("ONPROMO", iRow).Value <> "Y" Then
                iAction = ActionType.Edit
                iEditLineNo = iRow + 1
                dEditTotal = grdSale("TOTAL", iRow).Value
                dEditQty = grdSale("QTY", iRow).Value
                dEditVAT = grdSale("VATVAL", iRow).Value
                dAddQty = dEditQty + dQty
                dSellPrice = grdSale("UPRICE", iRow).Value
                dDiscAmount = grdSale("DISCAMNT", iRow).Value
                dDiscPerct = grdSale("DISCVAL", iRow).Value
                dNettSellExcl = grdSale("NETTSELLEXCL", iRow).Value
                dNettSellIncl = grdSale("NETTSELLINCL", iRow).Value
                LineTotals()
                UpdateLine()
                Return True
            End If
        Next
        Return False
    End Function

    ' The line total and VAT of dAddQty at dSellPrice less dDiscAmount, as txtScanValidated works them out.
    Public Sub LineTotals()
        ' Both values are rounded to two decimals. Example: 2 × (50.00 − 5.00) = 90.00. At 15%
        ' with "I", the VAT is the part already inside the total: 90/115 × 15 = 11.74. With "E" it
        ' is added on top: 13.50. Any other indicator gives 0.
        dAddTotal = CDbl(Format(dAddQty * (dSellPrice - dDiscAmount), "0.00"))
        dAddVAT = CDec(Format(If(sVATIndicator = "I", dAddTotal / (100 + dTaxPerct) * dTaxPerct, If(sVATIndicator = "E", dAddTotal * (dTaxPerct / 100), 0)), "0.00"))
    End Sub

    Private Sub btnDelLine_Click(sender As Object, e As EventArgs) Handles btnDelLine.Click
        ' Users without the delete-line right get the supervisor menu instead.
        If grdSale.RowCount = 0 Or btnDelLine.Enabled = False Then Exit Sub
        If FRMPOS100.sUserDelLine <> "Y" Then
            btnSuperUser_Click(btnSuperUser, Nothing)
            Exit Sub
        End If
        With grdSale.CurrentRow
            ' A MATRIX row cannot be deleted here.
            If .Cells("CODE").Value = "MATRIX" Then Exit Sub
            iAction = ActionType.Delete
            iEditLineNo = .Cells("LINE").Value
            sStkCode = .Cells("CODE").Value
            ' Only the old values are taken; UpdateLine zeroes the dAdd* values, so the totals
            ' drop by the whole line.
            dEditTotal = .Cells("TOTAL").Value
            dEditQty = .Cells("QTY").Value
            dEditVAT = .Cells("VATVAL").Value
        End With
        UpdateLine()
    End Sub

    ''' <summary>
    ''' Document discount: a percentage of the sale, taken off the total and the VAT. FRMPOS164 calls this
    ''' for the supervisor.
    ''' </summary>
    Public Sub btnDocDisc_Click(sender As Object, e As EventArgs) Handles btnDocDisc.Click
        If grdSale.RowCount = 0 Then Exit Sub
        Dim sPerct As String = InputBox("", "Enter Document Discount %")
        ' The percentage must be numeric and from 0 to 100. A user maximum of 0 means no further
        ' limit.
        If Not IsNumeric(sPerct) OrElse CDbl(sPerct) < 0 OrElse CDbl(sPerct) > 100 Then
            clsTopMostMessageBox.Show("Discount % entered not a valid number !!!", "DOCUMENT DISCOUNT", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Exit Sub
        End If
        If POSTrans.dUserDocMaxDiscPerct > 0 And CDbl(sPerct) > POSTrans.dUserDocMaxDiscPerct Then
            clsTopMostMessageBox.Show("Discount % greater than the maximum of " & Format(POSTrans.dUserDocMaxDiscPerct, "0.00") & " % allowed !!!", "DOCUMENT DISCOUNT", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Exit Sub
        End If
        ' Any earlier discount is added back first, so a new percentage applies to the
        ' undiscounted totals rather than compounding. Example: 200.00 with 26.09 VAT at 10% takes
        ' off 20.00 and 2.61, leaving 180.00 and 23.48. Changing it to 5% restores 200.00 and then
        ' takes off 10.00.
        dGrandTotal += dDocDiscAmount
        dVATTotal += dDocDiscVAT
        sDocDiscType = "P"
        dDocDiscVal = CDbl(sPerct)
        dDocDiscAmount = CDbl(Format(dGrandTotal * dDocDiscVal / 100, "0.00"))
        dDocDiscVAT = CDbl(Format(dVATTotal * dDocDiscVal / 100, "0.00"))
        dGrandTotal -= dDocDiscAmount
        dVATTotal -= dDocDiscVAT
        DataGridRefresh(False)
    End Sub

    Private Sub btnSuperUser_Click(sender As Object, e As EventArgs) Handles btnSuperUser.Click
        FRMPOS164.fFRMCALLING = Me
        ' FRMPOS164 gets this form as its caller. The form can be disposed by the time the dialog
        ' returns, so it is refreshed only if it still exists.
        FRMPOS164.ShowDialog()
        If Not IsDisposed Then DataGridRefresh(False)
    End Sub

    ''' <summary>
    ''' Logout with an empty sale (the till is closed and FRMPOS100 shows the login again), or void the sale.
    ''' Users without the right go through the supervisor menu.
    ''' </summary>
    Private Sub btnLogout_Click(sender As Object, e As EventArgs) Handles btnLogout.Click
        ' Void needs the user's right and Voids returning True, then a new cash sale follows.
        ' Logout needs CloseTill returning True and clears FRMPOS100's transaction flags before
        ' closing.
        If bTransActivated Then
            If FRMPOS100.sUserVoid <> "Y" Then btnSuperUser_Click(btnSuperUser, Nothing) : Exit Sub
            If POSTrans.Voids(gsPOSCo, giTillNo) = False Then Exit Sub
            NextSale()
        Else
            If FRMPOS100.sUserLogOut <> "Y" Then btnSuperUser_Click(btnSuperUser, Nothing) : Exit Sub
            If POSTrans.CloseTill(gsPOSCo, giTillNo) = False Then Exit Sub
            FRMPOS100.bTransact = False
            FRMPOS100.bDebtorsTrans = False
            FRMPOS100.bLaybyesTrans = False
            Close()
        End If
    End Sub

    ' FRMPOS100 opens a fresh till for a new cash sale.
    Private Sub NextSale()
        ' FRMPOS100 is left transacting in cash sale mode. Closing disposes this form
        ' (FormClosed), so the next sale runs on a new instance.
        With FRMPOS100
            .bTransact = True
            .bDebtorsTrans = False
            .bLaybyesTrans = False
            .iSalesTrans = SalesTrans.CashSale
        End With
        Close()
    End Sub

    Private Sub SetSaleTotals()
        With POSTrans
            ' Each total is rounded to two decimals through Format. The subtotal comes from the
            ' rounded values: 115.00 − 15.00 = 100.00.
            .dGrandTotal = Format(dGrandTotal, "0.00")
            .dVATTotal = Format(dVATTotal, "0.00")
            .dSubTotal = Format(.dGrandTotal - .dVATTotal, "0.00")
            .dDocDiscTotal = Format(dDocDiscAmount, "0.00")
            .dDocDiscVAT = Format(dDocDiscVAT, "0.00")
            .dDocRoundingDownTotal = Format(dDocRoundingDownAmount, "0.00")
            .dDocRoundingDownVAT = Format(dDocRoundingDownVAT, "0.00")
            ' Only a take-away sale sets this text.
            If bTakeAway Then .sTakeAwayEatIn = "*** TAKE AWAY ***" ' else as the tables screen set it (EAT IN)
        End With
    End Sub

    ''' <summary>
    ''' Tender: FRMPOS104 takes the payment, the sale is saved and its slip printed, FRMPOS118 shows the
    ''' change, and a new sale starts. An order (tables, telephone) is saved without payment.
    ''' </summary>
    Private Sub btnTender_Click(sender As Object, e As EventArgs) Handles btnTender.Click
        ' Each branch saves, then prints; a save that returns False exits and leaves the sale on
        ' screen. An order also goes to the kitchen and packaging printers, plus labels when the
        ' labelling setting is "A". A debtor account sale is saved without FRMPOS104. Cash sales,
        ' returns and debtor cash sales take payment first. Every success ends in FRMPOS118 and
        ' NextSale.
        If grdSale.RowCount = 0 Or btnTender.Enabled = False Then Exit Sub
        With FRMPOS100
            If .iSalesTrans = SalesTrans.DebSalesOrd Then
                SetSaleTotals()
                ' A split moves the order's lines left on the till to the new table: they leave the old order.
                If iQuoteOrdAction = ActionType.Split Then
                    ' aSplitOrder2 records CODE and SALESORDLINE for each line that came from the
                    ' old order; lines rung up on the till have SALESORDLINE 0 and are skipped.
                    Dim iMoved = 0
                    For Each oRow As DataGridViewRow In grdSale.Rows
                        If Val(oRow.Cells("SALESORDLINE").Value) = 0 Then Continue For
                        POSTrans.aSplitOrder2(iMoved, 0) = oRow.Cells("CODE").Value : POSTrans.aSplitOrder2(iMoved, 1) = oRow.Cells("SALESORDLINE").Value
                        iMoved += 1
                    Next
                End If
                If POSTrans.UpdateDebtorSalesOrderTrans(grdSale, iQuoteOrdAction) = False Then Exit Sub
                PrintSlip(.sDebSalesOrdPrint, .sDebSalesOrdPrinterIntf, .sDebSalesOrdFormType, .iDebSalesOrdCopies, .sDebSalesOrdReprint)
                ESCPOSTrans.ESCPOSKitchenPackagingPrinter(.sKitchenFormType, POSTrans, grdSale, aKtnPrinters, aPkgPrinters)
                If .sLabellingPrint = "A" Then Label.LabelPrinter(POSTrans, grdSale)
            ElseIf .iSalesTrans = SalesTrans.DebAccSale Then
                SetSaleTotals()
                If POSTrans.UpdateDebtorSaleRetPaymRefundTrans(grdSale, .iSalesTrans) = False Then Exit Sub
                PrintSlip(.sDebAccSalePrint, .sDebAccSalePrinterIntf, .sDebAccSaleFormType, .iDebAccSaleCopies, .sDebAccSaleReprint)
            ElseIf .iSalesTrans = SalesTrans.CashSale Or .iSalesTrans = SalesTrans.CashRet Or .iSalesTrans = SalesTrans.DebCashSale Then
                ' With the reason/contact setting, a cash return goes ahead only if FRMPOS169 sets
                ' bCashRetReasonContactCell to True.
                If .iSalesTrans = SalesTrans.CashRet And .sUserCashRetReasonContactCell = "Y" Then
                    bCashRetReasonContactCell = False
                    FRMPOS169.ShowDialog()
                    If bCashRetReasonContactCell = False Then Exit Sub
                End If
                ' Promotion pricing runs before SetSaleTotals so POSTrans receives the adjusted
                ' totals; the form may be disposed by then, hence the check.
                ApplyPromoPricing()
                If IsDisposed Then Exit Sub
                SetSaleTotals()
                ' bTendered stays False unless FRMPOS104 sets it, so cancelling payment leaves the
                ' sale open. The head count defaults to 1.
                bTendered = False
                dGratuity = 0
                iHeadCount = 1
                FRMPOS104.ShowDialog()
                If bTendered = False Then Exit Sub
                With POSTrans
                    .dTendered = dTendered
                    .dChange = dChange
                    .dGratuity = dGratuity
                    .iHeadCount = iHeadCount
                End With
                ' A debtor cash sale is saved through the debtor route. Cash sales and returns are
                ' saved unparked (False), and the slip settings are then chosen by mode.
                If .iSalesTrans = SalesTrans.DebCashSale Then
                    If POSTrans.UpdateDebtorSaleRetPaymRefundTrans(grdSale, .iSalesTrans) = False Then Exit Sub
                    PrintSlip(.sDebCashSalePrint, .sDebCashSalePrinterIntf, .sDebCashSaleFormType, .iDebCashSaleCopies, .sDebCashSaleReprint)
                ElseIf POSTrans.UpdateCashSaleRetTrans(grdSale, .iSalesTrans, False) = False Then
                    Exit Sub
                ElseIf .iSalesTrans = SalesTrans.CashSale Then
                    PrintSlip(.sCashSalePrint, .sCashSalePrinterIntf, .sCashSaleFormType, .iCashSaleCopies, .sCashSaleReprint)
                Else
                    PrintSlip(.sCashRetPrint, .sCashRetPrinterIntf, .sCashRetFormType, .iCashRetCopies, .sCashRetReprint)
                End If
            Else
                Exit Sub
            End If
        End With
        FRMPOS118.ShowDialog()
        NextSale()
    End Sub

    ''' <summary>
    ''' Prints the sale slip as the user's print settings say: A always, R on request, S on a chosen printer.
    ''' </summary>
    Private Sub PrintSlip(ByVal sPrint As String, ByVal sPrinterIntf As String, ByVal sFormType As String, ByVal iCopies As Byte, ByVal sReprint As String)
        ' Nothing is printed when the interface is "None", the print mode is not A, R or S, or the
        ' form type does not start with "Slip".
        If sPrinterIntf = "None" Or Not (sPrint = "A" Or sPrint = "R" Or sPrint = "S") Or Strings.Left(sFormType, 4) <> "Slip" Then Exit Sub
        If sPrint = "R" AndAlso clsTopMostMessageBox.Show("Print transaction number : " & POSTrans.sTransNo & " ?", "PRINT REQUEST", MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) = DialogResult.No Then Exit Sub
        If sPrint = "S" Then
            If PrintDialog.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            ' With "S", the printer chosen in the dialog replaces the configured interface.
            sPrinterIntf = PrintDialog.PrinterSettings.PrinterName
        End If
        Do
            ' At least one copy is printed (iCopies 0 gives 1, 3 gives 3). A failed print stops
            ' all copies and the reprint offer.
            For iNo = 1 To Math.Max(CInt(iCopies), 1)
                If ESCPOSTrans.ESCPOSSaleSlipPrinter(sFormType, sPrinterIntf, FRMPOS100.iSalesTrans, POSTrans, grdSale) = False Then Exit Sub
            Next
        Loop While sReprint = "Y" AndAlso clsTopMostMessageBox.Show("Re-Print ?", "RE-PRINT REQUEST", MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) = DialogResult.Yes
    End Sub

    ''' <summary>
    ''' Parks the sale (POSINVHDTEMP/POSINVDTTEMP) to be imported again later.
    ''' </summary>
    Private Sub btnParkSale_Click(sender As Object, e As EventArgs) Handles btnParkSale.Click
        If grdSale.RowCount = 0 Or btnParkSale.Visible = False Then Exit Sub
        SetSaleTotals()
        ' The sale is saved with the park flag True; bParkSale is set once that succeeds.
        POSTrans.iParkSaleImportType = 0
        If POSTrans.UpdateCashSaleRetTrans(grdSale, FRMPOS100.iSalesTrans, True) = False Then Exit Sub
        bParkSale = True
        FRMPOS118.ShowDialog()
        NextSale()
    End Sub

    ''' <summary>
    ''' Imports the parked sale whose number is in the scan box, else the latest one, ringing its lines up
    ''' again; the parked copy is removed.
    ''' </summary>
    Private Sub btnParkSaleImport_Click(sender As Object, e As EventArgs) Handles btnParkSaleImport.Click
        ' Works only on an empty sale. A number typed in the scan box selects that parked sale; an
        ' empty box matches every row through @TRANSNO = '', and the newest by date and time is
        ' taken. ExecuteScalar returns Nothing when nothing matches, which becomes "".
        If bTransActivated Or btnParkSaleImport.Visible = False Then Exit Sub
        Dim sTransNo As String = txtScan.Text.Trim
        Dim aLines As New List(Of Object())
        Dim cmd As New MySqlCommand("SELECT TRANSNO FROM POSINVHDTEMP WHERE CO = @CO AND (TRANSNO = @TRANSNO OR @TRANSNO = '') ORDER BY DATE DESC, TIME DESC LIMIT 1", mySQLconn)
        cmd.Parameters.AddWithValue("@CO", gsPOSCo)
        cmd.Parameters.AddWithValue("@TRANSNO", sTransNo)
        sTransNo = If(cmd.ExecuteScalar, "").ToString
        txtScan.Clear()
        If sTransNo = "" Then
            clsTopMostMessageBox.Show("No parked sale found !!!", "IMPORT PARKED SALE", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
            Exit Sub
        End If
        cmd.CommandText = "SELECT STCODE,QTY FROM POSINVDTTEMP WHERE CO = @CO AND TRANSNO = @TRANSNO ORDER BY LINENO"
        cmd.Parameters("@TRANSNO").Value = sTransNo
        ' The lines are collected first because the reader must be closed before the same
        ' connection can run the DELETE.
        Using rd As MySqlDataReader = cmd.ExecuteReader
            While rd.Read
                aLines.Add(New Object() {rd("STCODE"), rd("QTY")})
            End While
        End Using
        ' Detail and header rows of the parked sale are removed before the lines are rung up
        ' again.
        cmd.CommandText = "DELETE FROM POSINVDTTEMP WHERE CO = @CO AND TRANSNO = @TRANSNO; DELETE FROM POSINVHDTEMP WHERE CO = @CO AND TRANSNO = @TRANSNO"
        cmd.ExecuteNonQuery()
        For Each aLine In aLines
            ' Only code and quantity come from the parked line; everything else comes from
            ' txtScanValidated, as for a scanned item.
            dQty = CDbl(aLine(1))
            iAction = ActionType.Add
            txtScanValidated(aLine(0))
        Next
    End Sub

    Private Sub btnStaff_Click(sender As Object, e As EventArgs) Handles btnStaff.Click
        FRMPOS105.ShowDialog()
    End Sub

    Private Sub btnTables_Click(sender As Object, e As EventArgs) Handles btnTables.Click
        ' The tables and telephone screens can change the sale mode, which AfterOrderScreen then
        ' acts on.
        FRMPOS112.ShowDialog()
        AfterOrderScreen()
    End Sub

    Private Sub btnTelOrders_Click(sender As Object, e As EventArgs) Handles btnTelOrders.Click
        FRMPOS113.ShowDialog()
        AfterOrderScreen()
    End Sub

    ' The tables and telephone screens leave an order on the till (DebSalesOrd), a billed order (DebCashSale,
    ' DebAccSale) or no mode (None). An order's lines come in with VAT-exclusive totals, so its VAT is added.
    Private Sub AfterOrderScreen()
        ' The dialog may have disposed this form, so nothing more is done then.
        If IsDisposed Then Exit Sub
        Select Case FRMPOS100.iSalesTrans
            Case SalesTrans.None : NextSale()
            Case SalesTrans.DebSalesOrd, SalesTrans.DebCashSale, SalesTrans.DebAccSale
                ' An order the supervisor deleted there (FRMPOS164) is removed at once.
                If iQuoteOrdAction = ActionType.Delete Then
                    If POSTrans.UpdateDebtorSalesOrderTrans(grdSale, ActionType.Delete) Then FRMPOS118.ShowDialog()
                    NextSale()
                    Exit Sub
                End If
                ' A billed order is closed when the sale is saved.
                POSTrans.bDebSalesOrdImport = FRMPOS100.iSalesTrans <> SalesTrans.DebSalesOrd
                ' Adding the VAT matches UpdateLine's rule that with "E" the grand total includes
                ' VAT.
                If sVATIndicator = "E" Then dGrandTotal += dVATTotal
                ' Re-running Load updates the header and buttons for the new mode and resets dQty
                ' to 1.
                FRMPOS101_Load(Me, Nothing)
                DataGridRefresh(True)
            Case Else : POSTrans.sTakeAwayEatIn = "" ' left without an order: the EAT IN the tables screen set is not this sale's
        End Select
    End Sub

    Private Sub btnTakeAway_Click(sender As Object, e As EventArgs) Handles btnTakeAway.Click
        ' SetSaleTotals reads bTakeAway when the sale is saved or parked; the button colour shows
        ' its state.
        bTakeAway = Not bTakeAway
        btnTakeAway.BackColor = If(bTakeAway, Color.Gold, Color.PaleTurquoise)
    End Sub

    ' The line is left out of the kitchen slip.
    Private Sub btnCancelKitchenPrint_Click(sender As Object, e As EventArgs) Handles btnCancelKitchenPrint.Click
        ' Clearing the LightGreen selection colour UpdateLine gave the order line marks it as not
        ' for the kitchen slip.
        If grdSale.RowCount > 0 Then grdSale.CurrentRow.DefaultCellStyle.SelectionBackColor = Color.Empty
    End Sub

    Private Sub btnMinForm_Click(sender As Object, e As EventArgs) Handles btnMinForm.Click
        If btnMinForm.Enabled = False Then Exit Sub
        ' Reached by the '[' key as well; it shows the window at normal size and offers the
        ' maximise button, which ']' reverses.
        WindowState = FormWindowState.Normal
        btnMaxForm.Enabled = True : btnMaxForm.Visible = True
        btnMinForm.Visible = False
    End Sub

    Private Sub btnMaxForm_Click(sender As Object, e As EventArgs) Handles btnMaxForm.Click
        If btnMaxForm.Visible = False Then Exit Sub
        WindowState = FormWindowState.Maximized
        btnMaxForm.Visible = False
        btnMinForm.Visible = True
    End Sub
End Class
