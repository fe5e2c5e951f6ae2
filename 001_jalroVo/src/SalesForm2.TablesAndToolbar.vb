' Loads restaurant tables and seats from MySQL into the form's Grid and Labels arrays, and handles
' the sales toolbar: cover-printing toggle, driver, options and customer dialogs, checkout, row
' highlighting and filter prompts. LoadOrderRows walks Table_Setup on the shared Connection and,
' for each table, queries its latest matching order on a second connection to fill the amount
' column. LoadItemRows fills seat labels in the same way. OnCheckoutClick shows the payment
' dialog, branches on AppContext.Current.PrnType.CurrentState and OrderType, may print through
' RunPrintJob and then locks the navigation buttons. Handlers share state through Session,
' AppContext.Current and form fields such as Category, Mode2 and IsAuthenticated, and loader or
' print errors are reported through AppErrorDiagnostics before the form closes.
Imports MySql.Data.MySqlClient

Partial Public NotInheritable Class SalesForm2
    Inherits Form

    ''' <summary>
    ''' Returns True after filling Grid, including when no tables exist. On an exception it reports
    ''' the error, closes the form and falls off the end, so the function returns the default False.
    ''' </summary>
    Private Function LoadOrderRows() As Boolean
        Dim rowIndex As Single
        Dim applst As New MySqlCommand
        Dim cmd As New MySqlCommand
        Dim GetTables As MySqlDataReader = Nothing
        ' This second connection carries the per-table order query, because the outer reader keeps
        ' Connection busy and a MySqlConnection allows only one open reader at a time.
        Dim SEconnection As New MySqlConnection
        Try
            SEconnection = New MySqlConnection(AppConfig.ConnectionString)
            SEconnection.Open()
            ' Rows come back in Table_Orderno order, so Grid rows follow that order. The
            ' restaurant filter is taken from Session.DocumentType.
            cmd = New MySqlCommand("SELECT * FROM Table_Setup " & " where Restaurant_ID = @RestaurantID order by Table_Orderno", Connection)
            cmd.Parameters.AddWithValue("@RestaurantID", Session.DocumentType)
            GetTables = cmd.ExecuteReader
            ' With no tables, both resources are released and Grid is left untouched.
            If GetTables.HasRows = False Then
                GetTables.Close()
                SEconnection.Close()
                Return True
            End If
            Do While GetTables.Read
                With GetTables
                    Dim CustomerOrderFor As String = "F"
                    Dim customerTotal As Integer = !CustomerTotal
                    Dim tableid As String = !Table_ID
                    Dim tableNo As String = !Table_No
                    ' Picks the newest order for this table (highest Order_ID, one row) with
                    ' Order_Notprinted = 100 and Order_Status = 10. Unlike the outer query, this
                    ' one filters by Session.SiteCode.
                    Dim findLastOrdertable As New MySqlCommand("Select * from `Order` " _
                                                                                    & "where Order_Tableno = @TableNo and Order_Notprinted = 100 and " _
                                                                                    & "  Restaurant_ID = @SiteCode and Order_Status = 10 order by Order_ID Desc Limit 1", SEconnection)
                    findLastOrdertable.Parameters.AddWithValue("@TableNo", !Table_No)
                    findLastOrdertable.Parameters.AddWithValue("@SiteCode", Session.SiteCode)
                    Dim lastOrderread As MySqlDataReader = findLastOrdertable.ExecuteReader
                    If lastOrderread.HasRows Then
                        Do While lastOrderread.Read
                            ' A "£" DiscountMode shows the cash amount, and any other mode shows
                            ' the card amount. "F" gives fixed two decimals, so 12.5 becomes
                            ' "12.50".
                            If Session.DiscountMode = "£" Then
                                CustomerOrderFor = Format(lastOrderread!CashAmount, "F")
                            Else
                                CustomerOrderFor = Format(lastOrderread!CardAmount, "F")
                            End If
                        Loop
                    Else
                        ' "-" marks a table with no matching open order, which replaces the
                        ' initial "F".
                        CustomerOrderFor = "-"
                    End If
                    ' The reader must be closed before the next loop pass runs ExecuteReader on
                    ' SEconnection again.
                    lastOrderread.Close()
                    ' Grid row layout: 0 id, 1 number, 2 description, 3 icon, 4 order number, 5
                    ' amount text, 6 order id, 7 customer total, 8 staff discount, 9–12 starters,
                    ' main dishes, soups and rice.
                    Grid(rowIndex, 0) = !Table_ID
                    Grid(rowIndex, 1) = !Table_No
                    Grid(rowIndex, 2) = !Table_Decription
                    Grid(rowIndex, 3) = !Table_Icon
                    Grid(rowIndex, 4) = !Table_OrderNo
                    Grid(rowIndex, 5) = CustomerOrderFor
                    Grid(rowIndex, 6) = !Order_ID
                    Grid(rowIndex, 7) = !CustomerTotal
                    Grid(rowIndex, 8) = !StaffDiscount
                    Grid(rowIndex, 9) = !Starters
                    Grid(rowIndex, 10) = !MainDishes
                    Grid(rowIndex, 11) = !Soups
                    Grid(rowIndex, 12) = !Rice
                    rowIndex += 1
                    ' Stops after 4999 tables, so rows 0 to 4998 are the most that can be written.
                    If rowIndex = 4999 Then
                        Exit Do
                    End If
                End With
            Loop
            GetTables.Close()
            SEconnection.Close()
            Return True
        Catch ex As Exception
            ' The reader may still be Nothing if ExecuteReader threw, hence the check before
            ' closing.
            If GetTables IsNot Nothing Then GetTables.Close()
            SEconnection.Close()
            Try
                ' The captured diagnostic's message is shown, and the form closes. The Finally
                ' block then captures the same exception again under a different code.
                MessageBox.Show(jalroVo.AppErrorDiagnostics.Capture(ex,
                            "LoadTables", NameOf(SalesForm2), 3701, "", "", "", -1L, False).Message).ToString()
                Me.Close()
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex,
                                "LoadTables", NameOf(SalesForm2), 3704, "", "", "", -1L, False)
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Copies Table_Seats rows (table id and seat) into Labels on the shared Connection, ordered by
    ''' Table_ID. It returns True on success; on failure it reports the error, closes the form and
    ''' returns the default False.
    ''' </summary>
    Private Function LoadItemRows() As Boolean
        Dim currentRowFound As New MySqlCommand
        Dim rowIndex As Single
        Dim getTableSeats As MySqlDataReader = Nothing
        Try
            Dim seatsCommand As New MySqlCommand("SELECT * FROM Table_Seats " & " where Restaurant_ID = @RestaurantID order by Table_ID", Connection)
            seatsCommand.Parameters.AddWithValue("@RestaurantID", Session.DocumentType)
            getTableSeats = seatsCommand.ExecuteReader
            ' No seats: the reader is closed and Labels keeps its previous contents.
            If getTableSeats.HasRows = False Then
                getTableSeats.Close()
                Return True
            End If
            Do While getTableSeats.Read
                With getTableSeats
                    If rowIndex = 50 Then Exit Do '' keep this as catches any possibility of the table seats being greater than the total tables stated when the program first started
                    Labels(rowIndex, 0) = ![Table_ID]
                    Labels(rowIndex, 1) = ![Table_Seat]
                    rowIndex += 1
                End With
            Loop
            getTableSeats.Close()
            Return True
        Catch ex As Exception
            ' Reader cleanup happens before reporting, so an error does not leave Connection
            ' holding an open reader.
            If getTableSeats IsNot Nothing Then getTableSeats.Close()
            Try
                MessageBox.Show(jalroVo.AppErrorDiagnostics.Capture(ex,
                            "LoadSeats", NameOf(SalesForm2), 3755, "", "", "", -1L, False).Message).ToString()
                Me.Close()
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex,
                                "LoadSeats", NameOf(SalesForm2), 3758, "", "", "", -1L, False)
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Copies order number, table, seat and table object from the sender through late-bound
    ''' members, then reopens PickerForm repeatedly. The loop ends when Category comes back empty
    ''' while Mode is not 2. Otherwise a Standard Mode2 applies the picked Category as a filter, and
    ''' PageSize counts the passes. This method never clears RefreshPending itself.
    ''' </summary>
    Private Sub PromptForEntries(sender As Object, e As System.EventArgs)
        Build = sender.orderno
        Branch = sender.table
        Revision = sender.seat
        Category2 = sender.TheTable
        ErrorMessage = ""
        StatusMessage = ""
        PageSize = 0
        RefreshPending = True
        Do While RefreshPending
            Dim picker As New PickerForm
            picker.ShowDialog()
            If Category = "" And Not Mode = 2 Then Exit Do
            If Not Mode = 2 Then
                If Mode2 = OrderMode.Standard Then
                    ApplyFilter(Category)
                End If
            End If
            PageSize = PageSize + 1
        Loop
    End Sub

    ''' <summary>
    ''' Flips cover printing. Off stores Session.Code "EN" with a Peru "PRINT COVERS" button, and on
    ''' stores "FR" with a PaleTurquoise "DON'T PRINT COVERS" button.
    ''' </summary>
    Private Sub OnToggleClick(sender As Object, e As System.EventArgs) Handles ToolButton20.Click
        If Not ReceiptPending Then
            If IsAuthenticated = True Then
                IsAuthenticated = False
                Session.Code = "EN"
                ToolButton20.Text = "PRINT COVERS"
                ToolButton20.BackColor = Color.Peru
            Else
                IsAuthenticated = True
                Session.Code = "FR"
                ToolButton20.Text = "DON'T PRINT COVERS"
                ToolButton20.BackColor = Color.PaleTurquoise
            End If
        End If
        ' ReceiptPending is not changed above, so exactly one of the two blocks runs. This one
        ' does the same flip and also records the matching takeaway-bill text in Session.Creator.
        If ReceiptPending Then
            If IsAuthenticated = True Then
                IsAuthenticated = False
                Session.Code = "EN"
                ToolButton20.Text = "PRINT COVERS"
                ToolButton20.BackColor = Color.Peru
                Session.Creator = "NEED ON TAKEAWAY BILLS"
                Exit Sub
            End If
            IsAuthenticated = True
            Session.Code = "FR"
            ToolButton20.Text = "DON'T PRINT COVERS"
            ToolButton20.BackColor = Color.PaleTurquoise
            Session.Creator = "DON'T NEED ON TAKEAWAY BILLS"
        End If
    End Sub

    ''' <summary>
    ''' The guard matters because OnCheckoutClick calls this handler directly, and the dialog then
    ''' opens only if ToolButton21 is still enabled and visible.
    ''' </summary>
    Private Sub OnOpenDialogClick(sender As Object, e As System.EventArgs) Handles ToolButton21.Click
        If Not Me.ToolButton21.Enabled Or Not Me.ToolButton21.Visible Then Exit Sub
        AppContext.Current.DriverList.ShowDialog()
    End Sub

    ''' <summary>
    ''' Runs the payment dialog, then rearranges the form for the resulting transaction state.
    ''' Unfinished or cancelled payments close the form. Express orders print and confirm straight
    ''' away. All other accepted states end with navigation locked.
    ''' </summary>
    Private Sub OnCheckoutClick(sender As Object, e As System.EventArgs) Handles ToolButton22.Click
        If Not Me.ToolButton22.Enabled Or Not Me.ToolButton22.Visible Then Exit Sub
        Me.CashButton.Enabled = False
        Me.CashButton.Visible = False
        Me.AutoRefreshTimer.Enabled = False
        Me.TotalAmountLbl.ForeColor = Color.Black
        Me.TotalAmountLbl.Text = " ITEM(S)  = "
        ' Set before the payment dialog so that a False value afterwards can be read as the dialog
        ' withdrawing the sale.
        AppContext.Current.PrnType._showReports = True
        AppContext.Current.PayingBill.ShowDialog()
        With AppContext.Current.PrnType
            ' And binds tighter than Or, so this reads as (state is none of the seven accepted
            ' kinds) Or (_showReports is False). For example, a Cash state with _showReports False
            ' still closes the form.
            If Not .CurrentState = TransactionKind.Cash And
                Not .CurrentState = TransactionKind.Card And
                Not .CurrentState = TransactionKind.Account And
                Not .CurrentState = TransactionKind.Voucher And
                Not .CurrentState = TransactionKind.Cheque And
                Not .CurrentState = TransactionKind.Split And
                Not .CurrentState = TransactionKind.Pending Or
                Not ._showReports Then
                With AppContext.Current.PrnType
                    ' Cancelled only sets RepeatMenu and keeps its state. Every other rejected
                    ' state is also reset to None, with report and statistics flags cleared.
                    If .CurrentState = TransactionKind.Cancelled Then
                        .RepeatMenu = True
                        Me.Close()
                        Exit Sub
                    End If
                    .RepeatMenu = True
                    ._showReports = False
                    ._showStatistics = False
                    .CurrentState = TransactionKind.None
                End With
                Me.Close()
                Exit Sub
            End If
            ''
            Dim customerScreen As CustomerDisplayForm = AppContext.Current.CustomerDisplay
            ' The customer display shows the same key value the waiting label uses.
            customerScreen.ShowBillImages.Text = Session.KeyValue
            customerScreen.ShowBillImages.Visible = True
            Select Case .CurrentState
                ' Cash and Account share one path: a waiting message, an optional note on
                ' ToolButton21, included details, a copied operator grade and a full sale-view
                ' refresh.
                Case TransactionKind.Cash, TransactionKind.Account
                    Me.TotalAmountLbl.Text = "ORDER " & Session.KeyValue & " PLEASE WAIT"
                    Me.TotalAmountLbl.ForeColor = Color.Black
                    Me.TotalAmountLbl.Font = FontFactory.CreateFont(Me, Me.TotalAmountLbl, "Arial", 14, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
                    ' When _remarkOne is non-empty, ToolButton21 becomes a disabled caption
                    ' showing _remarkTwo.
                    If Not Session._remarkOne = "" Then
                        Me.ToolButton21.Font = FontFactory.CreateFont(Me, Me.ToolButton21, "Tahoma", 11, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
                        Me.ToolButton21.Text = "MESSAGE: " & Session._remarkTwo
                        Me.ToolButton21.Enabled = False
                    End If
                    Session.IncludeDetails = True
                    Session.Operator2 = Session.Grade
                    Me.AutoRefresh = True
                    Me.IsCleared = True
                    Me.SaveButton.Visible = False
                    RefreshSaleView(True)
                ' A pending payment is laid out by order type. Only Table and Delivery refresh the
                ' sale view, and Express finishes the sale here.
                Case TransactionKind.Pending
                    Select Case Me.OrderType
                        Case OrderMode.Standard
                            Me.TotalAmountLbl.Text = "TABLE NO PLEASE " & Session.KeyValue & " PLEASE WAIT"
                            Me.TotalAmountLbl.ForeColor = Color.Black
                            Me.TotalAmountLbl.Font = FontFactory.CreateFont(Me, Me.TotalAmountLbl, "Arial", 22, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
                            Me.CashButton.Enabled = True
                            Me.CashButton.Visible = True
                        Case OrderMode.Table
                            Me.TotalAmountLbl.Text = "TABLE NO: " & Session.KeyValue & " PLEASE WAIT"
                            Me.TotalAmountLbl.ForeColor = Color.Black
                            Me.TotalAmountLbl.Font = FontFactory.CreateFont(Me, Me.TotalAmountLbl, "Arial", 14, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
                            If Not Session._remarkOne = "" Then
                                Me.ToolButton21.Font = FontFactory.CreateFont(Me, Me.ToolButton21, "Tahoma", 11, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
                                Me.ToolButton21.Text = "MESSAGE: " & Session._remarkTwo
                                Me.ToolButton21.Enabled = False
                            End If
                            Me.AutoRefresh = True
                            Me.IsCleared = True
                            Me.SaveButton.Visible = False
                            RefreshSaleView(True)
                        Case OrderMode.Delivery
                            Me.TotalAmountLbl.Text = "DELIVERY ADDRESS " & Session.KeyValue & " PLEASE WAIT"
                            Me.TotalAmountLbl.ForeColor = Color.Black
                            Me.TotalAmountLbl.Font = FontFactory.CreateFont(Me, Me.TotalAmountLbl, "Arial", 14, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
                            If Not Session._remarkOne = "" Then
                                Me.ToolButton21.Font = FontFactory.CreateFont(Me, Me.ToolButton21, "Tahoma", 11, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
                                Me.ToolButton21.Text = "MESSAGE: " & Session._remarkTwo
                                Me.ToolButton21.Enabled = False
                            End If
                            Me.AutoRefresh = True
                            Me.IsCleared = True
                            RefreshSaleView(True)
                        ' Express hides and disables every navigation and action button, prints
                        ' the bill and then calls ConfirmPayment with ExportButton as sender.
                        ' EmptyGridAllowed is set before that call. Exit Sub skips the lock-down
                        ' below.
                        Case OrderMode.Express
                            Me.TotalAmountLbl.Text = "DELIVERY ADDRESS " & Session.KeyValue & " PLEASE WAIT"
                            Me.TotalAmountLbl.ForeColor = Color.Black
                            Me.TotalAmountLbl.Font = FontFactory.CreateFont(Me, Me.TotalAmountLbl, "Arial", 14, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
                            Me.AutoRefresh = True
                            Me.NextButton.Enabled = False
                            Me.ToolButton22.Enabled = False
                            Me.PreviousButton.Enabled = False
                            Me.FirstPageButton.Enabled = False
                            Me.PrintButton.Text = "MUST ORDER"
                            Me.NextButton.Visible = False
                            Me.ToolButton22.Visible = False
                            Me.PreviousButton.Visible = False
                            Me.FirstPageButton.Visible = False
                            Me.ExecuteButton.Enabled = False
                            Me.SaveButton.Enabled = False
                            Me.ExecuteButton.Visible = False
                            Me.SaveButton.Visible = False
                            Me.PrintButton.Visible = False
                            ''
                            RunPrintJob(False)
                            EmptyGridAllowed = True
                            Me.ExportButton.Enabled = True
                            ConfirmPayment(Me.ExportButton, Nothing)
                            Exit Sub
                    End Select
                    ' Reached by every pending order type except Express.
                    Me.ExportButton.Text = "CHOOSE PLACE"
            End Select
        End With
        '
        Me.NextButton.Enabled = False
        Me.PreviousButton.Enabled = False
        Me.FirstPageButton.Enabled = False
        Me.CashButton.Enabled = False
        Me.ToolButton22.Enabled = False
        Me.PrintButton.Text = "MUST ORDER"
        '
        Me.NextButton.Visible = False
        Me.PreviousButton.Visible = False
        Me.FirstPageButton.Visible = False
        Me.CashButton.Visible = False
        Me.ToolButton22.Visible = False
        Me.ToolButton24.Visible = True
        Me.IsCommandRunning = True
        ' After checkout the cover toggle is forced back to its "PRINT COVERS" state and disabled,
        ' so cover printing cannot change for this sale.
        IsAuthenticated = False
        Session.Code = "EN"
        ToolButton20.Text = "PRINT COVERS"
        ToolButton20.BackColor = Color.Peru
        ToolButton20.Enabled = False
        ' For a pending Standard order, the driver list opens automatically through the guarded
        ' handler.
        If AppContext.Current.PrnType.CurrentState = TransactionKind.Pending AndAlso Me.OrderType = OrderMode.Standard Then
            OnOpenDialogClick(Me.ToolButton21, Nothing)
        End If
    End Sub

    Private Sub OnOpenOptionsClick(sender As Object, e As System.EventArgs) Handles ToolButton23.Click
        AppContext.Current.CustomerOrders.ShowDialog()
    End Sub

    Private Sub OnHighlightRowClick(sender As Object, e As System.EventArgs) Handles ToolButton24.Click
        ' The RowCount check keeps CurrentRow from being used on an empty grid.
        If Not Me.ToolButton24.Enabled Or Not Me.ToolButton24.Visible Or Me.ResultsGrid.RowCount = 0 Then Exit Sub
        Me.ResultsGrid.CurrentRow.DefaultCellStyle.BackColor = Color.Gold
        Me.ResultsGrid.CurrentRow.DefaultCellStyle.SelectionBackColor = Color.Orange
    End Sub

    Private Sub OnQuickKeyClick(sender As Object, e As System.EventArgs)
        ' A shortcut that filters on the fixed "COLLECTION" category and flags that a note is
        ' needed.
        Category = "COLLECTION"
        NeedsNoteInput = True
        If Mode2 = OrderMode.Standard Then
            ApplyFilter(Category)
        End If
    End Sub

    Private Sub OnEnterValueClick(sender As Object, e As System.EventArgs)
        ' TopMost is dropped so the InputBox can appear above the form. InputBox returns "" on
        ' cancel, which skips filtering.
        TopMost = False
        Category = InputBox("", "ENTER TEL NO ", "", -1, -1)
        Me.Top = -1
        If Not Category = "" Then
            If Mode2 = OrderMode.Standard Then
                ApplyFilter(Category)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Takes a snapshot of PendingAmount (into Height) and Depth (into Margin) before the net-total
    ''' dialog. Afterwards, each running total is shifted by the change. For example, BaseAmount 50
    ''' with PendingAmount going from 5 to 8 gives (50 − 8) + 5 = 47, and AmountPaid is adjusted the
    ''' same way from Depth.
    ''' </summary>
    Public Sub RefreshTotals(sender As Object, e As System.EventArgs)
        Height = PendingAmount
        PendingAmount = Height
        Margin = Depth
        Depth = Margin
        AppContext.Current.ShowNetTotal.ShowDialog()
        Me.StatusCountLabel.Text = Format(PendingAmount, "F")
        BaseAmount = (BaseAmount - PendingAmount) + Height
        Me.PageLabel.Text = Format(BaseAmount, "F")
        Me.PageLabel.Refresh()
        AmountPaid = (AmountPaid - Depth) + Margin
        Me.DriverVatableTb.Text = Format(AmountPaid, "F")
        Me.DriverVatableTb.Refresh()
        Dim customerScreen As CustomerDisplayForm = AppContext.Current.CustomerDisplay
        customerScreen.VatableTextLabel.Text = Me.PageLabel.Text
        ' The customer display mirrors the new base total and loads the image from ImagePath.
        customerScreen.SignaturePictureBox.ImageLocation = ImagePath
        ' The change labels are only made visible for a positive pending amount, never hidden
        ' here.
        If PendingAmount > 0 Then
            Me.ChangeLabel.Visible = True
            Me.StatusCountLabel.Visible = True
        End If
        ' DoEvents lets the refreshed labels paint before control returns.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Prints the bill according to the print setup. SessionText196 "-" means no printer and
    ''' returns True. Only FIXED, LOCKED, MOBILE and CUSTOM modes print. Any other mode returns True
    ''' without printing.
    ''' </summary>
    Private Function RunPrintJob(status As Boolean) As Boolean
        Dim copyIndex As Byte
        Dim printSetup As MainForm3
        Try
            printSetup = AppContext.Current.PrnType
            If printSetup.SessionText196 = "-" Then
                Return True
            End If
            _printerName = printSetup.SessionText196
            ' CUSTOM mode replaces the configured printer name with AppConfig.SettingText61.
            If printSetup.SessionText195 = "CUSTOM" Then _printerName = AppConfig.SettingText61
            If printSetup.SessionText195 = "FIXED" Or printSetup.SessionText195 = "LOCKED" Or printSetup.SessionText195 = "MOBILE" Or printSetup.SessionText195 = "CUSTOM" Then
                ' LOCKED mode asks before printing for the session account, and No returns True
                ' without printing.
                If printSetup.SessionText195 = "LOCKED" AndAlso TimedMessageBox.ShowTimedMessageBox("Print the bill for account " & Session.AccountCode & "?", "PRINT BILL", MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) = Windows.Forms.DialogResult.No Then
                    Return True
                End If
                If printSetup.SessionText195 = "MOBILE" Then
                    ' MOBILE mode lets the user pick a printer, and cancelling returns True
                    ' without printing.
                    If Me.PrintSettingsDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        _printerName = Me.PrintSettingsDialog.PrinterSettings.PrinterName
                    Else
                        Return True
                    End If
                End If
                ' Prints SessionCode023 copies, but only for a SessionText197 that starts with
                ' "BILL". When SessionText194 is "#CAS", the whole run repeats each time the user
                ' answers Yes to choosing another printer.
                Do
                    For copyIndex = 1 To printSetup.SessionCode023
                        If Strings.Left(printSetup.SessionText197, 4) = "BILL" Then
                            ' Exit Function here returns the default False when FindNewPrinter
                            ' reports failure.
                            If Not Me.SaleValidator.FindNewPrinter(printSetup.SessionText197, _printerName, printSetup.CurrentState, Me.Session, Me.ResultsGrid, status) Then Exit Function
                        End If
                    Next
                Loop While printSetup.SessionText194 = "#CAS" AndAlso TimedMessageBox.ShowTimedMessageBox("Select the next printer?", "Select", MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) = Windows.Forms.DialogResult.Yes
            End If
            printSetup = Nothing
            Return True

        Catch ex As Exception
            Dim printErnumber As Integer
            Try
                printErnumber = Err.Number
                ' One specific Err.Number gets a Describe message with an exclamation icon. Any
                ' other error shows the Capture message with a hand icon. Both then close the
                ' form.
                If printErnumber.ToString = CStr(-2147483135) Then
                    TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Describe(ex, NameOf(RunPrintJob), "PrintOnPrinters", NameOf(SalesForm2), 4230), "PRINTER ERROR " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                    Me.Close()
                Else
                    TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, "PrintOnPrinters", NameOf(SalesForm2), 4234, "", "", "", -1L, False).Message, "PRINTER ERROR " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                    Me.Close()
                End If
            Finally
                ' The exception is always captured once more here, whichever message branch ran.
                jalroVo.AppErrorDiagnostics.Capture(ex, "PrintOnPrinters", NameOf(SalesForm2), 4239, "", "", "", -1L, False)
            End Try
        End Try
    End Function
End Class
