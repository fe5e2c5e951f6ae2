' Works out the selling price of one stock item for a sale, first applying an optional standard
' discount and then checking active PROMOTION rows in STKMSPRICE for the item's company and code.
' Two price pairs are kept: one holds the undiscounted base that is returned in
' SellPriceExcl/SellPriceIncl, and the other holds the lowest net price accepted so far. A
' promotion row is accepted only if it undercuts that net price. The discount and promotion
' details from the last accepted row are passed back through ByRef parameters. The class-level
' sVATIndicator and dTransDate steer which price is discounted and which day is matched.
Imports MySql.Data.MySqlClient

Partial Public Class POSFunct

    Function PromotionPricing(ByVal StkCo As String,
                              ByVal StkCode As String,
                              ByVal DefaultSellPriceExcl As Double,
                              ByVal DefaultSellPriceIncl As Double,
                              ByVal mySQLStockConn2 As MySqlConnection,
                              ByRef SellPriceExcl As Double,
                              ByRef SellPriceIncl As Double,
                              ByRef MaxDiscPerct As Double,
                              ByRef DiscAmnt As Double,
                              ByRef DiscPerct As Double,
                              ByRef OnPromotion As Boolean,
                              ByRef PromoMaxQty As Double,
                              ByRef PromoQtySold As Double,
                              ByRef PromoFlagInd As Integer,
                              ByRef MaxDiscStd As String,
                              ByRef MaxDiscStdPerct As Double,
                              ByVal TaxPerct As Double, ByVal SalesType As SalesTrans) As Boolean

        ' The base-price pair copied out as SellPriceExcl/SellPriceIncl at the end. It starts as
        ' the default price, and "S" and "B" promotions replace it with the promotion's own price.
        Dim DefaultSelPrceExcl As Double = DefaultSellPriceExcl
        Dim DefaultSelPrceIncl As Double = DefaultSellPriceIncl

        Dim StdDiscPerct As Double
        ' The running lowest net price. Each promotion row must come in below it, so a later row
        ' can only replace an earlier one by being cheaper.
        Dim DefaultSelPriceExcl As Double = DefaultSellPriceExcl
        Dim DefaultSelPriceIncl As Double = DefaultSellPriceIncl

        Dim SQLcmdStock As New MySqlCommand
        Dim readerStock As MySql.Data.MySqlClient.MySqlDataReader = Nothing

        Dim DSPRICE As Double 'Only used as a filter to obtain a break-even price

        Dim STIME As Date
        Dim ETIME As Date

        ' Only "Y" enables the standard discount. Any other value, including Nothing, leaves it at
        ' zero.
        If MaxDiscStd = "Y" Then
            StdDiscPerct = MaxDiscStdPerct
        Else
            StdDiscPerct = 0
        End If

        ' Example with sVATIndicator "I", incl 115, 5% and tax 15: DSPRICE 109.25, DiscAmnt 5.75,
        ' excl 109.25/1.15 = 95.00. The base pair is left unchanged, so only the net pair and the
        ' discount outputs move.
        If StdDiscPerct > 0 Then
            If sVATIndicator = "I" Then
                DSPRICE = Format((DefaultSelPrceIncl * (1 - StdDiscPerct / 100)), "0.00")
                DiscAmnt = Format(DefaultSelPrceIncl - DSPRICE, "0.00")
                DefaultSelPriceIncl = DSPRICE
                DefaultSelPriceExcl = Format(DSPRICE / (1 + TaxPerct / 100), "0.00")
            Else
                DSPRICE = Format((DefaultSelPrceExcl * (1 - StdDiscPerct / 100)), "0.00")
                DiscAmnt = Format(DefaultSelPrceExcl - DSPRICE, "0.00")
                DefaultSelPriceExcl = DSPRICE
                DefaultSelPriceIncl = Format(((1 + TaxPerct / 100) * DSPRICE), "0.00")
            End If
            MaxDiscPerct = StdDiscPerct

            DiscPerct = MaxDiscPerct
        End If

        Try
            ' The SQL matches only on the date, and start and end times are checked row by row
            ' below. CO and STCODE are bound as parameters, with Nothing sent as an empty string.
            SQLcmdStock = New MySqlCommand("SELECT FLGIND,TYPE,SDATE,STIME,EDATE,ETIME,SPRICEEXCL,DISCPERCT,QTYSOLD,MAXQTY FROM STKMSPRICE WHERE CO = @CO" _
                                           & " AND STCODE = @STCODE AND SPRICEC = '" & "PROMOTION" & "' AND STATUS = 'A' AND SDATE <= '" _
                                           & Format(dTransDate, "yyyy-MM-dd") & "' AND EDATE >= '" & Format(dTransDate, "yyyy-MM-dd") & "'",
                                          mySQLStockConn2)
            SQLcmdStock.Parameters.AddWithValue("@CO", If(StkCo, String.Empty))
            SQLcmdStock.Parameters.AddWithValue("@STCODE", If(StkCode, String.Empty))
            readerStock = SQLcmdStock.ExecuteReader

            ' With no promotion rows it returns True at once. SellPriceExcl/SellPriceIncl stay as
            ' the caller passed them, but any standard-discount outputs set above still stand.
            If Not readerStock.HasRows Then
                readerStock.Close()
                PromotionPricing = True
                Return PromotionPricing
            End If

            Do While readerStock.Read()

                With readerStock
                    ' The times pass through a string into Date, and only their HH:mm part is used
                    ' below.
                    STIME = !STIME.ToString
                    ETIME = !ETIME.ToString

                    ' A row is skipped only when it starts on the transaction date and the clock
                    ' is earlier than STIME. On later days the start time is ignored. Zero-padded
                    ' 24-hour strings compare correctly as text.
                    If Not (Format(!SDATE, "yyyy/MM/dd") <> Format(dTransDate, "yyyy/MM/dd") OrElse _
                    Format(Now, "HH:mm") >= Format(STIME, "HH:mm")) Then
                        Continue Do
                    Else
                        ' The end-side counterpart of the start check: a row is skipped when it
                        ' ends on the transaction date and the clock is past ETIME.
                        If Not (Format(!EDATE, "yyyy/MM/dd") <> Format(dTransDate, "yyyy/MM/dd") OrElse _
                        Format(Now, "HH:mm") <= Format(ETIME, "HH:mm")) Then
                            Continue Do
                        Else

                            'This condition added for PROMOTION MAXQTY parameter to be considered as promotion ended for that item.
                            If (!MAXQTY > 0) And (!QTYSOLD >= !MAXQTY) And SalesType <> SalesTrans.CashRet Then Continue Do

                            ' "D" takes DISCPERCT off the default price, "S" sets a fixed
                            ' exclusive price, and "B" takes DISCPERCT off the promotion's
                            ' SPRICEEXCL.
                            Select Case !TYPE
                                Case "D"
                                    If sVATIndicator = "I" Then
                                        ' The discount is always taken from the original default
                                        ' price, not the running one. For example, incl 115 at 10%
                                        ' gives 103.50, which beats a standard 109.25, so DiscAmnt
                                        ' is 11.50.
                                        DSPRICE = Format(DefaultSellPriceIncl * (1 - (readerStock("DISCPERCT") / 100)), "0.00")
                                        If DSPRICE >= DefaultSelPriceIncl Then Continue Do

                                        DiscAmnt = Format(DefaultSellPriceIncl - DSPRICE, "0.00")
                                        DefaultSelPriceIncl = DSPRICE

                                        DefaultSelPriceExcl = Format(DSPRICE / (1 + TaxPerct / 100), "0.00")
                                    Else
                                        DSPRICE = Format(DefaultSellPriceExcl * (1 - (readerStock("DISCPERCT") / 100)), "0.00")
                                        If DSPRICE >= DefaultSelPriceExcl Then Continue Do
                                        DiscAmnt = Format(DefaultSellPriceExcl - DSPRICE, "0.00")
                                        DefaultSelPriceExcl = DSPRICE
                                        DefaultSelPriceIncl = Format(((1 + TaxPerct / 100) * DSPRICE), "0.00")
                                    End If
                                    ' Resets the base pair to the default price, undoing any base
                                    ' price set by an earlier accepted "S" or "B" row.
                                    DefaultSelPrceExcl = DefaultSellPriceExcl
                                    DefaultSelPrceIncl = DefaultSellPriceIncl
                                    MaxDiscPerct = readerStock("DISCPERCT")
                                    DiscPerct = MaxDiscPerct

                                Case "S"
                                    ' "S" compares on the exclusive price whatever sVATIndicator
                                    ' says. It clears all discount outputs because the special
                                    ' price is itself the base.
                                    DSPRICE = Format(((readerStock("SPRICEEXCL"))), "0.000")
                                    If DSPRICE >= DefaultSelPriceExcl Then Continue Do

                                    DefaultSelPrceExcl = DSPRICE
                                    DefaultSelPrceIncl = Format(((1 + TaxPerct / 100) * DefaultSelPrceExcl), "0.00")
                                    MaxDiscPerct = 0
                                    DiscAmnt = 0
                                    DiscPerct = 0

                                    DefaultSelPriceExcl = DSPRICE
                                    DefaultSelPriceIncl = Format(((1 + TaxPerct / 100) * DSPRICE), "0.00")

                                Case "B"
                                    ' Example: SPRICEEXCL 80 at 10% gives a net of 72.00, with a
                                    ' base of 80 and 92.00 incl at 15% tax. With "I", DiscAmnt is
                                    ' 92 - 82.80 = 9.20.
                                    DSPRICE = Format(readerStock("SPRICEEXCL") * (1 - (readerStock("DISCPERCT") / 100)), "0.00")
                                    If DSPRICE >= DefaultSelPriceExcl Then Continue Do

                                    DefaultSelPrceExcl = readerStock("SPRICEEXCL")
                                    DefaultSelPrceIncl = Format(((1 + TaxPerct / 100) * DefaultSelPrceExcl), "0.00")
                                    MaxDiscPerct = readerStock("DISCPERCT")
                                    DiscPerct = MaxDiscPerct
                                    DefaultSelPriceExcl = DSPRICE
                                    DefaultSelPriceIncl = Format(((1 + TaxPerct / 100) * DSPRICE), "0.00")

                                    If sVATIndicator = "I" Then
                                        DSPRICE = Format((DefaultSelPrceIncl * (1 - (readerStock("DISCPERCT") / 100))), "0.00")
                                        DiscAmnt = Format(DefaultSelPrceIncl - DSPRICE, "0.00")
                                    Else
                                        DSPRICE = Format((DefaultSelPrceExcl * (1 - (readerStock("DISCPERCT") / 100))), "0.00")
                                        DiscAmnt = Format(DefaultSelPrceExcl - DSPRICE, "0.00")
                                    End If
                            End Select

                            ' These promotion fields are overwritten by every accepted row, so
                            ' they describe the last and cheapest one.
                            PromoMaxQty = readerStock("MAXQTY")
                            PromoQtySold = readerStock("QTYSOLD")
                            PromoFlagInd = readerStock("FLGIND")
                            OnPromotion = True
                        End If
                    End If
                End With
            Loop

            ' Returns the base pair, not the net price. The net price is what remains after the
            ' caller applies DiscPerct/DiscAmnt.
            SellPriceExcl = DefaultSelPrceExcl
            SellPriceIncl = DefaultSelPrceIncl

            readerStock.Close()

            PromotionPricing = True

        Catch ex As Exception
            ' On any failure the function value is never set to True, so it returns False after
            ' the message box, and the SellPrice outputs are not assigned.
            If readerStock IsNot Nothing AndAlso Not readerStock.IsClosed Then readerStock.Close()
            SQLcmdStock.Dispose()
            clsTopMostMessageBox.Show("Error: " & ex.Message,
                            "Error Number: " & Err.Number.ToString,
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error,
                            8000)
        End Try

    End Function

End Class
