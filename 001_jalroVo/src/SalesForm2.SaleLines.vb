' Adds and removes sale lines in the sales grid, keeps the running totals and on-screen figures in
' step, and handles the buttons that pick a category or close the sale. CommitSaleLine reads the
' pending item from the form's fields. In cart mode it inserts a row and adds to the totals. In
' Modify_Sold_Item mode it confirms, may record the removal in the session or the database,
' deletes the row and its dependent rows, and subtracts from the totals. It then clears the item
' fields and calls RefreshSaleView, which updates buttons, labels and the customer display.
' IsCleared links the two methods: CommitSaleLine sets it before the refresh, and RefreshSaleView
' runs its second half only when it is set, then clears it.
Imports MySql.Data.MySqlClient

Partial Public NotInheritable Class SalesForm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Subtracted from AmountPaid when a line is removed. Its value on entry to CommitSaleLine
    ''' comes from whatever set it beforehand; in this file it is assigned only inside the
    ''' dependent-row loop.
    ''' </summary>
    Public RemovedPrice As Decimal

    ''' <summary>
    ''' Mode2 selects the work: cart mode inserts the pending item, Modify_Sold_Item removes the
    ''' selected line, and any other mode skips both and goes straight to the field reset and
    ''' refresh. The early exits in the removal path return before the reset, so the item fields
    ''' keep their values there.
    ''' </summary>
    Public Sub CommitSaleLine()

        Dim activeFlag As String
        Dim featuredFlag As String

        ' Both booleans become one of the same two texts, because the grid stores these flags as
        ' text columns.
        If IsActive = True Then
            activeFlag = CallerInspector.GetText(-599109261)
        Else
            activeFlag = CallerInspector.GetText(-599103835)
        End If
        If IsFeatured = True Then
            featuredFlag = CallerInspector.GetText(-599109261)
        Else
            featuredFlag = CallerInspector.GetText(-599103835)
        End If
        Dim linePrice As Double

        ' The configuration setting decides whether the line price comes from Allocation or
        ' BasePrice. The setting is also written into the row beside linePrice, so each row shows
        ' which rule priced it.
        If AppConfig.SettingText36 = CallerInspector.GetText(-599107305) Then
            linePrice = Allocation
        Else
            linePrice = BasePrice
        End If

        ' RefreshSaleView reads this flag to switch the toolbar into its in-sale layout.
        ' OnCloseClicked also uses it to choose between its two close paths.
        AutoRefresh = True

        If Mode2 = OrderMode.Cart Then

            ' The row stores these copies as its third- and second-last values.
            CostBase = Score
            Adjustment = Bonus

            Dim insertIndex As Integer

            ' And binds tighter than Or, so the test is (rows exist And Category within the text
            ' range) Or (rows exist And Category2 equals the text). When true, the row goes at the
            ' index shown in column 0 of the current row. Column 0 holds 1-based numbers, so the
            ' new row lands directly below the current one: if the current row at index 2 shows 3,
            ' the insert goes at index 3. Otherwise LineNumber - 1 appends it at the end.
            If ResultsGrid.Rows.Count > 0 And (Category >= CallerInspector.GetText(-599107189) And Category <= CallerInspector.GetText(-599107194)) _
                Or ResultsGrid.Rows.Count > 0 And Category2 = CallerInspector.GetText(-599070339) Then
                insertIndex = ResultsGrid(0, ResultsGrid.CurrentCell.RowIndex).Value
            Else
                insertIndex = LineNumber - 1
            End If
            ' RefreshSaleView moves the current cell to this row when it next runs in cart mode.
            CurrentRow2 = insertIndex


            ' The value order must match the grid's column order exactly. Cost and BasePrice each
            ' appear twice, and CustomerId is cut to 60 characters and trimmed. The leading
            ' LineNumber is overwritten by the renumbering below.
            ResultsGrid.Rows.Insert(insertIndex, LineNumber, Category, Code, DiscountRate, Cost, BasePrice, linePrice, AppConfig.SettingText36, Discount, Amount, NetCost, [End], Score, Bonus, Floor, Multiplier, Factor, BaseCost, Credit, Address, Distance, City, Currency, IsPriced, Barcode, Description2, Brand, activeFlag, Balance2, Acceleration, LineIndex, featuredFlag, Description, Unit, ImagePath, Category3, Priority, Filter, Authorizer, Amount2, Company, Cost, BasePrice, Channel, Strings.Left(CustomerId, 60).Trim, CallerInspector.GetText(-599103835), 0, 0, Manager, AllowedVariance, Reason, Adjustment2, Opacity, Comment2, CostBase, Adjustment, Category2)

            ' An insert in the middle shifts the later rows, so every row is renumbered 1..n. For
            ' example, rows 1,2,3 with an insert at index 1 read 1,X,2,3 and become 1,2,3,4.
            If ResultsGrid.Rows.Count > 0 Then
                CurrentRow = 0
                For CurrentRow = 0 To ResultsGrid.Rows.Count - 1
                    ResultsGrid(0, CurrentRow).Value = CurrentRow + 1
                Next CurrentRow

            End If
            LineNumber += 1

            ' Discount2 keeps AmountPaid from before this line was added. In its special discount
            ' mode, RefreshSaleView adds AmountPaid - Discount2 to BaseAmount. With AmountPaid 10
            ' and Amount 4, Discount2 is 10, AmountPaid becomes 14, and BaseAmount gains 4 there.
            BaseAmount += Discount
            Discount2 = AmountPaid
            AmountPaid += Amount
            ' The new row's column is read by name at insertIndex. ItemCount grows by TaxRate only
            ' when that column holds the given text, and TotalLabel later shows it.
            If TaxRate > 0 And ResultsGrid.Item(CallerInspector.GetText(-599106962), insertIndex).Value = CallerInspector.GetText(-599106991) Then
                ItemCount = (ItemCount + TaxRate)
            End If
        ElseIf Mode2 = OrderMode.Modify_Sold_Item Then
            ' The selected row's column must equal one of four texts for a removal to start. Scale
            ' appears in the prompt, and the 0 timeout leaves the question open until answered.
            If ResultsGrid.Item(CallerInspector.GetText(-599106642), ResultsGrid.CurrentCell.RowIndex).Value = CallerInspector.GetText(-599106868) Or ResultsGrid.Item(CallerInspector.GetText(-599106642), ResultsGrid.CurrentCell.RowIndex).Value = CallerInspector.GetText(-599107476) Or ResultsGrid.Item(CallerInspector.GetText(-599106642), ResultsGrid.CurrentCell.RowIndex).Value = CallerInspector.GetText(-599106959) Or ResultsGrid.Item(CallerInspector.GetText(-599106642), ResultsGrid.CurrentCell.RowIndex).Value = CallerInspector.GetText(-599107493) Then
                'prompt user if they want to delete this.
                If Windows.Forms.DialogResult.Yes = TimedMessageBox.ShowTimedMessageBox(CallerInspector.GetText(-599068095) & Scale.ToString & CallerInspector.GetText(-599108112), CallerInspector.GetText(-599068146), MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) Then
                    Category = ResultsGrid.Item(CallerInspector.GetText(-599106642), ResultsGrid.CurrentCell.RowIndex).Value

                    ' In FoodCourt meal-option selection with a positive value in that column,
                    ' nine of the removed row's values are copied into Session.Entries at
                    ' DbRowIndex. DbRowIndex then moves to the next slot.
                    If OrderType = OrderMode.Select_Meal_Option And AppContext.Current.MainScreen().CurrentState = TransactionKind.FoodCourt And ResultsGrid.Item(CallerInspector.GetText(-599071915), ResultsGrid.CurrentCell.RowIndex).Value > 0 Then
                        Session.Entries(DbRowIndex, 0) = Category
                        Session.Entries(DbRowIndex, 1) = ResultsGrid.Item(CallerInspector.GetText(-599071915), ResultsGrid.CurrentCell.RowIndex).Value
                        Session.Entries(DbRowIndex, 2) = ResultsGrid.Item(CallerInspector.GetText(-599106666), ResultsGrid.CurrentCell.RowIndex).Value
                        Session.Entries(DbRowIndex, 3) = ResultsGrid.Item(CallerInspector.GetText(-599106661), ResultsGrid.CurrentCell.RowIndex).Value
                        Session.Entries(DbRowIndex, 4) = ResultsGrid.Item(CallerInspector.GetText(-599071428), ResultsGrid.CurrentCell.RowIndex).Value
                        Session.Entries(DbRowIndex, 5) = ResultsGrid.Item(CallerInspector.GetText(-599071443), ResultsGrid.CurrentCell.RowIndex).Value
                        Session.Entries(DbRowIndex, 6) = ResultsGrid.Item(CallerInspector.GetText(-599071098), ResultsGrid.CurrentCell.RowIndex).Value
                        Session.Entries(DbRowIndex, 7) = ResultsGrid.Item(CallerInspector.GetText(-599071423), ResultsGrid.CurrentCell.RowIndex).Value
                        Session.Entries(DbRowIndex, 8) = ResultsGrid.Item(CallerInspector.GetText(-599107040), ResultsGrid.CurrentCell.RowIndex).Value
                        DbRowIndex += 1
                    ElseIf AppContext.Current.MainScreen().CurrentState = TransactionKind.FoodCourt Or AppContext.Current.MainScreen().CurrentState = TransactionKind.Kiosk Then
                        Dim sourceName As String = String.Empty
                        Dim saleNumber As String = String.Empty
                        Dim terminalId As String = String.Empty
                        Dim keyValue As String = String.Empty

                        Select Case AppContext.Current.MainScreen().CurrentState
                            Case TransactionKind.Kiosk
                                sourceName = CallerInspector.GetText(-599116565)
                                saleNumber = Session._saleNumber
                                terminalId = Session.TerminalId
                                keyValue = Session.KeyValue
                            Case TransactionKind.FoodCourt
                                sourceName = CallerInspector.GetText(-599117612)
                                saleNumber = Session._saleNumber
                                terminalId = Session.TerminalId
                                keyValue = Session.KeyValue
                        End Select

                        ' The statement combines session, configuration and the removed row's
                        ' values, with the dates formatted by fixed patterns. It runs on
                        ' Connection, which must already be open.
                        Command = New MySqlCommand(CallerInspector.GetText(-599067907) & MySqlHelper.EscapeString(saleNumber) & CallerInspector.GetText(-599068333) & MySqlHelper.EscapeString(Session.Grade) & CallerInspector.GetText(-599068333) & sourceName & CallerInspector.GetText(-599068339) & MySqlHelper.EscapeString(terminalId) & CallerInspector.GetText(-599068333) & MySqlHelper.EscapeString(keyValue) & CallerInspector.GetText(-599068333) & Format(Session.BusinessDate, CallerInspector.GetText(-599122830)) & CallerInspector.GetText(-599068333) & Format(Now(), CallerInspector.GetText(-599126035)) & CallerInspector.GetText(-599068333) & MySqlHelper.EscapeString(AppConfig.SettingText17) & CallerInspector.GetText(-599068333) & AppConfig.SettingNumber01.ToString & CallerInspector.GetText(-599068333) & MySqlHelper.EscapeString(AppConfig.SettingText53) & CallerInspector.GetText(-599068333) & MySqlHelper.EscapeString(Convert.ToString(ResultsGrid.Item(CallerInspector.GetText(-599106642), ResultsGrid.CurrentCell.RowIndex).Value)) & CallerInspector.GetText(-599068333) & MySqlHelper.EscapeString(Convert.ToString(ResultsGrid.Item(CallerInspector.GetText(-599106661), ResultsGrid.CurrentCell.RowIndex).Value)) & CallerInspector.GetText(-599068333) & MySqlHelper.EscapeString(Session.DiscountMode) & CallerInspector.GetText(-599068367) & MySqlHelper.EscapeString(ResultsGrid.Item(CallerInspector.GetText(-599106666), ResultsGrid.CurrentCell.RowIndex).Value.ToString) & CallerInspector.GetText(-599068376) & MySqlHelper.EscapeString(ResultsGrid.Item(CallerInspector.GetText(-599107267), ResultsGrid.CurrentCell.RowIndex).Value.ToString) & CallerInspector.GetText(-599068376) & MySqlHelper.EscapeString(ResultsGrid.Item(CallerInspector.GetText(-599107040), ResultsGrid.CurrentCell.RowIndex).Value.ToString) & CallerInspector.GetText(-599068384) & MySqlHelper.EscapeString(ResultsGrid.Item(CallerInspector.GetText(-599121795), ResultsGrid.CurrentCell.RowIndex).Value.ToString) & CallerInspector.GetText(-599068333) & MySqlHelper.EscapeString(ResultsGrid.Item(CallerInspector.GetText(-599071634), ResultsGrid.CurrentCell.RowIndex).Value.ToString) & CallerInspector.GetText(-599068333) & MySqlHelper.EscapeString(Session._remarkOne) & CallerInspector.GetText(-599068333) & MySqlHelper.EscapeString(Convert.ToString(ResultsGrid.Item(CallerInspector.GetText(-599106688), ResultsGrid.CurrentCell.RowIndex).Value)) & CallerInspector.GetText(-599125904), Connection)
                        ' If no row is affected, an error shows for 8 seconds and the method
                        ' returns before the grid row is deleted. The grid, the totals and the
                        ' item fields then stay as they were.
                        If Command.ExecuteNonQuery() = 0 Then
                            TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure(CallerInspector.GetText(-599068389), CallerInspector.GetText(-599068170), CallerInspector.GetText(-599068221), CallerInspector.GetText(-599070168), 1876).Message, CallerInspector.GetText(-599068170), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                            Exit Sub
                        End If
                    End If
                    ' Scale must hold the 1-based number of the selected line, the same number
                    ' shown in the prompt.
                    ResultsGrid.Rows.RemoveAt(Scale - 1)

                    ' These steps undo the insert. With AmountPaid 14 and RemovedPrice 4,
                    ' Discount2 becomes 14 and AmountPaid 10, so in the special discount mode
                    ' RefreshSaleView also takes 4 off BaseAmount.
                    BaseAmount = (BaseAmount - RemovedAmount)
                    Discount2 = AmountPaid
                    AmountPaid = (AmountPaid - RemovedPrice)
                    'tax and service charge
                    If (Balance > 0 And PriceRule = CallerInspector.GetText(-599106991)) Then
                        ' Balance reverses the TaxRate added at insert. The next line clamps
                        ' ItemCount at zero so the count never shows a negative value.
                        ItemCount = (ItemCount - Balance)
                    End If
                    'end tax and service charge
                    If ItemCount < 0 Then ItemCount = 0
                    ' Each RemoveAt(Scale - 1) pulls the next row into the same index, so repeated
                    ' removals delete a run of dependent rows after the removed line. Each check
                    ' reads the row at the grid's current cell. Rows in the text range are dropped
                    ' with no change to the totals. Rows with the other price rule and a positive
                    ' value first have their amounts subtracted. Any other row ends the scan. The
                    ' loop's upper bound is evaluated once, when the loop starts.
                    If PriceRule = CallerInspector.GetText(-599106991) Then
                        If ResultsGrid.Rows.Count > 0 Then
                            CurrentRow = 0
                            For CurrentRow = Scale - 1 To ResultsGrid.Rows.Count - 1
                                PriceRule = ResultsGrid.Item(CallerInspector.GetText(-599106962), ResultsGrid.CurrentCell.RowIndex).Value
                                If (ResultsGrid.Item(CallerInspector.GetText(-599106642), ResultsGrid.CurrentCell.RowIndex).Value >= CallerInspector.GetText(-599107189) And ResultsGrid.Item(CallerInspector.GetText(-599106642), ResultsGrid.CurrentCell.RowIndex).Value <= CallerInspector.GetText(-599107194)) Then
                                    ResultsGrid.Rows.RemoveAt(Scale - 1)
                                ElseIf PriceRule = CallerInspector.GetText(-599070339) And ResultsGrid.Item(CallerInspector.GetText(-599107040), ResultsGrid.CurrentCell.RowIndex).Value > 0 Then
                                    RemovedAmount = ResultsGrid.Item(CallerInspector.GetText(-599107040), ResultsGrid.CurrentCell.RowIndex).Value
                                    RemovedPrice = ResultsGrid.Item(CallerInspector.GetText(-599071423), ResultsGrid.CurrentCell.RowIndex).Value
                                    BaseAmount = (BaseAmount - RemovedAmount)
                                    Discount2 = AmountPaid
                                    AmountPaid = (AmountPaid - RemovedPrice)
                                    ResultsGrid.Rows.RemoveAt(Scale - 1)
                                Else
                                    Exit For
                                End If
                            Next
                        End If

                    End If

                    ' CurrentRow2 is left at count+1. The cart-mode cell move in RefreshSaleView
                    ' is skipped on this path, because Mode2 is still Modify_Sold_Item when it
                    ' runs.
                    LineNumber = ResultsGrid.Rows.Count + 1
                    CurrentRow2 = LineNumber
                    If ResultsGrid.Rows.Count > 0 Then
                        CurrentRow = 0
                        For CurrentRow = Scale - 1 To ResultsGrid.Rows.Count - 1
                            ResultsGrid(0, CurrentRow).Value = Scale
                            Scale += 1
                        Next
                    End If

                Else
                    ' A declined prompt returns to cart mode with IsCleared False and keeps the
                    ' pending item fields.
                    IsPriced = False
                    Mode2 = OrderMode.Cart
                    IsCleared = False
                    Exit Sub
                End If
            Else
                ' A selected row without a matching column leaves Mode2 unchanged and skips the
                ' reset and refresh.
                Exit Sub
            End If
        End If

        ' IsCleared lets RefreshSaleView get past its guard. The defaults that follow set the
        ' multipliers to 1 and several flag fields to one of the two flag texts rather than empty,
        ' so the next line starts from neutral values.
        IsCleared = True
        Category = String.Empty
        Code = String.Empty
        Description = String.Empty
        NetCost = 0
        [End] = 0
        Multiplier = 1
        Factor = 1
        BaseCost = 0
        Credit = 0
        Memo = String.Empty
        Email = String.Empty
        Cost = 0
        Average = 0
        Ceiling = 0
        Floor = 0
        Address = CallerInspector.GetText(-599070339)
        Distance = 0
        City = CallerInspector.GetText(-599103835)
        Brand = CallerInspector.GetText(-599103835)
        Currency = CallerInspector.GetText(-599109261)
        IsPriced = False
        IsActive = False
        Balance2 = 0
        Acceleration = 0
        DiscountRate = 1
        BasePrice = 0
        LineIndex = 0
        Barcode = String.Empty
        Description2 = String.Empty
        Unit = String.Empty
        Score = 0
        Bonus = 0
        Category3 = String.Empty
        Priority = 0
        Filter = CallerInspector.GetText(-599103835)
        Authorizer = String.Empty
        Amount2 = 0
        IsComplete = False
        Elapsed = 0
        IsGiftItem = False
        GiftCode = String.Empty
        Company = String.Empty
        CustomerId = String.Empty
        Channel = CallerInspector.GetText(-599103835)
        Manager = CallerInspector.GetText(-599103835)
        AllowedVariance = 0
        Comment = CallerInspector.GetText(-599103835)
        Allocation = 0
        Reason = CallerInspector.GetText(-599103835)
        Adjustment2 = 0
        Opacity = 0
        Direction = CallerInspector.GetText(-599103835)
        Comment2 = String.Empty
        Note = String.Empty
        CostBase = 0
        Adjustment = 0
        RefreshSaleView(False)
        RecalculateOrderLines()
    End Sub

    ''' <summary>
    ''' This runs only while the button is enabled. After the modal category dialog closes, a
    ''' non-empty Category in cart mode is passed on to ApplyFilter.
    ''' </summary>
    Private Sub OpenDialogHandler(sender As Object, e As EventArgs) Handles ExecuteButton.Click

        If ExecuteButton.Enabled Then

            AppContext.Current.CategoryDialog().ShowDialog()
            If Category <> String.Empty Then
                If Mode2 = OrderMode.Cart Then
                    ApplyFilter(Category)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' The first block runs on every call. The rest needs IsCleared to be True, which
    ''' CommitSaleLine sets just before calling this method.
    ''' </summary>
    Public Sub RefreshSaleView(ByVal forceRefresh As Boolean)
        Try
            If ResultsGrid.RowCount = 0 Then
                SaveButton.Enabled = False
                ExportButton.Enabled = False
                ToolButton24.Enabled = False
                PendingTitleLabel.Visible = False
                StatusCountLabel.Visible = False
                PendingPanel.Visible = False
            Else
                SaveButton.Enabled = True
                ExportButton.Enabled = True
                ToolButton24.Enabled = True
                ' With rows present but a zero BaseAmount, export stays disabled and the pending
                ' panel is hidden. Later in the in-sale layout, a session setting can enable
                ' export again.
                If BaseAmount = 0 Then
                    ExportButton.Enabled = False
                    PendingTitleLabel.Visible = False
                    StatusCountLabel.Visible = False
                    PendingPanel.Visible = False
                End If
            End If

            ' When nothing was committed, only the button states change and the mode returns to
            ' cart. Resetting IsCleared makes the next call stop here until another commit.
            If IsCleared = False Then
                Mode2 = OrderMode.Cart
                Exit Sub
            End If
            IsCleared = False

            ' A pending amount is settled through the payment dialog opened in display mode 10.
            ' Afterwards it is folded into BaseAmount, less Depth in the special discount mode,
            ' and Depth is added to AmountPaid. With BaseAmount 50, PendingAmount 10 and Depth 2,
            ' the result is 58 in that mode and 60 otherwise, and AmountPaid rises by 2.
            If PendingAmount > 0 Then
                AppContext.Current.PaymentDialog()._displayMode = 10
                AppContext.Current.PaymentDialog().ShowDialog()
                Select Case Session.DiscountMode
                    Case CallerInspector.GetText(-599114902)
                        BaseAmount = BaseAmount + PendingAmount - Depth
                    Case Else
                        BaseAmount = BaseAmount + PendingAmount
                End Select
                AmountPaid = AmountPaid + Depth
                PendingAmount = 0
                PendingChange = 0
                Depth = 0
                StatusCountLabel.Text = CallerInspector.GetText(-599106999)
                PendingTitleLabel.Visible = False
                StatusCountLabel.Visible = False
                PendingPanel.Visible = False
            End If

            ' The in-sale layout hides the page navigation and cash buttons. CancelSaleButton
            ' stays available while the main screen is showing reports.
            If AutoRefresh Then
                PrintButton.Text = CallerInspector.GetText(-599068238)
                NextButton.Enabled = False
                PreviousButton.Enabled = False
                FirstPageButton.Enabled = False
                ToolButton22.Enabled = False
                CashButton.Enabled = False
                If Not AppContext.Current.MainScreen()._showReports Then
                    CancelSaleButton.Enabled = False
                End If
                NextButton.Visible = False
                PreviousButton.Visible = False
                FirstPageButton.Visible = False
                ToolButton22.Visible = False
                CashButton.Visible = False
                If Not AppContext.Current.MainScreen()._showReports Then
                    CancelSaleButton.Visible = False
                    ToolButton24.Visible = True
                End If
                If BaseAmount = 0 And AppContext.Current.MainScreen().SessionText084 = CallerInspector.GetText(-599109261) And ResultsGrid.RowCount > 0 Then
                    ExportButton.Enabled = True
                End If
                If AppContext.Current.MainScreen().CurrentState = TransactionKind.Till Then
                    TillModeButton.Visible = True
                End If
            End If

            ' AmountPaid - Discount2 is the change in AmountPaid from the last commit: plus the
            ' added line's Amount, or minus the removed line's price.
            If Session.DiscountMode = CallerInspector.GetText(-599114902) Then
                BaseAmount = BaseAmount + AmountPaid - Discount2
            End If
            PaidLabel.Text = Format(AmountPaid, CallerInspector.GetText(-599067336))

            ' Both state groups fill the same two labels. Any other state leaves them unchanged.
            Select Case AppContext.Current.MainScreen().CurrentState
                Case TransactionKind.Till, TransactionKind.Kiosk, TransactionKind.Delivery, TransactionKind.Takeaway, TransactionKind.FoodCourt
                    PageLabel.Text = Format(BaseAmount, CallerInspector.GetText(-599067336))
                    TotalLabel.Text = CStr(ItemCount)
                Case TransactionKind.TillRefund, TransactionKind.KioskRefund, TransactionKind.DeliveryRefund
                    PageLabel.Text = Format(BaseAmount, CallerInspector.GetText(-599067336))
                    TotalLabel.Text = CStr(ItemCount)
            End Select

            ResultsGrid.Focus()
            ' An empty grid clears the item image on this form and hides it on the customer
            ' display.
            If ResultsGrid.RowCount = 0 Then
                LogoPictureBox.ImageLocation = String.Empty
                ImagePath = String.Empty
                AppContext.Current.CustomerDisplay().ImagePanel.Visible = False
            End If
            If ResultsGrid.RowCount > 0 Then
                ResultsGrid.PerformLayout()
                ' The customer display's grid follows the same row only when Level is non-zero.
                If Mode2 = OrderMode.Cart Then
                    ResultsGrid.CurrentCell = ResultsGrid(2, CurrentRow2)
                    If Level <> 0 Then
                        AppContext.Current.CustomerDisplay().OrderGrid.CurrentCell = AppContext.Current.CustomerDisplay().OrderGrid(1, CurrentRow2)
                    End If
                End If
                ' ImageLocation is reassigned only when the selected row's image path changes, so
                ' the picture does not reload on every refresh.
                If ResultsGrid.Item(CallerInspector.GetText(-599071724), ResultsGrid.CurrentCell.RowIndex).Value <> ImagePath Then
                    ImagePath = ResultsGrid.Item(CallerInspector.GetText(-599071724), ResultsGrid.CurrentCell.RowIndex).Value
                    LogoPictureBox.ImageLocation = ImagePath
                End If
            End If

            With AppContext.Current.CustomerDisplay()
                .TotalLabel.Text = PageLabel.Text
                .ItemPictureBox.ImageLocation = ImagePath
            End With
            ' DoEvents lets queued paint and input messages run before the mode returns to cart.
            Application.DoEvents()
            Mode2 = OrderMode.Cart
        Catch ex As Exception
            ' A failure anywhere above sets HasFailed and shows the captured message for 8
            ' seconds. The Finally block then passes the exception to Capture again.
            Try
                HasFailed = True
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, CallerInspector.GetText(-599068252), CallerInspector.GetText(-599070168), 2128, String.Empty, String.Empty, String.Empty, -1, False).Message, CallerInspector.GetText(-599108233) & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex, CallerInspector.GetText(-599068252), CallerInspector.GetText(-599070168), 2130, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' AutoRefresh chooses the path. When it is False, reports mode goes straight back to Till.
    ''' Otherwise a session check and a confirmation come first, then TryApplyChangeByIdAlt. When it
    ''' is True, a different check and confirmation lead to RunPrintJob and TryApplyChangeById.
    ''' </summary>
    Private Sub OnCloseClicked(sender As Object, e As EventArgs) Handles PrintButton.Click

        If PrintButton.Enabled And PrintButton.Visible Then
            With AppContext.Current.MainScreen()
                If AutoRefresh = False Then
                    If ._showReports = True Then
                        .RepeatMenu = True
                        .CurrentState = TransactionKind.Till
                        ._showReports = False
                        Me.Close()
                        Exit Sub
                    ElseIf .SessionText117 = CallerInspector.GetText(-599103835) Then
                        TimedMessageBox.ShowTimedMessageBox(CallerInspector.GetText(-599068278), CallerInspector.GetText(-599068646), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                        Exit Sub
                    ElseIf TimedMessageBox.ShowTimedMessageBox(CallerInspector.GetText(-599068667), CallerInspector.GetText(-599123888), MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) = Windows.Forms.DialogResult.No Then
                        Exit Sub
                    End If

                    ' If the change is not applied, the form closes without updating the main
                    ' screen's menu and report flags.
                    If Session.TryApplyChangeByIdAlt(AppConfig.SettingText02, AppConfig.SettingNumber01) = False Then
                        Me.Close()
                        Exit Sub
                    End If

                    .RepeatMenu = False
                    ._showReports = False
                    ._showStatistics = False
                    Me.Close()
                    Exit Sub
                End If

                If .SessionText116 = CallerInspector.GetText(-599103835) Then
                    TimedMessageBox.ShowTimedMessageBox(CallerInspector.GetText(-599068430), CallerInspector.GetText(-599068646), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                    Exit Sub
                ElseIf TimedMessageBox.ShowTimedMessageBox(CallerInspector.GetText(-599068541), CallerInspector.GetText(-599064726), MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If

                RunPrintJob(True)

                ' On failure the form closes without setting RepeatMenu or switching the state
                ' back to Till.
                If Session.TryApplyChangeById(AppConfig.SettingText02, AppConfig.SettingNumber01) = False Then
                    Me.Close()
                    Exit Sub
                End If

                .RepeatMenu = True
                ._showReports = False
                .CurrentState = TransactionKind.Till

                Me.Close()
            End With
        End If
    End Sub

    ''' <summary>
    ''' The flag drops a call that arrives while ProcessItemEntry is still running, for example
    ''' through message processing, rather than queuing it. Finally clears the flag even if
    ''' ProcessItemEntry throws.
    ''' </summary>
    Private Sub ApplyFilter(ByVal itemText As String)
        If _isFilterRunning = True Then Exit Sub
        _isFilterRunning = True
        Try
            ProcessItemEntry(itemText)
        Finally
            _isFilterRunning = False
        End Try
    End Sub
End Class
