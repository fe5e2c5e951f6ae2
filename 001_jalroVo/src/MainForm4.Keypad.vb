' Handles keyboard shortcuts and an on-screen numeric keypad for a payment-style form. All keypad
' buttons edit whichever text box `_activeBox` currently holds, then pass that box to one shared
' routing rule: TextBox06 goes to ApplyExtraAmount, TextBox10 to ApplyQuantity, and every other
' box to RecalculateTotals. The Shown handler runs its setup once, guarded by `Initialized`. It
' fills the labels according to the resident's `CurrentState`, then moves focus to the first
' visible entry slot. Keys are mapped onto the same click handlers the buttons use, so keyboard
' and mouse paths share one behaviour.
Partial Public NotInheritable Class MainForm4
    Inherits System.Windows.Forms.Form
#Region "Variables,Objects,Datasets, Structures and Enumerations"

#End Region

#Region "Functions and Sub Procedures"
    Private Sub HandleKeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        ' Down and Up act only inside the listed entry boxes and become Tab and Shift+Tab.
        ' Suppressing the key press keeps the box from also handling the arrow itself. Delete in
        ' those boxes clears the active entry through the same handler as Button14.
        If e.KeyCode = Keys.Down And (Me.ActiveControl Is TextBox05 Or Me.ActiveControl Is TextBox01 Or Me.ActiveControl Is TextBox02 Or Me.ActiveControl Is TextBox03 Or Me.ActiveControl Is TextBox04 Or Me.ActiveControl Is TextBox07 Or Me.ActiveControl Is TextBox08 Or Me.ActiveControl Is TextBox09 Or Me.ActiveControl Is TextBox06 Or Me.ActiveControl Is TextBox10) Then
            e.SuppressKeyPress = True
            SendKeys.Send("{TAB}")
        End If
        If e.KeyCode = Keys.Up And (Me.ActiveControl Is TextBox05 Or Me.ActiveControl Is TextBox01 Or Me.ActiveControl Is TextBox02 Or Me.ActiveControl Is TextBox03 Or Me.ActiveControl Is TextBox04 Or Me.ActiveControl Is TextBox07 Or Me.ActiveControl Is TextBox08 Or Me.ActiveControl Is TextBox09 Or Me.ActiveControl Is TextBox06 Or Me.ActiveControl Is TextBox10) Then
            e.SuppressKeyPress = True
            SendKeys.Send("+{TAB}")
        End If
        If e.KeyCode = Keys.Delete And (Me.ActiveControl Is TextBox05 Or Me.ActiveControl Is TextBox01 Or Me.ActiveControl Is TextBox02 Or Me.ActiveControl Is TextBox03 Or Me.ActiveControl Is TextBox04 Or Me.ActiveControl Is TextBox07 Or Me.ActiveControl Is TextBox08 Or Me.ActiveControl Is TextBox09 Or Me.ActiveControl Is TextBox06 Or Me.ActiveControl Is TextBox10) Then
            ClearEntry(Button14, Nothing)
        End If
        ' Enter advances focus from any control, not only the entry boxes, so it never reaches a
        ' default button.
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            SendKeys.Send("{TAB}")
        End If
        ' Escape goes through CancelAndClose, which does nothing while Button20 is disabled.
        If e.KeyCode = Keys.Escape Then
            Call CancelAndClose(Button20, Nothing)
        End If
        ' Focus moves to Button12 before the submit handler runs, so any validation tied to
        ' leaving the current box fires first.
        If e.KeyCode = Keys.F11 Then
            Button12.Focus()
            Call SubmitClick(Button12, Nothing)
        End If
        If e.KeyCode = Keys.F7 Then
            Call RefreshBalance(Button26, Nothing)
        End If
        If e.KeyCode = Keys.F2 Then
            ' F2 returns to the first slot only when TextBox05 is shown.
            If TextBox05.Visible = True Then
                Call SelectSlotOne(Button15, Nothing)
            End If
        End If
    End Sub

    Private Sub RefreshDisplay(sender As Object, e As EventArgs) Handles Me.Shown
        ' A pending exit closes the form before any setup is done.
        If ExitPending Then
            Me.Close()
            Exit Sub
        End If
        ' `Initialized` makes the setup below run only on the first Shown event. The form is not
        ' rebuilt when it reappears.
        If Initialized = False Then
            Initialized = True
            If LoadItems() Then
                ' OrElse short-circuits, so PopulateSlots is not called when ForceRefresh is True.
                If ForceRefresh = True OrElse PopulateSlots() Then
                    With AppContext.Current.GetResidentInfo()
                        Label06.Text = AppContext.Current.GetResidentObject().GetPhoneNoTextBox().Text
                        If .CurrentState = TransactionKind.ExtDineIn Or .CurrentState = TransactionKind.ExtDelivery Or .CurrentState = TransactionKind.Calories Then
                            Label06.Text = Label06.Text
                        End If
                        ' The two label captions are chosen by transaction kind. Only Eat-In
                        ' sessions show TextBox06, and only ExtDineIn shows TextBox10.
                        If .CurrentState = TransactionKind.DineIn Or .CurrentState = TransactionKind.ExtDineIn Then
                            Label02.Text = "Table No"
                            Label01.Text = "No Of People"
                            If AppContext.Current.GetResidentInfo().SessionText076 = "Eat-In" Then
                                TextBox06.Visible = True
                                TextBox06.Enabled = True
                                Button21.Visible = True
                            End If
                            If .CurrentState = TransactionKind.ExtDineIn Then
                                TextBox10.Visible = True
                                TextBox10.Enabled = True
                                Button25.Visible = True
                            End If
                        ElseIf .CurrentState = TransactionKind.Delivery Or .CurrentState = TransactionKind.ExtDelivery Then
                            Label02.Text = "Vehicle No"
                            Label01.Text = "Distance (km)"
                        ElseIf .CurrentState = TransactionKind.Calories Then
                            Label03.Visible = False
                            Label02.AutoSize = True
                            Label02.Font = FontFactory.ResizeFontAccordingToScreenSize(Me, Label02, FontName, 22, FontStyle.Bold, GraphicsUnit.Point, 0)
                            Label02.Text = "Calories: " & Format(AppContext.Current.GetResidentObject().Settings.Calories, FormatNumberInInteger)
                            Label01.Text = "No Of People"
                        End If
                        ' Label03 shows the order total, or its per-joiner share when
                        ' NoOfNewJoiner is non-zero. For example, a total of 900 with 3 joiners
                        ' displays 300, using the thousand-separator format. The non-zero check
                        ' keeps the division from running with a zero divisor.
                        Select Case .CurrentState
                            Case TransactionKind.DineIn, TransactionKind.ExtDineIn
                                Label03.Text = Format(AppContext.Current.GetResidentObject().OrderTotal, FormatNumberInInteger)
                                If AppContext.Current.GetResidentObject().Settings.NoOfNewJoiner <> 0 Then
                                    Label03.Text = Format(AppContext.Current.GetResidentObject().OrderTotal / AppContext.Current.GetResidentObject().Settings.NoOfNewJoiner, FormatNumberInThousandSeparator)
                                End If
                            Case TransactionKind.Delivery, TransactionKind.ExtDelivery
                                Label03.Text = Format(AppContext.Current.GetResidentObject().OrderTotal, FormatNumberInInteger)
                                If AppContext.Current.GetResidentObject().Settings.NoOfNewJoiner <> 0 Then
                                    Label03.Text = Format(AppContext.Current.GetResidentObject().OrderTotal / AppContext.Current.GetResidentObject().Settings.NoOfNewJoiner, FormatNumberInThousandSeparator)
                                End If
                        End Select
                    End With
                    ' The focus target is picked in priority order, and TextBox06 wins outright.
                    ' When both TextBox05 and TextBox10 are visible, both handlers run and
                    ' TextBox10's runs last.
                    If TextBox06.Visible Then
                        Call SelectSlotNine(Button21, Nothing)
                        Exit Sub
                    End If
                    If TextBox05.Visible Then
                        Call SelectSlotOne(Button15, Nothing)
                    End If
                    If TextBox10.Visible Then
                        Call HighlightFields(Button25, Nothing)
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Before closing, the payment fields are reset to a "not paid" result (PaidAmount 0,
    ''' PaymentResult 1, IsPaymentDone False). Code reading them after the form closes sees a
    ''' cancellation.
    ''' </summary>
    Private Sub CancelAndClose(sender As Object, e As EventArgs) Handles Button20.Click
        If Button20.Enabled Then
            AppContext.Current.GetResidentObject().PaidAmount = 0
            AppContext.Current.GetResidentObject().PaymentResult = 1
            AppContext.Current.GetResidentObject().IsPaymentDone = False
            Me.Close()
        End If
    End Sub
    Private Sub Backspace(sender As Object, e As EventArgs) Handles Button13.Click
        ' With no active box, the keypad does nothing.
        If _activeBox IsNot Nothing Then
            ' An empty box is left unchanged, but the recalculation below still runs.
            If _activeBox.Text.Length > 0 Then
                _activeBox.Text = _activeBox.Text.Substring(0,
                _activeBox.Text.Length - 1)
            End If
            ' Pending window messages are processed so the shortened text is shown before the
            ' recalculation.
            Application.DoEvents()
            If _activeBox Is TextBox06 Then
                Call ApplyExtraAmount(_activeBox, Nothing)
            ElseIf _activeBox Is TextBox10 Then
                Call ApplyQuantity(_activeBox, Nothing)
            Else
                Call RecalculateTotals(_activeBox, Nothing)
            End If
            ' Focus goes back to the edited box, because clicking the keypad button took it away.
            _activeBox.Focus()
        End If
    End Sub
    Private Sub AppendDigit(sender As Object, e As EventArgs) Handles Button01.Click, Button02.Click, Button03.Click, Button04.Click, Button05.Click, Button06.Click, Button07.Click, Button08.Click, Button09.Click, Button10.Click, Button11.Click
        If _activeBox IsNot Nothing Then
            ' InStr is 1-based and returns 0 when there is no dot, so any key is accepted until a
            ' dot is present. After that, a second dot is refused and at most two decimals are
            ' allowed, because AndAlso binds tighter than OrElse. For example, "12." has its dot
            ' at 3 and length 3, so "5" is accepted and gives "12.5". At length 4, "3" gives
            ' "12.53". At length 5 the limit of 4 is exceeded and further digits are refused.
            If InStr(1, _activeBox.Text, ".", CompareMethod.Text) <= 0 OrElse sender.Text <> "." AndAlso Len(_activeBox.Text) <= InStr(1, _activeBox.Text, ".", CompareMethod.Text) + 1 Then
                ' The button's own caption is the character appended, through a late-bound read of
                ' `sender.Text`.
                _activeBox.Text = _activeBox.Text & sender.Text
                If _activeBox Is TextBox06 Then
                    Call ApplyExtraAmount(_activeBox, Nothing)
                    Exit Sub
                End If
                If _activeBox Is TextBox10 Then
                    Call ApplyQuantity(_activeBox, Nothing)
                    Exit Sub
                End If
                Call RecalculateTotals(_activeBox, Nothing)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Clearing empties the box and then applies the same routing as the other keypad edits. An
    ''' empty value is therefore pushed through the dependent calculation straight away.
    ''' </summary>
    Private Sub ClearEntry(sender As Object, e As EventArgs) Handles Button14.Click
        If _activeBox IsNot Nothing Then
            _activeBox.Clear()
            If _activeBox Is TextBox06 Then
                Call ApplyExtraAmount(_activeBox, Nothing)
            ElseIf _activeBox Is TextBox10 Then
                Call ApplyQuantity(_activeBox, Nothing)
            Else
                Call RecalculateTotals(_activeBox, Nothing)
            End If
            _activeBox.Focus()
        End If
    End Sub

#End Region

End Class
