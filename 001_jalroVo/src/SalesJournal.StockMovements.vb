' Posts stock conversions. Each stock row found for SiteCode is paired with its component rows,
' and a conversion rate and a rounded-up quantity are worked out from their batch prices. The
' stock side is then debited and the component side credited by quantity times the rate.
' AdjustStockLevels works inside a transaction its caller supplies, while ReplayStockMovements
' handles only components with a negative selling price and commits or rolls back its own
' transaction for each one. Both call InsertStockMovement, then UpdateStockQuantity, then, when
' Name is "sold", InsertStockJournalEntry. These writers share _command and _reader and run on
' _secondaryConnection. UpsertKeyedRecord separately stores KeyValue when a meal is cancelled.
Imports MySql.Data.MySqlClient
Imports System.Globalization

Partial Public NotInheritable Class SalesJournal

    ''' <summary>
    ''' Connection for the outer stock query, assigned anew by AdjustStockLevels and
    ''' ReplayStockMovements on each run. Because it is a field, the Nothing check in the
    ''' AdjustStockLevels handler covers a failure before its first assignment.
    ''' </summary>
    Private _stockConnection As MySqlConnection

    ''' <summary>
    ''' Returns True only after every stock row and every component row has been written. Returns
    ''' False, the Boolean default, on the first writer that reports failure or on any exception. It
    ''' never commits or rolls back; the transaction it receives belongs to the caller.
    ''' </summary>
    Private Function AdjustStockLevels(ByVal transaction As MySqlTransaction) As Boolean

        ' Created empty so the Catch block can call Close even if the failure happens before the
        ' real connection is assigned; closing a MySqlConnection that was never opened does
        ' nothing.
        Dim componentConnection As New MySqlConnection
        Dim stockReader As MySqlDataReader
        Dim componentReader As MySqlDataReader
        Dim quantity As Double
        Dim itemName As String
        Dim stockCode As String
        ' Kept outside the loops so the last rate computed is still in scope; each component row
        ' recomputes it before use.
        Dim conversionRate As Double = 0
        Dim componentCategory As String = String.Empty
        Dim stockCategory As String
        Dim componentStockCode As String
        Dim vatRate As Double = 0
        Dim sellingPrice As Double
        Dim stockPrice As Double
        Dim componentPrice As Double
        Try

            ' Assign the transaction to the command object.
            _command.Transaction = transaction
            ' Two connections from the same connection string are needed because a MySqlConnection
            ' allows only one open data reader, and the component reader runs while the stock
            ' reader is still open.
            _stockConnection = New MySqlConnection(AppConfig.SettingText28)

            _stockConnection.Open()
            ' Establish the connection to the database.
            componentConnection = New MySqlConnection(AppConfig.SettingText28)

            ' The component connection stays open across all stock rows and is reused for each
            ' component query.
            componentConnection.Open()

            ' Retrieve the stock item details from the database.
            _command = New MySqlCommand("SELECT " &
                                "Stock_ID, " &
                                "Stock_Name, " &
                                "Cat_Name, " &
                                "SR_Batch_Selling_Price, " &
                                "Vat_Rate, " &
                                "Vat_Exclusive_Vat_Rate " &
                                "FROM Stock_Groups, " &
                                "Stock_Department, " &
                                "Stock_Categories, " &
                                "Stock INNER JOIN Stock_Retail " &
                                "ON Stock.Stock_ID = Stock_Retail.SR_Stock_ID " &
                                "WHERE Stock.Stock_Department_ID = Stock_Department.Dept_ID " &
                                "AND Stock_Department.Dept_Adv_Stock_Group = Stock_Groups.Group_ID " &
                                "AND Stock.Stock_Department_ID = Stock_Categories.Stock_Department_ID " &
                                "AND Stock.Stock_Category_ID = Stock_Categories.Cat_ID " &
                                "AND Stock_ID = @siteCode ", _stockConnection)
            ' The comma joins become inner joins through the WHERE clause, so a stock row appears
            ' only if it has a retail price row, a department, a group and a matching category.
            _command.Parameters.AddWithValue("@siteCode", SiteCode)

            ' The stock reader stays open on _stockConnection for the whole outer loop, which is
            ' why component queries use the other connection.
            stockReader = _command.ExecuteReader()

            Do While stockReader.Read

                With stockReader

                    ' Item returns Object and the assignments convert it implicitly, so a DBNull
                    ' in Stock_ID, Cat_Name or the batch price throws an InvalidCastException and
                    ' ends in the Catch block.
                    stockCode = .Item("Stock_ID")
                    stockCategory = .Item("Cat_Name")
                    stockPrice = .Item("SR_Batch_Selling_Price")

                    ' Only the exact text "V" selects the VAT-inclusive rate; any other setting,
                    ' empty included, uses Vat_Exclusive_Vat_Rate.
                    If AppConfig.SettingText31 = "V" Then

                        vatRate = .Item("Vat_Rate")

                    Else

                        vatRate = .Item("Vat_Exclusive_Vat_Rate")

                    End If

                    ' Retrieve the component stock items from the database.
                    _command = New MySqlCommand("SELECT " &
                                   "bfk, " &
                                   "bfi, " &
                                   "Stock_Name, " &
                                   "Cat_Name, " &
                                   "Cat_Sales_GL_Code, " &
                                   "SR_Batch_Selling_Price, " &
                                   "Stock_Selling_Price, " &
                                   "Group_Expense_GL_Code " &
                                   "FROM Stock_Groups, " &
                                   "Stock_Department, " &
                                   "Stock_Categories, " &
                                   "Stock INNER JOIN Stock_Retail " &
                                   "ON Stock.Stock_ID = Stock_Retail.SR_Stock_ID " &
                                   "WHERE Stock.Stock_Department_ID = Stock_Department.Dept_ID " &
                                   "AND Stock_Department.Dept_Adv_Stock_Group = Stock_Groups.Group_ID " &
                                   "AND Stock.Stock_Department_ID = Stock_Categories.Stock_Department_ID " &
                                   "AND Stock.Stock_Category_ID = Stock_Categories.Cat_ID " &
                                   "AND Stock_ID = @siteCode " &
                                   "AND bfk = @stockCode ", componentConnection)
                    ' Same joins as the stock query, narrowed to rows whose bfk matches the
                    ' current stock row's Stock_ID.
                    _command.Parameters.AddWithValue("@siteCode", SiteCode)
                    _command.Parameters.AddWithValue("@stockCode", stockCode)

                    ' A new reader per stock row; it must be closed before the next stock row,
                    ' because componentConnection can hold only one open reader.
                    componentReader = _command.ExecuteReader()

                    Do While componentReader.Read

                        With componentReader

                            componentStockCode = .Item("bfk")
                            componentCategory = .Item("Cat_Name")

                            ' A missing component selling price counts as 0, so quantity becomes 0
                            ' and the writers are still called with a zero quantity.
                            If IsDBNull(.Item("Stock_Selling_Price")) Then

                                sellingPrice = 0

                            Else

                                sellingPrice = .Item("Stock_Selling_Price")

                            End If

                            componentPrice = .Item("SR_Batch_Selling_Price")
                            itemName = .Item("Stock_Name")

                            ' The component's share of the stock row's rate, scaled by price ratio
                            ' and rounded to two places through a format string. Example:
                            ' componentPrice 4, stockPrice 10, vatRate 15 gives 0.4 * 15 = 6.00.
                            ' It becomes the line value of the component's journal entry.
                            Dim costOfSales As Double = Format(componentPrice / stockPrice * vatRate, "0.00")

                            ' Calculating the conversion of stock items
                            conversionRate = Format(stockPrice / componentPrice, "0.00")

                            ' Now multiply this by the value of the item sold - whatever type of item it is, and work out how many/how much of the replacement item should be "returned to stock"
                            quantity = Math.Abs(sellingPrice) / conversionRate

                            ' Go to the next whole number
                            quantity = Math.Ceiling(quantity)

                            ' Worked example: stockPrice 10 and componentPrice 4 give a rate of
                            ' 2.50. A selling price of -6 gives 6 / 2.5 = 2.4, raised to 3, so the
                            ' stock item moves by -3 and the component by 3 * 2.5 = 7.5. Writes
                            ' run in a fixed order, and nothing here undoes those already made
                            ' when a later one fails.
                            If InsertStockMovement(transaction, stockCode, quantity * -1, itemName, stockCategory) = True Then

                            Else

                                ' Readers are closed before the connections they run on, and every
                                ' exit path closes both connections.
                                stockReader.Close()
                                componentReader.Close()
                                componentConnection.Close()
                                _stockConnection.Close()

                                ' Exit Function leaves the method with the default result, False.
                                Exit Function

                            End If

                            ' The component side receives the positive amount: the rounded-up
                            ' quantity times the conversion rate.
                            If InsertStockMovement(transaction, componentStockCode, quantity * conversionRate, itemName, componentCategory) = True Then

                            Else

                                stockReader.Close()
                                componentReader.Close()
                                componentConnection.Close()
                                _stockConnection.Close()

                                Exit Function

                            End If

                            ' Stock levels get the same signed amounts as the day movements: the
                            ' stock item falls by quantity and the component rises by quantity
                            ' times rate.
                            If UpdateStockQuantity(transaction, stockCode, quantity * -1, itemName, stockCategory) = True Then

                            Else

                                stockReader.Close()
                                componentReader.Close()
                                componentConnection.Close()
                                _stockConnection.Close()

                                Exit Function

                            End If

                            If UpdateStockQuantity(transaction, componentStockCode, quantity * conversionRate, itemName, componentCategory) = True Then

                            Else

                                stockReader.Close()
                                componentReader.Close()
                                componentConnection.Close()
                                _stockConnection.Close()

                                Exit Function

                            End If

                            ' Journal rows are written only when Name is exactly "sold"; for any
                            ' other value, movements and levels are still posted.
                            If Name = "sold" Then

                                ' The stock side's journal entry carries vatRate as its line value
                                ' and names the component as the other side.
                                If InsertStockJournalEntry(transaction, stockCode, quantity * -1, itemName, stockCategory, componentStockCode, componentCategory, vatRate) = True Then

                                Else

                                    stockReader.Close()
                                    componentReader.Close()
                                    componentConnection.Close()
                                    _stockConnection.Close()

                                    Exit Function

                                End If

                                ' The component side's journal entry carries costOfSales and names
                                ' the stock item as the other side.
                                If InsertStockJournalEntry(transaction, componentStockCode, quantity * conversionRate, itemName, componentCategory, stockCode, stockCategory, costOfSales) = True Then

                                Else

                                    stockReader.Close()
                                    componentReader.Close()
                                    componentConnection.Close()
                                    _stockConnection.Close()

                                    Exit Function

                                End If

                            End If

                        End With

                    Loop

                    ' Close the reader.
                    componentReader.Close()

                End With

            Loop

            ' Close the connections to the database.
            stockReader.Close()
            ' Success path: the stock reader has run out, and each component reader was closed at
            ' the end of its stock row.
            _stockConnection.Close()
            componentConnection.Close()

            ' A site with no matching stock rows also returns True, with nothing written.
            Return True

        Catch ex As Exception

            ' Closing each connection also closes the reader open on it.
            componentConnection.Close()
            ' The field may still be Nothing when the failure comes before its first assignment.
            If _stockConnection IsNot Nothing Then _stockConnection.Close()

            Try
                ' Shows the captured diagnostic message. After the Catch block ends, the function
                ' falls through and returns False.
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "AdjustStockLevels", "Classes\SalesJournal.vb", 11973, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error No " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                ' In a Finally so the diagnostic capture still runs if showing the message box
                ' throws.
                AppErrorDiagnostics.Capture(ex, "AdjustStockLevels", "Classes\SalesJournal.vb", 11975, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try

        End Try

    End Function

    ''' <summary>
    ''' Replays the conversion for components with a negative selling price. A component with a bfi
    ''' level above 1 may take its stock side from a row one level lower. Each component is
    ''' committed in its own transaction on _secondaryConnection. Returns True after all rows.
    ''' Returns False when a writer fails, after rolling back that component's transaction, or when
    ''' an exception is caught by the inner handler.
    ''' </summary>
    Private Function ReplayStockMovements() As Boolean

        ' Set when the level lookup has run for a component row; it forces the component query to
        ' run again.
        Dim reloadComponents As Boolean
        Dim stockReader As MySqlDataReader
        Dim transaction As MySqlTransaction
        Dim vatRate As Double
        Dim componentConnection As MySqlConnection
        Dim stockCode As String
        Dim componentReader As MySqlDataReader
        Dim levelConnection As MySqlConnection
        Dim quantity As Double
        Dim stockCategory As String
        Dim stockPrice As Double
        Dim itemName As String
        Dim conversionRate As Double
        Dim componentCategory As String
        Dim levelReader As MySqlDataReader
        Dim componentStockCode As String
        ' rowsRead counts the component rows already handled before a reload; rowIndex numbers the
        ' rows of the current pass.
        Dim rowsRead As Integer
        ' rowIndex is compared with rowsRead so a rerun of the component query can skip rows it
        ' has already processed.
        Dim rowIndex As Integer
        ' Note that the transaction resources track the connections and transactions opened here.
        Dim resources As New AppTransactionResources("ReplayStockMovements", "Classes\SalesJournal.vb", 11983)
        Try
            Dim componentPrice As Double
            Dim sellingPrice As Double
            Dim costOfSales As Double
            Dim level As Integer

            ' Placeholders, replaced by tracked connections before use.
            componentConnection = New MySqlConnection()
            levelConnection = New MySqlConnection()

            conversionRate = 0

            componentCategory = String.Empty

            vatRate = 0

            Try

                ' Establish the connections to the database.
                _stockConnection = AppTransactionResources.TrackConnection(New MySqlConnection(AppConfig.SettingText28))
                ' Three connections are opened in total: stock, level and components. The level
                ' query runs while readers are open on both of the other two.
                AppTransactionResources.OpenConnection(_stockConnection)

                levelConnection = AppTransactionResources.TrackConnection(New MySqlConnection(AppConfig.SettingText28))
                AppTransactionResources.OpenConnection(levelConnection)

                ' Retrieve the stock item details from the database.
                _command = New MySqlCommand("SELECT " &
                               "Stock_ID, " &
                               "Stock_Name, " &
                               "Cat_Name, " &
                               "SR_Batch_Selling_Price, " &
                               "Vat_Rate, " &
                               "Vat_Exclusive_Vat_Rate " &
                               "FROM Stock_Groups, " &
                               "Stock_Department, " &
                               "Stock_Categories, " &
                               "Stock INNER JOIN Stock_Retail " &
                               "ON Stock.Stock_ID = Stock_Retail.SR_Stock_ID " &
                               "WHERE Stock.Stock_Department_ID = Stock_Department.Dept_ID " &
                               "AND Stock_Department.Dept_Adv_Stock_Group = Stock_Groups.Group_ID " &
                               "AND Stock.Stock_Department_ID = Stock_Categories.Stock_Department_ID " &
                               "AND Stock.Stock_Category_ID = Stock_Categories.Cat_ID " &
                               "AND Stock_ID = @siteCode ", _stockConnection)
                ' Same stock query as in AdjustStockLevels, here on the tracked _stockConnection.
                _command.Parameters.AddWithValue("@siteCode", SiteCode)

                stockReader = _command.ExecuteReader()

                Do While stockReader.Read

                    With stockReader

                        stockCode = .Item("Stock_ID")
                        stockCategory = .Item("Cat_Name")
                        stockPrice = .Item("SR_Batch_Selling_Price")

                        If AppConfig.SettingText31 = "V" Then

                            vatRate = .Item("Vat_Rate")

                        Else

                            vatRate = .Item("Vat_Exclusive_Vat_Rate")

                        End If

                        ' Reset for each stock row so its first component pass starts at row one.
                        rowsRead = 0

' Target of the reload jump. Each pass opens a fresh tracked connection, after the previous one
' was closed.
ReadComponents:
                        componentConnection = AppTransactionResources.TrackConnection(New MySqlConnection(AppConfig.SettingText28))
                        AppTransactionResources.OpenConnection(componentConnection)

                        ' Retrieve the component stock items from the database.
                        _command = New MySqlCommand("SELECT " &
                                       "bfk, " &
                                       "bfi, " &
                                       "Stock_Name, " &
                                       "Cat_Name, " &
                                       "Cat_Sales_GL_Code, " &
                                       "SR_Batch_Selling_Price, " &
                                       "Stock_Selling_Price, " &
                                       "Group_Expense_GL_Code " &
                                       "FROM Stock_Groups, " &
                                       "Stock_Department, " &
                                       "Stock_Categories, " &
                                       "Stock INNER JOIN Stock_Retail " &
                                       "ON Stock.Stock_ID = Stock_Retail.SR_Stock_ID " &
                                       "WHERE Stock.Stock_Department_ID = Stock_Department.Dept_ID " &
                                       "AND Stock_Department.Dept_Adv_Stock_Group = Stock_Groups.Group_ID " &
                                       "AND Stock.Stock_Department_ID = Stock_Categories.Stock_Department_ID " &
                                       "AND Stock.Stock_Category_ID = Stock_Categories.Cat_ID " &
                                       "AND Stock_ID = @siteCode " &
                                       "AND bfk = @stockCode ", componentConnection)
                        _command.Parameters.AddWithValue("@siteCode", SiteCode)
                        ' @stockCode must hold the outer row's Stock_ID here, which is why the
                        ' reload path restores it before jumping back.
                        _command.Parameters.AddWithValue("@stockCode", stockCode)

                        componentReader = _command.ExecuteReader()
                        ' Restarts the row count on each pass, so it lines up with rowsRead from
                        ' the previous pass.
                        rowIndex = 0

                        Do While componentReader.Read

                            With componentReader

                                rowIndex += 1
                                ' Example: after a reload triggered on row 3, rowsRead is 3 and
                                ' the new pass skips rows 1 to 3 and continues at row 4.
                                If rowIndex <= rowsRead Then Continue Do

                                ' Only rows with a selling price below zero are replayed. A zero,
                                ' positive or missing price skips the row with no writes and no
                                ' transaction.
                                If Not IsDBNull(.Item("Stock_Selling_Price")) AndAlso Not (.Item("Stock_Selling_Price") >= 0) Then

                                    componentStockCode = .Item("bfk")
                                    componentCategory = .Item("Cat_Name")
                                    sellingPrice = .Item("Stock_Selling_Price")
                                    componentPrice = .Item("SR_Batch_Selling_Price")
                                    itemName = .Item("Stock_Name")
                                    ' The level searched is one below the component's own bfi. For
                                    ' example, bfi 3 gives level 2, and bfi 1 gives level 0, so
                                    ' the outer stock row is used.
                                    level = CInt(CSng(.Item("bfi")) - 1)

                                    If level > 0 Then

                                        ' The level is an Integer converted to text and embedded
                                        ' in the SQL. This query runs on levelConnection, because
                                        ' the stock and component readers still hold the other two
                                        ' connections.
                                        _command = New MySqlCommand("SELECT " &
                                                       "bfk, " &
                                                       "bfi, " &
                                                       "Stock_Name, " &
                                                       "Cat_Name, " &
                                                       "Cat_Sales_GL_Code, " &
                                                       "SR_Batch_Selling_Price, " &
                                                       "Stock_Selling_Price, " &
                                                       "Group_Expense_GL_Code " &
                                                       "FROM Stock_Groups, " &
                                                       "Stock_Department, " &
                                                       "Stock_Categories, " &
                                                       "Stock INNER JOIN Stock_Retail " &
                                                       "ON Stock.Stock_ID = Stock_Retail.SR_Stock_ID " &
                                                       "WHERE Stock.Stock_Department_ID = Stock_Department.Dept_ID " &
                                                       "AND Stock_Department.Dept_Adv_Stock_Group = Stock_Groups.Group_ID " &
                                                       "AND Stock.Stock_Department_ID = Stock_Categories.Stock_Department_ID " &
                                                       "AND Stock.Stock_Category_ID = Stock_Categories.Cat_ID " &
                                                       "AND Stock_ID = @siteCode " &
                                                       "AND bfk = @stockCode " &
                                                       "AND bfi = " & level.ToString & " ", levelConnection)
                                        _command.Parameters.AddWithValue("@siteCode", SiteCode)
                                        _command.Parameters.AddWithValue("@stockCode", stockCode)

                                        levelReader = _command.ExecuteReader

                                        ' When level rows exist, the stock side is taken from
                                        ' them; otherwise it falls back to the outer stock row.
                                        If levelReader.HasRows Then

                                            Do While levelReader.Read

                                                With levelReader

                                                    ' Each level row overwrites these values, so when
                                                    ' several rows match, the last one read is used.
                                                    stockCode = .Item("bfk")
                                                    stockCategory = .Item("Cat_Name")
                                                    stockPrice = .Item("SR_Batch_Selling_Price")

                                                    If AppConfig.SettingText31 = "V" Then

                                                        ' The base rate always comes from the outer stock
                                                        ' row, chosen by the same "V" setting.
                                                        vatRate = stockReader.Item("Vat_Rate")

                                                    Else

                                                        vatRate = stockReader.Item("Vat_Exclusive_Vat_Rate")

                                                    End If

                                                    ' Scales the outer rate by the price ratio and
                                                    ' rounds it to two places. Example: level price 20,
                                                    ' outer price 10 and rate 5 give 20 / 10 * 5 =
                                                    ' 10.00.
                                                    vatRate = Format(stockPrice / stockReader.Item("SR_Batch_Selling_Price") * vatRate, "0.00")

                                                End With

                                            Loop

                                        Else

                                            ' No row at that level, so the outer stock row
                                            ' supplies the values, but a reload still follows.
                                            stockCode = stockReader.Item("Stock_ID")
                                            stockCategory = stockReader.Item("Cat_Name")
                                            stockPrice = stockReader.Item("SR_Batch_Selling_Price")

                                            If AppConfig.SettingText31 = "V" Then

                                                vatRate = stockReader.Item("Vat_Rate")

                                            Else

                                                vatRate = stockReader.Item("Vat_Exclusive_Vat_Rate")

                                            End If

                                        End If

                                        ' Closed before any writes. reloadComponents is set in
                                        ' both branches, so every row with level above 0 triggers
                                        ' a reload.
                                        levelReader.Close()

                                        reloadComponents = True

                                    Else

                                        ' Level 0 or below: the stock side is the outer stock row
                                        ' itself and no reload is needed.
                                        stockCode = stockReader.Item("Stock_ID")
                                        stockCategory = stockReader.Item("Cat_Name")
                                        stockPrice = stockReader.Item("SR_Batch_Selling_Price")

                                        If AppConfig.SettingText31 = "V" Then

                                            vatRate = stockReader.Item("Vat_Rate")

                                        Else

                                            vatRate = stockReader.Item("Vat_Exclusive_Vat_Rate")

                                        End If

                                    End If

                                    ' Uses stockPrice and vatRate as possibly replaced by the
                                    ' level lookup, so a level row changes both the cost and the
                                    ' conversion rate.
                                    costOfSales = Format(componentPrice / stockPrice * vatRate, "0.00")

                                    ' Calculating the conversion of stock items
                                    conversionRate = Format(stockPrice / componentPrice, "0.00")

                                    ' Now multiply this by the value of the item sold - whatever type of item it is, and work out how many/how much of the replacement item should be "returned to stock"
                                    quantity = Math.Abs(sellingPrice) / conversionRate

                                    ' Go to the next whole number
                                    quantity = Math.Ceiling(quantity)

                                    ' A separate transaction for each replayed component row.
                                    ' Earlier rows are already committed, so a later failure rolls
                                    ' back only the current row.
                                    transaction = AppTransactionResources.TrackTransaction(_secondaryConnection.BeginTransaction(), "SalesJournal")

                                    ' Assign the transaction to the command object.
                                    _command.Transaction = transaction

                                    ' Same write order and signs as in AdjustStockLevels: stock
                                    ' day movement, component day movement, both levels, then the
                                    ' journal.
                                    If InsertStockMovement(transaction, stockCode, quantity * -1, itemName, stockCategory) = True Then

                                    Else

                                        ' Only this row's transaction is undone. The connections
                                        ' are then released through the resource helper before
                                        ' returning False.
                                        AppTransactionResources.Rollback(transaction)
                                        stockReader.Close()
                                        componentReader.Close()
                                        AppTransactionResources.CloseConnection(componentConnection)
                                        AppTransactionResources.CloseConnection(_stockConnection)
                                        AppTransactionResources.CloseConnection(levelConnection)
                                        ' The outer Finally still disposes the tracked resources
                                        ' after this exit.
                                        Exit Function

                                    End If

                                    If InsertStockMovement(transaction, componentStockCode, quantity * conversionRate, itemName, componentCategory) = True Then

                                    Else

                                        AppTransactionResources.Rollback(transaction)
                                        stockReader.Close()
                                        componentReader.Close()
                                        AppTransactionResources.CloseConnection(componentConnection)
                                        AppTransactionResources.CloseConnection(_stockConnection)
                                        AppTransactionResources.CloseConnection(levelConnection)
                                        Exit Function

                                    End If

                                    If UpdateStockQuantity(transaction, stockCode, quantity * -1, itemName, stockCategory) = True Then

                                    Else

                                        AppTransactionResources.Rollback(transaction)
                                        stockReader.Close()
                                        componentReader.Close()
                                        AppTransactionResources.CloseConnection(componentConnection)
                                        AppTransactionResources.CloseConnection(_stockConnection)
                                        AppTransactionResources.CloseConnection(levelConnection)
                                        Exit Function

                                    End If

                                    If UpdateStockQuantity(transaction, componentStockCode, quantity * conversionRate, itemName, componentCategory) = True Then

                                    Else

                                        AppTransactionResources.Rollback(transaction)
                                        stockReader.Close()
                                        componentReader.Close()
                                        AppTransactionResources.CloseConnection(componentConnection)
                                        AppTransactionResources.CloseConnection(_stockConnection)
                                        AppTransactionResources.CloseConnection(levelConnection)
                                        Exit Function

                                    End If

                                    If Name = "sold" Then

                                        ' The stock side's journal line value is vatRate, which
                                        ' may be the level-scaled rate.
                                        If InsertStockJournalEntry(transaction, stockCode, quantity * -1, itemName, stockCategory, componentStockCode, componentCategory, vatRate) = True Then

                                        Else

                                            AppTransactionResources.Rollback(transaction)
                                            stockReader.Close()
                                            componentReader.Close()
                                            AppTransactionResources.CloseConnection(componentConnection)
                                            AppTransactionResources.CloseConnection(_stockConnection)
                                            AppTransactionResources.CloseConnection(levelConnection)
                                            Exit Function

                                        End If

                                        ' The component side's journal line value is costOfSales.
                                        If InsertStockJournalEntry(transaction, componentStockCode, quantity * conversionRate, itemName, componentCategory, stockCode, stockCategory, costOfSales) = True Then

                                        Else

                                            AppTransactionResources.Rollback(transaction)
                                            stockReader.Close()
                                            componentReader.Close()
                                            AppTransactionResources.CloseConnection(componentConnection)
                                            AppTransactionResources.CloseConnection(_stockConnection)
                                            AppTransactionResources.CloseConnection(levelConnection)
                                            Exit Function

                                        End If

                                    End If

                                    ' Commit the transaction.
                                    AppTransactionResources.Commit(transaction, "SalesJournal")

                                End If

                                ' The level lookup may have replaced stockCode, stockCategory,
                                ' stockPrice and vatRate. So the component reader is closed, its
                                ' connection is released, stockCode is set back to the outer stock
                                ' row, and the component query runs again on a fresh connection,
                                ' skipping the rows already read.
                                If reloadComponents Then

                                    ' Cleared so a later row with level 0 does not reload again.
                                    reloadComponents = False
                                    ' Marks all rows up to and including the current one as done
                                    ' for the next pass.
                                    rowsRead = rowIndex
                                    componentReader.Close()
                                    AppTransactionResources.CloseConnection(componentConnection)
                                    stockCode = stockReader.Item("Stock_ID")
                                    ' Jumps back inside the stock row's With block. The stock
                                    ' reader stays open and positioned, so the next pass continues
                                    ' with the same stock row.
                                    GoTo ReadComponents

                                End If

                            End With

                        Loop

                        ' Close the reader.
                        componentReader.Close()

                    End With

                Loop

                ' Close the connections to the database.
                stockReader.Close()
                ' Normal end: each component pass has closed its own reader, and all three
                ' connections are released here.
                AppTransactionResources.CloseConnection(_stockConnection)
                AppTransactionResources.CloseConnection(componentConnection)
                AppTransactionResources.CloseConnection(levelConnection)

                Return True

            Catch loadError As Exception

                Try
                    ' Exceptions from the queries and writes land here, are shown and captured,
                    ' and the function then returns False.
                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(loadError, "ReplayStockMovements", "Classes\SalesJournal.vb", 12212, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error No " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Finally
                    ' In a Finally so the capture happens even if the message box throws.
                    AppErrorDiagnostics.Capture(loadError, "ReplayStockMovements", "Classes\SalesJournal.vb", 12214, String.Empty, String.Empty, String.Empty, -1L, False)
                End Try

            End Try

        Catch ex As Exception
            ' Only exceptions that escape the inner handler reach here, such as one thrown while
            ' reporting. They are recorded and rethrown to the caller.
            resources.RecordFailure(ex)
            Throw
        Finally
            ' Runs on every exit, whether normal return, Exit Function, inner failure or rethrow.
            resources.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Sets the trxstockday row for this site, bfi (the item name) and bfk (the stock code) to the
    ''' given quantity. It updates when a row exists and inserts otherwise. The value replaces prl
    ''' rather than adding to it, so a later call with the same three keys overwrites an earlier
    ''' one. Returns True when the write affects at least one row.
    ''' </summary>
    Private Function InsertStockMovement(ByVal transaction As MySqlTransaction, ByVal stockCode As String, ByVal quantity As Double, ByVal itemName As String, ByVal categoryName As String) As Boolean

        Try

            ' Assign the transaction to the command object.
            _command.Transaction = transaction

            ' Strategy: 
            ' 1. Check if the row already exists
            ' 2. Do either an UPDATE or an INSERT

            ' Declare a new Command object with a query to
            ' select the row corresponding to the stock item.
            _command = New MySqlCommand("SELECT * " &
                               "FROM trxstockday " &
                                "WHERE trxstockday.Site_Code = @siteCode " &
                                "AND trxstockday.bfi = @itemName " &
                                "AND trxstockday.bfk = @stockCode ", _secondaryConnection)
            ' The existence check uses the same three keys as the later write.
            _command.Parameters.AddWithValue("@siteCode", SiteCode)
            _command.Parameters.AddWithValue("@itemName", itemName)
            _command.Parameters.AddWithValue("@stockCode", stockCode)

            ' Execute the command on the database and read the result.
            _reader = _command.ExecuteReader

            ' If a record was returned by the query then
            ' update the record in the database.
            If _reader.HasRows Then

                ' Close the reader.
                _reader.Close()

                ' Quantity is written with invariant culture so the decimal separator is a dot,
                ' for example 7.5 rather than 7,5. uho is stamped with the server's current time.
                _command = New MySqlCommand("UPDATE " &
                "IGNORE trxstockday " &
                "SET trxstockday.prl = " & quantity.ToString(CultureInfo.InvariantCulture) &
                ", trxstockday.uho = Now() " &
                "WHERE trxstockday.Site_Code = @siteCode " &
                "AND trxstockday.bfi = @itemName " &
                "AND trxstockday.bfk = @stockCode ", _secondaryConnection)

                ' If no record was returned by the query then
                ' create the record in the database.
            Else

                ' Close the reader.
                _reader.Close()

                ' INSERT IGNORE skips a row that would break a unique key and reports zero
                ' affected rows, which leads to the False return below.
                _command = New MySqlCommand("INSERT " &
                                "IGNORE INTO trxstockday " &
                                "(trxstockday.Site_Code, " &
                                "trxstockday.bfi, " &
                                "trxstockday.bfk, " &
                                "trxstockday.prl) VALUES (" &
                                "@siteCode, " &
                                "@itemName, " &
                                "@stockCode, " &
                                quantity.ToString(CultureInfo.InvariantCulture) & ")", _secondaryConnection)

            End If

            ' Parameters are added after the command is chosen because the UPDATE and the INSERT
            ' use the same three names.
            _command.Parameters.AddWithValue("@siteCode", SiteCode)
            _command.Parameters.AddWithValue("@itemName", itemName)
            _command.Parameters.AddWithValue("@stockCode", stockCode)

            ' Close the reader.
            _reader.Close()

            ' Execute the command on the database.
            If _command.ExecuteNonQuery = 0 Then

                ' Zero affected rows is treated as a failure: the message is shown, and the caller
                ' stops and closes its readers.
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure("SalesJournal", "An error occurred updating the transaction to the " & stockCode & " day record for " & categoryName, "InsertStockMovement", "Classes\SalesJournal.vb", 12252).Message, "An error occurred updating the transaction to the " & stockCode & " day record for " & categoryName, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Return False

            End If

            ' Return success.
            Return True

        Catch ex As Exception

            ' Display the error message.
            Try
                ' Any exception is shown and captured and ends in False, so callers see the same
                ' result as a zero-row write.
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "InsertStockMovement", "Classes\SalesJournal.vb", 12261, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error No " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                ' In a Finally so the capture runs even when showing the message fails.
                AppErrorDiagnostics.Capture(ex, "InsertStockMovement", "Classes\SalesJournal.vb", 12263, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try

            ' Return failure.
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Appends one trxstock row with fixed type "Quantity_Returned" and account "Cost_Of_Sales". It
    ''' stores quantity in prl, lineValue in bli, the opposite side's code and category in mmz and
    ''' pjb, BusinessDate in zkx, the current date and time in klh and klu, the operator setting in
    ''' klg and the terminal setting in Terminal. It is the only writer here that sets _hasError on
    ''' an exception.
    ''' </summary>
    Private Function InsertStockJournalEntry(ByVal transaction As MySqlTransaction, ByVal stockCode As String, ByVal quantity As Double, ByVal itemName As String, ByVal categoryName As String, ByVal otherStockCode As String, ByVal otherCategory As String, ByVal lineValue As Double) As Boolean

        Dim entryType As String = "Quantity_Returned"
        Dim accountType As String = "Cost_Of_Sales"
        Try

            ' Assign the transaction to the command object.
            _command.Transaction = transaction

            ' A plain INSERT without IGNORE, so a key clash raises an exception instead of
            ' reporting zero rows. Dates are embedded as yyyy-MM-dd text, and numbers use
            ' invariant culture.
            _command = New MySqlCommand("INSERT INTO trxstock (trxstock.Site_Code, " &
                                                          "trxstock.bfi, " &
                                                          "trxstock.Trx_Type, " &
                                                          "trxstock.bfk, " &
                                                          "trxstock.zkx, " &
                                                          "trxstock.prl, " &
                                                          "trxstock.bli, " &
                                                          "trxstock.mmz, " &
                                                          "trxstock.pjb, " &
                                                          "trxstock.Trx_Account, " &
                                                          "trxstock.klg, " &
                                                          "trxstock.klh, " &
                                                          "trxstock.klu, " &
                                                          "trxstock.Terminal) VALUES (" &
                                        "@siteCode, " &
                                        "@itemName, " &
                                        "@entryType, " &
                                        "@stockCode, " &
                                        "'" & Format(BusinessDate, "yyyy-MM-dd") & "', " &
                                        quantity.ToString(CultureInfo.InvariantCulture) & ", " &
                                        lineValue.ToString(CultureInfo.InvariantCulture) & ", " &
                                        "@otherStockCode, " &
                                        "@otherCategory, " &
                                        "@accountType, " &
                                        "@operatorCode, " &
                                        "'" & Format(Now, "yyyy-MM-dd") & "', " &
                                        "'" & Format(Now, "HH:mm:ss") & "', " &
                                        "@terminalCode) ", _secondaryConnection)
            ' The operator and terminal values come from SettingText17 and SettingText53.
            _command.Parameters.AddWithValue("@siteCode", SiteCode)
            _command.Parameters.AddWithValue("@itemName", itemName)
            _command.Parameters.AddWithValue("@entryType", entryType)
            _command.Parameters.AddWithValue("@stockCode", stockCode)
            _command.Parameters.AddWithValue("@otherStockCode", otherStockCode)
            _command.Parameters.AddWithValue("@otherCategory", otherCategory)
            _command.Parameters.AddWithValue("@accountType", accountType)
            _command.Parameters.AddWithValue("@operatorCode", AppConfig.SettingText17)
            _command.Parameters.AddWithValue("@terminalCode", AppConfig.SettingText53)

            ' Execute the command on the database.
            If _command.ExecuteNonQuery = 0 Then

                ' Zero rows inserted is reported as a failure and returns False.
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure("SalesJournal", "An error occurred updating the transaction to the " & stockCode & " day record for " & categoryName, "InsertStockJournalEntry", "Classes\SalesJournal.vb", 12282).Message, "An error occurred updating the transaction to the " & stockCode & " day record for " & categoryName, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Return False

            End If

            ' Return success.
            Return True

        Catch ex As Exception

            ' Display the error message.
            Try
                ' Exceptions are shown and captured; the method then returns False.
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "InsertStockJournalEntry", "Classes\SalesJournal.vb", 12291, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error No " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)

                ' An exception was encountered therefore flag the connection problem.
                _hasError = True
            Finally
                AppErrorDiagnostics.Capture(ex, "InsertStockJournalEntry", "Classes\SalesJournal.vb", 12294, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try

            ' Return failure.
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Adds the given quantity to uho on the existing trxstocklevel row for the site and stock
    ''' code. It never inserts, so a stock code without a level row returns False.
    ''' </summary>
    Private Function UpdateStockQuantity(ByVal transaction As MySqlTransaction, ByVal stockCode As String, ByVal quantity As Double, ByVal itemName As String, ByVal categoryName As String) As Boolean

        Try

            ' Assign the transaction to the command object.
            _command.Transaction = transaction

            ' Adds the signed quantity to the level. Example: uho 10 and quantity -3 give the SQL
            ' "uho + -3", leaving 7. Invariant culture keeps a dot as the decimal separator.
            _command = New MySqlCommand("UPDATE " &
                                                          "Ignore trxstocklevel SET trxstocklevel.uho = trxstocklevel.uho + " & quantity.ToString(CultureInfo.InvariantCulture) & "  " &
                                                          "WHERE trxstocklevel.Site_Code = @siteCode " &
                                                          "AND trxstocklevel.bfk = @stockCode  ", _secondaryConnection)
            _command.Parameters.AddWithValue("@siteCode", SiteCode)
            _command.Parameters.AddWithValue("@stockCode", stockCode)

            ' Because callers stop on False, a missing level row for either side ends the whole
            ' run.
            If _command.ExecuteNonQuery = 0 Then

                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure("SalesJournal", "An error occurred updating the transaction to the " & stockCode & " day record for " & categoryName, "UpdateStockQuantity", "Classes\SalesJournal.vb", 12311).Message, "An error occurred updating the transaction to the " & stockCode & " day record for " & categoryName, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Return False

            End If

            ' Return success.
            Return True

        Catch ex As Exception

            ' Display the error message.
            Try
                ' Exceptions are shown, captured and turned into False, like a zero-row update.
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "UpdateStockQuantity", "Classes\SalesJournal.vb", 12320, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error No " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "UpdateStockQuantity", "Classes\SalesJournal.vb", 12322, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try

            ' Return failure.
            Return False

        End Try

    End Function

    ''' <summary>
    ''' For the two meal-cancel kinds, makes sure the trxcustomers row for _saleNumber and
    ''' TerminalId holds KeyValue in bfk, updating or inserting as needed. Every other kind returns
    ''' True without touching the database. It runs on _connection, not _secondaryConnection.
    ''' </summary>
    Private Function UpsertKeyedRecord(ByVal transaction As MySqlTransaction, ByVal kind As TransactionKind) As Boolean

        ' Comparison binds tighter than Not, so this reads as "neither CancelPartOfMeal nor
        ' CancelMeal". For CancelMeal the second test is False, so the Else branch runs.
        If Not kind = TransactionKind.CancelPartOfMeal And Not kind = TransactionKind.CancelMeal Then

            Return True

        Else

            Try

                ' The row is found by sale number in bfg and terminal in klu.
                _command = New MySqlCommand("SELECT * " &
                                                              "FROM trxcustomers " &
                                                              "WHERE trxcustomers.bfg = @saleNumber " &
                                                              "AND trxcustomers.klu = @terminalId ", _connection)
                _command.Parameters.AddWithValue("@saleNumber", _saleNumber)
                _command.Parameters.AddWithValue("@terminalId", TerminalId)

                ' Execute the query.
                _reader = _command.ExecuteReader

                ' If the record exists then ...
                If _reader.HasRows Then

                    ' Close the reader.
                    _reader.Close()

                    ' This update matches on the sale number and terminal, and writes KeyValue
                    ' to the existing row.
                    _command = New MySqlCommand("UPDATE " &
                                                                  "Ignore trxcustomers SET trxcustomers.bfk = @keyValue  " &
                                                                  "WHERE trxcustomers.bfg = @saleNumber  " &
                                                                  "AND trxcustomers.klu = @terminalId  ", _connection)

                Else

                    ' Close the reader.
                    _reader.Close()

                    ' INSERT IGNORE reports zero rows if the row would clash with a unique key,
                    ' which then leads to False.
                    _command = New MySqlCommand("INSERT IGNORE INTO trxcustomers (trxcustomers.bfg, " &
                                                                  "trxcustomers.klu, " &
                                                                  "trxcustomers.bfk) " &
                                                                  "VALUES (" &
                                                                  "@saleNumber, " &
                                                                  "@terminalId, " &
                                                                  "@keyValue)", _connection)

                End If

                ' Bound after the command is chosen because the UPDATE and the INSERT share these
                ' parameter names.
                _command.Parameters.AddWithValue("@saleNumber", _saleNumber)
                _command.Parameters.AddWithValue("@terminalId", TerminalId)
                _command.Parameters.AddWithValue("@keyValue", KeyValue)

                ' Close the reader.
                _reader.Close()

                ' Execute the query.
                If _command.ExecuteNonQuery = 0 Then

                    ' Zero affected rows is reported with KeyValue in the message and returns
                    ' False.
                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure("SQL error", "An error occurred assigning the customer GUID/ID to this transaction  >> " & KeyValue, "UpsertKeyedRecord", "Classes\SalesJournal.vb", 12355).Message, "An error occurred assigning the customer GUID/ID to this transaction  >> " & KeyValue, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                    Return False

                End If

                ' Return success.
                Return True

            Catch ex As Exception

                ' Display the error message.
                Try
                    ' Exceptions are shown and captured, and the method returns False.
                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "UpsertKeyedRecord", "Classes\SalesJournal.vb", 12365, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error No " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Finally
                    ' In a Finally so the capture runs even if showing the message throws.
                    AppErrorDiagnostics.Capture(ex, "UpsertKeyedRecord", "Classes\SalesJournal.vb", 12367, String.Empty, String.Empty, String.Empty, -1L, False)
                End Try

                ' Return failure.
                Return False

            End Try

        End If

    End Function

End Class
