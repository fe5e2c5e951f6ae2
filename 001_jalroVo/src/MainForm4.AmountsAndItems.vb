' Fills and reads the amount-entry controls of MainForm4. LoadItems assigns up to five
' button-and-box pairs from the session's schedule rows for the current payment mode, and stores
' each row's multiplier in the box's AccessibleDescription. Keystrokes in the amount boxes are
' held to a decimal number with at most two decimals. Each key release recomputes the counted
' total (_firstValue), the extra amount or the quantity, and writes the results to labels and to
' the sales form reached through AppContext.Current. RecalculateTotals and ApplyExtraAmount share
' _firstValue and the sales form's TaxAmount, so the Label07 value each one writes depends on the
' other's latest run.
Partial Public NotInheritable Class MainForm4
    Inherits Form

    ''' <summary>
    ''' Runs on each key press in all ten amount boxes, before the character is inserted. Setting
    ''' KeyChar to NullChar drops the key. sender is used late-bound as a TextBox.
    ''' </summary>
    Private Sub FilterKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox01.KeyPress, TextBox02.KeyPress, TextBox03.KeyPress, TextBox04.KeyPress, TextBox05.KeyPress, TextBox06.KeyPress, TextBox07.KeyPress, TextBox08.KeyPress, TextBox09.KeyPress, TextBox10.KeyPress
        ' Only digits, the dot and backspace get through; any other key is swallowed by setting it
        ' to ControlChars.NullChar.
        If (e.KeyChar <> Chr(48) And e.KeyChar <> Chr(49) And e.KeyChar <> Chr(50) And e.KeyChar <> Chr(51) And e.KeyChar <> Chr(52) And e.KeyChar <> Chr(53) And e.KeyChar <> Chr(54) And e.KeyChar <> Chr(55) And e.KeyChar <> Chr(56) And e.KeyChar <> Chr(57) And e.KeyChar <> Chr(46) And e.KeyChar <> ControlChars.Back) Then
            e.KeyChar = ControlChars.NullChar
        End If
        ' When the whole text is selected, the box is emptied before the key lands, so typing
        ' replaces the value. This also happens when the key was just rejected, and has no effect
        ' on an empty box (0 = 0).
        If sender.SelectionLength = sender.Text.Length Then
            sender.Clear()
        End If
        ' Backspace bypasses the decimal rules below so a value can always be shortened.
        If e.KeyChar <> ControlChars.Back Then
            If (InStr(1, sender.Text, ".", CompareMethod.Text) > 0) Then
                ' A second dot is rejected once the text already contains one.
                If e.KeyChar = Chr(46) Then
                    e.KeyChar = ControlChars.NullChar
                End If
                ' Caps decimals at two, counted from the first dot whatever the caret position.
                ' For "12.5", InStr gives 3 and length 4 is not above 4, so a digit is allowed.
                ' For "12.55", length 5 exceeds 4, so every further key except backspace is
                ' dropped.
                If Len(sender.Text) > (InStr(1, sender.Text, ".", CompareMethod.Text) + 1) Then
                    e.KeyChar = ControlChars.NullChar
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the counted total from scratch on each key release in the eight multiplied boxes.
    ''' TextBox06 and TextBox10 have their own handlers.
    ''' </summary>
    Private Sub RecalculateTotals(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox05.KeyUp, TextBox01.KeyUp, TextBox02.KeyUp, TextBox03.KeyUp, TextBox04.KeyUp, TextBox07.KeyUp, TextBox08.KeyUp, TextBox09.KeyUp
        ' Non-numeric text, such as a lone dot, is cleared so the sums below skip this box.
        If Not IsNumeric(sender.Text) Then
            sender.Text = String.Empty
        End If
        Label04.Text = 0
        ' _firstValue is reset here and then summed again. ApplyExtraAmount reads the result
        ' later.
        _firstValue = 0

        If IsNumeric(TextBox05.Text) And TextBox05.Visible Then
            ' Each visible box adds its entry times the multiplier that LoadItems stored in
            ' AccessibleDescription, rounded to two decimals through a Format/CDbl round-trip. For
            ' example, 3 entered with multiplier 1.5 adds 4.50. Hidden boxes are skipped even if
            ' they still hold text.
            _firstValue += CDbl(Format(CDbl(TextBox05.Text) * CDbl(TextBox05.AccessibleDescription), "###0.00"))
        End If

        If IsNumeric(TextBox01.Text) And TextBox01.Visible Then
            _firstValue += CDbl(Format(CDbl(TextBox01.Text) * CDbl(TextBox01.AccessibleDescription), "###0.00"))
        End If

        If IsNumeric(TextBox02.Text) And TextBox02.Visible Then
            _firstValue += CDbl(Format(CDbl(TextBox02.Text) * CDbl(TextBox02.AccessibleDescription), "###0.00"))
        End If

        If IsNumeric(TextBox03.Text) And TextBox03.Visible Then
            _firstValue += CDbl(Format(CDbl(TextBox03.Text) * CDbl(TextBox03.AccessibleDescription), "###0.00"))
        End If

        If IsNumeric(TextBox04.Text) And TextBox04.Visible Then
            _firstValue += CDbl(Format(CDbl(TextBox04.Text) * CDbl(TextBox04.AccessibleDescription), "###0.00"))
        End If

        If IsNumeric(TextBox07.Text) And TextBox07.Visible Then
            _firstValue += CDbl(Format(CDbl(TextBox07.Text) * CDbl(TextBox07.AccessibleDescription), "###0.00"))
        End If

        If IsNumeric(TextBox08.Text) And TextBox08.Visible Then
            _firstValue += CDbl(Format(CDbl(TextBox08.Text) * CDbl(TextBox08.AccessibleDescription), "###0.00"))
        End If

        If IsNumeric(TextBox09.Text) And TextBox09.Visible Then
            _firstValue += CDbl(Format(CDbl(TextBox09.Text) * CDbl(TextBox09.AccessibleDescription), "###0.00"))
        End If

        Label04.Text = Format(_firstValue, "###0.00")
        ' A nonzero exchange rate converts only the displayed total, and _firstValue stays in the
        ' base unit. With rate 2 and a total of 25, Label04 shows 12.50.
        If AppContext.Current.GetSalesForm().Session.ExchangeRate <> 0 Then
            Label04.Text = Format((_firstValue / Convert.ToDouble(AppContext.Current.GetSalesForm().Session.ExchangeRate)), "###0.00")
        End If
        ' Label07 is updated only for these four payment modes. Other modes leave it as it was.
        Select Case AppContext.Current.GetCheckout().PaymentMode
            Case TransactionKind.AbleCash, TransactionKind.AbleCheck, TransactionKind.AbleCanada, TransactionKind.AbleCredit
                ' Negating (base + tax - counted) gives counted - base - tax. With base 20, tax 1
                ' and counted 25, Label07 shows 4.00.
                Label07.Text = Format(((Convert.ToDouble(AppContext.Current.GetSalesForm().BaseAmount) + AppContext.Current.GetSalesForm().TaxAmount - _firstValue) * -1), "###0.00")
                If AppContext.Current.GetSalesForm().Session.ExchangeRate <> 0 Then
                    ' With an exchange rate, only (counted - base) is converted and rounded.
                    ' TaxAmount, set by ApplyExtraAmount, is then subtracted unconverted. Base 20,
                    ' counted 25, rate 2 and tax 1 give 1.5.
                    Label07.Text = CDbl(Format(((Convert.ToDouble(AppContext.Current.GetSalesForm().BaseAmount) - _firstValue) * -1 / Convert.ToDouble(AppContext.Current.GetSalesForm().Session.ExchangeRate)), "###0.00")) - AppContext.Current.GetSalesForm().TaxAmount
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Handles the extra-amount box. The value is added to the amount due and stored on the sales
    ''' form as TaxAmount, where RecalculateTotals picks it up.
    ''' </summary>
    Private Sub ApplyExtraAmount(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox06.KeyUp
        If Not IsNumeric(sender.Text) Then
            sender.Text = String.Empty
        End If
        _extraAmount = 0
        If IsNumeric(TextBox06.Text) And TextBox06.Visible Then
            _extraAmount = CDbl(TextBox06.Text)
        End If

        ' Without an exchange rate, Label05 shows base plus extra: 20 and 1.5 give 21.50.
        Label05.Text = Format((Convert.ToDouble(AppContext.Current.GetSalesForm().BaseAmount) + _extraAmount), "###0.00")
        If AppContext.Current.GetSalesForm().Session.ExchangeRate <> 0 Then
            ' The base is divided with Decimal.Divide and rounded before the extra is added, so
            ' the extra is taken as already being in the converted unit.
            Label05.Text = CDbl(Format(Decimal.Divide(AppContext.Current.GetSalesForm().BaseAmount, AppContext.Current.GetSalesForm().Session.ExchangeRate), "###0.00")) + _extraAmount
        End If
        ' Uses the _firstValue left by the last RecalculateTotals run and does not recompute it.
        ' Base 20, extra 1.5 and counted 25 give 3.50.
        Label07.Text = Format((Convert.ToDouble(AppContext.Current.GetSalesForm().BaseAmount) + _extraAmount - _firstValue) * -1, "###0.00")
        If AppContext.Current.GetSalesForm().Session.ExchangeRate <> 0 Then
            Label07.Text = CDbl(Format(((Convert.ToDouble(AppContext.Current.GetSalesForm().BaseAmount) - _firstValue) * -1 / Convert.ToDouble(AppContext.Current.GetSalesForm().Session.ExchangeRate)), "###0.00")) - _extraAmount
        End If

        ' Written last, so the next RecalculateTotals run subtracts this extra amount in Label07.
        AppContext.Current.GetSalesForm().TaxAmount = _extraAmount

    End Sub
    ''' <summary>
    ''' Pushes the quantity box value to the sales form on each key release. Empty or non-numeric
    ''' input falls back to 1.
    ''' </summary>
    Private Sub ApplyQuantity(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox10.KeyUp
        If Not IsNumeric(sender.Text) Then
            sender.Text = String.Empty
        End If
        _operationCode = 1
        If IsNumeric(TextBox10.Text) And TextBox10.Visible Then
            ' The box text is converted implicitly on assignment to _operationCode.
            _operationCode = TextBox10.Text
        End If
        AppContext.Current.GetSalesForm().Quantity = _operationCode
    End Sub
    ''' <summary>
    ''' Rewrites numeric text with two decimals and keeps the entered value in _lastAmount.
    ''' Non-numeric text is left untouched.
    ''' </summary>
    Private Sub FormatAmount(ByVal sender As Object, ByVal e As System.EventArgs)
        If IsNumeric(sender.Text) Then
            _lastAmount = sender.Text
            sender.Text = Format(_lastAmount, "###0.00")
        End If
    End Sub
    ''' <summary>
    ''' Walks every schedule row and gives the first five rows that pass the currency and
    ''' payment-mode filters to Button15–Button19, paired with TextBox05 and TextBox01–TextBox04, in
    ''' that order. Returns True in every case.
    ''' </summary>
    Private Function LoadItems() As Boolean
        Dim Dat As String
        Dim Value As String
        Dim Tmp As String
        Dim Idx As Single
        Dim ComNO As Byte
        With AppContext.Current.GetSalesForm()

            ' Rows are indexed by the first dimension. Column 0 holds the button caption, column 1
            ' the payment type, column 9 the multiplier and column 10 the currency code.
            For Idx = 0 To .Session.Schedules.GetUpperBound(0)
                ' When the session has a currency code, rows of any other currency are skipped.
                ' With no code, every row passes.
                If ((.Session.CurrencyCode <> String.Empty) And (.Session.Schedules(Idx, 10) <> .Session.CurrencyCode)) Then
                    GoTo L
                End If
                Dat = String.Empty
                Tmp = String.Empty
                Value = ChrW(49)
                Dat = .Session.Schedules(Idx, 0)
                Tmp = .Session.Schedules(Idx, 1)
                Value = .Session.Schedules(Idx, 9)

                ' With a currency code set, the session exchange rate replaces the row's own
                ' multiplier.
                If .Session.CurrencyCode <> String.Empty Then
                    Value = .Session.ExchangeRate
                End If
                ' A non-numeric multiplier, or the exact text "0", becomes "1" so the box still
                ' counts at face value.
                If Not IsNumeric(Value) Then
                    Value = ChrW(49)
                End If

                If Value = ChrW(48) Then
                    Value = ChrW(49)
                End If

                ' Rows whose payment type does not match the setup code for the current mode are
                ' skipped. Any mode not listed here applies no payment filter.
                Select Case AppContext.Current.GetCheckout().PaymentMode
                    Case TransactionKind.AbleCash
                        If Tmp <> ClsMenu.SetUp.DPMCash Then GoTo L
                    Case TransactionKind.AbleCheck
                        If Tmp <> ClsMenu.SetUp.DPMCheck Then GoTo L
                    Case TransactionKind.AbleCredit
                        If Tmp <> ClsMenu.SetUp.DPMCredit Then GoTo L
                    Case TransactionKind.AbleCanada
                        If Tmp <> ClsMenu.SetUp.DPMMTM Then GoTo L
                    Case TransactionKind.UseOther
                        If Tmp <> ClsMenu.SetUp.DPMOther Then GoTo L
                End Select
                ' ForceRefresh and the slot counter change only for rows that passed every filter.
                ForceRefresh = True
                ' ComNO counts matched rows, so a matched row with an empty caption still uses up
                ' a slot and leaves that button hidden. From the sixth matched row on, rows fall
                ' through the Select unused.
                ComNO += 1
                Select Case ComNO
                    Case 1
                        If Dat <> String.Empty Then
                            Button15.Visible = True
                            ' Tag keeps the raw caption, while Text may be reformatted below.
                            Button15.Tag = Dat
                            Button15.Text = Dat

                            Me.TextBox05.Visible = True
                            ' RecalculateTotals multiplies this box's entry by the multiplier
                            ' stored here.
                            Me.TextBox05.AccessibleDescription = Value

                            ' Of the recognised captions, "$2", "$5" and "$10" gain ".00" while
                            ' "$1" stays as it is. Any other caption is shown unchanged.
                            If Dat = "$1" Then Button15.Text = "$1"
                            If Dat = "$2" Then Button15.Text = "$2.00"
                            If Dat = "$5" Then Button15.Text = "$5.00"
                            If Dat = "$10" Then Button15.Text = "$10.00"

                        End If

                    Case 2
                        If Dat <> String.Empty Then
                            Button16.Visible = True
                            Button16.Tag = Dat
                            Button16.Text = Dat

                            Me.TextBox01.Visible = True
                            Me.TextBox01.AccessibleDescription = Value

                            If Dat = "$1" Then Button16.Text = "$1"
                            If Dat = "$2" Then Button16.Text = "$2.00"
                            If Dat = "$5" Then Button16.Text = "$5.00"
                            If Dat = "$10" Then Button16.Text = "$10.00"

                        End If
                    Case 3
                        If Dat <> String.Empty Then
                            Me.Button17.Visible = True
                            Me.Button17.Tag = Dat
                            Me.Button17.Text = Dat

                            TextBox02.Visible = True
                            TextBox02.AccessibleDescription = Value
                            If Dat = "$1" Then Button17.Text = "$1"
                            If Dat = "$2" Then Button17.Text = "$2.00"
                            If Dat = "$5" Then Button17.Text = "$5.00"
                            If Dat = "$10" Then Button17.Text = "$10.00"
                        End If
                    Case 4
                        If Dat <> String.Empty Then
                            Me.Button18.Visible = True
                            Me.Button18.Tag = Dat
                            Me.Button18.Text = Dat

                            TextBox03.Visible = True
                            TextBox03.AccessibleDescription = Value
                            If Dat = "$1" Then Button18.Text = "$1"
                            If Dat = "$2" Then Button18.Text = "$2.00"
                            If Dat = "$5" Then Button18.Text = "$5.00"
                            If Dat = "$10" Then Button18.Text = "$10.00"
                        End If
                    Case 5
                        If Dat <> String.Empty Then
                            Button19.Visible = True
                            Button19.Tag = Dat
                            Button19.Text = Dat

                            TextBox04.Visible = True
                            TextBox04.AccessibleDescription = Value


                            If Dat = "$1" Then Button19.Text = "$1"
                            If Dat = "$2" Then Button19.Text = "$2.00"
                            If Dat = "$5" Then Button19.Text = "$5.00"
                            If Dat = "$10" Then Button19.Text = "$10.00"
                        End If
                End Select
' Every skip above jumps here and goes straight to the next row.
L:
            Next
        End With
        Return True
    End Function
    ''' <summary>
    ''' Makes TextBox10 the target for RefreshBalance and gives it a different background from the
    ''' other amount boxes.
    ''' </summary>
    Private Sub HighlightFields(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button25.Click
        _activeBox = TextBox10

        Me.TextBox10.BackColor = Color.WhiteSmoke
        Me.TextBox06.BackColor = Color.LightGoldenrodYellow
        Me.TextBox05.BackColor = Color.LightGoldenrodYellow
        Me.TextBox01.BackColor = Color.LightGoldenrodYellow
        Me.TextBox02.BackColor = Color.LightGoldenrodYellow
        Me.TextBox03.BackColor = Color.LightGoldenrodYellow
        Me.TextBox04.BackColor = Color.LightGoldenrodYellow
        Me.TextBox07.BackColor = Color.LightGoldenrodYellow
        Me.TextBox08.BackColor = Color.LightGoldenrodYellow
        Me.TextBox09.BackColor = Color.LightGoldenrodYellow
        TextBox10.Focus()
    End Sub

    Private Sub RefreshBalance(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button26.Click
        ' This check keeps a hidden or disabled button from writing into the box.
        If Button26.Visible And Button26.Enabled Then
            ' Setting Text from code raises no KeyUp, so the KeyUp handlers do not run for this
            ' value until a key is released in that box.
            _activeBox.Text = Format(AppContext.Current.GetSalesForm().Session.Maximum, "###0.00")
        End If
    End Sub
End Class
