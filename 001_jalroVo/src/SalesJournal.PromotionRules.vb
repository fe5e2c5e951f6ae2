' Works out a promotional price for one item in one store. An optional manual discount is applied
' first. Then each promotion row the database returns for the business date is tested, and a row
' only replaces the current result when its price is lower. Results go back through ByRef
' parameters, so the caller reads prices, discount figures, quantity limits and the promotion id
' from its own variables. The method uses the class's DiscountMode and BusinessDate and the
' caller's open connection. It returns True when the lookup ran and False when an exception was
' caught and reported.
Imports MySql.Data.MySqlClient

Partial Public NotInheritable Class SalesJournal

    ''' <summary>
    ''' discountType and discountValue are only read here, even though they are passed ByRef.
    ''' taxRate is a percentage, and net and gross are linked as gross = net × (1 + taxRate / 100).
    ''' </summary>
    Public Function ApplyPromotionRules(ByVal itemCode As String, ByVal storeCode As String, ByVal netPrice As Double, ByVal grossPrice As Double, ByVal connection As MySqlConnection, ByRef finalNetPrice As Double, ByRef finalGrossPrice As Double, ByRef discountPercent As Double, ByRef discountAmount As Double, ByRef appliedPercent As Double, ByRef promotionFound As Boolean, ByRef minQuantity As Double, ByRef maxQuantity As Double, ByRef promotionId As Integer, ByRef discountType As String, ByRef discountValue As Double, ByVal taxRate As Double, ByVal kind As TransactionKind) As Boolean

        Dim newPrice As Double
        Dim row As MySqlDataReader

        ' The work prices are the base that a discount is measured from, and they become the final
        ' prices. The best prices track the lowest price accepted so far. They start at the
        ' inputs, so a promotion row must undercut them to count.
        Dim workNetPrice As Double = netPrice
        Dim bestNetPrice As Double
        Dim workGrossPrice As Double = grossPrice
        bestNetPrice = netPrice
        Dim bestGrossPrice As Double = grossPrice

        Dim reader As MySqlDataReader = Nothing
        Dim manualPercent As Double

        ' The manual discount is used only when discountType equals one fixed code. Otherwise it
        ' is treated as zero.
        If discountType = CallerInspector.us(-599109261) Then
            manualPercent = discountValue
        Else
            manualPercent = 0.0
        End If

        Dim startTime As Date
        Dim endTime As Date

        ' For example, with gross 100, a manual value of 10 and a tax rate of 20 in gross mode,
        ' the new price is 90, discountAmount is 10 and the best net price is 90 / 1.2 = 75,
        ' before rounding by the format string.
        If manualPercent > 0 Then
            ' DiscountMode decides whether the discount is taken from the gross price and
            ' converted back to net, or taken from the net price and converted forward to gross.
            Select Case Me.DiscountMode
                Case CallerInspector.us(-599116748)
                    newPrice = CDbl(Format(workGrossPrice * (1 - manualPercent / 100), CallerInspector.us(-599106999)))
                    discountAmount = CDbl(Format(workGrossPrice - newPrice, CallerInspector.us(-599106999)))
                    bestGrossPrice = newPrice
                    bestNetPrice = CDbl(Format(newPrice / (1 + taxRate / 100), CallerInspector.us(-599106999)))
                Case Else
                    newPrice = CDbl(Format(workNetPrice * (1 - manualPercent / 100), CallerInspector.us(-599106999)))
                    discountAmount = CDbl(Format(workNetPrice - newPrice, CallerInspector.us(-599106999)))
                    bestNetPrice = newPrice
                    bestGrossPrice = CDbl(Format((1 + taxRate / 100) * newPrice, CallerInspector.us(-599106999)))
            End Select
            discountPercent = manualPercent
            appliedPercent = discountPercent
        End If

        Try
            ' The query text is built by concatenation. Item and store codes are escaped first,
            ' and the business date is inserted twice with the same format.
            reader = New MySqlCommand(CallerInspector.us(-598999753) & MySqlHelper.EscapeString(itemCode) & CallerInspector.us(-598999623) & MySqlHelper.EscapeString(storeCode) & CallerInspector.us(-598999634) & Format(Me.BusinessDate, CallerInspector.us(-599122830)) & CallerInspector.us(-599079772) & Format(Me.BusinessDate, CallerInspector.us(-599122830)) & CallerInspector.us(-599100291), connection).ExecuteReader
            ' When there are no rows, the method returns True early and the final price outputs
            ' are not assigned. The caller keeps what it passed in, plus any manual-discount
            ' figures set above.
            If reader.HasRows = False Then
                reader.Close()
                Return True
            End If

            While reader.Read()
                row = reader

                ' The start and end times are parsed from text. A value CDate cannot parse throws
                ' and ends in the Catch block.
                startTime = CDate(row(CallerInspector.us(-599080067)).ToString())
                endTime = CDate(row(CallerInspector.us(-599080087)).ToString())

                ' Each time window check applies only when the row's date column equals the
                ' business date. On other dates the row passes. The comparisons are between
                ' formatted strings, not Date values.
                If Format(row(CallerInspector.us(-599060104)), CallerInspector.us(-599125818)) <> Format(BusinessDate, CallerInspector.us(-599125818)) OrElse Format(Now, CallerInspector.us(-599128870)) >= Format(startTime, CallerInspector.us(-599128870)) Then
                    If Format(row(CallerInspector.us(-599060108)), CallerInspector.us(-599125818)) <> Format(BusinessDate, CallerInspector.us(-599125818)) OrElse Format(Now, CallerInspector.us(-599128870)) <= Format(endTime, CallerInspector.us(-599128870)) Then
                        ' A row is skipped when its first quantity column is positive, the second
                        ' is at least as large, and the transaction is not a sale. The
                        ' non-short-circuit And evaluates all three parts.
                        If Not (row(CallerInspector.us(-598999968)) > 0 And CDec(row(CallerInspector.us(-598999969))) >= CDec(row(CallerInspector.us(-598999968))) And kind <> TransactionKind.Sale) Then

                            ' The row's type column picks one of three pricing rules: a percentage
                            ' off the price, a fixed price, or a percentage off a fixed price.
                            Select Case row(CallerInspector.us(-599107745))
                                Case CallerInspector.us(-599065014)
                                    Select Case Me.DiscountMode
                                        Case CallerInspector.us(-599116748)
                                            ' This starts from the original input price rather
                                            ' than the work price, so an earlier fixed-price row
                                            ' is not compounded here. In gross mode the comparison
                                            ' is against the best gross price.
                                            newPrice = CDbl(Format(grossPrice * (1 - row(CallerInspector.us(-598999987)) / 100), CallerInspector.us(-599106999)))
                                            If newPrice >= bestGrossPrice Then Continue While
                                            discountAmount = CDbl(Format(workGrossPrice - newPrice, CallerInspector.us(-599106999)))
                                            bestGrossPrice = newPrice
                                            bestNetPrice = CDbl(Format(newPrice / (1 + taxRate / 100), CallerInspector.us(-599106999)))
                                        Case Else
                                            newPrice = CDbl(Format(netPrice * (1 - row(CallerInspector.us(-598999987)) / 100), CallerInspector.us(-599106999)))
                                            If newPrice >= bestNetPrice Then Continue While
                                            discountAmount = CDbl(Format(workNetPrice - newPrice, CallerInspector.us(-599106999)))
                                            bestNetPrice = newPrice
                                            bestGrossPrice = CDbl(Format((1 + taxRate / 100) * newPrice, CallerInspector.us(-599106999)))
                                    End Select
                                    discountPercent = CDbl(row(CallerInspector.us(-598999987)))
                                    appliedPercent = discountPercent
                                Case CallerInspector.us(-599070339)
                                    ' A fixed-price row replaces the work prices themselves, so
                                    ' later percentage rows in this loop still start from the
                                    ' original inputs.
                                    newPrice = CDbl(Format(row(CallerInspector.us(-599080316)), CallerInspector.us(-599107020)))
                                    If newPrice >= bestNetPrice Then Continue While
                                    workNetPrice = newPrice
                                    workGrossPrice = CDbl(Format((1 + taxRate / 100) * workNetPrice, CallerInspector.us(-599106999)))
                                    ' The discount fields are zeroed because the saving is carried
                                    ' by the lower price itself, not by a percentage.
                                    discountPercent = 0
                                    discountAmount = 0
                                    appliedPercent = 0
                                    bestNetPrice = newPrice
                                    bestGrossPrice = CDbl(Format((1 + taxRate / 100) * newPrice, CallerInspector.us(-599106999)))
                                Case CallerInspector.us(-599109090)
                                    ' For example, a row price of 50 and a value of 10 give 45.
                                    ' That figure must beat the best net price before the work net
                                    ' price becomes 50 and, in net mode, discountAmount becomes 5.
                                    newPrice = CDbl(Format(row(CallerInspector.us(-599080316)) * (1 - (row(CallerInspector.us(-598999987)) / 100)), CallerInspector.us(-599106999)))
                                    If newPrice >= bestNetPrice Then Continue While
                                    workNetPrice = CDbl(row(CallerInspector.us(-599080316)))
                                    workGrossPrice = CDbl(Format((1 + taxRate / 100) * workNetPrice, CallerInspector.us(-599106999)))
                                    discountPercent = CDbl(row(CallerInspector.us(-598999987)))
                                    appliedPercent = discountPercent
                                    bestNetPrice = newPrice
                                    bestGrossPrice = CDbl(Format((1 + taxRate / 100) * newPrice, CallerInspector.us(-599106999)))

                                    ' discountAmount is recomputed from the new work price,
                                    ' measured in gross or net according to DiscountMode.
                                    Select Case Me.DiscountMode
                                        Case CallerInspector.us(-599116748)
                                            newPrice = CDbl(Format(workGrossPrice * (1 - row(CallerInspector.us(-598999987)) / 100), CallerInspector.us(-599106999)))
                                            discountAmount = CDbl(Format((workGrossPrice - newPrice), CallerInspector.us(-599106999)))
                                        Case Else
                                            newPrice = CDbl(Format(workNetPrice * (1 - row(CallerInspector.us(-598999987)) / 100), CallerInspector.us(-599106999)))
                                            discountAmount = CDbl(Format(workNetPrice - newPrice, CallerInspector.us(-599106999)))
                                    End Select
                            End Select
                            ' These come from the last row that was accepted. A rejected row or a
                            ' skipped row leaves the earlier values in place.
                            minQuantity = CDbl(row(CallerInspector.us(-598999968)))
                            maxQuantity = CDbl(row(CallerInspector.us(-598999969)))
                            promotionId = CInt(row(CallerInspector.us(-599122159)))
                            promotionFound = True
                        End If
                    End If
                End If

                row = Nothing
            End While

            ' The final prices are the work prices. Only a fixed-price row or a combined row
            ' changes them, so a percentage discount reaches the caller through discountPercent
            ' and discountAmount.
            finalNetPrice = workNetPrice
            finalGrossPrice = workGrossPrice
            reader.Close()
            Return True
        Catch ex As Exception
            ' The reader may be Nothing if the query itself failed, and it may already be closed,
            ' so both cases are checked before closing.
            If reader IsNot Nothing AndAlso Not reader.IsClosed Then reader.Close()
            Try
                ' The message box shows the captured error text together with Err.Number, and
                ' 8000.0F is passed as its timing argument. Capture runs here and again in
                ' Finally, even if showing the box fails.
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599000003), CallerInspector.us(-599004355), 2279, String.Empty, String.Empty, String.Empty, -1L, False).Message, CallerInspector.us(-599108233) & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
            Finally
                AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599000003), CallerInspector.us(-599004355), 2281, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
        ' This line is reached only after the Catch block, so False tells the caller that no
        ' result was produced.
        Return False
    End Function
End Class
