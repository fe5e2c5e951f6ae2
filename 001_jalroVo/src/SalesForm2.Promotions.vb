' Recalculates the promotion effects on the sale grid against the promotions stored for the
' current sale number and business date. When an earlier run has left its marks, the prices and
' discount lines it added are undone first: inserted lines are deleted and renumbered, and every
' remaining line is repriced from its own price column. Each promotion row is then filtered by
' time window, transaction kind and terminal. Its groups are handled by type: type 2 replaces line
' prices with a price looked up for the group's quantity, and types 3 to 6 insert negative
' discount lines. Every change moves the shared BaseAmount, AmountPaid and Discount2 totals and
' sets IsCleared and IsCommandRunning, so the next call knows to undo it. Nested queries use
' ReaderConnection while the promotion reader holds LocalConnection.
Imports MySql.Data.MySqlClient
Imports System.Globalization

Partial Public NotInheritable Class SalesForm2
    Inherits Form

    ''' <summary>
    ''' Works entirely on the form's state: the ResultsGrid rows, the running totals BaseAmount,
    ''' AmountPaid and Discount2, LineNumber, and the IsCleared and IsCommandRunning flags. It
    ''' changes prices in place or inserts lines, then ends by calling RefreshSaleView(True) so the
    ''' redrawn sale matches the new totals.
    ''' </summary>
    Public Sub RecalculateOrderLines()
        ' Set after a promotion line is removed, so the removal scan starts again from row 0.
        Dim restartScan As Boolean
        Dim listIndex As Single
        Dim bulkIndexUnused As Integer
        Dim checkIndex As Single
        Dim articleIndex As Single
        Dim reader As MySqlDataReader
        Dim groupIndex As Single
        Dim rowIndex As Integer
        Dim groupTotal As Double
        Dim cheapestIndex As Integer
        Dim itemTable As DataTable
        Dim itemRow As DataRow
        Dim counterId As String
        Dim discountPrice As Double
        Dim lineTotal As Double
        Dim discountGross As Double
        Dim groupComplete As Boolean
        Dim setCount As Double
        Dim articleId As String
        ' Summed quantity of one type 2 group on the sale, reset for each group.
        Dim totalQty As Double = 0
        counterId = String.Empty
        discountPrice = 0
        discountGross = 0
        Dim vatRate As Double = 0
        ' Counts single units in the type 5 scan. It also serves as the start value of the type 5
        ' unit split loop.
        Dim unitCounter As Single
        ' Number of set discounts counted so far for types 5 and 6 in one group, capped by
        ' setCount.
        Dim appliedCount As Integer
        Dim sortedRow As DataRowView
        Dim maxQty As Double = 0
        Dim freeArticleId As String
        Dim requiredQty As Double
        Dim linePrice As Double = 0
        ' Overwritten from the CallerInspector.us(-599071620) cell of each line that a type 2
        ' group matches.
        Dim priceFlag As String = CallerInspector.us(-599109261)
        groupTotal = 0
        articleId = String.Empty
        Dim freeArticle As String = String.Empty
        freeArticleId = String.Empty
        Dim startDate As Date
        Dim endDate As Date
        Dim previousQty As Double

        ' Returns before the form is disabled when the transaction kind is BulkQtyDiscount or
        ' BuyQtyGetLowerPrice. In those kinds no line is removed or repriced.
        If AppContext.Current.MainForm3().CurrentState = TransactionKind.BulkQtyDiscount Or AppContext.Current.MainForm3().CurrentState = TransactionKind.BuyQtyGetLowerPrice Then Exit Sub
        Try
            ' The form stays disabled for the whole recalculation and is re-enabled on both normal
            ' exits. On an exception the catch block closes the form instead.
            Me.Enabled = False

            ' IsCommandRunning is set True further down whenever a promotion changes the grid. A
            ' later call then enters this block and the next one, undoing those changes before
            ' promotions are applied again.
            If IsCommandRunning Then
                rowIndex = 0
                ' The bound is taken once, from the row count before any removal. The RowCount
                ' check below ends the loop once restarts carry rowIndex past the shrunk grid.
                For rowIndex = 0 To ResultsGrid.Rows.Count - 1
                    ' Removing a row shifts the following rows up. Restarting at row 0 keeps the
                    ' row that moved into the removed slot from being skipped.
                    If restartScan Then
                        restartScan = False
                        rowIndex = 0
                    End If
                    If rowIndex = ResultsGrid.RowCount Then Exit For
                    ' A row is treated as a promotion line when its CallerInspector.us(-599106642)
                    ' cell equals CallerInspector.us(-599106959). Each Rows.Insert call below
                    ' passes that value right after the line number.
                    If ResultsGrid(CallerInspector.us(-599106642), rowIndex).Value = CallerInspector.us(-599106959) Then
                        IsCleared = True
                        ' Column 0 holds the 1-based line number, and RemoveAt(Scale - 1) relies
                        ' on it matching the row's position. The renumbering loop below keeps that
                        ' true after each removal.
                        Scale = ResultsGrid(0, rowIndex).Value
                        RemovedAmount = ResultsGrid(CallerInspector.us(-599107040), rowIndex).Value
                        TotalAmount = ResultsGrid(CallerInspector.us(-599071423), rowIndex).Value
                        ResultsGrid.Rows.RemoveAt(Scale - 1)
                        ' The removed line's amount and tax are taken off BaseAmount and AmountPaid
                        ' as they stand, undoing what its insert added. Discount2 keeps AmountPaid
                        ' from before the change so the dcg branch can add just the change in
                        ' AmountPaid to BaseAmount.
                        BaseAmount = BaseAmount - RemovedAmount
                        Discount2 = AmountPaid
                        AmountPaid = AmountPaid - TotalAmount
                        If Session.DiscountMode = CallerInspector.us(-599114902) Then
                            BaseAmount = BaseAmount + AmountPaid - Discount2
                            Discount2 = AmountPaid
                        End If

                        ' LineNumber becomes one past the last remaining row. The discount inserts
                        ' further down place their lines at index LineNumber - 1, so they go after
                        ' every existing line.
                        LineNumber = ResultsGrid.Rows.Count + 1

                        If ResultsGrid.Rows.Count > 0 Then
                            CurrentRow = 0
                            For CurrentRow = Scale - 1 To ResultsGrid.Rows.Count - 1
                                ResultsGrid(0, CurrentRow).Value = Scale
                                Scale += 1
                            Next
                        End If

                        restartScan = True
                    End If
                Next
            End If

            ' Second undo pass: each remaining line is repriced from its source price column with
            ' no promotion. The shared totals move by the difference between each line's new and
            ' old values.
            If IsCommandRunning Then
                CurrentRow = 0
                For CurrentRow = 0 To ResultsGrid.RowCount - 1
                    ' Distance is the line's rate from column CallerInspector.us(-599107044), the
                    ' same column later read into vatRate, and is used as a percentage.
                    Distance = ResultsGrid(CallerInspector.us(-599107044), CurrentRow).Value
                    Select Case Session.DiscountMode
                        ' In the CallerInspector.us(-599116748) mode the source price already
                        ' contains the rate: Score divides it out and Bonus keeps the price.
                        ' Example: Cost 12 with Distance 20 gives Score 12 / 1.2 = 10 and Bonus
                        ' 12.
                        Case CallerInspector.us(-599116748)
                            Cost = ResultsGrid(CallerInspector.us(-599071804), CurrentRow).Value
                            Bonus = Cost
                            Score = Format(Cost / (1 + Distance / 100), CallerInspector.us(-599106999))
                        ' Other modes read the other price column and add the rate for Bonus.
                        ' Example: Cost 10 with Distance 20 gives Score 10 and Bonus 10 * 1.2 =
                        ' 12.
                        Case Else
                            Cost = ResultsGrid(CallerInspector.us(-599071766), CurrentRow).Value
                            Score = Cost
                            Bonus = Format((1 + Distance / 100) * Cost, CallerInspector.us(-599106999))
                    End Select
                    ' BasePrice is zeroed, so the line amount below is simply Balance times Cost.
                    BasePrice = 0

                    ' The line's old amount, its CallerInspector.us(-599106666) quantity and its
                    ' old tax are read before the grid is overwritten. The totals update needs the
                    ' old and the new values together.
                    RemovedAmount = ResultsGrid(CallerInspector.us(-599107040), CurrentRow).Value
                    Balance = ResultsGrid(CallerInspector.us(-599106666), CurrentRow).Value
                    TotalAmount = ResultsGrid(CallerInspector.us(-599071423), CurrentRow).Value
                    Discount = Cost

                    ' Discount becomes the new line amount. Balance is the cell the promotion code
                    ' below sums as quantity. The Discount = Cost assignment just above is
                    ' replaced at once.
                    Discount = Balance * (Cost - BasePrice)
                    Discount = Format(Discount, CallerInspector.us(-599106999))
                    ' Amount is the tax part of the line. In the CallerInspector.us(-599116748)
                    ' mode it is taken out of a total that already contains it. Example: lineTotal
                    ' 120 at rate 20 gives 120 / 120 * 20 = 20.
                    If Session.DiscountMode = CallerInspector.us(-599116748) Then
                        lineTotal = Format((Cost - BasePrice) * Balance, CallerInspector.us(-599106999))
                        Amount = lineTotal / (100 + Distance) * Distance
                    ElseIf Session.DiscountMode = CallerInspector.us(-599114902) Then
                        ' In the CallerInspector.us(-599114902) mode the tax is added on top of
                        ' the line. Example: lineTotal 120 at rate 20 gives 120 * 0.2 = 24.
                        lineTotal = Format((Cost - BasePrice) * Balance, CallerInspector.us(-599106999))
                        Amount = lineTotal * (Distance / 100)
                    Else
                        ' Any other mode carries no tax amount on the line.
                        Amount = 0
                    End If
                    Amount = Format(Amount, CallerInspector.us(-599106999))

                    ' AmountPaid moves by the new tax minus the old tax read from the
                    ' CallerInspector.us(-599071423) cell.
                    AmountPaid = AmountPaid + Amount - TotalAmount
                    ' BaseAmount takes the change in line amount. Outside the
                    ' CallerInspector.us(-599116748) mode it also takes the change in AmountPaid
                    ' since Discount2 was last set, the same rule the removal and insert steps
                    ' follow.
                    If Session.DiscountMode = CallerInspector.us(-599116748) Then
                        BaseAmount = BaseAmount + Discount - RemovedAmount
                    Else
                        BaseAmount = BaseAmount + Discount - RemovedAmount + AmountPaid - Discount2
                    End If
                    ' Discount2 now equals AmountPaid, so the next row's update adds only that
                    ' row's own tax change to BaseAmount.
                    Discount2 = AmountPaid

                    ' Cost goes into CallerInspector.us(-599107267), and the
                    ' CallerInspector.us(-599071098) and CallerInspector.us(-599107303) cells are
                    ' zeroed on every line. Amount, tax, Score and Bonus replace the old cells;
                    ' Score and Bonus are the cells the type 2 price comparison reads.
                    ResultsGrid(CallerInspector.us(-599107267), CurrentRow).Value = Cost
                    ResultsGrid(CallerInspector.us(-599071098), CurrentRow).Value = 0

                    ResultsGrid(CallerInspector.us(-599107303), CurrentRow).Value = 0
                    ResultsGrid(CallerInspector.us(-599107040), CurrentRow).Value = Discount
                    ResultsGrid(CallerInspector.us(-599071423), CurrentRow).Value = Amount
                    ResultsGrid(CallerInspector.us(-599071462), CurrentRow).Value = Score
                    ResultsGrid(CallerInspector.us(-599124602), CurrentRow).Value = Bonus
                Next
            End If

            ' The outer reader stays open on LocalConnection for the whole loop, and every nested
            ' query uses ReaderConnection. MySQL Connector/NET allows only one open reader per
            ' connection, so running a nested command on LocalConnection would throw. Both date
            ' bounds use Session.BusinessDate formatted with the same pattern.
            Command = New MySqlCommand(CallerInspector.us(-599079888) & Session._saleNumber & CallerInspector.us(-599079732) & Format(Session.BusinessDate, CallerInspector.us(-599122830)) & CallerInspector.us(-599079772) & Format(Session.BusinessDate, CallerInspector.us(-599122830)) & CallerInspector.us(-599100291), LocalConnection)
            ' DataReader holds LocalConnection until the Close after the loop. The empty case
            ' below closes it before returning.
            DataReader = Command.ExecuteReader
            ' With no promotion rows, the grid keeps the prices from the undo passes, and
            ' RefreshSaleView is not called.
            If Not DataReader.HasRows Then
                DataReader.Close()
                Me.Enabled = True
                Exit Sub
            End If

            ' Each promotion row is checked on its own; an applicable row runs all of its groups
            ' before the next row is read.
            While DataReader.Read
                With DataReader
                    ' counterId identifies the promotion in every group, article and price query
                    ' below.
                    counterId = .Item(CallerInspector.us(-599079795))

                    ' Both bounds go through ToString and CDate, so the cell text is parsed with
                    ' the current culture.
                    startDate = CDate(.Item(CallerInspector.us(-599080067)).ToString())
                    endDate = CDate(.Item(CallerInspector.us(-599080087)).ToString())

                    ' The window check compares formatted strings, not dates. It is a correct date
                    ' comparison only if the CallerInspector.us(-599128870) pattern has
                    ' fixed-width fields ordered from most to least significant. A row whose
                    ' CallerInspector.us(-599080091) value equals CallerInspector.us(-599109261)
                    ' is skipped when Session.IsLocked is True. It is also skipped unless the
                    ' transaction kind is BulkQtyDiscount, StaffMeal, Refund, VoidSale or
                    ' TrainingMode. The inner And and Or operators do not short-circuit, so every
                    ' operand is evaluated.
                    If Format(Now, CallerInspector.us(-599128870)) >= Format(startDate, CallerInspector.us(-599128870)) AndAlso Format(Now, CallerInspector.us(-599128870)) <= Format(endDate, CallerInspector.us(-599128870)) AndAlso Not (.Item(CallerInspector.us(-599080091)) = CallerInspector.us(-599109261) And (Not (AppContext.Current.MainForm3().CurrentState = TransactionKind.BulkQtyDiscount) And Not (AppContext.Current.MainForm3().CurrentState = TransactionKind.StaffMeal) And Not (AppContext.Current.MainForm3().CurrentState = TransactionKind.Refund) And Not (AppContext.Current.MainForm3().CurrentState = TransactionKind.VoidSale) And Not (AppContext.Current.MainForm3().CurrentState = TransactionKind.TrainingMode))) AndAlso Not (.Item(CallerInspector.us(-599080091)) = CallerInspector.us(-599109261) And Session.IsLocked) Then
                        ' The promotion applies when its CallerInspector.us(-599080110) value is
                        ' empty or equal to Session.TerminalId.
                        If Not (.Item(CallerInspector.us(-599080110)) <> String.Empty) OrElse Not (Session.TerminalId <> .Item(CallerInspector.us(-599080110))) Then

                            ' groups holds the promotion's groups as (id, type) pairs. Reading
                            ' stops at 5000 entries, so index 5000 is never filled, and the
                            ' empty-id check below always finds an end.
                            Dim groups(5000, 1) As String
                            groupIndex = 0
                            ' This query runs on ReaderConnection because DataReader still holds
                            ' LocalConnection.
                            Command = New MySqlCommand(CallerInspector.us(-599080114) & Session._saleNumber & CallerInspector.us(-599080183) & counterId & CallerInspector.us(-599079949), ReaderConnection)
                            reader = Command.ExecuteReader
                            While reader.Read
                                With reader
                                    If groupIndex = 5000 Then Exit While
                                    groups(groupIndex, 0) = .Item(CallerInspector.us(-599079990))
                                    groups(groupIndex, 1) = .Item(CallerInspector.us(-599080007))

                                    groupIndex += 1
                                End With
                            End While
                            reader.Close()
                            groupIndex = 0
                            totalQty = 0
                            ' Each group is handled according to its type by the Select Case
                            ' below. A type with no matching Case leaves the grid untouched.
                            For groupIndex = 0 To groups.GetUpperBound(0)
                                If groups(groupIndex, 0) = String.Empty Then Exit For
                                ' groupArticleIds and totalQty are per group and start empty or at
                                ' zero for each one.
                                Dim groupArticleIds(5000, 0) As String
                                articleIndex = 0
                                totalQty = 0

                                Select Case groups(groupIndex, 1)
                                    ' Type 2 replaces the price of the group's articles with a
                                    ' price looked up for the combined quantity of those articles
                                    ' on the sale.
                                    Case CStr(2)
                                        Command = New MySqlCommand(CallerInspector.us(-599080011) & Session._saleNumber & CallerInspector.us(-599080183) & counterId & CallerInspector.us(-599080345) & groups(groupIndex, 0) & CallerInspector.us(-599080372), ReaderConnection)
                                        reader = Command.ExecuteReader
                                        While reader.Read
                                            With reader
                                                ' For each article read, the quantity of every grid
                                                ' line carrying that article is added to totalQty.
                                                ' Example: article rows A and B with grid lines A
                                                ' qty 2, B qty 1 and A qty 3 give totalQty 6.
                                                groupArticleIds(articleIndex, 0) = .Item(CallerInspector.us(-599079091))

                                                CurrentRow = 0
                                                For CurrentRow = 0 To ResultsGrid.RowCount - 1
                                                    If .Item(CallerInspector.us(-599079091)) = ResultsGrid(CallerInspector.us(-599106642), CurrentRow).Value Then
                                                        totalQty = totalQty + ResultsGrid(CallerInspector.us(-599106666), CurrentRow).Value
                                                    End If
                                                Next

                                                articleIndex += 1
                                            End With
                                        End While
                                        ' The article list stays in groupArticleIds for the
                                        ' matching loop below, ended by the first empty entry.
                                        reader.Close()
                                        discountPrice = 0
                                        discountGross = 0
                                        ' With none of the group's articles on the sale, the price
                                        ' query is skipped, and the zero prices leave the group
                                        ' untouched.
                                        If totalQty <> 0 Then
                                            ' totalQty is written with the invariant culture, so
                                            ' the SQL text always uses a period as decimal
                                            ' separator whatever the machine's culture. The value
                                            ' goes into the query twice.
                                            Command = New MySqlCommand(CallerInspector.us(-599080396) & Session.SiteCode & CallerInspector.us(-599080221) & counterId & CallerInspector.us(-599080345) & groups(groupIndex, 0) & CallerInspector.us(-599080259) & totalQty.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599080288) & totalQty.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599080300), ReaderConnection)
                                            reader = Command.ExecuteReader
                                            If reader.HasRows Then
                                                ' If several price rows come back, the values of the
                                                ' last row read are kept.
                                                While reader.Read
                                                    With reader
                                                        discountPrice = .Item(CallerInspector.us(-599080316))
                                                        discountGross = .Item(CallerInspector.us(-599080585))
                                                        maxQty = .Item(CallerInspector.us(-599080602))
                                                    End With
                                                End While
                                            End If
                                            reader.Close()

                                            ' The price applies when at least one price is nonzero
                                            ' and either maxQty is 0 or totalQty does not exceed
                                            ' it. Above maxQty it still applies in the StaffMeal
                                            ' and Wholesale kinds. Example: maxQty 10 and totalQty
                                            ' 12 apply only in those two kinds.
                                            If Not (discountPrice = 0 And discountGross = 0) AndAlso (maxQty = 0 OrElse Not (maxQty < totalQty And (Not (AppContext.Current.MainForm3().CurrentState = TransactionKind.StaffMeal) And Not (AppContext.Current.MainForm3().CurrentState = TransactionKind.Wholesale)))) Then
                                                CurrentRow = 0
                                                ' Every grid line is checked against the group's
                                                ' article list, and the first empty entry ends the
                                                ' inner scan.
                                                For CurrentRow = 0 To ResultsGrid.RowCount - 1
                                                    articleIndex = 0
                                                    For articleIndex = 0 To groupArticleIds.GetUpperBound(0)
                                                        If groupArticleIds(articleIndex, 0) = String.Empty Then
                                                            Exit For
                                                        End If
                                                        If groupArticleIds(articleIndex, 0) = ResultsGrid(CallerInspector.us(-599106642), CurrentRow).Value Then
                                                            vatRate = ResultsGrid(CallerInspector.us(-599107044), CurrentRow).Value
                                                            linePrice = ResultsGrid(CallerInspector.us(-599071428), CurrentRow).Value
                                                            priceFlag = ResultsGrid(CallerInspector.us(-599071620), CurrentRow).Value
                                                            ' A line is left as it is when its
                                                            ' CallerInspector.us(-599071620) cell equals
                                                            ' CallerInspector.us(-599103835) and its
                                                            ' CallerInspector.us(-599071428) price is above
                                                            ' discountPrice. Exit For leaves the article scan
                                                            ' for that line.
                                                            If discountPrice < linePrice And priceFlag = CallerInspector.us(-599103835) Then
                                                                Exit For
                                                            End If

                                                            ' The group price is applied only when it is lower
                                                            ' than the line's current price. The Bonus cell is
                                                            ' compared in the CallerInspector.us(-599116748)
                                                            ' mode and the Score cell otherwise. Equal prices
                                                            ' leave the line unchanged.
                                                            If (discountGross < ResultsGrid(CallerInspector.us(-599124602), CurrentRow).Value And Session.DiscountMode = CallerInspector.us(-599116748)) Or (discountPrice < ResultsGrid(CallerInspector.us(-599071462), CurrentRow).Value And Session.DiscountMode <> CallerInspector.us(-599116748)) Then

                                                                ' Setting both flags makes the next call undo this
                                                                ' change in its first two passes.
                                                                IsCleared = True
                                                                IsCommandRunning = True
                                                                ' The side that was not compared is derived with the
                                                                ' line's rate. It overwrites the group value, so
                                                                ' later lines of this group are compared against the
                                                                ' derived figure. Example: discountGross 11.8 at
                                                                ' rate 18 gives discountPrice 10.
                                                                Select Case Session.DiscountMode
                                                                    Case CallerInspector.us(-599116748)
                                                                        Cost = discountGross
                                                                        discountPrice = Format(Cost / (1 + vatRate / 100), CallerInspector.us(-599106999))

                                                                    Case Else
                                                                        Cost = discountPrice
                                                                        discountGross = Format((1 + vatRate / 100) * Cost, CallerInspector.us(-599106999))
                                                                End Select

                                                                BasePrice = 0

                                                                ' Discount2 is set before the totals change, so the
                                                                ' update below adds only this line's tax change to
                                                                ' BaseAmount.
                                                                Discount2 = AmountPaid
                                                                RemovedAmount = ResultsGrid(CallerInspector.us(-599107040), CurrentRow).Value
                                                                Balance = ResultsGrid(CallerInspector.us(-599106666), CurrentRow).Value
                                                                TotalAmount = ResultsGrid(CallerInspector.us(-599071423), CurrentRow).Value

                                                                ' From here the line is recomputed by the same
                                                                ' formulas as the second undo pass, with Cost now
                                                                ' the group price and vatRate as the rate.
                                                                Discount = Cost
                                                                Discount = Balance * (Cost - BasePrice)
                                                                Discount = Format(Discount, CallerInspector.us(-599106999))
                                                                If Session.DiscountMode = CallerInspector.us(-599116748) Then
                                                                    lineTotal = Format((Cost - BasePrice) * Balance, CallerInspector.us(-599106999))
                                                                    Amount = lineTotal / (100 + vatRate) * vatRate
                                                                ElseIf Session.DiscountMode = CallerInspector.us(-599114902) Then
                                                                    lineTotal = Format((Cost - BasePrice) * Balance, CallerInspector.us(-599106999))
                                                                    Amount = lineTotal * (vatRate / 100)
                                                                Else
                                                                    Amount = 0
                                                                End If
                                                                Amount = Format(Amount, CallerInspector.us(-599106999))

                                                                AmountPaid = AmountPaid + Amount - TotalAmount

                                                                If Session.DiscountMode = CallerInspector.us(-599116748) Then
                                                                    BaseAmount = BaseAmount + Discount - RemovedAmount
                                                                Else
                                                                    BaseAmount = BaseAmount + Discount - RemovedAmount + AmountPaid - Discount2
                                                                End If
                                                                Discount2 = AmountPaid

                                                                ' The group prices go into the Score and Bonus
                                                                ' cells. A later group or promotion in this run
                                                                ' compares against them, so it can only lower the
                                                                ' line further.
                                                                ResultsGrid(CallerInspector.us(-599107267), CurrentRow).Value = Cost
                                                                ResultsGrid(CallerInspector.us(-599071098), CurrentRow).Value = 0

                                                                ResultsGrid(CallerInspector.us(-599107303), CurrentRow).Value = 0
                                                                ResultsGrid(CallerInspector.us(-599107040), CurrentRow).Value = Discount
                                                                ResultsGrid(CallerInspector.us(-599071423), CurrentRow).Value = Amount
                                                                ResultsGrid(CallerInspector.us(-599071462), CurrentRow).Value = discountPrice
                                                                ResultsGrid(CallerInspector.us(-599124602), CurrentRow).Value = discountGross
                                                            End If
                                                        End If
                                                    Next
                                                Next
                                            End If
                                        End If

                                    ' Type 3 inserts one negative line each time the sale holds a
                                    ' full set across the group's keys. The line's value is the
                                    ' set value minus an amount read with the group rows.
                                    Case CStr(3)

                                        ' bulkGroups rows hold: key, required quantity, the amount
                                        ' subtracted in the CallerInspector.us(-599114902) mode,
                                        ' the amount subtracted in other modes, quantity seen so
                                        ' far, and average amount per unit so far. bulkArticles
                                        ' maps each article to its key.
                                        Dim bulkGroups(5000, 5) As String
                                        Dim bulkArticles(5000, 1) As String
                                        listIndex = 0
                                        ' Both reads run on ReaderConnection and stop at 5000
                                        ' rows. The last row of each array stays empty, and the
                                        ' scans below use it as the end marker.
                                        Command = New MySqlCommand(CallerInspector.us(-599080631) & Session._saleNumber & CallerInspector.us(-599080183) & counterId & CallerInspector.us(-599080345) & groups(groupIndex, 0) & CallerInspector.us(-599080460), ReaderConnection)
                                        reader = Command.ExecuteReader
                                        While reader.Read
                                            With reader
                                                If listIndex = 5000 Then Exit While

                                                ' articleId keeps the value from the last row read
                                                ' and is written into every discount line this group
                                                ' inserts.
                                                articleId = .Item(CallerInspector.us(-599080497))
                                                bulkGroups(listIndex, 0) = .Item(CallerInspector.us(-599080513))
                                                bulkGroups(listIndex, 1) = .Item(CallerInspector.us(-599080531))
                                                bulkGroups(listIndex, 2) = .Item(CallerInspector.us(-599080538))
                                                bulkGroups(listIndex, 3) = .Item(CallerInspector.us(-599080565))
                                                ' Columns 4 and 5 start at 0 and are filled from the
                                                ' grid below.
                                                bulkGroups(listIndex, 4) = 0
                                                bulkGroups(listIndex, 5) = 0
                                                listIndex += 1
                                            End With
                                        End While
                                        reader.Close()
                                        listIndex = 0
                                        Command = New MySqlCommand(CallerInspector.us(-599080836) & Session._saleNumber & CallerInspector.us(-599080183) & counterId & CallerInspector.us(-599080345) & groups(groupIndex, 0) & CallerInspector.us(-599080903), ReaderConnection)
                                        reader = Command.ExecuteReader
                                        While reader.Read
                                            With reader
                                                If listIndex = 5000 Then Exit While
                                                bulkArticles(listIndex, 0) = .Item(CallerInspector.us(-599079091))
                                                bulkArticles(listIndex, 1) = .Item(CallerInspector.us(-599080513))

                                                listIndex += 1
                                            End With
                                        End While
                                        reader.Close()
                                        CurrentRow = 0
                                        ' Each grid line is looked up in bulkArticles, then its
                                        ' key in bulkGroups, and its quantity and amount are added
                                        ' to that key's row.
                                        For CurrentRow = 0 To ResultsGrid.RowCount - 1
                                            articleIndex = 0
                                            For articleIndex = 0 To bulkArticles.GetUpperBound(0)
                                                If bulkArticles(articleIndex, 0) = String.Empty Then Exit For
                                                If bulkArticles(articleIndex, 0) = ResultsGrid(CallerInspector.us(-599106642), CurrentRow).Value Then
                                                    listIndex = 0
                                                    For listIndex = 0 To bulkGroups.GetUpperBound(0)
                                                        ' Reaching the first empty key ends the work on this
                                                        ' line; the code jumps to NextRow and moves to the
                                                        ' next grid line.
                                                        If bulkGroups(listIndex, 0) = String.Empty Then GoTo NextRow

                                                        If bulkGroups(listIndex, 0) = bulkArticles(articleIndex, 1) Then

                                                            ' Column 5 holds the running amount per unit.
                                                            ' Example: a first line of qty 2 and amount 10 gives
                                                            ' qty 2 and average 5. A second line of qty 1 and
                                                            ' amount 4 then gives qty 3 and average (5 * 2 + 4)
                                                            ' / 3.
                                                            previousQty = bulkGroups(listIndex, 4)
                                                            bulkGroups(listIndex, 4) = bulkGroups(listIndex, 4) + ResultsGrid(CallerInspector.us(-599106666), CurrentRow).Value
                                                            bulkGroups(listIndex, 5) = Format(((bulkGroups(listIndex, 5) * previousQty) + ResultsGrid(CallerInspector.us(-599107040), CurrentRow).Value) / CDbl(bulkGroups(listIndex, 4)), CallerInspector.us(-599106999))
                                                            checkIndex = 0
                                                            groupComplete = False
                                                            groupTotal = 0
                                                            ' After each added line all keys are checked in
                                                            ' order. groupTotal sums required quantity times
                                                            ' average for each key reached, and the scan stops
                                                            ' at the first key whose quantity is short.
                                                            For checkIndex = 0 To bulkGroups.GetUpperBound(0)
                                                                If bulkGroups(checkIndex, 0) = String.Empty Then Exit For
                                                                groupComplete = False
                                                                If CDbl(bulkGroups(checkIndex, 4)) >= CDbl(bulkGroups(checkIndex, 1)) Then groupComplete = True
                                                                groupTotal += bulkGroups(checkIndex, 1) * bulkGroups(checkIndex, 5)
                                                                groupTotal = Format(groupTotal, CallerInspector.us(-599106999))
                                                                ' Discount is recomputed at each key, so after a
                                                                ' full scan it is the whole set value minus the
                                                                ' amount from the last key's row. Example: keys
                                                                ' needing 2 at 5 and 1 at 4 give 14; an amount of 11
                                                                ' leaves Discount 3.
                                                                Select Case Session.DiscountMode
                                                                    Case CallerInspector.us(-599114902)
                                                                        Discount = groupTotal - bulkGroups(checkIndex, 2)
                                                                    Case Else
                                                                        Discount = groupTotal - bulkGroups(checkIndex, 3)
                                                                End Select
                                                                If Not groupComplete Then Exit For
                                                            Next
                                                            ' When any key is short, the line only adds its
                                                            ' quantities. The set is checked again as later
                                                            ' lines are added.
                                                            If Not groupComplete Then GoTo NextRow

                                                            ' Each pass of this loop inserts one set's discount
                                                            ' line and consumes one set of quantities. It
                                                            ' repeats while every key still has enough.
                                                            While True
                                                                ' A set worth no more than the subtracted amount
                                                                ' inserts nothing.
                                                                If Discount <= 0 Then GoTo NextRow

                                                                ' The discount line carries the negated value.
                                                                Discount = Format(Discount * -1, CallerInspector.us(-599106999))

                                                                groupTotal = 0
                                                                Select Case Session.DiscountMode
                                                                    Case CallerInspector.us(-599114902)
                                                                        ' The discount's tax is its share of the sale's tax
                                                                        ' in proportion to the sale's amounts. In this mode
                                                                        ' BaseAmount has AmountPaid changes added to it, so
                                                                        ' the base is BaseAmount - AmountPaid. Example:
                                                                        ' BaseAmount 100, AmountPaid 20 and Discount -10
                                                                        ' give -10 / 80 * 20 = -2.5.
                                                                        Amount = Discount / (BaseAmount - AmountPaid) * AmountPaid
                                                                        Amount = Format(Amount, CallerInspector.us(-599106999))
                                                                        Score = Discount
                                                                        Bonus = Discount + Amount
                                                                    Case Else
                                                                        ' Other modes divide by BaseAmount, so the same
                                                                        ' figures give -10 / 100 * 20 = -2. In each mode one
                                                                        ' of Score and Bonus equals Discount, and the other
                                                                        ' differs from it by Amount.
                                                                        Amount = Discount / BaseAmount * AmountPaid
                                                                        Amount = Format(Amount, CallerInspector.us(-599106999))
                                                                        Bonus = Discount
                                                                        Score = Discount - Amount
                                                                End Select

                                                                ' The line is placed at index LineNumber - 1 with
                                                                ' LineNumber as its number. It carries
                                                                ' CallerInspector.us(-599106959), the value the
                                                                ' removal pass looks for, so the next call deletes
                                                                ' it.
                                                                ResultsGrid.Rows.Insert(LineNumber - 1, LineNumber, CallerInspector.us(-599106959), articleId, DiscountRate, Discount, 0, 0, CallerInspector.us(-599107305), Discount, Amount, 0, 0, Score, Bonus, 0, 1, 1, 0, 0, String.Empty, 0, CallerInspector.us(-599103835), CallerInspector.us(-599103835), False, String.Empty, String.Empty, CallerInspector.us(-599103835), CallerInspector.us(-599109261), 0, 0, 0, String.Empty, String.Empty, CallerInspector.us(-599106959), String.Empty, String.Empty, 0, String.Empty, String.Empty, 0, String.Empty, Discount, 0, CallerInspector.us(-599109261), String.Empty, CallerInspector.us(-599103835), 0, 0, Manager, 0, CallerInspector.us(-599103835), 0, 0, String.Empty, Score, Bonus)

                                                                ' LineNumber advances, so the next inserted line
                                                                ' follows this one.
                                                                LineNumber += 1

                                                                IsCleared = True
                                                                IsCommandRunning = True
                                                                ' The totals take the line in the reverse of the
                                                                ' removal pass: BaseAmount gains Discount and
                                                                ' AmountPaid gains Amount. In the
                                                                ' CallerInspector.us(-599114902) mode BaseAmount
                                                                ' also gains that change in AmountPaid.
                                                                BaseAmount = BaseAmount + Discount
                                                                Discount2 = AmountPaid
                                                                AmountPaid = AmountPaid + Amount
                                                                If Session.DiscountMode = CallerInspector.us(-599114902) Then
                                                                    BaseAmount = BaseAmount + AmountPaid - Discount2
                                                                    Discount2 = AmountPaid
                                                                End If

                                                                checkIndex = 0
                                                                ' One set's required quantity is taken off every
                                                                ' key.
                                                                For checkIndex = 0 To bulkGroups.GetUpperBound(0)
                                                                    If bulkGroups(checkIndex, 0) = String.Empty Then Exit For
                                                                    bulkGroups(checkIndex, 4) = bulkGroups(checkIndex, 4) - bulkGroups(checkIndex, 1)
                                                                Next

                                                                checkIndex = 0
                                                                ' The keys are checked again. Reaching the empty key
                                                                ' with every key still complete starts another pass
                                                                ' of the While loop; any short key ends this line's
                                                                ' work at NextRow.
                                                                For checkIndex = 0 To bulkGroups.GetUpperBound(0)
                                                                    If bulkGroups(checkIndex, 0) = String.Empty Then Continue While
                                                                    groupComplete = False
                                                                    If CDbl(bulkGroups(checkIndex, 4)) >= CDbl(bulkGroups(checkIndex, 1)) Then groupComplete = True
                                                                    groupTotal += bulkGroups(checkIndex, 1) * bulkGroups(checkIndex, 5)
                                                                    groupTotal = Format(groupTotal, CallerInspector.us(-599106999))
                                                                    Select Case Session.DiscountMode
                                                                        Case CallerInspector.us(-599114902)
                                                                            Discount = groupTotal - bulkGroups(checkIndex, 2)
                                                                        Case Else
                                                                            Discount = groupTotal - bulkGroups(checkIndex, 3)
                                                                    End Select
                                                                    If Not groupComplete Then GoTo NextRow
                                                                Next
                                                            End While
                                                        End If
                                                    Next
                                                    Exit For
                                                End If
                                            Next
