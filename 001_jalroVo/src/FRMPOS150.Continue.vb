' Finishes a till cash-up when the continue button is pressed. It first checks the visible amount
' boxes. It then writes each typed tender amount into POSTrans.aPaymType and may force a stock
' count. After the user confirms, it loads the counted coinage from FRMPOS151's grid into
' POSTrans.aCoinage, records the cash-up through POSTrans.UpdateTillCashUpTrans and prints.
' Payment amounts are stored before the stock and confirmation checks, and both of those can exit,
' but each press of Continue rebuilds them from the boxes. After printing, FRMPOS118 is shown, and
' then the form either closes or moves on to end-of-day through btnEOD_Click.
Partial Public Class FRMPOS150
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every early exit leaves the form open, so the user can correct it and press Continue again,
    ''' except when saving or printing fails, which closes the form.
    ''' </summary>
    Private Sub btnContinue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinue.Click

        Dim oControl As Control
        Dim sPaymClicked As String
        Dim dAmount As Double

        'If NOT cancelled

        If btnContinue.Enabled = True Then
            'Check boxes for non-numeric values
            For Each oControl In Me.Controls
                ' Because "And" does not short-circuit, both tests run for every control. Blank
                ' boxes are skipped, so an empty amount is accepted and later counts as nothing
                ' entered.
                If TypeOf oControl Is TextBox And oControl.Visible = True Then
                    If oControl.Text.Trim = "" Then Continue For
                    ' IsNumeric tests the untrimmed text. The first non-numeric box found stops
                    ' the whole method before POSTrans is touched, so one bad box blocks every
                    ' tender.
                    If Not IsNumeric(oControl.Text) Then
                        Call clsTopMostMessageBox.Show("Amount entered must be a numeric value !!!", "TENDER", MessageBoxButtons.OK, MessageBoxIcon.Error, 0)
                        ' The bad box is kept in txtPaymBox and cleared. Then the matching tender
                        ' or float button's click handler is called directly with Nothing as
                        ' EventArgs, so that button's own logic runs as if it had been clicked.
                        txtPaymBox = CType(oControl, TextBox)
                        txtPaymBox.Clear()
                        sPaymClicked = oControl.Name
                        Select Case sPaymClicked
                            Case txtPaymAmnt1User.Name
                                Call btnPaymT1_Click(btnPaymT1, Nothing)
                            Case txtPaymAmnt2User.Name
                                Call btnPaymT2_Click(btnPaymT2, Nothing)
                            Case txtPaymAmnt3User.Name
                                Call btnPaymT3_Click(btnPaymT3, Nothing)
                            Case txtPaymAmnt4User.Name
                                Call btnPaymT4_Click(btnPaymT4, Nothing)
                            Case txtPaymAmnt5User.Name
                                Call btnPaymT5_Click(btnPaymT5, Nothing)
                            Case txtPaymAmnt6User.Name
                                Call btnPaymT6_Click(btnPaymT6, Nothing)
                            Case txtPaymAmnt7User.Name
                                Call btnPaymT7_Click(btnPaymT7, Nothing)
                            Case txtFloatUser.Name
                                Call btnFloat_Click(btnFloat, Nothing)
                        End Select
                        Exit Sub
                    End If
                End If
            Next
            With POSTrans
                'Reset pay types array - deleted any amounts already there - works on fact that PT will be listed under unique tag value
                iArrayCounter = 0
                ' Sets column 2 of every row to zero first. A tender whose box is hidden or blank
                ' then ends at zero instead of keeping an amount from an earlier press.
                For iArrayCounter = 0 To .aPaymType.GetUpperBound(0)
                    .aPaymType(iArrayCounter, 2) = 0
                Next iArrayCounter


                'Enter payments into pay types array and format to 2dp
                If txtPaymAmnt1User.Visible And (IsNumeric(txtPaymAmnt1User.Text.Trim)) Then
                    ' Format returns a string, which is converted back to Double on assignment.
                    ' The box is then rewritten in two-decimal form, so typing "7" shows "7.00"
                    ' and stores 7.
                    dAmount = Format(CDbl(txtPaymAmnt1User.Text), "0.00")
                    txtPaymAmnt1User.Text = Format(dAmount, "0.00")
                    txtPaymAmnt1User.Refresh()
                    iArrayCounter = 0
                    For iArrayCounter = 0 To .aPaymType.GetUpperBound(0)
                        ' Rows are matched on column 0 against the tender button's Tag, and only
                        ' the first matching row gets the amount. If no row matches, the amount
                        ' stays in the box but is not stored.
                        If .aPaymType(iArrayCounter, 0) = btnPaymT1.Tag Then
                            .aPaymType(iArrayCounter, 2) = dAmount
                            Exit For
                        End If
                    Next iArrayCounter
                End If
                ' Tenders 2 to 7 repeat the same steps, each matching its own button's Tag. A new
                ' tender box needs both a block here and a case in the validation loop above.
                If txtPaymAmnt2User.Visible And (IsNumeric(txtPaymAmnt2User.Text.Trim)) Then
                    dAmount = Format(CDbl(txtPaymAmnt2User.Text), "0.00")
                    txtPaymAmnt2User.Text = Format(dAmount, "0.00")
                    txtPaymAmnt2User.Refresh()
                    iArrayCounter = 0
                    For iArrayCounter = 0 To .aPaymType.GetUpperBound(0)
                        If .aPaymType(iArrayCounter, 0) = btnPaymT2.Tag Then
                            .aPaymType(iArrayCounter, 2) = dAmount
                            Exit For
                        End If
                    Next iArrayCounter
                End If
                If txtPaymAmnt3User.Visible And (IsNumeric(txtPaymAmnt3User.Text.Trim)) Then
                    dAmount = Format(CDbl(txtPaymAmnt3User.Text), "0.00")
                    txtPaymAmnt3User.Text = Format(dAmount, "0.00")
                    txtPaymAmnt3User.Refresh()
                    iArrayCounter = 0
                    For iArrayCounter = 0 To .aPaymType.GetUpperBound(0)
                        If .aPaymType(iArrayCounter, 0) = btnPaymT3.Tag Then
                            .aPaymType(iArrayCounter, 2) = dAmount
                            Exit For
                        End If
                    Next iArrayCounter
                End If
                If txtPaymAmnt4User.Visible And (IsNumeric(txtPaymAmnt4User.Text.Trim)) Then
                    dAmount = Format(CDbl(txtPaymAmnt4User.Text), "0.00")
                    txtPaymAmnt4User.Text = Format(dAmount, "0.00")
                    txtPaymAmnt4User.Refresh()
                    iArrayCounter = 0
                    For iArrayCounter = 0 To .aPaymType.GetUpperBound(0)
                        If .aPaymType(iArrayCounter, 0) = btnPaymT4.Tag Then
                            .aPaymType(iArrayCounter, 2) = dAmount
                            Exit For
                        End If
                    Next iArrayCounter
                End If
                If txtPaymAmnt5User.Visible And (IsNumeric(txtPaymAmnt5User.Text.Trim)) Then
                    dAmount = Format(CDbl(txtPaymAmnt5User.Text), "0.00")
                    txtPaymAmnt5User.Text = Format(dAmount, "0.00")
                    txtPaymAmnt5User.Refresh()
                    iArrayCounter = 0
                    For iArrayCounter = 0 To .aPaymType.GetUpperBound(0)
                        If .aPaymType(iArrayCounter, 0) = btnPaymT5.Tag Then
                            .aPaymType(iArrayCounter, 2) = dAmount
                            Exit For
                        End If
                    Next iArrayCounter
                End If
                If txtPaymAmnt6User.Visible And (IsNumeric(txtPaymAmnt6User.Text.Trim)) Then
                    dAmount = Format(CDbl(txtPaymAmnt6User.Text), "0.00")
                    txtPaymAmnt6User.Text = Format(dAmount, "0.00")
                    txtPaymAmnt6User.Refresh()
                    iArrayCounter = 0
                    For iArrayCounter = 0 To .aPaymType.GetUpperBound(0)
                        If .aPaymType(iArrayCounter, 0) = btnPaymT6.Tag Then
                            .aPaymType(iArrayCounter, 2) = dAmount
                            Exit For
                        End If
                    Next iArrayCounter
                End If
                If txtPaymAmnt7User.Visible And (IsNumeric(txtPaymAmnt7User.Text.Trim)) Then
                    dAmount = Format(CDbl(txtPaymAmnt7User.Text), "0.00")
                    txtPaymAmnt7User.Text = Format(dAmount, "0.00")
                    txtPaymAmnt7User.Refresh()
                    iArrayCounter = 0
                    For iArrayCounter = 0 To .aPaymType.GetUpperBound(0)
                        If .aPaymType(iArrayCounter, 0) = btnPaymT7.Tag Then
                            .aPaymType(iArrayCounter, 2) = dAmount
                            Exit For
                        End If
                    Next iArrayCounter
                End If

            End With

            ' When the user's setting is "Y" and no stock count has been recorded, the stock-take
            ' dialog opens and the method exits without saving anything. The user must press
            ' Continue again afterwards.
            If FRMPOS100.sUserDailyStockCountCashup = "Y" _
            And Not bStockCounted Then

                Call clsTopMostMessageBox.Show("Stock not counted !!!", "CASH-UP", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 0)
                Call FRMPOS153.ShowDialog()         'to stock take module if settings say user ,must count stock to cash-up
                ' Shows the short or over value left after the stock-take dialog closes.
                lblStockShort2.Text = Format(dStockShortOverValue, "0.00")
                Exit Sub
            End If

            ' Answering No stops before coinage is loaded or anything is saved.
            If DialogResult.No = clsTopMostMessageBox.Show("Proceed with till cash-up ?", "CASH-UP", MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) Then
                Exit Sub
            End If

            With POSTrans
                'Reset coinage array and load the counted coinage into it
                iArrayCounter = 0
                ' Clears every coinage row so that rows beyond the grid's current row count do not
                ' carry old counts into the cash-up.
                For iArrayCounter = 0 To .aCoinage.GetUpperBound(0)
                    .aCoinage(iArrayCounter, 0) = ""
                    .aCoinage(iArrayCounter, 1) = 0
                    .aCoinage(iArrayCounter, 2) = 0
                Next iArrayCounter
                iArrayCounter = 0
                If FRMPOS151.grdCoinage.RowCount <> 0 Then
                    For iArrayCounter = 0 To FRMPOS151.grdCoinage.RowCount - 1
                        ' Only grid rows 0 to 29 are copied. Any further rows are dropped without
                        ' a warning.
                        If iArrayCounter > 29 Then Exit For
                        ' Columns 0, 1 and 2 take the grid's COINC, COUNT and TOTAL cells, in that
                        ' order, for the same row index.
                        .aCoinage(iArrayCounter, 0) = CStr(FRMPOS151.grdCoinage("COINC", iArrayCounter).Value)
                        .aCoinage(iArrayCounter, 1) = CStr(FRMPOS151.grdCoinage("COUNT", iArrayCounter).Value)
                        .aCoinage(iArrayCounter, 2) = CStr(FRMPOS151.grdCoinage("TOTAL", iArrayCounter).Value)
                    Next iArrayCounter
                End If
            End With

            ' A blank float is set to "0.00" because CDbl on an empty string throws.
            If txtFloatUser.Text.Trim = "" Then txtFloatUser.Text = "0.00"
            ' Passes the counted and system floats, the stock flags and the stock-take grid. If
            ' the update reports failure, the form closes with nothing printed.
            If Not POSTrans.UpdateTillCashUpTrans(CDbl(txtFloatUser.Text), CDbl(txtFloatSys.Text), bStockCounted, bStockDamaged, bStockShort, FRMPOS153.grdTrans) Then
                Me.Close()
                Exit Sub
            End If

            ' Printing runs only after the cash-up has been saved, so a failed print still closes
            ' the form with the cash-up already recorded.
            If Not Me.PrintOut Then
                Me.Close()
                Exit Sub
            End If

            ' FRMPOS118 is shown modally and must be closed before the end-of-day decision below.
            Call FRMPOS118.ShowDialog()                  'continue with function
            If iType = 10 Then          'if eod
                ' A user whose end-of-day setting is "N" may cash up but not run end-of-day, so
                ' the form just closes. Otherwise btnEOD_Click is called directly to carry on.
                If FRMPOS100.sUserEndOfDay = "N" Then          'if current user may do til cash up and not eod,
                    Me.Close()
                    Exit Sub
                End If
                Call btnEOD_Click(btnEOD, Nothing)
            Else                        'if just  normal til cash up
                Me.Close()
            End If

        End If
    End Sub
End Class
