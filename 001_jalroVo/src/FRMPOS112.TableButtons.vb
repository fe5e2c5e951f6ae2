' Builds a table-picking screen: it reads the open tables for the current company and lays them
' onto up to 180 numbered buttons spread over six tab pages, then lets the user focus or click
' one. On Shown, GetHotKeyTables reads each table row, finds the button whose caption equals the
' row's running number, relabels it with the table name and stores the account code in its Tag
' before calling TableStatus. The shared field btnTable always ends up pointing at the last button
' loaded, focused or clicked. The GotFocus and LostFocus handlers share sBackColour. GotFocus
' saves a button's colour, paints it orange and uses the saved colour to choose which order action
' buttons are shown; LostFocus puts the saved colour back.
Imports MySql.Data
Imports MySql.Data.MySqlClient

Partial Public Class FRMPOS112
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each time this form becomes the active window, gfFrmMain is pointed back at FRMPOS101.
    ''' </summary>
    Private Sub FRMPOS112_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        gfFrmMain = FRMPOS101
    End Sub

    Private Sub FRMPOS112_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' Disposing on close releases the form and all its table buttons, so captions, tags and
        ' colours set during loading do not outlive a close.
        Me.Dispose()

    End Sub

    Private Sub FRMPOS112_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Enter is turned into a Tab keystroke so the keyboard steps through the controls instead
        ' of pressing the focused button.
        If e.KeyCode = Keys.Enter Then SendKeys.Send("{TAB}")
        If e.KeyCode = Keys.F1 Then
            ' fFRMCALLING is set before ShowDialog so FRMPOS164 already knows the calling form
            ' when it opens; ShowDialog blocks this handler until FRMPOS164 is closed.
            FRMPOS164.fFRMCALLING = Me
            FRMPOS164.ShowDialog()
        End If

    End Sub

    Private Sub FRMPOS112_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        ' bError is set outside this file; when it is already True the form closes before any
        ' table is read.
        If bError Then Me.Close() : Exit Sub

        ' The print button is disabled only when loading succeeded and the printer interface
        ' setting is exactly "None". On a False result GetHotKeyTables has already closed the
        ' form, so nothing further is done.
        If GetHotKeyTables() = True Then

            If FRMPOS100.sDebSalesOrdPrinterIntf = "None" Then btnDebSalesOrderPrint.Enabled = False

            Exit Sub

        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Returns True when there are no tables, or when every row up to the 180-button limit was
    ''' loaded. It returns False, with the form already closed, after an exception or after
    ''' TableStatus refuses a table. Rows come back sorted by name, so the nth name lands on the
    ''' button captioned n; for example, the third row (iTNo = 3) goes to the button whose Text is
    ''' "3".
    ''' </summary>
    Private Function GetHotKeyTables() As Boolean

        Dim mysqlcmd1 As New MySqlCommand
        Dim myDataReader As MySqlDataReader = Nothing

        Dim sTAccount As String
        Dim sTDesc As String
        ' iTNo starts at 0 and is increased before use, so the first row read has number 1.
        Dim iTNo As Integer

        Dim oControl As Control
        Dim bFound As Boolean
        Dim btnTableFound As Button = Nothing

        Try

            sTAccount = ""
            sTDesc = ""
            ' Cleared so that after loading btnTable refers to the last button filled, or stays
            ' Nothing when no row is loaded.
            btnTable = Nothing

            mysqlcmd1.Connection = FRMPOS101.mySQLconn
            ' Only rows with status 'O' in category 'TABLES' for the current company are read; the
            ' company code is bound through the @CO parameter rather than written into the SQL
            ' text.
            mysqlcmd1.CommandText = "SELECT DBACC,DBNAME FROM DBMAST WHERE CO = @CO AND STATUS = 'O' AND CATC = 'TABLES' ORDER BY DBNAME"
            mysqlcmd1.Parameters.AddWithValue("@CO", FRMPOS101.POSTrans.sDebCo)
            myDataReader = mysqlcmd1.ExecuteReader

            ' With no matching rows the reader is closed and the buttons keep their designer
            ' state, which still counts as success.
            If Not myDataReader.HasRows Then
                myDataReader.Close()
                GetHotKeyTables = True
                Exit Function
            End If

            While myDataReader.Read
                With myDataReader

                    iTNo += 1

                    ' There are 180 buttons, so the 181st row ends the loop; any further rows are
                    ' ignored and the function still returns True.
                    If iTNo = 181 Then Exit While

                    'Get table details
                    sTAccount = .Item("DBACC")
                    ' Item returns an Object that is converted to String here, so a NULL account
                    ' or name throws and is handled by the Catch below.
                    sTDesc = .Item("DBNAME")

                    'Find empty table
                    btnTableFound = Nothing

                    ' bFound is reset for every row so the tab-by-tab search below starts fresh.
                    bFound = False

                    If bFound = False Then
                        ' A button matches when its caption is still the plain row number. A
                        ' button already relabelled with a table name no longer matches any
                        ' number. And evaluates both sides, so Text is read from every control,
                        ' which is valid because every Control has Text.
                        For Each oControl In tabProj1.Controls
                            If TypeOf oControl Is Button And oControl.Text = iTNo.ToString Then
                                btnTableFound = oControl
                                bFound = True
                                Exit For
                            End If
                        Next
                    End If
                    ' Each later tab is searched only when the earlier tabs had no match, in order
                    ' tabProj1 through tabProj6.
                    If bFound = False Then
                        For Each oControl In tabProj2.Controls
                            If TypeOf oControl Is Button And oControl.Text = iTNo.ToString Then
                                btnTableFound = oControl
                                bFound = True
                                Exit For
                            End If
                        Next
                    End If
                    If bFound = False Then
                        For Each oControl In tabProj3.Controls
                            If TypeOf oControl Is Button And oControl.Text = iTNo.ToString Then
                                btnTableFound = oControl
                                bFound = True
                                Exit For
                            End If
                        Next
                    End If
                    If bFound = False Then
                        For Each oControl In tabProj4.Controls
                            If TypeOf oControl Is Button And oControl.Text = iTNo.ToString Then
                                btnTableFound = oControl
                                bFound = True
                                Exit For
                            End If
                        Next
                    End If
                    If bFound = False Then
                        For Each oControl In tabProj5.Controls
                            If TypeOf oControl Is Button And oControl.Text = iTNo.ToString Then
                                btnTableFound = oControl
                                bFound = True
                                Exit For
                            End If
                        Next
                    End If
                    If bFound = False Then
                        For Each oControl In tabProj6.Controls
                            If TypeOf oControl Is Button And oControl.Text = iTNo.ToString Then
                                btnTableFound = oControl
                                bFound = True
                                Exit For
                            End If
                        Next
                    End If


                    ' A button captioned with the current row number must exist on one of the six
                    ' tabs. Otherwise btnTableFound is still Nothing here, the property set
                    ' throws, and the Catch closes the form. The Tag carries the account code on
                    ' the button itself, and the caption becomes the table name.
                    If Not sTAccount = "" Then
                        btnTableFound.Visible = True
                        btnTableFound.Tag = sTAccount
                        btnTableFound.Text = sTDesc
                        btnTable = btnTableFound
                    End If

                    'Get table status
                    If Not sTAccount = "" Then
                        ' The table name is also kept in AccessibleDescription, because Text is
                        ' now shared with the display caption.
                        btnTable.AccessibleDescription = sTDesc
                        ' When TableStatus returns False, the reader is closed before the form
                        ' closes. The function then exits without setting its result, so it
                        ' returns False.
                        If Not TableStatus(sTAccount, btnTable, sTDesc) Then myDataReader.Close() : Me.Close() : Exit Function
                    End If

                End With
            End While

            ' The reader must be closed after the last row so the shared connection in FRMPOS101
            ' can run other commands.
            myDataReader.Close()

            GetHotKeyTables = True

        Catch ex As Exception
            ' The reader may not have been opened or may already be closed when the exception
            ' occurs, so both cases are checked. The function then returns False and the form
            ' closes.
            If myDataReader IsNot Nothing AndAlso Not myDataReader.IsClosed Then myDataReader.Close()
            MessageBox.Show("Error: " & ex.Message)
            Me.Close()
        End Try

    End Function

    ''' <summary>
    ''' One handler serves all 180 table buttons. A click only records which button was chosen and
    ''' does not change any action-button visibility.
    ''' </summary>
    Private Sub btnTable1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
                btnTable1.Click, btnTable2.Click, btnTable3.Click, btnTable4.Click, btnTable5.Click, btnTable6.Click, _
                btnTable12.Click, btnTable11.Click, btnTable10.Click, btnTable9.Click, btnTable8.Click, btnTable7.Click, _
                btnTable18.Click, btnTable17.Click, btnTable16.Click, btnTable15.Click, btnTable14.Click, btnTable13.Click, _
                btnTable24.Click, btnTable23.Click, btnTable22.Click, btnTable21.Click, btnTable20.Click, btnTable19.Click, _
                btnTable30.Click, btnTable29.Click, btnTable28.Click, btnTable27.Click, btnTable26.Click, btnTable25.Click, _
                btnTable31.Click, btnTable32.Click, btnTable33.Click, btnTable34.Click, btnTable35.Click, btnTable36.Click, _
                btnTable37.Click, btnTable59.Click, btnTable60.Click, btnTable38.Click, btnTable39.Click, btnTable58.Click, _
                btnTable40.Click, btnTable54.Click, btnTable53.Click, btnTable57.Click, btnTable52.Click, btnTable41.Click, _
                btnTable56.Click, btnTable42.Click, btnTable55.Click, btnTable43.Click, btnTable44.Click, btnTable45.Click, _
                btnTable46.Click, btnTable51.Click, btnTable47.Click, btnTable50.Click, btnTable48.Click, btnTable49.Click, _
                btnTable61.Click, btnTable62.Click, btnTable63.Click, btnTable64.Click, btnTable65.Click, btnTable66.Click, _
                btnTable67.Click, btnTable89.Click, btnTable90.Click, btnTable68.Click, btnTable69.Click, btnTable88.Click, _
                btnTable70.Click, btnTable84.Click, btnTable83.Click, btnTable87.Click, btnTable82.Click, btnTable71.Click, _
                btnTable86.Click, btnTable72.Click, btnTable85.Click, btnTable73.Click, btnTable74.Click, btnTable75.Click, _
                btnTable76.Click, btnTable81.Click, btnTable77.Click, btnTable80.Click, btnTable78.Click, btnTable79.Click, _
                btnTable91.Click, btnTable92.Click, btnTable93.Click, btnTable94.Click, btnTable95.Click, btnTable96.Click, _
                btnTable97.Click, btnTable119.Click, btnTable120.Click, btnTable98.Click, btnTable99.Click, btnTable118.Click, _
                btnTable100.Click, btnTable114.Click, btnTable113.Click, btnTable117.Click, btnTable112.Click, btnTable101.Click, _
                btnTable116.Click, btnTable102.Click, btnTable115.Click, btnTable103.Click, btnTable104.Click, btnTable105.Click, _
                btnTable106.Click, btnTable111.Click, btnTable107.Click, btnTable110.Click, btnTable108.Click, btnTable109.Click, _
                btnTable121.Click, btnTable122.Click, btnTable123.Click, btnTable124.Click, btnTable125.Click, btnTable126.Click, _
                btnTable127.Click, btnTable149.Click, btnTable150.Click, btnTable128.Click, btnTable129.Click, btnTable148.Click, _
                btnTable130.Click, btnTable144.Click, btnTable143.Click, btnTable147.Click, btnTable142.Click, btnTable131.Click, _
                btnTable146.Click, btnTable132.Click, btnTable145.Click, btnTable133.Click, btnTable134.Click, btnTable135.Click, _
                btnTable136.Click, btnTable141.Click, btnTable137.Click, btnTable140.Click, btnTable138.Click, btnTable139.Click, _
                btnTable151.Click, btnTable152.Click, btnTable153.Click, btnTable154.Click, btnTable155.Click, btnTable156.Click, _
                btnTable157.Click, btnTable179.Click, btnTable180.Click, btnTable158.Click, btnTable159.Click, _
                btnTable178.Click, _
                btnTable160.Click, _
                btnTable174.Click, _
                btnTable173.Click, _
                btnTable177.Click, _
                btnTable172.Click, _
                btnTable161.Click, _
                btnTable176.Click, _
                btnTable162.Click, _
                btnTable175.Click, _
                btnTable163.Click, _
                btnTable164.Click, _
                btnTable165.Click, _
                btnTable166.Click, _
                btnTable171.Click, _
                btnTable167.Click, _
                btnTable170.Click, _
                btnTable168.Click, _
                btnTable169.Click

        Try

            ' The sender Object is assigned straight to the Button field through an implicit
            ' conversion.
            btnTable = sender

        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message)
            Me.Close()
        End Try

    End Sub


    ''' <summary>
    ''' Restores the colour that GotFocus saved for this button. Focus leaves one button before the
    ''' next one gets it, so sBackColour still holds the departing button's colour at this point.
    ''' </summary>
    Private Sub btnTable1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
            btnTable1.LostFocus, btnTable2.LostFocus, btnTable3.LostFocus, btnTable4.LostFocus, btnTable5.LostFocus, btnTable6.LostFocus, _
            btnTable12.LostFocus, btnTable11.LostFocus, btnTable10.LostFocus, btnTable9.LostFocus, btnTable8.LostFocus, btnTable7.LostFocus, _
            btnTable18.LostFocus, btnTable17.LostFocus, btnTable16.LostFocus, btnTable15.LostFocus, btnTable14.LostFocus, btnTable13.LostFocus, _
            btnTable24.LostFocus, btnTable23.LostFocus, btnTable22.LostFocus, btnTable21.LostFocus, btnTable20.LostFocus, btnTable19.LostFocus, _
            btnTable30.LostFocus, btnTable29.LostFocus, btnTable28.LostFocus, btnTable27.LostFocus, btnTable26.LostFocus, btnTable25.LostFocus, _
            btnTable31.LostFocus, btnTable32.LostFocus, btnTable33.LostFocus, btnTable34.LostFocus, btnTable35.LostFocus, btnTable36.LostFocus, _
            btnTable37.LostFocus, btnTable59.LostFocus, btnTable60.LostFocus, btnTable38.LostFocus, btnTable39.LostFocus, btnTable58.LostFocus, _
            btnTable40.LostFocus, btnTable54.LostFocus, btnTable53.LostFocus, btnTable57.LostFocus, btnTable52.LostFocus, btnTable41.LostFocus, _
            btnTable56.LostFocus, btnTable42.LostFocus, btnTable55.LostFocus, btnTable43.LostFocus, btnTable44.LostFocus, btnTable45.LostFocus, _
            btnTable46.LostFocus, btnTable51.LostFocus, btnTable47.LostFocus, btnTable50.LostFocus, btnTable48.LostFocus, btnTable49.LostFocus, _
            btnTable61.LostFocus, btnTable62.LostFocus, btnTable63.LostFocus, btnTable64.LostFocus, btnTable65.LostFocus, btnTable66.LostFocus, _
            btnTable67.LostFocus, btnTable89.LostFocus, btnTable90.LostFocus, btnTable68.LostFocus, btnTable69.LostFocus, btnTable88.LostFocus, _
            btnTable70.LostFocus, btnTable84.LostFocus, btnTable83.LostFocus, btnTable87.LostFocus, btnTable82.LostFocus, btnTable71.LostFocus, _
            btnTable86.LostFocus, btnTable72.LostFocus, btnTable85.LostFocus, btnTable73.LostFocus, btnTable74.LostFocus, btnTable75.LostFocus, _
            btnTable76.LostFocus, btnTable81.LostFocus, btnTable77.LostFocus, btnTable80.LostFocus, btnTable78.LostFocus, btnTable79.LostFocus, _
            btnTable91.LostFocus, btnTable92.LostFocus, btnTable93.LostFocus, btnTable94.LostFocus, btnTable95.LostFocus, btnTable96.LostFocus, _
            btnTable97.LostFocus, btnTable119.LostFocus, btnTable120.LostFocus, btnTable98.LostFocus, btnTable99.LostFocus, btnTable118.LostFocus, _
            btnTable100.LostFocus, btnTable114.LostFocus, btnTable113.LostFocus, btnTable117.LostFocus, btnTable112.LostFocus, btnTable101.LostFocus, _
            btnTable116.LostFocus, btnTable102.LostFocus, btnTable115.LostFocus, btnTable103.LostFocus, btnTable104.LostFocus, btnTable105.LostFocus, _
            btnTable106.LostFocus, btnTable111.LostFocus, btnTable107.LostFocus, btnTable110.LostFocus, btnTable108.LostFocus, btnTable109.LostFocus, _
            btnTable121.LostFocus, btnTable122.LostFocus, btnTable123.LostFocus, btnTable124.LostFocus, btnTable125.LostFocus, btnTable126.LostFocus, _
            btnTable127.LostFocus, btnTable149.LostFocus, btnTable150.LostFocus, btnTable128.LostFocus, btnTable129.LostFocus, btnTable148.LostFocus, _
            btnTable130.LostFocus, btnTable144.LostFocus, btnTable143.LostFocus, btnTable147.LostFocus, btnTable142.LostFocus, btnTable131.LostFocus, _
            btnTable146.LostFocus, btnTable132.LostFocus, btnTable145.LostFocus, btnTable133.LostFocus, btnTable134.LostFocus, btnTable135.LostFocus, _
            btnTable136.LostFocus, btnTable141.LostFocus, btnTable137.LostFocus, btnTable140.LostFocus, btnTable138.LostFocus, btnTable139.LostFocus, _
            btnTable151.LostFocus, btnTable152.LostFocus, btnTable153.LostFocus, btnTable154.LostFocus, btnTable155.LostFocus, btnTable156.LostFocus, _
            btnTable157.LostFocus, btnTable179.LostFocus, btnTable180.LostFocus, btnTable158.LostFocus, btnTable159.LostFocus, _
            btnTable178.LostFocus, _
            btnTable160.LostFocus, _
            btnTable174.LostFocus, _
            btnTable173.LostFocus, _
            btnTable177.LostFocus, _
            btnTable172.LostFocus, _
            btnTable161.LostFocus, _
            btnTable176.LostFocus, _
            btnTable162.LostFocus, _
            btnTable175.LostFocus, _
            btnTable163.LostFocus, _
            btnTable164.LostFocus, _
            btnTable165.LostFocus, _
            btnTable166.LostFocus, _
            btnTable171.LostFocus, _
            btnTable167.LostFocus, _
            btnTable170.LostFocus, _
            btnTable168.LostFocus, _
            btnTable169.LostFocus

        ' BackColor is reached through late binding on the Object sender, which works because
        ' every sender here is one of the table buttons.
        sender.BackColor = sBackColour

    End Sub


    ''' <summary>
    ''' Shares one handler across all table buttons: it remembers the button's status colour,
    ''' highlights it, selects it, and shows only the action buttons that fit that colour.
    ''' </summary>
    Private Sub btnTable1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
       btnTable1.GotFocus, btnTable2.GotFocus, btnTable3.GotFocus, btnTable4.GotFocus, btnTable5.GotFocus, btnTable6.GotFocus, _
       btnTable12.GotFocus, btnTable11.GotFocus, btnTable10.GotFocus, btnTable9.GotFocus, btnTable8.GotFocus, btnTable7.GotFocus, _
       btnTable18.GotFocus, btnTable17.GotFocus, btnTable16.GotFocus, btnTable15.GotFocus, btnTable14.GotFocus, btnTable13.GotFocus, _
       btnTable24.GotFocus, btnTable23.GotFocus, btnTable22.GotFocus, btnTable21.GotFocus, btnTable20.GotFocus, btnTable19.GotFocus, _
       btnTable30.GotFocus, btnTable29.GotFocus, btnTable28.GotFocus, btnTable27.GotFocus, btnTable26.GotFocus, btnTable25.GotFocus, _
       btnTable31.GotFocus, btnTable32.GotFocus, btnTable33.GotFocus, btnTable34.GotFocus, btnTable35.GotFocus, btnTable36.GotFocus, _
       btnTable37.GotFocus, btnTable59.GotFocus, btnTable60.GotFocus, btnTable38.GotFocus, btnTable39.GotFocus, btnTable58.GotFocus, _
       btnTable40.GotFocus, btnTable54.GotFocus, btnTable53.GotFocus, btnTable57.GotFocus, btnTable52.GotFocus, btnTable41.GotFocus, _
       btnTable56.GotFocus, btnTable42.GotFocus, btnTable55.GotFocus, btnTable43.GotFocus, btnTable44.GotFocus, btnTable45.GotFocus, _
       btnTable46.GotFocus, btnTable51.GotFocus, btnTable47.GotFocus, btnTable50.GotFocus, btnTable48.GotFocus, btnTable49.GotFocus, _
       btnTable61.GotFocus, btnTable62.GotFocus, btnTable63.GotFocus, btnTable64.GotFocus, btnTable65.GotFocus, btnTable66.GotFocus, _
       btnTable67.GotFocus, btnTable89.GotFocus, btnTable90.GotFocus, btnTable68.GotFocus, btnTable69.GotFocus, btnTable88.GotFocus, _
       btnTable70.GotFocus, btnTable84.GotFocus, btnTable83.GotFocus, btnTable87.GotFocus, btnTable82.GotFocus, btnTable71.GotFocus, _
       btnTable86.GotFocus, btnTable72.GotFocus, btnTable85.GotFocus, btnTable73.GotFocus, btnTable74.GotFocus, btnTable75.GotFocus, _
       btnTable76.GotFocus, btnTable81.GotFocus, btnTable77.GotFocus, btnTable80.GotFocus, btnTable78.GotFocus, btnTable79.GotFocus, _
       btnTable91.GotFocus, btnTable92.GotFocus, btnTable93.GotFocus, btnTable94.GotFocus, btnTable95.GotFocus, btnTable96.GotFocus, _
       btnTable97.GotFocus, btnTable119.GotFocus, btnTable120.GotFocus, btnTable98.GotFocus, btnTable99.GotFocus, btnTable118.GotFocus, _
       btnTable100.GotFocus, btnTable114.GotFocus, btnTable113.GotFocus, btnTable117.GotFocus, btnTable112.GotFocus, btnTable101.GotFocus, _
       btnTable116.GotFocus, btnTable102.GotFocus, btnTable115.GotFocus, btnTable103.GotFocus, btnTable104.GotFocus, btnTable105.GotFocus, _
       btnTable106.GotFocus, btnTable111.GotFocus, btnTable107.GotFocus, btnTable110.GotFocus, btnTable108.GotFocus, btnTable109.GotFocus, _
       btnTable121.GotFocus, btnTable122.GotFocus, btnTable123.GotFocus, btnTable124.GotFocus, btnTable125.GotFocus, btnTable126.GotFocus, _
       btnTable127.GotFocus, btnTable149.GotFocus, btnTable150.GotFocus, btnTable128.GotFocus, btnTable129.GotFocus, btnTable148.GotFocus, _
       btnTable130.GotFocus, btnTable144.GotFocus, btnTable143.GotFocus, btnTable147.GotFocus, btnTable142.GotFocus, btnTable131.GotFocus, _
       btnTable146.GotFocus, btnTable132.GotFocus, btnTable145.GotFocus, btnTable133.GotFocus, btnTable134.GotFocus, btnTable135.GotFocus, _
       btnTable136.GotFocus, btnTable141.GotFocus, btnTable137.GotFocus, btnTable140.GotFocus, btnTable138.GotFocus, btnTable139.GotFocus, _
       btnTable151.GotFocus, btnTable152.GotFocus, btnTable153.GotFocus, btnTable154.GotFocus, btnTable155.GotFocus, btnTable156.GotFocus, _
       btnTable157.GotFocus, btnTable179.GotFocus, btnTable180.GotFocus, btnTable158.GotFocus, btnTable159.GotFocus, _
       btnTable178.GotFocus, _
       btnTable160.GotFocus, _
       btnTable174.GotFocus, _
       btnTable173.GotFocus, _
       btnTable177.GotFocus, _
       btnTable172.GotFocus, _
       btnTable161.GotFocus, _
       btnTable176.GotFocus, _
       btnTable162.GotFocus, _
       btnTable175.GotFocus, _
       btnTable163.GotFocus, _
       btnTable164.GotFocus, _
       btnTable165.GotFocus, _
       btnTable166.GotFocus, _
       btnTable171.GotFocus, _
       btnTable167.GotFocus, _
       btnTable170.GotFocus, _
       btnTable168.GotFocus, _
       btnTable169.GotFocus


        Try

            ' The colour must be saved before it is replaced with orange. Otherwise LostFocus
            ' would restore orange instead of the status colour.
            sBackColour = sender.BackColor

            sender.BackColor = Color.Orange

            ' Focusing a button with the keyboard selects it just as a click does, so btnTable
            ' follows the highlighted button.
            btnTable = sender

            ' Color equality also compares the colour's name and known-colour state, so only the
            ' named Color values listed here match. A button in any other colour leaves every
            ' action button exactly as the last focused button left it.
            Select Case sBackColour
                ' Crimson offers only New.
                Case Color.Crimson
                    btnDebSalesOrderEdit.Visible = False
                    btnDebCashSale.Visible = False
                    btnDebSalesOrderPrint.Visible = False
                    btnClean.Visible = False
                    btnDebSalesOrderSplit.Visible = False
                    btnDebSalesOrderNew.Visible = True
                ' BurlyWood offers only Clean.
                Case Color.BurlyWood
                    btnDebSalesOrderEdit.Visible = False
                    btnDebCashSale.Visible = False
                    btnDebSalesOrderPrint.Visible = False
                    btnClean.Visible = True
                    btnDebSalesOrderSplit.Visible = False
                    btnDebSalesOrderNew.Visible = False
                ' LightGreen shows Edit, Cash Sale and Print and hides New and Clean. Split is not
                ' touched, so it keeps whatever visibility the previous case gave it. A visible
                ' Print button can still be disabled by the printer check in Shown.
                Case Color.LightGreen
                    btnDebSalesOrderEdit.Visible = True
                    btnDebCashSale.Visible = True
                    btnDebSalesOrderPrint.Visible = True
                    btnClean.Visible = False
                    btnDebSalesOrderNew.Visible = False
                ' Gainsboro hides every action button, so nothing can be done from that table.
                Case Color.Gainsboro
                    btnDebSalesOrderEdit.Visible = False
                    btnDebCashSale.Visible = False
                    btnDebSalesOrderPrint.Visible = False
                    btnClean.Visible = False
                    btnDebSalesOrderSplit.Visible = False
                    btnDebSalesOrderNew.Visible = False
            End Select

        Catch ex As Exception
            ' Any failure while switching the highlight or the action buttons shows the message
            ' and closes the whole form.
            MessageBox.Show("Error: " & ex.Message)
            Me.Close()
        End Try

    End Sub

End Class
