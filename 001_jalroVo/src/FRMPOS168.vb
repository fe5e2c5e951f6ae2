' Shows buttons for up to 30 tables and starts a new debtor sales order on the table the user
' picks. The tables are DBMAST rows with CATC 'TABLES' for the company in
' FRMPOS101.POSTrans.sDebCo. When the form is shown, GetHotKeyTables reads those rows over
' FRMPOS101's shared connection. It keeps only the tables that TableStatus reports as free and
' puts them, in order, on the fixed buttons btnTable1 to btnTable30. The focus and click handlers
' keep the chosen button in btnTable, highlight it orange and save its previous colour in
' sBackColour. btnDebSalesOrderNew_Click checks the table again, loads the debtor whose account
' code is the table's code into FRMPOS101.POSTrans, and on success flags FRMPOS112 and closes. Any
' database error shows a message and closes the form.
Imports MySql.Data.MySqlClient
Public Class FRMPOS168
    ''' <summary>
    ''' When True at Shown, the form closes at once. It is also passed to DebtorDetails, and if it
    ''' is True after that call the form closes.
    ''' </summary>
    Public bError As Boolean
    Public bContinue As Boolean
    Dim mySQLdtRead As MySqlDataReader
    Dim mySQLCmd As MySqlCommand = New MySqlCommand
    ''' <summary>
    ''' The button of the currently chosen table, whose Tag holds the table's DBACC code.
    ''' GetHotKeyTables sets it to the last button it fills, and the click and got-focus handlers
    ''' set it after that. btnDebSalesOrderNew_Click reads it and does nothing while it is Nothing.
    ''' </summary>
    Public btnTable As Button

    Public bDebtorContinue As Boolean
    ''' <summary>
    ''' Untyped holder for the colour a table button had before it gained focus and turned orange.
    ''' LostFocus puts this colour back, and the new-order click needs it to be Crimson.
    ''' </summary>
    Public sBackColour

    Private Sub FRMPOS168_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Points the shared gfFrmMain reference at FRMPOS101 each time this form becomes active.
        gfFrmMain = FRMPOS101
    End Sub

    Private Sub FRMPOS168_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Releases the form's controls and resources as soon as the form has closed.
        Me.Dispose()
    End Sub

    Private Sub FRMPOS168_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Turns Enter into Tab, so Enter moves focus to the next control the way Tab does.
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub FRMPOS168_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        ' An error flag set before showing closes the form as soon as it appears.
        If bError = True Then
            Me.Close()
        End If

        ' Fills the table buttons each time the form is shown. The returned Boolean is not used
        ' here.
        GetHotKeyTables()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Puts the free tables on the buttons and returns True, or returns False after closing the
    ''' form. A table is placed only if TableStatus is True, and only a placed table advances the
    ''' slot number. For example, if the rows are A (free), B (taken) and C (free), then A goes on
    ''' btnTable1, B is skipped, and C goes on btnTable2. Buttons not reached keep their designer
    ''' state.
    ''' </summary>
    Private Function GetHotKeyTables() As Boolean
        Dim myCommand As New MySqlCommand
        Dim mySQLdtRead As MySqlDataReader = Nothing
        Try
            Dim sTableCode As String = ""
            Dim sTableName As String = ""
            ' Clears the selection, so that when no free table is found the new-order button has
            ' nothing to act on.
            btnTable = Nothing

            ' The next button slot to fill, from 1 to 30.
            Dim iTable = 1
            ' The reader stays open on FRMPOS101's shared connection for the whole loop.
            ' TableStatus, which runs inside the loop, therefore opens a connection of its own.
            myCommand.Connection = FRMPOS101.mySQLconn
            myCommand.CommandText = "SELECT DBACC,DBNAME FROM DBMAST WHERE CO = @Co AND STATUS = 'O' AND CATC = 'TABLES'"
            myCommand.Parameters.AddWithValue("@Co", If(FRMPOS101.POSTrans.sDebCo, ""))
            mySQLdtRead = myCommand.ExecuteReader

            ' Having no tables at all counts as success: True is returned and no button is
            ' changed.
            If mySQLdtRead.HasRows = False Then
                mySQLdtRead.Close()
                Return True
            End If

            While mySQLdtRead.Read

                ' Caps the display at 30 buttons. Reaching slot 31 ends the loop, and any
                ' remaining rows are ignored.
                If iTable = 31 Then Exit While
                sTableCode = mySQLdtRead("DBACC")
                sTableName = mySQLdtRead("DBNAME")

                'Only display Hot Key Tables that are not allocated to a POS Device or have being allocated a sales order number
                If TableStatus(sTableCode) = True Then
                    ' Maps the slot number to its fixed button. The DBACC code goes into Tag for
                    ' TableStatus and the order click, and DBNAME becomes the caption.
                    Select Case iTable
                        Case 1
                            If sTableCode <> "" Then
                                btnTable1.Visible = True
                                btnTable1.Tag = sTableCode
                                btnTable1.Text = sTableName
                                btnTable = btnTable1
                            End If
                        Case 2
                            If sTableCode <> "" Then
                                btnTable2.Visible = True
                                btnTable2.Tag = sTableCode
                                btnTable2.Text = sTableName
                                btnTable = btnTable2
                            End If
                        Case 3
                            If sTableCode <> "" Then
                                btnTable3.Visible = True
                                btnTable3.Tag = sTableCode
                                btnTable3.Text = sTableName
                                btnTable = btnTable3
                            End If
                        Case 4
                            If sTableCode <> "" Then
                                btnTable4.Visible = True
                                btnTable4.Tag = sTableCode
                                btnTable4.Text = sTableName
                                btnTable = btnTable4
                            End If
                        Case 5
                            If sTableCode <> "" Then
                                btnTable5.Visible = True
                                btnTable5.Tag = sTableCode
                                btnTable5.Text = sTableName
                                btnTable = btnTable5
                            End If
                        Case 6
                            If sTableCode <> "" Then
                                btnTable6.Visible = True
                                btnTable6.Tag = sTableCode
                                btnTable6.Text = sTableName
                                btnTable = btnTable6
                            End If
                        Case 7
                            If sTableCode <> "" Then
                                btnTable7.Visible = True
                                btnTable7.Tag = sTableCode
                                btnTable7.Text = sTableName
                                btnTable = btnTable7
                            End If
                        Case 8
                            If sTableCode <> "" Then
                                btnTable8.Visible = True
                                btnTable8.Tag = sTableCode
                                btnTable8.Text = sTableName
                                btnTable = btnTable8
                            End If
                        Case 9
                            If sTableCode <> "" Then
                                btnTable9.Visible = True
                                btnTable9.Tag = sTableCode
                                btnTable9.Text = sTableName
                                btnTable = btnTable9
                            End If
                        Case 10
                            If sTableCode <> "" Then
                                btnTable10.Visible = True
                                btnTable10.Tag = sTableCode
                                btnTable10.Text = sTableName
                                btnTable = btnTable10
                            End If
                        Case 11
                            If sTableCode <> "" Then
                                btnTable11.Visible = True
                                btnTable11.Tag = sTableCode
                                btnTable11.Text = sTableName
                                btnTable = btnTable11
                            End If
                        Case 12
                            If sTableCode <> "" Then
                                btnTable12.Visible = True
                                btnTable12.Tag = sTableCode
                                btnTable12.Text = sTableName
                                btnTable = btnTable12
                            End If
                        Case 13
                            If sTableCode <> "" Then
                                btnTable13.Visible = True
                                btnTable13.Tag = sTableCode
                                btnTable13.Text = sTableName
                                btnTable = btnTable13
                            End If
                        Case 14
                            If sTableCode <> "" Then
                                btnTable14.Visible = True
                                btnTable14.Tag = sTableCode
                                btnTable14.Text = sTableName
                                btnTable = btnTable14
                            End If
                        Case 15
                            If sTableCode <> "" Then
                                btnTable15.Visible = True
                                btnTable15.Tag = sTableCode
                                btnTable15.Text = sTableName
                                btnTable = btnTable15
                            End If
                        Case 16
                            If sTableCode <> "" Then
                                btnTable16.Visible = True
                                btnTable16.Tag = sTableCode
                                btnTable16.Text = sTableName
                                btnTable = btnTable16
                            End If

                        Case 17
                            If sTableCode <> "" Then
                                btnTable17.Visible = True
                                btnTable17.Tag = sTableCode
                                btnTable17.Text = sTableName
                                btnTable = btnTable17
                            End If
                        Case 18
                            If sTableCode <> "" Then
                                btnTable18.Visible = True
                                btnTable18.Tag = sTableCode
                                btnTable18.Text = sTableName
                                btnTable = btnTable18
                            End If
                        Case 19
                            If sTableCode <> "" Then
                                btnTable19.Visible = True
                                btnTable19.Tag = sTableCode
                                btnTable19.Text = sTableName
                                btnTable = btnTable19
                            End If
                        Case 20
                            If sTableCode <> "" Then
                                btnTable20.Visible = True
                                btnTable20.Tag = sTableCode
                                btnTable20.Text = sTableName
                                btnTable = btnTable20
                            End If
                        Case 21
                            If sTableCode <> "" Then
                                btnTable21.Visible = True
                                btnTable21.Tag = sTableCode
                                btnTable21.Text = sTableName
                                btnTable = btnTable21
                            End If
                        Case 22
                            If sTableCode <> "" Then
                                btnTable22.Visible = True
                                btnTable22.Tag = sTableCode
                                btnTable22.Text = sTableName
                                btnTable = btnTable22
                            End If
                        Case 23
                            If sTableCode <> "" Then
                                btnTable23.Visible = True
                                btnTable23.Tag = sTableCode
                                btnTable23.Text = sTableName
                                btnTable = btnTable23
                            End If
                        Case 24
                            If sTableCode <> "" Then
                                btnTable24.Visible = True
                                btnTable24.Tag = sTableCode
                                btnTable24.Text = sTableName
                                btnTable = btnTable24
                            End If
                        Case 25
                            If sTableCode <> "" Then
                                btnTable25.Visible = True
                                btnTable25.Tag = sTableCode
                                btnTable25.Text = sTableName
                                btnTable = btnTable25
                            End If
                        Case 26
                            If sTableCode <> "" Then
                                btnTable26.Visible = True
                                btnTable26.Tag = sTableCode
                                btnTable26.Text = sTableName
                                btnTable = btnTable26
                            End If
                        Case 27
                            If sTableCode <> "" Then
                                btnTable27.Visible = True
                                btnTable27.Tag = sTableCode
                                btnTable27.Text = sTableName
                                btnTable = btnTable27
                            End If
                        Case 28
                            If sTableCode <> "" Then
                                btnTable28.Visible = True
                                btnTable28.Tag = sTableCode
                                btnTable28.Text = sTableName
                                btnTable = btnTable28
                            End If
                        Case 29
                            If sTableCode <> "" Then
                                btnTable29.Visible = True
                                btnTable29.Tag = sTableCode
                                btnTable29.Text = sTableName
                                btnTable = btnTable29
                            End If
                        Case 30
                            If sTableCode <> "" Then
                                btnTable30.Visible = True
                                btnTable30.Tag = sTableCode
                                btnTable30.Text = sTableName
                                btnTable = btnTable30
                            End If
                    End Select

                    ' For a non-empty code, btnTable now refers to the button just filled.
                    If sTableCode <> "" Then
                        btnTable.AccessibleDescription = sTableName  'Write the table name to the Accessibility Description Property so that a user may modify a Table Name if necessary.
                        ' Checks the same table a second time. If it has been taken in the
                        ' meantime, the reader is closed, the form closes and False is returned,
                        ' and later rows are not processed.
                        If TableStatus(sTableCode) = False Then
                            mySQLdtRead.Close()
                            Me.Close()
                            Return False
                        End If
                    End If
                    iTable += 1
                End If

            End While

            ' Reached after the last row or at the 30-button cap, and reports success.
            mySQLdtRead.Close()
            Return True

        Catch ex As Exception
            ' On any error the reader is closed if it is still open, the message is shown and the
            ' form closes. The function then falls through and returns False.
            If mySQLdtRead IsNot Nothing AndAlso Not mySQLdtRead.IsClosed Then mySQLdtRead.Close()
            MessageBox.Show("Error: " + ex.Message).ToString()
            Me.Close()
        End Try
    End Function

    ''' <summary>
    ''' Each of the 30 table buttons records itself as the chosen table when clicked. The order
    ''' itself is started only from btnDebSalesOrderNew.
    ''' </summary>
    Private Sub btnTable1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTable25.Click, btnTable24.Click, btnTable23.Click, btnTable22.Click, btnTable21.Click, btnTable20.Click, btnTable19.Click, btnTable18.Click, btnTable17.Click, btnTable16.Click, btnTable15.Click, btnTable14.Click, btnTable13.Click, btnTable12.Click, btnTable11.Click, btnTable10.Click, btnTable9.Click, btnTable8.Click, btnTable7.Click, btnTable6.Click, btnTable5.Click, btnTable4.Click, btnTable3.Click, btnTable2.Click, btnTable1.Click, btnTable30.Click, btnTable29.Click, btnTable28.Click, btnTable27.Click, btnTable26.Click
        Try
            btnTable = sender

        Catch ex As Exception
            MessageBox.Show("Error: " + ex.Message).ToString()
            Me.Close()
        End Try

    End Sub

    Private Sub btnTable1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTable25.LostFocus, btnTable24.LostFocus, btnTable23.LostFocus, btnTable22.LostFocus, btnTable21.LostFocus, btnTable20.LostFocus, btnTable19.LostFocus, btnTable18.LostFocus, btnTable17.LostFocus, btnTable16.LostFocus, btnTable15.LostFocus, btnTable14.LostFocus, btnTable13.LostFocus, btnTable12.LostFocus, btnTable11.LostFocus, btnTable10.LostFocus, btnTable9.LostFocus, btnTable8.LostFocus, btnTable7.LostFocus, btnTable6.LostFocus, btnTable5.LostFocus, btnTable4.LostFocus, btnTable3.LostFocus, btnTable2.LostFocus, btnTable1.LostFocus, btnTable30.LostFocus, btnTable29.LostFocus, btnTable28.LostFocus, btnTable27.LostFocus, btnTable26.LostFocus
        ' Restores the colour saved by GotFocus, which removes the orange highlight.
        sender.BackColor = sBackColour
    End Sub

    Private Sub btnTable1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTable25.GotFocus, btnTable24.GotFocus, btnTable23.GotFocus, btnTable22.GotFocus, btnTable21.GotFocus, btnTable20.GotFocus, btnTable19.GotFocus, btnTable18.GotFocus, btnTable17.GotFocus, btnTable16.GotFocus, btnTable15.GotFocus, btnTable14.GotFocus, btnTable13.GotFocus, btnTable12.GotFocus, btnTable11.GotFocus, btnTable10.GotFocus, btnTable9.GotFocus, btnTable8.GotFocus, btnTable7.GotFocus, btnTable6.GotFocus, btnTable5.GotFocus, btnTable4.GotFocus, btnTable3.GotFocus, btnTable2.GotFocus, btnTable1.GotFocus, btnTable30.GotFocus, btnTable29.GotFocus, btnTable28.GotFocus, btnTable27.GotFocus, btnTable26.GotFocus

        Try
            ' Saves the button's own colour before highlighting it. The new-order click later
            ' tests this saved value, not the orange one.
            sBackColour = sender.BackColor
            sender.BackColor = Color.Orange
            btnTable = sender
        Catch ex As Exception
            MessageBox.Show("Error: " + ex.Message).ToString()
            Me.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Returns True only when the code is an open 'TABLES' record for the company, has no
    ''' DBSALESORDHD order whose STATUS is other than 'C', and has no RESTTABLE row with STATUS '1'.
    ''' When the first query finds nothing, the function keeps its default False. Both
    ''' GetHotKeyTables and the new-order click rely on this result to decide whether a table may be
    ''' used.
    ''' </summary>
    Public Function TableStatus(TableCode As String) As Boolean
        Dim myCommand As New MySqlCommand
        Dim mySQLdtRead As MySqlDataReader
        Dim mySQLconn As New MySqlConnection
        Dim bOpen As Boolean = False

        Try
            ' Uses a connection of its own from gsmySQLConnectString, because GetHotKeyTables
            ' calls this while its reader is still open on FRMPOS101's connection.
            mySQLconn = New MySqlConnection(gsmySQLConnectString)
            mySQLconn.Open()
            myCommand.Connection = mySQLconn
            ' The parameters are bound once and reused by both queries, which change only
            ' CommandText. A Nothing company or table code is sent as an empty string.
            myCommand.Parameters.AddWithValue("@Co", If(FRMPOS101.POSTrans.sDebCo, ""))
            myCommand.Parameters.AddWithValue("@TableCode", If(TableCode, ""))
            myCommand.CommandText = "SELECT DBMAST.DBACC FROM DBMAST " &
                                    "WHERE DBMAST.CO = @Co " &
                                    "AND DBMAST.STATUS = 'O' AND DBMAST.CATC = 'TABLES' " &
                                    "AND (DBMAST.DBACC = @TableCode) " &
                                    "AND NOT EXISTS (SELECT DBACC FROM DBSALESORDHD WHERE STATUS <> 'C' AND DBMAST.CO = DBSALESORDHD.CO AND DBMAST.DBACC = DBSALESORDHD.DBACC)"
            mySQLdtRead = myCommand.ExecuteReader

            ' A row here means the table exists, is open and has no sales order other than STATUS
            ' 'C'. The result is set to True now, and the second query may still turn it to False.
            If mySQLdtRead.HasRows = True Then  'Check that a new Sales Order has not being assigned to the Table selected
                mySQLdtRead.Close()
                TableStatus = True
                bOpen = True
            End If
            mySQLdtRead.Close()

            'Only if no current sales order exists for the table selected.
            'Check if the table is in use on another Head office Device on the network
            If bOpen = True Then
                ' Same command and parameters, now looking for a STATUS '1' row for this table in
                ' RESTTABLE.
                myCommand.CommandText = "SELECT TABLEC FROM RESTTABLE WHERE CO = @Co AND TABLEC = @TableCode AND STATUS = '1'"
                mySQLdtRead = myCommand.ExecuteReader

                If mySQLdtRead.HasRows = True Then  'Check if table allocated to a POS Device
                    mySQLdtRead.Close()
                    mySQLconn.Close()
                    ' A matching RESTTABLE row overrides the first result, and the table is
                    ' reported as not free.
                    Return False
                End If
                mySQLdtRead.Close()
            End If

            mySQLconn.Close()

        Catch ex As Exception
            ' On error the connection is closed, the message is shown and the form closes. The
            ' function returns whatever result had been set before the failure.
            mySQLconn.Close()
            MessageBox.Show("Error: " + ex.Message).ToString()
            Me.Close()
        End Try

    End Function

    ''' <summary>
    ''' Starts a new debtor sales order for the chosen table. The table's code is used as the debtor
    ''' account, and the form closes only when the debtor details load, or when they fail with
    ''' bError set.
    ''' </summary>
    Private Sub btnDebSalesOrderNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDebSalesOrderNew.Click

        ' Ignores the click while the button is disabled or hidden.
        If btnDebSalesOrderNew.Enabled = False Or btnDebSalesOrderNew.Visible = False Then Exit Sub

        If btnTable Is Nothing Then Exit Sub

        ' Checks the table again at click time, because it may have been taken after the buttons
        ' were filled. A table that is no longer free closes the form.
        If TableStatus(btnTable.Tag) = False Then
            Me.Close()
            Exit Sub
        End If

        ' Proceeds only when the colour saved by the last GotFocus is Crimson and the chosen
        ' button is enabled. Otherwise the click is ignored and the form stays open.
        If CType(sBackColour, Color) <> Color.Crimson Or btnTable.Enabled = False Then 'Make sure table selected is a valid table

            Exit Sub

        End If

        ' Marks the transaction as a debtor sales order being added. The table's code then becomes
        ' the debtor account code that DebtorDetails looks up.
        FRMPOS100.iSalesTrans = SalesTrans.DebSalesOrd

        FRMPOS101.iQuoteOrdAction = ActionType.Add

        FRMPOS101.POSTrans.sDebAccCode = btnTable.Tag
        'No bError checking required here, as this error is displayed in FRMPOS101
        With FRMPOS101.POSTrans
            bDebtorContinue = False
            ' DebtorDetails receives the company, the account code and the transaction type, along
            ' with the POSTrans fields for name, address, contact, VAT, credit, pricing and ageing
            ' balances. On a False result the transaction type is reset to None. The form then
            ' closes only if bError is True; otherwise it stays open for another choice.
            If .DebtorDetails(.sDebCo, .sDebAccCode, FRMPOS100.iSalesTrans, .sDebAccName, .sDebStAddr1, .sDebStAddr2, .sDebStAddr3, .sDebStAddr4, .sDebContactPerson, .sDebTel, .sDebFax,
                .sDebCell, .sDebEmail, .sDebVATRegistered, .sDebVATNumber, .sRepCode, "", .dDebCreditLimit, .iDebCreditTerms, .sDebCreditLimitCheck, .sDebPricingStruct, .dDebPricingPerct, .sDebPriceCode,
                .dDebCurrentOwe, .dDebDaysOwe30, .dDebDaysOwe60, .dDebDaysOwe90, .dDebDaysOwe120, .dDebDaysOwe150, .dDebDaysOwe180, .dDebDaysOwe180Over, .dDebTotalOwe, .sEditDebDetails, .sDebCrBalAlloc,
                .sDebBackOrderStatus, .sPrintDebBal, .sDebDefaultToPricingCode, bError, False) = False Then
                FRMPOS100.iSalesTrans = SalesTrans.None
                If bError = True Then
                    Me.Close()
                    Exit Sub
                End If
            Else
                bDebtorContinue = True
            End If
        End With

        ' Only a successful debtor load sets the FRMPOS112 flag and closes this form.
        If bDebtorContinue = True Then
            FRMPOS112.bNewSplitTableSelected = True 'Widnow: FRMPOS101, procedure: Order then tests this condition when opening the FRMPOS112 winodw.
            Me.Close()
        End If

    End Sub

End Class
