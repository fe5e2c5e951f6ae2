' Shows up to 30 buttons, one for each row of the sale's table map whose id has no row in the
' sale's orders table, and turns the chosen button into a dine-in table order. On Shown,
' LoadAreaButtons reads the map over the session connection. For each row it asks
' IsProductAvailable, which opens a connection of its own, and then fills the next free MenuButton
' with the id in Tag and the name in Text. Focus and click handlers keep _selectedButton and
' _selectedColor in step with the button the user is on, painting it orange and restoring its
' earlier colour on leave. ConfirmButton_Click checks availability again, passes the button's Tag
' to LoadOrderDetails and closes the form once the order loads.
Imports MySql.Data.MySqlClient

Public NotInheritable Class ProductSelectionForm
    Private Const TabKey As String = "{TAB}" ' Enter moves on, as in MenuForm

    ''' <summary>
    ''' When True, a failed LoadOrderDetails closes the form, and a form shown with _isOrderPlaced
    ''' already True closes at once. The flag is also passed on to LoadOrderDetails.
    ''' </summary>
    Public _exitAfterSelection As Boolean
    Public _isBusy As Boolean
    ''' <summary>
    ''' The button the next confirm acts on. Loading sets it to the last button filled, and focus
    ''' and click set it to the button the user is on. It is Nothing until one of these happens.
    ''' </summary>
    Public _selectedButton As Button
    ''' <summary>
    ''' False until LoadOrderDetails succeeds in ConfirmButton_Click. It is checked together with
    ''' _exitAfterSelection when the form is shown.
    ''' </summary>
    Public _isOrderPlaced As Boolean
    ''' <summary>
    ''' Declared without a type, so it holds an Object: the BackColor a menu button had before
    ''' GotFocus painted it orange. ConfirmButton_Click converts it back to Color and proceeds only
    ''' when it is Crimson, so the focused button's original colour decides whether it can be
    ''' ordered.
    ''' </summary>
    Public _selectedColor
    Dim cButtonDataReader As MySqlDataReader
    Dim cButtonCommand As New MySqlCommand

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Each time the form becomes active, the session is copied to AppConfig.CurrentUser, so code
    ''' reading that setting sees the current session while this form is in front.
    ''' </summary>
    Private Sub ProductSelectionForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        AppConfig.CurrentUser = AppContext.Current.Session
    End Sub
    ''' <summary>
    ''' Disposes the form as soon as it closes, so a closed instance cannot be shown again and a new
    ''' one must be created.
    ''' </summary>
    Private Sub ProductSelectionForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Turns Enter into Tab. SendKeys queues a Tab keystroke, so Enter moves focus to the next
    ''' control in tab order.
    ''' </summary>
    Private Sub KeyDownHandler(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(TabKey)

            Exit Sub
        End If

    End Sub

    Private Sub ProductSelectionForm_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        ' When the caller has flagged an exit after selection, the form closes here only once an
        ' order has been placed; otherwise the buttons load below.
        If _exitAfterSelection AndAlso _isOrderPlaced Then
            Me.Close()
            Exit Sub
        End If

        ' The return value is ignored, because LoadAreaButtons reports its own errors and closes
        ' the form itself.
        LoadAreaButtons()

    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills the menu buttons from the sale's table map and returns True on success, including when
    ''' the map is empty. On an exception it shows the captured message, closes the form and returns
    ''' the default False. Buttons no row reaches are left unchanged.
    ''' </summary>
    Private Function LoadAreaButtons() As Boolean

        Dim dbButtonCommand As New MySqlCommand

        Try

            Dim tableId As String = String.Empty
            Dim name As String = String.Empty

            ' Cleared first, so after the loop it names the last button filled, or stays Nothing
            ' when no row qualifies. In that case ConfirmButton_Click does nothing.
            _selectedButton = Nothing

            Dim cButtonDataReader As MySqlDataReader
            Dim objCount As Integer = 1

            ' The table name is built from the session's sale number, so sale number 7 gives
            ' tbl7TableMap. This reader runs on the shared session connection, while
            ' IsProductAvailable uses a separate connection, so its queries can run while this
            ' reader is still open.
            cButtonDataReader = New MySqlCommand("select * from tbl" & AppContext.Current.Session.Session._saleNumber & "TableMap", AppContext.Current.Session.Connection).ExecuteReader

            ' An empty map counts as success: the reader is closed and no button changes.
            If cButtonDataReader.HasRows = False Then
                cButtonDataReader.Close()
                Return True
            End If

            While cButtonDataReader.Read()

                With cButtonDataReader

                    ' objCount is the next button slot. After 30 buttons are filled, the next row
                    ' read ends the loop, so any later rows are ignored.
                    If objCount = 31 Then Exit While

                    ' Item returns Object, and assigning it to String relies on implicit
                    ' conversion. A DBNull in either column therefore raises an exception that
                    ' lands in the Catch.
                    tableId = .Item("tblCol1")
                    name = .Item("tblCol2")

                    ' Only rows whose id passes IsProductAvailable take a slot, and unavailable
                    ' ones are skipped without advancing objCount. For example, if rows A, B and C
                    ' come back and B already has an order, A fills MenuButton01 and C fills
                    ' MenuButton02.
                    If IsProductAvailable(tableId) Then
                        ' The slot number picks the button, with objCount 1 to 30 mapping to
                        ' MenuButton01 to MenuButton30. Each filled button becomes visible, with
                        ' the id in Tag, which ConfirmButton_Click reads back, and the name as its
                        ' caption.
                        Select Case objCount
                            Case 1
                                ' An empty id leaves the slot's button untouched, yet the slot is
                                ' still used up because objCount advances below.
                                If tableId <> String.Empty Then
                                    MenuButton01.Visible = True
                                    MenuButton01.Tag = tableId
                                    MenuButton01.Text = name
                                    _selectedButton = MenuButton01
                                End If

                            Case 2
                                If tableId <> String.Empty Then
                                    MenuButton02.Visible = True
                                    MenuButton02.Tag = tableId
                                    MenuButton02.Text = name
                                    _selectedButton = MenuButton02
                                End If

                            Case 3
                                If tableId <> String.Empty Then
                                    MenuButton03.Visible = True
                                    MenuButton03.Tag = tableId
                                    MenuButton03.Text = name
                                    _selectedButton = MenuButton03
                                End If

                            Case 4
                                If tableId <> String.Empty Then
                                    MenuButton04.Visible = True
                                    MenuButton04.Tag = tableId
                                    MenuButton04.Text = name
                                    _selectedButton = MenuButton04
                                End If

                            Case 5
                                If tableId <> String.Empty Then
                                    MenuButton05.Visible = True
                                    MenuButton05.Tag = tableId
                                    MenuButton05.Text = name
                                    _selectedButton = MenuButton05
                                End If

                            Case 6
                                If tableId <> String.Empty Then
                                    MenuButton06.Visible = True
                                    MenuButton06.Tag = tableId
                                    MenuButton06.Text = name
                                    _selectedButton = MenuButton06
                                End If

                            Case 7
                                If tableId <> String.Empty Then
                                    MenuButton07.Visible = True
                                    MenuButton07.Tag = tableId
                                    MenuButton07.Text = name
                                    _selectedButton = MenuButton07
                                End If

                            Case 8
                                If tableId <> String.Empty Then
                                    MenuButton08.Visible = True
                                    MenuButton08.Tag = tableId
                                    MenuButton08.Text = name
                                    _selectedButton = MenuButton08
                                End If

                            Case 9
                                If tableId <> String.Empty Then
                                    MenuButton09.Visible = True
                                    MenuButton09.Tag = tableId
                                    MenuButton09.Text = name
                                    _selectedButton = MenuButton09
                                End If

                            Case 10
                                If tableId <> String.Empty Then
                                    MenuButton10.Visible = True
                                    MenuButton10.Tag = tableId
                                    MenuButton10.Text = name
                                    _selectedButton = MenuButton10
                                End If

                            Case 11
                                If tableId <> String.Empty Then
                                    MenuButton11.Visible = True
                                    MenuButton11.Tag = tableId
                                    MenuButton11.Text = name
                                    _selectedButton = MenuButton11
                                End If

                            Case 12
                                If tableId <> String.Empty Then
                                    MenuButton12.Visible = True
                                    MenuButton12.Tag = tableId
                                    MenuButton12.Text = name
                                    _selectedButton = MenuButton12
                                End If

                            Case 13
                                If tableId <> String.Empty Then
                                    MenuButton13.Visible = True
                                    MenuButton13.Tag = tableId
                                    MenuButton13.Text = name
                                    _selectedButton = MenuButton13
                                End If

                            Case 14
                                If tableId <> String.Empty Then
                                    MenuButton14.Visible = True
                                    MenuButton14.Tag = tableId
                                    MenuButton14.Text = name
                                    _selectedButton = MenuButton14
                                End If

                            Case 15
                                If tableId <> String.Empty Then
                                    MenuButton15.Visible = True
                                    MenuButton15.Tag = tableId
                                    MenuButton15.Text = name
                                    _selectedButton = MenuButton15
                                End If

                            Case 16
                                If tableId <> String.Empty Then
                                    MenuButton16.Visible = True
                                    MenuButton16.Tag = tableId
                                    MenuButton16.Text = name
                                    _selectedButton = MenuButton16
                                End If

                            Case 17
                                If tableId <> String.Empty Then
                                    MenuButton17.Visible = True
                                    MenuButton17.Tag = tableId
                                    MenuButton17.Text = name
                                    _selectedButton = MenuButton17
                                End If

                            Case 18
                                If tableId <> String.Empty Then
                                    MenuButton18.Visible = True
                                    MenuButton18.Tag = tableId
                                    MenuButton18.Text = name
                                    _selectedButton = MenuButton18
                                End If

                            Case 19
                                If tableId <> String.Empty Then
                                    MenuButton19.Visible = True
                                    MenuButton19.Tag = tableId
                                    MenuButton19.Text = name
                                    _selectedButton = MenuButton19
                                End If

                            Case 20
                                If tableId <> String.Empty Then
                                    MenuButton20.Visible = True
                                    MenuButton20.Tag = tableId
                                    MenuButton20.Text = name
                                    _selectedButton = MenuButton20
                                End If

                            Case 21
                                If tableId <> String.Empty Then
                                    MenuButton21.Visible = True
                                    MenuButton21.Tag = tableId
                                    MenuButton21.Text = name
                                    _selectedButton = MenuButton21
                                End If

                            Case 22
                                If tableId <> String.Empty Then
                                    MenuButton22.Visible = True
                                    MenuButton22.Tag = tableId
                                    MenuButton22.Text = name
                                    _selectedButton = MenuButton22
                                End If

                            Case 23
                                If tableId <> String.Empty Then
                                    MenuButton23.Visible = True
                                    MenuButton23.Tag = tableId
                                    MenuButton23.Text = name
                                    _selectedButton = MenuButton23
                                End If

                            Case 24
                                If tableId <> String.Empty Then
                                    MenuButton24.Visible = True
                                    MenuButton24.Tag = tableId
                                    MenuButton24.Text = name
                                    _selectedButton = MenuButton24
                                End If

                            Case 25
                                If tableId <> String.Empty Then
                                    MenuButton25.Visible = True
                                    MenuButton25.Tag = tableId
                                    MenuButton25.Text = name
                                    _selectedButton = MenuButton25
                                End If

                            Case 26
                                If tableId <> String.Empty Then
                                    MenuButton26.Visible = True
                                    MenuButton26.Tag = tableId
                                    MenuButton26.Text = name
                                    _selectedButton = MenuButton26
                                End If

                            Case 27
                                If tableId <> String.Empty Then
                                    MenuButton27.Visible = True
                                    MenuButton27.Tag = tableId
                                    MenuButton27.Text = name
                                    _selectedButton = MenuButton27
                                End If

                            Case 28
                                If tableId <> String.Empty Then
                                    MenuButton28.Visible = True
                                    MenuButton28.Tag = tableId
                                    MenuButton28.Text = name
                                    _selectedButton = MenuButton28
                                End If

                            Case 29
                                If tableId <> String.Empty Then
                                    MenuButton29.Visible = True
                                    MenuButton29.Tag = tableId
                                    MenuButton29.Text = name
                                    _selectedButton = MenuButton29
                                End If

                            Case 30
                                If tableId <> String.Empty Then
                                    MenuButton30.Visible = True
                                    MenuButton30.Tag = tableId
                                    MenuButton30.Text = name
                                    _selectedButton = MenuButton30
                                End If

                        End Select

                        ' Stores the name on whichever button _selectedButton names. For a
                        ' non-empty id the Select Case has just set it, so this is the button
                        ' filled in this pass.
                        If tableId <> String.Empty Then
                            _selectedButton.AccessibleDescription = name
                            ' A second availability check for the same id. If it now fails, the
                            ' reader is closed and the whole form closes, ending the load with the
                            ' function's default False.
                            If IsProductAvailable(tableId) = False Then
                                cButtonDataReader.Close()
                                Me.Close()
                                Exit Function
                            End If
                        End If
                        ' Advances only for available rows, so the filled buttons stay contiguous
                        ' over the rows that qualified.
                        objCount += 1
                    End If
                End With
            End While

            ' The reader is closed so the shared session connection is free for other commands.
            cButtonDataReader.Close()
            Return True

        Catch ex As Exception
            ' Shows the message of what AppErrorDiagnostics.Capture returns for the exception and
            ' closes the form. The Finally then passes the same exception to Capture again, even
            ' if showing or closing throws.
            Try
                MessageBox.Show(AppErrorDiagnostics.Capture(ex).Message).ToString()
                Me.Close()
            Finally
                AppErrorDiagnostics.Capture(ex)
            End Try
        End Try

    End Function
    ''' <summary>
    ''' Makes the clicked button the one ConfirmButton_Click acts on. If the cast fails, the
    ''' captured message is shown and the form closes.
    ''' </summary>
    Private Sub MenuButton_Click(sender As Object, e As EventArgs) Handles MenuButton01.Click, MenuButton02.Click, MenuButton03.Click, MenuButton04.Click, MenuButton05.Click, MenuButton06.Click,
        MenuButton07.Click, MenuButton08.Click, MenuButton09.Click, MenuButton10.Click, MenuButton11.Click, MenuButton12.Click, MenuButton13.Click, MenuButton14.Click, MenuButton15.Click,
        MenuButton16.Click, MenuButton17.Click, MenuButton18.Click, MenuButton19.Click, MenuButton20.Click, MenuButton21.Click, MenuButton22.Click, MenuButton23.Click, MenuButton24.Click,
        MenuButton25.Click, MenuButton26.Click, MenuButton27.Click, MenuButton28.Click, MenuButton29.Click, MenuButton30.Click
        Try
            _selectedButton = CType(sender, Button)
        Catch ex As Exception
            Try
                MessageBox.Show(AppErrorDiagnostics.Capture(ex).Message).ToString()
                Me.Close()
            Finally
                AppErrorDiagnostics.Capture(ex)
            End Try
        End Try
    End Sub
    Private Sub MenuButton_LostFocus(sender As Object, e As EventArgs) Handles MenuButton01.LostFocus, MenuButton02.LostFocus, MenuButton03.LostFocus, MenuButton04.LostFocus, MenuButton05.LostFocus,
        MenuButton06.LostFocus, MenuButton07.LostFocus, MenuButton08.LostFocus, MenuButton09.LostFocus, MenuButton10.LostFocus, MenuButton11.LostFocus, MenuButton12.LostFocus,
        MenuButton13.LostFocus, MenuButton14.LostFocus, MenuButton15.LostFocus, MenuButton16.LostFocus, MenuButton17.LostFocus, MenuButton18.LostFocus, MenuButton19.LostFocus,
        MenuButton20.LostFocus, MenuButton21.LostFocus, MenuButton22.LostFocus, MenuButton23.LostFocus, MenuButton24.LostFocus, MenuButton25.LostFocus, MenuButton26.LostFocus,
        MenuButton27.LostFocus, MenuButton28.LostFocus, MenuButton29.LostFocus, MenuButton30.LostFocus
        ' Late-bound, because sender is Object and BackColor is resolved at run time. It restores
        ' whatever _selectedColor holds, which is the colour saved when a button last got focus.
        sender.BackColor = _selectedColor
    End Sub
    Private Sub MenuButton_GotFocus(sender As Object, e As EventArgs) Handles MenuButton01.GotFocus, MenuButton02.GotFocus, MenuButton03.GotFocus, MenuButton04.GotFocus, MenuButton05.GotFocus,
        MenuButton06.GotFocus, MenuButton07.GotFocus, MenuButton08.GotFocus, MenuButton09.GotFocus, MenuButton10.GotFocus, MenuButton11.GotFocus, MenuButton12.GotFocus,
        MenuButton13.GotFocus, MenuButton14.GotFocus, MenuButton15.GotFocus, MenuButton16.GotFocus, MenuButton17.GotFocus, MenuButton18.GotFocus, MenuButton19.GotFocus,
        MenuButton20.GotFocus, MenuButton21.GotFocus, MenuButton22.GotFocus, MenuButton23.GotFocus, MenuButton24.GotFocus, MenuButton25.GotFocus, MenuButton26.GotFocus,
        MenuButton27.GotFocus, MenuButton28.GotFocus, MenuButton29.GotFocus, MenuButton30.GotFocus
        Try

            ' The colour is saved before painting, so LostFocus can restore it and
            ' ConfirmButton_Click can test it. Saving after painting would record orange, and no
            ' button would then pass the Crimson check.
            _selectedColor = sender.BackColor
            sender.BackColor = Color.Orange
            ' Focus alone selects the button, so tabbing onto a button and then confirming acts on
            ' it without a click.
            _selectedButton = sender
        Catch ex As Exception
            Try
                MessageBox.Show(AppErrorDiagnostics.Capture(ex).Message).ToString()
                Me.Close()
            Finally
                AppErrorDiagnostics.Capture(ex)
            End Try
        End Try

    End Sub
    ''' <summary>
    ''' Returns True only when the id has a row in the sale's TableMap and no row in the sale's
    ''' Orders table with that id in tblCol3; every other path, errors included, leaves the default
    ''' False. An id in the map with one order row gives False, an id in the map with no orders
    ''' gives True, and an id missing from the map gives False without querying orders.
    ''' </summary>
    Public Function IsProductAvailable(ByVal tableId As String) As Boolean

        Dim cButtonDataReader As MySqlDataReader
        Dim cButtonCommand As New MySqlCommand

        Dim tillSettingsConn As New MySqlConnection
        Dim isInTableMap As Boolean = False

        Try
            ' Opens a fresh connection from AppConfig.ConnectionString2 on every call and closes
            ' it on each exit path, so calling this in a loop opens one connection per row.
            tillSettingsConn = New MySqlConnection(AppConfig.ConnectionString2)
            tillSettingsConn.Open()
            ' The id goes in as a parameter, while the table name is still joined from the sale
            ' number, as in LoadAreaButtons.
            cButtonCommand = New MySqlCommand("select * from tbl" & AppContext.Current.Session.Session._saleNumber & "TableMap" & " where tblCol1 = @tableId", tillSettingsConn)
            cButtonCommand.Parameters.AddWithValue("@tableId", tableId)
            cButtonDataReader = cButtonCommand.ExecuteReader()

            ' Any matching row is enough. The result is set True here and may be turned back to
            ' False by the orders check.
            If cButtonDataReader.HasRows Then
                cButtonDataReader.Close()
                IsProductAvailable = True
                isInTableMap = True
            End If

            cButtonDataReader.Close()
            If isInTableMap Then

                ' The same sale number picks the orders table, so sale number 7 gives tbl7Orders,
                ' and the match is on tblCol3.
                cButtonCommand = New MySqlCommand("select * from tbl" & AppContext.Current.Session.Session._saleNumber & "Orders" & " where tblCol3 = @tableId", tillSettingsConn)
                cButtonCommand.Parameters.AddWithValue("@tableId", tableId)
                cButtonDataReader = cButtonCommand.ExecuteReader()

                If cButtonDataReader.HasRows Then
                    cButtonDataReader.Close()
                    tillSettingsConn.Close()
                    IsProductAvailable = False
                    Exit Function
                End If
                cButtonDataReader.Close()

            End If

            tillSettingsConn.Close()
            Exit Function
        Catch ex As Exception
            ' On error the connection is closed, the captured message shown and the form closed.
            ' The function returns False, so callers treat the id as unavailable.
            Try
                tillSettingsConn.Close()
                MessageBox.Show(AppErrorDiagnostics.Capture(ex).Message).ToString()
                Close()
            Finally
                AppErrorDiagnostics.Capture(ex)
            End Try
        End Try

    End Function
    ''' <summary>
    ''' Carries out the choice in order: it checks availability again and requires the focus-time
    ''' colour to be Crimson with the button enabled. Only then does it set up a dine-in table order
    ''' and load it.
    ''' </summary>
    Private Sub ConfirmButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConfirmButton.Click

        ' Returns unless the button is both enabled and visible, so a call while it is hidden or
        ' disabled does nothing.
        If Not ConfirmButton.Enabled Or Not ConfirmButton.Visible Then Exit Sub

        If _selectedButton IsNot Nothing Then

            ' The id may have gained an order since the buttons loaded, in which case the form
            ' closes without starting an order. Tag is Object and reaches the String parameter
            ' through implicit conversion.
            If Not IsProductAvailable(_selectedButton.Tag) Then
                Me.Close()
                Exit Sub
            End If

            ' Reads as: proceed only when _selectedColor is Crimson and the button is enabled.
            ' Before any button has had focus, _selectedColor is Nothing, which CType turns into
            ' an empty Color; that is not Crimson, so nothing happens.
            If Not (CType(_selectedColor, Color) <> Color.Crimson Or Not _selectedButton.Enabled) Then

                ' State and mode are set before LoadOrderDetails, which receives CurrentState as
                ' an argument.
                AppContext.Current.MainInstance.CurrentState = TransactionKind.TableOrder
                AppContext.Current.Session.Mode2 = OrderMode.DineIn

                ' The button's Tag, the id from the map, becomes the session's TerminalId, which
                ' is then passed to LoadOrderDetails as .TerminalId.
                AppContext.Current.Session.Session.TerminalId = CStr(_selectedButton.Tag)

                With AppContext.Current.Session.Session
                    ' Reset so that it is True only after this load succeeds.
                    _isOrderPlaced = False
                    If Not .LoadOrderDetails(._saleNumber, .TerminalId, AppContext.Current.MainInstance.CurrentState, .KeyValue, .[Operator], .Header, .Footer, .Reference, .Comment, .Attachment, .Location2, .Folder, .Department, .Notes, ._barcode, ._remarkOne, String.Empty, .Interest, .Term, .Plan, .Schedule, .Cap, .Auditor, .Floor, .Ceiling, .Spread, .Premium, .Penalty, .Bonus, .Commission, .Fare, .Charge, .Supervisor, .ClosureNote, .ArchiveNote, .ShippingAddress, .Destination, _exitAfterSelection, False) Then
                        ' On failure the state set above goes back to None. The form stays open
                        ' for another choice unless _exitAfterSelection asks it to close.
                        AppContext.Current.MainInstance.CurrentState = TransactionKind.None
                        If _exitAfterSelection Then Me.Close()
                        Exit Sub
                    End If
                    _isOrderPlaced = True
                End With
                If _isOrderPlaced Then
                    ' Sets StopShifts on the shared shift state, then closes the form, which
                    ' FormClosed then disposes.
                    AppContext.Current.ShiftState.StopShifts = True
                    Me.Close()
                End If
            End If
        End If

    End Sub
End Class
