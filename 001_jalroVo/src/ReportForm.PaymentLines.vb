' Loads the summed amounts of 'Receipts' sales for the current Amount, grouped by payment method,
' from MySQL, and shows them on up to seven rows of one button and three text boxes each. It also
' handles the clicks that pick which entry box is active. LoadPrices writes query rows into
' Grid.LineItems and RunningTotal, then reads the grid back to configure controls, so the grid
' carries data from the query to the UI. Grid row n always maps to the same button, entry box,
' amount box and negated-amount box, and the ActionButton2, 3 and 6 click handlers use that
' mapping to set FocusedBox. The settings setReasons and setCountType, together with _currentMode,
' decide whether entry boxes are prefilled and locked and whether the amount boxes are hidden. The
' remaining handlers close the form when ValidateReport or RunPrintJob returns False.
Partial Public NotInheritable Class ReportForm
    Inherits Form


    ''' <summary>
    ''' Returns True when the query has no rows or when setup completes. After an exception it
    ''' reports the error, closes the form and returns False, the Boolean default, because
    ''' LoadPrices is never assigned on that path.
    ''' </summary>
    Private Function LoadPrices() As Boolean

        Dim command = New MySql.Data.MySqlClient.MySqlCommand
        Dim methodName As String
        Dim lineAmount As Double
        ' Left as Nothing until ExecuteReader runs, which is why the Catch block tests it before
        ' closing.
        Dim reader As MySql.Data.MySqlClient.MySqlDataReader
        ' Given an object up front so that connection.Close in the Catch block has something to
        ' close even if the failure comes before the real connection is created.
        Dim connection As New MySql.Data.MySqlClient.MySqlConnection
        Dim row As MySql.Data.MySqlClient.MySqlDataReader

        Try

            connection = New MySql.Data.MySqlClient.MySqlConnection(AppConfig.ConnectionString)
            connection.Open()

            ' Produces one result row per method. Because of the inner join, each sale adds its
            ' amount once for every tblSaleslines row joined to it.
            command = New MySql.Data.MySqlClient.MySqlCommand("SELECT method, sum(tblSales.amount) as amount FROM tblSales INNER JOIN tblSaleslines ON tblSales.id = tblSaleslines.saleid WHERE (tblSales.type='Receipts' AND receipt=@receipt) GROUP BY method", connection)
            ' Amount is sent as an invariant-culture string, so the decimal separator is always a
            ' dot whatever the user's locale; for example, 12.5 becomes "12.5".
            command.Parameters.AddWithValue("@receipt", Amount.ToString(System.Globalization.CultureInfo.InvariantCulture))
            reader = command.ExecuteReader

            ' With no rows the method returns True without touching the grid, the total label or
            ' any controls, so they keep their earlier contents.
            If reader.HasRows = False Then

                reader.Close() : connection.Close() : Return True

            End If

            Do While reader.Read = True

                ' row is only a second reference to reader; setting it to Nothing later does not
                ' close the reader.
                row = reader

                ' Tested before writing, so the highest index filled is 14. _rowIndex starts from
                ' whatever value the field holds on entry.
                If _rowIndex = 15 Then Exit Do

                Grid.LineItems(_rowIndex, 0) = row.Item("method")
                Grid.LineItems(_rowIndex, 1) = row.Item("amount")
                ' RunningTotal is added to and not reset here, so any earlier value carries into
                ' the displayed total.
                RunningTotal += row.Item("amount")
                _rowIndex += 1

                row = Nothing

            Loop

            reader.Close() : connection.Close()

            ' For example, a total of 1234.5 is shown as "1234.50".
            InfoLabel43.Text = Format(RunningTotal, "0.00")

            ' Nothing resets the field to its type's default before the For loop reuses it as its
            ' counter.
            _rowIndex = Nothing

            ' Walks every grid row, but only indexes 0 to 6 have a Case, so rows read beyond the
            ' seventh get no controls.
            For _rowIndex = 0 To Grid.LineItems.GetUpperBound(0)

                methodName = String.Empty
                ' A Nothing cell gives methodName Nothing, which VB's = treats as equal to
                ' String.Empty, so unfilled rows are skipped by Continue For; a Nothing amount
                ' converts to 0.
                methodName = Grid.LineItems(_rowIndex, 0) : lineAmount = Grid.LineItems(_rowIndex, 1)

                ' Case numbers are 1-based: grid index 0 drives ActionButton2 with entry box
                ' InputBox12, amount box InputBox25 and negated box InputBox33. Each later case
                ' repeats the same steps with its own controls.
                Select Case _rowIndex + 1

                    Case 1

                        If methodName = String.Empty Then Continue For
                        ActionButton2.Visible = True : ActionButton2.Tag = methodName : ActionButton2.Text = methodName
                        InputBox12.Visible = True
                        InputBox25.Visible = True : InputBox33.Visible = True
                        ' The amount box shows the sum and the second box shows its negation; for
                        ' example, 125.5 gives "125.50" and "-125.50".
                        InputBox25.Text = Format(lineAmount, "0.00") : InputBox33.Text = Format(lineAmount * -1, "0.00")
                        ' A single-line If covers every statement after Then, so prefilling the
                        ' entry box and zeroing the negated box both depend on setReasons being
                        ' "No".
                        If AppContext.Current.GetSettings().setReasons = "No" Then InputBox12.Text = Format(lineAmount, "0.00") : InputBox33.Text = "0.00"
                        ' GROUP BY method yields at most one Bank Deposit row, so InputBox is
                        ' pointed at that row's entry box. InputBox keeps its previous reference
                        ' when no such row exists.
                        If methodName = "Bank Deposit" Then ActionButton2.Text = "Bank Deposit" : InputBox = InputBox12
                        If methodName = "Cash Drop" Then ActionButton2.Text = "Cash Drop"
                        ' Money In is the one method whose caption differs from its stored name.
                        If methodName = "Money In" Then ActionButton2.Text = "Money-In"
                        If methodName = "Change" Then ActionButton2.Text = "Change"

                    Case 2

                        If methodName = String.Empty Then Continue For
                        ActionButton3.Visible = True : ActionButton3.Tag = methodName : ActionButton3.Text = methodName
                        InputBox4.Visible = True
                        InputBox29.Visible = True : InputBox37.Visible = True
                        InputBox29.Text = Format(lineAmount, "0.00") : InputBox37.Text = Format(lineAmount * -1, "0.00")
                        If AppContext.Current.GetSettings().setReasons = "No" Then InputBox4.Text = Format(lineAmount, "0.00") : InputBox37.Text = "0.00"
                        If methodName = "Bank Deposit" Then ActionButton3.Text = "Bank Deposit" : InputBox = InputBox4
                        If methodName = "Cash Drop" Then ActionButton3.Text = "Cash Drop"
                        If methodName = "Money In" Then ActionButton3.Text = "Money-In"
                        If methodName = "Change" Then ActionButton3.Text = "Change"

                    Case 3

                        If methodName = String.Empty Then Continue For
                        ActionButton6.Visible = True : ActionButton6.Tag = methodName : ActionButton6.Text = methodName
                        InputBox5.Visible = True
                        InputBox28.Visible = True : InputBox36.Visible = True
                        InputBox28.Text = Format(lineAmount, "0.00") : InputBox36.Text = Format(lineAmount * -1, "0.00")
                        If AppContext.Current.GetSettings().setReasons = "No" Then InputBox5.Text = Format(lineAmount, "0.00") : InputBox36.Text = "0.00"
                        If methodName = "Bank Deposit" Then ActionButton6.Text = "Bank Deposit" : InputBox = InputBox5
                        If methodName = "Cash Drop" Then ActionButton6.Text = "Cash Drop"
                        If methodName = "Money In" Then ActionButton6.Text = "Money-In"
                        If methodName = "Change" Then ActionButton6.Text = "Change"

                    Case 4

                        If methodName = String.Empty Then Continue For
                        ActionButton8.Visible = True : ActionButton8.Tag = methodName : ActionButton8.Text = methodName
                        InputBox7.Visible = True
                        InputBox27.Visible = True : InputBox35.Visible = True
                        InputBox27.Text = Format(lineAmount, "0.00") : InputBox35.Text = Format(lineAmount * -1, "0.00")
                        If AppContext.Current.GetSettings().setReasons = "No" Then InputBox7.Text = Format(lineAmount, "0.00") : InputBox35.Text = "0.00"
                        If methodName = "Bank Deposit" Then ActionButton8.Text = "Bank Deposit" : InputBox = InputBox7
                        If methodName = "Cash Drop" Then ActionButton8.Text = "Cash Drop"
                        If methodName = "Money In" Then ActionButton8.Text = "Money-In"
                        If methodName = "Change" Then ActionButton8.Text = "Change"

                    Case 5

                        If methodName = String.Empty Then Continue For
                        ActionButton10.Visible = True : ActionButton10.Tag = methodName : ActionButton10.Text = methodName
                        InputBox9.Visible = True
                        InputBox26.Visible = True : InputBox34.Visible = True
                        InputBox26.Text = Format(lineAmount, "0.00") : InputBox34.Text = Format(lineAmount * -1, "0.00")
                        If AppContext.Current.GetSettings().setReasons = "No" Then InputBox9.Text = Format(lineAmount, "0.00") : InputBox34.Text = "0.00"
                        If methodName = "Bank Deposit" Then ActionButton10.Text = "Bank Deposit" : InputBox = InputBox9
                        If methodName = "Cash Drop" Then ActionButton10.Text = "Cash Drop"
                        If methodName = "Money In" Then ActionButton10.Text = "Money-In"
                        If methodName = "Change" Then ActionButton10.Text = "Change"

                    Case 6

                        If methodName = String.Empty Then Continue For
                        ActionButton14.Visible = True : ActionButton14.Tag = methodName : ActionButton14.Text = methodName
                        InputBox15.Visible = True
                        InputBox24.Visible = True : InputBox32.Visible = True
                        InputBox24.Text = Format(lineAmount, "0.00") : InputBox32.Text = Format(lineAmount * -1, "0.00")
                        If AppContext.Current.GetSettings().setReasons = "No" Then InputBox15.Text = Format(lineAmount, "0.00") : InputBox32.Text = "0.00"
                        If methodName = "Bank Deposit" Then ActionButton14.Text = "Bank Deposit" : InputBox = InputBox15
                        If methodName = "Cash Drop" Then ActionButton14.Text = "Cash Drop"
                        If methodName = "Money In" Then ActionButton14.Text = "Money-In"
                        If methodName = "Change" Then ActionButton14.Text = "Change"

                    Case 7

                        If methodName = String.Empty Then Continue For
                        ActionButton16.Visible = True : ActionButton16.Tag = methodName : ActionButton16.Text = methodName
                        InputBox17.Visible = True
                        InputBox23.Visible = True : InputBox31.Visible = True
                        InputBox23.Text = Format(lineAmount, "0.00") : InputBox31.Text = Format(lineAmount * -1, "0.00")
                        If AppContext.Current.GetSettings().setReasons = "No" Then InputBox17.Text = Format(lineAmount, "0.00") : InputBox31.Text = "0.00"
                        If methodName = "Bank Deposit" Then ActionButton16.Text = "Bank Deposit" : InputBox = InputBox17
                        If methodName = "Cash Drop" Then ActionButton16.Text = "Cash Drop"
                        If methodName = "Money In" Then ActionButton16.Text = "Money-In"
                        If methodName = "Change" Then ActionButton16.Text = "Change"

                End Select

            Next

            ' When the count type setting or _currentMode is "1", every amount and negated box and
            ' both total labels are hidden, leaving only the buttons and entry boxes.
            If AppContext.Current.GetSettings().setCountType = "1" Or _currentMode = "1" Then
                InputBox25.Visible = False : InputBox29.Visible = False
                InputBox28.Visible = False : InputBox27.Visible = False
                InputBox26.Visible = False : InputBox24.Visible = False
                InputBox23.Visible = False : InputBox33.Visible = False
                InputBox37.Visible = False : InputBox36.Visible = False
                InputBox35.Visible = False : InputBox34.Visible = False
                InputBox32.Visible = False : InputBox31.Visible = False
                InfoLabel43.Visible = False : InfoLabel39.Visible = False
            End If

            ' Runs after InfoLabel43 was formatted, so InfoLabel13 receives the current total. The
            ' entry boxes it locks were already prefilled row by row under the same setting.
            If AppContext.Current.GetSettings().setReasons = "No" Then
                InputBox12.Enabled = False : InputBox4.Enabled = False
                InputBox5.Enabled = False : InputBox7.Enabled = False
                InputBox9.Enabled = False : InputBox15.Enabled = False
                InputBox17.Enabled = False : InfoLabel13.Text = InfoLabel43.Text
            End If

            LoadPrices = True

        Catch ex As Exception
            ' The reader may be Nothing if the failure came before ExecuteReader.
            If reader IsNot Nothing Then reader.Close()
            connection.Close()
            Try
                ' Shows the diagnostic message with Err.Number in the caption, then closes the
                ' form.
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, "J51:J135", "DEPO", 720, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error Code:" & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F) : Close()
            Finally
                ' Being in Finally, this second capture, with a different number, runs even if
                ' showing the message box throws.
                jalroVo.AppErrorDiagnostics.Capture(ex, "J51:J135", "DEPO", 723, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try

    End Function


    ''' <summary>
    ''' Makes InputBox12, row 1's entry box, the active one. It is stored in FocusedBox and painted
    ''' WhiteSmoke while the other entry boxes and InputBox18 turn LightGoldenrodYellow, then given
    ''' focus.
    ''' </summary>
    Private Sub OnItem1Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActionButton2.Click

        FocusedBox = InputBox12

        InputBox12.BackColor = Color.WhiteSmoke
        InputBox4.BackColor = Color.LightGoldenrodYellow
        InputBox5.BackColor = Color.LightGoldenrodYellow
        InputBox7.BackColor = Color.LightGoldenrodYellow
        InputBox9.BackColor = Color.LightGoldenrodYellow
        InputBox15.BackColor = Color.LightGoldenrodYellow
        InputBox17.BackColor = Color.LightGoldenrodYellow
        InputBox18.BackColor = Color.LightGoldenrodYellow

        InputBox12.Focus()

    End Sub

    ''' <summary>
    ''' Same pattern for row 2: InputBox4 becomes FocusedBox and the only WhiteSmoke box.
    ''' </summary>
    Private Sub OnItem2Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActionButton3.Click

        FocusedBox = InputBox4

        InputBox4.BackColor = Color.WhiteSmoke
        InputBox12.BackColor = Color.LightGoldenrodYellow
        InputBox5.BackColor = Color.LightGoldenrodYellow
        InputBox7.BackColor = Color.LightGoldenrodYellow
        InputBox9.BackColor = Color.LightGoldenrodYellow
        InputBox15.BackColor = Color.LightGoldenrodYellow
        InputBox17.BackColor = Color.LightGoldenrodYellow
        InputBox18.BackColor = Color.LightGoldenrodYellow

        InputBox4.Focus()

    End Sub

    ''' <summary>
    ''' Closes the form as soon as ValidateReport returns False.
    ''' </summary>
    Private Sub OnStartupCheck(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If ValidateReport() = False Then Close()

    End Sub

    ''' <summary>
    ''' Runs the print job for the fixed code "Money In" with an empty label, and closes the form if
    ''' it returns False.
    ''' </summary>
    Private Sub OnValidateClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If RunPrintJob("Money In", String.Empty) = False Then Close()

    End Sub

    Private Sub OnSelectClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Cleared first, so a code left from an earlier selection cannot start a print job when
        ' SelectedCode is still empty after the dialog.
        SelectedCode = String.Empty
        ' ShowDialog is modal, so the check below runs only after the selection form closes.
        AppContext.Current.SelectionForm().ShowDialog()

        ' An empty SelectedCode, for example after the dialog is closed without a choice, leaves
        ' the form as it is.
        If SelectedCode <> String.Empty Then
            If RunPrintJob(SelectedCode, SelectedLabel) = False Then Close()
        End If

    End Sub

    ''' <summary>
    ''' Same pattern for row 3: InputBox5 becomes FocusedBox, is highlighted and receives focus.
    ''' </summary>
    Private Sub OnItem3Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActionButton6.Click

        FocusedBox = InputBox5

        InputBox5.BackColor = Color.WhiteSmoke
        InputBox12.BackColor = Color.LightGoldenrodYellow
        InputBox4.BackColor = Color.LightGoldenrodYellow
        InputBox7.BackColor = Color.LightGoldenrodYellow
        InputBox9.BackColor = Color.LightGoldenrodYellow
        InputBox15.BackColor = Color.LightGoldenrodYellow
        InputBox17.BackColor = Color.LightGoldenrodYellow
        InputBox18.BackColor = Color.LightGoldenrodYellow

        InputBox5.Focus()

    End Sub


End Class
