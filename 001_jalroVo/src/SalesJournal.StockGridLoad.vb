' Loads a journal's saved lines from MySQL into a DataGridView and reads a record's header fields.
' Both query a caller-named table for rows where a caller-named column equals a bound key value.
' LoadGridRows walks each matching row and enriches it through ProcessOrderLine, plus
' LoadSettlementRows for multi-buy rows. It then either takes the stored prices or recomputes them
' from DiscountMode and the VAT rate, inserts a grid row and adds to the caller's running totals.
' ReadRecordFields sets DiscountMode from price_type when loadFields is True, which is one way
' that value is in place before LoadGridRows recomputes. Both warn through TimedMessageBox, set
' _hasError on exceptions and return False on every early exit.
Imports MySql.Data.MySqlClient

Partial Public NotInheritable Class SalesJournal
    ''' <summary>
    ''' Connection opened anew by each LoadGridRows call and closed on its no-rows, normal and
    ''' exception exits. It is kept apart from the _connection field that ReadRecordFields uses.
    ''' </summary>
    Dim _readConnection As MySqlConnection

    ''' <summary>
    ''' Returns True only after every row has been read, and False when nothing matches or an
    ''' exception occurs. totalAmount, totalVat and totalQuantity are added to and never reset, so
    ''' the caller must zero them first. saleGroup ends holding the sale group of the last row kept.
    ''' </summary>
    Public Function LoadGridRows(ByVal tableName As String, ByVal keyValue As String, ByVal keyColumn As String, ByVal kind As TransactionKind, ByVal mode As OrderMode, ByVal grid As DataGridView, ByVal sourceConnection As MySqlConnection, ByVal targetConnection As MySqlConnection, ByVal tillCode As String, ByRef totalAmount As Double, ByRef totalVat As Decimal, ByRef totalQuantity As Double, ByRef saleGroup As String) As Boolean
        Dim rowCount As Integer
        Dim row As MySqlDataReader
        Dim salesPrice, priceReduction, quantity As Double
        Dim itemId As String = String.Empty
        Dim vatRate, lineTotal, lineVat, unitPriceExVat, unitPriceIncVat As Double
        Dim currency As String
        Dim exchangeRate As Double
        Dim itemReader As MySqlDataReader
        Dim isMultiBuy As Boolean
        Dim supplierTillId, supplierSaleId, costPriceFlag As String
        Dim itemName As String = String.Empty
        Dim costPrice, totalCostPrice, stockLevel As Double
        Dim stockFlag, saleGroupCode, lengthValue, widthValue, gradeValue, category3 As String
        Dim stockValue As Double
        Dim safetyStock As Single
        Dim altItemName As String = String.Empty

        costPrice = 0.0
        totalCostPrice = 0.0
        Dim multiplier1 As Double = 1.0
        Dim multiplier2 As Double = 1.0
        Dim multiBuyValue As Double = 0.0
        stockLevel = 0.0
        salesPrice = 0.0

        Dim minPrice As Double = 0.0
        Dim maxPrice As Double = 0.0

        Dim discountRate As Double = 0.0
        Dim priceBand As String = AppConfig.dog
        vatRate = 0.0
        Dim promoFlag As String = AppConfig.dod
        Dim offerFlag As String = AppConfig.dod
        stockFlag = AppConfig.doh
        isMultiBuy = False
        Dim isPromotion As Boolean = False
        Dim promoPrice As Double = 0.0
        Dim promoQuantity As Double = 0.0
        quantity = 1.0
        priceReduction = 0.0
        Dim promoCount As Integer = 0
        supplierTillId = String.Empty
        supplierSaleId = String.Empty
        Dim unitOfMeasure As String = String.Empty
        Dim isDiscounted As Boolean = False
        unitPriceExVat = 0.0
        unitPriceIncVat = 0.0
        Dim isBundle As Boolean = False
        Dim bundleCode As String = String.Empty
        Dim offerCode As String = String.Empty
        Dim priority As Byte = 0
        costPriceFlag = AppConfig.dod
        Dim reference As String = String.Empty
        Dim weight As Double = 0.0
        Dim isFree As Boolean = False
        Dim freeQuantity As Double = 0.0
        lengthValue = String.Empty
        widthValue = String.Empty
        Dim serialFlag As String = AppConfig.dod
        saleGroupCode = String.Empty
        gradeValue = AppConfig.dod
        Dim containerQty As Double = 0.0
        Dim kitFlag As String = AppConfig.dod
        currency = AppConfig.doc
        exchangeRate = 0.0
        Dim customerRate As Double = 0.0
        category3 = AppConfig.dod
        stockValue = 0.0
        safetyStock = 0.0F
        Dim notes As String = String.Empty

        Try
            _readConnection = New MySqlConnection(AppConfig.ConnectionString)
            _readConnection.Open()
            ' Table and column names cannot be bound as parameters, so they are joined into the
            ' SQL text; only the key value is bound.
            _command = New MySqlCommand("SELECT * FROM " & tableName & " WHERE " & keyColumn & " = @keyValue", _readConnection)
            _command.Parameters.AddWithValue("@keyValue", keyValue)
            itemReader = _command.ExecuteReader
            ' An empty result only shows a warning and leaves with the default False, so no grid
            ' rows are added and no totals change.
            If itemReader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("No " & keyColumn & " allocations.", "There are no " & keyColumn & " price and VAT records for any of the items allocated to this till.", MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000.0F)
                itemReader.Close()
                _readConnection.Close()
                Exit Function
            End If
            Do While itemReader.Read
                row = itemReader
                ' Every per-item local is put back to the defaults set above before each row, so
                ' values from one item never carry into the next; keep both lists in step when
                ' adding a field.
                itemId = String.Empty
                itemName = String.Empty
                altItemName = String.Empty
                costPrice = 0.0
                totalCostPrice = 0.0
                multiplier1 = 1.0
                multiplier2 = 1.0
                multiBuyValue = 0.0
                stockLevel = 0.0
                salesPrice = 0.0

                minPrice = 0.0
                maxPrice = 0.0

                discountRate = 0.0
                priceBand = AppConfig.dog
                vatRate = 0.0
                promoFlag = AppConfig.dod
                offerFlag = AppConfig.dod
                stockFlag = AppConfig.doh
                isMultiBuy = False
                isPromotion = False
                promoPrice = 0.0
                promoQuantity = 0.0
                quantity = 1.0
                priceReduction = 0.0
                promoCount = 0
                supplierTillId = String.Empty
                supplierSaleId = String.Empty
                unitOfMeasure = String.Empty
                isDiscounted = False
                unitPriceExVat = 0.0
                unitPriceIncVat = 0.0
                isBundle = False
                bundleCode = String.Empty
                offerCode = String.Empty
                priority = 0
                costPriceFlag = AppConfig.dod
                reference = String.Empty
                weight = 0.0
                isFree = False
                freeQuantity = 0.0
                lengthValue = String.Empty
                widthValue = String.Empty
                serialFlag = AppConfig.dod
                saleGroupCode = String.Empty
                gradeValue = AppConfig.dod
                containerQty = 0.0
                kitFlag = AppConfig.dod
                currency = AppConfig.doc
                exchangeRate = 0.0
                customerRate = 0.0
                category3 = AppConfig.dod
                stockValue = 0.0
                safetyStock = 0.0F
                notes = String.Empty
                itemId = CStr(row.Item("item_id"))
                ' A cat value equal to AppConfig.doh marks a multi-buy item, and the same test
                ' later decides whether settlement rows are loaded.
                If row.Item("cat") = AppConfig.doh Then
                    isMultiBuy = True
                Else
                    isMultiBuy = False
                End If
                supplierTillId = CStr(row.Item("supplier_till_id"))
                supplierSaleId = CStr(row.Item("supplier_sale_id"))
                currency = CStr(row.Item("currency"))
                ' The exchange rate comes from pricepaid when the row's currency equals
                ' AppConfig.doc and from customer_ex_rate otherwise. The recompute branch below
                ' may replace both values.
                If currency = AppConfig.doc Then
                    exchangeRate = CDbl(row.Item("pricepaid"))
                Else
                    exchangeRate = CDbl(row.Item("customer_ex_rate"))
                End If

                ' Rows whose item id equals AppConfig.dhs or AppConfig.dhx are skipped entirely:
                ' they get no grid row, no count and no totals.
                If Not (itemId = AppConfig.dhs Or itemId = AppConfig.dhx) Then

                    ' An item id of the literal cat skips the lookup but still gets a grid row,
                    ' built from the stored columns and the defaults.
                    If itemId <> "cat" And itemId <> AppConfig.dhs Then

                        ' The locals passed from itemId onward are the same ones later written
                        ' into the grid row and used for pricing and colouring.
                        Dim lookupSite = SiteCode
                        Dim lookupItem = itemId
                        Dim lookupKind = kind
                        Dim lookupMode = mode
                        Dim lookupSource = sourceConnection
                        Dim lookupTarget = targetConnection
                        Dim lookupTill = tillCode
                        Dim discountType As String
                        Dim extraDiscount As Double = 0.0
                        discountType = String.Empty
                        ' On failure the row is skipped before rowCount increments, so grid
                        ' indexes stay contiguous and the totals leave the item out; the warning
                        ' names its item_id and item_name.
                        If ProcessOrderLine(lookupSite, lookupItem, lookupKind, lookupMode, lookupSource, lookupTarget, lookupTill, itemId, itemName, altItemName, costPrice, totalCostPrice, multiplier1, multiplier2, unitOfMeasure, multiBuyValue, stockLevel, salesPrice, minPrice, maxPrice, priceReduction, customerRate, discountRate, priceBand, vatRate, promoFlag, offerFlag, stockFlag, isMultiBuy, isPromotion, promoPrice, promoQuantity, promoCount, saleGroupCode, offerCode, priority, costPriceFlag, reference, weight, extraDiscount, isFree, freeQuantity, supplierTillId, supplierSaleId, isBundle, bundleCode, isDiscounted, serialFlag, gradeValue, containerQty, kitFlag, category3, stockValue, discountType, notes) = False Then
                            TimedMessageBox.ShowTimedMessageBox(CStr("Loading items error. Item " + row.Item("item_id") + "in cat: (" + row.Item("item_name") + ") has not been loaded."), "Loading items error", MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000.0F)
                            Continue Do
                        End If

                        'multi-buy-------------------------------------------------------------------------
                        If row.Item("cat") = AppConfig.doh Then
                            ' The settlement key is the item id followed directly by the supplier
                            ' till and sale ids, with no separator: item 7, till 2 and sale 15
                            ' give 7215. multiBuyValue and stockLevel are passed along and later
                            ' feed the grid row and the stock check.
                            Dim multiBuySite = SiteCode
                            Dim multiBuyKey = itemId & supplierTillId & supplierSaleId
                            Dim multiBuyConnection = sourceConnection
                            Dim settlementA, settlementB As String
                            discountType = String.Empty
                            settlementA = String.Empty
                            settlementB = String.Empty
                            LoadSettlementRows(multiBuySite, multiBuyKey, multiBuyConnection, discountType, multiBuyValue, stockLevel, settlementA, settlementB)
                        End If
                        'end multi-buy

                    End If
                    ' rowCount is both the 1-based number shown in the grid's first cell and,
                    ' minus one, the insert index, so the first kept row goes to index 0 with
                    ' number 1.
                    rowCount += 1
                    ' When costPriceFlag equals AppConfig.doh, the stored cost prices replace
                    ' whatever the lookup produced, and the stored-price branch below is taken
                    ' too.
                    If costPriceFlag = AppConfig.doh Then
                        costPrice = CDbl(row.Item("cost_price"))
                        totalCostPrice = CDbl(row.Item("total_cost_price"))
                    End If

                    isPromotion = False
                    isDiscounted = False
                    Dim changedFlag As String = AppConfig.dod
                    Dim savedFlag As String = AppConfig.dod
                    ' Price and reduction as they stand before this row's stored values are
                    ' applied become the original-price and original-reduction cells of the grid
                    ' row.
                    Dim originalPrice As Double = salesPrice
                    Dim originalReduction As Double = priceReduction

                    quantity = CDbl(row.Item("qty"))
                    ' Stored price, VAT and unit columns are used when IsRefundable is False or
                    ' the cost-price flag is set. Otherwise the line is recomputed from the
                    ' salesPrice, priceReduction and vatRate left by the lookup and the row's
                    ' quantity.
                    If Not IsRefundable Or costPriceFlag = AppConfig.doh Then

                        salesPrice = CDbl(row.Item("sales_price"))
                        priceReduction = CDbl(row.Item("pricepaid"))
                        lineTotal = CDbl(row.Item("total_VAT"))
                        lineVat = CDbl(row.Item("total_no_VAT"))
                        unitPriceExVat = CDbl(row.Item("sales_price_ex_VAT"))
                        unitPriceIncVat = CDbl(row.Item("single_item_VAT"))
                    Else

                        lineTotal = salesPrice 'price with VAT PER SINGLE UNIT
                        ' Example: salesPrice 12, priceReduction 2 and quantity 3 give 3 × 10 = 30
                        ' before formatting.
                        lineTotal = quantity * (salesPrice - priceReduction) 'price (incl VAT) totalled for qty bought this time
                        ' Format yields text in the AppConfig.dhn pattern, which is converted
                        ' implicitly back to Double; each money value below makes the same round
                        ' trip.
                        lineTotal = Format(lineTotal, AppConfig.dhn)
                        'lineTotal is the price (inc VAT) for the quantity purchased
                        If DiscountMode = AppConfig.ddc Then 'get VAT element of lineTotal
                            ' Under AppConfig.ddc the price already includes VAT, so the VAT part
                            ' is gross / (100 + rate) × rate: 30 at 20% gives 30 / 120 × 20 = 5.
                            lineVat = Format((salesPrice - priceReduction) * quantity, AppConfig.dhn) / (100 + vatRate) * vatRate
                        ElseIf DiscountMode = AppConfig.ddh Then
                            ' Under AppConfig.ddh VAT is added on top, so 30 at 20% gives 6. Any
                            ' other mode records no VAT.
                            lineVat = Format((salesPrice - priceReduction) * quantity, AppConfig.dhn) * (vatRate / 100)
                        Else
                            lineVat = 0.0
                        End If
                        lineVat = Format(lineVat, AppConfig.dhn)

                        ' Unit prices follow the same mode. With ddc, a net unit of 10 at 20% is
                        ' 10 inclusive and 10 / 1.2 ≈ 8.33 exclusive; otherwise it is 10 exclusive
                        ' and 12 inclusive.
                        If DiscountMode = AppConfig.ddc Then
                            unitPriceIncVat = Format((salesPrice - priceReduction), AppConfig.dhn)
                            unitPriceExVat = Format(unitPriceIncVat / (1 + vatRate / 100), AppConfig.dhn)
                        Else
                            unitPriceExVat = Format((salesPrice - priceReduction), AppConfig.dhn)
                            unitPriceIncVat = Format(unitPriceExVat * (1 + vatRate / 100), AppConfig.dhn)
                        End If

                        ' Currency is taken from AppConfig.SettingText36 rather than the row, and
                        ' the exchange rate becomes priceReduction or the lookup's customerRate to
                        ' match.
                        currency = AppConfig.SettingText36
                        If currency = AppConfig.doc Then
                            exchangeRate = priceReduction
                        Else
                            exchangeRate = customerRate
                        End If
                    End If
                    itemName = CStr(row.Item("item_name"))
                    lengthValue = CStr(row.Item("length_CM"))
                    widthValue = CStr(row.Item("width_M"))
                    ' saleGroup is overwritten on each kept row, so the caller sees only the last
                    ' row's code.
                    saleGroup = saleGroupCode 'sale_group
                    gradeValue = CStr(row.Item("grade"))
                    category3 = CStr(row.Item("category_3"))
                    stockValue = CDbl(row.Item("reorder_level"))
                    safetyStock = CSng(row.Item("safety_bar_stock"))
                    ' Cell order here must match the grid's column order. Width is cut to 60
                    ' characters and trimmed, and AppConfig.dod, 0 and 0 fill three fixed cells.
                    grid.Rows.Insert(rowCount - 1, rowCount, itemId, itemName, quantity, salesPrice, priceReduction, exchangeRate, currency, lineTotal, lineVat, costPrice, totalCostPrice, unitPriceExVat, unitPriceIncVat, discountRate, multiplier1, multiplier2, multiBuyValue, stockLevel, priceBand, vatRate, promoFlag, stockFlag, isMultiBuy, supplierTillId, supplierSaleId, offerFlag, changedFlag, promoPrice, promoQuantity, promoCount, savedFlag, altItemName, unitOfMeasure, saleGroupCode, offerCode, priority, costPriceFlag, reference, weight, lengthValue, originalPrice, originalReduction, serialFlag, Left(widthValue, 60).Trim, AppConfig.dod, 0, 0, gradeValue, containerQty, category3, stockValue, safetyStock, notes)
                    ' Rows wanting more than stockLevel are coloured. Adjustments get gold.
                    ' Deliveries and start inventory get gold when stockFlag equals AppConfig.doh
                    ' and red otherwise. Other kinds stay uncoloured.
                    If quantity > stockLevel Then
                        'if qty has gone beyond the stock level then colour grid items

                        If kind = TransactionKind.CreditAdjustment Or kind = TransactionKind.DebitAdjustment Then
                            grid.Rows(rowCount - 1).DefaultCellStyle.BackColor = Color.Gold
                            grid.Rows(rowCount - 1).DefaultCellStyle.SelectionBackColor = Color.Orange
                        ElseIf kind = TransactionKind.SupplierDelivery Or kind = TransactionKind.StartInventory Then 'supplier delivery or start inventory
                            If stockFlag = AppConfig.doh Then
                                grid.Rows(rowCount - 1).DefaultCellStyle.BackColor = Color.Gold
                                grid.Rows(rowCount - 1).DefaultCellStyle.SelectionBackColor = Color.Orange
                            Else
                                grid.Rows(rowCount - 1).DefaultCellStyle.BackColor = Color.Red
                                grid.Rows(rowCount - 1).DefaultCellStyle.SelectionBackColor = Color.LightCoral
                            End If
                        End If
                    End If
                    'qty list for log
                    If quantity > 0 Then
                        ' Only positive quantities are counted, so zero or negative lines leave
                        ' totalQuantity unchanged while their VAT and amount are still added.
                        totalQuantity = totalQuantity + quantity
                    End If
                    totalVat = totalVat + lineVat
                    ' Both branches add lineTotal the same way, so totalAmount does not depend on
                    ' DiscountMode.
                    If DiscountMode = AppConfig.ddc Then 'standard pricing shown on dgv
                        totalAmount += lineTotal
                    Else
                        totalAmount += lineTotal
                    End If
                End If

            Loop
            itemReader.Close()
            _readConnection.Close()

            ' Reaching here means every row was read. Rows skipped by the id checks or by
            ' ProcessOrderLine failures still allow True.
            Return True

        Catch ex As Exception
            ' itemReader is still Nothing if the failure came before ExecuteReader, hence the
            ' checks before closing.
            If itemReader IsNot Nothing Then itemReader.Close()
            If _readConnection IsNot Nothing Then _readConnection.Close()

            Try
                ' The captured diagnostic's message is shown and _hasError is set for the class.
                ' Capture runs again in Finally even if showing the message throws, and the
                ' function then returns False.
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, AppConfig.ni60, AppConfig.ne, 10593, String.Empty, String.Empty, String.Empty, -1L, False).Message, AppConfig.ni44 & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000.0F)
                _hasError = True
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex, AppConfig.ni60, AppConfig.ne, 10596, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try

        End Try

    End Function

    ''' <summary>
    ''' Returns True after reading every matching row. It returns False with a warning when nothing
    ''' matches or when a row's last_updated equals AppConfig.dhy or AppConfig.dhm, stopping at that
    ''' row. Outputs are written only when loadFields is True, and later rows overwrite earlier
    ''' ones.
    ''' </summary>
    Public Function ReadRecordFields(ByVal tableName As String, ByVal keyValue As String, ByVal keyColumn As String, ByVal mode As OrderMode, ByRef loadFields As Boolean, ByRef supplierId As String, ByRef tillId As String, ByRef createdTill As String, ByRef createdUser As String, ByRef lookupType As String, ByRef recordType As String, ByRef tillType As String, ByRef stationType As String, ByRef category1 As String, ByRef category2 As String, ByRef groupCode As String, ByRef groupName As String, ByRef stockKeepingType As String, ByRef lengthValue As String, ByRef widthValue As String, ByRef timeStamp As Date, ByRef dateUpdated As Date, ByRef nextDelivery As Date, ByRef autoDecanting As String) As Boolean
        Dim record As MySqlDataReader
        Try
            ' Uses the class's _connection, _command and _reader fields, so any other use of them
            ' during this call would replace what this method holds.
            _connection = New MySqlConnection(AppConfig.ConnectionString)
            _connection.Open()
            _command = New MySqlCommand("SELECT * FROM " & tableName & " WHERE " & keyColumn & " = @keyValue", _connection)
            _command.Parameters.AddWithValue("@keyValue", keyValue)
            _reader = _command.ExecuteReader
            If _reader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("No " & keyColumn & " allocations.", "There are no " & keyColumn & " records in your remote stock lookup table.", MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000.0F)
                _reader.Close() : _connection.Close()
                Exit Function
            Else
                Do While _reader.Read
                    record = _reader
                    ' last_updated acts as a status marker: the two AppConfig values end the read
                    ' with False, and rows read earlier may already have set outputs and class
                    ' state.
                    Select Case record.Item("last_updated")
                        Case AppConfig.dhy
                            TimedMessageBox.ShowTimedMessageBox("No " & keyColumn & " information.", "There are no " & keyColumn & " information to export from your remote stock lookup detail tables. Try performing 'Preview' inventory count and then waiting to import remote lookup.", MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000.0F)
                            _reader.Close() : _connection.Close() : Exit Function
                        Case AppConfig.dhm
                            TimedMessageBox.ShowTimedMessageBox("No " & keyColumn & " allocations.", "There are no " & keyColumn & " information for your till has been entered into your remote lookup tables.", MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000.0F)
                            _reader.Close() : _connection.Close() : Exit Function
                        Case Else
                            ' Only for an inventory count that is not loading fields, AccountCode
                            ' is rebuilt from Grade with the next count number, and Provenance
                            ' holds that number as text.
                            If mode = OrderMode.InventoryCount And Not loadFields Then
                                ' When a previous count exists, the last 1 + (digits of the old
                                ' count) characters of Grade are cut off first. For example, Grade
                                ' of 8 characters with last_count_id 12 keeps 8 − 3 = 5
                                ' characters, then gets AppConfig.dfs and 13 appended.
                                If record.Item("last_count_id") > 0 Then
                                    AccountCode = Left(Grade, Len(Grade) - (1 + Len(record.Item("last_count_id")))) & AppConfig.dfs & (CInt(record.Item("last_count_id")) + 1).ToString
                                Else
                                    AccountCode = Grade & AppConfig.dfs & (CInt(record.Item("last_count_id")) + 1).ToString
                                End If
                                Provenance = (CInt(record.Item("last_count_id")) + 1).ToString
                            End If

                            If loadFields Then
                                ' DiscountMode is class state that LoadGridRows reads when it
                                ' recomputes prices, so loading fields here changes how later grid
                                ' loads calculate VAT and unit prices.
                                DiscountMode = CStr(record.Item("price_type"))
                                timeStamp = CDate(record.Item("datetime_tamp"))
                                dateUpdated = CDate(record.Item("date_updated"))
                                ' next_delivery is turned into text before CDate, unlike the other
                                ' two dates, which are converted directly.
                                nextDelivery = CDate(record.Item("next_delivery").ToString)
                                supplierId = CStr(record.Item("supplier_id"))
                                tillId = CStr(record.Item("till_id"))
                                createdTill = CStr(record.Item("created_till"))
                                createdUser = CStr(record.Item("created_user"))
                                lookupType = CStr(record.Item("lookup_type"))
                                recordType = CStr(record.Item("type"))
                                tillType = CStr(record.Item("till_type"))
                                stationType = CStr(record.Item("station_type"))
                                category1 = CStr(record.Item("category1"))
                                category2 = CStr(record.Item("category2"))
                                stockKeepingType = CStr(record.Item("stock_keeping_type"))
                                groupCode = CStr(record.Item("g"))
                                groupName = CStr(record.Item("grp"))
                                lengthValue = CStr(record.Item("length_CM"))
                                widthValue = CStr(record.Item("width_M"))
                                autoDecanting = CStr(record.Item("auto_decanting"))
                            End If
                    End Select
                Loop
                _reader.Close()
                _connection.Close()
                Return True
            End If

        Catch ex As Exception
            If _connection IsNot Nothing Then _connection.Close()
            Try
                ' As in LoadGridRows, the diagnostic message is shown and _hasError is set.
                ' Capture runs again in Finally, and the function falls through to return False.
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, AppConfig.nj00, AppConfig.ne, 10725, String.Empty, String.Empty, String.Empty, -1L, False).Message, AppConfig.ni44 & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000.0F)
                _hasError = True
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex, AppConfig.nj00, AppConfig.ne, 10728, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function
End Class
