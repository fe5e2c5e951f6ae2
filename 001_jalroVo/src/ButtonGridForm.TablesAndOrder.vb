Imports System.Data.OleDb
Imports DPUruNet
Imports MySql.Data.MySqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public NotInheritable Class ButtonGridForm
    Inherits System.Windows.Forms.Form

#Region "Designer, View & Functions"


    ''' <summary>
    ''' Reads the rows with an empty status from databaseDefinitionTable in the schema named by
    ''' Session._saleNumber. Each row is bound to the button whose caption is its 1-based row
    ''' position; the button is shown and gets the row's code as Tag and its name as Text, then
    ''' RefreshTableStatus colours it. The function returns True once the reader is exhausted,
    ''' including when there are no rows. It returns the default False when RefreshTableStatus fails
    ''' or an exception is caught, and both of those paths close the form.
    ''' </summary>
    Private Function LoadTables() As Boolean

        Dim tempQuery As New MySqlCommand
        Dim dr1 As MySqlDataReader = Nothing
        Try
            Dim tmpEateryCode As String = String.Empty
            Dim tmpEateryName As String = String.Empty
            ' Cleared first so that SelectedButton stays Nothing when no row has a code.
            ' ExtraButton_Click and SubmitOrder exit early in that case. Otherwise it ends as the
            ' last button filled.
            SelectedButton = Nothing
            Dim foundButton As Button = Nothing

            Dim found As Boolean = False
            dr1 = New MySqlCommand("Select * from " & AppContext.Current.SalesForm2.Session._saleNumber & ".databaseDefinitionTable where status = ''", AppContext.Current.SalesForm2.Connection).ExecuteReader
            If dr1.HasRows = True Then

                Dim count As Integer = 0
                While dr1.Read
                    count = count + 1

                    ' Rows are counted from 1 in reader order, and the count is matched to a
                    ' button caption. Reading stops when the count reaches 181, so at most 180
                    ' rows are applied. With 200 rows, buttons "1" to "180" are filled and the
                    ' rest are ignored.
                    If count = 181 Then
                        Exit While
                    Else
                        tmpEateryCode = dr1.Item("foodCourtCode")
                        tmpEateryName = dr1.Item("foodCourtDbName")

                        foundButton = Nothing

                        found = False
                        ' found was set False just before this test, so the first tab is searched
                        ' for every row. Each later tab is searched only while no button has
                        ' matched. The tabs are checked in order from FirstTab to SixthTab, and
                        ' the first match wins.
                        If found = False Then
                            For Each control As Control In FirstTab.Controls
                                ' And evaluates both sides, and both work on any Control, so
                                ' non-buttons are filtered without error. The match depends on the
                                ' caption still being the number, because the caption is replaced
                                ' by the name further down.
                                If TypeOf control Is Button And control.Text = count.ToString Then
                                    foundButton = DirectCast(control, Button)
                                    found = True
                                    Exit For
                                End If
                            Next
                        End If
                        If found = False Then
                            For Each control As Control In SecondTab.Controls
                                If TypeOf control Is Button And control.Text = count.ToString Then
                                    foundButton = DirectCast(control, Button)
                                    found = True
                                    Exit For
                                End If
                            Next
                        End If
                        If found = False Then
                            For Each control As Control In ThirdTab.Controls
                                If TypeOf control Is Button And control.Text = count.ToString Then
                                    foundButton = DirectCast(control, Button)
                                    found = True
                                    Exit For
                                End If
                            Next
                        End If
                        If found = False Then
                            For Each control As Control In FourthTab.Controls
                                If TypeOf control Is Button And control.Text = count.ToString Then
                                    foundButton = DirectCast(control, Button)
                                    found = True
                                    Exit For
                                End If
                            Next
                        End If
                        If found = False Then
                            For Each control As Control In FifthTab.Controls
                                If TypeOf control Is Button And control.Text = count.ToString Then
                                    foundButton = DirectCast(control, Button)
                                    found = True
                                    Exit For
                                End If
                            Next
                        End If
                        If found = False Then
                            For Each control As Control In SixthTab.Controls
                                If TypeOf control Is Button And control.Text = count.ToString Then
                                    foundButton = DirectCast(control, Button)
                                    found = True
                                    Exit For
                                End If
                            Next
                        End If


                        ' When no tab holds a button captioned with the current count, foundButton
                        ' is Nothing here. Setting Visible then throws, which is handled by the
                        ' Catch below: the reader is closed, the error is shown and the form
                        ' closes.
                        If tmpEateryCode <> String.Empty Then
                            foundButton.Visible = True
                            foundButton.Tag = tmpEateryCode
                            foundButton.Text = tmpEateryName
                            SelectedButton = foundButton
                        End If

                        If tmpEateryCode <> String.Empty Then


                            ' AccessibleDescription keeps the bare name. Later calls pass it back
                            ' to RefreshTableStatus as the description, so the caption is always
                            ' rebuilt from the name and suffixes do not pile up.
                            SelectedButton.AccessibleDescription = tmpEateryName
                            ' A False result here means RefreshTableStatus has already handled an
                            ' exception and closed the form, so the reader is closed and loading
                            ' stops.
                            If RefreshTableStatus(tmpEateryCode, SelectedButton, tmpEateryName) = False Then

                                dr1.Close()
                                Me.Close()
                                Exit Function
                            End If

                        End If
                    End If
                End While
                dr1.Close()

                ' True is set only after every row has been read or the 181 limit was hit.
                LoadTables = True

            Else
                dr1.Close()

                LoadTables = True
            End If
        Catch myerror As Exception
            ' The reader is closed first so the shared SalesForm2.Connection can run further
            ' commands after the error.
            If dr1 IsNot Nothing Then dr1.Close()
            Try
                ' LoadTables is not assigned on this path, so the caller gets False. Capture runs
                ' once to build the message and again in Finally.
                MessageBox.Show(AppErrorDiagnostics.Capture(myerror, "empty", "Error!", 2269, String.Empty, String.Empty, String.Empty, -1L, False).Message).ToString()
                Me.Close()
            Finally
                AppErrorDiagnostics.Capture(myerror, "empty", "Error!", 2272, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try


    End Function

    ''' <summary>
    ''' Records the clicked control as SelectedButton. A sender that is not a Button makes CType
    ''' throw, and the form then closes through the Catch.
    ''' </summary>
    Private Sub SelectTable(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            SelectedButton = CType(sender, Button)


        Catch myerror As Exception
            Try
                MessageBox.Show(AppErrorDiagnostics.Capture(myerror, "empty", "Error!", 2287, String.Empty, String.Empty, String.Empty, -1L, False).Message).ToString()
                Me.Close()
            Finally
                AppErrorDiagnostics.Capture(myerror, "empty", "Error!", 2290, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Puts back the colour saved by CaptureButtonColor, removing the orange highlight. sender is
    ''' used late-bound, so this relies on the sender having a BackColor member.
    ''' </summary>
    Private Sub RestoreButtonColor(sender As System.Object, e As System.EventArgs)

        sender.BackColor = OriginalColor
    End Sub

    ''' <summary>
    ''' Saves the button's status colour before painting it orange. ExtraButton_Click and
    ''' SubmitOrder test OriginalColor for LightGreen, so the colour must be read before the
    ''' highlight; reading it afterwards would give Orange.
    ''' </summary>
    Private Sub CaptureButtonColor(sender As Object, e As System.EventArgs)

        Try
            OriginalColor = sender.BackColor


            sender.BackColor = Color.Orange

            SelectedButton = CType(sender, Button)

            ' Picks the visible action buttons from the status colour that RefreshTableStatus
            ' assigned: Crimson shows only ActionButton32, BurlyWood only ActionButton35, and
            ' LightGreen shows 33, 34 and 36. The LightGreen case leaves ExtraButton's visibility
            ' as it was. A colour matching no case changes nothing.
            Select Case OriginalColor

                Case Color.Crimson
                    ActionButton34.Visible = False
                    ActionButton33.Visible = False
                    ActionButton36.Visible = False
                    ActionButton35.Visible = False
                    ExtraButton.Visible = False
                    ActionButton32.Visible = True

                Case Color.BurlyWood

                    ActionButton34.Visible = False
                    ActionButton33.Visible = False
                    ActionButton36.Visible = False
                    ActionButton35.Visible = True
                    ExtraButton.Visible = False
                    ActionButton32.Visible = False
                Case Color.LightGreen

                    ActionButton34.Visible = True
                    ActionButton33.Visible = True
                    ActionButton36.Visible = True
                    ActionButton35.Visible = False
                    ActionButton32.Visible = False

                Case Color.Gainsboro

                    ActionButton34.Visible = False
                    ActionButton33.Visible = False
                    ActionButton36.Visible = False
                    ActionButton35.Visible = False
                    ExtraButton.Visible = False
                    ActionButton32.Visible = False
            End Select


        Catch myerror As Exception
            Try
                MessageBox.Show(AppErrorDiagnostics.Capture(myerror, "empty", "Error!", 2339, String.Empty, String.Empty, String.Empty, -1L, False).Message).ToString()
                Me.Close()
            Finally
                AppErrorDiagnostics.Capture(myerror, "empty", "Error!", 2342, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try

    End Sub
    ''' <summary>
    ''' Classifies one code against three tables in the schema named by Session._saleNumber and
    ''' colours the button to match. A row in expired gives Crimson. Otherwise, today's rows in
    ''' availabilityHours give LightGreen with the hours in the caption. Otherwise, a matching
    ''' exception-day row gives BurlyWood with "(Non-Standard)". If none match, the button is
    ''' disabled and marked "(Not Active)". The function returns True on every path without an
    ''' exception; after an exception it returns False and closes the form.
    ''' </summary>
    Public Function RefreshTableStatus(ByVal codeValue As String, ByVal btns As Button, ByVal btnDescription As String) As Boolean

        Dim tempQuery As New MySqlCommand
        Dim tmpConnection As New MySqlConnection
        Dim tmpStartDate As String = String.Empty
        Dim tmpEndDate As String = String.Empty

        Dim GotResults As Boolean = False

        Try

            ' A connection of its own is opened here. LoadTables calls this method while its own
            ' reader is still open on SalesForm2.Connection.
            tmpConnection = New MySqlConnection(AppConfig.ConnectionString)
            tmpConnection.Open()

            Dim expiredCommand As New MySqlCommand("Select * from " & AppContext.Current.SalesForm2.Session._saleNumber & ".expired where centralCode = @centralCode", tmpConnection)
            expiredCommand.Parameters.AddWithValue("@centralCode", codeValue)
            Dim dr1 As MySqlDataReader = expiredCommand.ExecuteReader
            If dr1.HasRows = True Then
                dr1.Close()

                RefreshTableStatus = True
                btns.Text = btnDescription
                btns.BackColor = Color.Crimson
                GotResults = True
            End If
            dr1.Close()
            If GotResults = False Then
                ' Only rows whose weekDay equals MySQL's DAYNAME of the server's current date
                ' count as available today.
                Dim hoursCommand As New MySqlCommand("select * from " & AppContext.Current.SalesForm2.Session._saleNumber & ".availabilityHours where centralCode = @centralCode and DAYNAME(CURDATE())=weekDay", tmpConnection)
                hoursCommand.Parameters.AddWithValue("@centralCode", codeValue)
                Dim dr As MySqlDataReader = hoursCommand.ExecuteReader
                If dr.HasRows = True Then
                    ' Each row overwrites the times, so only the last row read is shown. With rows
                    ' 08:00–12:00 and then 14:00–18:00, the caption becomes "Name (14:00 - 18:00".
                    While dr.Read



                        tmpStartDate = dr.Item("startTime")
                        tmpEndDate = dr.Item("endTime")

                    End While
                    dr.Close()
                    tmpConnection.Close()
                    RefreshTableStatus = True
                    btns.BackColor = Color.LightGreen

                    btns.Text = btnDescription & " (" & tmpStartDate & " - " & tmpEndDate
                    ' The end time is kept in AccessibleName. ExtraButton_Click and SubmitOrder
                    ' copy it into Session.Grade.
                    btns.AccessibleName = tmpEndDate
                    Exit Function
                Else
                    dr.Close()
                End If

            End If


            If GotResults = False Then
                Dim exceptionCommand As New MySqlCommand("select * from " & AppContext.Current.SalesForm2.Session._saleNumber & ".cafeteriaAvailableExceptionDayTable where centralCode = @centralCode and DAYNAME(CURDATE())=weekDay", tmpConnection)
                exceptionCommand.Parameters.AddWithValue("@centralCode", codeValue)
                Dim dr5 As MySqlDataReader = exceptionCommand.ExecuteReader
                If dr5.HasRows = True Then
                    dr5.Close()
                    tmpConnection.Close()
                    RefreshTableStatus = True
                    btns.BackColor = Color.BurlyWood
                    btns.Text = btnDescription & " (Non-Standard)"
                    Exit Function
                Else
                    dr5.Close()
                End If


            End If
            ' A disabled button makes both ExtraButton_Click and SubmitOrder stop after their
            ' status refresh. The colour is left as it was.
            If GotResults = False Then
                btns.Enabled = False

                btns.Text = btnDescription & " (Not Active)"
            End If


            tmpConnection.Close()


            ' Only the Crimson path and the Not Active path reach this assignment; the LightGreen
            ' and BurlyWood paths exit the function before it.
            AppContext.Current.SalesForm2.Session.Code = "syncNodb"

            RefreshTableStatus = True
        Catch myerror As Exception
            tmpConnection.Close()
            Try
                MessageBox.Show(AppErrorDiagnostics.Capture(myerror, "CommonCashCollection", "Error!", 2461, String.Empty, String.Empty, String.Empty, -1L, False).Message).ToString()
                Me.Close()
            Finally
                AppErrorDiagnostics.Capture(myerror, "CommonCashCollection", "Error!", 2464, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try

    End Function

    ''' <summary>
    ''' Places a table order for the selected LightGreen button. It refreshes the status, then loads
    ''' order details, record fields and sale rows into SalesForm2.Session and ResultsGrid. When
    ''' _remarkOne is set, it may require authorisation and check rows before closing. A failure at
    ''' any step resets CurrentTransactionKind to None.
    ''' </summary>
    Private Sub SubmitOrder(ByVal sender As Object, ByVal e As EventArgs) Handles ActionButton34.Click
        If ActionButton34.Enabled = False Or ActionButton34.Visible = False Then
            Exit Sub
        End If
        If SelectedButton Is Nothing Then
            Exit Sub
        End If

        ' The status is re-queried just before ordering, which repaints the button's BackColor.
        ' OriginalColor still holds the colour captured at click time, and that captured value is
        ' what the next check uses.
        If RefreshTableStatus(CStr(SelectedButton.Tag), SelectedButton, SelectedButton.AccessibleDescription) = False Then
            Me.Close()
            Exit Sub
        End If

        ' Or evaluates both sides. The order stops unless the captured colour is LightGreen and
        ' the refresh left the button enabled.
        If CType(OriginalColor, Color) <> Color.LightGreen Or SelectedButton.Enabled = False Then
            Exit Sub
        End If

        AppContext.Current.TillState.CurrentTransactionKind = TransactionKind.TableOrder
        AppContext.Current.SalesForm2.OrderType = OrderMode.Table
        With AppContext.Current.SalesForm2.Session
            .TerminalId = CStr(SelectedButton.Tag)
            .Grade = SelectedButton.AccessibleName
        End With

        With AppContext.Current.SalesForm2.Session
            ' CloseOnExit stays False when loading fails, so later readers see an incomplete load.
            ' On a failure, the form closes only if HasError is True; otherwise it stays open for
            ' another choice.
            CloseOnExit = False
            If Not .LoadOrderDetails(._saleNumber, .TerminalId, AppContext.Current.TillState.CurrentTransactionKind, .KeyValue, .[Operator], .Header, .Footer, .Reference, .Comment, .Attachment, .Location2, .Folder, .Department, .Notes, ._barcode, ._remarkOne, .DiscountMode, .Interest, .Term, .Plan, .Schedule, .Cap, .Auditor, .Floor, .Ceiling, .Spread, .Premium, .Penalty, .Bonus, .Commission, .Fare, .Charge, .Supervisor, .ClosureNote, .ArchiveNote, .ShippingAddress, .Destination, HasError, False) Then
                AppContext.Current.TillState.CurrentTransactionKind = TransactionKind.None
                If HasError = True Then
                    Me.Close()
                End If
                Exit Sub
            End If
            CloseOnExit = True
        End With

        If AppContext.Current.SalesForm2.OrderType = OrderMode.Table Then
            With AppContext.Current.SalesForm2.Session
                If Not .ReadRecordFields(._saleNumber, .TerminalId, .Grade, AppContext.Current.SalesForm2.OrderType, True, .KeyValue, .[Operator], .Header, .Footer, .Reference, .Comment, .Attachment, .Location2, .Folder, .Department, .Approver, .Operator2, ._barcode, ._remarkOne, ._remarkTwo, .ApprovedOn, .ExpiresOn, .ReceivedOn, .Creator) Then
                    AppContext.Current.TillState.CurrentTransactionKind = TransactionKind.None
                    Me.Close()
                    Exit Sub
                End If
                .IsArchived = True
                If Not .LoadSaleRows(._saleNumber, .TerminalId, .Grade, AppContext.Current.TillState.CurrentTransactionKind, AppContext.Current.SalesForm2.OrderType, AppContext.Current.SalesForm2.ResultsGrid, AppContext.Current.SalesForm2.LocalConnection, AppContext.Current.SalesForm2.ReaderConnection, AppContext.Current.TillState.UserCode, AppContext.Current.SalesForm2.BaseAmount, AppContext.Current.SalesForm2.AmountPaid, AppContext.Current.SalesForm2.ItemCount, AppContext.Current.SalesForm2.Category3) Then
                    AppContext.Current.TillState.CurrentTransactionKind = TransactionKind.None
                    Me.Close()
                    Exit Sub
                End If
                .IsArchived = False
                AppContext.Current.SalesForm2.LineNumber = AppContext.Current.SalesForm2.ResultsGrid.RowCount + 1
                .IsVerified = True
                ' IsVerified starts True and is cleared when BusinessDate's formatted text
                ' compares greater than ApprovedOn's. VB's > on two strings compares them as text,
                ' not as dates.
                If Format(.BusinessDate, "") > Format(.ApprovedOn, "") Then
                    .IsVerified = False
                End If
            End With
        End If

        CloseOnExit = True
        ' This block runs only when _remarkOne is non-empty and SkipAuthorisation is False.
        ' NeedsAuthorisation starts True; the query below clears it when it returns rows, and the
        ' role test can set it back.
        If AppContext.Current.SalesForm2.Session._remarkOne <> String.Empty And SkipAuthorisation = False Then
            NeedsAuthorisation = True
            ' The command text is built from _remarkOne and DocumentType. Only whether the reader
            ' has rows is used.
            _command = New MySqlCommand("" & AppContext.Current.SalesForm2.Session._remarkOne & "" & AppContext.Current.SalesForm2.Session.DocumentType & "", AppContext.Current.SalesForm2.Connection)
            _dataReader = _command.ExecuteReader
            If _dataReader.HasRows = True Then
                NeedsAuthorisation = False
                _dataReader.Close()
            End If
            _dataReader.Close()
            ' When this role test matches, authorisation is required whatever the query returned.
            If AppContext.Current.TillState.UserRole = "" Then
                NeedsAuthorisation = True
            End If

            If NeedsAuthorisation = True Then
                _dialogConfirmed = False
                _selectedCode = String.Empty
                ' _dialogConfirmed and _selectedCode are read right after this modal dialog
                ' returns, so they must be set while it is open for the order to continue.
                AppContext.Current.AuthorizationForm.Mode = 1
                AppContext.Current.AuthorizationForm.ShowDialog()
                If _dialogConfirmed = False Then
                    Me.Close()
                    AppContext.Current.TillState.CurrentTransactionKind = TransactionKind.None
                    Exit Sub
                End If

                Try
                    If MarkAuthorised = True Then
                        _command = New MySqlCommand("" & AppContext.Current.SalesForm2.Session._remarkOne & "" & AppContext.Current.SalesForm2.Session.DocumentType & "" & _selectedCode & "", AppContext.Current.SalesForm2.Connection)
                    Else
                        _command = New MySqlCommand("" & AppContext.Current.SalesForm2.Session._remarkOne & "" & AppContext.Current.SalesForm2.Session.DocumentType & "" & _selectedCode & "", AppContext.Current.SalesForm2.Connection)
                    End If
                    ' An empty result is treated as an error: a message is shown and the form
                    ' closes. With rows, any row whose column matches the tested value also stops
                    ' the order.
                    _dataReader = _command.ExecuteReader
                    If _dataReader.HasRows = True Then
                        While _dataReader.Read
                            If _dataReader.Item("") = "" Then
                                TimedMessageBox.ShowTimedMessageBox("", "", MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                                _dataReader.Close()
                                AppContext.Current.TillState.CurrentTransactionKind = TransactionKind.None
                                Me.Close()
                                Exit Sub
                            End If
                        End While
                    Else
                        TimedMessageBox.ShowTimedMessageBox("", "", MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                        _dataReader.Close()
                        AppContext.Current.TillState.CurrentTransactionKind = TransactionKind.None
                        Me.Close()
                        Exit Sub
                    End If
                    _dataReader.Close()
                Catch ex As Exception
                    Try
                        TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "", "Error!", 2624, String.Empty, String.Empty, String.Empty, -1L, False).Message, "" & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                    Finally
                        AppErrorDiagnostics.Capture(ex, "", "Error!", 2626, String.Empty, String.Empty, String.Empty, -1L, False)
                    End Try
                    ' _dataReader is shared with ExtraButton_Click, so it is closed here before
                    ' the form closes to free SalesForm2.Connection.
                    If _dataReader IsNot Nothing Then _dataReader.Close()
                    AppContext.Current.TillState.CurrentTransactionKind = TransactionKind.None
                    Me.Close()
                    Exit Sub
                End Try
            End If
        End If

        ' The form closes when CloseOnExit is still True. ExtraButton_Click also requires
        ' RecallConfirmed before closing, but this method does not.
        If CloseOnExit = True Then
            Me.Close()
        End If
    End Sub

#End Region

End Class
