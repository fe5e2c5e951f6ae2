Imports System.Globalization
Imports MySql.Data.MySqlClient

Partial Public NotInheritable Class SalesJournal

#Region "Fields and Class Objects"

    ''' <summary>
    ''' ApplyPriceRules compares this field with two texts. One enables the minimum promo step. The
    ''' other lets an item with no offer rows still reach the final prices, and applies the Cap
    ''' markup to them.
    ''' </summary>
    Public PricingMode As String

#End Region

#Region "Calc Promos"

    ''' <summary>
    ''' Works out offer prices for one item. It starts from the caller's ex-VAT and with-VAT prices
    ''' and applies the caller's special-offer percentage, then the minimum promo percentage, then
    ''' each qualifying offer row read through DWConnect. The Calc prices track the lowest price
    ''' reached so far, and each step is taken only when it beats them. FinalExVatPrice and
    ''' FinalWthVatPrice come from MyPrice and MyUnitPrice, which only the two fixed-price offer
    ''' cases change. An exception shows a message, sets _hasError and leaves the function returning
    ''' False.
    ''' </summary>
    Public Function ApplyPriceRules(ByVal ItemCode As String, ByVal CustCode As String, ByVal ExVatPrice As Double, ByVal WthVatPrice As Double, ByVal DWConnect As MySqlConnection, ByRef FinalExVatPrice As Double, ByRef FinalWthVatPrice As Double, ByRef SpecOfferMaxDisc As Double, ByRef DiscAmount As Double, ByRef Discount As Double, ByRef SpecialOffer As Boolean, ByRef SpecOfferLimit As Double, ByRef SpecOfferUsed As Double, ByRef SpecOfferDivisor As Integer, ByRef SpecOfferDimension As Boolean, ByRef SpecOfferUnitCode As String, ByRef SpecOfferPrice As Double, ByRef PromoMinDiscount As Double, ByVal VatPercentage As Double, ByVal SpecOfferType As TransactionKind) As Boolean
        Dim PromoFound As Boolean
        Dim myComm As New MySqlCommand
        Dim ProcPriceWithoutVAT As Double
        Dim MyPrice As Double = ExVatPrice
        Dim CalcExVatPrice, CalcWthVatPrice As Double
        Dim MyUnitPrice As Double = WthVatPrice

        CalcExVatPrice = ExVatPrice : CalcWthVatPrice = WthVatPrice

        Dim ReadSpecOff As MySqlDataReader
        Dim PriceAfterDisc As Double

        ' The caller's SpecOfferPrice is used as a percentage only when SpecOfferUnitCode matches
        ' this text. Otherwise it is zero and the first step is skipped.
        If SpecOfferUnitCode = CallerInspector.us(-599109261) Then PriceAfterDisc = SpecOfferPrice Else PriceAfterDisc = 0.0

        Dim PromoStartTime, PromoEndTime As Date

        'APPLY SPECIAL OFFER PERCENTAGE (%) LESS AND CALCULATE VAT IF ANY
        If PriceAfterDisc > 0.0 Then

            ' This branch works from the with-VAT unit price and divides VAT out to get the ex-VAT
            ' figure. The other branch works from the ex-VAT price and multiplies VAT in. Every
            ' discount step below keeps the same split on DiscountMode.
            If DiscountMode = CallerInspector.us(-599116748) Then

                ' Before formatting, 10.00 at 15% gives 10.00 * (1 - 15 / 100) = 8.50, and the
                ' discount amount is 10.00 - 8.50 = 1.50.
                ProcPriceWithoutVAT = CDbl(Format$(MyUnitPrice * (1 - PriceAfterDisc / 100), CallerInspector.us(-599106999)))

                DiscAmount = CDbl(Format$(MyUnitPrice - ProcPriceWithoutVAT, CallerInspector.us(-599106999)))

                CalcWthVatPrice = ProcPriceWithoutVAT : CalcExVatPrice = CDbl(Format$(ProcPriceWithoutVAT / (1 + (VatPercentage / 100)), CallerInspector.us(-599106999)))
            Else

                ProcPriceWithoutVAT = CDbl(Format$(MyPrice * (1 - PriceAfterDisc / 100), CallerInspector.us(-599106999)))

                DiscAmount = CDbl(Format$(MyPrice - ProcPriceWithoutVAT, CallerInspector.us(-599106999)))

                CalcExVatPrice = ProcPriceWithoutVAT : CalcWthVatPrice = CDbl(Format$((1 + (VatPercentage / 100)) * ProcPriceWithoutVAT, CallerInspector.us(-599106999)))
            End If

            ' Both percentage outputs take the caller's percentage, so later steps compare against
            ' it.
            SpecOfferMaxDisc = PriceAfterDisc : Discount = SpecOfferMaxDisc
        End If

        'APPLY MINIMUM PROMO LESS PERCENTAGE (%) IF IT GIVES A LOWER PRICE
        If PricingMode = CallerInspector.us(-599101888) Then
            ' SpecOfferMaxDisc is raised to the promo minimum even when the promo price below
            ' turns out not to be lower and is not applied.
            If SpecOfferMaxDisc < PromoMinDiscount Then SpecOfferMaxDisc = PromoMinDiscount

            If DiscountMode = CallerInspector.us(-599116748) Then

                ProcPriceWithoutVAT = CDbl(Format$(MyUnitPrice * (1 - PromoMinDiscount / 100), CallerInspector.us(-599106999)))

                ' The promo minimum replaces the earlier result only when it is strictly lower. If
                ' 10% of 10.00 gives 9.00 while 8.50 is already reached, nothing changes.
                If Not ProcPriceWithoutVAT >= CalcWthVatPrice Then
                    DiscAmount = CDbl(Format$(MyUnitPrice - ProcPriceWithoutVAT, CallerInspector.us(-599106999)))
                    Discount = PromoMinDiscount : CalcWthVatPrice = ProcPriceWithoutVAT : CalcExVatPrice = CDbl(Format$(ProcPriceWithoutVAT / (1 + (VatPercentage / 100)), CallerInspector.us(-599106999)))

                End If
            Else

                ProcPriceWithoutVAT = CDbl(Format$(MyPrice * (1 - PromoMinDiscount / 100), CallerInspector.us(-599106999)))

                If Not ProcPriceWithoutVAT >= CalcExVatPrice Then
                    DiscAmount = CDbl(Format$(MyPrice - ProcPriceWithoutVAT, CallerInspector.us(-599106999)))
                    Discount = PromoMinDiscount : CalcExVatPrice = ProcPriceWithoutVAT : CalcWthVatPrice = CDbl(Format$((1 + (VatPercentage / 100)) * ProcPriceWithoutVAT, CallerInspector.us(-599106999)))

                End If
            End If
        End If

        Try

            ' The item and customer codes are escaped before being joined into the query text. The
            ' business date is formatted twice with the same pattern. DWConnect belongs to the
            ' caller and is not opened or closed here.
            ReadSpecOff = New MySqlCommand(CallerInspector.us(-599000030) & MySqlHelper.EscapeString(ItemCode) & CallerInspector.us(-598999623) & MySqlHelper.EscapeString(CustCode) & CallerInspector.us(-598999892) & Auditor & CallerInspector.us(-599000194) & Format$(BusinessDate, CallerInspector.us(-599122830)) & CallerInspector.us(-599079772) & Format$(BusinessDate, CallerInspector.us(-599122830)) & CallerInspector.us(-599100291), DWConnect).ExecuteReader
            ' In the markup pricing mode an item with no offer rows still goes on to the final prices
            ' and the markup below; the empty reader reads no row.
            If Not ReadSpecOff.HasRows AndAlso PricingMode <> CallerInspector.us(-599067535) Then
                ReadSpecOff.Close()
                Return True
            End If

            ' Every check sits under Not PromoFound. Once a row sets PromoFound, later rows are
            ' read but ignored. Until then, each qualifying row can lower the Calc prices further.
            While ReadSpecOff.Read
                With ReadSpecOff

                    If Not PromoFound Then
                        PromoStartTime = CDate(.Item(CallerInspector.us(-599080067)).ToString)
                        PromoEndTime = CDate(.Item(CallerInspector.us(-599080087)).ToString)

                        ' The start time is enforced only when the row's date column, formatted,
                        ' equals the business date. The end time check below works the same way.
                        ' The times are compared as formatted strings, so the pattern has to sort
                        ' in time order.
                        If Format$(.Item(CallerInspector.us(-599060104)), CallerInspector.us(-599125818)) <> Format$(BusinessDate, CallerInspector.us(-599125818)) OrElse Format$(Now, CallerInspector.us(-599128870)) >= Format$(PromoStartTime, CallerInspector.us(-599128870)) Then
                            If Format$(.Item(CallerInspector.us(-599060108)), CallerInspector.us(-599125818)) <> Format$(BusinessDate, CallerInspector.us(-599125818)) OrElse Format$(Now, CallerInspector.us(-599128870)) <= Format$(PromoEndTime, CallerInspector.us(-599128870)) Then
                                ' A row is skipped when its limit is positive and its used count
                                ' has reached it, for example limit 5 and used 5. The two listed
                                ' transaction kinds bypass this limit check.
                                If Not (.Item(CallerInspector.us(-598999968)) > 0 And CDec(.Item(CallerInspector.us(-598999969))) >= CDec(.Item(CallerInspector.us(-598999968))) And Not SpecOfferType = TransactionKind.SeldStk_Waste_ItemQtySold And Not SpecOfferType = TransactionKind.FoodProductTransferDelete) Then

                                    ' The offer type column selects one of three rules: a
                                    ' percentage off the item's own price, a fixed price, or a
                                    ' fixed price with a percentage off. A row with any other type
                                    ' changes no price but still sets the limit fields below.
                                    Select Case .Item(CallerInspector.us(-599107745))
                                        Case CallerInspector.us(-599065014)
                                            If DiscountMode = CallerInspector.us(-599116748) Then
                                                ProcPriceWithoutVAT = CDbl(Format$(WthVatPrice * (1 - .Item(CallerInspector.us(-598999987)) / 100), CallerInspector.us(-599106999)))

                                                ' When Destination matches and Auditor equals the
                                                ' row's column, the row is taken even if it is not
                                                ' cheaper, and it ends the search. Otherwise a row
                                                ' that is not cheaper is skipped by Continue While,
                                                ' which also skips the limit fields.
                                                If Destination = CallerInspector.us(-599109261) And Auditor = .Item(CallerInspector.us(-599049632)) Then
                                                    PromoFound = True
                                                ElseIf ProcPriceWithoutVAT >= CalcWthVatPrice Then
                                                    Continue While
                                                End If

                                                DiscAmount = CDbl(Format$(WthVatPrice - ProcPriceWithoutVAT, CallerInspector.us(-599106999)))
                                                CalcWthVatPrice = ProcPriceWithoutVAT : CalcExVatPrice = CDbl(Format$(ProcPriceWithoutVAT / (1 + (VatPercentage / 100)), CallerInspector.us(-599106999)))
                                            Else
                                                ProcPriceWithoutVAT = CDbl(Format$(ExVatPrice * (1 - .Item(CallerInspector.us(-598999987)) / 100), CallerInspector.us(-599106999)))

                                                If Destination = CallerInspector.us(-599109261) And Auditor = .Item(CallerInspector.us(-599049632)) Then
                                                    PromoFound = True
                                                ElseIf ProcPriceWithoutVAT >= CalcExVatPrice Then
                                                    Continue While
                                                End If

                                                ' This uses MyPrice, not ExVatPrice, so after an
                                                ' earlier fixed-price row the discount amount is
                                                ' measured from that fixed price.
                                                DiscAmount = CDbl(Format$(MyPrice - ProcPriceWithoutVAT, CallerInspector.us(-599106999)))
                                                CalcExVatPrice = ProcPriceWithoutVAT : CalcWthVatPrice = CDbl(Format$((1 + (VatPercentage / 100)) * ProcPriceWithoutVAT, CallerInspector.us(-599106999)))
                                            End If

                                            SpecOfferMaxDisc = CDbl(.Item(CallerInspector.us(-598999987))) : Discount = SpecOfferMaxDisc

                                        Case CallerInspector.us(-599070339)
                                            ' The offer price is taken from the row as it stands
                                            ' and formatted with its own pattern. No percentage is
                                            ' applied to it.
                                            ProcPriceWithoutVAT = CDbl(Format$(.Item(CallerInspector.us(-599080316)), CallerInspector.us(-599107020)))

                                            If Destination = CallerInspector.us(-599109261) And Auditor = .Item(CallerInspector.us(-599049632)) Then
                                                PromoFound = True
                                            ElseIf ProcPriceWithoutVAT >= CalcExVatPrice Then
                                                Continue While
                                            End If

                                            ' Replacing MyPrice makes the fixed price the final
                                            ' price rather than a discount. That is why the three
                                            ' discount outputs are zeroed.
                                            MyPrice = ProcPriceWithoutVAT
                                            MyUnitPrice = CDbl(Format$((1 + (VatPercentage / 100)) * MyPrice, CallerInspector.us(-599106999)))

                                            SpecOfferMaxDisc = 0.0 : DiscAmount = 0.0 : Discount = 0.0

                                            CalcExVatPrice = ProcPriceWithoutVAT : CalcWthVatPrice = CDbl(Format$((1 + (VatPercentage / 100)) * ProcPriceWithoutVAT, CallerInspector.us(-599106999)))

                                        ' The Calc prices take the discounted value, while MyPrice
                                        ' keeps the undiscounted fixed price. A fixed price of
                                        ' 8.00 with 25% off gives Calc 6.00, a final price of 8.00
                                        ' and a discount amount of 2.00.
                                        Case CallerInspector.us(-599109090)
                                            ProcPriceWithoutVAT = CDbl(Format$(.Item(CallerInspector.us(-599080316)) * (1 - .Item(CallerInspector.us(-598999987)) / 100), CallerInspector.us(-599106999)))

                                            If Destination = CallerInspector.us(-599109261) And Auditor = .Item(CallerInspector.us(-599049632)) Then
                                                PromoFound = True
                                            ElseIf ProcPriceWithoutVAT >= CalcExVatPrice Then
                                                Continue While
                                            End If

                                            MyPrice = CDbl(.Item(CallerInspector.us(-599080316)))
                                            MyUnitPrice = CDbl(Format$((1 + (VatPercentage / 100)) * MyPrice, CallerInspector.us(-599106999)))

                                            SpecOfferMaxDisc = CDbl(.Item(CallerInspector.us(-598999987))) : Discount = SpecOfferMaxDisc

                                            CalcExVatPrice = ProcPriceWithoutVAT : CalcWthVatPrice = CDbl(Format$((1 + (VatPercentage / 100)) * ProcPriceWithoutVAT, CallerInspector.us(-599106999)))

                                            ' The discount amount is recomputed from the new fixed
                                            ' price, on the with-VAT or ex-VAT side according to
                                            ' DiscountMode.
                                            If DiscountMode = CallerInspector.us(-599116748) Then
                                                ProcPriceWithoutVAT = CDbl(Format$(MyUnitPrice * (1 - .Item(CallerInspector.us(-598999987)) / 100), CallerInspector.us(-599106999)))
                                                DiscAmount = CDbl(Format$(MyUnitPrice - ProcPriceWithoutVAT, CallerInspector.us(-599106999)))
                                            Else
                                                ProcPriceWithoutVAT = CDbl(Format$(MyPrice * (1 - .Item(CallerInspector.us(-598999987)) / 100), CallerInspector.us(-599106999)))
                                                DiscAmount = CDbl(Format$(MyPrice - ProcPriceWithoutVAT, CallerInspector.us(-599106999)))
                                            End If

                                    End Select

                                    ' These are reached only by rows that passed every check and
                                    ' were not skipped. The caller therefore gets the limit, used
                                    ' count and divisor of the last such row.
                                    SpecOfferLimit = CDbl(.Item(CallerInspector.us(-598999968)))
                                    SpecOfferUsed = CDbl(.Item(CallerInspector.us(-598999969)))
                                    SpecOfferDivisor = CInt(.Item(CallerInspector.us(-599122159)))

                                    ' SpecialOffer and SpecOfferDimension are set as opposites
                                    ' from the same column, so exactly one of them is True after
                                    ' any applied row.
                                    If .Item(CallerInspector.us(-599049632)) = CallerInspector.us(-599000247) Then
                                        SpecialOffer = True : SpecOfferDimension = False
                                    Else
                                        SpecOfferDimension = True : SpecialOffer = False
                                    End If
                                End If
                            End If
                        End If
                    End If
                End With
            End While

            ' Percentage-only rows leave MyPrice and MyUnitPrice at their inputs. The final prices
            ' then equal the starting prices, and the discount travels in DiscAmount and Discount.
            FinalExVatPrice = MyPrice
            FinalWthVatPrice = MyUnitPrice

            ' In the markup mode the Cap percentage is added to the final price and VAT is derived
            ' from the result. For example, 10.00 with Cap 5 becomes 10.00 * 1.05 = 10.50 before
            ' formatting.
            If PricingMode = CallerInspector.us(-599067535) Then
                If DiscountMode = CallerInspector.us(-599116748) Then
                    FinalWthVatPrice = CDbl(Format$((1 + (Cap / 100)) * FinalWthVatPrice, CallerInspector.us(-599106999)))
                    FinalExVatPrice = CDbl(Format$(FinalWthVatPrice / (1 + (VatPercentage / 100)), CallerInspector.us(-599106999)))
                Else
                    FinalExVatPrice = CDbl(Format$((1 + (Cap / 100)) * FinalExVatPrice, CallerInspector.us(-599106999)))
                    FinalWthVatPrice = CDbl(Format$((1 + (VatPercentage / 100)) * FinalExVatPrice, CallerInspector.us(-599106999)))
                End If
            End If

            ReadSpecOff.Close()
            Return True

        Catch ex As Exception

            ' The reader may never have been created if the query itself threw, hence the Nothing
            ' check before closing.
            If ReadSpecOff IsNot Nothing AndAlso Not ReadSpecOff.IsClosed Then ReadSpecOff.Close()

            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599000263), CallerInspector.us(-599004355), 2550, String.Empty, String.Empty, String.Empty, -1L, False).Message, CallerInspector.us(-599108233) & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000.0F)

                ' _hasError is set only if the message box call returns. The Finally block records
                ' the exception again either way.
                _hasError = True

            Finally
                AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599000263), CallerInspector.us(-599004355), 2553, String.Empty, String.Empty, String.Empty, -1L, False)

            End Try

        End Try

    End Function

