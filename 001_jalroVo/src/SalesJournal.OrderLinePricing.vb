' Prices one order line by reading the attribute rows that match a link code and item number. Rows
' whose type, purchase restriction or scope do not fit the transaction are rejected. Each accepted
' row fills the many ByRef outputs with per-unit costs, VAT rate, club and commission values and a
' sell price. Prices pass through ApplyPriceRules or ApplyPromotionRules, then ApplyTimedDiscount,
' then the markup and minimum-markup checks, before the sell price is chosen by DiscountMode.
' After the loop, BuildCodeFromReader turns the last row's net or gross cost into the price code.
' The class fields _command, _reader, _lastRateKey, _cachedTotal, Cap and MarkupMode are shared
' with the rest of the class.
#Region "Imports"

Imports MySql.Data.MySqlClient

#End Region

Partial Public NotInheritable Class SalesJournal

#Region "Class Wide Defined Variables"

    'Combo Variables

    'Processing Functions Variables

    'Cost Price variables

    Public MarkupMode As String

#End Region

#Region "Control - Calculates The Sell Prices "

    'Header-  --------------------------------------------------------------------------------------------------------------------
    'Name:    ProcessOrderLine()
    'Inputs:  linkCode - is the attribute link code to process.
    '         itemNo - is the item no to process.
    '         restricted - decides which cost price the price code is built from.
    'Outputs: Sell prices, cost amounts and the price code for the item
    'Returns: Boolean - True when the attribute rows were processed and the price code was built
    'Calls:   ApplyPriceRules
    '         ApplyPromotionRules
    '         ApplyTimedDiscount
    '         BuildCodeFromReader
    '------------------------------------------------------------------------------------------------------------------------------

    Public Function ProcessOrderLine(ByVal linkCode As String, ByVal itemNo As String, ByVal kind As TransactionKind, ByVal mode As OrderMode, ByVal connection As MySqlConnection, ByVal priceConnection As MySqlConnection, ByVal restricted As String, ByRef priceId As String, ByRef attributeItemNo As String, ByRef attributeLinkCode As String, ByRef costNet As Double, ByRef costGross As Double, ByRef lowerUomQty As Double, ByRef uomQty As Double, ByRef scopeLevel As String, ByRef sellIncVat As Double, ByRef sellRemainder As Double, ByRef sellPrice As Double, ByRef priceNet As Double, ByRef priceGross As Double, ByRef commissionAmount As Double, ByRef discountPercent As Double, ByRef clubSell As Double, ByRef uomCode As String, ByRef vatRate As Double, ByRef manualOverride As String, ByRef calcMode As String, ByRef profitMode As String, ByRef supplierOnly As Boolean, ByRef offerApplied As Boolean, ByRef commission1 As Double, ByRef commission2 As Double, ByRef commissionLevel As Integer, ByRef attributeTo As String, ByRef priceCode As String, ByRef alternativeUom As Byte, ByRef costMode As String, ByRef orderByType As String, ByRef costScale As Double, ByRef costFactor As Double, ByRef processSelection As Boolean, ByRef costAmount As Double, ByRef spareText1 As String, ByRef spareText2 As String, ByRef spareFlag As Boolean, ByRef spareText3 As String, ByRef markupApplied As Boolean, ByRef offerOverridden As String, ByRef packageCode As String, ByRef markup As Double, ByRef clubVatCode As String, ByRef viewUom As String, ByRef viewUomQty As Double, ByRef restrictedSupplier As String, ByRef calculationValue As String) As Boolean

        ' Club sell amount kept beside clubSell and passed to every pricing call. The recipe-price
        ' floor resets both together.
        Dim clubSellValue As Double
        ' Stays False on every early exit, on an empty item number, on a reader with no rows and
        ' on an exception. It is set True only once the price code has been built.
        Dim result As Boolean
        ' Cleared for each row before its scope is checked against the ranks.
        Dim scopeFound As Boolean
        ' Lowest price allowed by the minimum-markup rule, rebuilt for each row that reaches that
        ' check.
        Dim minimumPrice As Double
        ' Net and gross amounts after commission, used only to work out costAmount when an offer
        ' or markup was applied.
        Dim netAmount As Double
        Dim grossAmount As Double
        ' Net price after discountPercent, compared against the marked-up cost.
        Dim offerPrice As Double
        ' Local copy of the public MarkupMode field, which decides whether the markup step runs.
        Dim markupOption As String

        ' Cleared before any work. It is set back to True only in the Catch block, so it ends True
        ' only when an exception was raised.
        SetIsOpen(False)

        '+ Make sure there is something to process
        If itemNo.Trim <> "" Then
            ' A blank or whitespace-only item number skips all processing and returns False.
            ' Otherwise every occurrence of the text from CallerInspector.us(-599100291) is
            ' removed. itemNo is ByVal, so the caller's value is unchanged.
            itemNo = Replace(itemNo, CallerInspector.us(-599100291), "")

            '+ Get the attribute records
            Try
                ' The query is built by joining fixed fragments with linkCode and itemNo, which
                ' appears twice, each passed through MySqlHelper.EscapeString. The reader goes
                ' into the class field _reader, so each exit path below closes it first.
                _command = New MySqlCommand(CallerInspector.us(-599002772) & MySqlHelper.EscapeString(linkCode) & CallerInspector.us(-599002967) & _
                                            MySqlHelper.EscapeString(itemNo) & CallerInspector.us(-599002991) & MySqlHelper.EscapeString(itemNo) & CallerInspector.us(-599003002), connection)
                _reader = _command.ExecuteReader
                ' With no matching rows, the Else branch closes the reader and the function
                ' returns False with every ByRef output as it came in.
                If _reader.HasRows() Then
                    '+ Loop thru all the attributes that have been flagged for processing
                    While _reader.Read()
                        ' Inside this block every .Item reads a column of the current row. Because
                        ' each row overwrites the same ByRef outputs, the caller sees the values
                        ' from the last row processed.
                        With _reader

                            '+ Stop when the attribute type may not be priced for this transaction
                            If kind <> TransactionKind.scEstimateProfit And kind <> TransactionKind.scHappyHourDiscount And _
                                kind <> TransactionKind.scHappyHourCost Then
                                ' The type check is skipped for the estimate-profit and both
                                ' happy-hour kinds. For other kinds, either of two type values
                                ' shows an 8-second message naming the price id and item number,
                                ' then exits returning False. Outputs set by earlier rows stay as
                                ' they were.
                                Select Case .Item(CallerInspector.us(-599125974))
                                    Case CallerInspector.us(-599116748)
                                        TimedMessageBox.ShowTimedMessageBox(CallerInspector.us(-598999191) + .Item(CallerInspector.us(-599079091)) + CallerInspector.us(-599116338) + _
                                                   .Item(CallerInspector.us(-599106661)) + CallerInspector.us(-599065273), _
                                                           CallerInspector.us(-598999233), MessageBoxButtons.OK, _
                                                           MessageBoxIcon.Exclamation, 8000)

                                        _reader.Close()
                                        Exit Function

                                    Case CallerInspector.us(-598999267)

                                        TimedMessageBox.ShowTimedMessageBox(CallerInspector.us(-598999275) + .Item(CallerInspector.us(-599079091)) + CallerInspector.us(-599116338) + _
                                                   .Item(CallerInspector.us(-599106661)) + CallerInspector.us(-599065273), _
                                                           CallerInspector.us(-598999233), MessageBoxButtons.OK, _
                                                           MessageBoxIcon.Exclamation, 8000)

                                        _reader.Close()
                                        Exit Function
                                End Select
                            End If

                            '+ If the attribute is restricted to purchases
                            If processSelection And .Item(CallerInspector.us(-598999080)) = CallerInspector.us(-599103835) Then
                                ' Cleared before exiting, so the caller's processSelection reads
                                ' False after a purchase-restricted row stops the run.
                                processSelection = False

                                TimedMessageBox.ShowTimedMessageBox(CallerInspector.us(-598999096) + .Item(CallerInspector.us(-599079091)) + CallerInspector.us(-599116338) + _
                                         .Item(CallerInspector.us(-599106661)) + CallerInspector.us(-599065273), _
                                                 CallerInspector.us(-598999233), MessageBoxButtons.OK, _
                                                 MessageBoxIcon.Exclamation, 8000)

                                _reader.Close()
                                Exit Function
                            End If

                            '+ Set variables for further processing
                            priceId = .Item(CallerInspector.us(-599079091))
                            attributeItemNo = .Item(CallerInspector.us(-599106661))
                            attributeLinkCode = .Item(CallerInspector.us(-599107202))
                            scopeLevel = .Item(CallerInspector.us(-599121795))
                            uomCode = .Item(CallerInspector.us(-599067044))
                            ' Divisor for the per-unit costs just below and for the per-unit
                            ' prices near the end of the row.
                            lowerUomQty = .Item(CallerInspector.us(-599071248))


                            '+ Only proceed if the attribute scope is within the allowed ranks
                            If Location = CallerInspector.us(-599109261) Then
                                ' The scope check runs only when Location equals the text from
                                ' CallerInspector.us(-599109261). It is a linear search of the
                                ' first column of Ranks. If no entry matches, a message names the
                                ' scope and the function exits returning False.
                                Dim rankIndex As Integer = 0
                                Dim rankUpper As Integer

                                rankUpper = Ranks.GetUpperBound(0)
                                scopeFound = False

                                For rankIndex = 0 To rankUpper
                                    If scopeLevel = Ranks(rankIndex, 0) Then
                                        scopeFound = True
                                        Exit For
                                    End If
                                Next rankIndex

                                If Not scopeFound Then
                                    TimedMessageBox.ShowTimedMessageBox(CallerInspector.us(-598999153) + scopeLevel + CallerInspector.us(-599065273), CallerInspector.us(-598999233), MessageBoxButtons.OK, _
                                     MessageBoxIcon.Exclamation, 8000)

                                    _reader.Close()
                                    Exit Function

                                End If
                            End If


                            ' _lastRateKey and _cachedTotal persist across rows and calls, so a
                            ' repeated uom code skips the Regions scan. For example, a first row
                            ' with code A found at Regions(2, 0) takes Regions(2, 1) and caches
                            ' it, and the next A row reuses it. If no entry matches, vatRate keeps
                            ' the value it came in with or was given by the previous row.
                            If uomCode = _lastRateKey Then
                                vatRate = _cachedTotal
                            Else
                                Dim regionIndex As Integer = 0
                                Dim regionUpper As Integer

                                regionUpper = Regions.GetUpperBound(0)
                                'The uom rate is looked up from the uom column in the attributes table.
                                For regionIndex = 0 To regionUpper
                                    If uomCode = Regions(regionIndex, 0) Then
                                        vatRate = Regions(regionIndex, 1)
                                        _lastRateKey = uomCode
                                        _cachedTotal = vatRate
                                        Exit For
                                    End If
                                Next regionIndex
                            End If

                            'If no rate is found, clear the UOM code.
                            If vatRate = 0 Then
                                ' A zero rate clears uomCode to the text from
                                ' CallerInspector.us(-599077855).
                                uomCode = CallerInspector.us(-599077855)
                            End If

                            ' When DiscountMode equals that same text, the rate is forced to zero
                            ' even if the lookup found one.
                            If DiscountMode = CallerInspector.us(-599077855) Then
                                vatRate = 0
                                uomCode = CallerInspector.us(-599077855)
                            End If

                            '+ Get price information for supplier and recipe
                            If AppConfig.SettingText31 = CallerInspector.us(-599067351) Then
                                ' SettingText31 picks which pair of cost columns is used. Each
                                ' cost is divided by lowerUomQty, and Format with the pattern from
                                ' CallerInspector.us(-599106999) rounds it before it is stored
                                ' back as a Double. For example, a cost of 12.00 with lowerUomQty
                                ' 4 gives 3.00.
                                costNet = Format(.Item(CallerInspector.us(-599047366)) / lowerUomQty, CallerInspector.us(-599106999))
                                costGross = Format(.Item(CallerInspector.us(-599047381)) / lowerUomQty, CallerInspector.us(-599106999))
                            Else
                                costNet = Format(.Item(CallerInspector.us(-599047400)) / lowerUomQty, CallerInspector.us(-599106999))
                                costGross = Format(.Item(CallerInspector.us(-599047415)) / lowerUomQty, CallerInspector.us(-599106999))
                            End If

                            ' Read before the supplierOnly test, so it is set even when only
                            ' supplier prices are wanted.
                            uomQty = .Item(CallerInspector.us(-599071254))

                            '+ Only calculate this if we are not interested in getting supplier prices
                            If supplierOnly = False Then
                                '+ Store the sell prices
                                sellIncVat = .Item(CallerInspector.us(-599071270))
                                ' The remainder is the inc-VAT sell price minus six other row
                                ' amounts. When the SettingText40 setting matches, it is replaced
                                ' by the full sellIncVat. With supplierOnly True, both outputs
                                ' keep their incoming values.
                                sellRemainder = .Item(CallerInspector.us(-599071270)) - _
                                     .Item(CallerInspector.us(-599087260)) - _
                                     .Item(CallerInspector.us(-598999510)) - _
                                     .Item(CallerInspector.us(-598999526)) - _
                                     .Item(CallerInspector.us(-598999541)) - _
                                     .Item(CallerInspector.us(-598999302)) - _
                                     .Item(CallerInspector.us(-598999315))

                                If AppConfig.SettingText40 = CallerInspector.us(-599077905) Then
                                    sellRemainder = sellIncVat
                                End If

                            End If
                            ' Row values copied out for the caller. They take no part in the price
                            ' arithmetic below.
                            manualOverride = .Item(CallerInspector.us(-598999329))
                            viewUom = .Item(CallerInspector.us(-599071953))
                            viewUomQty = .Item(CallerInspector.us(-599071972))
                            ' A view unit with no quantity is given a quantity of one when the
                            ' view unit matches the tested text.
                            If viewUom = CallerInspector.us(-599109261) And viewUomQty = 0 Then
                                viewUomQty = 1
                            End If

                            '+ Set costing and profit mode from the attributes table
                            If .Item(CallerInspector.us(-598999347)) = CallerInspector.us(-599109261) Then
                                ' Only overwritten when the row's flag matches. Otherwise
                                ' calculationValue keeps the caller's value.
                                calculationValue = .Item(CallerInspector.us(-599071989))
                            End If

                            ' The row's calculation mode wins unless SettingText37 differs from
                            ' the text from CallerInspector.us(-599070339), in which case the
                            ' setting replaces it. SettingText38 does the same for profitMode
                            ' below.
                            calcMode = .Item(CallerInspector.us(-599060981))
                            If AppConfig.SettingText37 <> CallerInspector.us(-599070339) Then
                                calcMode = AppConfig.SettingText37
                            End If
                            If calculationValue = CallerInspector.us(-599125433) Or calculationValue = CallerInspector.us(-599125422) Then
                                profitMode = CallerInspector.us(-599109261)
                            End If
                            profitMode = .Item(CallerInspector.us(-599060740))

                            If AppConfig.SettingText38 <> CallerInspector.us(-599070339) Then
                                profitMode = AppConfig.SettingText38
                            End If

                            ' Starting prices for the rule calls below, which receive these
                            ' variables and may change them.
                            priceNet = .Item(CallerInspector.us(-599078957))
                            priceGross = .Item(CallerInspector.us(-599078941))


                            ' SettingText39 decides the club sell source: zero, the fixed
                            ' SettingRatio02 value, or the row's own club price and VAT code. Any
                            ' other setting leaves clubSell, clubSellValue and clubVatCode as
                            ' passed in.
                            Select Case AppConfig.SettingText39

                                Case CallerInspector.us(-599103835)
                                    clubSell = 0
                                    clubSellValue = 0
                                    clubVatCode = CallerInspector.us(-599103835)

                                Case CallerInspector.us(-599109261)
                                    clubSell = AppConfig.SettingRatio02
                                    clubSellValue = AppConfig.SettingRatio02
                                    clubVatCode = CallerInspector.us(-599103835)

                                Case CallerInspector.us(-599070339)
                                    clubSell = .Item(CallerInspector.us(-598999365))
                                    clubSellValue = clubSell
                                    clubVatCode = .Item(CallerInspector.us(-598999377))

                            End Select

                            ' Used twice below: it can raise the shared Cap in the markup step,
                            ' and it sets the floor in the minimum-markup check.
                            markup = .Item(CallerInspector.us(-599071949))

                            attributeTo = .Item(CallerInspector.us(-599071724))
                            alternativeUom = .Item(CallerInspector.us(-598999407))
                            costMode = .Item(CallerInspector.us(-599071507))
                            orderByType = .Item(CallerInspector.us(-598999424))
                            costScale = .Item(CallerInspector.us(-598999696))

                            ' SettingText35 can force the overridden flag regardless of the row.
                            offerOverridden = .Item(CallerInspector.us(-599071600))

                            If AppConfig.SettingText35 = CallerInspector.us(-599103835) Then
                                offerOverridden = CallerInspector.us(-599103835)
                            End If
                            ' The restricted-supplier value is forced to a fixed text for the
                            ' estimate-profit and both happy-hour kinds.
                            packageCode = .Item(CallerInspector.us(-598999712))
                            restrictedSupplier = .Item(CallerInspector.us(-598999728))
                            If kind = TransactionKind.scEstimateProfit Or kind = TransactionKind.scHappyHourCost Or kind = TransactionKind.scHappyHourDiscount Then
                                restrictedSupplier = CallerInspector.us(-599103835)
                            End If

                            '+ Calculate Commission and Training Points
                            '+ Price checks and costing use a different type of call.
                            If kind = TransactionKind.scShowPricesOrFPforCheck Or kind = TransactionKind.scHappyHourDiscount Or kind = TransactionKind.scRecipeCostingWizard Or kind = TransactionKind.scHappyHourCost Or kind = TransactionKind.scImportRecipes Or kind = TransactionKind.scCheckPrices Then
                                ' Price checks, costing wizard, recipe import and happy-hour kinds
                                ' go through ApplyPriceRules with the row's raw net and gross
                                ' prices and the shared Cap. A False result closes the reader and
                                ' exits returning False.
                                If Not ApplyPriceRules(linkCode, priceId, .Item(CallerInspector.us(-599078957)), .Item(CallerInspector.us(-599078941)), priceConnection, _
                                                      priceNet, priceGross, clubSell, commissionAmount, discountPercent, offerApplied, commission1, commission2, commissionLevel, markupApplied, clubVatCode, clubSellValue, Cap, vatRate, kind) Then
                                    _reader.Close()
                                    Exit Function
                                End If


                                ' priceNet and priceGross appear both as inputs and in the output
                                ' positions. The last two price arguments are the row's raw net
                                ' and gross prices.
                                If Not ApplyTimedDiscount(linkCode, priceId, priceNet, priceGross, costNet, priceConnection, priceNet, priceGross, clubSell, commissionAmount, discountPercent, offerApplied, commission1, commission2, commissionLevel, _
                                                     clubVatCode, clubSellValue, CDbl(.Item(CallerInspector.us(-599078957))), CDbl(.Item(CallerInspector.us(-599078941))), calcMode, vatRate, kind) Then
                                    _reader.Close()
                                    Exit Function
                                End If
                                'Is the Sell Price less than Recipe Price, then set to Recipe Price
                                If AppConfig.SettingText39 = CallerInspector.us(-599109261) And clubSell < AppConfig.SettingRatio02 Then
                                    ' Recipe-price floor: when SettingText39 selects the fixed
                                    ' ratio, clubSell is never left below SettingRatio02. For
                                    ' example, a ratio of 5.00 and a clubSell of 4.20 give 5.00.
                                    clubSell = AppConfig.SettingRatio02
                                    clubSellValue = AppConfig.SettingRatio02
                                    clubVatCode = CallerInspector.us(-599103835)

                                End If
                            Else
                                ' All other kinds use ApplyPromotionRules, which is given no Cap.
                                If Not ApplyPromotionRules(linkCode, priceId, .Item(CallerInspector.us(-599078957)), _
                                                     .Item(CallerInspector.us(-599078941)), priceConnection, priceNet, priceGross, clubSell, commissionAmount, _
                                                     discountPercent, offerApplied, commission1, commission2, commissionLevel, _
                                                     clubVatCode, clubSellValue, vatRate, kind) Then
                                    _reader.Close()
                                    Exit Function
                                End If

                                ' Unlike the branch above, the last two price arguments here are
                                ' the prices already adjusted by ApplyPromotionRules, not the
                                ' row's raw prices.
                                If Not ApplyTimedDiscount(linkCode, priceId, priceNet, priceGross, costNet, priceConnection, priceNet, priceGross, clubSell, commissionAmount, discountPercent, offerApplied, commission1, _
                                                  commission2, commissionLevel, clubVatCode, clubSellValue, priceNet, _
                                                      priceGross, calcMode, vatRate, kind) Then
                                    _reader.Close()
                                    Exit Function
                                End If
                                'Is the Sell Price less than Recipe Price, then set to Recipe Price
                                If AppConfig.SettingText39 = CallerInspector.us(-599109261) And clubSell < AppConfig.SettingRatio02 Then
                                    clubSell = AppConfig.SettingRatio02
                                    clubSellValue = AppConfig.SettingRatio02
                                    clubVatCode = CallerInspector.us(-599103835)

                                End If

                            End If

                            If kind = TransactionKind.scShowPricesOrFPforCheck Or kind = TransactionKind.scHappyHourDiscount Or kind = TransactionKind.scRecipeCostingWizard Or kind = TransactionKind.scHappyHourCost Or kind = TransactionKind.scImportRecipes Or kind = TransactionKind.scCheckPrices Then

                                ' The markup step runs only for the same group of kinds as
                                ' ApplyPriceRules, and only when MarkupMode equals the text from
                                ' CallerInspector.us(-599059326). Cap is a class field, so once a
                                ' row raises it to its markup, it stays raised for later rows and
                                ' calls.
                                markupOption = MarkupMode
                                If markupOption = CallerInspector.us(-599059326) Then
                                    'Adds extra profit percent on price
                                    If markup > Cap Then
                                        Cap = markup
                                    End If
                                    ' Example: costNet 6.00 with Cap 25 gives 7.50. With priceNet
                                    ' 8.00 and a 20% discount, offerPrice is 6.40. Because 7.50 >
                                    ' 6.40, priceNet becomes 7.50 and the offer, club and
                                    ' commission amounts are cleared.
                                    Dim markedUpNet As Double = Format(costNet * (1 + Cap / 100), CallerInspector.us(-599106999))

                                    'Compare the marked up price to the special offer price and use the higher price
                                    offerPrice = priceNet * (1 - discountPercent / 100)
                                    ' The offer price is rounded with the same pattern as
                                    ' markedUpNet before the two are compared.
                                    offerPrice = Format(offerPrice, CallerInspector.us(-599106999))
                                    If markedUpNet > offerPrice Then
                                        'override the price
                                        priceNet = Format(costNet * (1 + Cap / 100), CallerInspector.us(-599106999))
                                        ' Net and gross are each marked up from their own cost.
                                        ' Setting markupApplied True lets the cost-amount step
                                        ' below run even when no offer applied.
                                        priceGross = Format(costGross * (1 + Cap / 100), CallerInspector.us(-599106999))
                                        clubSell = 0
                                        commissionAmount = 0
                                        discountPercent = 0
                                        markupApplied = True
                                        offerApplied = False
                                    End If

                                End If


                            End If

                            'Make sure the item is not sold below the minimum markup.
                            If offerApplied = False And calcMode = CallerInspector.us(-599103835) And markup > 0 And _
                              (kind = TransactionKind.scRecipeCostingWizard Or kind = TransactionKind.scShowPricesOrFPforCheck Or kind = TransactionKind.scCheckPrices Or kind = TransactionKind.scImportRecipes) Then

                                ' The floor applies only when no offer applied, calcMode matches,
                                ' markup is positive and the kind is a price check, costing wizard
                                ' or recipe import. The price less commission is compared with
                                ' cost times (1 + markup/100), on gross or net depending on
                                ' DiscountMode. For example, costNet 5.00 with markup 40 gives a
                                ' minimum of 7.00. priceNet 7.50 with commission 1.00 leaves 6.50,
                                ' so priceNet becomes 7.01. At VAT 20, priceGross is 7.01 × 1.2 =
                                ' 8.412 before Format rounding.
                                If DiscountMode = CallerInspector.us(-599116748) Then
                                    minimumPrice = Format(costGross * (1 + markup / 100), CallerInspector.us(-599106999))
                                    If Format(priceGross - commissionAmount, CallerInspector.us(-599106999)) < minimumPrice Then
                                        clubSell = 0
                                        commissionAmount = 0
                                        discountPercent = 0
                                        priceGross = minimumPrice + 0.01
                                        priceNet = Format(priceGross / (1 + vatRate / 100), CallerInspector.us(-599106999))
                                    End If
                                Else
                                    minimumPrice = Format(costNet * (1 + markup / 100), CallerInspector.us(-599106999))

                                    If Format(priceNet - commissionAmount, CallerInspector.us(-599106999)) < minimumPrice Then
                                        clubSell = 0
                                        commissionAmount = 0
                                        discountPercent = 0
                                        priceNet = minimumPrice + 0.01
                                        priceGross = Format(priceNet * (1 + vatRate / 100), CallerInspector.us(-599106999))
                                    End If
                                End If

                            End If



                            ' Prices are divided by lowerUomQty only after all rule and markup
                            ' steps have run. For example, priceNet 12.00 with lowerUomQty 6
                            ' becomes 2.00.
                            priceNet = Format(priceNet / lowerUomQty, CallerInspector.us(-599106999))
                            priceGross = Format(priceGross / lowerUomQty, CallerInspector.us(-599106999))

                            '+ Set the sell price from the calculated prices
                            If (AppConfig.SettingText30 = CallerInspector.us(-599103835) Or DiscountMode = CallerInspector.us(-599103835)) And DiscountMode <> CallerInspector.us(-599077855) Then
                                ' The first branch covers SettingText30 or a matching
                                ' DiscountMode, but excludes the mode from
                                ' CallerInspector.us(-599077855). It gives a VAT-free sell price
                                ' where net equals gross. The CallerInspector.us(-599114902) mode
                                ' sells at net. The excluded mode sells at net and sets gross cost
                                ' equal to net. Anything else sells at gross.
                                uomCode = CallerInspector.us(-599077855)
                                vatRate = 0
                                costNet = costGross
                                priceNet = priceGross
                                sellPrice = priceGross
                            ElseIf DiscountMode = CallerInspector.us(-599114902) Then
                                sellPrice = priceNet
                            ElseIf DiscountMode = CallerInspector.us(-599077855) Then
                                sellPrice = priceNet
                                uomCode = CallerInspector.us(-599077855)
                                vatRate = 0
                                costGross = costNet
                            Else
                                sellPrice = priceGross
                            End If


                            '+ Work out the cost amount when an offer or markup was applied
                            If (offerApplied Or markupApplied) And processSelection Then
                                ' Runs only when an offer or markup applied and processSelection
                                ' was not cleared. The amount after commission is compared with
                                ' the row's original net or gross price. costAmount changes only
                                ' when the amount is lower; otherwise it keeps its prior value.
                                ' For example, sellPrice 10.00 less commission 2.00 gives 8.00.
                                ' Against a row net of 9.00 with costFactor 0.3, costAmount
                                ' becomes 2.40.
                                If DiscountMode = CallerInspector.us(-599116748) Then
                                    grossAmount = Format(sellPrice - commissionAmount, CallerInspector.us(-599106999))
                                    netAmount = Format(grossAmount / (1 + vatRate / 100), CallerInspector.us(-599106999))

                                    If grossAmount < .Item(CallerInspector.us(-599078941)) Then
                                        costAmount = Format(costFactor * grossAmount, CallerInspector.us(-599106999))
                                    End If

                                Else
                                    netAmount = Format(sellPrice - commissionAmount, CallerInspector.us(-599106999))
                                    grossAmount = Format(netAmount * (1 + vatRate / 100), CallerInspector.us(-599106999))

                                    If netAmount < .Item(CallerInspector.us(-599078957)) Then
                                        costAmount = Format(costFactor * netAmount, CallerInspector.us(-599106999))
                                    End If

                                End If

                            End If
                        End With
                    End While
                    ' The reader must be closed before BuildCodeFromReader uses the same
                    ' connection, since a MySqlConnection allows only one open reader at a time.
                    _reader.Close()

                    ' Net cost builds the code for the two net-based DiscountMode values or when
                    ' restricted matches. Otherwise gross cost is used. Either way it is the last
                    ' row's cost. A False result exits returning False.
                    If DiscountMode = CallerInspector.us(-599114902) Or DiscountMode = CallerInspector.us(-599077855) Or restricted = CallerInspector.us(-599109261) Then
                        If Not BuildCodeFromReader(costNet, connection, priceCode) Then
                            Exit Function
                        End If
                    Else
                        If Not BuildCodeFromReader(costGross, connection, priceCode) Then
                            Exit Function
                        End If
                    End If

                    ' Success requires both the row loop and the price code.
                    result = True
                Else
                    'There are no attribute rows to process
                    _reader.Close()
                End If

            Catch myex As Exception
                ' An exception can leave the shared reader open, so it is closed here before any
                ' message is shown.
                If _reader IsNot Nothing AndAlso Not _reader.IsClosed Then _reader.Close()
                SetIsOpen(True)

                Try
                    ' Exit Function inside this Try still runs the Finally block, so the Capture
                    ' call there records every exception. An exception whose message hashes to
                    ' this value ends without a message box. Any other exception also calls
                    ' Capture once more to get the text shown.
                    Select Case myex.Message.GetHashCode
                        Case 656141939
                            Exit Function
                        Case Else
                            TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(myex, CallerInspector.us(-598999730), CallerInspector.us(-599004355), 2086, "", "", "", -1, False).Message, _
                               CallerInspector.us(-599108233) + Err.Number.ToString, _
                               MessageBoxButtons.OK, MessageBoxIcon.Error, _
                               8000)
                    End Select
                Finally
                    jalroVo.AppErrorDiagnostics.Capture(myex, CallerInspector.us(-598999730), CallerInspector.us(-599004355), 2090, "", "", "", -1, False)
                End Try
            End Try

        End If

        ' Returns False on every early exit, on an empty item number, on a reader with no rows and
        ' after any exception.
        Return result

    End Function

#End Region

End Class
