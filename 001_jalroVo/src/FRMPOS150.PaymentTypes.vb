' Runs the till cash-up screen. GetPaymentTypes reads the summed system amount for each payment
' type on this till from MySQL into POSTrans.aPaymType, then lays the first seven types out on
' fixed rows, each with a button and user, system and variance boxes. A payment button stores its
' row's user box in txtPaymBox, and btn0_Click appends keypad characters to that box. After each
' key press it recalculates every row's variance (counted minus system) and the counted and
' variance totals. Two settings on frmPOS100 can hide the system and variance columns for a blind
' count, or copy the system values into the user boxes and lock them.
Partial Public Class FRMPOS150
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when the till has no payments (nothing on screen is touched) and after filling
    ''' the screen. On any exception it closes the form and falls through with the default False.
    ''' </summary>
    Private Function GetPaymentTypes() As Boolean
        Dim cmdMySQLQUERY As New MySql.Data.MySqlClient.MySqlCommand
        Dim drMySQLQUERY As MySql.Data.MySqlClient.MySqlDataReader = Nothing
        Dim cnMySQLConn As New MySql.Data.MySqlClient.MySqlConnection

        Try

            cnMySQLConn = New MySql.Data.MySqlClient.MySqlConnection(gsmySQLConnectString)
            cnMySQLConn.Open()

            ' Grouping by PAYMC gives one summed row per payment type, so each type takes at most
            ' one array slot and one screen row.
            cmdMySQLQUERY = New MySql.Data.MySqlClient.MySqlCommand("SELECT PAYMC,SUM(PAYMV) AS PAYMV FROM USERPAYMV WHERE TILLNO = @TILLNO GROUP BY PAYMC", cnMySQLConn)
            cmdMySQLQUERY.Parameters.AddWithValue("@TILLNO", iTillNo.ToString)
            drMySQLQUERY = cmdMySQLQUERY.ExecuteReader
            ' The reader and connection are closed here as well, because this early return skips
            ' the closes further down.
            If Not drMySQLQUERY.HasRows Then
                drMySQLQUERY.Close()
                cnMySQLConn.Close()
                Return True
            End If

            While drMySQLQUERY.Read
                With drMySQLQUERY
                    ' Filling starts at the current value of the iArrayCounter field, which is not
                    ' reset before this loop. Reading stops at index 15, so any further types are
                    ' left out of both the array and dTotalSystem.
                    If iArrayCounter = 15 Then Exit While
                    POSTrans.aPaymType(iArrayCounter, 0) = CStr(.Item("PAYMC"))
                    POSTrans.aPaymType(iArrayCounter, 1) = CStr(.Item("PAYMV"))
                    ' dTotalSystem is a field that is only added to here, never reset. Its
                    ' formatted value becomes lblTotalSys, which btn0_Click later parses back with
                    ' CDbl.
                    dTotalSystem += .Item("PAYMV")
                    iArrayCounter += 1
                End With
            End While

            drMySQLQUERY.Close()
            cnMySQLConn.Close()

            ' The plain 0.00 format matters because btn0_Click converts this label text back to a
            ' number for the overall variance.
            lblTotalSys.Text = Format(dTotalSystem, "0.00")

            iArrayCounter = 0

            Dim sPaymType As String
            Dim dPaymValue As Double
            ' This pass walks every row of aPaymType up to its upper bound, but only indexes 0 to
            ' 6 match a Case, so types in the eighth slot onward are never shown.
            For iArrayCounter = 0 To CByte(POSTrans.aPaymType.GetUpperBound(0))
                sPaymType = ""
                sPaymType = POSTrans.aPaymType(iArrayCounter, 0)
                dPaymValue = CDbl(POSTrans.aPaymType(iArrayCounter, 1))
                ' Array index 0 drives row 1 and index 6 drives row 7.
                Select Case iArrayCounter + 1
                    Case 1
                        ' A slot with no payment code is skipped, so that row's controls keep
                        ' whatever state the designer gave them.
                        If sPaymType = "" Then
                            Continue For
                        End If
                        btnPaymT1.Visible = True
                        ' Tag keeps the raw payment code while Text may be swapped for a readable
                        ' label below. Codes other than the four handled ones are shown as their
                        ' raw code.
                        btnPaymT1.Tag = sPaymType
                        btnPaymT1.Text = sPaymType
                        txtPaymAmnt1User.Visible = True
                        txtPaymAmnt1Sys.Visible = True
                        txtPaymAmnt1Var.Visible = True
                        txtPaymAmnt1Sys.Text = Format(dPaymValue, "0.00")
                        ' Variance is user minus system, and the user box starts empty, so it
                        ' opens at minus the system amount: a system total of 120.50 shows
                        ' -120.50.
                        txtPaymAmnt1Var.Text = Format(dPaymValue * -1, "0.00")
                        ' With auto-fill on, the user amount is set to the system amount, so the
                        ' row's variance becomes zero.
                        If frmPOS100.sUserCashUpAutoPaymentSysValues = "Y" Then
                            txtPaymAmnt1User.Text = Format(dPaymValue, "0.00")
                            txtPaymAmnt1Var.Text = "0.00"
                        End If
                        If sPaymType = "CASH" Then
                            btnPaymT1.Text = "CASH"
                            ' txtBoxCash records which user box holds CASH, whichever row that
                            ' type happened to land on.
                            txtBoxCash = txtPaymAmnt1User
                        End If
                        If sPaymType = "CRCARD" Then
                            btnPaymT1.Text = "CREDIT CARD"
                        End If
                        If sPaymType = "CHEQ" Then
                            btnPaymT1.Text = "CHEQUE"
                        End If
                        If sPaymType = "DBCARD" Then
                            btnPaymT1.Text = "DEBIT CARD"
                        End If
                    ' Cases 2 to 7 repeat the row 1 steps against their own numbered controls, so
                    ' a change to one row has to be made in all seven.
                    Case 2
                        If sPaymType = "" Then
                            Continue For
                        End If
                        btnPaymT2.Visible = True
                        btnPaymT2.Tag = sPaymType
                        btnPaymT2.Text = sPaymType
                        txtPaymAmnt2User.Visible = True
                        txtPaymAmnt2Sys.Visible = True
                        txtPaymAmnt2Var.Visible = True
                        txtPaymAmnt2Sys.Text = Format(dPaymValue, "0.00")
                        txtPaymAmnt2Var.Text = Format(dPaymValue * -1, "0.00")
                        If frmPOS100.sUserCashUpAutoPaymentSysValues = "Y" Then
                            txtPaymAmnt2User.Text = Format(dPaymValue, "0.00")
                            txtPaymAmnt2Var.Text = "0.00"
                        End If
                        If sPaymType = "CASH" Then
                            btnPaymT2.Text = "CASH"
                            txtBoxCash = txtPaymAmnt2User
                        End If
                        If sPaymType = "CRCARD" Then
                            btnPaymT2.Text = "CREDIT CARD"
                        End If
                        If sPaymType = "CHEQ" Then
                            btnPaymT2.Text = "CHEQUE"
                        End If
                        If sPaymType = "DBCARD" Then
                            btnPaymT2.Text = "DEBIT CARD"
                        End If
                    Case 3
                        If sPaymType = "" Then
                            Continue For
                        End If
                        btnPaymT3.Visible = True
                        btnPaymT3.Tag = sPaymType
                        btnPaymT3.Text = sPaymType
                        txtPaymAmnt3User.Visible = True
                        txtPaymAmnt3Sys.Visible = True
                        txtPaymAmnt3Var.Visible = True
                        txtPaymAmnt3Sys.Text = Format(dPaymValue, "0.00")
                        txtPaymAmnt3Var.Text = Format(dPaymValue * -1, "0.00")
                        If frmPOS100.sUserCashUpAutoPaymentSysValues = "Y" Then
                            txtPaymAmnt3User.Text = Format(dPaymValue, "0.00")
                            txtPaymAmnt3Var.Text = "0.00"
                        End If
                        If sPaymType = "CASH" Then
                            btnPaymT3.Text = "CASH"
                            txtBoxCash = txtPaymAmnt3User
                        End If
                        If sPaymType = "CRCARD" Then
                            btnPaymT3.Text = "CREDIT CARD"
                        End If
                        If sPaymType = "CHEQ" Then
                            btnPaymT3.Text = "CHEQUE"
                        End If
                        If sPaymType = "DBCARD" Then
                            btnPaymT3.Text = "DEBIT CARD"
                        End If
                    Case 4
                        If sPaymType = "" Then
                            Continue For
                        End If
                        btnPaymT4.Visible = True
                        btnPaymT4.Tag = sPaymType
                        btnPaymT4.Text = sPaymType
                        txtPaymAmnt4User.Visible = True
                        txtPaymAmnt4Sys.Visible = True
                        txtPaymAmnt4Var.Visible = True
                        txtPaymAmnt4Sys.Text = Format(dPaymValue, "0.00")
                        txtPaymAmnt4Var.Text = Format(dPaymValue * -1, "0.00")
                        If frmPOS100.sUserCashUpAutoPaymentSysValues = "Y" Then
                            txtPaymAmnt4User.Text = Format(dPaymValue, "0.00")
                            txtPaymAmnt4Var.Text = "0.00"
                        End If
                        If sPaymType = "CASH" Then
                            btnPaymT4.Text = "CASH"
                            txtBoxCash = txtPaymAmnt4User
                        End If
                        If sPaymType = "CRCARD" Then
                            btnPaymT4.Text = "CREDIT CARD"
                        End If
                        If sPaymType = "CHEQ" Then
                            btnPaymT4.Text = "CHEQUE"
                        End If
                        If sPaymType = "DBCARD" Then
                            btnPaymT4.Text = "DEBIT CARD"
                        End If
                    Case 5
                        If sPaymType = "" Then
                            Continue For
                        End If
                        btnPaymT5.Visible = True
                        btnPaymT5.Tag = sPaymType
                        btnPaymT5.Text = sPaymType
                        txtPaymAmnt5User.Visible = True
                        txtPaymAmnt5Sys.Visible = True
                        txtPaymAmnt5Var.Visible = True
                        txtPaymAmnt5Sys.Text = Format(dPaymValue, "0.00")
                        txtPaymAmnt5Var.Text = Format(dPaymValue * -1, "0.00")
                        If frmPOS100.sUserCashUpAutoPaymentSysValues = "Y" Then
                            txtPaymAmnt5User.Text = Format(dPaymValue, "0.00")
                            txtPaymAmnt5Var.Text = "0.00"
                        End If
                        If sPaymType = "CASH" Then
                            btnPaymT5.Text = "CASH"
                            txtBoxCash = txtPaymAmnt5User
                        End If
                        If sPaymType = "CRCARD" Then
                            btnPaymT5.Text = "CREDIT CARD"
                        End If
                        If sPaymType = "CHEQ" Then
                            btnPaymT5.Text = "CHEQUE"
                        End If
                        If sPaymType = "DBCARD" Then
                            btnPaymT5.Text = "DEBIT CARD"
                        End If
                    Case 6
                        If sPaymType = "" Then
                            Continue For
                        End If
                        btnPaymT6.Visible = True
                        btnPaymT6.Tag = sPaymType
                        btnPaymT6.Text = sPaymType
                        txtPaymAmnt6User.Visible = True
                        txtPaymAmnt6Sys.Visible = True
                        txtPaymAmnt6Var.Visible = True
                        txtPaymAmnt6Sys.Text = Format(dPaymValue, "0.00")
                        txtPaymAmnt6Var.Text = Format(dPaymValue * -1, "0.00")
                        If frmPOS100.sUserCashUpAutoPaymentSysValues = "Y" Then
                            txtPaymAmnt6User.Text = Format(dPaymValue, "0.00")
                            txtPaymAmnt6Var.Text = "0.00"
                        End If
                        If sPaymType = "CASH" Then
                            btnPaymT6.Text = "CASH"
                            txtBoxCash = txtPaymAmnt6User
                        End If
                        If sPaymType = "CRCARD" Then
                            btnPaymT6.Text = "CREDIT CARD"
                        End If
                        If sPaymType = "CHEQ" Then
                            btnPaymT6.Text = "CHEQUE"
                        End If
                        If sPaymType = "DBCARD" Then
                            btnPaymT6.Text = "DEBIT CARD"
                        End If
                    Case 7
                        If sPaymType = "" Then
                            Continue For
                        End If
                        btnPaymT7.Visible = True
                        btnPaymT7.Tag = sPaymType
                        btnPaymT7.Text = sPaymType
                        txtPaymAmnt7User.Visible = True
                        txtPaymAmnt7Sys.Visible = True
                        txtPaymAmnt7Var.Visible = True
                        txtPaymAmnt7Sys.Text = Format(dPaymValue, "0.00")
                        txtPaymAmnt7Var.Text = Format(dPaymValue * -1, "0.00")
                        If frmPOS100.sUserCashUpAutoPaymentSysValues = "Y" Then
                            txtPaymAmnt7User.Text = Format(dPaymValue, "0.00")
                            txtPaymAmnt7Var.Text = "0.00"
                        End If
                        If sPaymType = "CASH" Then
                            btnPaymT7.Text = "CASH"
                            txtBoxCash = txtPaymAmnt7User
                        End If
                        If sPaymType = "CRCARD" Then
                            btnPaymT7.Text = "CREDIT CARD"
                        End If
                        If sPaymType = "CHEQ" Then
                            btnPaymT7.Text = "CHEQUE"
                        End If
                        If sPaymType = "DBCARD" Then
                            btnPaymT7.Text = "DEBIT CARD"
                        End If
                End Select
            Next

            '//BLIND CASHUP - NO SYSTEM DISPLAYS
            If frmPOS100.sUserDisplayTillValue = "N" Or sUserCashup = "N" Then
                ' Either setting at N hides all seven system and variance boxes, used or not, plus
                ' the system and variance totals, so the count is entered without seeing expected
                ' values.
                txtPaymAmnt1Sys.Visible = False
                txtPaymAmnt2Sys.Visible = False
                txtPaymAmnt3Sys.Visible = False
                txtPaymAmnt4Sys.Visible = False
                txtPaymAmnt5Sys.Visible = False
                txtPaymAmnt6Sys.Visible = False
                txtPaymAmnt7Sys.Visible = False
                txtPaymAmnt1Var.Visible = False
                txtPaymAmnt2Var.Visible = False
                txtPaymAmnt3Var.Visible = False
                txtPaymAmnt4Var.Visible = False
                txtPaymAmnt5Var.Visible = False
                txtPaymAmnt6Var.Visible = False
                txtPaymAmnt7Var.Visible = False
                lblTotalSys.Visible = False
                lblTotalVar.Visible = False
            End If

            '//BLIND CASHUP - AUTO POPULATE PAYMENTS VALUES
            If frmPOS100.sUserCashUpAutoPaymentSysValues = "Y" Then
                ' Auto-fill locks every user box so the copied amounts cannot be changed. The
                ' counted total is set to the system total because each row already matches.
                txtPaymAmnt1User.Enabled = False
                txtPaymAmnt2User.Enabled = False
                txtPaymAmnt3User.Enabled = False
                txtPaymAmnt4User.Enabled = False
                txtPaymAmnt5User.Enabled = False
                txtPaymAmnt6User.Enabled = False
                txtPaymAmnt7User.Enabled = False
                lblTotalUser.Text = lblTotalSys.Text
            End If

            Return True

        Catch ex As Exception
            ' The reader is still Nothing if the failure came before ExecuteReader. The connection
            ' object always exists because it was created with New at its declaration.
            If drMySQLQUERY IsNot Nothing Then drMySQLQUERY.Close()
            cnMySQLConn.Close()
            ' Err.Number supplies the Visual Basic error number for the caught exception, shown in
            ' the caption alongside its message.
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Me.Close()
        End Try

    End Function

    Private Sub btnPaymT1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPaymT1.Click
        ' txtPaymBox becomes the box that keypad presses write into. The chosen box turns
        ' WhiteSmoke and every other user box, including the float box, turns
        ' LightGoldenrodYellow, so only one looks active.
        txtPaymBox = txtPaymAmnt1User
        txtPaymAmnt1User.BackColor = Color.WhiteSmoke
        txtPaymAmnt2User.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt3User.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt4User.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt5User.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt6User.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt7User.BackColor = Color.LightGoldenrodYellow
        txtFloatUser.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt1User.Focus()
    End Sub

    Private Sub btnPaymT2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPaymT2.Click
        ' Same selection as row 1, aimed at row 2's user box.
        txtPaymBox = txtPaymAmnt2User
        txtPaymAmnt2User.BackColor = Color.WhiteSmoke
        txtPaymAmnt1User.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt3User.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt4User.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt5User.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt6User.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt7User.BackColor = Color.LightGoldenrodYellow
        txtFloatUser.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt2User.Focus()
    End Sub

    Private Sub btnItemsSold_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnItemsSold.Click
        ' A False result from PrintItemsSold closes the whole cash-up form, the same failure
        ' handling the staff cash-up buttons use.
        If Not PrintItemsSold() Then Me.Close()
    End Sub

    Private Sub btnAllStaffCashup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllStaffCashup.Click
        ' Passes ALLSTAFF in place of a staff code, with an empty name, and closes the form if
        ' printing reports failure.
        If Not PrintStaffCashup("ALLSTAFF", "") Then
            Me.Close()
        End If
    End Sub

    Private Sub btnSelectStaffCashup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectStaffCashup.Click
        ' sStaffCode is cleared before the picker dialog opens, so if the dialog leaves it empty
        ' nothing is printed.
        sStaffCode = ""
        frmPOS152.ShowDialog()
        If sStaffCode = "" Then Exit Sub
        If Not PrintStaffCashup(sStaffCode, sStaffName) Then
            Me.Close()
        End If
    End Sub

    Private Sub btnPaymT3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPaymT3.Click
        ' Same selection as row 1, aimed at row 3's user box.
        txtPaymBox = txtPaymAmnt3User
        txtPaymAmnt3User.BackColor = Color.WhiteSmoke
        txtPaymAmnt1User.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt2User.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt4User.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt5User.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt6User.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt7User.BackColor = Color.LightGoldenrodYellow
        txtFloatUser.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt3User.Focus()
    End Sub

    Private Sub btn0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0.Click, btn1.Click, btn2.Click, btn3.Click, _
                                                                                                        btn4.Click, btn5.Click, btn6.Click, btn7.Click, _
                                                                                                        btn8.Click, btn9.Click, btnDot.Click
        ' No payment button has been pressed yet, so there is no box to type into.
        If txtPaymBox Is Nothing Then Exit Sub
        ' A second decimal point in the same amount is refused.
        If InStr(1, txtPaymBox.Text, ".", vbTextCompare) > 0 AndAlso sender.text = "." Then Exit Sub
        ' Once two digits follow the point, further presses are ignored. For 12.5 the point is at
        ' position 3 and the length is 4, so a 5 is accepted, giving 12.55; now the length 5
        ' exceeds 4 and the next press is dropped.
        If InStr(1, txtPaymBox.Text, ".", vbTextCompare) > 0 AndAlso Len(txtPaymBox.Text) > InStr(1, txtPaymBox.Text, ".", vbTextCompare) + 1 Then Exit Sub
        ' The caption of the clicked keypad button, read late-bound through sender, is the digit
        ' or point appended.
        txtPaymBox.Text += sender.text
        lblTotalUser.Text = 0
        ' Totals are rebuilt from scratch on every key press, not adjusted by the new character,
        ' so editing any row keeps every figure consistent.
        dCounting = 0
        ' Only visible rows with a numeric user amount count. Each adds to dCounting and refreshes
        ' its own variance as user minus system, while blank or hidden rows keep their previous
        ' variance text. The float box is not part of this sum.
        If IsNumeric(txtPaymAmnt1User.Text) And txtPaymAmnt1User.Visible = True Then
            dCounting += CDbl(txtPaymAmnt1User.Text)
            txtPaymAmnt1Var.Text = Format(CDbl(txtPaymAmnt1User.Text) - CDbl(txtPaymAmnt1Sys.Text), "0.00")
        End If
        If IsNumeric(txtPaymAmnt2User.Text) And txtPaymAmnt2User.Visible = True Then
            dCounting += CDbl(txtPaymAmnt2User.Text)
            txtPaymAmnt2Var.Text = Format(CDbl(txtPaymAmnt2User.Text) - CDbl(txtPaymAmnt2Sys.Text), "0.00")
        End If
        If IsNumeric(txtPaymAmnt3User.Text) And txtPaymAmnt3User.Visible = True Then
            dCounting += CDbl(txtPaymAmnt3User.Text)
            txtPaymAmnt3Var.Text = Format(CDbl(txtPaymAmnt3User.Text) - CDbl(txtPaymAmnt3Sys.Text), "0.00")
        End If
        If IsNumeric(txtPaymAmnt4User.Text) And txtPaymAmnt4User.Visible = True Then
            dCounting += CDbl(txtPaymAmnt4User.Text)
            txtPaymAmnt4Var.Text = Format(CDbl(txtPaymAmnt4User.Text) - CDbl(txtPaymAmnt4Sys.Text), "0.00")
        End If
        If IsNumeric(txtPaymAmnt5User.Text) And txtPaymAmnt5User.Visible = True Then
            dCounting += CDbl(txtPaymAmnt5User.Text)
            txtPaymAmnt5Var.Text = Format(CDbl(txtPaymAmnt5User.Text) - CDbl(txtPaymAmnt5Sys.Text), "0.00")
        End If
        If IsNumeric(txtPaymAmnt6User.Text) And txtPaymAmnt6User.Visible = True Then
            dCounting += CDbl(txtPaymAmnt6User.Text)
            txtPaymAmnt6Var.Text = Format(CDbl(txtPaymAmnt6User.Text) - CDbl(txtPaymAmnt6Sys.Text), "0.00")
        End If
        If IsNumeric(txtPaymAmnt7User.Text) And txtPaymAmnt7User.Visible = True Then
            dCounting += CDbl(txtPaymAmnt7User.Text)
            txtPaymAmnt7Var.Text = Format(CDbl(txtPaymAmnt7User.Text) - CDbl(txtPaymAmnt7Sys.Text), "0.00")
        End If
        ' The counted total is the sum of the included user amounts, formatted like the system
        ' total.
        lblTotalUser.Text = Format(dCounting, "0.00")
        ' Overall variance is counted minus system: counted 100.00 against a system total of
        ' 120.50 gives -20.50.
        lblTotalVar.Text = Format(dCounting - CDbl(lblTotalSys.Text), "0.00")
    End Sub

End Class