#End Region

#Region "Notes"

    ''' <summary>
    ''' Looks up a note by key for the business date. It opens a new connection into the shared
    ''' _connection field, which replaces whatever that field held. NoteText takes each row's text
    ''' until a row's flag column matches the compared text. It therefore ends as the first flagged
    ''' row's text, or the last row's text when no row is flagged. With no rows, NoteText keeps the
    ''' caller's value and the function still returns True.
    ''' </summary>
    Public Function TryLoadNote(ByVal NoteKey As String, ByRef NoteText As String) As Boolean
        Dim NoteFound As Boolean

        Try
            _connection = New MySqlConnection(AppConfig.ConnectionString)
            _connection.Open()

            _command = New MySqlCommand(CallerInspector.us(-599001422) & MySqlHelper.EscapeString(NoteKey) & CallerInspector.us(-599000284) & Format$(BusinessDate, CallerInspector.us(-599122830)) & CallerInspector.us(-599079772) & Format$(BusinessDate, CallerInspector.us(-599122830)) & CallerInspector.us(-599039220), _connection)
            _reader = _command.ExecuteReader

            While _reader.Read
                With _reader
                    ' The text is read before the flag is checked, so the flagged row's own text
                    ' is the one kept.
                    If Not NoteFound Then
                        NoteText = CStr(.Item(CallerInspector.us(-599001792)))
                    End If

                    If .Item(CallerInspector.us(-599001793)) = CallerInspector.us(-599109261) Then
                        NoteFound = True
                    End If
                End With
            End While

            _reader.Close()
            _connection.Close()
            Return True

        Catch ex As Exception

            ' After an exception the function shows and records the error and then returns False,
            ' because Boolean results default to False.
            CloseReaderAndConnection()

            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599000081), CallerInspector.us(-599004355), 2599, String.Empty, String.Empty, String.Empty, -1L, False).Message, CallerInspector.us(-599108233) & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000.0F)

            Finally
                AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599000081), CallerInspector.us(-599004355), 2601, String.Empty, String.Empty, String.Empty, -1L, False)

            End Try

        End Try

    End Function

#End Region

#Region "Process Promos"

    ''' <summary>
    ''' Writes one posting for the given transaction kind on _connection, inside the caller's
    ''' transaction. The amounts are written with the invariant culture so the decimal separator is
    ''' a period on every locale. A statement that changes no rows is reported and returns False,
    ''' and an exception also returns False.
    ''' </summary>
    Private Function SaveEntry(ByVal transaction As MySqlTransaction, ByVal kind As TransactionKind) As Boolean

        Try
            Select Case kind
                Case TransactionKind.PostCashOrCreditSale
                    _command = New MySqlCommand(CallerInspector.us(-599000106) & _amount.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599055230) & DocumentType & CallerInspector.us(-599119509) & AppConfig.SettingNumber01.ToString & CallerInspector.us(-599039220), _connection)

                Case TransactionKind.FoodProductionTransfer_THSMoved
                    _command = New MySqlCommand(CallerInspector.us(-599000156) & _amount.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599055230) & DocumentType & CallerInspector.us(-599119509) & AppConfig.SettingNumber01.ToString & CallerInspector.us(-599039220), _connection)

                Case TransactionKind.FoodProductTransferSale
                    ' This case reads the Amount member where the other cases read _amount.
                    _command = New MySqlCommand(CallerInspector.us(-599000156) & Amount.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599055230) & DocumentType & CallerInspector.us(-599119509) & AppConfig.SettingNumber01.ToString & CallerInspector.us(-599039220), _connection)

                Case TransactionKind.LineDeleteShiftCancelUpd_NotMoved
                    _command = New MySqlCommand(CallerInspector.us(-599000462) & AppConfig.SettingText01 & CallerInspector.us(-599100291), _connection)

                Case TransactionKind.TicketSale_ShiftCancelUpd_MovedDWConfirm, TransactionKind.TicketSale_ShiftCancelUpd_MovedDWChecked
                    ' Both ticket kinds post the amount net of DiscountAmount. For example, 50.00
                    ' with 5.00 discount posts 45.00. These kinds are keyed on _saleNumber rather
                    ' than DocumentType.
                    _command = New MySqlCommand(CallerInspector.us(-599000106) & (_amount - DiscountAmount).ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599055230) & _saleNumber & CallerInspector.us(-599119509) & AppConfig.SettingNumber01.ToString & CallerInspector.us(-599039220), _connection)

                Case TransactionKind.SeldStk_Waste_ItemQtySold
                    _command = New MySqlCommand(CallerInspector.us(-599000156) & _amount.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599055230) & _saleNumber & CallerInspector.us(-599119509) & AppConfig.SettingNumber01.ToString & CallerInspector.us(-599039220), _connection)

            End Select

            ' The command is bound to the caller's transaction, so its change is committed or
            ' rolled back together with the caller's other writes.
            _command.Transaction = transaction

            If _command.ExecuteNonQuery = 0 Then
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599000546), CallerInspector.us(-599004740), CallerInspector.us(-599000343), CallerInspector.us(-599004355), 2636).Message, CallerInspector.us(-599004740), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000.0F)
                Return False
            End If

            Return True

        Catch ex As Exception

            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599000343), CallerInspector.us(-599004355), 2645, String.Empty, String.Empty, String.Empty, -1L, False).Message, CallerInspector.us(-599108233) & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000.0F)

            Finally
                AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599000343), CallerInspector.us(-599004355), 2647, String.Empty, String.Empty, String.Empty, -1L, False)

            End Try

            ' Reached after the error has been shown and recorded, so the caller sees the failure
            ' as a plain False.
            Return False

        End Try
    End Function

#End Region

End Class
