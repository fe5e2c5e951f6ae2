' Loads the items of one PLU list into a DataGridView for a sale, and updates status rows in a
' table whose name comes from AppConfig.SettingText01. LoadSaleRows reads the matching plu rows
' and runs each product item through ProcessOrderLine, and open items also through
' LoadSettlementRows. It then works out the line total and tax from DiscountMode, inserts one
' numbered grid row per kept item, adds to the caller's running totals and finally snapshots the
' grid into Lines. PostDailySummary and ApplyTransactionUpdate run their UPDATE commands under a
' transaction supplied by the caller over the shared _connection. All three methods report
' failures in a timed message box and return False instead of throwing, and all three replace the
' class field _command.
Imports MySql.Data.MySqlClient

Partial Public NotInheritable Class SalesJournal

    ''' <summary>
    ''' Returns False, the Boolean default, when the query finds no rows or anything throws, and
    ''' True after every row has been read. totalAmount, totalTax and totalQuantity are only added
    ''' to and never reset here, so the caller must set their starting values. sourceConnection and
    ''' targetConnection are only handed on to LoadSettlementRows and ProcessOrderLine.
    ''' </summary>
    Public Function LoadSaleRows(ByVal siteFilter As String, ByVal pluList As String, ByVal salesArea As String, ByVal kind As TransactionKind, ByVal mode As OrderMode, ByVal grid As System.Windows.Forms.DataGridView, ByVal sourceConnection As MySql.Data.MySqlClient.MySqlConnection, _
                        ByVal targetConnection As MySql.Data.MySqlClient.MySqlConnection, ByVal reference As String, ByRef totalAmount As Double, ByRef totalTax As Decimal, ByRef totalQuantity As Double, ByRef lastOrderNote As String) As Boolean
        Dim record As MySql.Data.MySqlClient.MySqlDataReader
        Dim price, quantity, deduction As Double
        price = 0.0
        Dim productCode As String = String.Empty
        Dim taxAmount, taxRate, netAmount, netPrice, grossPrice As Double
        Dim taxMode As String
        Dim taxValue As Double
        Dim openZeroItem As Boolean
        Dim rowCount As Integer
        Dim reader As MySql.Data.MySqlClient.MySqlDataReader
        Dim isOpenItem As Boolean
        Dim subCode1, subCode2, itemType As String
        Dim description As String = String.Empty
        Dim minPrice, maxPrice As Double
        Dim categoryCode, orderNote, discountText, ticketText, receiptText, customGroup As String
        Dim uniqueId As Double
        Dim defaultQuantity As Single
        Dim extraCode As String = String.Empty
        minPrice = 0.0 : maxPrice = 0.0
        Dim multiplier1, multiplier2 As Double
        multiplier1 = 1 : multiplier2 = 1
        Dim linkedValue1, linkedValue2 As Double
        linkedValue1 = 0.0 : linkedValue2 = 0.0
        price = 0.0
        Dim lowerLimit, upperLimit As Double
        lowerLimit = 0.0 : upperLimit = 0.0
        Dim costPrice As Double
        costPrice = 0.0
        Dim printerGroup, kitchenText, barText, openStatus As String
        printerGroup = "" : taxRate = 0.0
        kitchenText = "" : barText = "" : openStatus = "Open"
        isOpenItem = False
        Dim hasModifier As Boolean
        hasModifier = False
        Dim modifierPrice1, modifierPrice2 As Double
        modifierPrice1 = 0.0 : modifierPrice2 = 0.0
        quantity = 0.0 : deduction = 0.0
        Dim pluId As Integer
        pluId = 0
        subCode1 = String.Empty
        subCode2 = String.Empty
        categoryCode = String.Empty
        Dim isLinked As Boolean = False
        netPrice = 0.0 : grossPrice = 0.0
        Dim vissuccess As Boolean = False
        Dim resultText As String = String.Empty
        Dim courseName As String
        courseName = String.Empty
        Dim courseNumber As Byte
        courseNumber = 0
        itemType = ""
        Dim stockCode As String
        stockCode = String.Empty
        Dim stockQuantity As Double
        stockQuantity = 0.0
        Dim printText As String
        printText = ""
        Dim allowDiscount As Boolean
        allowDiscount = False
        Dim discountLimit As Double
        discountLimit = 0.0
        discountText = String.Empty
        ticketText = String.Empty
        orderNote = String.Empty
        receiptText = ""
        openZeroItem = False

        Dim weight, deposit As Double
        weight = 0.0
        Dim ageText As String
        ageText = ""

        taxMode = "EX"
        taxValue = 0.00
        deposit = 0.0
        customGroup = ""
        uniqueId = 0.0
        defaultQuantity = 0.0
        Dim remark As String = String.Empty
        Try
            ' _readConnection is a class field, replaced here with a fresh connection from
            ' AppConfig.ConnectionString, so the plu query does not depend on the state of the
            ' caller's connections.
            _readConnection = New MySqlConnection(AppConfig.ConnectionString)
            _readConnection.Open()
            ' Selects items whose SalesAreas starts with siteFilter and whose SalesArea and
            ' PLU_List match exactly. Rows with Visible=0 are still kept when OrignalUniqueID is
            ' positive. ORDER BY SubGroup1 fixes the order in which rows are numbered and
            ' inserted.
            _command = New MySqlCommand("SELECT ProductCode,Quantity,EX,SubCode1,SubCode2,IncludedExcluded,Deduction,VATIndex," & _
                "MinPrice,MaxPrice,Price,NetPrice,GrossPrice,Description,AllowDiscount,TicketDescription," & _
                "Receipt,CustomizedGroup,UniqueID,DefaultQuantity,LinkPLU" & _
                " FROM plu Where SalesAreas LIKE CONCAT(@siteFilter, '%') AND SalesArea=@salesArea AND PLU_List=@pluList AND (Visible=1 OR OrignalUniqueID>0) ORDER BY SubGroup1", _readConnection)
            _command.Parameters.AddWithValue("@siteFilter", siteFilter)
            _command.Parameters.AddWithValue("@salesArea", salesArea)
            _command.Parameters.AddWithValue("@pluList", pluList)

            reader = _command.ExecuteReader
            ' An empty result is treated as a wrong sales area. The message closes itself after
            ' 8000 ms, and the function exits with False, leaving the grid and totals untouched.
            If Not reader.HasRows Then
                TimedMessageBox.ShowTimedMessageBox("Invalid Sales Area (" + salesArea + ") Specified." + vbCrLf +
                "Please Try Again With The Correct Sales Area.",
                "Invalid Sales Area (" + salesArea + ")",
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                reader.Close() : _readConnection.Close()
                Exit Function
            End If
            While reader.Read
                record = reader
                ' Every per-row local goes back to its starting value here, so nothing from the
                ' previous item leaks into this one, including a row that was skipped through
                ' ReadNext.
                productCode = String.Empty
                description = String.Empty
                extraCode = String.Empty
                minPrice = 0.0 : maxPrice = 0.0
                multiplier1 = 1 : multiplier2 = 1
                linkedValue1 = 0.0 : linkedValue2 = 0.0
                price = 0.0
                lowerLimit = 0.0 : upperLimit = 0.0
                costPrice = 0.0
                printerGroup = ""
                taxRate = 0.0
                kitchenText = ""
                barText = ""
                openStatus = "Open"
                isOpenItem = False
                hasModifier = False
                modifierPrice1 = 0.0 : modifierPrice2 = 0.0
                quantity = 0.0 : deduction = 0.0
                pluId = 0
                subCode1 = String.Empty
                subCode2 = String.Empty
                categoryCode = String.Empty
                isLinked = False
                netPrice = 0.0 : grossPrice = 0.0
                vissuccess = False
                resultText = String.Empty
                courseName = String.Empty
                courseNumber = 0
                itemType = ""
                stockCode = String.Empty
                stockQuantity = 0.0
                allowDiscount = False
                discountLimit = 0.0
                discountText = String.Empty
                ticketText = String.Empty
                printText = ""
                orderNote = String.Empty
                openZeroItem = False
                receiptText = ""

                weight = 0.0
                ageText = ""
                taxMode = "EX"
                taxValue = 0
                deposit = 0.0
                customGroup = ""
                uniqueId = 0.0
                defaultQuantity = 0.0
                remark = String.Empty
                productCode = record("ProductCode")
                quantity = record("Quantity")
                'Include Open Price Set Items Even 
                'If The Quantity Is "0",
                'While Others Are Omitted
                If record("EX") = "Open" And quantity = 0.0 Then openZeroItem = True
                ' And binds tighter than Or here. A row is kept when its quantity is positive,
                ' when its code is EX and it is not an open zero-quantity row, or when its code
                ' sorts between FO and MA as a string. For example, code FR with quantity 0 is
                ' kept, while a zero-quantity code outside that range other than EX is dropped.
                If quantity > 0 Or openZeroItem = False And productCode = "EX" Or (productCode >= "FO" And productCode <= "MA") Then
                    If record("EX") = "Open" Then
                        isOpenItem = True
                    Else
                        isOpenItem = False
                    End If
                    subCode1 = record("SubCode1")
                    subCode2 = record("SubCode2")
                    ' taxValue takes the Deduction column for tax-exclusive rows (EX) and VATIndex
                    ' otherwise. The refundable branch below may overwrite both taxMode and
                    ' taxValue.
                    taxMode = record("IncludedExcluded")
                    If taxMode = "EX" Then
                        taxValue = CDbl(record("Deduction"))
                    Else
                        taxValue = CDbl(record("VATIndex"))
                    End If
                    ' EX, NI and RE are not looked up as products. For them price, deduction,
                    ' taxRate, itemType and the other lookup values keep the defaults set at the
                    ' top of the loop.
                    If productCode <> "EX" And productCode <> "NI" And productCode <> "RE" Then
                        If Not ProcessOrderLine(SiteCode, productCode, kind, mode, sourceConnection, targetConnection, reference, productCode, description, _
                            extraCode, minPrice, maxPrice, multiplier1, multiplier2, categoryCode, linkedValue1, linkedValue2, price, lowerLimit, upperLimit, deduction, deposit, costPrice, printerGroup, taxRate, kitchenText, _
                            barText, openStatus, isOpenItem, hasModifier, modifierPrice1, modifierPrice2, pluId, orderNote, courseName, courseNumber, itemType, stockCode, stockQuantity, 0.0, _
                            allowDiscount, discountLimit, subCode1, subCode2, vissuccess, resultText, isLinked, printText, receiptText, weight, ageText, _
                            customGroup, uniqueId, String.Empty, remark) Then
                            TimedMessageBox.ShowTimedMessageBox("Item " + record("ProductCode") + " Is Mapped To Unknown Product " + record("Description") + ".",
                            "Invalid Product/Group Mapped To Item",
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                            ' A failed lookup skips the row entirely: rowCount is not advanced,
                            ' nothing is inserted and the totals are unchanged.
                            GoTo ReadNext
                        End If
                        ' Open items are also passed to LoadSettlementRows along with linkedValue1
                        ' and linkedValue2. They are keyed by the product code joined directly to
                        ' both sub codes, so P1 with sub codes A and B gives P1AB.
                        If record("EX") = "Open" Then
                            LoadSettlementRows(SiteCode, productCode + subCode1 + subCode2, sourceConnection, String.Empty, linkedValue1, linkedValue2, String.Empty, String.Empty)
                        End If
                    End If
                    ' rowCount counts kept rows only and doubles as the line number in the first
                    ' grid cell. Each row is inserted at index rowCount - 1, so this call's rows
                    ' take the first grid positions in query order.
                    rowCount += 1
                    ' Both assignments belong to the single-line If. Minimum and maximum price
                    ' come from the plu row only when itemType is Open, and other items keep 0.
                    If itemType = "Open" Then minPrice = CDbl(record("MinPrice")) : maxPrice = CDbl(record("MaxPrice"))
                    hasModifier = False
                    isLinked = False
                    Dim substrdue, substrnub As String
                    substrdue = ""
                    substrnub = ""
                    ' Keeps price and deduction as they stood after the lookup, before the branch
                    ' below may replace them with the plu row's own values. Both saved values are
                    ' written into the grid row.
                    Dim orderLinePrice, orderLineDeduction As Double
                    orderLinePrice = price : orderLineDeduction = deduction
                    ' Non-refundable sales and open items are priced from the plu row's Price and
                    ' Deduction. Otherwise the looked-up price is kept and the net and gross unit
                    ' prices are derived from it.
                    If IsRefundable = False Or itemType = "Open" Then
                        price = CDbl(record("Price"))                         'Item Price 
                        deduction = CDbl(record("Deduction"))
                        netAmount = price
                        ' The line total is quantity times the unit price after deduction, rounded
                        ' to two decimals through Format and converted back to Double; for example
                        ' 3 x (4.20 - 0.20) = 12.00.
                        netAmount = quantity * (price - deduction)                          'Net Price
                        netAmount = Format(netAmount, "0.00")                                  'Net Price Rounded
                        ' Inclusive treats the rounded line total as already containing tax, so
                        ' 23.00 at 15% gives 23.00 / 115 x 15 = 3.00. Exclusive adds tax on top,
                        ' 23.00 x 0.15 = 3.45. Any other DiscountMode gives no tax.
                        If DiscountMode = "Inclusive" Then        'Tax
                            taxAmount = Format((price - deduction) * quantity, "0.00") / (100 + taxRate) * taxRate
                        ElseIf DiscountMode = "Exclusive" Then
                            taxAmount = Format((price - deduction) * quantity, "0.00") * (taxRate / 100)
                        Else
                            taxAmount = 0.0
                        End If
                        taxAmount = Format(taxAmount, "0.00")
                        ' In this branch the net and gross unit prices come straight from the plu
                        ' row rather than being computed.
                        netPrice = CDbl(record("NetPrice"))
                        grossPrice = CDbl(record("GrossPrice"))
                    Else
                        ' Computes the same line total and tax as above, but on the price and
                        ' deduction left by the lookup, or on the zero defaults for EX, NI and RE.
                        netAmount = price
                        netAmount = quantity * (price - deduction)                           'Net Price
                        netAmount = Format(netAmount, "0.00")                                  'Net Price Rounded
                        If DiscountMode = "Inclusive" Then
                            taxAmount = Format((price - deduction) * quantity, "0.00") / (100 + taxRate) * taxRate                                  'Tax
                        ElseIf DiscountMode = "Exclusive" Then
                            taxAmount = Format((price - deduction) * quantity, "0.00") * (taxRate / 100)
                        Else
                            taxAmount = 0.0
                        End If
                        taxAmount = Format(taxAmount, "0.00")
                        ' Unit prices are derived from price minus deduction. Inclusive treats it
                        ' as gross, so 11.50 at 15% gives a net of 11.50 / 1.15 = 10.00. Otherwise
                        ' it is the net, and gross becomes 10.00 x 1.15 = 11.50.
                        If DiscountMode = "Inclusive" Then
                            grossPrice = Format(price - deduction, "0.00")
                            netPrice = Format(grossPrice / (1 + taxRate / 100), "0.00")
                        Else
                            netPrice = Format(price - deduction, "0.00")
                            grossPrice = Format(netPrice * (1 + taxRate / 100), "0.00")
                        End If
                        ' Here the tax mode comes from configuration instead of the row's
                        ' IncludedExcluded column. taxValue follows it: the deduction for EX,
                        ' otherwise the deposit value that was handed to ProcessOrderLine.
                        taxMode = AppConfig.SettingText36
                        If taxMode = "EX" Then
                            taxValue = deduction
                        Else
                            taxValue = deposit
                        End If
                    End If
                    description = record("Description")
                    discountText = record("AllowDiscount")
                    ticketText = record("TicketDescription")
                    ' lastOrderNote is overwritten for every kept row, so the caller receives the
                    ' note of the last one.
                    lastOrderNote = orderNote
                    receiptText = record("Receipt")
                    customGroup = record("CustomizedGroup")
                    uniqueId = record("UniqueID")
                    defaultQuantity = record("DefaultQuantity")
                    If productCode = "NI" Then categoryCode = "NI"
                    ' The cell order must match the grid's column order. rowCount fills the first
                    ' cell, the ticket text is cut to 60 characters and trimmed, and netPrice and
                    ' grossPrice appear twice, in the middle and at the end.
                    grid.Rows.Insert(rowCount - 1, rowCount, productCode, description, quantity, price, deduction, taxValue, taxMode, netAmount, taxAmount, minPrice, maxPrice, netPrice, grossPrice, costPrice, multiplier1, multiplier2, linkedValue1, linkedValue2, printerGroup, taxRate, kitchenText, openStatus, isOpenItem, _
                    subCode1, subCode2, barText, substrdue, modifierPrice1, modifierPrice2, pluId, substrnub, extraCode, categoryCode, orderNote, courseName, courseNumber, itemType, stockCode, stockQuantity, discountText, _
                    orderLinePrice, orderLineDeduction, printText, Left(ticketText, 60).Trim, "", 0, record("LinkPLU"), receiptText, weight, customGroup, _
                    uniqueId, defaultQuantity, remark, netPrice, grossPrice)
                    ' Rows for the food-court subtotal and grand-total kinds are painted gold,
                    ' with an orange selection colour.
                    If (kind = TransactionKind.GetFoodCourtGrandTotalAddedTax Or kind = TransactionKind.GetFoodCourtSubTotalNoTax) Then
                        grid.Rows(rowCount - 1).DefaultCellStyle.BackColor = Color.Gold
                        grid.Rows(rowCount - 1).DefaultCellStyle.SelectionBackColor = Color.Orange
                    End If
                    ' Only positive quantities add to totalQuantity, while tax and line total are
                    ' summed for every kept row. Both DiscountMode branches add the same
                    ' netAmount.
                    If quantity > 0.0 Then
                        totalQuantity += quantity
                    End If
                    totalTax += taxAmount
                    If DiscountMode = "Inclusive" Then
                        totalAmount += netAmount
                    Else
                        totalAmount += netAmount
                    End If
                End If
                If openZeroItem = True And productCode = "EX" Then openZeroItem = False
ReadNext:
                record = Nothing
            End While
            reader.Close() : _readConnection.Close()
            ' Snapshots the grid into Lines through GridRow.FromGrid and clears PendingLines, so
            ' the class state matches what was just loaded.
            Lines = GridRow.FromGrid(grid)
            PendingLines = Nothing
            LoadSaleRows = True
        Catch ex As Exception
            ' Closes the reader and connection before reporting. The function then returns False,
            ' and _hasError is set once the message has been shown.
            If reader IsNot Nothing Then reader.Close()
            If _readConnection IsNot Nothing Then _readConnection.Close()
            Try
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, _
                            "Function LoadSaleRows ", "msgbox_err_msg", 11021, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error No. " + Err.Number.ToString, _
                            MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                _hasError = True
            Finally
                ' The Finally records the exception a second time under its own code, whether or
                ' not showing the message succeeded.
                jalroVo.AppErrorDiagnostics.Capture(ex, "Function LoadSaleRows ", "msgbox_err_msg", 11024, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function
    ''' <summary>
    ''' Sets this machine's status row for the current BusinessDate to Idle. Returns True when no
    ''' such row exists or the update changes it, and False when the update affects no rows or
    ''' anything throws. Only the UPDATE is enlisted in the caller's transaction.
    ''' </summary>
    Private Function PostDailySummary(ByVal transaction As MySql.Data.MySqlClient.MySqlTransaction) As Boolean
        Try
            ' The status query and both locking reads run through ExecuteNonQuery, so their
            ' results are discarded. The two locking reads have no WHERE clause and cover the
            ' whole configured table.
            _command = New MySqlCommand("SHOW Status Like 'Uptime'", _connection)
            _command.ExecuteNonQuery()
            _command = New MySqlCommand("SELECT SyncStatus From " + AppConfig.SettingText01 + " LOCK IN SHARE MODE", _connection)
            _command.ExecuteNonQuery()
            _command = New MySqlCommand("SELECT SyncStatus From " + AppConfig.SettingText01 + " FOR UPDATE", _connection)
            _command.ExecuteNonQuery()
            ' The row is keyed by BusinessDate formatted as yyyy-MM-dd and by SettingNumber06 as
            ' text. LIMIT 1 is enough because only the row's existence is checked.
            _command = New MySqlCommand("SELECT Status as Status FROM " + AppConfig.SettingText01 + " where BusinessDate = @businessDate AND  MachineNumber = @machineNumber limit 1", _connection)
            _command.Parameters.AddWithValue("@businessDate", Format(BusinessDate, "yyyy-MM-dd"))
            _command.Parameters.AddWithValue("@machineNumber", AppConfig.SettingNumber06.ToString)
            _reader = _command.ExecuteReader
            ' With no status row for this date and machine there is nothing to reset, and that
            ' counts as success.
            If Not _reader.HasRows() Then
                _reader.Close()
                Return True
            End If
            _reader.Close()
            ' A new command is built, so both parameters have to be added again for the UPDATE.
            _command = New MySql.Data.MySqlClient.MySqlCommand("UPDATE " + AppConfig.SettingText01 + _
                                                          " SET Status = 'Idle' WHERE BusinessDate = @businessDate AND  MachineNumber = @machineNumber", _connection)
            _command.Transaction = transaction
            _command.Parameters.AddWithValue("@businessDate", Format(BusinessDate, "yyyy-MM-dd"))
            _command.Parameters.AddWithValue("@machineNumber", AppConfig.SettingNumber06.ToString)
            ' Zero affected rows is reported as a failure, and Exit Function then returns False.
            If _command.ExecuteNonQuery() = 0 Then
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure( _
                        "Exception caught in Function setmydatastate", _
                        "Error In Function setmydatastate.", _
                        "Function setmydatastate.", _
                        "msgbox_err_msg", 11082).Message, "Error In Function setmydatastate.", MessageBoxButtons.OK, _
                        MessageBoxIcon.Error, 8000)
                Exit Function
            End If
            Return True
        Catch ex As Exception
            Try
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, _
                            "Function setmydatastate.", "msgbox_err_msg", 11091, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error No. " + Err.Number.ToString, _
                            MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex, "Function setmydatastate.", "msgbox_err_msg", 11093, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function
    ''' <summary>
    ''' Sets SyncStatus to Pending on every row of the configured table inside the caller's
    ''' transaction. Returns True when at least one row is affected, and False when none is or an
    ''' exception occurs.
    ''' </summary>
    Private Function ApplyTransactionUpdate(ByVal transaction As MySql.Data.MySqlClient.MySqlTransaction) As Boolean
        Try
            _command = New MySql.Data.MySqlClient.MySqlCommand("UPDATE " + AppConfig.SettingText01 + " SET SyncStatus = 'Pending'", _connection)
            _command.Transaction = transaction
            ' An empty table, where no rows are affected, is reported as an error rather than
            ' accepted silently.
            If _command.ExecuteNonQuery() = 0 Then
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure( _
                        "Exception caught in Function setupdstate ", _
                        "Error In Function setupdstate.", _
                        "Function setupdstate.", _
                        "msgbox_err_msg", 11109).Message, "Error In Function setupdstate.", MessageBoxButtons.OK, _
                        MessageBoxIcon.Error, 8000)
                Exit Function
            End If
            Return True
        Catch ex As Exception
            Try
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, _
                            "Function setupdstate.", "msgbox_err_msg", 11118, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error No. " + Err.Number.ToString, _
                            MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex, "Function setupdstate.", "msgbox_err_msg", 11120, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function
End Class
