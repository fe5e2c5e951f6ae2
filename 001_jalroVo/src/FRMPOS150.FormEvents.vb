' Runs the till cash-up form's lifecycle and keyboard handling. Load reads the user's permission
' flags from FRMPOS100 to choose the mode and which buttons and float boxes are visible, and
' applies one-shot superuser overrides. Shown does the one-time setup: it gets period dates, fills
' POSTrans defaults, checks the licence expiry, reads the till's float from TILLM, and, in cash-up
' mode only, loads the payment types. It then optionally runs the stock count dialog and focuses
' the first entry box. KeyDown maps keys to the same click handlers the buttons use, and
' FormClosed closes the shared connection and disposes the companion forms.
Imports MySql.Data.MySqlClient

Partial Public Class FRMPOS150
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Activated fires every time the form regains focus, so the global is reset each time the user
    ''' comes back from another window.
    ''' </summary>
    Private Sub FRMPOS150_Activated(sender As Object, e As EventArgs) Handles Me.Activated

        ' PUT FORM IN GLOBAL
        gfFrmMain = FRMPOS101

    End Sub

    Private Sub FRMPOS150_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        ' Shown normally closes the connection after its read, so it is closed here only if it is
        ' still open.
        If mySQLconn.State = ConnectionState.Open Then
            mySQLconn.Close()
        End If
        ' The companion forms are disposed together with this one, so a later use of them starts
        ' with new instances.
        FRMPOS151.Dispose()
        FRMPOS153.Dispose()
        Me.Dispose()

    End Sub

    Private Sub FRMPOS150_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        ' PRESS "DOWN" TO MOVE TO THE ENTRY BOXES
        If e.KeyCode = Keys.Down And (ActiveControl Is txtPaymAmnt1User Or ActiveControl Is txtPaymAmnt2User Or ActiveControl Is txtPaymAmnt3User Or ActiveControl Is txtPaymAmnt4User Or ActiveControl Is txtPaymAmnt5User Or ActiveControl Is txtPaymAmnt6User Or ActiveControl Is txtPaymAmnt7User Or ActiveControl Is txtFloatUser) Then
            ' Suppressing the key keeps it out of the text box, and the sent Tab moves focus, so
            ' Down steps forward through the entry boxes in tab order.
            e.SuppressKeyPress = True
            SendKeys.Send("{TAB}")
        End If

        If e.KeyCode = Keys.Up And (ActiveControl Is txtPaymAmnt1User Or ActiveControl Is txtPaymAmnt2User Or ActiveControl Is txtPaymAmnt3User Or ActiveControl Is txtPaymAmnt4User Or ActiveControl Is txtPaymAmnt5User Or ActiveControl Is txtPaymAmnt6User Or ActiveControl Is txtPaymAmnt7User Or ActiveControl Is txtFloatUser) Then
            ' Shift+Tab steps back, mirroring the Down handling.
            e.SuppressKeyPress = True
            SendKeys.Send("+{TAB}")
        End If

        If e.KeyCode = Keys.Enter Then
            ' This applies to whichever control has focus, so Enter always advances focus instead
            ' of acting on a focused button.
            e.SuppressKeyPress = True
            SendKeys.Send("{TAB}")
        End If

        If e.KeyCode = Keys.F5 Then
            ' Shortcuts call the click handlers directly with Nothing as the event args, so those
            ' handlers must not read e.
            btnEOD_Click(btnEOD, Nothing)
        End If

        If e.KeyCode = Keys.F7 Then
            btnStockCount_Click(btnStockCount, Nothing)
        End If

        If e.KeyCode = Keys.F8 Then
            btnOpenTill_Click(btnOpenTill, Nothing)
        End If

        If e.KeyCode = Keys.F9 Then
            btnCoinageCalculator_Click(btnCoinageCalculator, Nothing)
        End If

        'ClickClose
        If e.KeyCode = Keys.Escape Then
            ' btnClose_Click checks btnClose.Enabled itself, so Escape does nothing while that
            ' button is disabled.
            btnClose_Click(btnClose, Nothing)
        End If

        If e.KeyCode = Keys.F11 Then
            ' Focus moves to btnContinue first, so the current entry box loses focus before the
            ' continue handler runs.
            btnContinue.Focus()
            btnContinue_Click(btnContinue, Nothing)
        End If

    End Sub

    Private Sub FRMPOS150_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        With FRMPOS100

            ' sUserCashup selects the mode: "Y" is full cash-up with payment boxes, while "N"
            ' later hides the totals and skips loading the payment types.
            sUserCashup = .sUserCashUp

            If .sUserEndOfDay = "N" Then
                btnEOD.Enabled = False
                btnEOD.Visible = False
            End If

            If .sUserCashUpCoinageCalculator = "N" Then
                btnCoinageCalculator.Enabled = False
                btnCoinageCalculator.Visible = False
            End If

            If sUserCashup = "N" Then
                btnContinue.Enabled = False
                btnContinue.Visible = False
            End If

            ' ALLOW SUPERUSER TO CASHUP ACCESS
            If .bSuperUserCashUp = True Then
                sUserCashup = "Y"
                btnContinue.Enabled = True
                btnContinue.Visible = True
                .bSuperUserCashUp = False
                btnEOD.Enabled = False
                btnEOD.Visible = False
            End If

            ' ALLOW SUPERUSER TO CASHUP ACCESS
            If .bSuperUserEOD = True Then
                sUserCashup = "N"
                btnEOD.Enabled = True
                btnEOD.Visible = True
                .bSuperUserEOD = False
                btnContinue.Enabled = False
                btnContinue.Visible = False
                btnCoinageCalculator.Enabled = False
                btnCoinageCalculator.Visible = False
            End If

            If .sUserDailyStockCountCashup = "Y" Then
                btnStockCount.Visible = True
                btnStockCount.Enabled = True
                lblStockShort.Visible = True
                lblStockShort2.Visible = True
            End If

            ' This tests sUserCashup after the overrides, so under the EOD override the float
            ' boxes stay hidden even for a float manager.
            If .sUserManageFloats = "Y" And sUserCashup = "Y" Then
                txtFloatUser.Visible = True
                txtFloatSys.Visible = True
                txtFloatVar.Visible = True
                btnFloat.Visible = True
            End If

        End With

    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click

        If btnClose.Enabled = True Then
            ' Answering No keeps the form open and returns focus to the first payment box.
            If clsTopMostMessageBox.Show("Cancel till cash-up ?", "CANCEL", MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) = Windows.Forms.DialogResult.No Then
                txtPaymAmnt1User.Focus()
                Exit Sub
            End If
            With FRMPOS100
                .bTransact = True
                .iSalesTrans = SalesTrans.CashSale
                Me.Close()
            End With
        End If

    End Sub

    Private Sub FRMPOS150_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        ' If bError is already set when the form is shown, it closes without doing any setup.
        If bError = True Then
            Me.Close()
            Exit Sub
        End If

        ' ONLY ACTIVATE FORM ONCE - AT OPEN
        If bActivate = False Then

            ' The flag is set before any step that can fail, so the setup never runs a second
            ' time.
            bActivate = True

            ' GET CURRENT DATES - 0 = SALES AND CREDIOR , 1 = DEBTORS
            If myFunct.GetCurrentPeriodDates(gsPOSCo, gsSystemAccPeriod, POSTrans.dAccPeriodFromDate, POSTrans.dAccPeriodToDate) = False Then
                Me.Close()
                Exit Sub
            End If

            With POSTrans
                .dTransDate = Format(Now, "yyyy-MM-dd")
                .sPOSCo = gsPOSCo
                .sStkCo = gsSTKCo
                .sVATIndicator = gsDefTaxInd
                .sSalesWHouse = gsDefSalesWHouse

                ' Check System Licence Code
                If Format(.dTransDate, "yyyy-MM-dd") > Format(gdSYSCoExpDate, "yyyy-MM-dd") Then
                    Call clsTopMostMessageBox.Show("** " & gsSYSCoName & " ** LICENCE EXIPRED. !!! PLEASE CONTACT SOFTWARE VENDOR !!!", "LICENCE CODE EXPIRED", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                    End
                    Exit Sub
                End If
            End With

            iTillNo = giTillNo
            lblHeader.Text = lblHeader.Text & " : " & giTillNo.ToString

            ' OPEN CONNECTION
            mySQLconn = New MySqlConnection(gsmySQLConnectString)
            mySQLconn.Open()

            ' The company and the till number (as text) are passed as parameters, not concatenated
            ' into the SQL.
            mySQLCmd = New MySqlCommand("SELECT TILLVAL,CFLOAT,DFLOAT FROM TILLM WHERE CO = @CO AND TILLNO = @TILLNO ", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", POSTrans.sPOSCo)
            mySQLCmd.Parameters.AddWithValue("@TILLNO", giTillNo.ToString)
            mySQLdtRead = mySQLCmd.ExecuteReader

            ' CHECK DATA READER HAS ROWS
            If mySQLdtRead.HasRows = False Then
                Call clsTopMostMessageBox.Show("User till has been deleted !!! Please contact the system administrator !!!", "TILLS MASTER FILE", MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000)
                mySQLdtRead.Close()
                mySQLconn.Close()
                Me.Close()
                Exit Sub
            End If

            ' If several rows match, the last row's CFLOAT is the one kept.
            Do While mySQLdtRead.Read

                With mySQLdtRead

                    ' The user and system float start from the same value, which is why the float
                    ' variance is set to "0.00" below.
                    txtFloatUser.Text = Format(.Item("CFLOAT"), "0.00")
                    txtFloatSys.Text = Format(.Item("CFLOAT"), "0.00")
                    dDefaultFloat = .Item("CFLOAT")

                End With

            Loop

            mySQLdtRead.Close()
            mySQLconn.Close()

            ' GET THE POSSIBLE SYSTEM PAYMENT TYPES AND SET UP THE USER ENTRY BOXES
            If FRMPOS100.sDrawerIntf = "None" Then
                btnOpenTill.Visible = False
            End If

            txtFloatVar.Text = "0.00"
            If sUserCashup = "Y" Then
                ' A False result ends setup early, which skips the stock count and the initial
                ' focus.
                If GetPaymentTypes() = False Then Exit Sub
            End If

            ' CASHUP ONLY MODE
            If sUserCashup = "N" Then
                lblTotalUser.Visible = False
                lblVoids.Visible = False
                lblTotalSys.Visible = False
                lblTotalVar.Visible = False
                lblTotals.Visible = False
                lblVoids2.Visible = False
                lblInput.Visible = False
                lblSys.Visible = False
                lblVar.Visible = False
            End If

            ' ASK USER IF THEY WANT TO DO A STOCK COUNT
            If FRMPOS100.sUserDailyStockCountCashup = "Y" Then
                FRMPOS153.ShowDialog()
                ' Under Mono a dialog shown from this Shown event leaves the form disabled when it closes.
                Me.Enabled = True
            End If
            ' This is read after the stock count dialog closes, so whatever value it leaves in
            ' dStockShortOverValue is shown.
            lblStockShort2.Text = Format(dStockShortOverValue, "0.00")

            ' SET FOCUS ON FIRST VISIBLE TEXT
            If txtFloatUser.Visible = True Then
                btnFloat_Click(btnFloat, Nothing)
                Me.txtFloatUser.SelectAll()
            ElseIf txtPaymAmnt1User.Visible = True Then
                btnPaymT1_Click(btnPaymT1, Nothing)
            End If

        End If

    End Sub

End Class
