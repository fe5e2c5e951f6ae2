' Looks up a scanned or typed item code and turns it into a priced sale line, then handles the
' buttons that leave the sales screen, open the layby and tender dialogs, and flash the status
' label. ProcessItemEntry clears its item fields, has Session fill them through ProcessOrderLine,
' runs price, margin, rate and credit-limit checks, and hands the result to CommitSaleLine. The
' other handlers mostly set MainForm3.CurrentState together with the RepeatMenu, _showReports and
' _showStatistics flags before closing or hiding the form. MainForm3 reads those flags once the
' form is gone. RefreshPending and ReceiptPending are left set here for other code to act on.
Imports MySql.Data.MySqlClient
Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports
Imports System.Drawing
Imports System.Drawing.Printing

Partial Public NotInheritable Class SalesForm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds one sale line from itemCode. Each exit path before a line is committed or added
    ''' leaves RefreshPending False, because it is cleared on entry and set True only when
    ''' TryAddItem succeeds or just before CommitSaleLine runs.
    ''' </summary>
    Private Sub ProcessItemEntry(ByVal itemCode As String)
        Dim lineValue As Double
        RefreshPending = False
        ' A CurrentState of zero stops entry with a warning before any database work is done.
        If AppContext.Current.MainForm3.CurrentState = 0 Then
            MsgBox(CallerInspector.GetText(-599064729), MsgBoxStyle.Exclamation, CallerInspector.GetText(-599064793))
            Exit Sub
        End If
        ' Only OrderMode.Sale is handled. In any other Mode2 the method does nothing beyond
        ' clearing RefreshPending.
        If Mode2 = OrderMode.Sale Then
            Dim mainState As MainForm3
            Dim qtyText As String
            Dim maxDiscount As Double
            Dim previousBasePrice As Double
            Try
                ' Both connections are checked before any lookup. If either fails, the captured
                ' diagnostic message is shown after the fixed text and entry stops with no field
                ' changed.
                ConnectionGuard.EnsureConnected(LocalConnection)
                ConnectionGuard.EnsureConnected(ReaderConnection)
            Catch ex As System.Exception
                TimedMessageBox.ShowTimedMessageBox(CallerInspector.GetText(-599064581) & Environment.NewLine & Environment.NewLine & AppErrorDiagnostics.Capture(ex, CallerInspector.GetText(-599064965), CallerInspector.GetText(-599070168), 2232, String.Empty, String.Empty, String.Empty, -1L, False).Message, CallerInspector.GetText(-599064992), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 0)
                Exit Sub
            End Try

            ' Resets every item field before the lookup, so a value left from the previous item
            ' cannot reach the checks below if the lookup does not supply it. Several text fields
            ' start from looked-up texts rather than String.Empty.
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
            CostBase = 0
            Adjustment = 0

            ' Runs against the local connection with the same site code and item code before
            ' ProcessOrderLine. Its outcome is not checked here.
            Session.TryReadWithConnection(Session.SiteCode, itemCode, LocalConnection, itemCode)

            ' ProcessOrderLine returns whether the item can be sold and receives every item field
            ' the pricing below reads. When it returns False and the session is open, nothing
            ' further happens and no line is added.
            If Not Session.ProcessOrderLine(Session.SiteCode, itemCode, AppContext.Current.MainForm3.CurrentState, OrderType, LocalConnection, ReaderConnection, AppContext.Current.MainForm3.SessionText074, Category, Code, Description, NetCost, [End], Multiplier, Factor, Unit, BaseCost, Credit, Cost, Average, Ceiling, BasePrice, Allocation, Floor, Address, Distance, City, Brand, Currency, IsPriced, IsActive, Balance2, Acceleration, LineIndex, ImagePath, Category3, Priority, Filter, Authorizer, Amount2, DiscountRate, IsComplete, Elapsed, Barcode, Description2, IsGiftItem, GiftCode, IsFeatured, Channel, Manager, AllowedVariance, Comment, Reason, Adjustment2, Direction, Comment2) Then
                ' With the session not open, four beeps come first. SettingText34 then picks one
                ' of three paths: a restriction form whose answer is read through DialogAccepted,
                ' a direct call to OpenDialogHandler, or the restriction form shown with a fixed
                ' message.
                If Not Session.GetIsOpen() Then
                    Beep()
                    Beep()
                    Beep()
                    Beep()
                    If AppConfig.SettingText34 = CallerInspector.GetText(-599065014) Then
                        DialogAccepted = False
                        AppContext.Current.RestrictionForm.ShowDialog()
                        ' A refusal in the restriction form runs OpenDialogHandler. An accepted
                        ' form also ends the method, because the pricing branch belongs to the
                        ' Else side.
                        If Not DialogAccepted Then
                            OpenDialogHandler(ExecuteButton, Nothing)
                            Exit Sub
                        End If
                    ElseIf AppConfig.SettingText34 = CallerInspector.GetText(-599067535) Then
                        OpenDialogHandler(ExecuteButton, Nothing)
                        Exit Sub
                    Else
                        AppContext.Current.RestrictionForm.MessageLabel.Text = CallerInspector.GetText(-599065022)
                        AppContext.Current.RestrictionForm.ShowDialog()
                        Exit Sub
                    End If
                End If
            Else
                mainState = AppContext.Current.MainForm3
                With mainState
                    ' The duplicate check applies only to the six listed transaction kinds, and
                    ' only while SessionText020 matches. CheckDuplicate returning True abandons
                    ' the entry.
                    If (.CurrentState = TransactionKind.Wholesale _
                       Or .CurrentState = TransactionKind.ChargeSale _
                       Or .CurrentState = TransactionKind.Deposit _
                       Or .CurrentState = TransactionKind.AccountSale _
                       Or .CurrentState = TransactionKind.Refund _
                       Or .CurrentState = TransactionKind.Quote) AndAlso .SessionText020 = CallerInspector.GetText(-599103835) Then
                        If CheckDuplicate(Category, itemCode) = True Then Exit Sub
                    End If

                    ' When SessionText087 matches and TryAddItem succeeds, the item is taken as
                    ' handled elsewhere. The pricing checks and CommitSaleLine are skipped, but
                    ' RefreshPending is still raised.
                    If .SessionText087 = CallerInspector.GetText(-599109261) AndAlso TryAddItem(Category, itemCode) Then
                        RefreshPending = True
                        Exit Sub
                    End If
                End With
                mainState = Nothing

                LogoPictureBox.ImageLocation = ImagePath

                ' A matching Direction negates the rate. The sign then carries through TaxRate
                ' into Discount, so with DiscountRate 2 and Cost 50 the line Discount becomes -100
                ' instead of 100.
                If Direction = CallerInspector.GetText(-599109261) Then
                    DiscountRate = DiscountRate * -1
                End If
                ' Company and CustomerId come from the MainForm3 session texts when SessionText079
                ' matches. Otherwise they come from the Session remarks, but only under the
                ' ConnectionString condition. If neither holds, both keep their earlier values.
                If AppContext.Current.MainForm3.SessionText079 = CallerInspector.GetText(-599109261) Then
                    Company = AppContext.Current.MainForm3.SessionText080
                    CustomerId = AppContext.Current.MainForm3.SessionText081
                ElseIf ConnectionString = CallerInspector.GetText(-599070339) And AppContext.Current.MainForm3.SessionText079 = CallerInspector.GetText(-599103835) Then
                    Company = Session._remarkOne
                    CustomerId = Session._remarkTwo
                End If

                ' A matching Filter means the price is typed in. Text that is not numeric, or a
                ' value of zero or less, aborts the entry before any line is built.
                If Filter = CallerInspector.GetText(-599109261) Then
                    qtyText = CStr(0)
                    Me.TopMost = False
                    qtyText = InputBox(String.Empty, CallerInspector.GetText(-599065070))
                    Me.Top = -1
                    If Not IsNumeric(qtyText) Then
                        TimedMessageBox.ShowTimedMessageBox(CallerInspector.GetText(-599064836), CallerInspector.GetText(-599064895), MessageBoxButtons.OK, MessageBoxIcon.Error, 0)
                        Exit Sub
                    End If
                    Cost = Format(CDbl(qtyText), CallerInspector.GetText(-599106999))
                    If Cost <= 0 Then
                        TimedMessageBox.ShowTimedMessageBox(CallerInspector.GetText(-599064901), CallerInspector.GetText(-599064895), MessageBoxButtons.OK, MessageBoxIcon.Error, 0)
                        Exit Sub
                    End If

                    ' The two DiscountMode branches derive Score and Bonus from the typed price in
                    ' opposite directions. Ignoring the Format pattern, with Cost 115 and Distance
                    ' 15, the matching mode gives Bonus 115 and Score 115/1.15 = 100. The other
                    ' mode gives Score 115 and Bonus 115*1.15 = 132.25.
                    If Session.DiscountMode = CallerInspector.GetText(-599116748) Then
                        Bonus = Format(Cost, CallerInspector.GetText(-599106999))
                        Score = Format(Bonus / (1 + Distance / 100), CallerInspector.GetText(-599106999))
                        Average = Score
                    Else
                        Score = Format(Cost, CallerInspector.GetText(-599106999))
                        Bonus = Format(Score * (1 + Distance / 100), CallerInspector.GetText(-599106999))
                        Ceiling = Bonus
                    End If

                    ' Applies the Amount2 percentage on the same basis. Continuing the matching
                    ' mode with Amount2 10, [End] = 115*0.9 = 103.5 and NetCost = 103.5/1.15 = 90.
                    If Session.DiscountMode = CallerInspector.GetText(-599116748) Then
                        [End] = Format(Bonus * (1 - Amount2 / 100), CallerInspector.GetText(-599106999))
                        NetCost = Format([End] / (1 + Distance / 100), CallerInspector.GetText(-599106999))
                    Else
                        NetCost = Format(Score * (1 - Amount2 / 100), CallerInspector.GetText(-599106999))
                        [End] = Format(NetCost * (1 + Distance / 100), CallerInspector.GetText(-599106999))
                    End If

                    ' Derives the largest percentage that the typed price still allows over
                    ' NetCost, plus a 0.2 margin. With Score 100 and NetCost 90 that is 10.2, so
                    ' an Amount2 of 10 passes and 10.5 is refused. A matching Authorizer skips the
                    ' check.
                    maxDiscount = Format(((Score - NetCost) / Score) * 100, CallerInspector.GetText(-599106999))
                    maxDiscount = maxDiscount + 0.2
                    If Amount2 > maxDiscount And Authorizer <> CallerInspector.GetText(-599067535) Then
                        TimedMessageBox.ShowTimedMessageBox(CallerInspector.GetText(-599065218) & Format(Amount2, CallerInspector.GetText(-599106999)).ToString & CallerInspector.GetText(-599065273), CallerInspector.GetText(-599065296), MessageBoxButtons.OK, MessageBoxIcon.Error, 0)
                        Exit Sub
                    End If
                End If

                ' The check applies only with Brand and Direction matching, and outside the
                ' Cancelled, Deposit and Wholesale kinds. It refuses the item when Average less
                ' BasePrice falls below NetCost. For a typed price in the matching mode, Average
                ' was just set to Score.
                If Brand = CallerInspector.GetText(-599103835) And Direction = CallerInspector.GetText(-599103835) And (Not AppContext.Current.MainForm3.CurrentState = TransactionKind.Cancelled And Not AppContext.Current.MainForm3.CurrentState = TransactionKind.Deposit And Not AppContext.Current.MainForm3.CurrentState = TransactionKind.Wholesale) Then
                    If (Average - BasePrice) < NetCost Then
                        TimedMessageBox.ShowTimedMessageBox(CallerInspector.GetText(-599065311), CallerInspector.GetText(-599065113) & Category & CallerInspector.GetText(-599116338) & Code, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                        Exit Sub
                    End If
                End If
                ' Adds AllowedVariance percent onto NetCost and compares the recomputed Score
                ' against it. With NetCost 90 and AllowedVariance 10 the floor is 99, so a Score
                ' of 98 blocks the item with an 8-second message.
                If Brand = CallerInspector.GetText(-599103835) And Direction = CallerInspector.GetText(-599103835) And AllowedVariance > 0 And (Not AppContext.Current.MainForm3.CurrentState = TransactionKind.Cancelled And Not AppContext.Current.MainForm3.CurrentState = TransactionKind.Deposit And Not AppContext.Current.MainForm3.CurrentState = TransactionKind.Wholesale) Then
                    Subtotal = NetCost * (1 + AllowedVariance / 100)
                    Subtotal = Format(Subtotal, CallerInspector.GetText(-599106999))
                    If Session.DiscountMode = CallerInspector.GetText(-599116748) Then
                        Bonus = Format(Cost - BasePrice, CallerInspector.GetText(-599106999))
                        Score = Format(Bonus / (1 + Distance / 100), CallerInspector.GetText(-599106999))
                    Else
                        Score = Format(Cost - BasePrice, CallerInspector.GetText(-599106999))
                        Bonus = Format(Score * (1 + Distance / 100), CallerInspector.GetText(-599106999))
                    End If
                    ' Score goes through Format, then Decimal, then Double before the comparison,
                    ' so both sides are compared after the same formatting.
                    If Convert.ToDouble(CDec(Format(Score, CallerInspector.GetText(-599106999)))) < Subtotal Then
                        TimedMessageBox.ShowTimedMessageBox(CallerInspector.GetText(-599065141), CallerInspector.GetText(-599065113) & Category & CallerInspector.GetText(-599116338) & Code, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                        Exit Sub
                    End If
                End If

                ' DiscountRate may not exceed Credit when Currency, City and Direction all match.
                ' Refund and Quote are exempt, and so are the three kinds excluded above.
                If Currency = CallerInspector.GetText(-599103835) And (City = CallerInspector.GetText(-599103835) And Direction = CallerInspector.GetText(-599103835)) And (Not AppContext.Current.MainForm3.CurrentState = TransactionKind.Cancelled And Not AppContext.Current.MainForm3.CurrentState = TransactionKind.Deposit And Not AppContext.Current.MainForm3.CurrentState = TransactionKind.Wholesale) Then
                    If DiscountRate > Credit AndAlso Not (AppContext.Current.MainForm3.CurrentState = TransactionKind.Refund Or AppContext.Current.MainForm3.CurrentState = TransactionKind.Quote) Then
                        TimedMessageBox.ShowTimedMessageBox(CallerInspector.GetText(-599065479), CallerInspector.GetText(-599065113) & Category & CallerInspector.GetText(-599116338) & Code, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                        Exit Sub
                    End If
                End If

                ' TaxRate keeps the possibly negated DiscountRate. It is used below as the
                ' multiplier for Discount.
                TaxRate = DiscountRate
                ' When IsComplete is set, BasePrice is scaled by DiscountRate and Discount is
                ' Elapsed less that scaled value. previousBasePrice keeps the unscaled amount so
                ' Score and Bonus still subtract the original BasePrice. For example, BasePrice 5
                ' with rate 2 gives 10, and with Elapsed 115 Discount is 105.
                If IsComplete = True Then
                    previousBasePrice = BasePrice
                    BasePrice = Format(BasePrice * DiscountRate, CallerInspector.GetText(-599106999))
                    Discount = Elapsed - BasePrice

                    ' Amount is either the Distance share already inside the value or Distance
                    ' percent added on top. Any other mode gives zero. With Elapsed less BasePrice
                    ' at 115 and Distance 15, the first mode gives 115/115*15 = 15. With a value
                    ' of 100 the second mode gives 100*0.15 = 15.
                    If Session.DiscountMode = CallerInspector.GetText(-599116748) Then
                        Amount = (Elapsed - BasePrice) / (100 + Distance) * Distance
                    ElseIf Session.DiscountMode = CallerInspector.GetText(-599114902) Then
                        Amount = (Elapsed - BasePrice) * (Distance / 100)
                    Else
                        Amount = 0
                    End If
                    Amount = Format(Amount, CallerInspector.GetText(-599106999))

                    If Session.DiscountMode = CallerInspector.GetText(-599116748) Then
                        Bonus = Format(Cost - previousBasePrice, CallerInspector.GetText(-599106999))
                        Score = Format(Bonus / (1 + Distance / 100), CallerInspector.GetText(-599106999))
                    Else
                        Score = Format(Cost - previousBasePrice, CallerInspector.GetText(-599106999))
                        Bonus = Format(Score * (1 + Distance / 100), CallerInspector.GetText(-599106999))
                    End If
                Else
                    ' Without IsComplete, Discount is TaxRate times Cost less BasePrice. For Cost
                    ' 115, BasePrice 0 and rate 2 that is 230. In the matching mode lineValue is
                    ' also 230 and Amount is 230/115*15 = 30.
                    Discount = Cost
                    Discount = TaxRate * (Cost - BasePrice)
                    Discount = Format(Discount, CallerInspector.GetText(-599106999))
                    If Session.DiscountMode = CallerInspector.GetText(-599116748) Then
                        lineValue = Format((Cost - BasePrice) * DiscountRate, CallerInspector.GetText(-599106999))
                        Amount = lineValue / (100 + Distance) * Distance
                    ElseIf Session.DiscountMode = CallerInspector.GetText(-599114902) Then
                        lineValue = Format((Cost - BasePrice) * DiscountRate, CallerInspector.GetText(-599106999))
                        Amount = lineValue * (Distance / 100)
                    Else
                        Amount = 0
                    End If
                    Amount = Format(Amount, CallerInspector.GetText(-599106999))

                    If Session.DiscountMode = CallerInspector.GetText(-599116748) Then
                        Bonus = Format(Cost - BasePrice, CallerInspector.GetText(-599106999))
                        Score = Format(Bonus / (1 + Distance / 100), CallerInspector.GetText(-599106999))
                    Else
                        Score = Format(Cost - BasePrice, CallerInspector.GetText(-599106999))
                        Bonus = Format(Score * (1 + Distance / 100), CallerInspector.GetText(-599106999))
                    End If
                End If

                ' For ChargeSale the projected total is BaseAmount plus this line's Discount, plus
                ' Amount in the second DiscountMode. It is checked against Session.Interest after
                ' adding Session.Charge.
                If AppContext.Current.MainForm3.CurrentState = TransactionKind.ChargeSale Then
                    If Mode2 = OrderMode.Sale Then
                        lineValue = CDbl(BaseAmount) + Discount
                    End If
                    If Session.DiscountMode = CallerInspector.GetText(-599114902) Then
                        If Mode2 = OrderMode.Sale Then
                            lineValue = lineValue + CDbl(Amount)
                        End If
                    End If
                    ' Going over the limit warns under either of two plans. Only the first plan
                    ' stops the entry; the other lets the line be committed after the warning.
                    If Session.Charge + lineValue > Session.Interest Then
                        If Session.Plan = CallerInspector.GetText(-599070339) Or Session.Plan = CallerInspector.GetText(-599067351) Then
                            TimedMessageBox.ShowTimedMessageBox(CallerInspector.GetText(-599067359), CallerInspector.GetText(-599067391), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                            If Session.Plan = CallerInspector.GetText(-599070339) Then
                                Exit Sub
                            End If
                        End If
                    End If
                End If

                ' Category is compared as a string against two bounds. Inside that range the line
                ' is a note-style item: Code becomes DefaultNote, or is typed in when
                ' NeedsNoteInput is set and then cut to 50 characters.
                If Category >= CallerInspector.GetText(-599107189) And Category <= CallerInspector.GetText(-599107194) Then
                    Code = DefaultNote
                    If NeedsNoteInput Then
                        Me.TopMost = False
                        Code = InputBox(String.Empty, CallerInspector.GetText(-599065569))
                        Me.Top = -1
                        Code = Strings.Left(Code, 50)
                    End If
                    ' NeedsNoteInput is cleared, so the prompt appears for one note line only. The
                    ' pricing and lookup fields are then cleared so CommitSaleLine records the
                    ' note with zero rate, cost and no image or customer data.
                    NeedsNoteInput = False
                    Currency = CallerInspector.GetText(-599103835)
                    IsPriced = False
                    Barcode = String.Empty
                    Description2 = String.Empty
                    DiscountRate = 0
                    Cost = 0
                    Average = 0
                    Ceiling = 0
                    Unit = String.Empty
                    ImagePath = String.Empty
                    Category3 = String.Empty
                    Address = String.Empty
                    City = CallerInspector.GetText(-599103835)
                    Brand = CallerInspector.GetText(-599103835)
                    Channel = CallerInspector.GetText(-599103835)
                    Company = String.Empty
                    CustomerId = String.Empty
                    Allocation = 0
                    Reason = CallerInspector.GetText(-599103835)
                    Direction = CallerInspector.GetText(-599103835)
                    RefreshPending = True
                    CommitSaleLine()
                    Exit Sub
                Else
                    ' Regular items reach CommitSaleLine with all the fields computed above.
                    ' RefreshPending is raised first.
                    RefreshPending = True
                    CommitSaleLine()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only acts while the Previous button is both enabled and visible. The warning for the Open or
    ''' None state does not stop the rest from running.
    ''' </summary>
    Private Sub CloseForm(ByVal sender As Object, ByVal e As System.EventArgs) Handles PreviousButton.Click
        If PreviousButton.Enabled = True And PreviousButton.Visible = True Then
            Dim mainState As MainForm3
            mainState = AppContext.Current.MainForm3
            If mainState.CurrentState = TransactionKind.Open Or mainState.CurrentState = TransactionKind.None Then
                TimedMessageBox.ShowTimedMessageBox(CallerInspector.GetText(-599065594), CallerInspector.GetText(-599065389), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
            End If

            ' Flips between Cancelled and Open, so pressing the button while in Cancelled returns
            ' to Open. Any other state moves to Cancelled.
            If mainState.CurrentState = TransactionKind.Cancelled Then
                mainState.CurrentState = TransactionKind.Open
            Else
                mainState.CurrentState = TransactionKind.Cancelled
            End If
            ' RepeatMenu True with reports and statistics off, and _isDisabled set, is what
            ' MainForm3 is left with after this form closes.
            mainState.RepeatMenu = True
            mainState._showReports = False
            mainState._showStatistics = False
            mainState._isDisabled = True
            mainState = Nothing
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Blanks the customer display and enters LoggingOut before showing the exit dialog.
    ''' ExitRequested is read once the dialog has closed.
    ''' </summary>
    Private Sub HandleLogout(ByVal sender As Object, ByVal e As System.EventArgs) Handles FirstPageButton.Click
        If FirstPageButton.Enabled = True Then
            With AppContext.Current.CustomerDisplayForm
                .HeaderLabel.Text = CallerInspector.GetText(-599065404)
                .ItemLabel.Visible = False
                .PriceLabel.Visible = False
                .QuantityLabel.Visible = False
                .SubtotalLabel.Visible = False
            End With
            AppContext.Current.MainForm3.CurrentState = TransactionKind.LoggingOut
            Me.Hide()
            AppContext.Current.ExitDialog.ShowDialog()
            If ExitRequested = True Then
                ' If TryApplyChangeByIdAlt fails, the form closes without resetting the MainForm3
                ' flags, so they keep the values they had on entry.
                If Not Session.TryApplyChangeByIdAlt(AppConfig.SettingText02, AppConfig.SettingNumber01) Then
                    Me.Close()
                    Exit Sub
                End If
                AppContext.Current.MainForm3.RepeatMenu = False
                AppContext.Current.MainForm3._showReports = False
                AppContext.Current.MainForm3._showStatistics = False
                Me.Close()
                Exit Sub
            ElseIf AppContext.Current.MainForm3.CurrentState = TransactionKind.Completed Then
                AppContext.Current.ExportDialog.ShowDialog()
                Me.Hide()
                If IsExporting = True Then
                    If Not Session.TryApplyChangeByIdAlt(AppConfig.SettingText02, AppConfig.SettingNumber01) Then
                        Me.Close()
                        Exit Sub
                    End If
                    AppContext.Current.MainForm3.RepeatMenu = False
                    AppContext.Current.MainForm3._showReports = False
                    AppContext.Current.MainForm3._showStatistics = False
                    Me.Close()
                    Exit Sub
                End If
            End If
            ' Any path that does not leave the session returns MainForm3 to Open with the menu
            ' repeating.
            With AppContext.Current.MainForm3
                .RepeatMenu = True
                ._showReports = False
                ._showStatistics = False
                .CurrentState = TransactionKind.Open
            End With
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Sets the Layby state before the customer display is blanked and the layby dialog is shown.
    ''' Whatever that dialog does, the state is put back to Open and the form closes afterwards.
    ''' </summary>
    Public Sub ShowSecondaryDialog(ByVal sender As Object, ByVal e As System.EventArgs) Handles NextButton.Click
        If NextButton.Enabled = True Then
            AppContext.Current.MainForm3.CurrentState = TransactionKind.Layby
            With AppContext.Current.CustomerDisplayForm
                .HeaderLabel.Text = CallerInspector.GetText(-599065404)
                .ItemLabel.Visible = False
                .PriceLabel.Visible = False
                .QuantityLabel.Visible = False
                .SubtotalLabel.Visible = False
            End With
            Me.Hide()
            AppContext.Current.LaybyDialog.ShowDialog()
            With AppContext.Current.MainForm3
                .RepeatMenu = True
                ._showReports = False
                ._showStatistics = False
                .CurrentState = TransactionKind.Open
                Me.Close()
            End With

        End If
    End Sub

    ''' <summary>
    ''' Each AutoRefreshTimer tick switches StatusLabel between red and black, making it flash while
    ''' the timer runs. HandleCompleteSale stops the timer and leaves the label black.
    ''' </summary>
    Private Sub ToggleHighlight(ByVal sender As Object, ByVal e As System.EventArgs) Handles AutoRefreshTimer.Tick
        If StatusLabel.ForeColor = Color.Red Then
            StatusLabel.ForeColor = Color.Black
        Else
            StatusLabel.ForeColor = Color.Red
        End If
    End Sub


    ''' <summary>
    ''' Runs the tender dialog and then chooses between closing the form and switching it to the
    ''' receipt view. The choice depends on the transaction kind and on whether _showReports is
    ''' still True after the dialog.
    ''' </summary>
    Private Sub HandleCompleteSale(ByVal sender As Object, ByVal e As System.EventArgs)
        If CashButton.Enabled = True And CashButton.Visible = True Then
            AutoRefreshTimer.Enabled = False
            StatusLabel.ForeColor = Color.Black
            StatusLabel.Text = CallerInspector.GetText(-599065420)
            ' _showReports is raised just before the tender dialog, so a False value afterwards
            ' means the flag was cleared while the dialog was open.
            AppContext.Current.MainForm3._showReports = True
            AppContext.Current.TenderDialog.ShowDialog()
            Dim mainState As MainForm3
            mainState = AppContext.Current.MainForm3

            ' In Visual Basic, And binds tighter than Or. The form closes when the state is none
            ' of the seven kinds, or when _showReports is now False. For example, a Refund with
            ' _showReports still True falls through to the receipt view.
            If Not mainState.CurrentState = TransactionKind.AccountSale _
                And Not mainState.CurrentState = TransactionKind.Deposit _
                And Not mainState.CurrentState = TransactionKind.ChargeSale _
                And Not mainState.CurrentState = TransactionKind.Wholesale _
                And Not mainState.CurrentState = TransactionKind.Transfer _
                And Not mainState.CurrentState = TransactionKind.Refund _
                And Not mainState.CurrentState = TransactionKind.Quote _
                Or Not mainState._showReports Then
                Dim closingState As MainForm3
                closingState = AppContext.Current.MainForm3
                ' A Closed state keeps its state and only sets RepeatMenu. Any other state is
                ' reset to Open with reports and statistics turned off.
                If closingState.CurrentState = TransactionKind.Closed Then
                    closingState.RepeatMenu = True
                    Me.Close()
                    Exit Sub
                End If
                closingState.RepeatMenu = True
                closingState._showReports = False
                closingState._showStatistics = False
                closingState.CurrentState = TransactionKind.Open
                closingState = Nothing
                Me.Close()
                Exit Sub
            End If

            With AppContext.Current.CustomerDisplayForm
                .OperatorLabel.Text = Session.KeyValue
                .OperatorLabel.Visible = True
            End With

            ' AccountSale and ChargeSale share one view. With a Session remark set, the customer
            ' button shows the second remark and is disabled. Include-details is turned on and the
            ' view refreshes.
            Select Case mainState.CurrentState
                Case TransactionKind.AccountSale, TransactionKind.ChargeSale
                    StatusLabel.Text = CallerInspector.GetText(-599065807) & Session.KeyValue & CallerInspector.GetText(-599104783)
                    StatusLabel.ForeColor = Color.Black
                    StatusLabel.Font = FontFactory.CreateFont(Me, StatusLabel, CallerInspector.GetText(-599071230), 14, Drawing.FontStyle.Bold, GraphicsUnit.Point, 0)
                    If Session._remarkOne <> String.Empty Then
                        ToolButton21.Font = FontFactory.CreateFont(Me, ToolButton21, CallerInspector.GetText(-599125223), 11, Drawing.FontStyle.Bold, GraphicsUnit.Point, 0)
                        ToolButton21.Text = CallerInspector.GetText(-599065739) & Session._remarkTwo
                        ToolButton21.Enabled = False
                    End If
                    Session.IncludeDetails = True
                    Session.Operator2 = Session.Grade
                    AutoRefresh = True
                    IsCleared = True
                    SaveButton.Visible = False
                    RefreshSaleView(True)

                Case TransactionKind.Quote
                    Select Case OrderType
                        Case OrderMode.Sale
                            StatusLabel.Text = CallerInspector.GetText(-599065433) & Session.KeyValue & CallerInspector.GetText(-599104783)
                            StatusLabel.ForeColor = Color.Black
                            StatusLabel.Font = FontFactory.CreateFont(Me, StatusLabel, CallerInspector.GetText(-599071230), 14, Drawing.FontStyle.Bold, GraphicsUnit.Point, 0)

                        Case OrderMode.Deposit
                            StatusLabel.Text = CallerInspector.GetText(-599065459) & Session.KeyValue & CallerInspector.GetText(-599104783)
                            StatusLabel.ForeColor = Color.Black
                            StatusLabel.Font = FontFactory.CreateFont(Me, StatusLabel, CallerInspector.GetText(-599071230), 14, Drawing.FontStyle.Bold, GraphicsUnit.Point, 0)
                            If Session._remarkOne <> String.Empty Then
                                ToolButton21.Font = FontFactory.CreateFont(Me, ToolButton21, CallerInspector.GetText(-599125223), 11, Drawing.FontStyle.Bold, GraphicsUnit.Point, 0)
                                ToolButton21.Text = CallerInspector.GetText(-599065739) & Session._remarkTwo
                                ToolButton21.Enabled = False
                            End If
                            AutoRefresh = True
                            IsCleared = True

                            SaveButton.Visible = False
                            RefreshSaleView(True)

                        ' The Payment order type hides and disables every navigation button, then
                        ' prints through RunPrintJob(False) and confirms the payment at once. It
                        ' exits before the shared clean-up and receipt steps below.
                        Case OrderMode.Payment
                            StatusLabel.Text = CallerInspector.GetText(-599065758) & Session.KeyValue & CallerInspector.GetText(-599104783)
                            StatusLabel.ForeColor = Color.Black
                            StatusLabel.Font = FontFactory.CreateFont(Me, StatusLabel, CallerInspector.GetText(-599071230), 14, Drawing.FontStyle.Bold, GraphicsUnit.Point, 0)

                            AutoRefresh = True

                            NextButton.Enabled = False
                            ToolButton22.Enabled = False
                            PreviousButton.Enabled = False
                            FirstPageButton.Enabled = False
                            PrintButton.Text = CallerInspector.GetText(-599068238)
                            NextButton.Visible = False
                            ToolButton22.Visible = False
                            PreviousButton.Visible = False
                            FirstPageButton.Visible = False
                            ExecuteButton.Enabled = False
                            SaveButton.Enabled = False
                            ExecuteButton.Visible = False
                            SaveButton.Visible = False
                            PrintButton.Visible = False
                            RunPrintJob(False)
                            ExportButton.Enabled = True
                            ConfirmPayment(ExportButton, Nothing)
                            Exit Sub
                    End Select
                    ExportButton.Text = CallerInspector.GetText(-599065779)
            End Select

            mainState = Nothing

            ' Locks navigation, so after tendering only the receipt controls under ToolButton24
            ' remain usable.
            NextButton.Enabled = False
            PreviousButton.Enabled = False
            FirstPageButton.Enabled = False
            CashButton.Enabled = False
            ToolButton22.Enabled = False
            PrintButton.Text = CallerInspector.GetText(-599068238)
            NextButton.Visible = False
            PreviousButton.Visible = False
            FirstPageButton.Visible = False
            CashButton.Visible = False
            ToolButton22.Visible = False
            ToolButton24.Visible = True

            ' IsAuthenticated is False only when Session.Creator matches the looked-up text.
            ' ReceiptPending is set for the receipt step.
            If Session.Creator = CallerInspector.GetText(-599109586) Then
                IsAuthenticated = False
            Else
                IsAuthenticated = True
            End If
            ReceiptPending = True

            ' The toggle always runs. The dialog button runs only for a Quote of the Sale type,
            ' and AccountSale and ChargeSale go straight on to ConfirmPayment.
            OnToggleClick(ToolButton20, Nothing)
            If AppContext.Current.MainForm3.CurrentState = TransactionKind.Quote AndAlso OrderType = OrderMode.Sale Then
                OnOpenDialogClick(ToolButton21, Nothing)
            End If

            If AppContext.Current.MainForm3.CurrentState = TransactionKind.AccountSale Or AppContext.Current.MainForm3.CurrentState = TransactionKind.ChargeSale Then
                ConfirmPayment(ExportButton, Nothing)
            End If
        End If
    End Sub

End Class
