''' <summary>
''' Runs the tender screen, which records how a sale, refund or account payment is settled across up
''' to eight payment-type boxes plus optional gratuity and head count boxes, and writes the results
''' back into FRMPOS101. On the first Shown event it fills the payment buttons from
''' POSTrans.aPaymTypeExcept rows that match FRMPOS100.iSalesTrans, or from POSTrans.aPaymType by
''' position when none match, then sets labels for the transaction kind. The field txtPaymBox names
''' the box the on-screen keypad types into; the selection handlers set it and highlight that box,
''' and GotFocus routes to them, so clicking a box or tabbing into one keeps the selection in step.
''' KeyUp handlers recompute the paid, due and balance labels as the text changes. btnContinue_Click
''' checks every visible box, stores each amount in column 2 of aPaymType, checks the totals, locks
''' the form, may open the cash drawer, and sets bTendered before closing; btnClose_Click instead
''' resets gratuity, head count and bTendered.
''' </summary>
Public Class FRMPOS104
    ''' <summary>
    ''' Read at the start of Shown: when True, the form closes before any setup, so nothing on
    ''' FRMPOS101 is changed.
    ''' </summary>
    Public bError As Boolean
    ''' <summary>
    ''' Makes the setup in Shown run only once for this instance. It starts False again only on a
    ''' new instance, which the Dispose in FormClosed forces.
    ''' </summary>
    Public bActivate As Boolean
    ''' <summary>
    ''' Set True by GetPaymentTypesTrans as soon as one aPaymTypeExcept row matches the current
    ''' transaction kind; while False, Shown falls back to GetPaymentTypes.
    ''' </summary>
    Public bFoundPaymTypeTrans As Boolean
    ''' <summary>
    ''' The box that the keypad, Clear, BackSpace and Exact Amount act on. It stays Nothing until a
    ''' box is selected, and while it is Nothing those buttons do nothing.
    ''' </summary>
    Dim txtPaymBox As TextBox
    ''' <summary>
    ''' Sum of the visible numeric payment boxes, rebuilt by txtPaymAmnt1_KeyUp. txtGratuity_KeyUp
    ''' reuses the last sum, so that balance is only as current as the last payment-box recompute.
    ''' </summary>
    Dim dPaying As Double
    ''' <summary>
    ''' Scratch value used only by the LostFocus reformatting.
    ''' </summary>
    Dim dTextAmnt As Double
    ''' <summary>
    ''' Updated only by txtGratuity_KeyUp and copied to FRMPOS101.dGratuity there; btnContinue_Click
    ''' also uses it when it computes dChange.
    ''' </summary>
    Dim dGratuity As Double 'Gratuity Value
    ''' <summary>
    ''' Starts at 0 until txtHeadCount_KeyUp runs, which resets it to 1 before it reads the box.
    ''' </summary>
    Dim iHeadCount As Integer 'Head Count
    ''' <summary>
    ''' Holds column 3 of the aPaymType row matched most recently during btnContinue_Click, so on
    ''' its own it reflects only the last filled payment type.
    ''' </summary>
    Dim sKickDrawer As String 'KickDrawer Y/N FLAG
    ''' <summary>
    ''' Latches True once any filled payment type's row has "Y" in column 3; reset to False at the
    ''' start of each btnContinue_Click attempt.
    ''' </summary>
    Dim bKickDrawer As Boolean 'KickDrawer Y/N FLAG
    ''' <summary>
    ''' Each activation points GlbConst.gfFrmMain at FRMPOS101, not at this form.
    ''' </summary>
    Private Sub FRMPOS104_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        GlbConst.gfFrmMain = My.Forms.FRMPOS101
    End Sub

    ''' <summary>
    ''' Disposing lets the next My.Forms.FRMPOS104 access build a fresh instance, with bActivate
    ''' False, empty boxes and hidden payment buttons, so one tender's state does not carry into the
    ''' next.
    ''' </summary>
    Private Sub FRMPOS104_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Keyboard shortcuts for the whole form. Arrow keys move between the amount boxes, Enter tabs
    ''' from any control, Escape closes, F11 continues, F7 fills the exact amount and F2 selects the
    ''' first payment box.
    ''' </summary>
    Private Sub FRMPOS104_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Down and Up act only while one of the ten entry boxes is active. The key press is
        ' suppressed so the TextBox does not handle the arrow itself, and a Tab or Shift+Tab is
        ' sent instead.
        If e.KeyCode = Keys.Down And (Me.ActiveControl Is txtPaymAmnt1 Or Me.ActiveControl Is txtPaymAmnt2 Or Me.ActiveControl Is txtPaymAmnt3 Or Me.ActiveControl Is txtPaymAmnt4 Or Me.ActiveControl Is txtPaymAmnt5 _
            Or Me.ActiveControl Is txtPaymAmnt6 Or Me.ActiveControl Is txtPaymAmnt7 Or Me.ActiveControl Is txtPaymAmnt8 Or Me.ActiveControl Is txtGratuity Or Me.ActiveControl Is txtHeadCount) Then
            e.SuppressKeyPress = True
            SendKeys.Send("{TAB}")
        End If
        If e.KeyCode = Keys.Up And (Me.ActiveControl Is txtPaymAmnt1 Or Me.ActiveControl Is txtPaymAmnt2 Or Me.ActiveControl Is txtPaymAmnt3 Or Me.ActiveControl Is txtPaymAmnt4 Or Me.ActiveControl Is txtPaymAmnt5 _
            Or Me.ActiveControl Is txtPaymAmnt6 Or Me.ActiveControl Is txtPaymAmnt7 Or Me.ActiveControl Is txtPaymAmnt8 Or Me.ActiveControl Is txtGratuity Or Me.ActiveControl Is txtHeadCount) Then
            e.SuppressKeyPress = True
            SendKeys.Send("+{TAB}")
        End If
        If e.KeyCode = Keys.Delete And (Me.ActiveControl Is txtPaymAmnt1 Or Me.ActiveControl Is txtPaymAmnt2 Or Me.ActiveControl Is txtPaymAmnt3 Or Me.ActiveControl Is txtPaymAmnt4 Or Me.ActiveControl Is txtPaymAmnt5 _
            Or Me.ActiveControl Is txtPaymAmnt6 Or Me.ActiveControl Is txtPaymAmnt7 Or Me.ActiveControl Is txtPaymAmnt8 Or Me.ActiveControl Is txtGratuity Or Me.ActiveControl Is txtHeadCount) Then
            ' Clears txtPaymBox rather than ActiveControl. The two match in practice because each
            ' of these boxes sets txtPaymBox through GotFocus.
            btnClear_Click(btnClear, Nothing)
        End If
        ' Unlike the arrow keys, Enter is turned into Tab whichever control is active.
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            SendKeys.Send("{TAB}")
        End If

        If e.KeyCode = Keys.Escape Then
            btnClose_Click(btnClose, Nothing)
        End If

        If e.KeyCode = Keys.F11 Then
            ' Moving focus to Continue first raises LostFocus on the current box, which rewrites
            ' its text as "0.00" before btnContinue_Click reads it.
            btnContinue.Focus()
            btnContinue_Click(btnContinue, Nothing)
        End If

        If e.KeyCode = Keys.F7 Then
            ' btnExactAmount_Click checks the button's own Visible and Enabled state, because this
            ' path does not go through the button.
            btnExactAmount_Click(btnExactAmount, Nothing)
        End If

        If e.KeyCode = Keys.F2 Then
            ' F2 selects the first payment box only when GetPaymentTypes or GetPaymentTypesTrans
            ' made it visible.
            If txtPaymAmnt1.Visible Then
                btnPaymT1_Click(btnPaymT1, Nothing)
            End If
        End If
    End Sub

    ''' <summary>
    ''' One-time setup runs on Shown rather than Load, so the boxes exist and can take focus when
    ''' the default selection is made at the end.
    ''' </summary>
    Private Sub FRMPOS104_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Close raises FormClosed, which disposes this instance; Exit Sub then stops any setup on
        ' the closing form.
        If bError = True Then
            Me.Close()
            Exit Sub
        End If

        Dim oFRMPOS100 As FRMPOS100
        If bActivate = False Then
            bActivate = True

            'Get payments trans type
            If GetPaymentTypesTrans() = False Then
                Exit Sub
            End If


            ' GetPaymentTypesTrans runs first, and GetPaymentTypes fills the buttons by position
            ' only when no row matched this transaction kind. Both functions shown end in Return
            ' True with no other return, so the Exit Sub branches are not reached by them.
            If bFoundPaymTypeTrans = False Then
                'Get payments type
                If GetPaymentTypes() = False Then
                    Exit Sub
                End If
            End If


            oFRMPOS100 = My.Forms.FRMPOS100
            ' The header text comes from FRMPOS101's header label, not from this form.
            lblHeader.Text = My.Forms.FRMPOS101.lblHeader.Text

            If oFRMPOS100.iSalesTrans = SalesTrans.DebCashSale Or oFRMPOS100.iSalesTrans = SalesTrans.DebCashRet Or oFRMPOS100.iSalesTrans = SalesTrans.DebPaym Then
                lblHeader.Text = lblHeader.Text

            End If

            ' Cash sales show the gratuity box only when FRMPOS100.sUserDeactivateGratuity is "N";
            ' the head count box appears only for DebCashSale.
            If oFRMPOS100.iSalesTrans = SalesTrans.CashSale Or oFRMPOS100.iSalesTrans = SalesTrans.DebCashSale Then
                lblTotal.Text = "Total Due : "
                lblTotalPaid.Text = "Total Receiving"
                If My.Forms.FRMPOS100.sUserDeactivateGratuity = "N" Then
                    txtGratuity.Visible = True
                    txtGratuity.Enabled = True
                    btnGratuity.Visible = True
                End If
                If oFRMPOS100.iSalesTrans = SalesTrans.DebCashSale Then
                    txtHeadCount.Visible = True
                    txtHeadCount.Enabled = True
                    btnHeadCount.Visible = True
                End If
            ElseIf oFRMPOS100.iSalesTrans = SalesTrans.CashRet Or oFRMPOS100.iSalesTrans = SalesTrans.DebCashRet Then
                ' Refunds keep gratuity and head count hidden and change only the two captions.
                lblTotal.Text = "Total Refund : "
                lblTotalPaid.Text = "Total Refunding"
            ElseIf oFRMPOS100.iSalesTrans = SalesTrans.DebPaym Then
                ' For DebPaym the total-due label is hidden and lblTotal is enlarged to show
                ' FRMPOS101.POSTrans.dDebTotalOwe as currency, so no amount due is displayed.
                lblTotalDue.Visible = False
                lblTotal.AutoSize = True
                lblTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 22.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
                lblTotal.Text = " Account Balance :           " & Format(My.Forms.FRMPOS101.POSTrans.dDebTotalOwe, "Currency")
                lblTotalPaid.Text = "Total Receiving"
            End If

            ' Sale and refund kinds show FRMPOS101.dGrandTotal as the amount due. DebPaym matches
            ' neither case and leaves the hidden label untouched.
            Select Case oFRMPOS100.iSalesTrans
                Case SalesTrans.CashSale, SalesTrans.DebCashSale
                    lblTotalDue.Text = Format(My.Forms.FRMPOS101.dGrandTotal, "Currency")
                Case SalesTrans.CashRet, SalesTrans.DebCashRet
                    lblTotalDue.Text = Format(My.Forms.FRMPOS101.dGrandTotal, "Currency")
            End Select
            oFRMPOS100 = Nothing

            ' Chooses the starting box. Gratuity wins and Exit Sub skips head count. Otherwise box
            ' 1 is selected, and then head count overrides it when visible: a DebCashSale with
            ' gratuity switched off ends with txtHeadCount selected.
            If txtGratuity.Visible = True Then
                btnGratuity_Click(btnGratuity, Nothing)
                Exit Sub
            Else
                If txtPaymAmnt1.Visible = True Then
                    btnPaymT1_Click(btnPaymT1, Nothing)
                End If
            End If

            If txtHeadCount.Visible = True Then
                btnHeadCount_Click(btnHeadCount, Nothing)
            End If
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' The Enabled test matters because Escape calls this handler directly. After a successful
        ' tender the button is hidden but not disabled, so Escape still reaches this code while
        ' the form is open.
        If btnClose.Enabled = True Then
            ' Undoes the shared values this screen may have written, gratuity 0 and head count 1,
            ' and leaves bTendered False so FRMPOS101 can tell the tender was abandoned.
            My.Forms.FRMPOS101.dGratuity = 0
            My.Forms.FRMPOS101.iHeadCount = 1
            My.Forms.FRMPOS101.bTendered = False
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Shared by all digit buttons and the dot button. The late-bound sender.text is the button's
    ''' caption, which is appended to txtPaymBox with the same two-decimal rule used by the KeyPress
    ''' handler.
    ''' </summary>
    Private Sub btn0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDot.Click, btn0.Click, btn9.Click, btn8.Click, btn7.Click, btn6.Click, btn5.Click, btn4.Click, btn3.Click, btn2.Click, btn1.Click
        If txtPaymBox IsNot Nothing Then
            If InStr(1, txtPaymBox.Text, ".", CompareMethod.Text) > 0 Then
                If sender.text = "." Then Exit Sub
                ' After a dot, at most two digits may follow. For "12.5", Len is 4 and the dot is
                ' at 3, and 4 > 4 is false, so a digit is appended. For "12.50", 5 > 4, so further
                ' digits are ignored.
                If (Len(txtPaymBox.Text) > InStr(1, txtPaymBox.Text, ".", CompareMethod.Text) + 1) Then Exit Sub
            End If
            txtPaymBox.Text &= sender.text
            ' Setting Text in code does not raise KeyUp, so the matching KeyUp handler is called
            ' directly to refresh the totals and shared values.
            If txtPaymBox Is txtGratuity Then
                txtGratuity_KeyUp(txtPaymBox, Nothing)
            ElseIf txtPaymBox Is txtHeadCount Then
                txtHeadCount_KeyUp(txtPaymBox, Nothing)
            Else
                txtPaymAmnt1_KeyUp(txtPaymBox, Nothing)
            End If
        End If
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        If txtPaymBox IsNot Nothing Then
            ' After clearing, the KeyUp handler recomputes, so the cleared box counts as zero, or
            ' as head count 1. Focus is returned so typing goes to the same box.
            txtPaymBox.Clear()
            If txtPaymBox Is txtGratuity Then
                txtGratuity_KeyUp(txtPaymBox, Nothing)
            ElseIf txtPaymBox Is txtHeadCount Then
                txtHeadCount_KeyUp(txtPaymBox, Nothing)
            Else
                txtPaymAmnt1_KeyUp(txtPaymBox, Nothing)
            End If
            txtPaymBox.Focus()
        End If
    End Sub

    Private Sub btnBackSpace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackSpace.Click
        If txtPaymBox IsNot Nothing Then
            If txtPaymBox.Text.Length > 0 Then
                ' Removes one character from the end of the text, whatever the caret position.
                txtPaymBox.Text = txtPaymBox.Text.Substring(0, txtPaymBox.Text.Length - 1)
            End If
            ' Processes pending window messages so the shortened text is shown before the totals
            ' are recomputed.
            Application.DoEvents()
            If txtPaymBox Is txtGratuity Then
                txtGratuity_KeyUp(txtPaymBox, Nothing)
            ElseIf txtPaymBox Is txtHeadCount Then
                txtHeadCount_KeyUp(txtPaymBox, Nothing)
            Else
                txtPaymAmnt1_KeyUp(txtPaymBox, Nothing)
            End If
            txtPaymBox.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Commits the tender in stages. It checks each visible box, stores gratuity and head count,
    ''' distributes amounts into aPaymType, checks the refund cap and the shortfall, computes
    ''' change, locks the form, opens the drawer when flagged, then sets bTendered and closes. Any
    ''' failed check exits with the form still editable.
    ''' </summary>
    Private Sub btnContinue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinue.Click
        Dim con As Control
        Dim dTempAmnt As Double
        ' Despite its name and type, this is used only as the row index in the aPaymType loops
        ' below.
        Dim iTempAmnt As Single
        ' F11 calls this directly, so the disabled state is rechecked here.
        If btnContinue.Enabled = False Then Exit Sub
        sKickDrawer = "N"
        bKickDrawer = False

        ' First pass over the form's direct child controls. Every visible TextBox with non-blank
        ' text must be numeric. A failing box is cleared and reselected, except the head count
        ' box, which has no case below and is only cleared.
        For Each con In Me.Controls
            If TypeOf (con) Is TextBox AndAlso con.Visible = True And con.Text.Trim <> "" Then
                If IsNumeric(con.Text) = False Then
                    clsTopMostMessageBox.Show("Amount entered must be a numeric value !!!", "TENDER",
                                    MessageBoxButtons.OK, MessageBoxIcon.Error, 0)
                    txtPaymBox = con
                    txtPaymBox.Clear()
                    Select Case con.Name
                        Case txtPaymAmnt1.Name
                            btnPaymT1_Click(btnPaymT1, Nothing)
                        Case txtPaymAmnt2.Name
                            btnPaymT2_Click(btnPaymT2, Nothing)
                        Case txtPaymAmnt3.Name
                            btnPaymT3_Click(btnPaymT3, Nothing)
                        Case txtPaymAmnt4.Name
                            btnPaymT4_Click(btnPaymT4, Nothing)
                        Case txtPaymAmnt5.Name
                            btnPaymT5_Click(btnPaymT5, Nothing)
                        Case txtPaymAmnt6.Name
                            btnPaymT6_Click(btnPaymT6, Nothing)
                        Case txtPaymAmnt7.Name
                            btnPaymT7_Click(btnPaymT7, Nothing)
                        Case txtPaymAmnt8.Name
                            btnPaymT8_Click(btnPaymT8, Nothing)
                        Case txtGratuity.Name
                            btnGratuity_Click(btnGratuity, Nothing)
                    End Select
                    Exit Sub
                ElseIf IsNumeric(con.Text) = True And con.Tag = "VAL" AndAlso CDbl(con.Text) - CDbl(My.Forms.FRMPOS101.dGrandTotal) > CDbl(10000000) Then
                    clsTopMostMessageBox.Show("Payment amount type entered excessive !!!", "TENDER",
                                   MessageBoxButtons.OK, MessageBoxIcon.Error, 0)
                    txtPaymBox = con
                    txtPaymBox.Clear()
                    txtPaymBox.Focus()
                    Exit Sub
                End If
            End If
        Next
        With My.Forms.FRMPOS101
            If txtGratuity.Visible And IsNumeric(txtGratuity.Text.Trim) Then
                ' Rounds the entry through a "0.00" string and writes the normalised text back.
                ' "7.5" becomes 7.50. This is the amount stored as FRMPOS101.dGratuity.
                dTempAmnt = CDbl(Format(CDbl(txtGratuity.Text), "0.00"))
                txtGratuity.Text = Format(dTempAmnt, "0.00")
                txtGratuity.Refresh()
                .dGratuity = dTempAmnt
            End If


            'Head count
            .iHeadCount = 1

            ' Head count is reset to 1 beforehand, so a hidden or blank box leaves 1. By this
            ' point dGratuity has already been written to FRMPOS101, and the over-999 exit does
            ' not undo it.
            If txtHeadCount.Visible And IsNumeric(txtHeadCount.Text.Trim) Then
                ' CInt rounds a fractional entry half to even, so "2.5" gives 2 and "3.5" gives 4
                ' before the 999 limit is tested.
                dTempAmnt = CDbl(Format(CInt(txtHeadCount.Text), "0"))
                txtHeadCount.Text = Format(dTempAmnt, "0")
                txtHeadCount.Refresh()
                .iHeadCount = CInt(dTempAmnt)
                If .iHeadCount > 999 Then
                    clsTopMostMessageBox.Show("Head count entered excessive !!!", "TENDER",
                                           MessageBoxButtons.OK, MessageBoxIcon.Error, 0)
                    txtPaymBox = txtHeadCount
                    txtPaymBox.Clear()
                    txtPaymBox.Focus()
                    Exit Sub
                End If
            End If

            ' Zeroes column 2 of every row first, so a payment type left blank on this attempt
            ' does not keep an amount from an earlier attempt.
            For iTempAmnt = 0 To .POSTrans.aPaymType.GetUpperBound(0)
                .POSTrans.aPaymType(iTempAmnt, 2) = 0
            Next

            Dim dTenderToBePaidTotal As Double
            ' The target is POSTrans.dGrandTotal plus FRMPOS101.dGratuity as it now stands, that
            ' is, set above or by the last gratuity keystroke.
            dTenderToBePaidTotal = My.Forms.FRMPOS101.POSTrans.dGrandTotal + My.Forms.FRMPOS101.dGratuity

            .dTendered = 0

            ' Boxes 1 to 5 each add their rounded amount to dTendered, then search aPaymType for
            ' the row whose column 0 equals the button's Tag. That row gets the amount in column 2
            ' and supplies the drawer flag from column 3. If no row matches, the amount still
            ' counts toward dTendered but is stored in no row.
            If txtPaymAmnt1.Visible And IsNumeric(txtPaymAmnt1.Text.Trim) Then
                dTempAmnt = CDbl(Format(CDbl(txtPaymAmnt1.Text), "0.00"))
                txtPaymAmnt1.Text = Format(dTempAmnt, "0.00")
                txtPaymAmnt1.Refresh()
                .dTendered += dTempAmnt
                For iTempAmnt = 0 To .POSTrans.aPaymType.GetUpperBound(0)
                    If .POSTrans.aPaymType(iTempAmnt, 0) = btnPaymT1.Tag Then
                        .POSTrans.aPaymType(iTempAmnt, 2) = dTempAmnt
                        sKickDrawer = .POSTrans.aPaymType(iTempAmnt, 3)
                        If sKickDrawer = "Y" Then bKickDrawer = True
                        Exit For
                    End If
                Next
            End If

            ' Same steps as box 1, matched through btnPaymT2.Tag.
            If txtPaymAmnt2.Visible And IsNumeric(txtPaymAmnt2.Text.Trim) Then
                dTempAmnt = CDbl(Format(CDbl(txtPaymAmnt2.Text), "0.00"))
                txtPaymAmnt2.Text = Format(dTempAmnt, "0.00")
                txtPaymAmnt2.Refresh()
                .dTendered += dTempAmnt
                For iTempAmnt = 0 To .POSTrans.aPaymType.GetUpperBound(0)
                    If .POSTrans.aPaymType(iTempAmnt, 0) = btnPaymT2.Tag Then
                        .POSTrans.aPaymType(iTempAmnt, 2) = dTempAmnt
                        sKickDrawer = .POSTrans.aPaymType(iTempAmnt, 3)
                        If sKickDrawer = "Y" Then bKickDrawer = True
                        Exit For
                    End If
                Next
            End If

            If txtPaymAmnt3.Visible And IsNumeric(txtPaymAmnt3.Text.Trim) Then
                dTempAmnt = CDbl(Format(CDbl(txtPaymAmnt3.Text), "0.00"))
                txtPaymAmnt3.Text = Format(dTempAmnt, "0.00")
                txtPaymAmnt3.Refresh()
                .dTendered += dTempAmnt
                For iTempAmnt = 0 To .POSTrans.aPaymType.GetUpperBound(0)
                    If .POSTrans.aPaymType(iTempAmnt, 0) = btnPaymT3.Tag Then
                        .POSTrans.aPaymType(iTempAmnt, 2) = dTempAmnt
                        sKickDrawer = .POSTrans.aPaymType(iTempAmnt, 3)
                        If sKickDrawer = "Y" Then bKickDrawer = True
                        Exit For
                    End If
                Next
            End If

            If txtPaymAmnt4.Visible And IsNumeric(txtPaymAmnt4.Text.Trim) Then
                dTempAmnt = CDbl(Format(CDbl(txtPaymAmnt4.Text), "0.00"))
                txtPaymAmnt4.Text = Format(dTempAmnt, "0.00")
                txtPaymAmnt4.Refresh()
                .dTendered += dTempAmnt
                For iTempAmnt = 0 To .POSTrans.aPaymType.GetUpperBound(0)
                    If .POSTrans.aPaymType(iTempAmnt, 0) = btnPaymT4.Tag Then
                        .POSTrans.aPaymType(iTempAmnt, 2) = dTempAmnt
                        sKickDrawer = .POSTrans.aPaymType(iTempAmnt, 3)
                        If sKickDrawer = "Y" Then bKickDrawer = True
                        Exit For
                    End If
                Next
            End If

            If txtPaymAmnt5.Visible And IsNumeric(txtPaymAmnt5.Text.Trim) Then
                dTempAmnt = CDbl(Format(CDbl(txtPaymAmnt5.Text), "0.00"))
                txtPaymAmnt5.Text = Format(dTempAmnt, "0.00")
                txtPaymAmnt5.Refresh()
                .dTendered += dTempAmnt
                For iTempAmnt = 0 To .POSTrans.aPaymType.GetUpperBound(0)
                    If .POSTrans.aPaymType(iTempAmnt, 0) = btnPaymT5.Tag Then
                        .POSTrans.aPaymType(iTempAmnt, 2) = dTempAmnt
                        sKickDrawer = .POSTrans.aPaymType(iTempAmnt, 3)
                        If sKickDrawer = "Y" Then bKickDrawer = True
                        Exit For
                    End If
                Next
            End If

            ' Boxes 6 to 8 check only fixed rows 5, 6 and 7 rather than searching. The amount is
            ' stored only when that row's code equals the button Tag, which GetPaymentTypes sets
            ' by the same position; GetPaymentTypesTrans never shows these boxes.
            If txtPaymAmnt6.Visible And IsNumeric(txtPaymAmnt6.Text.Trim) Then
                dTempAmnt = CDbl(Format(CDbl(txtPaymAmnt6.Text), "0.00"))
                txtPaymAmnt6.Text = Format(dTempAmnt, "0.00")
                txtPaymAmnt6.Refresh()
                .dTendered += dTempAmnt
                If .POSTrans.aPaymType(5, 0) = btnPaymT6.Tag Then
                    .POSTrans.aPaymType(5, 2) = dTempAmnt
                    sKickDrawer = .POSTrans.aPaymType(5, 3)
                    If sKickDrawer = "Y" Then bKickDrawer = True
                End If
            End If

            ' Same fixed-row check as box 6, against row 6.
            If txtPaymAmnt7.Visible And IsNumeric(txtPaymAmnt7.Text.Trim) Then
                dTempAmnt = CDbl(Format(CDbl(txtPaymAmnt7.Text), "0.00"))
                txtPaymAmnt7.Text = Format(dTempAmnt, "0.00")
                txtPaymAmnt7.Refresh()
                .dTendered += dTempAmnt
                If .POSTrans.aPaymType(6, 0) = btnPaymT7.Tag Then
                    .POSTrans.aPaymType(6, 2) = dTempAmnt
                    sKickDrawer = .POSTrans.aPaymType(6, 3)
                    If sKickDrawer = "Y" Then bKickDrawer = True
                End If
            End If

            ' Same fixed-row check, against row 7.
            If txtPaymAmnt8.Visible And IsNumeric(txtPaymAmnt8.Text.Trim) Then
                dTempAmnt = CDbl(Format(CDbl(txtPaymAmnt8.Text), "0.00"))
                txtPaymAmnt8.Text = Format(dTempAmnt, "0.00")
                txtPaymAmnt8.Refresh()
                .dTendered += dTempAmnt
                If .POSTrans.aPaymType(7, 0) = btnPaymT8.Tag Then
                    .POSTrans.aPaymType(7, 2) = dTempAmnt
                    sKickDrawer = .POSTrans.aPaymType(7, 3)
                    If sKickDrawer = "Y" Then bKickDrawer = True
                End If
            End If

            'Add Gratuity to PayTypes score 15
            If txtGratuity.Visible And IsNumeric(txtGratuity.Text.Trim) Then
                ' The gratuity is stored negated, so an entry of 5.00 puts -5 in column 2 of that
                ' row.
                dTempAmnt = CDbl(Format(CDbl(txtGratuity.Text), "0.00"))
                .POSTrans.aPaymType(15, 2) = dTempAmnt * -1
            End If


            ' For refunds the amount paid out may not exceed FRMPOS101.dGrandTotal. This test runs
            ' before dTendered is rounded to two decimals.
            If My.Forms.FRMPOS100.iSalesTrans = SalesTrans.CashRet Or My.Forms.FRMPOS100.iSalesTrans = SalesTrans.DebCashRet Then
                If .dTendered > CDbl(.dGrandTotal) Then
                    clsTopMostMessageBox.Show("Amount refunding cannot be greater than total refund !!!", "UPDATE",
                                                               MessageBoxButtons.OK, MessageBoxIcon.Error, 0)
                    txtPaymBox = txtPaymAmnt1
                    txtPaymBox.Focus()
                    Exit Sub
                End If
            End If

            ' Assigning the "0.00" string back to the Double rounds the accumulated total to cents
            ' before the shortfall test.
            .dTendered = Format(.dTendered, "0.00")
            ' Rejects any tender below the amount due plus gratuity. For a refund with zero
            ' gratuity, this test and the cap above together require the refund to equal the total
            ' exactly: a 20.00 refund accepts only 20.00.
            If dTenderToBePaidTotal > .dTendered Then
                clsTopMostMessageBox.Show("Insufficient funds !!!", "TENDER",
                               MessageBoxButtons.OK, MessageBoxIcon.Error, 0)
                txtPaymAmnt1.Focus()
                Exit Sub
            End If

            ' Change uses FRMPOS101.dGrandTotal and this form's dGratuity field. With a total of
            ' 42.50, gratuity 5.00 and 50.00 tendered, the change is 2.50.
            .dChange = .dTendered - (CDbl(.dGrandTotal) + dGratuity)
            ' From here the tender is accepted, and the captions switch to past tense for the
            ' transaction kind.
            lblTotal.Text = "Total Due : "
            lblTotalPaid.Text = "Total Paying"
            With My.Forms.FRMPOS100
                If .iSalesTrans = SalesTrans.CashSale Or .iSalesTrans = SalesTrans.DebCashSale Or .iSalesTrans = SalesTrans.DebPaym Then
                    lblTotalPaid.Text = "Total Paid"
                ElseIf .iSalesTrans = SalesTrans.CashRet Or .iSalesTrans = SalesTrans.DebCashRet Then
                    lblTotalPaid.Text = "Total Refunded"
                End If
            End With 'FRMPOS100
            lblTotalPaid.Visible = True
            lblTotalPaid.Refresh()
            lblTotalPaidVal.Visible = True
            lblTotalPaidVal.Refresh()
            ' Locks the screen so nothing can be edited while the drawer opens or the form closes.
            ' If the drawer call fails, the form stays open in this locked state with bTendered
            ' unchanged.
            btnContinue.Visible = False
            btnClose.Visible = False
            btn0.Enabled = False
            btn1.Enabled = False
            btn2.Enabled = False
            btn3.Enabled = False
            btn4.Enabled = False
            btn5.Enabled = False
            btn6.Enabled = False
            btn7.Enabled = False
            btn8.Enabled = False
            btn9.Enabled = False
            btnBackSpace.Enabled = False
            btnClear.Enabled = False
            btnDot.Enabled = False
            btnPaymT1.Enabled = False
            btnPaymT2.Enabled = False
            btnPaymT3.Enabled = False
            btnPaymT3.Enabled = False
            btnPaymT4.Enabled = False
            btnPaymT5.Enabled = False
            btnGratuity.Enabled = False
            btnPaymT6.Enabled = False
            btnPaymT7.Enabled = False
            btnPaymT8.Enabled = False
            btnGratuity.Enabled = False
            btnHeadCount.Enabled = False
            txtPaymAmnt1.Enabled = False
            txtPaymAmnt2.Enabled = False
            txtPaymAmnt3.Enabled = False
            txtPaymAmnt4.Enabled = False
            txtPaymAmnt5.Enabled = False
            txtGratuity.Enabled = False
            txtPaymAmnt6.Enabled = False
            txtPaymAmnt7.Enabled = False
            txtPaymAmnt8.Enabled = False
            txtGratuity.Enabled = False
            txtHeadCount.Enabled = False
        End With 'FRMPOS101
        ' The drawer is opened only when something was tendered, at least one filled payment type
        ' has drawer flag "Y", and FRMPOS100.sDrawerIntf is not "None". A False result from
        ' ESCPOSDrawer leaves without setting bTendered or closing.
        If (My.Forms.FRMPOS101.dTendered > 0 And bKickDrawer) AndAlso My.Forms.FRMPOS100.sDrawerIntf <> "None" Then
            If My.Forms.FRMPOS101.ESCPOSTrans.ESCPOSDrawer(My.Forms.FRMPOS100.sDrawerIntf) = False Then
                Exit Sub
            End If
        End If
        ' bTendered True is what tells FRMPOS101 the payment completed; every other exit path
        ' leaves it as it was.
        My.Forms.FRMPOS101.bTendered = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Maps row i of POSTrans.aPaymType to button and box i+1, for the first eight rows only; later
    ''' rows are ignored. A row with an empty code leaves its pair hidden.
    ''' </summary>
    Private Function GetPaymentTypes() As Boolean
        Dim i As Single
        Dim sTemp As String
        With My.Forms.FRMPOS101
            For i = 0 To .POSTrans.aPaymType.GetUpperBound(0)
                sTemp = ""
                sTemp = .POSTrans.aPaymType(i, 0)
                Select Case i + 1
                    Case 1
                        If sTemp <> "" Then
                            btnPaymT1.Visible = True
                            ' The Tag keeps the raw code, which btnContinue_Click matches against
                            ' column 0. Only Text is changed to a readable caption, for the four
                            ' codes below, and any other code is shown as it stands.
                            btnPaymT1.Tag = sTemp
                            btnPaymT1.Text = sTemp
                            txtPaymAmnt1.Visible = True
                            If sTemp = "CASH" Then btnPaymT1.Text = "CASH"
                            If sTemp = "CRCARD" Then btnPaymT1.Text = "CREDIT CARD"
                            If sTemp = "CHEQ" Then btnPaymT1.Text = "CHEQUE"
                            If sTemp = "DBCARD" Then btnPaymT1.Text = "DEBIT CARD"
                        End If
                    Case 2
                        If sTemp <> "" Then
                            btnPaymT2.Visible = True
                            btnPaymT2.Tag = sTemp
                            btnPaymT2.Text = sTemp
                            txtPaymAmnt2.Visible = True
                            If sTemp = "CASH" Then btnPaymT2.Text = "CASH"
                            If sTemp = "CRCARD" Then btnPaymT2.Text = "CREDIT CARD"
                            If sTemp = "CHEQ" Then btnPaymT2.Text = "CHEQUE"
                            If sTemp = "DBCARD" Then btnPaymT2.Text = "DEBIT CARD"
                        End If
                    Case 3
                        If sTemp <> "" Then
                            btnPaymT3.Visible = True
                            btnPaymT3.Tag = sTemp
                            btnPaymT3.Text = sTemp
                            txtPaymAmnt3.Visible = True
                            If sTemp = "CASH" Then btnPaymT3.Text = "CASH"
                            If sTemp = "CRCARD" Then btnPaymT3.Text = "CREDIT CARD"
                            If sTemp = "CHEQ" Then btnPaymT3.Text = "CHEQUE"
                            If sTemp = "DBCARD" Then btnPaymT3.Text = "DEBIT CARD"
                        End If
                    Case 4
                        If sTemp <> "" Then
                            btnPaymT4.Visible = True
                            btnPaymT4.Tag = sTemp
                            btnPaymT4.Text = sTemp
                            txtPaymAmnt4.Visible = True
                            If sTemp = "CASH" Then btnPaymT4.Text = "CASH"
                            If sTemp = "CRCARD" Then btnPaymT4.Text = "CREDIT CARD"
                            If sTemp = "CHEQ" Then btnPaymT4.Text = "CHEQUE"
                            If sTemp = "DBCARD" Then btnPaymT4.Text = "DEBIT CARD"
                        End If
                    Case 5
                        If sTemp <> "" Then
                            btnPaymT5.Visible = True
                            btnPaymT5.Tag = sTemp
                            btnPaymT5.Text = sTemp
                            txtPaymAmnt5.Visible = True
                            If sTemp = "CASH" Then btnPaymT5.Text = "CASH"
                            If sTemp = "CRCARD" Then btnPaymT5.Text = "CREDIT CARD"
                            If sTemp = "CHEQ" Then btnPaymT5.Text = "CHEQUE"
                            If sTemp = "DBCARD" Then btnPaymT5.Text = "DEBIT CARD"
                        End If

                    Case 6
                        If sTemp <> "" Then
                            btnPaymT6.Visible = True
                            btnPaymT6.Tag = sTemp
                            btnPaymT6.Text = sTemp
                            txtPaymAmnt6.Visible = True
                            If sTemp = "CASH" Then btnPaymT6.Text = "CASH"
                            If sTemp = "CRCARD" Then btnPaymT6.Text = "CREDIT CARD"
                            If sTemp = "CHEQ" Then btnPaymT6.Text = "CHEQUE"
                            If sTemp = "DBCARD" Then btnPaymT6.Text = "DEBIT CARD"
                        End If

                    Case 7
                        If sTemp <> "" Then
                            btnPaymT7.Visible = True
                            btnPaymT7.Tag = sTemp
                            btnPaymT7.Text = sTemp
                            txtPaymAmnt7.Visible = True
                            If sTemp = "CASH" Then btnPaymT7.Text = "CASH"
                            If sTemp = "CRCARD" Then btnPaymT7.Text = "CREDIT CARD"
                            If sTemp = "CHEQ" Then btnPaymT7.Text = "CHEQUE"
                            If sTemp = "DBCARD" Then btnPaymT7.Text = "DEBIT CARD"
                        End If

                    Case 8
                        If sTemp <> "" Then
                            btnPaymT8.Visible = True
                            btnPaymT8.Tag = sTemp
                            btnPaymT8.Text = sTemp
                            txtPaymAmnt8.Visible = True
                            If sTemp = "CASH" Then btnPaymT8.Text = "CASH"
                            If sTemp = "CRCARD" Then btnPaymT8.Text = "CREDIT CARD"
                            If sTemp = "CHEQ" Then btnPaymT8.Text = "CHEQUE"
                            If sTemp = "DBCARD" Then btnPaymT8.Text = "DEBIT CARD"
                        End If

                End Select
            Next
        End With

        Return True
    End Function

    ''' <summary>
    ''' Selects box 1 as the keypad target, highlights it with WhiteSmoke against
    ''' LightGoldenrodYellow for the others, and focuses it. Focus raises GotFocus only when focus
    ''' actually moves, so GotFocus calling back into this method does not repeat.
    ''' </summary>
    Private Sub btnPaymT1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaymT1.Click
        txtPaymBox = txtPaymAmnt1
        txtPaymAmnt1.BackColor = Color.WhiteSmoke
        txtPaymAmnt2.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt3.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt4.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt5.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt6.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt7.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt8.BackColor = Color.LightGoldenrodYellow
        txtGratuity.BackColor = Color.LightGoldenrodYellow
        txtHeadCount.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt1.Focus()
    End Sub

    ''' <summary>
    ''' Same selection pattern, for box 2.
    ''' </summary>
    Private Sub btnPaymT2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaymT2.Click
        txtPaymBox = txtPaymAmnt2
        txtPaymAmnt2.BackColor = Color.WhiteSmoke
        txtPaymAmnt1.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt3.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt4.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt5.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt6.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt7.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt8.BackColor = Color.LightGoldenrodYellow
        txtGratuity.BackColor = Color.LightGoldenrodYellow
        txtHeadCount.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt2.Focus()
    End Sub

    ''' <summary>
    ''' Same selection pattern, for box 3.
    ''' </summary>
    Private Sub btnPaymT3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaymT3.Click
        txtPaymBox = txtPaymAmnt3
        txtPaymAmnt3.BackColor = Color.WhiteSmoke
        txtPaymAmnt1.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt2.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt4.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt5.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt6.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt7.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt8.BackColor = Color.LightGoldenrodYellow
        txtGratuity.BackColor = Color.LightGoldenrodYellow
        txtHeadCount.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt3.Focus()
    End Sub

    ''' <summary>
    ''' Same selection pattern, for box 4.
    ''' </summary>
    Private Sub btnPaymT4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaymT4.Click
        txtPaymBox = txtPaymAmnt4
        txtPaymAmnt4.BackColor = Color.WhiteSmoke
        txtPaymAmnt1.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt2.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt3.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt5.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt6.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt7.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt8.BackColor = Color.LightGoldenrodYellow
        txtGratuity.BackColor = Color.LightGoldenrodYellow
        txtHeadCount.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt4.Focus()
    End Sub

    ''' <summary>
    ''' Same selection pattern, for box 5.
    ''' </summary>
    Private Sub btnPaymT5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaymT5.Click
        txtPaymBox = txtPaymAmnt5
        txtPaymAmnt5.BackColor = Color.WhiteSmoke
        txtPaymAmnt1.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt2.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt3.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt4.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt6.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt7.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt8.BackColor = Color.LightGoldenrodYellow
        txtGratuity.BackColor = Color.LightGoldenrodYellow
        txtHeadCount.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt5.Focus()
    End Sub

    ''' <summary>
    ''' Makes the gratuity box the keypad target, so digit buttons update the gratuity through
    ''' txtGratuity_KeyUp instead of the payment totals.
    ''' </summary>
    Private Sub btnGratuity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGratuity.Click
        txtPaymBox = txtGratuity
        txtGratuity.BackColor = Color.WhiteSmoke
        txtPaymAmnt1.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt2.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt3.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt4.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt5.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt6.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt7.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt8.BackColor = Color.LightGoldenrodYellow
        txtHeadCount.BackColor = Color.LightGoldenrodYellow
        txtGratuity.Focus()
    End Sub

    ''' <summary>
    ''' Same selection pattern, for box 6.
    ''' </summary>
    Private Sub btnPaymT6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaymT6.Click
        txtPaymBox = txtPaymAmnt6
        txtPaymAmnt6.BackColor = Color.WhiteSmoke
        txtPaymAmnt1.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt2.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt3.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt4.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt5.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt7.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt8.BackColor = Color.LightGoldenrodYellow
        txtGratuity.BackColor = Color.LightGoldenrodYellow
        txtHeadCount.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt6.Focus()
    End Sub


    ''' <summary>
    ''' Same selection pattern, for box 7.
    ''' </summary>
    Private Sub btnPaymT7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaymT7.Click
        txtPaymBox = txtPaymAmnt7
        txtPaymAmnt7.BackColor = Color.WhiteSmoke
        txtPaymAmnt1.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt2.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt3.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt4.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt5.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt6.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt8.BackColor = Color.LightGoldenrodYellow
        txtGratuity.BackColor = Color.LightGoldenrodYellow
        txtHeadCount.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt7.Focus()
    End Sub

    ''' <summary>
    ''' Same selection pattern, for box 8.
    ''' </summary>
    Private Sub btnPaymT8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaymT8.Click
        txtPaymBox = txtPaymAmnt8
        txtPaymAmnt8.BackColor = Color.WhiteSmoke
        txtPaymAmnt1.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt2.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt3.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt4.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt5.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt6.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt7.BackColor = Color.LightGoldenrodYellow
        txtGratuity.BackColor = Color.LightGoldenrodYellow
        txtHeadCount.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt8.Focus()
    End Sub

    ''' <summary>
    ''' Keeps txtPaymBox and the highlight in step when a box gets focus by mouse, Tab or SendKeys,
    ''' by routing to the matching selection method. Controls are matched by Name.
    ''' </summary>
    Private Sub txtPaymAmnt1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPaymAmnt1.GotFocus, txtPaymAmnt2.GotFocus, txtPaymAmnt3.GotFocus, txtPaymAmnt4.GotFocus, txtPaymAmnt5.GotFocus, txtHeadCount.GotFocus _
        , txtPaymAmnt6.GotFocus, txtPaymAmnt7.GotFocus, txtPaymAmnt8.GotFocus, txtGratuity.GotFocus, txtGratuity.GotFocus
        Select Case sender.Name
            Case txtPaymAmnt1.Name
                btnPaymT1_Click(btnPaymT1, Nothing)
            Case txtPaymAmnt2.Name
                btnPaymT2_Click(btnPaymT2, Nothing)
            Case txtPaymAmnt3.Name
                btnPaymT3_Click(btnPaymT3, Nothing)
            Case txtPaymAmnt4.Name
                btnPaymT4_Click(btnPaymT4, Nothing)
            Case txtPaymAmnt5.Name
                btnPaymT5_Click(btnPaymT5, Nothing)
            Case txtPaymAmnt6.Name
                btnPaymT6_Click(btnPaymT6, Nothing)
            Case txtPaymAmnt7.Name
                btnPaymT7_Click(btnPaymT7, Nothing)
            Case txtPaymAmnt8.Name
                btnPaymT8_Click(btnPaymT8, Nothing)
            Case txtGratuity.Name
                btnGratuity_Click(btnGratuity, Nothing)
            Case txtHeadCount.Name
                btnHeadCount_Click(btnHeadCount, Nothing)
        End Select
    End Sub

    ''' <summary>
    ''' Head count is not in this list, so its box accepts any typed character, and
    ''' txtHeadCount_KeyUp then blanks non-numeric text.
    ''' </summary>
    Private Sub txtPaymAmnt1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
        txtPaymAmnt1.KeyPress, txtPaymAmnt2.KeyPress, txtPaymAmnt3.KeyPress, txtPaymAmnt4.KeyPress, txtPaymAmnt5.KeyPress, txtPaymAmnt6.KeyPress, txtPaymAmnt7.KeyPress _
        , txtPaymAmnt8.KeyPress, txtGratuity.KeyPress
        ' Anything other than digits, dot and backspace is replaced with ControlChars.NullChar,
        ' which the box discards.
        If e.KeyChar <> "0" And e.KeyChar <> "1" And e.KeyChar <> "2" And e.KeyChar <> "3" And e.KeyChar <> "4" And e.KeyChar <> "5" And e.KeyChar <> "6" And e.KeyChar <> "7" And e.KeyChar <> "8" And e.KeyChar <> "9" _
       And e.KeyChar <> "." And e.KeyChar <> Microsoft.VisualBasic.ChrW(Keys.Back) Then e.KeyChar = ControlChars.NullChar
        ' When the whole text is selected, which includes an empty box, the box is cleared first
        ' so the keystroke replaces the old amount rather than being appended or refused by the
        ' decimal rule.
        If sender.selectionlength = sender.text.length Then
            sender.clear()
        End If
        If e.KeyChar <> Microsoft.VisualBasic.ChrW(Keys.Back) Then
            ' Once a dot exists, a second dot is dropped, and so is any character once two digits
            ' follow the dot. For "3.25", the length 4 exceeds the dot position 2 plus 1. The test
            ' uses the length rather than the caret, so digits before the dot are refused as well.
            If InStr(1, sender.Text, ".", CompareMethod.Text) > 0 Then
                If e.KeyChar = "." Then e.KeyChar = ControlChars.NullChar
                If Len(sender.Text) > InStr(1, sender.Text, ".", CompareMethod.Text) + 1 Then e.KeyChar = ControlChars.NullChar
            End If
        End If
    End Sub

    ''' <summary>
    ''' Also called directly by the keypad, Clear, BackSpace and Exact Amount handlers. It blanks a
    ''' non-numeric sender, then re-sums every visible numeric payment box into dPaying.
    ''' </summary>
    Private Sub txtPaymAmnt1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _
        txtPaymAmnt1.KeyUp, txtPaymAmnt2.KeyUp, txtPaymAmnt3.KeyUp, txtPaymAmnt4.KeyUp, txtPaymAmnt5.KeyUp, txtPaymAmnt6.KeyUp, txtPaymAmnt7.KeyUp, txtPaymAmnt8.KeyUp
        If IsNumeric(sender.text) = False Then sender.text = ""
        ' Each Text value is converted implicitly to Double as it is added.
        lblTotalPaidVal.Text = 0
        dPaying = 0
        If IsNumeric(txtPaymAmnt1.Text) And txtPaymAmnt1.Visible = True Then
            dPaying += txtPaymAmnt1.Text
        End If
        If IsNumeric(txtPaymAmnt2.Text) And txtPaymAmnt2.Visible = True Then
            dPaying += txtPaymAmnt2.Text
        End If
        If IsNumeric(txtPaymAmnt3.Text) And txtPaymAmnt3.Visible = True Then
            dPaying += txtPaymAmnt3.Text
        End If
        If IsNumeric(txtPaymAmnt4.Text) And txtPaymAmnt4.Visible = True Then
            dPaying += txtPaymAmnt4.Text
        End If
        If IsNumeric(txtPaymAmnt5.Text) And txtPaymAmnt5.Visible = True Then
            dPaying += txtPaymAmnt5.Text
        End If
        If IsNumeric(txtPaymAmnt6.Text) And txtPaymAmnt6.Visible = True Then
            dPaying += txtPaymAmnt6.Text
        End If
        If IsNumeric(txtPaymAmnt7.Text) And txtPaymAmnt7.Visible = True Then
            dPaying += txtPaymAmnt7.Text
        End If
        If IsNumeric(txtPaymAmnt8.Text) And txtPaymAmnt8.Visible = True Then
            dPaying += txtPaymAmnt8.Text
        End If
        lblTotalPaidVal.Text = Format(dPaying, "Currency")
        Select Case My.Forms.FRMPOS100.iSalesTrans
            Case SalesTrans.CashSale, SalesTrans.CashRet, _
            SalesTrans.DebCashSale, SalesTrans.DebCashRet
                ' The balance is (due + gratuity - paid) × -1, so a positive value is change and a
                ' negative one a shortfall. With 42.50 due, 5.00 gratuity and 50.00 paid, it shows
                ' 2.50. DebPaym is not listed and its balance label is not updated.
                lblTotalBalVal.Text = Format((My.Forms.FRMPOS101.dGrandTotal + My.Forms.FRMPOS101.dGratuity - dPaying) * -1, "Currency")
        End Select
    End Sub

    ''' <summary>
    ''' Also called directly by the keypad handlers. A blank or non-numeric entry counts as zero
    ''' gratuity.
    ''' </summary>
    Private Sub txtGratuity_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGratuity.KeyUp
        If IsNumeric(sender.text) = False Then sender.text = ""
        dGratuity = 0
        If IsNumeric(txtGratuity.Text) And txtGratuity.Visible = True Then
            dGratuity = txtGratuity.Text
        End If
        ' The due label includes the gratuity. The balance uses the dPaying kept from the last
        ' payment recompute, since payment boxes are not re-summed here.
        lblTotalDue.Text = Format(My.Forms.FRMPOS101.dGrandTotal + dGratuity, "Currency")
        lblTotalBalVal.Text = Format((My.Forms.FRMPOS101.dGrandTotal + dGratuity - dPaying) * -1, "Currency")
        ' Written on every change, so btnContinue_Click's amount-to-pay total sees the gratuity
        ' even before it is stored there.
        My.Forms.FRMPOS101.dGratuity = dGratuity
    End Sub

    ''' <summary>
    ''' A blank, hidden or non-numeric box gives a head count of 1. The numeric text is converted
    ''' implicitly to Integer and copied to FRMPOS101.iHeadCount on each change.
    ''' </summary>
    Private Sub txtHeadCount_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHeadCount.KeyUp
        If IsNumeric(sender.text) = False Then sender.text = ""
        iHeadCount = 1
        If IsNumeric(txtHeadCount.Text) And txtHeadCount.Visible = True Then
            iHeadCount = txtHeadCount.Text
        End If
        My.Forms.FRMPOS101.iHeadCount = iHeadCount
    End Sub

    ''' <summary>
    ''' Normalises a numeric entry to two decimals when the box loses focus, so "12.5" becomes
    ''' "12.50". Non-numeric text is left alone, and the head count box is not handled, so it stays
    ''' whole.
    ''' </summary>
    Private Sub txtPaymAmnt1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPaymAmnt1.LostFocus, txtPaymAmnt2.LostFocus, txtPaymAmnt3.LostFocus, txtPaymAmnt4.LostFocus, txtPaymAmnt5.LostFocus _
        , txtPaymAmnt6.LostFocus, txtPaymAmnt7.LostFocus, txtPaymAmnt8.LostFocus, txtGratuity.LostFocus
        If IsNumeric(sender.Text) Then
            dTextAmnt = CDbl(sender.text)
            sender.Text = Format(dTextAmnt, "0.00")
        End If
    End Sub

    ''' <summary>
    ''' Filters POSTrans.aPaymTypeExcept by column 1 against the code for FRMPOS100.iSalesTrans.
    ''' Matching rows fill buttons 1 to 5 in the order they match, and matches after the fifth are
    ''' ignored. For CashSale, rows whose column 1 reads POSCS, POSCR, POSCS put rows 0 and 2 on
    ''' buttons 1 and 2.
    ''' </summary>
    Private Function GetPaymentTypesTrans() As Boolean
        Dim i As Single
        Dim sTemp As String
        Dim sTemp2 As String
        Dim j As Byte
        With My.Forms.FRMPOS101
            For i = 0 To .POSTrans.aPaymTypeExcept.GetUpperBound(0)
                sTemp = ""
                sTemp2 = ""
                sTemp = .POSTrans.aPaymTypeExcept(i, 0)
                sTemp2 = .POSTrans.aPaymTypeExcept(i, 1)
                ' A transaction kind not listed here skips no rows, so every row is treated as a
                ' match.
                Select Case My.Forms.FRMPOS100.iSalesTrans
                    Case SalesTrans.CashSale
                        If sTemp2 <> "POSCS" Then Continue For
                    Case SalesTrans.CashRet
                        If sTemp2 <> "POSCR" Then Continue For
                    Case SalesTrans.DebCashRet
                        If sTemp2 <> "POSDCR" Then Continue For
                    Case SalesTrans.DebCashSale
                        If sTemp2 <> "POSDCS" Then Continue For
                    Case SalesTrans.DebPaym
                        If sTemp2 <> "POSDP" Then Continue For
                End Select
                ' A matching row with an empty code still sets the flag and uses up a slot,
                ' leaving that button hidden, and the fallback to GetPaymentTypes is then skipped.
                bFoundPaymTypeTrans = True
                j += 1
                Select Case j
                    Case 1
                        If sTemp <> "" Then
                            btnPaymT1.Visible = True
                            btnPaymT1.Tag = sTemp
                            btnPaymT1.Text = sTemp
                            txtPaymAmnt1.Visible = True
                            If sTemp = "CASH" Then btnPaymT1.Text = "CASH"
                            If sTemp = "CRCARD" Then btnPaymT1.Text = "CREDIT CARD"
                            If sTemp = "CHEQ" Then btnPaymT1.Text = "CHEQUE"
                            If sTemp = "DBCARD" Then btnPaymT1.Text = "DEBIT CARD"
                        End If
                    Case 2
                        If sTemp <> "" Then
                            btnPaymT2.Visible = True
                            btnPaymT2.Tag = sTemp
                            btnPaymT2.Text = sTemp
                            txtPaymAmnt2.Visible = True
                            If sTemp = "CASH" Then btnPaymT2.Text = "CASH"
                            If sTemp = "CRCARD" Then btnPaymT2.Text = "CREDIT CARD"
                            If sTemp = "CHEQ" Then btnPaymT2.Text = "CHEQUE"
                            If sTemp = "DBCARD" Then btnPaymT2.Text = "DEBIT CARD"
                        End If
                    Case 3
                        If sTemp <> "" Then
                            btnPaymT3.Visible = True
                            btnPaymT3.Tag = sTemp
                            btnPaymT3.Text = sTemp
                            txtPaymAmnt3.Visible = True
                            If sTemp = "CASH" Then btnPaymT3.Text = "CASH"
                            If sTemp = "CRCARD" Then btnPaymT3.Text = "CREDIT CARD"
                            If sTemp = "CHEQ" Then btnPaymT3.Text = "CHEQUE"
                            If sTemp = "DBCARD" Then btnPaymT3.Text = "DEBIT CARD"
                        End If
                    Case 4
                        If sTemp <> "" Then
                            btnPaymT4.Visible = True
                            btnPaymT4.Tag = sTemp
                            btnPaymT4.Text = sTemp
                            txtPaymAmnt4.Visible = True
                            If sTemp = "CASH" Then btnPaymT4.Text = "CASH"
                            If sTemp = "CRCARD" Then btnPaymT4.Text = "CREDIT CARD"
                            If sTemp = "CHEQ" Then btnPaymT4.Text = "CHEQUE"
                            If sTemp = "DBCARD" Then btnPaymT4.Text = "DEBIT CARD"
                        End If
                    Case 5
                        If sTemp <> "" Then
                            btnPaymT5.Visible = True
                            btnPaymT5.Tag = sTemp
                            btnPaymT5.Text = sTemp
                            txtPaymAmnt5.Visible = True
                            If sTemp = "CASH" Then btnPaymT5.Text = "CASH"
                            If sTemp = "CRCARD" Then btnPaymT5.Text = "CREDIT CARD"
                            If sTemp = "CHEQ" Then btnPaymT5.Text = "CHEQUE"
                            If sTemp = "DBCARD" Then btnPaymT5.Text = "DEBIT CARD"
                        End If
                End Select
            Next
        End With

        Return True
    End Function

    ''' <summary>
    ''' Makes the head count box the keypad target. The keypad's dot button is not blocked for this
    ''' box.
    ''' </summary>
    Private Sub btnHeadCount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHeadCount.Click
        txtPaymBox = txtHeadCount
        txtHeadCount.BackColor = Color.WhiteSmoke
        txtGratuity.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt1.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt2.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt3.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt4.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt5.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt6.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt7.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt8.BackColor = Color.LightGoldenrodYellow
        txtHeadCount.Focus()
    End Sub

    Private Sub btnExactAmount_Click(sender As Object, e As EventArgs) Handles btnExactAmount.Click
        ' F7 calls this handler directly, which is why the button state is tested here. It writes
        ' POSTrans.dGrandTotal to two decimals into the selected payment box, or into the first
        ' payment box when no payment box is selected; the gratuity is not added.
        If btnExactAmount.Visible = True And btnExactAmount.Enabled = True Then
            ' When no payment box is selected, or gratuity or head count is, the selection moves
            ' to box 1 if it is visible. If box 1 is hidden, nothing below runs.
            If (txtPaymBox Is Nothing Or txtPaymBox Is txtGratuity Or txtPaymBox Is txtHeadCount) And txtPaymAmnt1.Visible = True Then
                btnPaymT1_Click(btnPaymT1, Nothing)
            End If
            If txtPaymBox IsNot Nothing AndAlso txtPaymBox IsNot txtGratuity AndAlso txtPaymBox IsNot txtHeadCount Then
                txtPaymBox.Text = Format(My.Forms.FRMPOS101.POSTrans.dGrandTotal, "0.00")
                ' A value such as 42.5 is written as "42.50". Calling KeyUp directly then updates
                ' the paid and balance labels, which setting Text does not do.
                txtPaymAmnt1_KeyUp(txtPaymBox, Nothing)
            End If
        End If
    End Sub
End Class
