''' <summary>
''' Shows a one-button message form after a point-of-sale step, such as cash-up, end of day, an
''' account sale, a return, an order, a parked sale, change due, login warnings or a flashing date
''' and time screen. Load picks the message from iCallType first and otherwise from
''' FRMPOS100.iSalesTrans. It then sizes the form to sit over a region of FRMPOS101, FRMPOS150 or
''' FRMPOS130, and for several cases it mirrors the result on FRMPOS128. The caller sets bError and
''' iCallType before showing the form. After the form closes, the caller reads the result back
''' through FRMPOS150.iType or FRMPOS101.bCashUpLogout, which KeyDown and btnEOD_Click set.
''' </summary>
Public Class FRMPOS118
    Public bError As Boolean
    Public iCallType As Byte
    Public sMessage As String
    Public sField As String
    Private Sub FRMPOS118_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Each time this form gets focus, the global main-form reference is pointed back at
        ' FRMPOS101, whichever form opened this one.
        GlbConst.gfFrmMain = FRMPOS101
    End Sub

    Private Sub FRMPOS118_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Disposing on close releases the form's controls and the flash timer, so a closed
        ' instance cannot be shown again.
        Me.Dispose()
    End Sub

    Private Sub FRMPOS118_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Every key except Enter, F4 and Escape has its key press suppressed. The KeyDown branches
        ' below still run, so F5 is acted on even though its key press is swallowed.
        If e.KeyCode <> Keys.Enter And e.KeyCode <> Keys.F4 And e.KeyCode <> Keys.Escape Then e.SuppressKeyPress = True
        ' In the three login states, or for call type 20, every non-Escape key is swallowed and
        ' nothing else happens. Enter therefore does not reach the continue branch here, and only
        ' Escape closes the form. Escape in the DateTime state ends the whole application rather
        ' than closing the form.
        If (FRMPOS100.iSalesTrans = SalesTrans.Login Or FRMPOS100.iSalesTrans = SalesTrans.Login2 Or _
            FRMPOS100.iSalesTrans = SalesTrans.Login3 Or iCallType = 20) And e.KeyCode <> Keys.Escape Then
            e.SuppressKeyPress = True
        ElseIf e.KeyCode = Keys.Escape And (FRMPOS100.iSalesTrans = SalesTrans.CashUp Or FRMPOS100.iSalesTrans = SalesTrans.Login Or _
            FRMPOS100.iSalesTrans = SalesTrans.Login2 Or FRMPOS100.iSalesTrans = SalesTrans.Login3 Or iCallType = 20 Or _
            iCallType = 30) Then  '30 etekick password verification
            ' Setting this flag before closing tells FRMPOS101 that the operator chose to log out
            ' after cash-up instead of starting a new sale.
            If FRMPOS100.iSalesTrans = SalesTrans.CashUp Then FRMPOS101.bCashUpLogout = True
            Me.Close()
        ElseIf e.KeyCode = Keys.Escape And FRMPOS100.iSalesTrans = SalesTrans.DateTime Then
            End
        ElseIf e.KeyCode = Keys.Enter Then
            ' Enter is routed through the button's click handler, so the flash timer is stopped
            ' before the form closes.
            Me.btnContinue_Click(Me.btnContinue, Nothing)
        ElseIf e.KeyCode = Keys.F5 And FRMPOS100.iSalesTrans = SalesTrans.CashUp Then
            ' Type 10 on FRMPOS150 means that end of day should follow cash-up. btnEOD_Click sets
            ' the same value.
            FRMPOS150.iType = 10
            Me.Close()
        End If
    End Sub

    Private Sub FRMPOS118_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Call types 10 and 20 take priority over the sales transaction state. Any other value
        ' falls through to the nested Select on iSalesTrans.
        Select Case iCallType

            Case Is = 10 'if line items have been modified, reset discount
                btnContinue.Text = "DOCUMENT DISCOUNT IS RESET TO ZERO AS LINE ITEMS HAVE BEEN MODIFIED. " & _
                    "PLEASE RECALCULATE DOCUMENT DISCOUNT" & vbCr & vbCr & _
                    "PRESS HERE OR (ENTER) TO PROCEED"
                With FRMPOS101
                    Me.Left = .btnTakeAway.Left
                    Me.Top = .grdSale.Top
                    ' The form is laid over FRMPOS101's sale grid, 10 pixels narrower than that
                    ' form. For example, a grid 400 high gives a height of 600.
                    Me.Width = .Width - 10
                    Me.Height = .grdSale.Height + 200
                End With

            Case Is = 20
                btnContinue.Text = "COMPANY LICENCE WILL BE EXPIRING IN : " & FRMPOS100.iDays.ToString & " DAY(S)" & vbCrLf & vbCrLf & _
                    "PLEASE CONTACT SOFTWARE VENDOR BEFORE 0 DAYS LEFT" & vbCrLf & vbCrLf & _
                    "PRESS HERE OR (ENTER) TO PROCEED"
                ' Growing by 200 while moving up by 100 keeps the vertical centre where it was.
                ' For example, Top 300 and Height 200 become Top 200 and Height 400, and the
                ' centre stays at 400 either way.
                Me.Height = Me.Height + 200
                Me.Top = Me.Top - 100

            Case Else
                Select Case FRMPOS100.iSalesTrans
                    Case Is = SalesTrans.CashUp
                        btnContinue.Text = "CASH-UP PROCEDURE COMPLETE" & vbCr & vbCr & vbCr & _
                                "(ESC) TO LOG OUT" & vbCr & vbCr & _
                                "(F5) TO CONTINUE WITH END OF DAY PROCEDURE" & vbCr & vbCr & _
                                "PRESS HERE OR (ENTER) TO PROCEED WITH NEW CASH SALE"
                        With FRMPOS150
                            Me.Left = .btnFloat.Left - 2
                            Me.Top = .btnFloat.Top + .btnFloat.Height + 5
                            Me.Width = .Width - 12
                            ' The form fills FRMPOS150 from just below btnFloat to 5 pixels above
                            ' the bottom. For example, btnFloat at Top 100 with Height 50 on a
                            ' form 700 high gives Top 155 and Height 700 - 155 - 5 = 540.
                            Me.Height = .Height - Me.Top - 5
                        End With
                        btnEOD.Enabled = True
                        btnEOD.Visible = True
                        ' In this state only, the continue button is shrunk to leave room for
                        ' btnEOD beneath it. btnEOD is then given the same width so the two
                        ' buttons line up.
                        btnContinue.Height = Me.Height - btnEOD.Height - 15
                        btnContinue.Width = Me.Width - 15
                        btnEOD.Width = btnContinue.Width

                    Case Is = SalesTrans.EndOfDay
                        ' Date, time and user are taken at load time and are not refreshed while
                        ' the message is open.
                        btnContinue.Text = "END OF DAY PROCEDURE COMPLETE" & vbCr & vbCr & _
                            "Date : " & Format(Now(), "dd/MM/yyyy dddd") & vbCr & _
                            "Time : " & Format(Now(), "HH:mm") & vbCr & _
                            "User : " & GlbConst.gsUserName & vbCr & vbCr & _
                            "PRESS HERE OR (ENTER) TO LOG OUT"
                        With FRMPOS130
                            Me.Left = .Panel3.Left - 2
                            Me.Top = .Panel3.Top + .Panel3.Height + 5
                            Me.Width = .Width - 12
                            Me.Height = .Height - Me.Top - 5
                        End With

                    Case Is = SalesTrans.DebAccSale
                        btnContinue.Text = "ACCOUNT SALE NUMBER : " & FRMPOS101.POSTrans.sTransNo & " PROCESSED" & vbCr & vbCr & _
                            "PRESS HERE OR (ENTER) TO PROCEED WITH DEBTORS"
                        With FRMPOS101
                            Me.Left = .btnTakeAway.Left
                            Me.Top = .grdSale.Top
                            Me.Width = .Width - 10
                            Me.Height = .grdSale.Height + 200
                        End With
                        ' FRMPOS128 shows the same result in a larger header, and its grid,
                        ' promotion label and picture are hidden so that only the message remains.
                        With FRMPOS128
                            .lblHeader.Text = "ACCOUNT SALE NO : " & FRMPOS101.POSTrans.sTransNo & " PROCESSED"
                            .lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
                            .grdSale.Visible = False
                            .lblPromotion.Visible = False
                            .picPictures.Visible = False
                        End With

                    Case Is = SalesTrans.DebAccRet
                        btnContinue.Text = "ACC RETURN NUMBER : " & FRMPOS101.POSTrans.sTransNo & " PROCESSED" & vbCr & vbCr & _
                                    "PRESS HERE OR (ENTER) TO PROCEED WITH DEBTORS"
                        With FRMPOS101
                            Me.Left = .btnTakeAway.Left
                            Me.Top = .grdSale.Top
                            Me.Width = .Width - 10
                            Me.Height = .grdSale.Height + 200
                        End With
                        With FRMPOS128
                            .lblHeader.Text = "ACC RETURN NO : " & FRMPOS101.POSTrans.sTransNo & " PROCESSED"
                            .lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
                            .grdSale.Visible = False
                            .lblPromotion.Visible = False
                            .picPictures.Visible = False
                        End With

                    Case Is = SalesTrans.DebSalesOrd
                        ' The reason code decides the label. "TELORDFC" gives TELEPHONIC, and
                        ' every other code, including an empty one, gives TABLE. The label is kept
                        ' in the public field sField.
                        If FRMPOS101.POSTrans.sDebRetReason = "TELORDFC" Then sField = "TELEPHONIC" Else sField = "TABLE"

                        Select Case FRMPOS101.iQuoteOrdAction
                            Case Is = ActionType.Add, ActionType.Edit, ActionType.Split
                                btnContinue.Text = sField & " (" & FRMPOS101.POSTrans.sDebAccName & ") ORDER NUMBER : " & FRMPOS101.POSTrans.sTransNo & " PROCESSED" & vbCr & vbCr & _
                                    "PRESS HERE OR (ENTER) TO PROCEED"
                                With FRMPOS101
                                    Me.Left = .btnTakeAway.Left
                                    Me.Top = .grdSale.Top
                                    Me.Width = .Width - 10
                                    Me.Height = .grdSale.Height + 200
                                End With
                                With FRMPOS128
                                    .lblHeader.Text = sField & " ORDER NO : " & FRMPOS101.POSTrans.sTransNo & " PROCESSED"
                                    .lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
                                    .grdSale.Visible = False
                                    .lblPromotion.Visible = False
                                    .picPictures.Visible = False
                                End With

                            Case Is = ActionType.Delete
                                ' A delete reports sSalesOrdTransNo rather than sTransNo. It also
                                ' leaves the form at its designed size and position and does not
                                ' touch FRMPOS128. For any action other than these four, the
                                ' button keeps its designed text.
                                btnContinue.Text = sField & " ORDER NO : " & FRMPOS101.POSTrans.sSalesOrdTransNo & " DELETED" & vbCr & vbCr & _
                                    "PRESS HERE OR (ENTER) TO PROCEED"

                        End Select

                    Case Is = SalesTrans.Login
                        ' This reads the DATE, TIME and UNAME columns from FRMPOS100's open
                        ' reader, so that reader must be on a valid row when this form loads. Days
                        ' counts calendar days from DATE to today, so a last run three days ago
                        ' shows 3.
                        btnContinue.Text = "END OF DAY NOT DONE" & vbCrLf & "Last Executed: " & vbCrLf & vbCrLf & _
                                "Date : " & Format(FRMPOS100.mySQLdtRead("DATE"), "dd/MM/yyyy dddd") & vbCrLf & _
                                "Time : " & FRMPOS100.mySQLdtRead("TIME").ToString & vbCrLf & _
                                "User : " & FRMPOS100.mySQLdtRead("UNAME") & vbCrLf & _
                                "Days : " & DateDiff(DateInterval.Day, CDate(FRMPOS100.mySQLdtRead("DATE")), Today()).ToString & vbCrLf & _
                                vbCrLf & "PRESS HERE OR (ENTER) TO PROCEED"

                        Me.Height = Me.Height + 200
                        Me.Top = Me.Top - 100

                    Case Is = SalesTrans.Login2
                        btnContinue.Text = "SALES AND STOCK MODULES MONTH END TO BE EXECUTED IN : " & FRMPOS100.iDays.ToString & " DAY(S)" & vbCrLf & vbCrLf & _
                            "Month End Date : " & Format(FRMPOS100.POSTrans.dAccPeriodToDate, "dd/MM/yyyy dddd") & vbCrLf & vbCrLf & _
                            "PRESS HERE OR (ENTER) TO PROCEED"
                        Me.Height = Me.Height + 200
                        Me.Top = Me.Top - 100

                    Case Is = SalesTrans.Login3
                        ' iDays is shown as its magnitude here, so a value of -4 displays as 4
                        ' DAY(S).
                        btnContinue.Text = "SALES AND STOCK MODULES MONTH END NOT EXECUTED FOR  : " & Math.Abs(FRMPOS100.iDays).ToString & " DAY(S)" & vbCrLf & vbCrLf & _
                            "Month End Date : " & Format(FRMPOS100.POSTrans.dAccPeriodToDate, "dd/MM/yyyy dddd") & vbCrLf & vbCrLf & _
                            "PRESS HERE OR (ENTER) TO PROCEED"
                        Me.Height = Me.Height + 200
                        Me.Top = Me.Top - 100

                    Case Is = SalesTrans.DateTime
                        ' This state shows no fixed text at load. The button's text is written by
                        ' each tmrFlash tick, so until the first tick it shows its designer text.
                        Me.WindowState = FormWindowState.Maximized
                        btnContinue.Font = New System.Drawing.Font("Microsoft Sans Serif", 45.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
                        tmrFlash.Enabled = True

                    Case Else
                        ' bParkSale on FRMPOS101 separates a parked sale from a completed cash
                        ' sale that reports change.
                        Select Case FRMPOS101.bParkSale
                            Case Is = True
                                btnContinue.Text = "PARKED SALE : " & FRMPOS101.POSTrans.sTransNo & " PROCESSED" & vbCr & vbCr & _
                                        "PRESS HERE OR (ENTER) TO PROCEED"
                                With FRMPOS101
                                    Me.Left = .btnTakeAway.Left
                                    Me.Top = .grdSale.Top
                                    Me.Width = .Width - 10
                                    Me.Height = .grdSale.Height + 200
                                End With
                                With FRMPOS128
                                    .lblHeader.Text = "PARKED SALE : " & FRMPOS101.POSTrans.sTransNo & " PROCESSED"
                                    .lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
                                    .grdSale.Visible = False
                                    .lblPromotion.Visible = False
                                    .picPictures.Visible = False
                                End With

                            Case Else
                                ' "0.00" always gives two decimals, so a change of 12.5 shows as
                                ' 12.50.
                                btnContinue.Text = "CHANGE DUE TO CUSTOMER : " & Format(FRMPOS101.dChange, "0.00") & vbCr & vbCr & _
                                            "PRESS HERE OR (ENTER) TO PROCEED WITH NEW CASH SALE"
                                With FRMPOS101
                                    Me.Left = .btnTakeAway.Left
                                    Me.Top = .grdSale.Top
                                    Me.Width = .Width - 10
                                    Me.Height = .grdSale.Height + 200
                                End With
                                With FRMPOS128
                                    .lblHeader.Text = "CHANGE DUE"
                                    ' FRMPOS128 uses the "Currency" format, which follows the
                                    ' current culture's symbol and separators rather than the
                                    ' fixed "0.00" used on the button.
                                    .lblGrandTotal.Text = Format(FRMPOS101.dChange, "Currency")
                                    .grdSale.Visible = False
                                    .lblPromotion.Visible = False
                                    .picPictures.Visible = False
                                End With
                        End Select
                End Select
        End Select
    End Sub

    Private Sub btnEOD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEOD.Click
        ' This has the same effect as F5 in KeyDown. The button is only enabled and visible in the
        ' cash-up case of Load.
        FRMPOS150.iType = 10
        Me.Close()
    End Sub

    Private Sub FRMPOS118_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Load still runs in full before this check. A caller that sets bError therefore gets the
        ' form laid out and then closed as soon as it is first shown.
        If bError Then Me.Close()
    End Sub

    Private Sub btnContinue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinue.Click
        ' Stopping the timer first prevents a tick from firing on the closing form.
        tmrFlash.Enabled = False
        Me.Close()
    End Sub

    Private Sub tmrFlash_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrFlash.Tick
        ' Each tick swaps the button background between light gray and white to make it flash. Any
        ' other colour is treated as not gray and becomes light gray.
        If btnContinue.BackColor = Color.LightGray Then
            btnContinue.BackColor = Color.White
        Else
            btnContinue.BackColor = Color.LightGray
        End If
        If FRMPOS100.iSalesTrans = SalesTrans.DateTime Then
            ' The text is rebuilt on every tick, so the seconds advance. The time is shown in both
            ' 24-hour and 12-hour forms with AM/PM.
            btnContinue.Text = "PRIRAVIK" & vbCrLf & vbCrLf & _
                        "CURRENT DATE : " & vbCrLf & Format(Now(), "dd/MM/yyyy dddd") & vbCrLf & vbCrLf & _
                        "CURRENT TIME : " & vbCrLf & Format(Now(), "HH:mm:ss / hh:mm:ss tt") & vbCrLf & vbCrLf & _
                        "PRESS (ENTER) TO CONTINUE OR (ESC) TO QUIT"
        End If
    End Sub
End Class
