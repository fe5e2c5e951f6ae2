''' <summary>
''' Edits one line of SalesForm2's ResultsGrid while the sale is in draft mode. On the first Shown
''' event it copies the current row into fields and inputs, then enables and focuses the input
''' chosen by FocusIndex. While the user edits, discount entries are checked on Validating. OK
''' recomputes discount, net and gross price, tax and amount, checks them against discount, cost and
''' margin limits, then writes the row back and shifts SalesForm2's totals by the old-to-new
''' difference. Cancel or OK closes the form, and FormClosed disposes it and refreshes the sale
''' view; CloseRequested and FocusIndex must be set before the form is shown.
''' </summary>
Public NotInheritable Class PriceEntryForm

    ''' <summary>
    ''' When True at the Shown event, the form closes at once without loading the grid row.
    ''' </summary>
    Public CloseRequested As Boolean
    ''' <summary>
    ''' Makes sure the row is loaded only on the first Shown event, even if Shown fires again.
    ''' </summary>
    Public HasShown As Boolean
    Public StatusCode As Integer
    ''' <summary>
    ''' Picks the input that is enabled and focused after loading: 0 the discount type and discount,
    ''' 1 unit price, 2 PriceInput (the quantity), 3 name; any other value enables none of them.
    ''' </summary>
    Public FocusIndex As Byte

    Private posDb As New PosDatabase
    Private ctlfocus As Control
    ''' <summary>
    ''' True while the discount-type list was opened with Space, so Up and Down move inside the list
    ''' instead of moving focus; cleared when the list closes.
    ''' </summary>
    Private keyspaceisdown As Boolean

    Private itmname As String
    Private itmqty As Double
    Private itmPrice As Double
    Private uomcode As String
    Private itmcost As Double
    Private avgCost As Double
    Private priceLevel1 As Double
    Private priceLevel2 As Double
    Private priceLevel3 As Double
    Private priceLevel4 As Double
    Private itmNetPrice As Double
    Private itmGrossPrice As Double
    Private itmMaxDisc As Double
    Private itmgstcode As String
    Private taxrte As Double
    Private itmnote As String
    Private promoCode As String
    Private lineRef As String
    Private isModified As Boolean
    Private isSetMenu As Boolean
    Private dblTemp5 As Double
    Private dblTemp6 As Double
    Private discAmount As Double
    Private byteCheckCode As Integer
    Private catgcod As String
    Private subcatgcod As String
    Private barcode As String
    Private itmcode As String
    Private setMenuFlag As String
    Private itmdtlacccod As String
    ''' <summary>
    ''' Read from the row's QtyDecimals column and applied as PriceInput's DecimalPlaces.
    ''' </summary>
    Private qtyDecimals As Byte
    Private strTemp1 As String
    Private dblTemp7 As Double
    Private itmsubact As String
    Private taxamt As Double
    Private dblTemp8 As Double
    Private strTemp2 As String
    Private strTemp3 As String
    Private boolTemp As Boolean
    Private dblTemp9 As Double
    Private dblTemp10 As Double
    Private itmref1 As String
    Private itmref2 As String
    Private commission As Double
    Private dblTemp11 As Double
    Private linkType As String
    Private linkCode As String
    Private linkDesc As String
    Private printerCode As String
    Private minMargin As Double
    Private strTemp4 As String
    Private kitchenNote As String
    Private points As Double
    Private weight As Single
    Private specialFlag As String
    Private strTemp5 As String
    Private strTemp6 As String
    Private modifierCode As String
    Private strTemp7 As String
    Private strTemp8 As String
    Private listNetPrice As Double
    Private dblTemp12 As Double
    Public OpeningBalance As Double
    Public ClosingBalance As Double
    ''' <summary>
    ''' update_order_item adds newAmount minus oldAmount to SalesForm2.BaseAmount, so oldAmount must
    ''' stay the value the row had when it was loaded.
    ''' </summary>
    Private newAmount As Double
    Private oldAmount As Double
    Private oldQty As Double
    ''' <summary>
    ''' The tax pair works the same way on SalesForm2.AmountPaid: newTaxAmt minus oldTaxAmt is
    ''' added.
    ''' </summary>
    Private newTaxAmt As Decimal
    Private oldTaxAmt As Decimal
    Private dblTemp13 As Double
    Private oldDiscAmount As Double
    Private rawAmount As Double
    ''' <summary>
    ''' Value a numeric input held when it gained focus; focus_validating compares it with the
    ''' current value.
    ''' </summary>
    Private enterValue As Double
    ''' <summary>
    ''' Set only after loading finishes; until then focus_validating does nothing and
    ''' protectsetvalue returns False.
    ''' </summary>
    Private isLineLoaded As Boolean
    Private valueChanged As Boolean
    Private priceChanged As Boolean
    Private intTemp1 As Integer
    Private UOMvalue As Decimal
    Private intTemp2 As Integer


    ''' <summary>
    ''' Runs after both Cancel and OK, so the sale view is refreshed whichever way the form closes.
    ''' </summary>
    Private Sub PriceEntryForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        MyBase.Dispose()
        SalesForm2.RefreshSaleView(False)
    End Sub

    Private Sub PriceEntryForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' The active control is captured first because the Up and Down rules below depend on
        ' whether it is the combo box.
        Me.ctlfocus = Me.ActiveControl

        ' The apostrophe key without Shift is suppressed and turned into a Tab, moving to the next
        ' input.
        If e.KeyCode = Keys.OemQuotes And Not e.Shift Then
            e.SuppressKeyPress = True
            System.Windows.Forms.SendKeys.Send("{tab}")

        End If

        ' Down acts as Tab except in a combo whose list was opened with Space, where it must reach
        ' the list to change the selection.
        If e.KeyCode = Keys.Down And (Not TypeOf Me.ctlfocus Is ComboBox Or (TypeOf Me.ctlfocus Is ComboBox And Me.keyspaceisdown = False)) Then
            e.SuppressKeyPress = True
            System.Windows.Forms.SendKeys.Send("{TAB}")
        End If

        If e.KeyCode = Keys.Up And (Not TypeOf Me.ctlfocus Is ComboBox Or (TypeOf Me.ctlfocus Is ComboBox And Me.keyspaceisdown = False)) Then
            e.SuppressKeyPress = True
            System.Windows.Forms.SendKeys.Send("+{tab}")
        End If

        ' Enter only moves focus; F11 is the key that commits the line.
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            System.Windows.Forms.SendKeys.Send("{TAB}")
        End If

        ' Escape goes through CancelButton_Click so its Enabled check still applies. F11 focuses
        ' OK first, so the current input's Leave and Validating handlers run before the click
        ' reads the inputs.
        If e.KeyCode = Keys.Escape Then CancelButton_Click(Me.CancelButton, Nothing)
        If e.KeyCode = Keys.F11 Then Me.OkButton.Focus() : OkButton_Click(Me.OkButton, Nothing)

    End Sub

    Private Sub CancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelButton.Click
        If Me.CancelButton.Enabled = False Then
            Exit Sub
        End If
        ' Leaves IsCleared False so SalesForm2 can tell a cancel from a committed edit, which sets
        ' it True.
        SalesForm2.IsCleared = False
        Me.Close()
    End Sub

    Private Sub nupPrice_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles PriceInput.GotFocus, DiscountInput.GotFocus, UnitPriceInput.GotFocus
        ' Selects the whole numeric text on focus so typing replaces it; sender is late-bound and
        ' used as an up-down control.
        sender.Select(0, Len(sender.Value))
    End Sub

    Private Sub nupPrice_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PriceInput.Leave, DiscountInput.Leave, UnitPriceInput.Leave
        ' A blank or non-numeric entry is reset to zero when leaving, so the CDbl calls in
        ' protectsetvalue and OkButton_Click get a number.
        If Not IsNumeric(sender.Value) Then sender.Value = "0"
    End Sub

    Private Sub nupPercent_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PriceInput.Enter, DiscountInput.Enter, UnitPriceInput.Enter
        ' Records the starting value for focus_validating; the check excludes the type combo by
        ' name.
        If sender.Name <> Me.TypeCombo.Name Then Me.enterValue = sender.Value
    End Sub

    Private Sub PriceEntryForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With SalesForm2
            ' Places the form over SalesForm2's DetailPanel, shifted two pixels to the left.
            Me.Left = .DetailPanel.Left - 2
            Me.Top = .DetailPanel.Top
        End With
    End Sub

    Private Sub PriceEntryForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If Me.CloseRequested Then Me.Close() : Exit Sub

        If Not Me.HasShown Then
            Me.HasShown = True

            ' Only OrderMode.Draft loads a line; in any other mode the form stays open with empty
            ' inputs.
            Select Case SalesForm2.Mode2
                Case OrderMode.Draft

                    Me.Text = "Add/Edit Draft Item - " & SalesForm2.Scale.ToString

                    ' The form closes if loading reports failure.
                    If Not load_order_item_by_type() Then Me.Close()

            End Select

        End If

    End Sub

    Private Sub focus_validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles PriceInput.Validating, DiscountInput.Validating, UnitPriceInput.Validating, TypeCombo.Validating
        If Me.isLineLoaded Then
            ' When the value differs from the one on entry, both change flags are cleared.
            If sender.Name <> Me.TypeCombo.Name AndAlso Me.enterValue <> sender.Value Then
                Me.valueChanged = False
                Me.priceChanged = False
            End If
            Select Case sender.Name
                Case Me.DiscountInput.Name, Me.TypeCombo.Name
                    ' With "Incl" the discount is an amount per unit and is rejected when, rounded
                    ' to cents, it equals or exceeds a non-zero unit price: price 10.00 with
                    ' discount 10.00 is rejected, 9.99 passes, and any discount passes when the
                    ' price is 0.
                    If Me.TypeCombo.Text = "Incl" AndAlso (CDec(Format(Me.DiscountInput.Value, "0.00")) >= CDec(Format(Me.UnitPriceInput.Value, "0.00")) _
                    And CDbl(Format(Me.UnitPriceInput.Value, "0.00")) <> 0) Then
                        TimedMessageBox.ShowTimedMessageBox("Price must not be less than UnitCost.", "gardaVex Touch", MessageBoxButtons.OK, MessageBoxIcon.Hand, 0)
                        Me.DiscountInput.Focus()
                        Me.enterValue = -56.985333
                        Exit Sub
                    ElseIf Me.TypeCombo.Text = "Excl" AndAlso CDec(Format(Me.DiscountInput.Value, "0.00")) >= 100 Then
                        TimedMessageBox.ShowTimedMessageBox("Price must not be less than UnitCost.", "gardaVex Touch", MessageBoxButtons.OK, MessageBoxIcon.Hand, 0)
                        Me.DiscountInput.Focus()
                        Me.enterValue = -56.985333
                        Exit Sub
                    End If
            End Select
            ' protectsetvalue copies quantity, price and discount from the inputs into the fields.
            If Me.protectsetvalue(sender) Then Exit Sub
            sender.Value = Me.enterValue
        End If
    End Sub

    ''' <summary>
    ''' This overwrites quantity, price and discount from the inputs. It returns True whenever
    ''' isLineLoaded is set.
    ''' </summary>
    Private Function protectsetvalue(ByVal sender As Object) As Boolean
        Dim flg As Boolean

        ' With "Incl" the discount is taken as typed. Otherwise it is treated as a percent of the
        ' unit price, so 15 on a price of 20.00 gives 3.00. No rounding is applied here;
        ' OkButton_Click rounds again before saving.
        If Me.isLineLoaded Then
            Me.itmqty = CDbl(Me.PriceInput.Text)
            Me.itmPrice = CDbl(Me.UnitPriceInput.Text)
            If Me.TypeCombo.Text = "Incl" Then
                Me.discAmount = CDbl(Me.DiscountInput.Text)
            Else
                Me.discAmount = CDbl(Me.DiscountInput.Text) / 100 * Me.itmPrice
            End If
            Select Case sender.Name
                Case Me.PriceInput.Name, Me.UnitPriceInput.Name, Me.TypeCombo.Name, Me.DiscountInput.Name
            End Select
            flg = True
        End If

        Return flg
    End Function

    ''' <summary>
    ''' Reads every needed column from SalesForm2.ResultsGrid's current row. A current cell must
    ''' exist, and each numeric column must hold a value CDbl, CByte or CDec can convert, or loading
    ''' throws.
    ''' </summary>
    Private Function load_order_item_by_type() As Boolean

        Me.catgcod = String.Empty
        Me.subcatgcod = String.Empty

        With SalesForm2
            Me.itmcode = CStr(.ResultsGrid("ItemCode", .ResultsGrid.CurrentCell.RowIndex).Value)
            Me.itmname = CStr(.ResultsGrid("ItemName", .ResultsGrid.CurrentCell.RowIndex).Value)
            Me.itmref1 = CStr(.ResultsGrid("RefCode1", .ResultsGrid.CurrentCell.RowIndex).Value)
            Me.itmref2 = CStr(.ResultsGrid("RefCode2", .ResultsGrid.CurrentCell.RowIndex).Value)
            ' Qty is read twice: here as the editable quantity and below as oldQty.
            Me.itmqty = CDbl(.ResultsGrid("Qty", .ResultsGrid.CurrentCell.RowIndex).Value)
            Me.itmcost = CDbl(.ResultsGrid("UnitCost", .ResultsGrid.CurrentCell.RowIndex).Value)
            Me.avgCost = CDbl(.ResultsGrid("AvgCost", .ResultsGrid.CurrentCell.RowIndex).Value)
            Me.itmPrice = CDbl(.ResultsGrid("Price", .ResultsGrid.CurrentCell.RowIndex).Value)
            Me.itmMaxDisc = CDbl(.ResultsGrid("MaxDiscount", .ResultsGrid.CurrentCell.RowIndex).Value)
            Me.priceLevel1 = CDbl(.ResultsGrid("PriceLevel1", .ResultsGrid.CurrentCell.RowIndex).Value)
            Me.priceLevel2 = CDbl(.ResultsGrid("PriceLevel2", .ResultsGrid.CurrentCell.RowIndex).Value)
            Me.priceLevel3 = CDbl(.ResultsGrid("PriceLevel3", .ResultsGrid.CurrentCell.RowIndex).Value)
            Me.priceLevel4 = CDbl(.ResultsGrid("PriceLevel4", .ResultsGrid.CurrentCell.RowIndex).Value)
            Me.itmgstcode = CStr(.ResultsGrid("TaxCode", .ResultsGrid.CurrentCell.RowIndex).Value)
            Me.taxrte = CDbl(.ResultsGrid("TaxRate", .ResultsGrid.CurrentCell.RowIndex).Value)
            Me.itmnote = CStr(.ResultsGrid("Remark", .ResultsGrid.CurrentCell.RowIndex).Value)
            Me.lineRef = CStr(.ResultsGrid("LineRef", .ResultsGrid.CurrentCell.RowIndex).Value)
            Me.isModified = CBool(.ResultsGrid("Modified", .ResultsGrid.CurrentCell.RowIndex).Value)
            Me.catgcod = CStr(.ResultsGrid("Category", .ResultsGrid.CurrentCell.RowIndex).Value)
            Me.subcatgcod = CStr(.ResultsGrid("SubCategory", .ResultsGrid.CurrentCell.RowIndex).Value)
            Me.promoCode = CStr(.ResultsGrid("PromoCode", .ResultsGrid.CurrentCell.RowIndex).Value)
            Me.linkCode = CStr(.ResultsGrid("LinkCode", .ResultsGrid.CurrentCell.RowIndex).Value)
            Me.linkDesc = CStr(.ResultsGrid("LinkDesc", .ResultsGrid.CurrentCell.RowIndex).Value)
            Me.linkType = CStr(.ResultsGrid("LinkType", .ResultsGrid.CurrentCell.RowIndex).Value)
            Me.printerCode = CStr(.ResultsGrid("Printer", .ResultsGrid.CurrentCell.RowIndex).Value)
            Me.kitchenNote = CStr(.ResultsGrid("KitchenNote", .ResultsGrid.CurrentCell.RowIndex).Value)
            Me.points = CDbl(.ResultsGrid("Points", .ResultsGrid.CurrentCell.RowIndex).Value)
            Me.weight = CSng(.ResultsGrid("Weight", .ResultsGrid.CurrentCell.RowIndex).Value)
            Me.minMargin = CDbl(.ResultsGrid("MinMargin", .ResultsGrid.CurrentCell.RowIndex).Value)
            Me.setMenuFlag = CStr(.ResultsGrid("SetMenu", .ResultsGrid.CurrentCell.RowIndex).Value)
            ' isSetMenu is only ever set True, never reset, and only for the exact text "Y";
            ' update_order_item rebuilds setMenuFlag from it.
            If Me.setMenuFlag = "Y" Then
                Me.isSetMenu = True
            End If
            Me.OpeningBalance = CDbl(.ResultsGrid("OpeningBalance", .ResultsGrid.CurrentCell.RowIndex).Value)
            Me.ClosingBalance = CDbl(.ResultsGrid("ClosingBalance", .ResultsGrid.CurrentCell.RowIndex).Value)
            Me.uomcode = CStr(.ResultsGrid("UOM", .ResultsGrid.CurrentCell.RowIndex).Value)
            Me.barcode = CStr(.ResultsGrid("Barcode", .ResultsGrid.CurrentCell.RowIndex).Value)
            Me.modifierCode = CStr(.ResultsGrid("Modifier", .ResultsGrid.CurrentCell.RowIndex).Value)
            Me.itmdtlacccod = CStr(.ResultsGrid("AccountCode", .ResultsGrid.CurrentCell.RowIndex).Value)
            Me.itmsubact = CStr(.ResultsGrid("SubAccount", .ResultsGrid.CurrentCell.RowIndex).Value)
            Me.qtyDecimals = CByte(.ResultsGrid("QtyDecimals", .ResultsGrid.CurrentCell.RowIndex).Value)
            Me.commission = CDbl(.ResultsGrid("Commission", .ResultsGrid.CurrentCell.RowIndex).Value)
            Me.listNetPrice = CDbl(.ResultsGrid("NetPrice", .ResultsGrid.CurrentCell.RowIndex).Value)

            Me.CodeInput.Text = Me.itmcode
            Me.NameInput.Text = Me.itmname
            Me.PriceInput.Text = CStr(Me.itmqty)
            Me.UnitPriceInput.Text = CStr(Me.itmPrice)
            ' The discount is shown as stored in the grid, an amount or a percent depending on
            ' DiscountType.
            Me.DiscountInput.Text = CStr(.ResultsGrid("Discount", .ResultsGrid.CurrentCell.RowIndex).Value)
            ' InStr maps the stored type letter, ignoring case, to a combo index: "I" gives 0, "E"
            ' gives 1, and a letter not in "IE" gives -1, which clears the selection.
            Me.TypeCombo.SelectedIndex = InStr("IE", CStr(.ResultsGrid("DiscountType", .ResultsGrid.CurrentCell.RowIndex).Value), CompareMethod.Text) - 1

            ' The row's current amount, tax and discount are kept so the commit can adjust
            ' SalesForm2's totals by the difference only.
            Me.oldAmount = CDbl(.ResultsGrid("Amount", .ResultsGrid.CurrentCell.RowIndex).Value)
            Me.oldQty = CDbl(.ResultsGrid("Qty", .ResultsGrid.CurrentCell.RowIndex).Value)
            Me.oldTaxAmt = CDec(.ResultsGrid("TaxAmount", .ResultsGrid.CurrentCell.RowIndex).Value)
            Me.oldDiscAmount = CDbl(.ResultsGrid("DiscountAmount", .ResultsGrid.CurrentCell.RowIndex).Value)

        End With

        ' PriceInput holds the quantity, so its decimal places follow the item's quantity
        ' precision.
        Me.PriceInput.DecimalPlaces = CInt(Me.qtyDecimals)
        Select Case Me.FocusIndex
            Case 0
                Me.TypeCombo.Enabled = True
                Me.DiscountInput.Enabled = True
                Me.TypeCombo.Focus()
            Case 1
                Me.UnitPriceInput.Enabled = True
                Me.UnitPriceInput.Focus()
            Case 2
                Me.PriceInput.Enabled = True
                Me.PriceInput.Focus()
            Case 3
                Me.NameInput.Enabled = True
                Me.NameInput.Focus()
        End Select

        Dim flg As Boolean = True
        ' Set after the inputs are filled and focused, so Validating events raised during that
        ' setup do not run the discount checks.
        Me.isLineLoaded = True

        ' Because isLineLoaded was just set, this call returns True; its effect is to load the
        ' quantity, price and discount fields from the inputs.
        If Not protectsetvalue(Me.UnitPriceInput) Then Me.Close()

        Return flg

    End Function

    Private Sub cboGST_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles TypeCombo.DropDownClosed
        ' Once the list closes, Up and Down go back to moving focus.
        Me.keyspaceisdown = False
    End Sub

    Private Sub cboGST_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles TypeCombo.PreviewKeyDown
        If e.KeyCode = Keys.Space Then
            ' Space opens the list and marks it, so the form's KeyDown handler lets arrow keys
            ' reach the list.
            sender.DroppedDown = True
            Me.keyspaceisdown = True
        End If
    End Sub

    Private Sub txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NameInput.GotFocus, CodeInput.GotFocus
        ' Name and code text is fully selected on focus so typing replaces it.
        sender.SelectAll()
    End Sub

    Private Sub OkButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click
        ' Item codes that sort between these two strings take a shortcut. Descriptive fields are
        ' cleared and the line is written without the quantity, discount, cost and margin checks
        ' or the tax recalculation below, so it keeps the amount, tax and prices it was loaded with.
        If Me.itmcode >= "ADDCASH1" And Me.itmcode <= "NGOFF" Then
            Me.lineRef = ""
            Me.isModified = False
            Me.catgcod = String.Empty
            Me.subcatgcod = String.Empty
            Me.setMenuFlag = ""
            Me.itmname = Me.NameInput.Text.Trim()
            Me.uomcode = String.Empty
            Me.barcode = String.Empty
            Me.strTemp5 = String.Empty
            Me.itmdtlacccod = String.Empty
            Me.itmsubact = String.Empty
            Me.itmgstcode = String.Empty
            Me.itmnote = ""
            Me.promoCode = ""
            Me.TypeCombo.SelectedIndex = 0
            Me.linkType = ""
            Me.linkCode = String.Empty
            Me.linkDesc = String.Empty
            Me.dblTemp11 = 0
            Me.kitchenNote = ""
            Me.specialFlag = ""
            Me.strTemp6 = ""
            Me.modifierCode = String.Empty
            Me.strTemp7 = String.Empty
            Me.strTemp8 = String.Empty
            Me.dblTemp12 = 0
            Me.strTemp1 = ""
            Me.dblTemp7 = 0
            ' Taking the loaded values makes the amount and tax differences zero, so SalesForm2's
            ' BaseAmount and AmountPaid are not shifted by this line.
            Me.newAmount = Me.oldAmount
            Me.newTaxAmt = Me.oldTaxAmt
            Me.taxamt = Me.oldTaxAmt
            Me.itmNetPrice = Me.listNetPrice
            ' The gross price is read back from the grid row, since the loaded gross price was
            ' never kept in a field.
            Me.itmGrossPrice = CDbl(SalesForm2.ResultsGrid("GrossPrice", SalesForm2.ResultsGrid.CurrentCell.RowIndex).Value)
            update_order_item()
            Exit Sub
        End If

        ' Without a link type, any link code and description are dropped.
        If Me.linkType = "" Then
            Me.linkCode = String.Empty
            Me.linkDesc = String.Empty
        End If

        Me.itmqty = CDbl(Me.PriceInput.Text)
        ' A zero quantity is refused by refocusing the quantity input; no message is shown.
        If Me.itmqty = 0 Then
            Me.PriceInput.Focus()
            Exit Sub
        End If

        Me.itmPrice = CDbl(Me.UnitPriceInput.Text)
        ' discAmount is the discount per unit. With "Excl", 12.5 on a price of 8.00 gives 1.00,
        ' rounded to cents.
        If Me.TypeCombo.Text = "Incl" Then
            Me.discAmount = CDbl(Me.DiscountInput.Text)
        Else
            Me.discAmount = CDbl(Me.DiscountInput.Text) / 100 * Me.itmPrice
            Me.discAmount = CDbl(Format(Me.discAmount, "#0.00"))
        End If

        If Me.TypeCombo.Text = "Incl" Then
            ' Same cap as in focus_validating, checked again because OK can be reached with F11
            ' without leaving the discount input.
            If CDec(Format(Me.DiscountInput.Value, "0.00")) >= CDec(Format(Me.UnitPriceInput.Value, "0.00")) And CDbl(Format(Me.UnitPriceInput.Value, "0.00")) <> 0 Then
                TimedMessageBox.ShowTimedMessageBox("Price must not be less than UnitCost.", "gardaVex Touch", MessageBoxButtons.OK, MessageBoxIcon.Hand, 0)
                Me.DiscountInput.Focus()
                Me.enterValue = -56.985333
                Exit Sub
            End If
            ' The amount discount is turned into a percent of the price and may exceed itmMaxDisc
            ' by up to 0.2. With price 10.00 and limit 15, a discount of 1.52 (15.20%) passes and
            ' 1.53 (15.30%) is refused. Refund, complimentary and staff-meal sales skip this
            ' check.
            If CDbl(Format(CDbl(Me.DiscountInput.Text) / Me.itmPrice * 100, "#0.00")) > Me.itmMaxDisc + 0.2 And (PosMainForm.CurrentTransactionKind <> TransactionKind.Refund And PosMainForm.CurrentTransactionKind <> TransactionKind.Complimentary And PosMainForm.CurrentTransactionKind <> TransactionKind.StaffMeal) Then
                TimedMessageBox.ShowTimedMessageBox("Discount exceeds the allowed limit.", "gardaVex Touch", MessageBoxButtons.OK, MessageBoxIcon.Hand, 0)
                Me.DiscountInput.Focus()
                Exit Sub
            End If
        End If

        ' A percentage discount is compared with itmMaxDisc directly, with no tolerance and the
        ' same sale-kind exemptions.
        If Me.TypeCombo.Text = "Excl" AndAlso (CDec(Format(Me.DiscountInput.Value, "0.00")) > Me.itmMaxDisc And (PosMainForm.CurrentTransactionKind <> TransactionKind.Refund And PosMainForm.CurrentTransactionKind <> TransactionKind.Complimentary And PosMainForm.CurrentTransactionKind <> TransactionKind.StaffMeal)) Then
            TimedMessageBox.ShowTimedMessageBox("Discount exceeds the allowed limit.", "gardaVex Touch", MessageBoxButtons.OK, MessageBoxIcon.Hand, 0)
            Me.DiscountInput.Focus()
            Exit Sub
        End If

        ' In "Inclusive" mode the price includes tax: price 11.00, no discount, 10% tax gives
        ' gross 11.00 and net 10.00. Otherwise the price is net: 10.00 gives gross 11.00.
        If SalesForm2.Session.DiscountMode = "Inclusive" Then
            Me.itmGrossPrice = CDbl(Format(Me.itmPrice - Me.discAmount, "#0.00"))
            Me.itmNetPrice = CDbl(Format(Me.itmGrossPrice / (1 + Me.taxrte / 100), "#0.00"))
        Else
            Me.itmNetPrice = CDbl(Format(Me.itmPrice - Me.discAmount, "#0.00"))
            Me.itmGrossPrice = CDbl(Format(Me.itmNetPrice * (1 + Me.taxrte / 100), "#0.00"))
        End If

        Dim lineAmount As Double
        ' The line total is taken before tax is split out. Inclusive: 22.00 at 10% gives 22 / 110
        ' * 10 = 2.00. Exclusive: 20.00 gives 2.00 added on top. Any other mode records no tax.
        If SalesForm2.Session.DiscountMode = "Inclusive" Then
            lineAmount = CDbl(Format((Me.itmPrice - Me.discAmount) * Me.itmqty, "#0.00"))
            Me.taxamt = lineAmount / (100 + Me.taxrte) * Me.taxrte
        ElseIf SalesForm2.Session.DiscountMode = "Exclusive" Then
            lineAmount = CDbl(Format((Me.itmPrice - Me.discAmount) * Me.itmqty, "#0.00"))
            Me.taxamt = lineAmount * (Me.taxrte / 100)
        Else
            Me.taxamt = 0
        End If
        Me.taxamt = CDbl(Format(Me.taxamt, "#0.00"))
        Me.newTaxAmt = CDec(Me.taxamt)

        ' The stored amount is quantity times discounted price rounded to cents in every mode, so
        ' in Exclusive mode it excludes the tax.
        Me.rawAmount = Me.itmqty * (Me.itmPrice - Me.discAmount)
        Me.newAmount = CDbl(Format(Me.rawAmount, "#0.00"))

        ' The cost check compares the net price with the unit cost. It is skipped for lines with a
        ' promo code or special flag and for refund, complimentary and staff-meal sales; the user
        ' is sent back to the unit price.
        If Me.promoCode = "" And Me.specialFlag = "" And (PosMainForm.CurrentTransactionKind <> TransactionKind.Refund And PosMainForm.CurrentTransactionKind <> TransactionKind.Complimentary And PosMainForm.CurrentTransactionKind <> TransactionKind.StaffMeal) AndAlso Me.itmNetPrice < Me.itmcost Then
            TimedMessageBox.ShowTimedMessageBox("Selling price is below cost.", "Item: " & Me.itmcode & " - " & Me.itmname, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
            Me.UnitPriceInput.Focus()
            Exit Sub
        End If

        If Me.promoCode = "" And Me.specialFlag = "" And Me.minMargin > 0 And (PosMainForm.CurrentTransactionKind <> TransactionKind.Refund And PosMainForm.CurrentTransactionKind <> TransactionKind.Complimentary And PosMainForm.CurrentTransactionKind <> TransactionKind.StaffMeal) Then
            ' The lowest net price that keeps the margin: cost 6.00 with a 25% minimum gives 100 *
            ' 6 / 75 = 8.00, so a net price of 7.99 is refused.
            Dim minPrice As Double = 100 * Me.itmcost / (100 - Me.minMargin)
            minPrice = CDbl(Format(minPrice, "#0.00"))
            If CDec(Format(Me.itmNetPrice, "#0.00")) < minPrice Then
                TimedMessageBox.ShowTimedMessageBox("Selling price is below the minimum margin.", "Item: " & Me.itmcode & " - " & Me.itmname, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                Me.UnitPriceInput.Focus()
                Exit Sub
            End If
        End If

        ' The edited name is trimmed and saved only after every check passes.
        Me.itmname = Me.NameInput.Text.Trim()
        update_order_item()

    End Sub

    Private Sub update_order_item()
        ' setMenuFlag is rebuilt from isSetMenu, so the set-menu mark read at load survives the
        ' clearing done on the shortcut path.
        If Me.isSetMenu Then
            Me.setMenuFlag = "Y"
        Else
            Me.setMenuFlag = ""
        End If

        SalesForm2.AutoRefresh = True
        Dim i As Integer
        With SalesForm2
            If .Mode2 = OrderMode.Draft Then
                ' Totals move by the change only: if the line goes from 20.00 to 18.00, BaseAmount
                ' drops by 2.00. Discount2 takes AmountPaid before AmountPaid is shifted by the
                ' tax change.
                .BaseAmount = .BaseAmount + Me.newAmount - Me.oldAmount
                .Discount2 = .AmountPaid
                .AmountPaid = .AmountPaid + Me.newTaxAmt - Me.oldTaxAmt
                .ResultsGrid("ItemName", .ResultsGrid.CurrentCell.RowIndex).Value = Me.itmname
                .ResultsGrid("Qty", .ResultsGrid.CurrentCell.RowIndex).Value = Me.itmqty
                .ResultsGrid("Price", .ResultsGrid.CurrentCell.RowIndex).Value = Me.itmPrice
                .ResultsGrid("DiscountAmount", .ResultsGrid.CurrentCell.RowIndex).Value = Me.discAmount
                .ResultsGrid("Discount", .ResultsGrid.CurrentCell.RowIndex).Value = Me.DiscountInput.Value
                ' The type column keeps its old letter when the combo has no text; otherwise it
                ' stores the first letter, "I" or "E".
                .ResultsGrid("DiscountType", .ResultsGrid.CurrentCell.RowIndex).Value = If(Me.TypeCombo.Text = "", .ResultsGrid("DiscountType", .ResultsGrid.CurrentCell.RowIndex).Value, Me.TypeCombo.Text.Substring(0, 1))
                .ResultsGrid("Amount", .ResultsGrid.CurrentCell.RowIndex).Value = Me.newAmount
                .ResultsGrid("TaxAmount", .ResultsGrid.CurrentCell.RowIndex).Value = Me.taxamt
                .ResultsGrid("NetPrice", .ResultsGrid.CurrentCell.RowIndex).Value = Me.itmNetPrice
                .ResultsGrid("GrossPrice", .ResultsGrid.CurrentCell.RowIndex).Value = Me.itmGrossPrice
                .ResultsGrid("MaxDiscount", .ResultsGrid.CurrentCell.RowIndex).Value = Me.itmMaxDisc
                .ResultsGrid("Discount", .ResultsGrid.CurrentCell.RowIndex).Value = Me.DiscountInput.Value
                .ResultsGrid("DiscountType", .ResultsGrid.CurrentCell.RowIndex).Value = If(Me.TypeCombo.Text = "", .ResultsGrid("DiscountType", .ResultsGrid.CurrentCell.RowIndex).Value, Me.TypeCombo.Text.Substring(0, 1))
                ' The original net and gross prices are overwritten with the new ones, so the
                ' edited price becomes the line's reference price.
                .ResultsGrid("OrgNetPrice", .ResultsGrid.CurrentCell.RowIndex).Value = Me.itmNetPrice
                .ResultsGrid("OrgGrossPrice", .ResultsGrid.CurrentCell.RowIndex).Value = Me.itmGrossPrice
            End If

            ' When Level is non-zero, the customer display grid is rebuilt from every sale row,
            ' showing columns 7 and 6 as "a x b". The rebuild relies on those cells being
            ' non-null, because ToString is called on them.
            If .Level <> 0 Then
                CustomerDisplayForm.DisplayGrid.Rows.Clear()
                i = 0
                For i = 0 To .ResultsGrid.Rows.Count - 1
                    CustomerDisplayForm.DisplayGrid.Rows.Add(.ResultsGrid.Rows(i).Cells(0).Value, .ResultsGrid.Rows(i).Cells(2).Value, .ResultsGrid.Rows(i).Cells(3).Value, .ResultsGrid.Rows(i).Cells(4).Value, .ResultsGrid.Rows(i).Cells(7).Value.ToString & " x " & .ResultsGrid.Rows(i).Cells(6).Value.ToString, .ResultsGrid.Rows(i).Cells(8).Value)
                Next
                ' The display's current cell follows the edited row, in its second column.
                CustomerDisplayForm.DisplayGrid.CurrentCell = CustomerDisplayForm.DisplayGrid(1, .ResultsGrid.CurrentCellAddress.Y)
            End If
        End With

        ' IsCleared is set True to mark a committed edit before closing; FormClosed then refreshes
        ' the sale view.
        SalesForm2.IsCleared = True
        Me.Close()
    End Sub

End Class
