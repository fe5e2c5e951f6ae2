' Prices one ticket line against a percentage discount and then against the fixed-price rows of
' the Discounts table, returning the adjusted totals through ByRef arguments. The percentage is
' applied first to the tax-inclusive or tax-exclusive total, depending on DiscountMode. A query
' then reads Discounts rows for the price level and product, using the class's BusinessDate. Each
' row that passes the date, caller, employee and mix checks can replace the line price. The
' function returns True when it finishes and False after a caught error.
Imports MySql.Data.MySqlClient

Partial Public NotInheritable Class SalesJournal

    Public Function ApplyTimedDiscount(ByVal TicketsRow_PriceLevelID As String, ByVal Discount_ProductID As String, ByVal TicketsRow_SubTotal As Double, ByVal TicketsRow_GrandTotal As Double, ByVal TicketsRow_CostPrice As Double, ByVal DBConnectionName As MySqlConnection, ByRef TicketsRow_SubTotalAfterDiscount As Double, ByRef TicketsRow_Line_Discounted_Total As Double, ByRef TicketsRow_Discount_Total As Double, ByRef TicketsRow_Line_Discount As Double, ByRef DiscountApplicable As Double, ByRef DiscountIsApplicable As Boolean, ByRef DiscountMix As Double, ByRef DiscountQty As Double, ByRef DiscountID As Integer, ByRef DiscountCode As String, ByRef TicketsRow_Line_Tax As Double, ByRef TicketsRow_Line_Total_Excl_Incl As Double, ByRef TicketsRow_Line_Incl_Excl As Double, ByRef TicketsRow_BelowCost As String, ByVal TaxPercIncl As Double, ByVal CheckDiscountCodeCaller As TransactionKind) As Boolean

        Dim Cmd As New MySqlCommand
        Dim DiscAmount As Double
        Dim RdrGetDiscDetailCustom As MySqlDataReader = Nothing

        Dim DiscountPerc As Double
        Dim TicketsRow_Line_Total_Excl_Incl_DBL As Double
        Dim TicketsRow_Line_Incl_Excl_DBL As Double

        Dim TicketsRow_Line_Total_Excl_Incl_Custom As Double
        Dim TicketsRow_Line_Incl_Excl_Custom As Double

        ' The _DBL pair follows the price as it changes, while the _Custom pair keeps the input
        ' totals until a fixed-price row replaces them.
        TicketsRow_Line_Total_Excl_Incl_DBL = TicketsRow_SubTotal
        TicketsRow_Line_Incl_Excl_DBL = TicketsRow_GrandTotal
        TicketsRow_Line_Total_Excl_Incl_Custom = TicketsRow_SubTotal
        TicketsRow_Line_Incl_Excl_Custom = TicketsRow_GrandTotal
        ' DiscountApplicable arrives as a percentage; zero or a negative value skips the
        ' percentage step entirely.
        DiscountPerc = DiscountApplicable

        If DiscountPerc > 0 Then

            Select Case DiscountMode
                Case "IN"
                    ' Example for IN with a grand total of 115.00, 10 percent and 15 percent tax:
                    ' the discounted amount is 103.50, the line discount is 11.50 and the
                    ' exclusive total is 103.50 / 1.15 = 90.00.
                    DiscAmount = Format((TicketsRow_Line_Incl_Excl_Custom * (1 - DiscountPerc / 100)), "#0.00")
                    TicketsRow_Line_Discount = Format(TicketsRow_Line_Incl_Excl_Custom - DiscAmount, "#0.00")
                    TicketsRow_Line_Incl_Excl_DBL = DiscAmount
                    TicketsRow_Line_Total_Excl_Incl_DBL = Format(DiscAmount / (1 + (TaxPercIncl / 100)), "#0.00")
                Case Else
                    ' Example for any other mode with a subtotal of 100.00, 10 percent and 15
                    ' percent tax: the discounted amount is 90.00, the line discount is 10.00 and
                    ' the inclusive total is 103.50. Format rounds each value to two decimals
                    ' before it converts back to Double.
                    DiscAmount = Format((TicketsRow_Line_Total_Excl_Incl_Custom * (1 - DiscountPerc / 100)), "#0.00")
                    TicketsRow_Line_Discount = Format(TicketsRow_Line_Total_Excl_Incl_Custom - DiscAmount, "#0.00")
                    TicketsRow_Line_Total_Excl_Incl_DBL = DiscAmount
                    TicketsRow_Line_Incl_Excl_DBL = Format(((1 + (TaxPercIncl / 100)) * DiscAmount), "#0.00")
            End Select

            TicketsRow_Discount_Total = DiscountPerc
            DiscountApplicable = TicketsRow_Discount_Total

        End If

        TicketsRow_Line_Total_Excl_Incl = TicketsRow_Line_Total_Excl_Incl_DBL
        TicketsRow_Line_Incl_Excl = TicketsRow_Line_Incl_Excl_DBL

        Try

            ' Both date parameters receive the same business date. Rows come back with the highest
            ' PriceLevelID first.
            Cmd.CommandText = "SELECT * FROM Discounts WHERE DiscountCodeID = @PriceLevelID AND ProductID = @ProductID AND DiscountLevel = @DateFrom AND DiscountLevel <= @DateTo AND DiscountLevel IN (10,20,90,100,140) ORDER BY PriceLevelID DESC"
            Cmd.Connection = DBConnectionName
            Cmd.Parameters.AddWithValue("@PriceLevelID", TicketsRow_PriceLevelID)
            Cmd.Parameters.AddWithValue("@ProductID", Discount_ProductID)
            Cmd.Parameters.AddWithValue("@DateFrom", Format(BusinessDate, "yyyy-MM-dd"))
            Cmd.Parameters.AddWithValue("@DateTo", Format(BusinessDate, "yyyy-MM-dd"))
            RdrGetDiscDetailCustom = Cmd.ExecuteReader

            ' When no row matches, the function returns here, so SubTotalAfterDiscount and
            ' Line_Discounted_Total are left as the caller passed them.
            If RdrGetDiscDetailCustom.HasRows = False Then
                RdrGetDiscDetailCustom.Close()
                Return True
            End If

            Do While RdrGetDiscDetailCustom.Read
                With RdrGetDiscDetailCustom

                    Dim Discounts_DateStart As Date = CDate(.Item("DateStart").ToString)
                    Dim Discounts_DateStop As Date = CDate(.Item("DateStop").ToString)

                    ' Dates are compared as yyyy-MM-dd strings, which sort in date order. A row
                    ' fails this check only when its DiscountLevel equals the business date and
                    ' today is before DateStart.
                    If Format(.Item("DiscountLevel"), "yyyy-MM-dd") <> Format(BusinessDate, "yyyy-MM-dd") OrElse Format(Now, "yyyy-MM-dd") >= Format(Discounts_DateStart, "yyyy-MM-dd") Then

                        ' In the same way, a row fails only when DiscountLevelEnd equals the
                        ' business date and today is after DateStop.
                        If Format(.Item("DiscountLevelEnd"), "yyyy-MM-dd") <> Format(BusinessDate, "yyyy-MM-dd") OrElse Format(Now, "yyyy-MM-dd") <= Format(Discounts_DateStop, "yyyy-MM-dd") Then

                            ' A row with both DiscountIncl and DiscountExcl set to Y is skipped
                            ' unless the caller is a Sale, Refund, Quote, Order or Transfer.
                            If (.Item("DiscountIncl") = "Y" And .Item("DiscountExcl") = "Y" And (Not CheckDiscountCodeCaller = TransactionKind.Sale And Not CheckDiscountCodeCaller = TransactionKind.Refund And Not CheckDiscountCodeCaller = TransactionKind.Quote And Not CheckDiscountCodeCaller = TransactionKind.Order And Not CheckDiscountCodeCaller = TransactionKind.Transfer)) Then

                            Else

                                ' An inclusive-only row is skipped unless the caller is a Sale,
                                ' Refund, Quote or Order, so a Transfer does not take it.
                                If (.Item("DiscountIncl") = "Y" And .Item("DiscountExcl") = "N" And (Not CheckDiscountCodeCaller = TransactionKind.Sale And Not CheckDiscountCodeCaller = TransactionKind.Refund And Not CheckDiscountCodeCaller = TransactionKind.Quote And Not CheckDiscountCodeCaller = TransactionKind.Order)) Then

                                Else

                                    ' A row with a non-empty EmployeeCode applies only when that
                                    ' code equals TerminalId.
                                    If .Item("EmployeeCode") <> "" AndAlso TerminalId <> .Item("EmployeeCode") Then

                                    Else

                                        ' A mix row whose DiscountQty has reached DiscountMix is
                                        ' skipped, except for refunds.
                                        If (.Item("DiscountMix") > 0 And CDec(.Item("DiscountQty")) >= CDec(.Item("DiscountMix")) And Not CheckDiscountCodeCaller = TransactionKind.Refund) Then

                                        Else

                                            DiscAmount = Format(.Item("DiscountAmount"), "#0.00")

                                            ' A fixed price equal to or above the current
                                            ' exclusive total is ignored. Because the total is
                                            ' lowered at each match, every later row must be
                                            ' cheaper than the last one taken.
                                            If (DiscAmount >= TicketsRow_Line_Total_Excl_Incl_DBL) Then
                                            Else

                                                TicketsRow_Line_Total_Excl_Incl_Custom = DiscAmount
                                                TicketsRow_Line_Incl_Excl_Custom = Format(.Item("DiscountAmountIncl"), "#0.00")

                                                ' A fixed price replaces the percentage, so the
                                                ' percentage outputs are reset to zero.
                                                TicketsRow_Discount_Total = 0
                                                TicketsRow_Line_Discount = 0
                                                DiscountApplicable = 0

                                                TicketsRow_Line_Total_Excl_Incl_DBL = TicketsRow_Line_Total_Excl_Incl_Custom
                                                TicketsRow_Line_Incl_Excl_DBL = TicketsRow_Line_Incl_Excl_Custom

                                                DiscountMix = CDbl(.Item("DiscountMix"))
                                                DiscountQty = CDbl(.Item("DiscountQty"))
                                                DiscountIsApplicable = True
                                            End If

                                        End If

                                    End If
                                End If
                            End If

                        End If

                    End If

                End With
            Loop

            ' A percentage alone leaves these at the input totals; its reduction is reported in
            ' TicketsRow_Line_Discount, which the caller subtracts itself.
            TicketsRow_SubTotalAfterDiscount = TicketsRow_Line_Total_Excl_Incl_Custom
            TicketsRow_Line_Discounted_Total = TicketsRow_Line_Incl_Excl_Custom

            ' BelowCost is only ever set to Y here; any earlier value is left unchanged otherwise.
            If TicketsRow_SubTotalAfterDiscount < TicketsRow_CostPrice Then TicketsRow_BelowCost = "Y"

            RdrGetDiscDetailCustom.Close()
            Return True


        Catch ex As Exception
            Try
                ' The error is shown in a message that closes after 8000 milliseconds.
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "CheckDiscountCodeOld", "Module_Database", 15450, "", "", "", -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
            Finally
                ' The Finally block captures the error a second time and closes the reader. The
                ' function then returns its default value, False.
                AppErrorDiagnostics.Capture(ex, "CheckDiscountCodeOld", "Module_Database", 15452, "", "", "", -1, False)
                If RdrGetDiscDetailCustom IsNot Nothing Then RdrGetDiscDetailCustom.Close()
            End Try
        End Try

    End Function


End Class
