' Works out the selling price of one stock line for a point-of-sale transaction, and records what
' a sale or return does to the till and its payment-type totals. Pricing starts from the caller's
' default prices. It applies a standard maximum discount and, for an "R" debtor, a debtor
' percentage. It then walks the active promotion and debtor price-code rows for the transaction
' date, keeping whichever gives the lower price, and ends with a markup for "A" debtors. The till
' routines share the class-level connection, command and reader fields with sale totals and the
' payment-type array set elsewhere in the class, so that connection must be open and have no
' reader open when they run. Each routine signals failure by returning False after showing a
' top-most message box.
Imports MySql.Data.MySqlClient

Partial Public Class POSFunct


    ''' <summary>
    ''' Returns True when pricing finished and False only when an exception was caught; results go
    ''' back through the ByRef arguments. It also reads the class fields sVATIndicator,
    ''' sDebPricingStruct, sDebPriceCode, sDebDefaultToPricingCode, dDebPricingPerct and dTransDate.
    ''' sVATIndicator "I" makes discounts work on the inclusive price, any other value on the
    ''' exclusive price. The connection belongs to the caller and is left open.
    ''' </summary>
    Public Function PromotionDebtorPricing(ByVal StkCo As String, _
                                           ByVal StkCode As String, _
                                           ByVal DefaultSellPriceExcl As Double, _
                                           ByVal DefaultSellPriceIncl As Double, _
                                           ByVal mySQLStockConn2 As MySqlConnection, _
                                           ByRef SellPriceExcl As Double, _
                                           ByRef SellPriceIncl As Double, _
                                           ByRef MaxDiscPerct As Double, _
                                           ByRef DiscAmnt As Double, ByRef DiscPerct As Double, _
                                           ByRef OnPromotion As Boolean, _
                                           ByRef PromoMaxQty As Double, _
                                           ByRef PromoQtySold As Double, _
                                           ByRef PromoFlagInd As Integer, _
                                           ByRef DebtorPricing As Boolean, _
                                           ByRef MaxDiscStd As String, _
                                           ByRef MaxDiscStdPerct As Double, _
                                           ByRef DebtorPricingPerct As Double, _
                                           ByVal TaxPerct As Double, _
                                           ByVal SalesType As SalesTrans) As Boolean

        Dim mySQLStockCmd2 As New MySqlCommand
        ' Starts as Nothing so the catch block can tell whether a reader was ever opened before
        ' closing it.
        Dim mySQLStockdtRead2 As MySqlDataReader = Nothing

        Dim dFromTime As Date
        Dim dToTime As Date

        Dim dPrice As Double

        Dim dDefSellPriceExcl As Double
        Dim dDefSellPriceIncl As Double

        ' The dTemp prices hold the lowest price found so far and serve only as the yardstick each
        ' later discount must beat; they are never copied to the outputs.
        Dim dTempSellPriceExcl As Double
        Dim dTempSellPriceIncl As Double
        Dim dTempMaxDiscPerct As Double
        ' Set once a row for the debtor's own price code is taken under sDebDefaultToPricingCode
        ' "Y"; from then on every later row is ignored.
        Dim bTempDebtorPricing As Boolean

        ' The dDef prices are the base that special-price and buy-one-get-one rows replace, and
        ' they are what the function finally returns as the sell price.
        dDefSellPriceExcl = DefaultSellPriceExcl
        dDefSellPriceIncl = DefaultSellPriceIncl

        dTempSellPriceExcl = DefaultSellPriceExcl
        dTempSellPriceIncl = DefaultSellPriceIncl

        ' Only "Y" enables the standard maximum discount; any other value leaves it at zero, so
        ' the block below is skipped and MaxDiscPerct and DiscPerct keep what the caller passed.
        If MaxDiscStd = "Y" Then
            dTempMaxDiscPerct = MaxDiscStdPerct
        Else
            dTempMaxDiscPerct = 0
        End If
        If dTempMaxDiscPerct > 0 Then

            ' Example in "I" mode with 115.00 inclusive, a 10% maximum and 15% tax: price 103.50,
            ' DiscAmnt 11.50, exclusive 103.50 / 1.15 = 90.00. Each step is rounded to two
            ' decimals by Format and converted back to Double on assignment.
            Select Case sVATIndicator
                Case "I"
                    dPrice = Format((dDefSellPriceIncl * (1 - (dTempMaxDiscPerct / 100))), "0.00")
                    DiscAmnt = Format((dDefSellPriceIncl - dPrice), "0.00")
                    dTempSellPriceIncl = dPrice
                    dTempSellPriceExcl = Format((dPrice / (1 + (TaxPerct / 100))), "0.00")
                Case Else
                    dPrice = Format((dDefSellPriceExcl * (1 - (dTempMaxDiscPerct / 100))), "0.00")
                    DiscAmnt = Format((dDefSellPriceExcl - dPrice), "0.00")
                    dTempSellPriceExcl = dPrice
                    dTempSellPriceIncl = Format(((1 + (TaxPerct / 100)) * dPrice), "0.00")
            End Select
            MaxDiscPerct = dTempMaxDiscPerct
            DiscPerct = MaxDiscPerct
        End If


        ' For an "R" debtor MaxDiscPerct is raised to at least the debtor percentage. The debtor
        ' discount replaces the standard one only when its price is strictly lower, so on a tie
        ' the standard DiscAmnt and DiscPerct stay. Example: a 20% debtor rate on 115.00 gives
        ' 92.00, which beats 103.50, so DiscAmnt becomes 23.00 and DiscPerct 20.
        If sDebPricingStruct = "R" Then
            If MaxDiscPerct < DebtorPricingPerct Then
                MaxDiscPerct = DebtorPricingPerct
            End If
            Select Case sVATIndicator
                Case "I"
                    dPrice = Format((dDefSellPriceIncl * (1 - (DebtorPricingPerct / 100))), "0.00")
                    If dPrice < dTempSellPriceIncl Then
                        DiscAmnt = Format((dDefSellPriceIncl - dPrice), "0.00")
                        DiscPerct = DebtorPricingPerct
                        dTempSellPriceIncl = dPrice
                        dTempSellPriceExcl = Format((dPrice / (1 + (TaxPerct / 100))), "0.00")

                    End If
                Case Else
                    dPrice = Format((dDefSellPriceExcl * (1 - (DebtorPricingPerct / 100))), "0.00")
                    If dPrice < dTempSellPriceExcl Then
                        DiscAmnt = Format((dDefSellPriceExcl - dPrice), "0.00")
                        DiscPerct = DebtorPricingPerct
                        dTempSellPriceExcl = dPrice
                        dTempSellPriceIncl = Format(((1 + (TaxPerct / 100)) * dPrice), "0.00")

                    End If
            End Select


        End If

        Try

            ' Matches rows with status 'A' whose date range covers the transaction date, either
            ' general PROMOTION rows or rows for the debtor's price code. Time of day is checked
            ' in the loop, not here.
            mySQLStockCmd2 = New MySqlCommand("SELECT FLGIND,SPRICEC,TYPE,SDATE,STIME,EDATE," & _
                                              "ETIME,SPRICEEXCL,DISCPERCT,QTYSOLD,MAXQTY " & _
                                              "FROM STKMSPRICE WHERE CO = @CO AND " & _
                                              "STCODE = @STCODE AND (SPRICEC = 'PROMOTION' " & _
                                              "OR SPRICEC = @SPRICEC) AND STATUS = 'A' AND SDATE <= @TRANSDATE" & _
                                              " AND EDATE >= @TRANSDATE", mySQLStockConn2)
            mySQLStockCmd2.Parameters.AddWithValue("@CO", StkCo)
            mySQLStockCmd2.Parameters.AddWithValue("@STCODE", StkCode)
            ' A Nothing price code is sent as an empty string so the parameter always carries a
            ' value.
            mySQLStockCmd2.Parameters.AddWithValue("@SPRICEC", If(sDebPriceCode, ""))
            mySQLStockCmd2.Parameters.AddWithValue("@TRANSDATE", Format(dTransDate, "yyyy-MM-dd"))

            mySQLStockdtRead2 = mySQLStockCmd2.ExecuteReader

            ' With no rows the function returns True and leaves SellPriceExcl, SellPriceIncl and
            ' the promotion outputs as the caller passed them, except for an "A" debtor, who
            ' still gets the markup below.
            If mySQLStockdtRead2.HasRows = False AndAlso sDebPricingStruct <> "A" Then
                mySQLStockdtRead2.Close()
                PromotionDebtorPricing = True
                Exit Function
            End If

            ' Rows are handled in the order the reader returns them, and each is either skipped or
            ' replaces the current best price. With several qualifying rows the lowest price wins,
            ' unless a debtor price-code row locks the result first.
            While mySQLStockdtRead2.Read
                With mySQLStockdtRead2
                    If Not bTempDebtorPricing Then
                        dFromTime = CDate(!STIME.ToString)
                        dToTime = CDate(!ETIME.ToString)
                        ' The start time only matters on the promotion's first day and the end
                        ' time only on its last day; the days in between pass at any hour. Times
                        ' are compared as zero-padded "HH:mm" strings against the current clock,
                        ' so an 08:00 start on its first day lets 09:15 through and holds back
                        ' 07:59.
                        If Format(!SDATE, "yyyy/MM/dd") <> Format(dTransDate, "yyyy/MM/dd") OrElse Format(Now, "HH:mm") >= Format(dFromTime, "HH:mm") Then
                            If Format(!EDATE, "yyyy/MM/dd") <> Format(dTransDate, "yyyy/MM/dd") OrElse Format(Now, "HH:mm") <= Format(dToTime, "HH:mm") Then
                                ' A MAXQTY of zero means no cap. A row whose positive cap is
                                ' already reached is skipped for every sales type except debtor
                                ' cash and account returns, which still get its price.
                                If !MAXQTY > 0 And !QTYSOLD >= !MAXQTY And Not SalesType = SalesTrans.DebCashRet And Not SalesType = SalesTrans.DebAccRet Then
                                    GoTo Skip
                                End If
                                ' Types other than "D", "S" and "B" change no price but still
                                ' reach the promotion fields and flags below.
                                Select Case !TYPE
                                    Case "D"            'DISCOUNT
                                        Select Case sVATIndicator
                                            Case "I"
                                                ' The percentage comes off the caller's default
                                                ' price rather than an earlier row's price, so
                                                ' promotion discounts do not stack.
                                                dPrice = Format(DefaultSellPriceIncl * (1 - (!DISCPERCT / 100)), "0.00")
                                                ' A row for the debtor's own price code under
                                                ' sDebDefaultToPricingCode "Y" is taken even when it
                                                ' costs more than the current best. Any other row
                                                ' must be strictly cheaper or it jumps to Skip.
                                                If sDebDefaultToPricingCode = "Y" And sDebPriceCode = !SPRICEC Then
                                                    bTempDebtorPricing = True
                                                Else
                                                    If dPrice >= dTempSellPriceIncl Then
                                                        GoTo Skip
                                                    End If
                                                End If

                                                DiscAmnt = Format((DefaultSellPriceIncl - dPrice), "0.00")
                                                dTempSellPriceIncl = dPrice
                                                dTempSellPriceExcl = Format((dPrice / (1 + (TaxPerct / 100))), "0.00")
                                            Case Else
                                                dPrice = Format(DefaultSellPriceExcl * (1 - (!DISCPERCT / 100)), "0.00")
                                                If sDebDefaultToPricingCode = "Y" And sDebPriceCode = !SPRICEC Then
                                                    bTempDebtorPricing = True
                                                Else
                                                    If dPrice >= dTempSellPriceExcl Then
                                                        GoTo Skip
                                                    End If
                                                End If
                                                DiscAmnt = Format((dDefSellPriceExcl - dPrice), "0.00")
                                                dTempSellPriceExcl = dPrice
                                                dTempSellPriceIncl = Format(((1 + TaxPerct / 100) * dPrice), "0.00")
                                        End Select
                                        ' MaxDiscPerct takes the row's percentage here, even if
                                        ' that is lower than a standard or debtor percentage set
                                        ' earlier.
                                        MaxDiscPerct = !DISCPERCT
                                        DiscPerct = MaxDiscPerct

                                    Case "S"            'SPECIAL PRICE
                                        ' SPRICEEXCL is a fixed exclusive price, kept to three
                                        ' decimals, that becomes the new base; it is compared with
                                        ' the exclusive best price in both VAT modes. Example:
                                        ' 80.000 with 15% tax gives an inclusive base of 92.00.
                                        ' All discount outputs are cleared because the lower price
                                        ' is now the base itself.
                                        dPrice = Format(!SPRICEEXCL, "0.000")
                                        If sDebDefaultToPricingCode = "Y" And sDebPriceCode = !SPRICEC Then
                                            bTempDebtorPricing = True
                                        Else
                                            If dPrice >= dTempSellPriceExcl Then
                                                GoTo Skip
                                            End If
                                        End If

                                        dDefSellPriceExcl = dPrice
                                        dDefSellPriceIncl = Format((1 + (TaxPerct / 100)) * dDefSellPriceExcl, "0.00")
                                        MaxDiscPerct = 0
                                        DiscAmnt = 0
                                        DiscPerct = 0
                                        dTempSellPriceExcl = dPrice
                                        dTempSellPriceIncl = Format(((1 + (TaxPerct / 100)) * dPrice), "0.00")

                                    Case "B"            'BUY ONE GET ONE FREE
                                        ' Buy-one-get-one rows take SPRICEEXCL as the base and
                                        ' take DISCPERCT off it. Example in exclusive mode: 100.00
                                        ' at 50% gives 50.00, a base of 100.00 and DiscAmnt 50.00.
                                        ' In "I" mode with 15% tax the base is 115.00 and DiscAmnt
                                        ' 57.50.
                                        dPrice = Format((!SPRICEEXCL * (1 - (!DISCPERCT / 100))), "0.00")
                                        If sDebDefaultToPricingCode = "Y" And sDebPriceCode = !SPRICEC Then
                                            bTempDebtorPricing = True
                                        Else
                                            If dPrice >= dTempSellPriceExcl Then
                                                GoTo Skip
                                            End If
                                        End If

                                        dDefSellPriceExcl = !SPRICEEXCL
                                        dDefSellPriceIncl = Format((1 + (TaxPerct / 100)) * dDefSellPriceExcl, "0.00")
                                        MaxDiscPerct = !DISCPERCT
                                        DiscPerct = MaxDiscPerct
                                        dTempSellPriceExcl = dPrice
                                        dTempSellPriceIncl = Format(((1 + (TaxPerct / 100)) * dPrice), "0.00")
                                        ' dPrice is recomputed here only to get DiscAmnt in the
                                        ' right VAT mode; the best-price yardsticks were already
                                        ' set from the exclusive figure above.
                                        Select Case sVATIndicator
                                            Case "I"
                                                dPrice = Format((dDefSellPriceIncl * (1 - (!DISCPERCT / 100))), "0.00")
                                                DiscAmnt = Format((dDefSellPriceIncl - dPrice), "0.00")
                                            Case Else
                                                dPrice = Format((dDefSellPriceExcl * (1 - (!DISCPERCT / 100))), "0.00")
                                                DiscAmnt = Format((dDefSellPriceExcl - dPrice), "0.00")
                                        End Select

                                End Select
                                ' These come from the last row that was not skipped, so with
                                ' several rows they describe the one applied last.
                                PromoMaxQty = !MAXQTY
                                PromoQtySold = !QTYSOLD
                                PromoFlagInd = !FLGIND

                                ' The price code sets the flags: a PROMOTION row marks the line as
                                ' on promotion, any other code marks it as debtor pricing, and one
                                ' row never sets both.
                                If !SPRICEC = "PROMOTION" Then
                                    OnPromotion = True
                                    DebtorPricing = False
                                Else
                                    DebtorPricing = True
                                    OnPromotion = False
                                End If
                            End If
                        End If
                    End If
Skip:
                End With
            End While

            ' The sell price returned is the base price, which only "S" and "B" rows change; "D"
            ' discounts and the standard or debtor discounts reach the caller only as DiscAmnt and
            ' DiscPerct.
            SellPriceExcl = dDefSellPriceExcl
            SellPriceIncl = dDefSellPriceIncl

            ' "A" debtors get a markup of dDebPricingPerct on the final base, after promotions.
            ' Example in "I" mode: 115.00 with 10% becomes 126.50, and the exclusive price becomes
            ' 126.50 / 1.15 = 110.00. This uses the class field, not the DebtorPricingPerct
            ' argument.
            If sDebPricingStruct = "A" Then
                Select Case sVATIndicator
                    Case "I"
                        SellPriceIncl = Format(((1 + (dDebPricingPerct / 100)) * SellPriceIncl), "0.00")
                        SellPriceExcl = Format((SellPriceIncl / (1 + TaxPerct / 100)), "0.00")
                    Case Else
                        SellPriceExcl = Format(((1 + dDebPricingPerct / 100) * SellPriceExcl), "0.00")
                        SellPriceIncl = Format(((1 + TaxPerct / 100) * SellPriceExcl), "0.00")
                End Select
            End If
            mySQLStockdtRead2.Close()

            PromotionDebtorPricing = True

        Catch ex As Exception
            ' On error the return value stays False and bError flags the failure to the rest of
            ' the class. The reader is closed so the caller's connection can run its next command.
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            bError = True
            If mySQLStockdtRead2 IsNot Nothing AndAlso Not mySQLStockdtRead2.IsClosed Then
                mySQLStockdtRead2.Close()
            End If
        End Try

Exitsub:
    End Function
    ''' <summary>
    ''' Picks the message to show for a cash return from the active 'CR' messages for the
    ''' transaction date. Message takes each row's text until a row with PRIORITY "Y" has been read,
    ''' so it ends as the first priority message, or as the last message when none is flagged; with
    ''' no rows it keeps what the caller passed. It replaces the class-level connection with a new
    ''' one, which it opens and closes itself, and returns True on success.
    ''' </summary>
    Public Function CashReturnMessages(ByVal SysCo As String, ByRef Message As String) As Boolean

        Dim Value As String
        Dim PriorityDone As Boolean

        Try

            mySQLconn = New MySqlConnection(GlbConst.gsmySQLConnectString)
            mySQLconn.Open()

            mySQLCmd = New MySqlCommand("SELECT MDESCR,PRIORITY " & _
                                        "FROM MESSGM WHERE CO = @CO AND TTYPE = 'CR' " & _
                                        "AND STATUS = 'A' AND SDATE <= @TRANSDATE" & _
                                        " AND EDATE >= @TRANSDATE ", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", SysCo)
            mySQLCmd.Parameters.AddWithValue("@TRANSDATE", Format(dTransDate, "yyyy-MM-dd"))

            mySQLdtRead = mySQLCmd.ExecuteReader

            While mySQLdtRead.Read
                With mySQLdtRead
                    ' The priority row itself still sets Message, because PriorityDone only
                    ' becomes True after its text is taken.
                    If Not PriorityDone Then
                        Message = !MDESCR
                        ''Inform user of priority message.
                    End If
                    If !PRIORITY = "Y" Then
                        PriorityDone = True
                    End If
                End With
            End While

            ' If an exception is thrown these closes are skipped; the catch block closes the
            ' reader and connection instead and the function returns False.
            mySQLdtRead.Close()
            mySQLconn.Close()
            CashReturnMessages = True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            If mySQLdtRead IsNot Nothing AndAlso Not mySQLdtRead.IsClosed Then
                mySQLdtRead.Close()
            End If
            If mySQLconn IsNot Nothing Then
                mySQLconn.Close()
            End If
        End Try

    End Function

    ''' <summary>
    ''' Applies a transaction's money effect to the till value in TILLM, picking the amount and sign
    ''' by sales type. Returns True only when the update affected at least one row. Runs on the
    ''' class connection, which must already be open.
    ''' </summary>
    Private Function TILLMCashSaleRetTillDrawEndOfDayDebtorLaybyeupdate(ByVal SQLTrans As MySqlTransaction, ByVal SalesType As SalesTrans) As Boolean

        'UPDATES TILLVAL IN THE USER TILL RECORD
        Try

            mySQLCmd.Transaction = SQLTrans
            Select Case SalesType
                Case SalesTrans.CashSale
                    ' Cash sales add dGrandTotal to this till of sPOSCo, while cash returns and
                    ' till draws, which use dDrawTotalIncl, subtract from it.
                    mySQLCmd = New MySqlCommand("UPDATE TILLM SET TILLVAL = (TILLVAL + @AMOUNT) WHERE CO = @CO AND TILLNO = @TILLNO ", mySQLconn)
                    mySQLCmd.Parameters.AddWithValue("@AMOUNT", dGrandTotal)
                    mySQLCmd.Parameters.AddWithValue("@CO", sPOSCo)
                    mySQLCmd.Parameters.AddWithValue("@TILLNO", GlbConst.giTillNo.ToString)
                Case SalesTrans.CashRet
                    mySQLCmd = New MySqlCommand("UPDATE TILLM SET TILLVAL = (TILLVAL - @AMOUNT) WHERE CO = @CO AND TILLNO = @TILLNO ", mySQLconn)
                    mySQLCmd.Parameters.AddWithValue("@AMOUNT", dGrandTotal)
                    mySQLCmd.Parameters.AddWithValue("@CO", sPOSCo)
                    mySQLCmd.Parameters.AddWithValue("@TILLNO", GlbConst.giTillNo.ToString)
                Case SalesTrans.TillDraw
                    mySQLCmd = New MySqlCommand("UPDATE TILLM SET TILLVAL = (TILLVAL - @AMOUNT) WHERE CO = @CO AND TILLNO = @TILLNO ", mySQLconn)
                    mySQLCmd.Parameters.AddWithValue("@AMOUNT", dDrawTotalIncl)
                    mySQLCmd.Parameters.AddWithValue("@CO", sPOSCo)
                    mySQLCmd.Parameters.AddWithValue("@TILLNO", GlbConst.giTillNo.ToString)
                Case SalesTrans.EndOfDay
                    ' End of day updates every till row of the system company instead of one till,
                    ' so the zero-rows check fails only when that company has no tills.
                    mySQLCmd = New MySqlCommand("UPDATE TILLM SET VOIDS = '0', CASHUP = '0', OFLOAT = CFLOAT, INUSE = 'N' WHERE CO = @CO", mySQLconn)
                    mySQLCmd.Parameters.AddWithValue("@CO", GlbConst.gsSYSCo)
                ' Debtor cash sales and payments add only the part not met by allocated credit: a
                ' 500.00 total with 120.00 allocated adds 380.00. Debtor rows are keyed by sDebCo
                ' instead of sPOSCo.
                Case SalesTrans.DebCashSale, SalesTrans.DebPaym
                    mySQLCmd = New MySqlCommand("UPDATE TILLM SET TILLVAL = (TILLVAL + @AMOUNT) WHERE CO = @CO AND TILLNO = @TILLNO ", mySQLconn)
                    mySQLCmd.Parameters.AddWithValue("@AMOUNT", dGrandTotal - dDebAmntCrAlloc)
                    mySQLCmd.Parameters.AddWithValue("@CO", sDebCo)
                    mySQLCmd.Parameters.AddWithValue("@TILLNO", GlbConst.giTillNo.ToString)
                Case SalesTrans.DebCashRet
                    mySQLCmd = New MySqlCommand("UPDATE TILLM SET TILLVAL = (TILLVAL - @AMOUNT) WHERE CO = @CO AND TILLNO = @TILLNO ", mySQLconn)
                    mySQLCmd.Parameters.AddWithValue("@AMOUNT", dGrandTotal)
                    mySQLCmd.Parameters.AddWithValue("@CO", sDebCo)
                    mySQLCmd.Parameters.AddWithValue("@TILLNO", GlbConst.giTillNo.ToString)
                Case Else
            End Select

            ' Zero affected rows, such as a till number with no TILLM row, shows a message and
            ' leaves the result False.
            If mySQLCmd.ExecuteNonQuery = 0 Then
                clsTopMostMessageBox.Show("Updating of TILLM table failed !!!", "UPDATING USER TILL DETAILS", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                GoTo ExitFunct
            End If

            TILLMCashSaleRetTillDrawEndOfDayDebtorLaybyeupdate = True

        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try

ExitFunct:
    End Function


    ''' <summary>
    ''' Adds the tendered amount of each payment type to this till's USERPAYMV totals, then books
    ''' any change given as cash paid out. Sales add and returns subtract, and a missing row is
    ''' inserted with the signed amount. Returns True only when every write affected a row and no
    ''' exception occurred.
    ''' </summary>
    Private Function USERPAYMVCashSaleRetupdate(ByVal SQLTrans As MySqlTransaction, ByVal SalesType As SalesTrans) As Boolean

        Dim iCnt As Single

        'UPDATES PAYMV (PAYMENT TYPE TOTALS) IN THE USER TEMP TILL RECORD
        Try

            ' aPaymType holds one row per payment type, with the payment code in column 0 and the
            ' amount tendered in column 2.
            For iCnt = 0 To aPaymType.GetUpperBound(0)
                'DO NOT UPDATE IF PAYMENT TYPE AMOUNT TENDERED EQUAL ZERO
                If aPaymType(iCnt, 2) <> vbNullString AndAlso aPaymType(iCnt, 2) <> 0 Then
                    mySQLCmd.Transaction = SQLTrans
                    mySQLCmd = New MySqlCommand("SELECT PAYMC FROM USERPAYMV WHERE PAYMC = @PAYMC AND TILLNO = @TILLNO AND CO = @CO", mySQLconn)
                    mySQLCmd.Parameters.AddWithValue("@PAYMC", aPaymType(iCnt, 0))
                    mySQLCmd.Parameters.AddWithValue("@TILLNO", GlbConst.giTillNo.ToString)
                    mySQLCmd.Parameters.AddWithValue("@CO", sPOSCo)
                    ' The lookup only decides between UPDATE and INSERT. Its reader must be closed
                    ' before the write runs, because a MySQL connection cannot execute another
                    ' command while a reader is open on it.
                    mySQLdtRead = mySQLCmd.ExecuteReader

                    If mySQLdtRead.HasRows Then
                        Select Case SalesType
                            Case SalesTrans.CashSale
                                mySQLCmd = New MySqlCommand("UPDATE USERPAYMV SET PAYMV = (PAYMV + @PAYMV) WHERE PAYMC = @PAYMC AND TILLNO = @TILLNO AND CO = @CO", mySQLconn)
                                mySQLCmd.Parameters.AddWithValue("@PAYMV", CDbl(aPaymType(iCnt, 2)))
                                mySQLCmd.Parameters.AddWithValue("@PAYMC", aPaymType(iCnt, 0))
                                mySQLCmd.Parameters.AddWithValue("@TILLNO", GlbConst.giTillNo.ToString)
                                mySQLCmd.Parameters.AddWithValue("@CO", sPOSCo)
                            Case SalesTrans.CashRet
                                mySQLCmd = New MySqlCommand("UPDATE USERPAYMV SET PAYMV = (PAYMV - @PAYMV) WHERE PAYMC = @PAYMC AND TILLNO = @TILLNO AND CO = @CO", mySQLconn)
                                mySQLCmd.Parameters.AddWithValue("@PAYMV", CDbl(aPaymType(iCnt, 2)))
                                mySQLCmd.Parameters.AddWithValue("@PAYMC", aPaymType(iCnt, 0))
                                mySQLCmd.Parameters.AddWithValue("@TILLNO", GlbConst.giTillNo.ToString)
                                mySQLCmd.Parameters.AddWithValue("@CO", sPOSCo)
                        End Select
                    Else
                        Select Case SalesType
                            Case SalesTrans.CashSale
                                mySQLCmd = New MySqlCommand("INSERT INTO USERPAYMV (PAYMC,PAYMV,TILLNO,CO) VALUES(@PAYMC,@PAYMV,@TILLNO,@CO)", mySQLconn)
                                mySQLCmd.Parameters.AddWithValue("@PAYMC", aPaymType(iCnt, 0))
                                mySQLCmd.Parameters.AddWithValue("@PAYMV", CDbl(aPaymType(iCnt, 2)))
                                mySQLCmd.Parameters.AddWithValue("@TILLNO", GlbConst.giTillNo.ToString)
                                mySQLCmd.Parameters.AddWithValue("@CO", sPOSCo)
                            Case SalesTrans.CashRet
                                mySQLCmd = New MySqlCommand("INSERT INTO USERPAYMV (PAYMC,PAYMV,TILLNO,CO) VALUES(@PAYMC,@PAYMV,@TILLNO,@CO)", mySQLconn)
                                mySQLCmd.Parameters.AddWithValue("@PAYMC", aPaymType(iCnt, 0))
                                ' A return with no existing row inserts the amount negated,
                                ' matching the subtraction the update branch would apply.
                                mySQLCmd.Parameters.AddWithValue("@PAYMV", aPaymType(iCnt, 2) * -1)
                                mySQLCmd.Parameters.AddWithValue("@TILLNO", GlbConst.giTillNo.ToString)
                                mySQLCmd.Parameters.AddWithValue("@CO", sPOSCo)
                        End Select
                    End If
                    mySQLdtRead.Close()

                    If mySQLCmd.ExecuteNonQuery = 0 Then
                        clsTopMostMessageBox.Show("Updating of USERPAYMV table failed !!!", "UPDATING USER PAYMENT TYPE AMOUNTS", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        mySQLdtRead.Close()
                        GoTo Exitproc
                    End If
                End If
            Next iCnt

            ' Change always comes out of the CASH total, whatever was tendered. Example: paying
            ' 200.00 cash for a 170.00 sale adds 200.00 to CASH in the loop and removes 30.00
            ' here, leaving 170.00. For a return the change is added back.
            If dChange > 0 Then
                'UPDATE PAYMV HERE SEEING WE HANDLE CHANGE AS CASH
                mySQLCmd = New MySqlCommand("SELECT PAYMC FROM USERPAYMV WHERE PAYMC = 'CASH' AND TILLNO = @TILLNO AND CO = @CO", mySQLconn)
                mySQLCmd.Parameters.AddWithValue("@TILLNO", GlbConst.giTillNo.ToString)
                mySQLCmd.Parameters.AddWithValue("@CO", sPOSCo)
                mySQLdtRead = mySQLCmd.ExecuteReader
                If mySQLdtRead.HasRows Then
                    Select Case SalesType
                        Case SalesTrans.CashSale
                            mySQLCmd = New MySqlCommand("UPDATE USERPAYMV SET PAYMV = (PAYMV - @PAYMV) WHERE PAYMC = 'CASH' AND TILLNO = @TILLNO AND CO = @CO", mySQLconn)
                            mySQLCmd.Parameters.AddWithValue("@PAYMV", dChange)
                            mySQLCmd.Parameters.AddWithValue("@TILLNO", GlbConst.giTillNo.ToString)
                            mySQLCmd.Parameters.AddWithValue("@CO", sPOSCo)
                        Case SalesTrans.CashRet
                            mySQLCmd = New MySqlCommand("UPDATE USERPAYMV SET PAYMV = (PAYMV + @PAYMV) WHERE PAYMC = 'CASH' AND TILLNO = @TILLNO AND CO = @CO", mySQLconn)
                            mySQLCmd.Parameters.AddWithValue("@PAYMV", dChange)
                            mySQLCmd.Parameters.AddWithValue("@TILLNO", GlbConst.giTillNo.ToString)
                            mySQLCmd.Parameters.AddWithValue("@CO", sPOSCo)
                    End Select
                Else
                    Select Case SalesType
                        Case SalesTrans.CashSale
                            mySQLCmd = New MySqlCommand("INSERT INTO USERPAYMV (PAYMC,PAYMV,TILLNO,CO) VALUES('CASH',@PAYMV,@TILLNO,@CO)", mySQLconn)
                            ' With no CASH row yet on this till, the change is inserted as a
                            ' negative cash total so the later sums stay consistent with the
                            ' update branch.
                            mySQLCmd.Parameters.AddWithValue("@PAYMV", dChange * -1)
                            mySQLCmd.Parameters.AddWithValue("@TILLNO", GlbConst.giTillNo.ToString)
                            mySQLCmd.Parameters.AddWithValue("@CO", sPOSCo)
                        Case SalesTrans.CashRet
                            mySQLCmd = New MySqlCommand("INSERT INTO USERPAYMV (PAYMC,PAYMV,TILLNO,CO) VALUES('CASH',@PAYMV,@TILLNO,@CO)", mySQLconn)
                            mySQLCmd.Parameters.AddWithValue("@PAYMV", dChange)
                            mySQLCmd.Parameters.AddWithValue("@TILLNO", GlbConst.giTillNo.ToString)
                            mySQLCmd.Parameters.AddWithValue("@CO", sPOSCo)
                    End Select
                End If
                mySQLdtRead.Close()

                ' A write that affects no row shows a message and leaves the result False.
                If mySQLCmd.ExecuteNonQuery = 0 Then
                    clsTopMostMessageBox.Show("Updating of USERPAYMV table failed !!!", "UPDATING USER PAYMENT TYPE AMOUNTS", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                    mySQLdtRead.Close()
                    GoTo Exitproc
                End If
            End If
            USERPAYMVCashSaleRetupdate = True


        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try
Exitproc:

    End Function
End Class
