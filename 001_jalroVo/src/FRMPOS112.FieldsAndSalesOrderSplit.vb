Imports MySql.Data.MySqlClient
Partial Public Class FRMPOS112
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared with other forms: FRMPOS107 writes sStaffPwd and bContinue back here, and btnTable
    ''' and sBackColour hold the selected table button and its status colour from before focus
    ''' turned it orange.
    ''' </summary>
    Public bError As Boolean,
        sStaffPwd As String,
        bContinue As Boolean,
        bPwd As Boolean,
        btnTable As Button,
        bDebtorContinue As Boolean,
        bOverridePWD As Boolean,
        bAutoLogOn As Boolean,
        sBackColour As Object,
        bNewSplitTableSelected As Boolean
    ''' <summary>
    ''' One command and reader serve every query in the split handler, so each reader is closed
    ''' before the next command runs on the same connection.
    ''' </summary>
    Dim mySQLdtRead As MySqlDataReader,
        mySQLCmd As MySqlCommand

    ''' <summary>
    ''' Loads the selected table's debtor, then its sales order header and lines into FRMPOS101, may
    ''' ask for the rep's password, then opens FRMPOS168 to pick the target table.
    ''' </summary>
    Private Sub btnDebSalesOrderSplit_Click(sender As Object, e As EventArgs) Handles btnDebSalesOrderSplit.Click
        ' Leaves with no effect when the split button is disabled or hidden.
        If btnDebSalesOrderSplit.Enabled = False Or btnDebSalesOrderSplit.Visible = False Then Exit Sub
        If btnTable Is Nothing Then Exit Sub
        ' Rechecks the table just before splitting; as in GetHotKeyTables, a False result closes
        ' the form.
        If TableStatus(btnTable.Tag, btnTable, btnTable.AccessibleDescription) = False Then
            Close()
            Exit Sub
        End If

        ' Only a table whose saved colour is LightGreen, and whose button is enabled, can be
        ' split.
        If CType(sBackColour, Color) <> Color.LightGreen Or btnTable.Enabled = False Then Exit Sub

        'back order details
        With FRMPOS101.POSTrans
            ' The account key comes from the button's Tag, which GetHotKeyTables filled, and the
            ' order number comes from AccessibleName.
            .sDebAccCode = btnTable.Tag
            .sSalesOrdTransNo = btnTable.AccessibleName
            .sSplitOrderDebAccCode = .sDebAccCode
        End With

        With FRMPOS101.POSTrans
            bDebtorContinue = False
            ' On failure iSalesTrans is reset; the form then closes only when bError is True,
            ' otherwise it stays open for another choice.
            If .DebtorDetails(.sDebCo, .sDebAccCode, FRMPOS100.iSalesTrans, .sDebAccName, .sDebStAddr1, .sDebStAddr2, .sDebStAddr3,
                          .sDebStAddr4, .sDebContactPerson, .sDebTel, .sDebFax, .sDebCell, .sDebEmail, .sDebVATRegistered, .sDebVATNumber,
                          .sRepCode, .sVATIndicator, .dDebCreditLimit, .iDebCreditTerms, .sDebCreditLimitCheck, .sDebPricingStruct,
                          .dDebPricingPerct, .sDebPriceCode, .dDebCurrentOwe, .dDebDaysOwe30, .dDebDaysOwe60, .dDebDaysOwe90, .dDebDaysOwe120,
                          .dDebDaysOwe150, .dDebDaysOwe180, .dDebDaysOwe180Over, .dDebTotalOwe,
                          .sEditDebDetails, .sDebCrBalAlloc, .sDebBackOrderStatus, .sPrintDebBal, .sDebDefaultToPricingCode, bError, False) = False Then
                FRMPOS100.iSalesTrans = SalesTrans.None
                If bError Then
                    Close()
                    Exit Sub
                Else
                    Exit Sub
                End If
            End If

            bDebtorContinue = True

            'get debtor quotation / sales order header details
            FRMPOS100.iSalesTrans = SalesTrans.DebSalesOrd

            ' Split is passed into both the header load and the line load below.
            FRMPOS101.iQuoteOrdAction = ActionType.Split

            If FRMPOS101.iQuoteOrdAction = ActionType.Split Then
                With FRMPOS101.POSTrans
                    ' A failed header load resets iSalesTrans and closes the form before any lines
                    ' are read.
                    If .DebtorSalesOrderHeaderDetails(.sDebCo, .sDebAccCode, .sSalesOrdTransNo, FRMPOS101.iQuoteOrdAction, True,
                                                      .sDebAccName, .sDebStAddr1, .sDebStAddr2,
                                                      .sDebStAddr3, .sDebStAddr4, .sDebContactPerson, .sDebTel, .sDebFax, .sDebCell,
                                                      .sDebEmail, .sDebRef, .sDebRef2, .sDebVATNumber,
                                                      .sRepCode, .sRepName, .dDebQteOrdValidDate, .dDelDate, .dDelTime, .sDebDelMethod) = False Then
                        FRMPOS100.iSalesTrans = SalesTrans.None
                        Close()
                        Exit Sub
                    End If
                    ' The flag is True only while DebtorSalesOrderLineDetails fills
                    ' FRMPOS101.grdSale.
                    .bDebQteSalesOrdLoadLines = True
                    'head office load lines
                    If .DebtorSalesOrderLineDetails(.sDebCo, .sDebAccCode, .sSalesOrdTransNo, FRMPOS100.iSalesTrans,
                                                    FRMPOS101.iQuoteOrdAction, FRMPOS101.grdSale, FRMPOS101.mySQLStockconn,
                                                    FRMPOS101.mySQLStockconn2, FRMPOS100.sUserCostPriceCodeExclAlways, FRMPOS101.dGrandTotal,
                                                    FRMPOS101.dVATTotal, FRMPOS101.dQtyTotal, FRMPOS101.sPic1) = False Then
                        FRMPOS100.iSalesTrans = SalesTrans.None
                        Close()
                        Exit Sub
                    End If


                    .bDebQteSalesOrdLoadLines = False
                    ' New lines are numbered after the loaded rows, so with 4 rows the next line
                    ' is 5.
                    FRMPOS101.iNewLineNo = FRMPOS101.grdSale.RowCount + 1

                    ' Both dates are formatted as zero-padded yyyy/MM/dd, so comparing the strings
                    ' gives the same order as comparing the dates; a transaction date past the
                    ' valid date marks the order invalid.
                    .bDebQteOrdValidDate = True
                    If Format(.dTransDate, "yyyy/MM/dd") > Format(.dDebQteOrdValidDate, "yyyy/MM/dd") Then
                        .bDebQteOrdValidDate = False
                    End If

                End With
            End If

            bDebtorContinue = True

            ' The rep's password is checked only when the order has a rep code and bOverridePWD is
            ' False.
            If FRMPOS101.POSTrans.sRepCode <> "" And bOverridePWD = False Then
                'check if pwd has not been set on backend
                bPwd = True
                ' A row here means the rep has an empty stored password, so no prompt is shown
                ' unless sUserStaffVerifyAlways is "Y".
                mySQLCmd = New MySqlCommand("SELECT EMPCODE FROM EMPMAST WHERE EMPCODE = @EMPCODE" & _
                                            " AND CO = @CO AND USRPWD = ''", FRMPOS101.mySQLconn)
                mySQLCmd.Parameters.AddWithValue("@EMPCODE", FRMPOS101.POSTrans.sRepCode)
                mySQLCmd.Parameters.AddWithValue("@CO", FRMPOS101.POSTrans.sPOSCo)
                mySQLdtRead = mySQLCmd.ExecuteReader
                If mySQLdtRead.HasRows Then
                    bPwd = False
                    mySQLdtRead.Close()
                End If
                mySQLdtRead.Close()

                If FRMPOS100.sUserStaffVerifyAlways = "Y" Then bPwd = True
                If bPwd Then
                    bContinue = False
                    sStaffPwd = ""
                    ' With iFRMCALLING 1, FRMPOS107 writes the password and bContinue back to
                    ' FRMPOS112; Cancel leaves bContinue False, which closes this form.
                    FRMPOS107.iFRMCALLING = 1
                    FRMPOS107.ShowDialog()
                    If bContinue = False Then
                        Close()
                        FRMPOS100.iSalesTrans = SalesTrans.None
                        Exit Sub
                    End If
                    Try
                        'check if staff code exists and if password is valid
                        If bAutoLogOn Then
                            ' With bAutoLogOn the stored value is compared with the entered text
                            ' as is; otherwise the server hashes the entered text with SHA1 before
                            ' comparing.
                            mySQLCmd = New MySqlCommand("SELECT EMPCODE,STATUS FROM EMPMAST WHERE EMPCODE = @EMPCODE" & _
                                                        " AND CO = @CO AND USRPWD = @USRPWD", FRMPOS101.mySQLconn)
                        Else
                            mySQLCmd = New MySqlCommand("SELECT EMPCODE,STATUS FROM EMPMAST WHERE EMPCODE = @EMPCODE" & _
                                                        " AND CO = @CO AND USRPWD = SHA1(@USRPWD)", FRMPOS101.mySQLconn)
                        End If
                        mySQLCmd.Parameters.AddWithValue("@EMPCODE", FRMPOS101.POSTrans.sRepCode)
                        mySQLCmd.Parameters.AddWithValue("@CO", FRMPOS101.POSTrans.sPOSCo)
                        mySQLCmd.Parameters.AddWithValue("@USRPWD", sStaffPwd)

                        mySQLdtRead = mySQLCmd.ExecuteReader
                        ' No matching row means the code and password pair did not match, so the
                        ' split is abandoned.
                        If Not mySQLdtRead.HasRows Then
                            clsTopMostMessageBox.Show("!!! INVALID PASSWORD ENTERED !!!", "LOGIN",
                                                      MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                            mySQLdtRead.Close()
                            FRMPOS100.iSalesTrans = SalesTrans.None
                            Close()
                            Exit Sub
                        End If
                        While mySQLdtRead.Read
                            ' A matching rep whose STATUS is "I" is refused even with the right
                            ' password.
                            If mySQLdtRead.Item("STATUS") = "I" Then
                                clsTopMostMessageBox.Show("!!! STAFF STATUS INACTIVE. PLEASE CONTACT SUPERVISOR !!!", "STAFF INACTIVE",
                                                          MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                                mySQLdtRead.Close()
                                FRMPOS100.iSalesTrans = SalesTrans.None
                                Close()
                                Exit Sub
                            End If
                        End While
                        mySQLdtRead.Close()
                    Catch ex As Exception
                        ' Any error in the check shows its message, closes the reader if it is
                        ' still open, resets iSalesTrans and closes the form.
                        clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString,
                                                  MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        If mySQLdtRead IsNot Nothing AndAlso Not mySQLdtRead.IsClosed Then mySQLdtRead.Close()
                        FRMPOS100.iSalesTrans = SalesTrans.None
                        Close()
                        Exit Sub
                    End Try
                End If
            End If

            ' Cleared first, so only a True set while FRMPOS168 is open lets the split go ahead.
            bNewSplitTableSelected = False

            FRMPOS168.ShowDialog() 'select table to move to

            ' When a table is chosen, the form closes with the order loaded into FRMPOS101 and the
            ' action still Split; otherwise it stays open and iSalesTrans stays DebSalesOrd.
            If bNewSplitTableSelected AndAlso bDebtorContinue Then
                FRMPOS101.iQuoteOrdAction = ActionType.Split
                Close()
            End If
        End With
    End Sub

End Class
