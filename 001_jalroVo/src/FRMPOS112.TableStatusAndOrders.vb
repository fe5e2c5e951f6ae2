Imports MySql.Data.MySqlClient

Partial Public Class FRMPOS112
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Queries the database and repaints btnTable to one of four states. A free table is crimson. A
    ''' table with an active order is light green and shows its staff and order number. A free table
    ''' marked as awaiting cleaning is burlywood. Anything else is disabled with an unknown-status
    ''' message. On any path that does not throw, the result is True. After an exception the form is
    ''' closed and the result is whatever was assigned before the failure, or False if nothing was.
    ''' </summary>
    Public Function TableStatus(TableCode As String, btnTable As Button, TableName As String) As Boolean

        Dim sRepCode, sOrderNo As String
        Dim bStatus As Boolean
        Dim MySQLCmd2 As New MySqlCommand
        Dim TableConn As New MySqlConnection
        Dim mySQLcmd As MySqlCommand
        Dim mySQLdtRead As MySqlDataReader
        sRepCode = ""
        sOrderNo = ""
        bStatus = False

        Try

            ' A private connection is opened here and is closed on every exit path, including the
            ' Catch block, rather than reusing the form's shared connection.
            TableConn = New MySqlConnection(gsmySQLConnectString)
            TableConn.Open()
            ' A row comes back only if the table account is open ('O'), belongs to the TABLES
            ' category, and has no sales order header whose status is anything other than 'C'. In
            ' other words, this finds an open table with no unclosed order.
            mySQLcmd = New MySqlCommand("SELECT DBMAST.DBACC FROM DBMAST WHERE DBMAST.CO = @CO AND DBMAST.STATUS = 'O' AND DBMAST.CATC = 'TABLES' AND (DBMAST.DBACC = @DBACC) AND NOT EXISTS (SELECT DBACC FROM DBSALESORDHD WHERE STATUS <> 'C' AND DBMAST.CO = DBSALESORDHD.CO AND DBMAST.DBACC = DBSALESORDHD.DBACC)", TableConn)
            mySQLcmd.Parameters.AddWithValue("@CO", FRMPOS101.POSTrans.sDebCo)
            mySQLcmd.Parameters.AddWithValue("@DBACC", TableCode)
            mySQLdtRead = mySQLcmd.ExecuteReader
            ' Only HasRows is tested, so the account code itself is never read. bStatus records
            ' the free result so that the cleaning check below runs only for free tables.
            If mySQLdtRead.HasRows Then

                mySQLdtRead.Close()

                TableStatus = True

                btnTable.Text = TableName
                btnTable.BackColor = Color.Crimson

                bStatus = True
            End If

            mySQLdtRead.Close()

            ' Not free: look for an order in status 'A'. Because the CATC filter sits on the
            ' joined DBMAST row, only orders whose account is a TABLES record can match.
            If bStatus = False Then

                mySQLcmd = New MySqlCommand("SELECT DBSALESORDHD.DBACC,DBSALESORDHD.DBNAME,DBSALESORDHD.REPN,DBSALESORDHD.FLGIND,DBSALESORDHD.TRANSNO FROM DBSALESORDHD LEFT OUTER JOIN DBMAST ON DBMAST.CO = DBSALESORDHD.CO AND DBMAST.DBACC = DBSALESORDHD.DBACC WHERE DBSALESORDHD.CO = @CO AND DBSALESORDHD.STATUS = 'A' AND DBMAST.CATC = 'TABLES' AND (DBSALESORDHD.DBACC = @DBACC)", TableConn)
                mySQLcmd.Parameters.AddWithValue("@CO", FRMPOS101.POSTrans.sDebCo)
                mySQLcmd.Parameters.AddWithValue("@DBACC", TableCode)
                mySQLdtRead = mySQLcmd.ExecuteReader()

                If mySQLdtRead.HasRows = True Then

                    ' If several active orders match, each Read overwrites the two locals. The
                    ' button therefore shows the staff code and order number of the last row
                    ' returned.
                    While mySQLdtRead.Read

                        With mySQLdtRead
                            sRepCode = .Item("REPN")
                            sOrderNo = .Item("TRANSNO")
                        End With

                    End While

                    mySQLdtRead.Close()
                    TableConn.Close()

                    TableStatus = True

                    btnTable.BackColor = Color.LightGreen
                    btnTable.Text = TableName & vbCr & "STAFF: " & sRepCode & vbCr & "ORDER: " & sOrderNo
                    ' The order number is kept in AccessibleName. The click handlers later copy it
                    ' into POSTrans.sSalesOrdTransNo to load this order.
                    btnTable.AccessibleName = sOrderNo
                    ' Jumps past the eat-in assignment, so an occupied table does not touch
                    ' POSTrans.sTakeAwayEatIn.
                    GoTo Exit_Here

                End If

                mySQLdtRead.Close()

            End If

            ' A free table can still be flagged dirty. A RESTTABLE row with STATUS '1' overrides
            ' the crimson state set above.
            If bStatus = True Then

                mySQLCmd = New MySqlCommand("SELECT TABLEC FROM RESTTABLE WHERE CO = @CO AND TABLEC = @TABLEC AND STATUS = '1'", TableConn)
                mySQLCmd.Parameters.AddWithValue("@CO", FRMPOS101.POSTrans.sDebCo)
                mySQLCmd.Parameters.AddWithValue("@TABLEC", TableCode)
                mySQLdtRead = mySQLcmd.ExecuteReader()

                If mySQLdtRead.HasRows = True Then

                    mySQLdtRead.Close()
                    TableConn.Close()

                    TableStatus = True

                    btnTable.BackColor = Color.BurlyWood
                    btnTable.Text = TableName & vbCr & "!!! AWAITING TO BE CLEANED !!!"

                    ' This exit also skips the eat-in assignment. That assignment is reached only
                    ' for a free, clean table or for the unknown-status case.
                    GoTo Exit_Here

                End If

                mySQLdtRead.Close()
            End If

            ' Reaching here with bStatus False means the table was neither free nor holding an 'A'
            ' order, for example an order in some other status. Disabling the button blocks the
            ' click handlers, which check Enabled.
            If bStatus = False Then
                btnTable.Enabled = False
                btnTable.Text = TableName & vbCr & "!!! STATUS UNKNOWN. CONTACT SUPERVISOR !!!"
            End If

            TableConn.Close()

            ' Sets the shared transaction to eat-in mode for the free-table and unknown-status
            ' outcomes.
            FRMPOS101.POSTrans.sTakeAwayEatIn = "*** EAT IN ***"

            TableStatus = True

        Catch ex As Exception
            ' The reader may already be closed, or never opened, depending on where the exception
            ' was raised. It is therefore closed only if it is still open.
            If mySQLdtRead IsNot Nothing AndAlso Not mySQLdtRead.IsClosed Then mySQLdtRead.Close()
            TableConn.Close()
            MessageBox.Show("Error: " & ex.Message)
            Me.Close()
            Exit Function
        End Try

Exit_Here:

    End Function

    ''' <summary>
    ''' Opens the table's active order for editing as a sales order. The steps run in a fixed order:
    ''' refresh the table state, load the debtor, load the order header and lines into FRMPOS101,
    ''' verify the staff member, and close this form.
    ''' </summary>
    Private Sub btnDebSalesOrderEdit_Click(sender As Object, e As EventArgs) Handles btnDebSalesOrderEdit.Click

        ' Guards against the click being raised programmatically while the button is hidden or
        ' disabled.
        If btnDebSalesOrderEdit.Enabled = False Or btnDebSalesOrderEdit.Visible = False Then Exit Sub

        If btnTable Is Nothing Then Exit Sub

        ' The Tag holds the table account code and AccessibleDescription holds the display name.
        ' The state is re-read from the database so that a table changed by another terminal is
        ' caught before editing.
        If Not TableStatus(btnTable.Tag, btnTable, btnTable.AccessibleDescription) Then
            Me.Close()
            Exit Sub
        End If

        ' Continues only when sBackColour holds light green, the colour TableStatus gives a table
        ' with an active order, and the table button was not disabled by the refresh.
        If CType(sBackColour, Color) <> Color.LightGreen Or btnTable.Enabled = False Then Exit Sub

        ' These shared values on FRMPOS100 and FRMPOS101 tell the sale screen which transaction
        ' type and action it is in. The account and order number are taken from the refreshed
        ' button.
        FRMPOS100.iSalesTrans = SalesTrans.DebSalesOrd
        FRMPOS101.iQuoteOrdAction = ActionType.Edit
        FRMPOS101.POSTrans.sDebAccCode = btnTable.Tag
        FRMPOS101.POSTrans.sSalesOrdTransNo = btnTable.AccessibleName

        With FRMPOS101.POSTrans

            ' Cleared until the debtor load succeeds, so the form is not closed at the end unless
            ' the debtor was found.
            bDebtorContinue = False

            If Not .DebtorDetails(.sDebCo, .sDebAccCode, FRMPOS100.iSalesTrans, .sDebAccName, .sDebStAddr1, .sDebStAddr2, .sDebStAddr3, .sDebStAddr4, .sDebContactPerson, .sDebTel, .sDebFax,
                                .sDebCell, .sDebEmail, .sDebVATRegistered, .sDebVATNumber, .sRepCode, .sVATIndicator, .dDebCreditLimit, .iDebCreditTerms, .sDebCreditLimitCheck,
                                .sDebPricingStruct, .dDebPricingPerct, .sDebPriceCode, .dDebCurrentOwe,
                                .dDebDaysOwe30, .dDebDaysOwe60, .dDebDaysOwe90, .dDebDaysOwe120, .dDebDaysOwe150, .dDebDaysOwe180, .dDebDaysOwe180Over, .dDebTotalOwe,
                                .sEditDebDetails, .sDebCrBalAlloc, .sDebBackOrderStatus, .sPrintDebBal, .sDebDefaultToPricingCode, bError, False) Then
                ' On failure the transaction type is reset. bError decides the outcome: if it is
                ' False the form stays open via Exit_Here, and if it is True the form closes.
                FRMPOS100.iSalesTrans = SalesTrans.None
                If bError = False Then
                    GoTo Exit_Here
                Else
                    Me.Close()
                    Exit Sub
                End If
            End If

            bDebtorContinue = True

        End With

        ' iQuoteOrdAction was set to Edit above, so the order header and lines are loaded into
        ' POSTrans and the FRMPOS101 sale grid.
        If FRMPOS101.iQuoteOrdAction = ActionType.Edit Then

            With FRMPOS101.POSTrans

                If Not .DebtorSalesOrderHeaderDetails(.sDebCo, .sDebAccCode, .sSalesOrdTransNo,
                    FRMPOS101.iQuoteOrdAction, True, .sDebAccName, .sDebStAddr1, .sDebStAddr2,
                    .sDebStAddr3, .sDebStAddr4, .sDebContactPerson, .sDebTel, .sDebFax,
                    .sDebCell, .sDebEmail, .sDebRef, .sDebRef2, .sDebVATNumber, .sRepCode, .sRepName, .dDebQteOrdValidDate, .dDelDate, .dDelTime, .sDebDelMethod) Then
                    FRMPOS100.iSalesTrans = SalesTrans.None
                    Me.Close()
                    Exit Sub
                End If

                ' The flag is raised only for the duration of the line load and lowered once it
                ' succeeds.
                .bDebQteSalesOrdLoadLines = True
                If Not .DebtorSalesOrderLineDetails(.sDebCo, .sDebAccCode, .sSalesOrdTransNo, FRMPOS100.iSalesTrans, FRMPOS101.iQuoteOrdAction,
                                                    FRMPOS101.grdSale, FRMPOS101.mySQLStockconn, FRMPOS101.mySQLStockconn2, FRMPOS100.sUserCostPriceCodeExclAlways,
                                                        FRMPOS101.dGrandTotal, FRMPOS101.dVATTotal, FRMPOS101.dQtyTotal, FRMPOS101.sPic1) Then

                    FRMPOS100.iSalesTrans = SalesTrans.None
                    Me.Close()
                    Exit Sub
                End If

                .bDebQteSalesOrdLoadLines = False
                ' The next line number follows the loaded rows. For example, three rows loaded
                ' into grdSale means the next line is numbered 4.
                FRMPOS101.iNewLineNo = FRMPOS101.grdSale.RowCount + 1

                .bDebQteOrdValidDate = True
                ' Both dates are formatted as fixed-width year/month/day text, so string
                ' comparison orders them correctly. A transaction day later than the order's valid
                ' date sorts higher and clears bDebQteOrdValidDate.
                If Format(.dTransDate, "yyyy/MM/dd") > Format(.dDebQteOrdValidDate, "yyyy/MM/dd") Then .bDebQteOrdValidDate = False

            End With

        End If

        bDebtorContinue = True
        'ENSURE STAFF CHECKING GOES AFTER TABLE STATUS CHECK
        'STAFF PASSWORD VERIFICATION
        If Not FRMPOS101.POSTrans.sRepCode = "" And Not bOverridePWD Then
            'Need to check if not blank password
            bPwd = True
            ' Staff with an empty stored password are not prompted unless sUserStaffVerifyAlways
            ' is "Y". This query relies on FRMPOS101.mySQLconn already being open.
            mySQLCmd = New MySqlCommand("SELECT EMPCODE FROM EMPMAST WHERE EMPCODE = @EMPCODE AND CO = @CO AND USRPWD = ''", FRMPOS101.mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@EMPCODE", FRMPOS101.POSTrans.sRepCode)
            mySQLCmd.Parameters.AddWithValue("@CO", FRMPOS101.POSTrans.sPOSCo)
            mySQLdtRead = mySQLCmd.ExecuteReader
            If mySQLdtRead.HasRows = True Then
                bPwd = False
                mySQLdtRead.Close()
            End If

            mySQLdtRead.Close()

            If FRMPOS100.sUserStaffVerifyAlways = "Y" Then bPwd = True

            If bPwd = True Then
                ' bContinue and sStaffPwd are reset before the modal prompt. A dialog closed
                ' without setting them is therefore treated as cancelled with an empty password.
                bContinue = False
                sStaffPwd = ""
                FRMPOS107.iFRMCALLING = 1
                FRMPOS107.ShowDialog()

                If bContinue = False Then

                    Me.Close()
                    FRMPOS100.iSalesTrans = SalesTrans.None
                    Exit Sub

                Else

                    Try

                        ' With bAutoLogOn set, sStaffPwd is compared to USRPWD exactly as stored.
                        ' Otherwise MySQL's SHA1 of the entered text is compared, so the column
                        ' must hold that hash.
                        If bAutoLogOn = True Then
                            mySQLCmd = New MySqlCommand("SELECT EMPCODE,STATUS FROM EMPMAST WHERE EMPCODE = @EMPCODE AND CO = @CO AND USRPWD = @USRPWD", FRMPOS101.mySQLconn)
                        Else
                            mySQLCmd = New MySqlCommand("SELECT EMPCODE,STATUS FROM EMPMAST WHERE EMPCODE = @EMPCODE AND CO = @CO AND USRPWD = SHA1(@USRPWD)", FRMPOS101.mySQLconn)
                        End If
                        mySQLCmd.Parameters.AddWithValue("@EMPCODE", FRMPOS101.POSTrans.sRepCode)
                        mySQLCmd.Parameters.AddWithValue("@CO", FRMPOS101.POSTrans.sPOSCo)
                        mySQLCmd.Parameters.AddWithValue("@USRPWD", sStaffPwd)

                        mySQLdtRead = mySQLCmd.ExecuteReader

                        If mySQLdtRead.HasRows = True Then

                            While mySQLdtRead.Read

                                ' A matching employee with STATUS 'I' is refused. Any other status
                                ' value lets the edit continue.
                                If mySQLdtRead.Item("STATUS") = "I" Then
                                    clsTopMostMessageBox.Show("!!! STAFF STATUS INACTIVE. PLEASE CONTACT SUPERVISOR !!!", "STAFF INACTIVE", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                                    mySQLdtRead.Close()
                                    FRMPOS100.iSalesTrans = SalesTrans.None
                                    Me.Close()
                                    GoTo Exit_Here
                                End If

                            End While

                            mySQLdtRead.Close()

                        Else

                            ' No row means the code, company and password combination did not
                            ' match. The order is not opened and the form closes.
                            clsTopMostMessageBox.Show("!!! INVALID PASSWORD ENTERED !!!", "LOGIN", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                            mySQLdtRead.Close()
                            FRMPOS100.iSalesTrans = SalesTrans.None
                            Me.Close()
                            GoTo Exit_Here

                        End If

                    Catch ex As Exception
                        ' Any database failure during verification resets the transaction type and
                        ' closes the form, the same as a refused login.
                        clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        If mySQLdtRead IsNot Nothing AndAlso Not mySQLdtRead.IsClosed Then mySQLdtRead.Close()
                        FRMPOS100.iSalesTrans = SalesTrans.None
                        Me.Close()
                        GoTo Exit_Here
                    End Try
                End If
            End If
        End If

        ' bDebtorContinue was set just before the staff check. Closing here hands control back
        ' with FRMPOS101 holding the loaded order.
        If bDebtorContinue = True Then
            Me.Close()
        End If

Exit_Here:

    End Sub

    ''' <summary>
    ''' Follows the same sequence as the order-edit handler but marks the transaction as a cash sale
    ''' against the table's order. It passes bAccountSale to the debtor load instead of False.
    ''' </summary>
    Private Sub btnDebCashSale_Click(sender As Object, e As EventArgs) Handles btnDebCashSale.Click

        If btnDebCashSale.Enabled = False Or btnDebCashSale.Visible = False Then Exit Sub

        If btnTable Is Nothing Then Exit Sub

        ' The table's state is refreshed from the database first. A False result, which only
        ' follows an exception, closes this form.
        If Not TableStatus(btnTable.Tag, btnTable, btnTable.AccessibleDescription) Then
            Me.Close()
            Exit Sub
        End If

        ' Only a table that still has an active order and an enabled button can be turned into a
        ' cash sale.
        If CType(sBackColour, Color) <> Color.LightGreen Or btnTable.Enabled = False Then Exit Sub

        ' DebCashSale is set before the debtor and order loads, so those calls receive the
        ' cash-sale type through FRMPOS100.iSalesTrans.
        FRMPOS100.iSalesTrans = SalesTrans.DebCashSale
        FRMPOS101.iQuoteOrdAction = ActionType.Edit
        FRMPOS101.POSTrans.sDebAccCode = btnTable.Tag
        FRMPOS101.POSTrans.sSalesOrdTransNo = btnTable.AccessibleName

        With FRMPOS101.POSTrans

            bDebtorContinue = False

            ' bAccountSale is the final argument here, while the order-edit handler passes False
            ' in the same position.
            If Not .DebtorDetails(.sDebCo, .sDebAccCode, FRMPOS100.iSalesTrans, .sDebAccName, .sDebStAddr1, .sDebStAddr2, .sDebStAddr3, .sDebStAddr4, .sDebContactPerson, .sDebTel, .sDebFax,
                                .sDebCell, .sDebEmail, .sDebVATRegistered, .sDebVATNumber, .sRepCode, .sVATIndicator, .dDebCreditLimit, .iDebCreditTerms, .sDebCreditLimitCheck,
                                .sDebPricingStruct, .dDebPricingPerct, .sDebPriceCode, .dDebCurrentOwe,
                                .dDebDaysOwe30, .dDebDaysOwe60, .dDebDaysOwe90, .dDebDaysOwe120, .dDebDaysOwe150, .dDebDaysOwe180, .dDebDaysOwe180Over, .dDebTotalOwe,
                                .sEditDebDetails, .sDebCrBalAlloc, .sDebBackOrderStatus, .sPrintDebBal, .sDebDefaultToPricingCode, bError, bAccountSale) Then
                ' As in the edit handler, a failure with bError False leaves this form open, and a
                ' failure with bError True closes it.
                FRMPOS100.iSalesTrans = SalesTrans.None
                If bError = False Then
                    GoTo Exit_Here
                Else
                    Me.Close()
                    Exit Sub
                End If
            End If

            bDebtorContinue = True

        End With

        If FRMPOS101.iQuoteOrdAction = ActionType.Edit Then

            With FRMPOS101.POSTrans

                If Not .DebtorSalesOrderHeaderDetails(.sDebCo, .sDebAccCode, .sSalesOrdTransNo,
                    FRMPOS101.iQuoteOrdAction, True, .sDebAccName, .sDebStAddr1, .sDebStAddr2,
                    .sDebStAddr3, .sDebStAddr4, .sDebContactPerson, .sDebTel, .sDebFax,
                    .sDebCell, .sDebEmail, .sDebRef, .sDebRef2, .sDebVATNumber, .sRepCode, .sRepName, .dDebQteOrdValidDate, .dDelDate, .dDelTime, .sDebDelMethod) Then
                    FRMPOS100.iSalesTrans = SalesTrans.None
                    Me.Close()
                    Exit Sub
                End If

                ' Lines are loaded with the load-lines flag raised, and it is lowered again after
                ' a successful load.
                .bDebQteSalesOrdLoadLines = True
                If Not .DebtorSalesOrderLineDetails(.sDebCo, .sDebAccCode, .sSalesOrdTransNo, FRMPOS100.iSalesTrans, FRMPOS101.iQuoteOrdAction,
                                                    FRMPOS101.grdSale, FRMPOS101.mySQLStockconn, FRMPOS101.mySQLStockconn2, FRMPOS100.sUserCostPriceCodeExclAlways,
                                                        FRMPOS101.dGrandTotal, FRMPOS101.dVATTotal, FRMPOS101.dQtyTotal, FRMPOS101.sPic1) Then

                    FRMPOS100.iSalesTrans = SalesTrans.None
                    Me.Close()
                    Exit Sub
                End If

                .bDebQteSalesOrdLoadLines = False
                ' The next grid line number is one past the rows just loaded.
                FRMPOS101.iNewLineNo = FRMPOS101.grdSale.RowCount + 1

                .bDebQteOrdValidDate = True
                ' The fixed-width date text makes the string comparison match date order when
                ' deciding whether the order is still valid.
                If Format(.dTransDate, "yyyy/MM/dd") > Format(.dDebQteOrdValidDate, "yyyy/MM/dd") Then .bDebQteOrdValidDate = False

            End With

        End If

        bDebtorContinue = True
        'ENSURE STAFF CHECKING GOES AFTER TABLE STATUS CHECK
        'STAFF PASSWORD VERIFICATION
        If Not FRMPOS101.POSTrans.sRepCode = "" And Not bOverridePWD Then
            'Need to check if not blank password
            bPwd = True
            ' An empty stored password skips the prompt unless the always-verify setting on
            ' FRMPOS100 is "Y".
            mySQLCmd = New MySqlCommand("SELECT EMPCODE FROM EMPMAST WHERE EMPCODE = @EMPCODE AND CO = @CO AND USRPWD = ''", FRMPOS101.mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@EMPCODE", FRMPOS101.POSTrans.sRepCode)
            mySQLCmd.Parameters.AddWithValue("@CO", FRMPOS101.POSTrans.sPOSCo)
            mySQLdtRead = mySQLCmd.ExecuteReader
            If mySQLdtRead.HasRows = True Then
                bPwd = False
                mySQLdtRead.Close()
            End If

            mySQLdtRead.Close()

            If FRMPOS100.sUserStaffVerifyAlways = "Y" Then bPwd = True

            If bPwd = True Then
                ' The flag and password are cleared before FRMPOS107 is shown with iFRMCALLING set
                ' to 1, so a cancelled prompt leaves bContinue False.
                bContinue = False
                sStaffPwd = ""
                FRMPOS107.iFRMCALLING = 1
                FRMPOS107.ShowDialog()

                If bContinue = False Then

                    Me.Close()
                    FRMPOS100.iSalesTrans = SalesTrans.None
                    Exit Sub

                Else

                    Try

                        ' bAutoLogOn selects comparison of the stored value as-is. Otherwise SHA1
                        ' is applied to the entered password inside MySQL.
                        If bAutoLogOn = True Then
                            mySQLCmd = New MySqlCommand("SELECT EMPCODE,STATUS FROM EMPMAST WHERE EMPCODE = @EMPCODE AND CO = @CO AND USRPWD = @USRPWD", FRMPOS101.mySQLconn)
                        Else
                            mySQLCmd = New MySqlCommand("SELECT EMPCODE,STATUS FROM EMPMAST WHERE EMPCODE = @EMPCODE AND CO = @CO AND USRPWD = SHA1(@USRPWD)", FRMPOS101.mySQLconn)
                        End If
                        mySQLCmd.Parameters.AddWithValue("@EMPCODE", FRMPOS101.POSTrans.sRepCode)
                        mySQLCmd.Parameters.AddWithValue("@CO", FRMPOS101.POSTrans.sPOSCo)
                        mySQLCmd.Parameters.AddWithValue("@USRPWD", sStaffPwd)

                        mySQLdtRead = mySQLCmd.ExecuteReader

                        If mySQLdtRead.HasRows = True Then

                            While mySQLdtRead.Read

                                ' Inactive staff ('I') stop the cash sale even after a correct
                                ' password.
                                If mySQLdtRead.Item("STATUS") = "I" Then
                                    clsTopMostMessageBox.Show("!!! STAFF STATUS INACTIVE. PLEASE CONTACT SUPERVISOR !!!", "STAFF INACTIVE", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                                    mySQLdtRead.Close()
                                    FRMPOS100.iSalesTrans = SalesTrans.None
                                    Me.Close()
                                    GoTo Exit_Here
                                End If

                            End While

                            mySQLdtRead.Close()

                        Else

                            ' A wrong password resets the transaction type and closes the form
                            ' without continuing.
                            clsTopMostMessageBox.Show("!!! INVALID PASSWORD ENTERED !!!", "LOGIN", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                            mySQLdtRead.Close()
                            FRMPOS100.iSalesTrans = SalesTrans.None
                            Me.Close()
                            GoTo Exit_Here

                        End If

                    Catch ex As Exception
                        ' The message includes the VB Err number. The reader is closed only if it
                        ' is still open before the form closes.
                        clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        If mySQLdtRead IsNot Nothing AndAlso Not mySQLdtRead.IsClosed Then mySQLdtRead.Close()
                        FRMPOS100.iSalesTrans = SalesTrans.None
                        Me.Close()
                        GoTo Exit_Here
                    End Try
                End If
            End If
        End If

        ' Reached after the debtor, order and staff checks have all passed. The form closes and
        ' leaves the cash-sale transaction loaded in FRMPOS101.
        If bDebtorContinue = True Then
            Me.Close()
        End If

Exit_Here:

    End Sub


End Class