' NextRow sits just before the grid loop's Next, so every GoTo NextRow leaves the article and key
' scans and moves to the next grid line.
NextRow:
                                        Next

                                    ' Types 4, 5 and 6 count how many full sets of the group's
                                    ' articles are on the sale. They then insert one negative line
                                    ' per set, priced from single units of the group's articles.
                                    Case CStr(4), CStr(5), CStr(6)
                                        ' qtyLimits keeps required quantities per condition row.
                                        ' groupArticles rows are (article id, 0, flag). priceItems
                                        ' rows hold units available, unit amount and units used,
                                        ' with the article id in column 6 and the flag in column
                                        ' 11.
                                        Dim qtyLimits(500, 1) As String
                                        Dim groupArticles(5000, 2) As String
                                        Dim priceItems(5000, 11) As String

                                        requiredQty = 0
                                        setCount = 0
                                        cheapestIndex = 0
                                        listIndex = 0
                                        Command = New MySqlCommand(CallerInspector.us(-599080944) & Session._saleNumber & CallerInspector.us(-599080183) & counterId & CallerInspector.us(-599080345) & groups(groupIndex, 0) & CallerInspector.us(-599080739) & groups(groupIndex, 1) & CallerInspector.us(-599098608), ReaderConnection)
                                        reader = Command.ExecuteReader
                                        While reader.Read
                                            With reader
                                                If listIndex = 5000 Then Exit While
                                                articleId = .Item(CallerInspector.us(-599080497))
                                                ' requiredQty keeps the value from the last
                                                ' condition row and is the set size for all counting
                                                ' below.
                                                requiredQty = .Item(CallerInspector.us(-599080531))
                                                qtyLimits(listIndex, 0) = .Item(CallerInspector.us(-599080531))
                                                qtyLimits(listIndex, 1) = 0
                                                listIndex += 1
                                            End With
                                        End While
                                        reader.Close()
                                        listIndex = 0
                                        ' Group articles get the flag
                                        ' CallerInspector.us(-599103835). freeArticle keeps the
                                        ' last row's CallerInspector.us(-599080830) value.
                                        Command = New MySqlCommand(CallerInspector.us(-599080765) & Session._saleNumber & CallerInspector.us(-599080183) & counterId & CallerInspector.us(-599080345) & groups(groupIndex, 0) & CallerInspector.us(-599080739) & groups(groupIndex, 1) & CallerInspector.us(-599100291), ReaderConnection)
                                        reader = Command.ExecuteReader
                                        While reader.Read
                                            With reader
                                                If listIndex = 5000 Then Exit While
                                                groupArticles(listIndex, 0) = .Item(CallerInspector.us(-599079091))
                                                groupArticles(listIndex, 1) = 0
                                                groupArticles(listIndex, 2) = CallerInspector.us(-599103835)
                                                listIndex += 1
                                                freeArticle = .Item(CallerInspector.us(-599080830))
                                            End With
                                        End While
                                        ' For a group whose type equals
                                        ' CallerInspector.us(-599125380), freeArticle is appended
                                        ' after the read articles with the flag
                                        ' CallerInspector.us(-599109261). That flag is the one the
                                        ' type 6 selection requires.
                                        If groups(groupIndex, 1) = CallerInspector.us(-599125380) Then
                                            groupArticles(listIndex, 0) = freeArticle
                                            groupArticles(listIndex, 1) = 0
                                            groupArticles(listIndex, 2) = CallerInspector.us(-599109261)
                                        End If
                                        reader.Close()

                                        CurrentRow = 0
                                        ' Only lines of articles flagged
                                        ' CallerInspector.us(-599103835) are counted, and all of
                                        ' them add into qtyLimits(0, 1). Example: requiredQty 3
                                        ' with matching lines of qty 2 and 5 gives 7 / 3, which is
                                        ' truncated to 2 below.
                                        For CurrentRow = 0 To ResultsGrid.RowCount - 1
                                            articleIndex = 0
                                            For articleIndex = 0 To groupArticles.GetUpperBound(0)
                                                If groupArticles(articleIndex, 0) = String.Empty Then Exit For
                                                If groupArticles(articleIndex, 0) = ResultsGrid(CallerInspector.us(-599106642), CurrentRow).Value And groupArticles(articleIndex, 2) = CallerInspector.us(-599103835) Then
                                                    listIndex = 0
                                                    qtyLimits(listIndex, 1) = qtyLimits(listIndex, 1) + ResultsGrid(CallerInspector.us(-599106666), CurrentRow).Value
                                                    setCount = qtyLimits(listIndex, 1) / requiredQty
                                                End If
                                            Next
                                        Next
                                        ' Fewer than one full set inserts nothing for this group.
                                        If Not setCount < 1 Then
                                            setCount = Math.Truncate(setCount)

                                            CurrentRow = 0
                                            listIndex = 0

                                            ' itemTable lists the sale's lines with their amount
                                            ' per unit. It takes every grid line, and only rows of
                                            ' group articles are copied into priceItems below.
                                            itemTable = New DataTable()
                                            itemTable.Columns.Add(CallerInspector.us(-599079091), Type.GetType(CallerInspector.us(-599077002)))
                                            itemTable.Columns.Add(CallerInspector.us(-599106666), Type.GetType(CallerInspector.us(-599077030)))
                                            itemTable.Columns.Add(CallerInspector.us(-599077042), Type.GetType(CallerInspector.us(-599077030)))
                                            For CurrentRow = 0 To ResultsGrid.Rows.Count - 1
                                                Select Case groups(groupIndex, 1)
                                                    ' Types 4 and 6 keep one row per grid line with its
                                                    ' full quantity.
                                                    Case CStr(4), CStr(6)
                                                        itemRow = itemTable.NewRow()
                                                        itemRow(CallerInspector.us(-599079091)) = ResultsGrid(CallerInspector.us(-599106642), CurrentRow).Value
                                                        itemRow(CallerInspector.us(-599106666)) = ResultsGrid(CallerInspector.us(-599106666), CurrentRow).Value
                                                        itemRow(CallerInspector.us(-599077042)) = Format(ResultsGrid(CallerInspector.us(-599107040), CurrentRow).Value / ResultsGrid(CallerInspector.us(-599106666), CurrentRow).Value, CallerInspector.us(-599106999))
                                                        itemTable.Rows.Add(itemRow)
                                                    ' Type 5 splits each line into single-unit rows so
                                                    ' every unit is counted on its own. Example: a line
                                                    ' of qty 3 and amount 6 gives three rows of qty 1
                                                    ' and unit amount 2.
                                                    Case CStr(5)
                                                        rowIndex = 0
                                                        unitCounter = 1
                                                        For rowIndex = unitCounter To ResultsGrid(CallerInspector.us(-599106666), CurrentRow).Value
                                                            itemRow = itemTable.NewRow()
                                                            itemRow(CallerInspector.us(-599079091)) = ResultsGrid(CallerInspector.us(-599106642), CurrentRow).Value
                                                            itemRow(CallerInspector.us(-599106666)) = 1
                                                            itemRow(CallerInspector.us(-599077042)) = Format(ResultsGrid(CallerInspector.us(-599107040), CurrentRow).Value / ResultsGrid(CallerInspector.us(-599106666), CurrentRow).Value, CallerInspector.us(-599106999))
                                                            itemTable.Rows.Add(itemRow)
                                                        Next
                                                End Select
                                            Next

                                            ' The view is sorted by the
                                            ' CallerInspector.us(-599077057) expression, and that
                                            ' order decides which units the per-set scans below
                                            ' meet first.
                                            itemTable.DefaultView.Sort = CallerInspector.us(-599077057)

                                            ' Rows of group articles are copied into priceItems in
                                            ' sorted order with a used count of 0. The scans below
                                            ' treat an empty quantity as the end.
                                            For Each sortedRow In itemTable.DefaultView
                                                articleIndex = 0
                                                For articleIndex = 0 To groupArticles.GetUpperBound(0)
                                                    If groupArticles(articleIndex, 0) = String.Empty Then Exit For
                                                    If groupArticles(articleIndex, 0) = sortedRow(CallerInspector.us(-599079091)) Then
                                                        priceItems(listIndex, 0) = sortedRow(CallerInspector.us(-599106666))
                                                        priceItems(listIndex, 1) = sortedRow(CallerInspector.us(-599077042))
                                                        priceItems(listIndex, 2) = 0
                                                        priceItems(listIndex, 6) = sortedRow(CallerInspector.us(-599079091))
                                                        priceItems(listIndex, 11) = groupArticles(articleIndex, 2)
                                                        listIndex += 1
                                                    End If
                                                Next
                                            Next
                                            CurrentRow = 0
                                            appliedCount = 0
                                            ' The loop runs setCount times. appliedCount is not
                                            ' reset between passes, so the type 5 and 6 scans stop
                                            ' as soon as it has reached setCount.
                                            For CurrentRow = 0 To setCount - 1
                                                listIndex = 0
                                                Discount = 0

                                                Select Case groups(groupIndex, 1)
                                                    Case CStr(4)
                                                        ' Type 4 picks the lowest unit amount among items
                                                        ' that still have unused units, with the first item
                                                        ' winning a tie, and uses it as the set's discount.
                                                        ' Example: items at 3 and 2 with units left give
                                                        ' Discount 2.
                                                        For listIndex = 0 To priceItems.GetUpperBound(0)
                                                            If priceItems(listIndex, 0) = String.Empty Then Exit For
                                                            If CDbl(priceItems(listIndex, 2)) < CDbl(priceItems(listIndex, 0)) AndAlso (Discount > priceItems(listIndex, 1) Or Discount = 0) Then
                                                                cheapestIndex = listIndex
                                                                Discount = Format(CDbl(priceItems(listIndex, 1)), CallerInspector.us(-599106999))
                                                            End If
                                                        Next

                                                        ' The chosen item's used count goes up by one. Once
                                                        ' all of an item's units are used, later sets pick
                                                        ' another item.
                                                        priceItems(cheapestIndex, 2) = priceItems(cheapestIndex, 2) + 1
                                                        ' From here the value is negated, its tax share
                                                        ' computed and the line inserted and totalled
                                                        ' exactly as for type 3.
                                                        Discount = Format(Discount * -1, CallerInspector.us(-599106999))
                                                        Select Case Session.DiscountMode
                                                            Case CallerInspector.us(-599114902)
                                                                Amount = Discount / (BaseAmount - AmountPaid) * AmountPaid
                                                                Amount = Format(Amount, CallerInspector.us(-599106999))
                                                                Score = Discount
                                                                Bonus = Discount + Amount
                                                            Case Else
                                                                Amount = Discount / BaseAmount * AmountPaid
                                                                Amount = Format(Amount, CallerInspector.us(-599106999))
                                                                Bonus = Discount
                                                                Score = Discount - Amount
                                                        End Select
                                                        ResultsGrid.Rows.Insert(LineNumber - 1, LineNumber, CallerInspector.us(-599106959), articleId, DiscountRate, Discount, 0, 0, CallerInspector.us(-599107305), Discount, Amount, 0, 0, Score, Bonus, 0, 1, 1, 0, 0, String.Empty, 0, CallerInspector.us(-599103835), CallerInspector.us(-599103835), False, String.Empty, String.Empty, CallerInspector.us(-599103835), CallerInspector.us(-599109261), 0, 0, 0, String.Empty, String.Empty, CallerInspector.us(-599106959), String.Empty, String.Empty, 0, String.Empty, String.Empty, 0, String.Empty, Discount, 0, CallerInspector.us(-599109261), String.Empty, CallerInspector.us(-599103835), 0, 0, Manager, 0, CallerInspector.us(-599103835), 0, 0, String.Empty, Score, Bonus)

                                                        LineNumber += 1

                                                        IsCleared = True
                                                        IsCommandRunning = True
                                                        BaseAmount = BaseAmount + Discount
                                                        Discount2 = AmountPaid
                                                        AmountPaid = AmountPaid + Amount
                                                        If Session.DiscountMode = CallerInspector.us(-599114902) Then
                                                            BaseAmount = BaseAmount + AmountPaid - Discount2
                                                            Discount2 = AmountPaid
                                                        End If
                                                        Discount = 0
                                                    Case CStr(5)
                                                        ' Type 5 walks the single units in sorted order and
                                                        ' discounts every requiredQty-th unit. Example: with
                                                        ' requiredQty 3, the units at positions 3 and 6 are
                                                        ' discounted, until appliedCount reaches setCount.
                                                        unitCounter = 1
                                                        For listIndex = 0 To priceItems.GetUpperBound(0)
                                                            If priceItems(listIndex, 0) = String.Empty OrElse appliedCount >= setCount Then Exit For
                                                            ' unitCounter is set to 0 here and raised to 1 at
                                                            ' the end of the pass, so counting restarts for the
                                                            ' next set.
                                                            If unitCounter = requiredQty Then
                                                                unitCounter = 0

                                                                appliedCount += 1

                                                                cheapestIndex = listIndex
                                                                Discount = Format(CDbl(priceItems(listIndex, 1)), CallerInspector.us(-599106999))
                                                                priceItems(cheapestIndex, 2) = priceItems(cheapestIndex, 2) + 1
                                                                Discount = Format(Discount * -1, CallerInspector.us(-599106999))
                                                                ' A unit with a zero amount still counts toward
                                                                ' appliedCount but inserts no line.
                                                                If Discount <> 0 Then

                                                                    Select Case Session.DiscountMode
                                                                        Case CallerInspector.us(-599114902)
                                                                            Amount = Discount / (BaseAmount - AmountPaid) * AmountPaid
                                                                            Amount = Format(Amount, CallerInspector.us(-599106999))
                                                                            Score = Discount
                                                                            Bonus = Discount + Amount
                                                                        Case Else
                                                                            Amount = Discount / BaseAmount * AmountPaid
                                                                            Amount = Format(Amount, CallerInspector.us(-599106999))
                                                                            Bonus = Discount
                                                                            Score = Discount - Amount
                                                                    End Select

                                                                    ResultsGrid.Rows.Insert(LineNumber - 1, LineNumber, CallerInspector.us(-599106959), articleId, DiscountRate, Discount, 0, 0, CallerInspector.us(-599107305), Discount, Amount, 0, 0, Score, Bonus, 0, 1, 1, 0, 0, String.Empty, 0, CallerInspector.us(-599103835), CallerInspector.us(-599103835), False, String.Empty, String.Empty, CallerInspector.us(-599103835), CallerInspector.us(-599109261), 0, 0, 0, String.Empty, String.Empty, CallerInspector.us(-599106959), String.Empty, String.Empty, 0, String.Empty, String.Empty, 0, String.Empty, Discount, 0, CallerInspector.us(-599109261), String.Empty, CallerInspector.us(-599103835), 0, 0, Manager, 0, CallerInspector.us(-599103835), 0, 0, String.Empty, Score, Bonus)

                                                                    LineNumber += 1

                                                                    IsCleared = True
                                                                    IsCommandRunning = True
                                                                    BaseAmount = BaseAmount + Discount
                                                                    Discount2 = AmountPaid
                                                                    AmountPaid = AmountPaid + Amount
                                                                    If Session.DiscountMode = CallerInspector.us(-599114902) Then
                                                                        BaseAmount = BaseAmount + AmountPaid - Discount2
                                                                        Discount2 = AmountPaid
                                                                    End If
                                                                End If
                                                                Discount = 0
                                                            End If
                                                            unitCounter += 1
                                                        Next

                                                    Case CStr(6)
                                                        ' Type 6 considers only items flagged
                                                        ' CallerInspector.us(-599109261), the appended
                                                        ' freeArticle, that still have unused units, and
                                                        ' takes the lowest unit amount. appliedCount rises
                                                        ' with every new pick, and the scan stops once it
                                                        ' reaches setCount.
                                                        For listIndex = 0 To priceItems.GetUpperBound(0)
                                                            If priceItems(listIndex, 0) = String.Empty OrElse appliedCount >= setCount Then Exit For
                                                            If CDbl(priceItems(listIndex, 2)) < CDbl(priceItems(listIndex, 0)) AndAlso priceItems(listIndex, 11) = CallerInspector.us(-599109261) AndAlso (Discount > priceItems(listIndex, 1) Or Discount = 0) Then
                                                                cheapestIndex = listIndex
                                                                Discount = Format(CDbl(priceItems(listIndex, 1)), CallerInspector.us(-599106999))
                                                                freeArticleId = priceItems(listIndex, 6)
                                                                appliedCount += 1
                                                            End If
                                                        Next

                                                        priceItems(cheapestIndex, 2) = priceItems(cheapestIndex, 2) + 1
                                                        Discount = Format(Discount * -1, CallerInspector.us(-599106999))

                                                        Select Case Session.DiscountMode
                                                            Case CallerInspector.us(-599114902)
                                                                Amount = Discount / (BaseAmount - AmountPaid) * AmountPaid
                                                                Amount = Format(Amount, CallerInspector.us(-599106999))
                                                                Score = Discount
                                                                Bonus = Discount + Amount
                                                            Case Else
                                                                Amount = Discount / BaseAmount * AmountPaid
                                                                Amount = Format(Amount, CallerInspector.us(-599106999))
                                                                Bonus = Discount
                                                                Score = Discount - Amount
                                                        End Select

                                                        ' A line is inserted only when a flagged item was
                                                        ' picked in this pass.
                                                        If freeArticleId <> String.Empty Then
                                                            ResultsGrid.Rows.Insert(LineNumber - 1, LineNumber, CallerInspector.us(-599106959), articleId, DiscountRate, Discount, 0, 0, CallerInspector.us(-599107305), Discount, Amount, 0, 0, Score, Bonus, 0, 1, 1, 0, 0, String.Empty, 0, CallerInspector.us(-599103835), CallerInspector.us(-599103835), False, String.Empty, String.Empty, CallerInspector.us(-599103835), CallerInspector.us(-599109261), 0, 0, 0, String.Empty, String.Empty, CallerInspector.us(-599106959), String.Empty, String.Empty, 0, String.Empty, String.Empty, 0, String.Empty, Discount, 0, CallerInspector.us(-599109261), String.Empty, CallerInspector.us(-599103835), 0, 0, Manager, 0, CallerInspector.us(-599103835), 0, 0, String.Empty, Score, Bonus)

                                                            LineNumber += 1

                                                            IsCleared = True
                                                            IsCommandRunning = True
                                                            BaseAmount = BaseAmount + Discount
                                                            Discount2 = AmountPaid
                                                            AmountPaid = AmountPaid + Amount
                                                            If Session.DiscountMode = CallerInspector.us(-599114902) Then
                                                                BaseAmount = BaseAmount + AmountPaid - Discount2
                                                                Discount2 = AmountPaid
                                                            End If
                                                        End If
                                                        ' Discount and freeArticleId are cleared, so the
                                                        ' next set starts without a pick.
                                                        Discount = 0
                                                        freeArticleId = String.Empty
                                                End Select
                                            Next
                                        End If
                                End Select
                            Next
                        End If
                    End If
                End With
            End While
            ' Closes the promotion reader, which frees LocalConnection, and redraws the sale
            ' before the form is re-enabled.
            DataReader.Close()
            RefreshSaleView(True)
            Me.Enabled = True
        Catch ex As Exception
            Try
                ' Any failure shows the captured message for 8000 ms with Err.Number in the
                ' caption, then closes the form.
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599077085), CallerInspector.us(-599070168), 5288, String.Empty, String.Empty, String.Empty, -1L, False).Message, CallerInspector.us(-599108233) & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Me.Close()
            Finally
                ' The Finally block passes the same exception to AppErrorDiagnostics.Capture
                ' again, under its own number, whether or not showing the message succeeded.
                jalroVo.AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599077085), CallerInspector.us(-599070168), 5291, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try

    End Sub
End Class
