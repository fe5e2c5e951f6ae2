#Region "Imports"

Imports MySql.Data.MySqlClient

#End Region

Partial Public Class FRMPOS112
    Inherits System.Windows.Forms.Form

#Region "Variables"
#End Region

#Region "Controls"
#End Region

#Region "Forms Buttons"
    ''' <summary>
    ''' Moves the selected table from the BurlyWood state to Crimson, the colour
    ''' btnDebSalesOrderNew_Click requires before it will start an order. It clears the table's
    ''' status in RESTTABLE, rechecks the table through TableStatus, then swaps the visible buttons
    ''' so only New remains among them.
    ''' </summary>
    Private Sub btnClean_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClean.Click
        ' Purpose   : Use to clean table

        Dim mySQLCmd As New MySqlCommand

        ' Check if pressed from a button
        If btnClean.Enabled = False Or btnClean.Visible = False Then Exit Sub

        If btnTable Is Nothing Then Exit Sub

        ' TableStatus is run before anything else on the table. When it returns False the form
        ' closes rather than acting on a table whose state may have changed, and the same pattern
        ' is repeated in the other two handlers.
        If TableStatus(btnTable.Tag, btnTable, btnTable.AccessibleDescription) = False Then
            Me.Close()
            Exit Sub
        End If

        ' The handler only continues for a table currently shown as BurlyWood. The Or means a
        ' disabled table button also stops it, even if its colour matches.
        If sBackColour <> Color.BurlyWood Or btnTable.Enabled = False Then
            Exit Sub
        End If

        Try
            ' Update table status
            mySQLCmd = New MySqlCommand("UPDATE RESTTABLE SET STATUS = '0' WHERE CO = @CO AND TABLEC = @TABLEC", FRMPOS101.mySQLconn)
            ' The company comes from the shared POSTrans object and the table code from the
            ' button's Tag, so the update only touches that company's row for this table.
            mySQLCmd.Parameters.AddWithValue("@CO", FRMPOS101.POSTrans.sDebCo)
            mySQLCmd.Parameters.AddWithValue("@TABLEC", CStr(btnTable.Tag))

            ' ExecuteNonQuery returns the affected row count. Zero means the update touched no
            ' row, so the handler reports it and leaves the colour and buttons unchanged.
            If mySQLCmd.ExecuteNonQuery() = 0 Then
                clsTopMostMessageBox.Show("Updating of RESTTABLE table failed !!!", "UPDATING TABLE : " & btnTable.AccessibleDescription, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Exit Sub
            End If

            ' TableStatus is called again after the update so the table is rechecked against the
            ' new database state before the screen is changed.
            If TableStatus(btnTable.Tag, btnTable, btnTable.AccessibleDescription) = False Then
                Me.Close()
                Exit Sub
            End If

            ' Set the button color
            sBackColour = Color.Crimson
            ' Both the form-level sBackColour and the button are set. The guards in all three
            ' handlers read sBackColour, so setting only the button colour would not move the
            ' table to the next state.
            btnTable.BackColor = sBackColour

            ' ENABLED BUTTONS
            btnTable.Focus()

            ' After cleaning, Edit, Cash Sale, Split and Clean are hidden and only New is shown,
            ' matching the Crimson check in btnDebSalesOrderNew_Click.
            btnDebSalesOrderEdit.Visible = False
            btnDebCashSale.Visible = False
            btnDebSalesOrderSplit.Visible = False
            btnClean.Visible = False

            btnDebSalesOrderNew.Visible = True


        Catch ex As Exception
            ' Err.Number is read inside the Catch, where the Err object holds the caught
            ' exception's number, and it is shown as the message caption.
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try

    End Sub

    ''' <summary>
    ''' Starts a new sales order for a Crimson table by setting the shared transaction type to
    ''' DebSalesOrd and the action to Add. It then loads the debtor, using the table code as the
    ''' account code, and closes the form once the debtor is loaded.
    ''' </summary>
    Private Sub btnDebSalesOrderNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDebSalesOrderNew.Click
        ' Purpose   :   Use to create new sales order

        If btnDebSalesOrderNew.Enabled = False Or btnDebSalesOrderNew.Visible = False Then Exit Sub

        If btnTable Is Nothing Then Exit Sub

        If TableStatus(btnTable.Tag, btnTable, btnTable.AccessibleDescription) = False Then
            Me.Close()
            Exit Sub
        End If

        ' Check if its a free table
        If sBackColour <> Color.Crimson Or btnTable.Enabled = False Then Exit Sub

        ' Proceed to create the sales order header
        FRMPOS100.iSalesTrans = SalesTrans.DebSalesOrd
        ' iSalesTrans and iQuoteOrdAction live on other forms, so these values stay set after this
        ' form closes on the success path.
        FRMPOS101.iQuoteOrdAction = ActionType.Add

        ' Put the account number into the field
        FRMPOS101.POSTrans.sDebAccCode = btnTable.Tag

        ' Check if rep linked to user
        If FRMPOS100.sUserLinkRep = "Y" Then
            ' The rep is only prefilled when the logged-on user is linked to a rep; otherwise
            ' POSTrans keeps whatever rep code it already held.
            FRMPOS101.POSTrans.sRepCode = FRMPOS100.sUserRepCode
            FRMPOS101.POSTrans.sRepName = FRMPOS100.sUserRepName
        End If

        ' Load debtors details for the debtor account
        ' Purpose   : Loads the debtors details based on the account number being passed
        bDebtorContinue = False

        ' DebtorDetails is given the company, the account code taken from btnTable.Tag, the
        ' transaction type, and the POSTrans debtor fields. The bError variable passed alongside
        ' them is what decides below whether a failure also closes the form.
        If FRMPOS101.POSTrans.DebtorDetails(FRMPOS101.POSTrans.sDebCo, FRMPOS101.POSTrans.sDebAccCode, FRMPOS100.iSalesTrans, FRMPOS101.POSTrans.sDebAccName, FRMPOS101.POSTrans.sDebStAddr1, FRMPOS101.POSTrans.sDebStAddr2, FRMPOS101.POSTrans.sDebStAddr3, FRMPOS101.POSTrans.sDebStAddr4,
                                          FRMPOS101.POSTrans.sDebContactPerson, FRMPOS101.POSTrans.sDebTel, FRMPOS101.POSTrans.sDebFax, FRMPOS101.POSTrans.sDebCell, FRMPOS101.POSTrans.sDebEmail, FRMPOS101.POSTrans.sDebVATRegistered, FRMPOS101.POSTrans.sDebVATNumber, FRMPOS101.POSTrans.sRepCode,
                                          FRMPOS101.POSTrans.sVATIndicator, FRMPOS101.POSTrans.dDebCreditLimit, FRMPOS101.POSTrans.iDebCreditTerms, FRMPOS101.POSTrans.sDebCreditLimitCheck, FRMPOS101.POSTrans.sDebPricingStruct, FRMPOS101.POSTrans.dDebPricingPerct,
                                          FRMPOS101.POSTrans.sDebPriceCode, FRMPOS101.POSTrans.dDebCurrentOwe, FRMPOS101.POSTrans.dDebDaysOwe30, FRMPOS101.POSTrans.dDebDaysOwe60, FRMPOS101.POSTrans.dDebDaysOwe90, FRMPOS101.POSTrans.dDebDaysOwe120, FRMPOS101.POSTrans.dDebDaysOwe150,
                                          FRMPOS101.POSTrans.dDebDaysOwe180, FRMPOS101.POSTrans.dDebDaysOwe180Over, FRMPOS101.POSTrans.dDebTotalOwe, FRMPOS101.POSTrans.sEditDebDetails, FRMPOS101.POSTrans.sDebCrBalAlloc, FRMPOS101.POSTrans.sDebBackOrderStatus, FRMPOS101.POSTrans.sPrintDebBal,
                                          FRMPOS101.POSTrans.sDebDefaultToPricingCode, bError, False) = False Then
            ' On failure the transaction type is reset to None so no half-started order remains.
            ' The form only closes when bError is set; otherwise it stays open on the table
            ' screen.
            FRMPOS100.iSalesTrans = SalesTrans.None
            If bError = True Then Me.Close()
            Exit Sub
        End If
        ' bDebtorContinue is cleared before the call and only set here, so it is True only when
        ' DebtorDetails succeeded.
        bDebtorContinue = True


        ' On success the form closes with iSalesTrans still DebSalesOrd and the action still Add,
        ' unlike the failure path above.
        If bDebtorContinue = True Then Me.Close()


    End Sub

    ''' <summary>
    ''' Reopens the existing order of a LightGreen table in Edit mode, loading its header and lines
    ''' into FRMPOS101.grdSale and rounding the totals. If required it verifies the staff password,
    ''' then prints through the ESC/POS slip routine when the configured form type is a slip.
    ''' </summary>
    Private Sub btnDebSalesOrderPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDebSalesOrderPrint.Click

        ' Check if pressed from a button
        If btnDebSalesOrderPrint.Enabled = False Or btnDebSalesOrderPrint.Visible = False Then Exit Sub

        If btnTable Is Nothing Then Exit Sub

        If TableStatus(btnTable.Tag, btnTable, btnTable.AccessibleDescription) = False Then
            Me.Close()
            Exit Sub
        End If

        Dim sDefaultPrinter As String
        ' Only a LightGreen table can be printed; any other colour, or a disabled table button,
        ' returns without touching the shared order state.
        If sBackColour <> Color.LightGreen Or btnTable.Enabled = False Then
            Exit Sub
        End If


        Try
            ' Proceed to create the sales order header
            FRMPOS100.iSalesTrans = SalesTrans.DebSalesOrd
            ' Edit is set before the header and lines are loaded because iQuoteOrdAction is passed
            ' into both load calls.
            FRMPOS101.iQuoteOrdAction = ActionType.Edit

            ' Put the account number into the field
            FRMPOS101.POSTrans.sDebAccCode = btnTable.Tag
            ' The table button's AccessibleName holds the order's transaction number. It is copied
            ' into both sSalesOrdTransNo, used by the load calls, and sTransNo.
            FRMPOS101.POSTrans.sSalesOrdTransNo = btnTable.AccessibleName

            ' The grid is cleared next, before the lines are loaded into it, so rows left from a
            ' previous order are not mixed with this order's lines.
            FRMPOS101.POSTrans.sTransNo = btnTable.AccessibleName

            ' Clear the grid
            FRMPOS101.grdSale.Rows.Clear()

            ' Load header details
            If FRMPOS101.POSTrans.DebtorSalesOrderHeaderDetails(FRMPOS101.POSTrans.sDebCo, FRMPOS101.POSTrans.sDebAccCode, FRMPOS101.POSTrans.sSalesOrdTransNo, FRMPOS101.iQuoteOrdAction, True, FRMPOS101.POSTrans.sDebAccName, FRMPOS101.POSTrans.sDebStAddr1,
                                FRMPOS101.POSTrans.sDebStAddr2, FRMPOS101.POSTrans.sDebStAddr3, FRMPOS101.POSTrans.sDebStAddr4, FRMPOS101.POSTrans.sDebContactPerson, FRMPOS101.POSTrans.sDebTel, FRMPOS101.POSTrans.sDebFax, FRMPOS101.POSTrans.sDebCell,
                                FRMPOS101.POSTrans.sDebEmail, FRMPOS101.POSTrans.sDebRef, FRMPOS101.POSTrans.sDebRef2, FRMPOS101.POSTrans.sDebVATNumber, FRMPOS101.POSTrans.sRepCode, FRMPOS101.POSTrans.sRepName, FRMPOS101.POSTrans.dDebQteOrdValidDate,
                                FRMPOS101.POSTrans.dDelDate, FRMPOS101.POSTrans.dDelTime, FRMPOS101.POSTrans.sDebDelMethod) = False Then
                ' A failed header load closes the form without loading lines or printing.
                Me.Close()
                Exit Sub
            End If

            ' Load the sales order lines
            FRMPOS101.POSTrans.bDebQteSalesOrdLoadLines = True

            ' Load lines details
            If FRMPOS101.POSTrans.DebtorSalesOrderLineDetails(FRMPOS101.POSTrans.sDebCo, FRMPOS101.POSTrans.sDebAccCode, FRMPOS101.POSTrans.sSalesOrdTransNo, FRMPOS100.iSalesTrans, FRMPOS101.iQuoteOrdAction, FRMPOS101.grdSale, FRMPOS101.mySQLStockconn, FRMPOS101.mySQLStockconn2, FRMPOS100.sUserCostPriceCodeExclAlways, FRMPOS101.dGrandTotal, FRMPOS101.dVATTotal, FRMPOS101.dQtyTotal, FRMPOS101.sPic1) = False Then
                ' The line load fills grdSale and the FRMPOS101 running totals that are copied
                ' into POSTrans below.
                Me.Close()
                Exit Sub
            End If
            ' The flag is set True only around the line load and reset once the lines have loaded.
            FRMPOS101.POSTrans.bDebQteSalesOrdLoadLines = False

            ' Format then CDbl rounds each total to two decimals; for example, 123.456 becomes
            ' "123.46" and then 123.46.
            FRMPOS101.POSTrans.dGrandTotal = CDbl(Format(FRMPOS101.dGrandTotal, "0.00"))
            FRMPOS101.POSTrans.dVATTotal = CDbl(Format(FRMPOS101.dVATTotal, "0.00"))
            ' The subtotal is the already rounded grand total minus the rounded VAT; for example,
            ' 115.00 minus 15.00 gives 100.00.
            FRMPOS101.POSTrans.dSubTotal = CDbl(Format(FRMPOS101.POSTrans.dGrandTotal - FRMPOS101.POSTrans.dVATTotal, "0.00"))
            FRMPOS101.POSTrans.dDocDiscTotal = CDbl(Format(FRMPOS101.dDocDiscAmount, "0.00"))
            FRMPOS101.POSTrans.dDocDiscVAT = CDbl(Format(FRMPOS101.dDocDiscVAT, "0.00"))
            FRMPOS101.POSTrans.dDocRoundingDownTotal = CDbl(Format(FRMPOS101.dDocRoundingDownAmount, "0.00"))
            FRMPOS101.POSTrans.dDocRoundingDownVAT = CDbl(Format(FRMPOS101.dDocRoundingDownVAT, "0.00"))

            ' Keep the first 60 characters of the staff name
            FRMPOS101.POSTrans.sRepName = Strings.Left(FRMPOS101.POSTrans.sRepName, 60).Trim

            ' Check if vat exclusive
            If FRMPOS101.POSTrans.sVATIndicator = "E" Then
                ' For a VAT-exclusive debtor the VAT is added after the subtotal is set. With a
                ' grand total of 100.00 and VAT of 15.00, the grand total becomes 115.00.
                FRMPOS101.POSTrans.dGrandTotal = FRMPOS101.POSTrans.dGrandTotal + FRMPOS101.POSTrans.dVATTotal
            End If


            ' SEE IF THE PASSWORD FIELD IS ENTERED AND THE DETAILS EXISTS IN EMPMAST
            If FRMPOS101.POSTrans.sRepCode <> "" And bOverridePWD = False Then
                ' Assume cashier password not valid or does not exists
                bPwd = True
                ' bPwd starts True, and this query clears it only if the rep's EMPMAST row has an
                ' empty password, meaning no prompt is needed.
                mySQLCmd = New MySqlCommand("SELECT EMPCODE FROM EMPMAST WHERE EMPCODE = @EMPCODE AND CO = @CO AND USRPWD = ''", FRMPOS101.mySQLconn)
                mySQLCmd.Parameters.AddWithValue("@EMPCODE", FRMPOS101.POSTrans.sRepCode)
                mySQLCmd.Parameters.AddWithValue("@CO", FRMPOS101.POSTrans.sPOSCo)
                mySQLdtRead = mySQLCmd.ExecuteReader

                If mySQLdtRead.HasRows Then
                    ' Password not required
                    bPwd = False
                    mySQLdtRead.Close()
                End If
                mySQLdtRead.Close()

                ' Indicate whether user must be verified before going through the transaction
                If FRMPOS100.sUserStaffVerifyAlways = "Y" Then
                    ' When the user setting demands verification, the prompt is forced even for a
                    ' rep without a password.
                    bPwd = True
                End If

                ' bContinue and sStaffPwd are read after the modal FRMPOS107 closes. They are
                ' reset first so values left from an earlier prompt are not reused, and
                ' iFRMCALLING is set before the dialog is shown.
                If bPwd = True Then
                    bContinue = False
                    sStaffPwd = ""
                    FRMPOS107.iFRMCALLING = 1
                    FRMPOS107.ShowDialog()

                    ' Check if cashier wants to continue the transaction
                    If bContinue = False Then
                        Me.Close()
                        FRMPOS100.iSalesTrans = SalesTrans.None
                        Exit Sub
                    End If

                    ' Check if user and password exists
                    Try
                        ' With bAutoLogOn the entered value is compared with USRPWD as stored.
                        ' Otherwise MySQL hashes it with SHA1 before the comparison.
                        If bAutoLogOn = True Then
                            mySQLCmd = New MySqlCommand("SELECT EMPCODE,STATUS FROM EMPMAST WHERE EMPCODE = @EMPCODE AND CO = @CO AND USRPWD = @USRPWD", FRMPOS101.mySQLconn)
                        Else
                            mySQLCmd = New MySqlCommand("SELECT EMPCODE,STATUS FROM EMPMAST WHERE EMPCODE = @EMPCODE AND CO = @CO AND USRPWD = SHA1(@USRPWD)", FRMPOS101.mySQLconn)
                        End If
                        mySQLCmd.Parameters.AddWithValue("@EMPCODE", FRMPOS101.POSTrans.sRepCode)
                        mySQLCmd.Parameters.AddWithValue("@CO", FRMPOS101.POSTrans.sPOSCo)
                        mySQLCmd.Parameters.AddWithValue("@USRPWD", sStaffPwd)

                        mySQLdtRead = mySQLCmd.ExecuteReader
                        ' No matching row means the code and password pair is wrong. The
                        ' transaction is reset and the form closes before anything prints.
                        If Not mySQLdtRead.HasRows Then
                            clsTopMostMessageBox.Show("!!! INVALID PASSWORD ENTERED !!!", "LOGIN", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                            mySQLdtRead.Close()
                            FRMPOS100.iSalesTrans = SalesTrans.None
                            Me.Close()
                            Exit Sub
                        Else
                            ' A matching row is still rejected when its STATUS is "I", which the
                            ' message shows as inactive staff.
                            Do While mySQLdtRead.Read
                                ' Check if its inactive
                                If mySQLdtRead.Item("STATUS") = "I" Then
                                    clsTopMostMessageBox.Show("!!! STAFF STATUS INACTIVE. PLEASE CONTACT SUPERVISOR !!!", "STAFF INACTIVE", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                                    mySQLdtRead.Close()
                                    FRMPOS100.iSalesTrans = SalesTrans.None
                                    Me.Close()
                                    Exit Sub
                                End If
                            Loop
                        End If
                        ' Password is OK
                        mySQLdtRead.Close()

                    Catch Ex As Exception
                        clsTopMostMessageBox.Show("Error: " & Ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        ' The reader is closed if it is still open, because a MySQL connection
                        ' allows only one open reader at a time and mySQLconn is used again later.
                        If mySQLdtRead IsNot Nothing AndAlso Not mySQLdtRead.IsClosed Then mySQLdtRead.Close()
                        FRMPOS100.iSalesTrans = SalesTrans.None
                        Me.Close()
                        Exit Sub

                    End Try
                End If
            End If  ' If Staff Code then


            ' Print header and footer
            With FRMPOS100
                ' Check if user decided to print
                If .sDebSalesOrdPrinterIntf = "None" Then
                    ' A printer interface of "None" means no printing. The handler returns here
                    ' and leaves the form open.
                    Exit Sub
                Else
                    ' Proceed to print
                    sDefaultPrinter = .sDebSalesOrdPrinterIntf
                End If

                ' Check if dot matrix
                If .sDebSalesOrdPrint = "A" Or .sDebSalesOrdPrint = "R" Or .sDebSalesOrdPrint = "S" Then
                    ' Only print modes "A", "R" and "S" reach the slip printer. "S" lets the user
                    ' pick the printer, and cancelling the dialog prints nothing.
                    If .sDebSalesOrdPrint = "S" Then
                        If PrintDialog.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                            sDefaultPrinter = PrintDialog.PrinterSettings.PrinterName
                        Else
                            Exit Sub
                        End If
                    End If
                    ' Slip
                    If Strings.Left(.sDebSalesOrdFormType, 4) = "Slip" Then
                        ' Only form types starting with "Slip" are printed here. A failed slip
                        ' print closes the form straight away.
                        If ESCPOSTrans.ESCPOSSaleSlipPrinter(.sDebSalesOrdFormType, sDefaultPrinter, .iSalesTrans, FRMPOS101.POSTrans, FRMPOS101.grdSale) = False Then
                            Me.Close()
                            Exit Sub
                        End If
                    End If
                End If
            End With
            ' After a print, or when the mode or form type sends nothing to the slip printer, the
            ' transaction type is reset to None and the form closes.
            FRMPOS100.iSalesTrans = SalesTrans.None
            Me.Close()

        Catch ex As Exception
            ' This one error number gets the printer-not-found message, and every other error
            ' shows the exception text. Both paths close the form.
            If Err.Number.ToString = -2147483135 Then
                clsTopMostMessageBox.Show("Cannot print document as user specified printer not found in windows printer collection !!! Please contact the system administrator !!!", "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                Me.Close()
            Else
                clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Me.Close()
            End If
        End Try

    End Sub

#End Region

End Class
