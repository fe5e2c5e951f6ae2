' Runs a till entry screen: it collects a numeric selection and a worker entry, posts a sale, then
' prints reports. On first show it loads the valid date range for the document type, checks
' today's date against that range and a stored cutoff date, and reads field names and headers from
' MySQL into Items. The on-screen keypads and the keyboard shortcuts fill txtReportOption and
' txtWorker. btnOK validates both, fills Sale and shows the date-selection dialog modally. Only if
' PaymentConfirmed is true after the dialog does it run the posting and then PrintReports.
Imports MySql.Data.MySqlClient

Public Class TillEntryForm
    ''' <summary>
    ''' When true, the Shown handler closes the form at once, before any loading.
    ''' </summary>
    Public ExitOnLoad As Boolean
    ''' <summary>
    ''' Cleared by btnOK just before the date-selection dialog opens and read again once it closes,
    ''' so only a value set while the dialog is open leads to posting.
    ''' </summary>
    Public PaymentConfirmed As Boolean
    ''' <summary>
    ''' Holds 71 rows of two columns: column 0 is a field name and column 1 its header. DoWork fills
    ''' rows 0 to 69 only.
    ''' </summary>
    Public Items(70, 1) As String
    ''' <summary>
    ''' Carries the date range, business date, amount, worker and selected values through
    ''' validation, posting and printing.
    ''' </summary>
    Public Sale As New SalesJournal
    Private conMySQL As New MySqlConnection
    Private classReport As New ReceiptPrinter

    Private bFormLoaded As Boolean
    Private classEvent As New PosDatabase
    Private oObject As Control
    ''' <summary>
    ''' True after Space reaches the active control through the preview handler. While it is set, Up
    ''' and Down in a ComboBox are not turned into Tab moves.
    ''' </summary>
    Private cSpacebarPressed As Boolean
    Private sPrinter As String
    Private Const gs_DATE_FORMAT As String = "yyyy-MM-dd"
    Private gsSQLQuery As String

#Region "Form Events"
    ''' <summary>
    ''' Makes the main POS form the parent in the shared configuration each time this form gains
    ''' focus.
    ''' </summary>
    Private Sub TillEntryForm_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        AppConfig.ParentForm = AppContext.Current.PosMainForm
    End Sub
    Private Sub TillEntryForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        MyBase.Dispose()
    End Sub
    ''' <summary>
    ''' Maps keys to navigation and buttons. Down and Enter move to the next control and Up to the
    ''' previous one, except that Up and Down stay with a ComboBox once Space has been pressed.
    ''' Escape, F11, F2 and F3 act as exit, OK, selection focus and worker focus.
    ''' </summary>
    Private Sub TillEntryForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        oObject = Me.ActiveControl
        If e.KeyCode = Keys.Down And (Not TypeOf oObject Is ComboBox Or (TypeOf oObject Is ComboBox And Not cSpacebarPressed)) Then e.SuppressKeyPress = True : SendKeys.Send("{TAB}")
        If e.KeyCode = Keys.Up And (Not TypeOf oObject Is ComboBox Or (TypeOf oObject Is ComboBox And Not cSpacebarPressed)) Then e.SuppressKeyPress = True : SendKeys.Send("+{TAB}")
        If e.KeyCode = Keys.Enter Then e.SuppressKeyPress = True : SendKeys.Send("{TAB}")
        If e.KeyCode = Keys.Escape Then btnExit_Click(btnExit, Nothing)
        ' F11 focuses OK before calling its handler, so any pending edit in the current box is
        ' finished first.
        If e.KeyCode = Keys.F11 Then btnOK.Focus() : btnOK_Click(btnOK, Nothing)
        If e.KeyCode = Keys.F2 Then txtReportOption.Focus()
        If e.KeyCode = Keys.F3 Then txtWorker.Focus()
    End Sub
    Private Sub TillEntryForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Closing here returns early, so no date check or database read happens for a form opened
        ' only to be dismissed.
        If ExitOnLoad Then Me.Close() : Return
        ' The guard keeps the date checks and DoWork from running more than once per form
        ' instance.
        If (bFormLoaded = False) Then
            bFormLoaded = True
            ' A failed date-range load closes the form without warnings.
            If classEvent.LoadDateRange(AppConfig.SettingText02, AppConfig.SettingText53,
                                        Sale.StartDate,
                                        Sale.EndDate) = False Then
                Me.Close()
                Return
            End If
            With Sale
                lblStoreNo.Text = AppConfig.SettingNumber01.ToString
                ' Formatting and reparsing drops the time part, so BusinessDate is today at
                ' midnight.
                .BusinessDate = CDate(Format(Now, gs_DATE_FORMAT))
                .DocumentType = AppConfig.SettingText02
                ' Dates are compared as yyyy-MM-dd strings, which sort in calendar order. For
                ' example, "2024-03-05" is less than "2024-03-10". Falling outside the range only
                ' shows a warning; the form stays open.
                If (Format(.BusinessDate, gs_DATE_FORMAT) < Format(.StartDate, gs_DATE_FORMAT)) Or
                    ((Format(.BusinessDate, gs_DATE_FORMAT) > (Format(.EndDate, gs_DATE_FORMAT)))) Then
                    TimedMessageBox.ShowTimedMessageBox("Change of date required", "WARNING", MessageBoxButtons.OK, MessageBoxIcon.Error, 0)
                End If
                ' A business date later than SettingDate01 shows the message for 8 seconds, and
                ' then End stops the whole application, not just this form.
                If (Format(.BusinessDate, gs_DATE_FORMAT) > (Format(AppConfig.SettingDate01, gs_DATE_FORMAT))) Then
                    TimedMessageBox.ShowTimedMessageBox("Information entered for Store " & AppConfig.SettingText06 &
                                 " is for a date that has already passed", "IMPORTANT", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                    End
                End If
            End With
            DoWork()
        End If

    End Sub

#End Region

#Region "Types"


#End Region

#Region "Button Events"

    ''' <summary>
    ''' The Enabled check applies when Escape calls this directly, since that path skips the
    ''' button's own click handling. Confirming sets MainForm3 back to the main menu state before
    ''' closing.
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        If btnExit.Enabled Then
            If TimedMessageBox.ShowTimedMessageBox("Are you sure you want to exit the reports section?",
                            "EXIT", MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) = Windows.Forms.DialogResult.No Then
                txtReportOption.Focus()
                Return
            Else
                With AppContext.Current.MainForm3
                    .RepeatMenu = True : .CurrentState = TransactionKind.MainMenu
                End With
                Me.Close()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Appends the pressed keypad button's text. Once a point is present, a second point is
    ''' refused, and so is any digit after two decimals. For example, with "3.5" the point is at
    ''' position 2 and 3 &gt; 3 is false, so "3.55" is allowed, but then 4 &gt; 3 stops further
    ''' digits.
    ''' </summary>
    Private Sub MakeSelection(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0.Click, btn3.Click, btn2.Click, btn1.Click, btn6.Click, btn5.Click,
                                                                    btn4.Click, btn9.Click, btn8.Click, btn7.Click, btnPoint.Click
        If InStr(1, txtReportOption.Text, ".", CompareMethod.Text) > 0 Then
            If sender.Text = "." Then Exit Sub
            If Len(txtReportOption.Text) > InStr(1, txtReportOption.Text, ".", CompareMethod.Text) + 1 Then Exit Sub
        End If
        txtReportOption.Text += sender.Text
    End Sub
    Private Sub ClearOption(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        txtReportOption.Clear()
    End Sub
    ''' <summary>
    ''' Removes only the last character; an empty box is left as is.
    ''' </summary>
    Private Sub BackSpace(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackSpace.Click
        If txtReportOption.Text.Length > 0 Then
            txtReportOption.Text = txtReportOption.Text.Substring(0, txtReportOption.Text.Length - 1)
        End If
    End Sub

    ''' <summary>
    ''' The Enabled check also covers the F11 path.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If btnOK.Enabled Then

            If Not IsNumeric(txtReportOption.Text) Then
                TimedMessageBox.ShowTimedMessageBox("Entry for selection must be numeric", "INVALID ENTRY",
                               MessageBoxButtons.OK, MessageBoxIcon.Error, 0)
                txtReportOption.Clear()
                txtReportOption.Focus()
                Exit Sub
            Else
                Sale.Amount = CDbl(txtReportOption.Text)
                ' The "000" format rounds to a whole number, so "7.25" becomes 7 and is shown back
                ' as "007". An entry that rounds to 0, such as "0.4", is then rejected as zero.
                Sale.Amount = CDbl(Format(Sale.Amount, "000"))
                If Sale.Amount = 0 Then
                    TimedMessageBox.ShowTimedMessageBox("Selection entry cannot be zero", "INVALID ENTRY",
                                           MessageBoxButtons.OK, MessageBoxIcon.Error, 0)
                    txtReportOption.Focus()
                    Exit Sub
                ElseIf Sale.Amount > 1000000 Then
                    TimedMessageBox.ShowTimedMessageBox("Selection entry must be less than one million", "INVALID ENTRY",
                                           MessageBoxButtons.OK, MessageBoxIcon.Error, 0)
                    txtReportOption.Focus()
                    Exit Sub
                ElseIf txtWorker.Text.Trim = String.Empty Then
                    TimedMessageBox.ShowTimedMessageBox("Worker entry cannot be blank", "INVALID ENTRY",
                                           MessageBoxButtons.OK, MessageBoxIcon.Error, 0)
                    txtWorker.Focus()
                    Exit Sub
                Else
                    txtReportOption.Text = Format(Sale.Amount, "000")
                    txtReportOption.Refresh()
                    ' Only after all checks pass does the form write into Sale, in the order
                    ' amount, worker, then cleared barcode and brand.
                    Sale.Model = txtWorker.Text.Trim
                    PaymentConfirmed = False
                    Sale.Barcode = String.Empty
                    Sale.Brand = String.Empty
                    AppContext.Current.frmDateSel.ShowDialog()
                    ' The dialog's result is taken from Sale.Brand, which was cleared beforehand,
                    ' so an empty box means nothing was set.
                    txtDateSelected.Text = Sale.Brand
                    If PaymentConfirmed Then
                        ' A failed posting closes the form without printing.
                        If Not Sale.RunPosting(AppContext.Current.MainForm3.CurrentState) Then
                            Me.Close()
                            Return
                        End If
                        ' The session printer value "ZZZZZ" skips the readiness check. If the
                        ' printer is not ready, the form stays open after posting.
                        If AppContext.Current.MainForm3.SessionText014 = "ZZZZZ" OrElse
                            AppContext.Current.PosMainForm.Printer.IsPrinterReady(AppContext.Current.MainForm3.SessionText014) Then
                            If Not PrintReports() Then
                                Me.Close()
                                Return
                            End If
                            Me.Close()
                        End If
                    End If
                End If
            End If
        End If
    End Sub

#End Region

#Region "Timers"
    Private Sub tmrSysDateTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrSysDateTimer.Tick
        lblActionTitle.Text = Format(Now, "dddd, d MMMM yyyy HH:mm")
    End Sub


#End Region

#Region "Functions"

    ''' <summary>
    ''' Returns True when printing finishes or is skipped. It returns False when a report call fails
    ''' or an exception is caught, and the caller then closes the form. Session codes other than
    ''' CH1, CHA and DSH print nothing but still return True.
    ''' </summary>
    Private Function PrintReports() As Boolean
        Try
            With AppContext.Current.MainForm3
                If .SessionText033 = "CH1" Or .SessionText033 = "CHA" Or .SessionText033 = "DSH" Then
                    sPrinter = .SessionText034
                    If .SessionText033 = "CHA" Then
                        ' Answering No skips printing but still counts as success.
                        If TimedMessageBox.ShowTimedMessageBox("Reports in Section " & Sale.DocumentNo & " will print to your SHARED Printer " &
                                 ". Is this the one you want to use?",
                             "SECTION CHL", MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) =
                            Windows.Forms.DialogResult.No Then Return True
                    ElseIf .SessionText033 = "DSH" Then
                        ' DSH lets the user pick a printer; cancelling skips printing with
                        ' success.
                        If prdReportSetup.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                            sPrinter = prdReportSetup.PrinterSettings.PrinterName
                        Else
                            Return True
                        End If
                    End If
                    Do
                        ' Prints SessionCode004 copies, and only when SessionText035 starts with
                        ' "ITEM". A failed copy leaves the function with its default False.
                        For i As Byte = 1 To .SessionCode004
                            If Strings.Left(.SessionText035, 4) = "ITEM" Then
                                If Not classReport.CreateReportTTXItems(.SessionText035, sPrinter, Sale) Then Exit Function
                            End If
                        Next
                    Loop While .SessionText032 = "H" AndAlso TimedMessageBox.ShowTimedMessageBox("Continue printing the reports?",
                               "EVENT COMPLETION", MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) = Windows.Forms.DialogResult.Yes
                End If
            End With
            Return True
        Catch Ex As Exception
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(Ex, "PrintReport", "frmReportOptions", 270, String.Empty, String.Empty, String.Empty, -1L, False).Message,
                              "ERROR:" & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                ' Closing here, with the function's default False, means the caller's own Close
                ' also runs.
                Me.Close()
            Finally
                AppErrorDiagnostics.Capture(Ex, "PrintReport", "frmReportOptions", 273, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Reads up to 70 rows of FieldName and FieldHeader into Items, starting at row 0. An empty
    ''' result returns True and leaves Items unchanged. On error it closes the reader and
    ''' connection, shows the error and closes the form.
    ''' </summary>
    Private Function DoWork() As Boolean
        Dim cmdMySQL As New MySqlCommand
        Dim rInt As Single
        Dim drMySQL As MySqlDataReader = Nothing

        Try
            conMySQL = New MySqlConnection(AppConfig.ConnectionString)
            conMySQL.Open()
            cmdMySQL = New MySqlCommand(gsSQLQuery, conMySQL)
            drMySQL = cmdMySQL.ExecuteReader()
            If Not drMySQL.HasRows Then
                drMySQL.Close()
                conMySQL.Close()
                Return True
            End If
            ' The counter is checked before each row is stored, so at most rows 0 to 69 are
            ' written.
            Do While drMySQL.Read AndAlso rInt <> 70
                With drMySQL
                    Me.Items(rInt, 0) = CType(.Item("FieldName"), String)
                    Me.Items(rInt, 1) = CType(.Item("FieldHeader"), String)
                End With
                rInt += 1
            Loop
            drMySQL.Close()
            conMySQL.Close()
            Return True
        Catch Ex As Exception
            If drMySQL IsNot Nothing Then drMySQL.Close()
            conMySQL.Close()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(Ex, "DoWork", "frmReportOptions", 323, String.Empty, String.Empty, String.Empty, -1L, False).Message,
                              "ERROR:" & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Me.Close()
            Finally
                AppErrorDiagnostics.Capture(Ex, "DoWork", "frmReportOptions", 326, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function

#End Region

#Region "Text Box"
    ''' <summary>
    ''' Clears any key other than a digit, the point or "■".
    ''' </summary>
    Private Sub txtOption_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtReportOption.KeyPress
        If CStr(e.KeyChar) <> "0" And
            CStr(e.KeyChar) <> "7" And
            CStr(e.KeyChar) <> "8" And
            CStr(e.KeyChar) <> "9" And
            CStr(e.KeyChar) <> "4" And
            CStr(e.KeyChar) <> "5" And
            CStr(e.KeyChar) <> "6" And
            CStr(e.KeyChar) <> "1" And
            CStr(e.KeyChar) <> "2" And
            CStr(e.KeyChar) <> "3" And
            CStr(e.KeyChar) <> "." And
            CStr(e.KeyChar) <> "■" Then e.KeyChar = ""
        ' The text is checked as it would be after the key, which replaces any selection. A
        ' second point or a third digit after the point is dropped.
        If CStr(e.KeyChar) <> "■" Then
            Dim sNext As String = CStr(sender.Text).Remove(sender.SelectionStart, sender.SelectionLength).Insert(sender.SelectionStart, CStr(e.KeyChar))
            If InStr(1, sNext, ".", CompareMethod.Text) > 0 Then
                If InStr(1, sNext, ".", CompareMethod.Text) <> InStrRev(sNext, ".") Then
                    e.KeyChar = ""
                End If
                If Len(sNext) > InStr(1, sNext, ".", CompareMethod.Text) + 2 Then
                    e.KeyChar = ""
                End If
            End If
        End If
    End Sub

    Private Sub txtReportOption_Enter(sender As Object, e As EventArgs) Handles txtReportOption.Enter
        cSpacebarPressed = False
    End Sub

    Private Sub NoAction(sender As Object, e As EventArgs)
    End Sub

    Private Sub txtItem_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs)
        ' Marks Space as an input key for the control and sets the flag that keeps Up and Down
        ' inside a ComboBox.
        If e.KeyCode = Keys.Space Then sender.IsInputKey = True : cSpacebarPressed = True
    End Sub
#End Region

    Private Sub txtWorker_GotFocus(sender As Object, e As EventArgs) Handles txtWorker.GotFocus
        ' Selecting all on focus means the next typed or keypad entry replaces the old worker
        ' text.
        sender.SelectAll()
    End Sub

    Private Sub btnDHTSO_Click(sender As Object, e As EventArgs) Handles btnDHTSO.Click
        txtWorker.Focus()
    End Sub

    Private Sub btnWA_Click(sender As Object, e As EventArgs) Handles btnWA.Click
        txtReportOption.Focus()
    End Sub

    Private Sub BtnDHT_Click(sender As Object, e As EventArgs)
        ' Appends the pressed button's text to the worker entry.
        txtWorker.Text &= sender.Text.ToString()
    End Sub

    Private Sub btnSpacebar_Click(sender As Object, e As EventArgs)
        ' Adds two spaces, not one.
        txtWorker.Text &= "  "
    End Sub

    Private Sub btnBS_Click(sender As Object, e As EventArgs)
        ' Clears the whole worker entry, unlike btn_Click below, which removes one character.
        txtWorker.Clear()
    End Sub

    Private Sub btn_Click(sender As Object, e As EventArgs)
        If txtWorker.Text.Length > 0 Then
            txtWorker.Text = txtWorker.Text.Substring(0, txtWorker.Text.Length - 1)
        End If
    End Sub

End Class
#Region "Specific Sales Info"
#End Region

#Region "Average Info"
#End Region
