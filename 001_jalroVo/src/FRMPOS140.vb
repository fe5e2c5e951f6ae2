' Records a cash till drawings transaction: a cash amount, a free-text reason and an expense code
' chosen in FRMPOS141. On first display it loads the current accounting period, checks today's
' date against that period and the licence expiry date, and reads expense codes from DRAWEXPM into
' aHKDrawExp. The amount is typed or entered with on-screen keypad buttons, both limited to two
' decimals. Continue validates the entries, runs FRMPOS141, and only when bDrawExpOK comes back
' True saves through POSTrans, opens the cash drawer unless its interface is "None", prints and
' closes.
Imports MySql.Data.MySqlClient

Public Class FRMPOS140

    Public bError As Boolean
    Public bDrawExpOK As Boolean
    ''' <summary>
    ''' Holds code and description pairs with bounds 0 to 70; GetHotKeyDrawingsExpenses fills at
    ''' most 70 rows, indices 0 to 69.
    ''' </summary>
    Public aHKDrawExp(70, 1) As String ' hot key drawings expenses ( code, descr )
    Public POSTrans As New POSFunct
    Private mySQLconn As New MySqlConnection
    Private ESCPOSTrans As New ESCPOSFunct
    ''' <summary>
    ''' Set on the first Shown event so the period check and expense load run once per form
    ''' instance.
    ''' </summary>
    Private bActivate As Boolean
    Private myFUNCT As New GlbFunct
    Private cCtrl As Control
    ''' <summary>
    ''' True while a combo box list has been opened with Space; the Up and Down handling in KeyDown
    ''' leaves arrow keys to the list while this is set.
    ''' </summary>
    Private bDroppedDown As Boolean
    Private sPrinter As String

    Private Sub FRMPOS140_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        gfFrmMain = FRMPOS101
    End Sub

    Private Sub FRMPOS140_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        MyBase.Dispose()
    End Sub

    Private Sub FRMPOS140_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown

        cCtrl = Me.ActiveControl

        ' Down acts as Tab except inside an open combo list, so the arrow still moves through the
        ' list items there.
        If e.KeyCode = Keys.Down And (Not TypeOf cCtrl Is ComboBox Or (TypeOf cCtrl Is ComboBox And Not bDroppedDown)) Then
            e.SuppressKeyPress = True
            SendKeys.Send("{TAB}")
        End If

        If e.KeyCode = Keys.Up And (Not TypeOf cCtrl Is ComboBox Or (TypeOf cCtrl Is ComboBox And Not bDroppedDown)) Then
            e.SuppressKeyPress = True
            SendKeys.Send("+{TAB}")
        End If

        ' Enter also advances focus; suppressing the key press stops it from reaching the active
        ' control.
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            SendKeys.Send("{TAB}")
        End If

        If e.KeyCode = Keys.Escape Then
            ' escape
            btnClose_Click(btnClose, Nothing)
        End If

        If e.KeyCode = Keys.F11 Then
            ' F11 continue transaction
            btnContinue.Focus()
            btnContinue_Click(btnContinue, Nothing)
        End If

        ' F2 = Drawings Amount
        If e.KeyCode = Keys.F2 Then
            txtDrawAmnt.Focus()
            Exit Sub
        End If

        ' F3 -Drawings Details
        If e.KeyCode = Keys.F3 Then
            txtDrawDetails.Focus()
            Exit Sub
        End If

    End Sub

    Private Sub FRMPOS140_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        ' bError is set by the code that opens this form; when True the form closes as soon as it
        ' is shown.
        If bError Then Me.Close()

        If Not bActivate Then
            bActivate = True

            ' If the period dates cannot be loaded, the form closes before any date check runs.
            If Not myFUNCT.GetCurrentPeriodDates(gsPOSCo, gsSystemAccPeriod, POSTrans.dAccPeriodFromDate, POSTrans.dAccPeriodToDate) Then
                Me.Close() : Exit Sub
            End If

            With POSTrans
                lblTillNo.Text = giTillNo.ToString
                .dTransDate = Format(Now, "yyyy-MM-dd")
                .sPOSCo = gsPOSCo

                ' ** VERIFY DATE ****
                If Format(.dTransDate, "yyyy-MM-dd") < Format(.dAccPeriodFromDate, "yyyy-MM-dd") Or _
                Format(.dTransDate, "yyyy-MM-dd") > Format(.dAccPeriodToDate, "yyyy-MM-dd") Then

                    clsTopMostMessageBox.Show("Transaction date not within current account period !!!", "VERIFY DATE", _
                                   MessageBoxButtons.OK, MessageBoxIcon.Error, 0)

                End If

                ' check date against SYSCOM EXPIRY DATE
                If Format(.dTransDate, "yyyy-MM-dd") > Format(gdSYSCoExpDate, "yyyy-MM-dd") Then
                    clsTopMostMessageBox.Show("** " & gsSYSCoName & " ** LICENCE EXIPRED. !!! PLEASE CONTACT SOFTWARE VENDOR !!!", _
                           "LICENCE CODE EXPIRED", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                    End
                End If

            End With

            ' get hot key amounts
            GetHotKeyDrawingsExpenses()

        End If

    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click

        ' Escape calls this handler directly, so the Enabled check is repeated here.
        If Not btnClose.Enabled Then Exit Sub

        If clsTopMostMessageBox.Show("Cancel till drawings transaction ?", "CANCEL", MessageBoxButtons.YesNo, _
                                     MessageBoxIcon.Question, 0) = Windows.Forms.DialogResult.No Then _
            txtDrawAmnt.Focus() : Exit Sub

        ' RESET
        With FRMPOS100
            .bTransact = True
            .iSalesTrans = SalesTrans.CashSale
            Me.Close() : Exit Sub
        End With

    End Sub

    Private Sub btn0_Click(sender As Object, e As EventArgs) Handles btnDot.Click, btn9.Click, btn8.Click, btn7.Click, btn6.Click, btn5.Click, btn4.Click, btn3.Click, btn2.Click, btn1.Click, btn0.Click
        ' Once a decimal point exists, a second point is ignored and at most two digits may follow
        ' it. With "12.3" the length is 4 and the point is at 3, so 4 > 4 is False and "4" is
        ' appended; at "12.34" the length 5 exceeds 4 and further digits are ignored.
        If InStr(1, txtDrawAmnt.Text, ".", CompareMethod.Text) > 0 Then
            If sender.text = "." Then Exit Sub
            If Len(txtDrawAmnt.Text) > InStr(1, txtDrawAmnt.Text, ".", CompareMethod.Text) + 1 Then Exit Sub
        End If
        txtDrawAmnt.Text += sender.text
    End Sub

    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        txtDrawAmnt.Clear()
    End Sub

    Private Sub btnBackSpace_Click(sender As Object, e As EventArgs) Handles btnBackSpace.Click
        If txtDrawAmnt.Text.Length > 0 Then txtDrawAmnt.Text = txtDrawAmnt.Text.Substring(0, txtDrawAmnt.Text.Length - 1)
    End Sub

    Private Sub btnContinue_Click(sender As Object, e As EventArgs) Handles btnContinue.Click

        ' F11 calls this handler directly, and the button is disabled after a successful save, so
        ' this check stops a second posting.
        If Not btnContinue.Enabled Then Exit Sub

        ' *** Validate data entered AMOUNT ****
        If Not IsNumeric(txtDrawAmnt.Text) Then
            clsTopMostMessageBox.Show("Cash till drawings entered must be a numeric value !!!", "TILL DRAWINGS", _
                                      MessageBoxButtons.OK, MessageBoxIcon.Error, 0)
            txtDrawAmnt.Clear() : txtDrawAmnt.Focus()
            Exit Sub
        Else
            ' amnt OK
            POSTrans.dDrawTotalIncl = CDbl(txtDrawAmnt.Text)
            ' Format returns a string that is converted back to Double, so the stored amount is
            ' rounded to two decimals, for example 3.456 becomes 3.46.
            POSTrans.dDrawTotalIncl = Format(POSTrans.dDrawTotalIncl, "0.00")
            ' The zero check runs after rounding, so an entry such as 0.004 counts as zero.
            If POSTrans.dDrawTotalIncl = 0 Then
                clsTopMostMessageBox.Show("Cash till drawings entered cannot be equal to zero !!!", "TILL DRAWINGS", _
                                          MessageBoxButtons.OK, MessageBoxIcon.Error, 0)
                txtDrawAmnt.Focus() : Exit Sub
            End If

            If POSTrans.dDrawTotalIncl > 1000000 Then
                clsTopMostMessageBox.Show("Excessive cash till drawings entered !!!", "TILL DRAWINGS", _
                                          MessageBoxButtons.OK, MessageBoxIcon.Error, 0)
                txtDrawAmnt.Focus() : Exit Sub
            End If
        End If
        ' *** Validate DETAIL entered 
        If txtDrawDetails.Text.Trim = "" Then
            clsTopMostMessageBox.Show("Drawings details cannot be blank !!!", "TILL DRAWINGS", _
                                      MessageBoxButtons.OK, MessageBoxIcon.Error, 0)
            txtDrawDetails.Focus() : Exit Sub
        End If

        ' update amount showing formatted to 2 decimals
        txtDrawAmnt.Text = Format(POSTrans.dDrawTotalIncl, "0.00")
        txtDrawAmnt.Refresh()

        POSTrans.sDrawExpDetails = txtDrawDetails.Text.Trim

        ' Cleared before the dialog so a code, description or approval from an earlier run cannot
        ' carry over.
        bDrawExpOK = False
        POSTrans.sDrawExpCode = "" : POSTrans.sDrawExpDescr = ""
        FRMPOS141.ShowDialog()
        ' The returned description is displayed whether or not the selection was confirmed.
        txtExpDescr.Text = POSTrans.sDrawExpDescr
        If bDrawExpOK = True Then

            If Not POSTrans.UpdateTillDrawingsTrans(FRMPOS100.iSalesTrans) Then Me.Close() : Exit Sub
            btnContinue.Enabled = False

            ' OrElse skips the drawer call when the interface is "None"; if the drawer call
            ' returns False the form stays open with Continue disabled.
            If FRMPOS100.sDrawerIntf = "None" OrElse FRMPOS101.ESCPOSTrans.ESCPOSDrawer(FRMPOS100.sDrawerIntf) Then

                If Not PrintOut() Then Me.Close() : Exit Sub

                Me.Close() : Exit Sub

            End If

        End If

    End Sub

    ''' <summary>
    ''' Refreshes the on-screen clock on each timer tick.
    ''' </summary>
    Private Sub tmrDate_Tick(sender As Object, e As EventArgs) Handles tmrDate.Tick
        lblDateTime.Text = Format(Now, "dd/MM/yyyy  HH:mm:ss")
    End Sub

    ''' <summary>
    ''' Prints only when sTillDrawPrint is "A", "R" or "S": "R" asks first and "S" lets the operator
    ''' pick the printer. Declining either prompt, or any other setting, returns True without
    ''' printing. Returns False only when the slip printer call fails; after an exception it shows
    ''' the error, closes the form and returns the default False.
    ''' </summary>
    Private Function PrintOut() As Boolean

        Dim iNo As Byte

        Try

            With FRMPOS100

                ' PRINT TILL DRAWINGS
                If .sTillDrawPrint = "A" Or .sTillDrawPrint = "R" Or .sTillDrawPrint = "S" Then
                    sPrinter = .sTillDrawPrinterIntf

                    ' prompt option
                    If .sTillDrawPrint = "R" Then If clsTopMostMessageBox.Show _
                        ("Print till drawings transaction number : " & POSTrans.sTillDrawNo & " ?", "PRINT REQUEST", _
                         MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) = Windows.Forms.DialogResult.No Then Return True

                    ' printer dialog box option
                    If .sTillDrawPrint = "S" Then
                        With PrintDialog
                            If .ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                                sPrinter = PrintDialog.PrinterSettings.PrinterName
                            Else
                                Return True
                            End If
                        End With
                    End If

                    ' Each pass prints iTillDrawCopies copies. When sTillDrawReprint is "Y", the
                    ' operator is asked after each pass and a Yes prints the full set again.
                    Do
                        For iNo = 1 To .iTillDrawCopies

                            ' RECEIPT PRINTER
                            If Microsoft.VisualBasic.Left(.sTillDrawFormType, 4) = "Slip" Then _
                                If Not ESCPOSTrans.ESCPOSTillDrawSlipPrinter(.sTillDrawFormType, sPrinter, POSTrans) Then _
                                Return False

                        Next
                        ' reprint ?
                    Loop While .sTillDrawReprint = "Y" AndAlso clsTopMostMessageBox.Show("Re-Print ?", "RE-PRINT REQUEST", MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) = Windows.Forms.DialogResult.Yes

                End If

            End With

            Return True

        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString,
               MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            ' RESET
            Me.Close()
        End Try

    End Function

    ''' <summary>
    ''' Opens its own connection, reads expense codes in code order and copies up to 70 of them into
    ''' aHKDrawExp, leaving later slots unchanged. Returns True when done or when the table is
    ''' empty; on an error it closes both objects, shows the message and closes the form, returning
    ''' False.
    ''' </summary>
    Private Function GetHotKeyDrawingsExpenses() As Boolean

        Dim myCmd As New MySqlCommand
        Dim sSQLCmd As String
        Dim myReader As MySqlDataReader = Nothing
        Dim iCount As Single

        Try

            mySQLconn = New MySqlConnection(gsmySQLConnectString)
            mySQLconn.Open()

            sSQLCmd = "SELECT EXPC,EDESCR FROM DRAWEXPM ORDER BY EXPC"

            myReader = New MySqlCommand(sSQLCmd, mySQLconn).ExecuteReader

            ' An empty table leaves the array as it was and still counts as success.
            If Not myReader.HasRows Then
                myReader.Close() : mySQLconn.Close() : Return True
            End If

            With myReader
                iCount = 0
                Do While myReader.Read
                    ' Stops at 70 rows, so extra table rows are never read.
                    If iCount = 70 Then Exit Do
                    aHKDrawExp(iCount, 0) = CStr(.Item("EXPC"))
                    aHKDrawExp(iCount, 1) = CStr(.Item("EDESCR"))
                    iCount += 1
                Loop
            End With

            myReader.Close() : mySQLconn.Close()

            Return True

        Catch ex As Exception
            ' The reader may still be Nothing if the connection or query failed.
            If myReader IsNot Nothing Then myReader.Close()
            mySQLconn.Close()
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString,
                MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            ' RESET
            Me.Close() : Exit Function
        End Try

    End Function

    ''' <summary>
    ''' Lets through only digits, the decimal point and Backspace. The same two-decimal rule as the
    ''' keypad is applied to the current text, regardless of caret position, so at "5.25" any digit
    ''' or point is rejected while Backspace still works.
    ''' </summary>
    Private Sub txtDrawAmnt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDrawAmnt.KeyPress
        If e.KeyChar <> "0" And e.KeyChar <> "1" And e.KeyChar <> "2" And _
          e.KeyChar <> "3" And e.KeyChar <> "4" And e.KeyChar <> "5" And _
         e.KeyChar <> "6" And e.KeyChar <> "7" And e.KeyChar <> "8" And _
         e.KeyChar <> "9" And e.KeyChar <> "." And e.KeyChar <> vbBack Then e.KeyChar = ""

        If e.KeyChar <> vbBack Then
            If InStr(1, sender.Text, ".", CompareMethod.Text) > 0 Then
                If e.KeyChar = "." Then e.KeyChar = ""
                If Len(sender.Text) > InStr(1, sender.Text, ".", CompareMethod.Text) + 1 Then e.KeyChar = ""
            End If
        End If

    End Sub

    Private Sub cmbDrawingsExpense_DropDownClosed(sender As Object, e As EventArgs)
        bDroppedDown = False
    End Sub

    Private Sub cmbDrawingsExpense_GotFocus(sender As Object, e As EventArgs)
    End Sub

    Private Sub cmbDrawingsExpense_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs)
        ' Space opens the list and sets the flag that stops KeyDown from turning arrow keys into
        ' Tab.
        If e.KeyCode = Keys.Space Then sender.DroppedDown = True : bDroppedDown = True
    End Sub

    Private Sub txtDrawDetails_GotFocus(sender As Object, e As EventArgs) Handles txtDrawDetails.GotFocus
        ' Selecting the whole text on focus lets new typing replace the previous details.
        sender.selectall()
    End Sub

    Private Sub btnDrawDetails_Click(sender As Object, e As EventArgs) Handles btnDrawDetails.Click
        txtDrawDetails.Focus()
    End Sub

    Private Sub btnDrawAmnt_Click(sender As Object, e As EventArgs) Handles btnDrawAmnt.Click
        txtDrawAmnt.Focus()
    End Sub

    Private Sub btnQ_Click(sender As Object, e As EventArgs)
        ' Appends the caption of the clicked on-screen key to the details text.
        txtDrawDetails.Text += sender.text.ToString
    End Sub

    Private Sub btnSpace_Click(sender As Object, e As EventArgs)
        txtDrawDetails.Text += " "
    End Sub

    Private Sub btnClearDrawDetails_Click(sender As Object, e As EventArgs)
        txtDrawDetails.Clear()
    End Sub

    Private Sub btnBackSpaceDrawDetails_Click(sender As Object, e As EventArgs)
        If txtDrawDetails.Text.Length > 0 Then txtDrawDetails.Text = txtDrawDetails.Text.Substring(0, txtDrawDetails.Text.Length - 1)
    End Sub

End Class
