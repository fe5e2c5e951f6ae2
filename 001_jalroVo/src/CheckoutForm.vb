' Runs a checkout dialog: it loads the item catalogue from MySQL into ItemsGrid, recalculates the
' order total whenever a grid cell changes, and writes the tendered amount and remaining balance
' back to the active ReportForm. On the close path it can also print receipts through
' ReceiptPrinter. The first Shown event does the loading and then sets LineFlag, which enables the
' total recalculation in CellValueChanged. OrderTotal is the state shared by the recalculation,
' the cancel path and the total label. HouseLoaded stops the grid from being filled again when a
' hidden form is shown again.
Imports MySql.Data.MySqlClient
Imports System.Drawing.Printing

Public NotInheritable Class CheckoutForm
    Private myConnectionFoodCourt As New MySqlConnection
    Dim FoodCourtadap As New MySqlDataAdapter
    ''' <summary>
    ''' Reused as the loop counter of the total recalculation, so it holds no meaning between
    ''' events.
    ''' </summary>
    Private RowIndex As Integer
    Private clsCustomOrders As New ReceiptPrinter
    ''' <summary>
    ''' Starts as the session's printer name. It is replaced by the dialog's choice when the print
    ''' mode is "3".
    ''' </summary>
    Private tPrinterSelected As String
    ''' <summary>
    ''' Checked at the start of Shown. Set when loading or HandleActivated catches an error.
    ''' </summary>
    Public CloseRequested As Boolean
    Public SelectedRecordId As Integer
    Public RecordBindings As BindingSource = New BindingSource
    Private cndlBillno As TextBox
    Private ItemPrice As Double
    Private ItemNetPrice As Double
    Private Quantity As Integer
    ''' <summary>
    ''' Rebuilt from zero on every recalculation by summing the value column of all rows.
    ''' </summary>
    Private OrderTotal As Double
    ''' <summary>
    ''' Stays False until the first load has filled and styled the grid, so CellValueChanged skips
    ''' recalculation until then.
    ''' </summary>
    Private LineFlag As Boolean
    Private ReceiptTotal As Double
    ''' <summary>
    ''' One-time guard. Because the cancel path hides the form instead of closing it, a later Shown
    ''' must not insert the catalogue rows a second time.
    ''' </summary>
    Private HouseLoaded As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub CheckoutForm_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
        AppConfig.CurrentUser = AppContext.Current.ActiveReportForm()
    End Sub
    Private Sub CheckoutForm_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' The connection can still be open here if an error on the load path skipped the Close
        ' call after reading.
        If myConnectionFoodCourt.State = ConnectionState.Open Then
            myConnectionFoodCourt.Close()
        End If
        MyBase.Dispose()
    End Sub

    Private Sub CheckoutForm_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        ' Turns the unshifted quote key into a Tab, so it moves focus instead of typing a
        ' character.
        If e.KeyCode = Keys.OemQuotes And e.Shift = False Then
            e.SuppressKeyPress = True
            SendKeys.Send("{TAB}")
        End If

        ' Inside a grid that has rows, Enter is only swallowed, so it neither moves to the next
        ' row nor falls through to the Tab rule below.
        If e.KeyCode = Keys.Enter And Me.ActiveControl Is Me.ItemsGrid And Me.ItemsGrid.RowCount > 0 Then
            e.SuppressKeyPress = True 'disable carriage return
            Exit Sub
        End If

        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            SendKeys.Send("{TAB}")
        End If

        If e.KeyCode = Keys.Escape Then
            ' Escape runs the full cancel logic, including the balance check, rather than simply
            ' closing the form.
            Me.CancelButton_Click(Me.CancelButton, Nothing)
        End If

        If e.KeyCode = Keys.F8 Then
            Me.VoidItemButton.Focus()
            ' F8 runs the same handler as the Close button, which starts the receipt printing
            ' path.
            Me.btnCndlAddItem_Click(Me.CloseButton, Nothing)
        End If

        If e.KeyCode = Keys.F2 Then
            TenderedAmountBox.Focus()
        End If
    End Sub

    Private Sub CheckoutForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
    End Sub

    Private Sub CheckoutForm_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        Dim cmd As New MySqlCommand
        If CloseRequested = True Then
            Me.Close()
        End If

        If HouseLoaded = False Then
            HouseLoaded = True
            Me.TenderedAmountBox.Value = AppContext.Current.ActiveReportForm().Total
            Dim DataReader As MySqlDataReader
            Dim iCount As Integer = 1
            Try
                myConnectionFoodCourt = New MySqlConnection(AppConfig.ConnectionString2)
                myConnectionFoodCourt.Open()
                ' The reader's column order must match the grid's column order used by Rows.Insert
                ' below.
                DataReader = New MySqlCommand("SELECT id, name, item, itemNET, vattp, vatrt FROM items", myConnectionFoodCourt).ExecuteReader
                While DataReader.Read
                    With DataReader
                        ' The two zeros fill columns 4 and 5, the quantity and value columns, for
                        ' each new row. Inserting at iCount - 1 keeps the rows in reader order.
                        Me.ItemsGrid.Rows.Insert(iCount - 1, .Item("id"), .Item("name"), .Item("item"), .Item("itemNET"), 0, 0, .Item("vattp"), .Item("vatrt"))
                        iCount = iCount + 1
                    End With
                End While
                ' Passing True skips the binding-source repositioning. Only the button states and
                ' the total label are refreshed.
                HandleActivated(True)

                myConnectionFoodCourt.Close()
            Catch myerror As MySqlException
                Try
                    Me.CloseRequested = True
                    TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(myerror, "S/Form S/Form_Shown", "RestaurantServicesForm", 90, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Server Error " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Finally
                    jalroVo.AppErrorDiagnostics.Capture(myerror, "S/Form S/Form_Shown", "RestaurantServicesForm", 92, String.Empty, String.Empty, String.Empty, -1L, False)
                End Try

            End Try
            Me.PanelPrefixLabel.Text = AppContext.Current.ActiveReportForm().Amount.ToString
            ' Column 5 is the subtotal column. It becomes editable only on id "1122" rows,
            ' starting from the first row.
            For iRows As Integer = 0 To ItemsGrid.RowCount - 1
                Dim intColumn As Integer = 5
                If ItemsGrid.Item("id", iRows).Value = "1122" Then
                    ItemsGrid.Item(intColumn, iRows).Style.BackColor = Color.Thistle
                    ItemsGrid.Item(intColumn, iRows).ReadOnly = False
                End If
            Next

            If ItemsGrid.RowCount > 0 Then
                ' Puts the cursor on column 4 of the first row, which the load filled with 0, so
                ' the user can start typing quantities at once.
                ItemsGrid.CurrentCell = ItemsGrid.Item(4, 0)
            End If

            LineFlag = True
        End If
    End Sub

    Private Sub CancelButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CancelButton.Click
        ' The tendered amount is written to the report form before the check below, so it is
        ' stored even when the check rejects it.
        Dim valueInsert As Double = Me.TenderedAmountBox.Value
        AppContext.Current.ActiveReportForm().Grid.AmountTendered = valueInsert

        ' Example: OrderTotal 50 with 60 tendered gives -10, so a warning is shown and the dialog
        ' stays open.
        If OrderTotal - valueInsert < 0 Then
            TimedMessageBox.ShowTimedMessageBox("Balance cannot be less than zero", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, 0)
            Me.TenderedAmountBox.Focus()
            Exit Sub
        End If

        If Me.CancelButton.Enabled Then
            ' The report form's input box and button are marked only when there is a positive
            ' order total. Example: a total of 50 with 20 tendered shows "30.00".
            If OrderTotal > 0 Then
                Dim House As ReportForm = AppContext.Current.ActiveReportForm()
                If Not House.InputBox Is Nothing Then
                    House.InputBox.Enabled = False
                    House.InputBox.Text = Format(OrderTotal - valueInsert, "N2")
                    House.InputBox.BackColor = Color.OrangeRed
                End If
                House.ActionButton49.BackColor = Color.OrangeRed
                House = Nothing
            End If
            ' Hide keeps the form, its grid and HouseLoaded alive for the next time it is shown.
            Me.Hide()
        End If
    End Sub

    Public Sub HandleActivated(ByVal DoNotReload As Boolean)
        Try
            If DoNotReload = False Then
                ' Moves RecordBindings to the first record whose "vatrt" equals SelectedRecordId.
                RecordBindings.Position = RecordBindings.Find("vatrt", SelectedRecordId)
            End If
            ' The three grid buttons are enabled only when the grid has at least one row.
            If Me.ItemsGrid.RowCount = 0 Then
                Me.VoidItemButton.Enabled = False
                Me.ModifyItemButton.Enabled = False
                Me.RemoveItemButton.Enabled = False
            Else
                Me.VoidItemButton.Enabled = True
                Me.ModifyItemButton.Enabled = True
                Me.RemoveItemButton.Enabled = True
            End If
            Me.TotalAmountLabel.Text = Format(OrderTotal, "C2")
        Catch myerror As Exception
            Try
                CloseRequested = True
                TimedMessageBox.ShowTimedMessageBox(
                    jalroVo.AppErrorDiagnostics.Capture(myerror, "S/Form LoadNewItem", "RestaurantServicesForm", 170, String.Empty, String.Empty, String.Empty, -1L, False).Message,
                    "Server Error " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                jalroVo.AppErrorDiagnostics.Capture(myerror, "S/Form LoadNewItem", "RestaurantServicesForm", 172, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Sub

    Private Sub btnCndlUpSrl_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ModifyItemButton.Click
        If Me.ModifyItemButton.Enabled Then
            ' Focus is set first because SendKeys delivers the arrow key to whichever control has
            ' focus.
            Me.ItemsGrid.Focus()
            SendKeys.Send("{UP}")
        End If
    End Sub

    Private Sub btnCndlDnSrl_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RemoveItemButton.Click
        If Me.RemoveItemButton.Enabled Then
            Me.ItemsGrid.Focus()
            SendKeys.Send("{DOWN}")
        End If
    End Sub

    Private Sub ItemsGrid_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) _
        Handles ItemsGrid.CellValueChanged
        RowIndex = 0
        OrderTotal = 0
        If LineFlag = True Then
            With ItemsGrid
                ' Works on the current cell, not on the cell given in e. Writing "0" here raises
                ' this event again, and that second call takes the numeric branch.
                Select Case Not IsNumeric(.CurrentCell.Value)
                    Case True
                        .CurrentCell.Value = "0"
                    Case Else
                        If Me.ItemsGrid.Columns.Item(e.ColumnIndex).Name.Equals("bill") = True Then
                            Quantity = .CurrentCell.Value
                            ' Negative quantities are clamped to 0. Values above 1000 need a Yes
                            ' answer, or they are also set to 0.
                            If Quantity < 0 Then
                                Quantity = 0
                            End If
                            If Quantity > 1000 Then
                                Select Case TimedMessageBox.ShowTimedMessageBox("Quantity is very large. Continue?", "Warning",
                                                           MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0)
                                    Case DialogResult.No
                                        Quantity = 0
                                End Select
                            End If
                            ' Writing the normalised value back raises this event again, and that
                            ' nested call recalculates the total as well.
                            .CurrentCell.Value = Format(Quantity, "0")
                            ' Only rows with id "1111" get their value computed from quantity
                            ' times line net. For example, 3 × 2.50 gives 7.50. Other rows keep
                            ' whatever value they already hold.
                            If Me.ItemsGrid.Item("id", .CurrentCell.RowIndex).Value = "1111" Then
                                Me.ItemsGrid.Item("DataGridViewTextBoxColumn23Value", .CurrentCell.RowIndex).Value =
                                    Me.ItemsGrid.Item("bill", .CurrentCell.RowIndex).Value *
                                    Me.ItemsGrid.Item("DataGridViewTextBoxColumn23itemLineNet", .CurrentCell.RowIndex).Value
                            End If
                        End If
                End Select

                RowIndex = 0
                OrderTotal = 0
                For RowIndex = 0 To Me.ItemsGrid.RowCount - 1
                    ' Each row's quantity cell turns green when its value is positive. The same
                    ' value is added to OrderTotal.
                    If Me.ItemsGrid.Item("DataGridViewTextBoxColumn23Value", RowIndex).Value > 0 Then
                        Me.ItemsGrid.Item("bill", RowIndex).Style.BackColor = Color.LightGreen
                    Else
                        Me.ItemsGrid.Item("bill", RowIndex).Style.BackColor = Color.White
                    End If
                    OrderTotal += Me.ItemsGrid.Item("DataGridViewTextBoxColumn23Value", RowIndex).Value
                Next
            End With
            TotalAmountLabel.Text = Format(OrderTotal, "C2")
        End If
    End Sub

    Private Sub btnCndlAddItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CloseButton.Click
        If Me.CloseButton.Enabled Then
            ' The form closes only when NewItem returns False, which happens after a failed print
            ' call or a caught error.
            If Not NewItem() Then
                Me.Close()
            End If
        End If
    End Sub

    Private Shadows Function NewItem() As Boolean
        Try
            Dim result As MainForm3 = AppContext.Current.ActiveMainForm()
            tPrinterSelected = result.SessionText039
            ' Print mode: "1" prints without asking, "2" asks first, and "3" first asks for a
            ' printer. Any other value skips printing and returns True.
            If result.SessionText038 = "1" Or result.SessionText038 = "2" Or result.SessionText038 = "3" Then
                If result.SessionText038 = "2" AndAlso TimedMessageBox.ShowTimedMessageBox("Do you want to print a receipt?", "Question",
                                                  MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) = DialogResult.No Then
                    Return True
                End If
                If result.SessionText038 = "3" Then
                    If Me.PrinterDialog.ShowDialog(Me) = DialogResult.OK Then
                        tPrinterSelected = Me.PrinterDialog.PrinterSettings.PrinterName
                    Else
                        Return True
                    End If
                End If
                Do
                    ' Prints SessionCode005 copies per round. A count of 0 prints nothing.
                    ' Printing happens only when SessionText040 starts with "1111".
                    For iCopy As Byte = 1 To result.SessionCode005
                        If Strings.Left(result.SessionText040, 4) = "1111" AndAlso
                           Not clsCustomOrders.CustomOrderLoadedEx(result.SessionText040, tPrinterSelected, Me.ItemsGrid) Then
                            Return False
                        End If
                    Next
                Loop While result.SessionText037 = "1" AndAlso
                    TimedMessageBox.ShowTimedMessageBox("Print another copy?", "Print",
                                                        MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) = DialogResult.Yes
            End If

            result = Nothing
            Return True
        Catch myerror As Exception
            Try
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(myerror, "S/Form NewItem", "RestaurantServicesForm", 366, String.Empty, String.Empty, String.Empty, -1L, False).Message,
                                  "Server Error " + Err.Number.ToString,
                                  MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Me.Close()
            Finally
                jalroVo.AppErrorDiagnostics.Capture(myerror, "S/Form NewItem", "RestaurantServicesForm", 369, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
            Return False
        End Try
    End Function

#Region "Routine supporting validation of data entry"
    Private Sub SelectText(ByVal sender As Object, ByVal e As EventArgs) Handles TenderedAmountBox.GotFocus
        ' Selecting all of the text on focus makes the first keystroke replace the old amount.
        sender.Select(0, Len(sender.Text))
    End Sub
    Private Sub txtNumericDP(ByVal sender As Object, ByVal e As EventArgs) Handles TenderedAmountBox.Leave
        ' Replaces non-numeric input with "0" when focus leaves the box, so later reads of the
        ' value have a number to use.
        If Not IsNumeric(sender.Text) Then sender.Text = "0"
    End Sub
#End Region
End Class
