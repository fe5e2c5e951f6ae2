' Handles the submit button of a payment form that spreads one sale's tender across nine entry
' slots, each a TextBox paired with a slot button whose Tag names a row key in
' sale.Session.LineItems. SubmitClick validates every visible box, multiplies each slot amount by
' the number held in its box's AccessibleDescription, writes the results into that row's columns 2
' and 11, and totals them into CashTendered. It then checks the total against the bill and works
' out the change. Finally it locks the form and closes it when the closing rule at the end allows.
' RestoreTypedAmounts puts back the typed text if a later check rejects the converted totals.
Partial Public NotInheritable Class MainForm4
    Inherits Form

    Private Sub SubmitClick(sender As Object, e As EventArgs) Handles Button12.Click

        ' The Enabled check means a call made while the button is disabled does nothing, even
        ' though the Handles clause still routes clicks here.
        If Button12.Enabled Then
            Dim sale As SalesForm2
            Dim lineIndex As Single
            Dim KI, tmpNil As Double
            Dim nilTot As Double
            Dim o As Control
            ' Both fields are reset on every submit: _lastStatus ends up holding column 3 of the
            ' last matched slot row, and _hasValidEntry becomes True if any matched row's status
            ' is "POK".
            _lastStatus = ""
            _hasValidEntry = False
            ' First pass, validation only: it walks only the form's direct child controls, skips
            ' hidden or blank TextBoxes, and returns on the first failure, so nothing in the sale
            ' has changed yet.
            For Each o In Me.Controls
                If TypeOf o Is TextBox Then
                    If o.Visible And Not o.Text.Trim = String.Empty Then
                        If Not IsNumeric(o.Text) Then
                            TimedMessageBox.ShowTimedMessageBox("Nilai Transaksi Harus Numerik", "Validasi Nilai Transaksi", MessageBoxButtons.OK, MessageBoxIcon.Error, 0F)
                            _activeBox = o
                            _activeBox.Clear()
                            ' Sends the cleared box to its slot by calling that slot's select
                            ' handler with the slot button as sender, as if the user had clicked
                            ' it.
                            Select Case o.Name
                                Case TextBox05.Name
                                    Call SelectSlotOne(Button15, Nothing)
                                Case TextBox01.Name
                                    Call SelectSlotTwo(Button16, Nothing)
                                Case TextBox02.Name
                                    Call SelectSlotThree(Button17, Nothing)
                                Case TextBox03.Name
                                    Call SelectSlotFour(Button18, Nothing)
                                Case TextBox04.Name
                                    Call SelectSlotFive(Button19, Nothing)
                                Case TextBox07.Name
                                    Call SelectSlotSix(Button22, Nothing)
                                Case TextBox08.Name
                                    Call SelectSlotSeven(Button23, Nothing)
                                Case TextBox09.Name
                                    Call SelectSlotEight(Button24, Nothing)
                                Case TextBox06.Name
                                    Call SelectSlotNine(Button21, Nothing)
                            End Select
                            Return
                        End If
                        ' Boxes tagged "E" may exceed BaseAmount by at most 10,000,000. For
                        ' example, with BaseAmount 500000, a typed 10600000 differs by 10100000
                        ' and is rejected.
                        If IsNumeric(o.Text) And o.Tag = "E" Then
                            If CType(o.Text, Double) - Convert.ToDouble(AppContext.Current.ActiveSale.BaseAmount) > 10000000 Then
                                TimedMessageBox.ShowTimedMessageBox("Maks. Edit Nilai adalah 10.000.000", "Validasi Nilai Transaksi", MessageBoxButtons.OK, MessageBoxIcon.Error, 0F)
                                _activeBox = o
                                _activeBox.Clear()
                                _activeBox.Focus()
                                Return
                            End If
                        End If
                    End If
                End If
            Next
            sale = AppContext.Current.ActiveSale

            If TextBox06.Visible And IsNumeric(TextBox06.Text.Trim) Then
                KI = CDbl(Format(CType(TextBox06.Text, Double), "##0"))
                TextBox06.Text = Format(KI, "##0")
                TextBox06.Refresh()
                sale.TaxAmount = KI
            End If
            ' Quantity defaults to 1 when the quantity box is hidden or not numeric.
            sale.Quantity = 1
            If TextBox10.Visible And IsNumeric(TextBox10.Text.Trim) Then
                KI = CDbl(Format(CType(TextBox10.Text, Integer), "##0"))
                TextBox10.Text = Format(KI, "##0")
                TextBox10.Refresh()
                sale.Quantity = CInt(KI)
                ' The quantity is stored before this check, so a rejected value greater than 999
                ' stays in sale.Quantity when the method returns.
                If sale.Quantity > 999 Then
                    TimedMessageBox.ShowTimedMessageBox("Banyaknya POax, maks 999", "Validasi Nilai Transaksi", MessageBoxButtons.OK, MessageBoxIcon.Error, 0F)
                    _activeBox = TextBox10
                    _activeBox.Clear()
                    _activeBox.Focus()
                    Return
                End If
            End If
            lineIndex = 0
            ' Clears column 2 of every row so a slot left blank this time does not keep an amount
            ' from an earlier submit. Column 11 is not cleared here.
            For lineIndex = 0 To sale.Session.LineItems.GetUpperBound(0)
                sale.Session.LineItems(lineIndex, 2) = 0
            Next
            nilTot = AppContext.Current.ActiveSale.Session.ServiceTotal + AppContext.Current.ActiveSale.TaxAmount
            If AppContext.Current.ActiveSale.Session.ExchangeRate <> 0 And _extraAmount > 0 Then
                nilTot = Convert.ToDouble(AppContext.Current.ActiveSale.BaseAmount) + CDbl(Format(AppContext.Current.ActiveSale.TaxAmount * Convert.ToDouble(AppContext.Current.ActiveSale.Session.ExchangeRate), "##0"))
            End If
            ' When SettingText66 is "U", this pre-check sums the raw typed values before any
            ' multiplier. It compares them with BaseAmount divided by ExchangeRate, rounded, plus
            ' _extraAmount. For example, 300000 / 15000 gives 20, so the raw entries must add up
            ' to at least 20 when _extraAmount is 0.
            If AppConfig.SettingText66 = "U" Then
                sale.CashTendered = 0
                If TextBox05.Visible And IsNumeric(TextBox05.Text.Trim) Then
                    sale.CashTendered += CType(TextBox05.Text, Double)
                End If
                If TextBox01.Visible And IsNumeric(TextBox01.Text.Trim) Then
                    sale.CashTendered += CType(TextBox01.Text, Double)
                End If
                If TextBox02.Visible And IsNumeric(TextBox02.Text.Trim) Then
                    sale.CashTendered += CType(TextBox02.Text, Double)
                End If
                If TextBox03.Visible And IsNumeric(TextBox03.Text.Trim) Then
                    sale.CashTendered += CType(TextBox03.Text, Double)
                End If
                If TextBox04.Visible And IsNumeric(TextBox04.Text.Trim) Then
                    sale.CashTendered += CType(TextBox04.Text, Double)
                End If
                If TextBox07.Visible And IsNumeric(TextBox07.Text.Trim) Then
                    sale.CashTendered += CType(TextBox07.Text, Double)
                End If
                If TextBox08.Visible And IsNumeric(TextBox08.Text.Trim) Then
                    sale.CashTendered += CType(TextBox08.Text, Double)
                End If
                If TextBox09.Visible And IsNumeric(TextBox09.Text.Trim) Then
                    sale.CashTendered += CType(TextBox09.Text, Double)
                End If
                If sale.CashTendered < CType(Format(AppContext.Current.ActiveSale.BaseAmount / AppContext.Current.ActiveSale.Session.ExchangeRate, "##0"), Double) + _extraAmount Then
                    TimedMessageBox.ShowTimedMessageBox("Nilai Tagihan harus lebih Besar atau Sama dengan Jumlah Bayar", "Validasi Nilai Transaksi", MessageBoxButtons.OK, MessageBoxIcon.Error, 0F)
                    TextBox05.Focus()
                    Return
                End If
            End If

            ' Snapshot of the eight payment boxes taken before they are overwritten with converted
            ' amounts, so RestoreTypedAmounts can put the user's entries back. The discount and
            ' quantity boxes are not included and keep their rounded text.
            Dim typedText() As String = {TextBox05.Text, TextBox01.Text, TextBox02.Text, TextBox03.Text, TextBox04.Text, TextBox07.Text, TextBox08.Text, TextBox09.Text}
            ' CashTendered is rebuilt from scratch from converted amounts, discarding the raw sum
            ' from the pre-check.
            sale.CashTendered = 0
            If TextBox05.Visible And IsNumeric(TextBox05.Text.Trim) Then
                tmpNil = CType(TextBox05.Text, Double)
                ' The typed amount is multiplied by the box's AccessibleDescription and rounded.
                ' For example, typed 100 with AccessibleDescription 14500 gives KI 1450000. The
                ' box then shows 1450000, column 2 gets 1450000 and column 11 keeps the typed 100.
                KI = CDbl(Format(CType(TextBox05.Text, Double) * CType(TextBox05.AccessibleDescription, Double), "##0"))
                TextBox05.Text = Format(KI, "##0")
                TextBox05.Refresh()
                sale.CashTendered += KI : lineIndex = 0
                ' Searches all rows for the first one whose key in column 0 equals the slot
                ' button's Tag. Both branches exit, so only that first match is updated. If no row
                ' matches, the amount still counts toward CashTendered.
                For lineIndex = 0 To sale.Session.LineItems.GetUpperBound(0)
                    If sale.Session.LineItems(lineIndex, 0) = Button15.Tag Then
                        sale.Session.LineItems(lineIndex, 2) = KI
                        sale.Session.LineItems(lineIndex, 11) = tmpNil
                        _lastStatus = sale.Session.LineItems(lineIndex, 3)
                        If _lastStatus <> "POK" Then
                            Exit For
                        Else
                            _hasValidEntry = True
                            Exit For
                        End If
                    End If
                Next lineIndex
            End If
            If TextBox01.Visible And IsNumeric(TextBox01.Text.Trim) Then
                tmpNil = CType(TextBox01.Text, Double)
                KI = CDbl(Format(CType(TextBox01.Text, Double) * CType(TextBox01.AccessibleDescription, Double), "##0"))
                TextBox01.Text = Format(KI, "##0")
                TextBox01.Refresh()
                sale.CashTendered += KI : lineIndex = 0
                For lineIndex = 0 To sale.Session.LineItems.GetUpperBound(0)
                    If sale.Session.LineItems(lineIndex, 0) = Button16.Tag Then
                        sale.Session.LineItems(lineIndex, 2) = KI
                        sale.Session.LineItems(lineIndex, 11) = tmpNil
                        _lastStatus = sale.Session.LineItems(lineIndex, 3)
                        If _lastStatus <> "POK" Then
                            Exit For
                        Else
                            _hasValidEntry = True
                            Exit For
                        End If
                    End If
                Next lineIndex
            End If
            If TextBox02.Visible And IsNumeric(TextBox02.Text.Trim) Then
                tmpNil = CType(TextBox02.Text, Double)
                KI = CDbl(Format(CType(TextBox02.Text, Double) * CType(TextBox02.AccessibleDescription, Double), "##0"))
                TextBox02.Text = Format(KI, "##0")
                TextBox02.Refresh()
                sale.CashTendered += KI : lineIndex = 0
                For lineIndex = 0 To sale.Session.LineItems.GetUpperBound(0)
                    If sale.Session.LineItems(lineIndex, 0) = Button17.Tag Then
                        sale.Session.LineItems(lineIndex, 2) = KI
                        sale.Session.LineItems(lineIndex, 11) = tmpNil
                        _lastStatus = sale.Session.LineItems(lineIndex, 3)
                        If _lastStatus <> "POK" Then
                            Exit For
                        Else
                            _hasValidEntry = True
                            Exit For
                        End If
                    End If
                Next lineIndex
            End If
            If TextBox03.Visible And IsNumeric(TextBox03.Text.Trim) Then
                tmpNil = CType(TextBox03.Text, Double)
                KI = CDbl(Format(CType(TextBox03.Text, Double) * CType(TextBox03.AccessibleDescription, Double), "##0"))
                TextBox03.Text = Format(KI, "##0")
                TextBox03.Refresh()
                sale.CashTendered += KI : lineIndex = 0
                For lineIndex = 0 To sale.Session.LineItems.GetUpperBound(0)
                    If sale.Session.LineItems(lineIndex, 0) = Button18.Tag Then
                        sale.Session.LineItems(lineIndex, 2) = KI
                        sale.Session.LineItems(lineIndex, 11) = tmpNil
                        _lastStatus = sale.Session.LineItems(lineIndex, 3)
                        If _lastStatus <> "POK" Then
                            Exit For
                        Else
                            _hasValidEntry = True
                            Exit For
                        End If
                    End If
                Next lineIndex
            End If
            If TextBox04.Visible And IsNumeric(TextBox04.Text.Trim) Then
                tmpNil = CType(TextBox04.Text, Double)
                KI = CDbl(Format(CType(TextBox04.Text, Double) * CType(TextBox04.AccessibleDescription, Double), "##0"))
                TextBox04.Text = Format(KI, "##0")
                TextBox04.Refresh()
                sale.CashTendered += KI : lineIndex = 0
                For lineIndex = 0 To sale.Session.LineItems.GetUpperBound(0)
                    If sale.Session.LineItems(lineIndex, 0) = Button19.Tag Then
                        sale.Session.LineItems(lineIndex, 2) = KI
                        sale.Session.LineItems(lineIndex, 11) = tmpNil
                        _lastStatus = sale.Session.LineItems(lineIndex, 3)
                        If _lastStatus <> "POK" Then
                            Exit For
                        Else
                            _hasValidEntry = True
                            Exit For
                        End If
                    End If
                Next lineIndex
            End If
            ' Slots six to eight are tied to fixed rows 5, 6 and 7 instead of searching, so
            ' LineItems needs at least eight rows. The amount is written only if that row's key
            ' matches the button Tag.
            If TextBox07.Visible And IsNumeric(TextBox07.Text.Trim) Then
                tmpNil = CType(TextBox07.Text, Double)
                KI = CDbl(Format(CType(TextBox07.Text, Double) * CType(TextBox07.AccessibleDescription, Double), "##0"))
                TextBox07.Text = Format(KI, "##0")
                TextBox07.Refresh()
                sale.CashTendered += KI
                If sale.Session.LineItems(5, 0) = Button22.Tag Then
                    sale.Session.LineItems(5, 2) = KI
                    sale.Session.LineItems(5, 11) = tmpNil
                    _lastStatus = sale.Session.LineItems(5, 3)
                    If _lastStatus = "POK" Then
                        _hasValidEntry = True
                    End If

                End If

            End If
            If TextBox08.Visible And IsNumeric(TextBox08.Text.Trim) Then
                tmpNil = CType(TextBox08.Text, Double)
                KI = CDbl(Format(CType(TextBox08.Text, Double) * CType(TextBox08.AccessibleDescription, Double), "##0"))
                TextBox08.Text = Format(KI, "##0")
                TextBox08.Refresh()
                sale.CashTendered += KI
                If sale.Session.LineItems(6, 0) = Button23.Tag Then
                    sale.Session.LineItems(6, 2) = KI
                    sale.Session.LineItems(6, 11) = tmpNil
                    _lastStatus = sale.Session.LineItems(6, 3)
                    If _lastStatus = "POK" Then
                        _hasValidEntry = True
                    End If

                End If

            End If
            If TextBox09.Visible And IsNumeric(TextBox09.Text.Trim) Then
                tmpNil = CType(TextBox09.Text, Double)
                KI = CDbl(Format(CType(TextBox09.Text, Double) * CType(TextBox09.AccessibleDescription, Double), "##0"))
                TextBox09.Text = Format(KI, "##0")
                TextBox09.Refresh()
                sale.CashTendered += KI
                If sale.Session.LineItems(7, 0) = Button24.Tag Then
                    sale.Session.LineItems(7, 2) = KI
                    sale.Session.LineItems(7, 11) = tmpNil
                    _lastStatus = sale.Session.LineItems(7, 3)
                    If _lastStatus = "POK" Then
                        _hasValidEntry = True
                    End If

                End If

            End If
            ' The discount is written again as a negative amount into row 15, so LineItems needs
            ' at least sixteen rows. When a rate is set it is converted first; for example, 5 at
            ' rate 15000 stores -75000 in both columns.
            If TextBox06.Visible And IsNumeric(TextBox06.Text.Trim) Then
                KI = CDbl(Format(CType(TextBox06.Text, Double), "##0"))
                If AppContext.Current.ActiveSale.Session.ExchangeRate <> 0 Then KI = CDbl(Format(KI * Convert.ToDouble(AppContext.Current.ActiveSale.Session.ExchangeRate), "##0"))
                sale.Session.LineItems(15, 2) = KI * -1
                sale.Session.LineItems(15, 11) = KI * -1
            End If
            ' For UserFree and UserNonFree transactions the converted total may not exceed
            ' BaseAmount. On failure the typed entries are restored, but the row amounts written
            ' above remain.
            If AppContext.Current.ActiveTransaction.CurrentState = TransactionKind.UserFree Or AppContext.Current.ActiveTransaction.CurrentState = TransactionKind.UserNonFree Then
                If sale.CashTendered > Convert.ToDouble(sale.BaseAmount) Then
                    TimedMessageBox.ShowTimedMessageBox("Anda tak diperkenankan memasukkan nilai lebih besar dari Total Tagihan !", "Info User FREE or NON FREE", MessageBoxButtons.OK, MessageBoxIcon.Error, 0F)
                    RestoreTypedAmounts(typedText)
                    _activeBox = TextBox05
                    _activeBox.Focus()
                    Return
                End If
            End If
            ' The total is rounded once more after summing, because the slot amounts are added
            ' before this final rounding.
            sale.CashTendered = CDbl(Format(sale.CashTendered, "##0"))
            ' This check runs only when SettingText66 is empty. The "U" setting relies on the
            ' earlier pre-check instead.
            If sale.CashTendered < nilTot And AppConfig.SettingText66 = "" Then
                RestoreTypedAmounts(typedText)
                TimedMessageBox.ShowTimedMessageBox("Nilai Tagihan harus lebih Besar atau Sama dengan Jumlah Bayar", "Validasi Nilai Transaksi", MessageBoxButtons.OK, MessageBoxIcon.Error, 0F)
                TextBox05.Focus()
                Return
            End If
            ' Change is the tender minus the bill plus _extraAmount. For example, 150000 - (120000
            ' + 0) = 30000. When a rate is set and _extraAmount is positive, _extraAmount is
            ' converted by the rate and rounded first.
            sale.AveragePrice = sale.CashTendered - (Convert.ToDouble(sale.BaseAmount) + _extraAmount)
            If AppContext.Current.ActiveSale.Session.ExchangeRate <> 0 And _extraAmount > 0 Then
                sale.AveragePrice = sale.CashTendered - (Convert.ToDouble(sale.BaseAmount) + CDbl(Format(_extraAmount * Convert.ToDouble(AppContext.Current.ActiveSale.Session.ExchangeRate), "##0")))
            End If
            ' Underpayment never produces negative change; it is clamped to 0.
            If sale.AveragePrice < 0 Then sale.AveragePrice = 0
            Label02.Text = "Simpan Data Pembayaran"
            ' Default caption, replaced below for the credit, register, paid, free and non-free
            ' transaction states.
            Label01.Text = "EDIT SAJA"

            With AppContext.Current.ActiveTransaction
                If .CurrentState = TransactionKind.Credit Or .CurrentState = TransactionKind.Register Or .CurrentState = TransactionKind.UserPaid Then
                    Label01.Text = "CETAK TERUS"
                ElseIf .CurrentState = TransactionKind.UserFree Or .CurrentState = TransactionKind.UserNonFree Then
                    Label01.Text = "BAYAR TERUS"
                End If
            End With
            Label01.Visible = True : Label01.Refresh()
            Label04.Visible = True : Label04.Refresh()
            ' After a successful submit, every button and entry box is hidden or disabled, so the
            ' stored amounts cannot be edited on this form.
            Button12.Visible = False : Button20.Visible = False
            Button01.Enabled = False
            Button10.Enabled = False
            Button09.Enabled = False
            Button08.Enabled = False
            Button07.Enabled = False
            Button06.Enabled = False
            Button05.Enabled = False
            Button04.Enabled = False
            Button03.Enabled = False
            Button02.Enabled = False
            Button13.Enabled = False
            Button14.Enabled = False
            Button11.Enabled = False
            Button15.Enabled = False
            Button16.Enabled = False
            Button17.Enabled = False
            Button17.Enabled = False
            Button18.Enabled = False
            Button19.Enabled = False
            Button21.Enabled = False
            Button22.Enabled = False
            Button23.Enabled = False
            Button24.Enabled = False
            Button21.Enabled = False
            Button25.Enabled = False
            TextBox05.Enabled = False
            TextBox01.Enabled = False
            TextBox02.Enabled = False
            TextBox03.Enabled = False
            TextBox04.Enabled = False
            TextBox06.Enabled = False
            TextBox07.Enabled = False
            TextBox08.Enabled = False
            TextBox09.Enabled = False
            TextBox06.Enabled = False
            TextBox10.Enabled = False
            ' The local reference is dropped, and the closing test reads
            ' AppContext.Current.ActiveSale directly.
            sale = Nothing
            ' The sale is marked closed and the form closes when there is no positive tender or no
            ' "POK" slot. It also closes when SessionText014 is "BYSISA", or when
            ' SaleValidator.IsAllowed accepts SessionText014. Otherwise the form stays open with
            ' everything disabled.
            If Not (AppContext.Current.ActiveSale.CashTendered > 0 And _hasValidEntry) OrElse AppContext.Current.ActiveTransaction.SessionText014 = "BYSISA" OrElse AppContext.Current.ActiveSale.SaleValidator.IsAllowed(AppContext.Current.ActiveTransaction.SessionText014) Then
                AppContext.Current.ActiveSale.IsClosed = True
                Me.Close()
            End If
        End If

    End Sub

    Private Sub RestoreTypedAmounts(typedText() As String)
        TextBox05.Text = typedText(0)
        TextBox01.Text = typedText(1)
        TextBox02.Text = typedText(2)
        TextBox03.Text = typedText(3)
        TextBox04.Text = typedText(4)
        TextBox07.Text = typedText(5)
        TextBox08.Text = typedText(6)
        TextBox09.Text = typedText(7)
    End Sub

End Class
