' Looks up one stock item by stock code or barcode for a company, checks it against the sale type
' and the user's department rights, and fills the ByRef outputs with descriptions, per-unit costs,
' stock quantities, tax and prices. Prices pass through fixed stages in order: base prices from
' the row, the promotion and debtor pricing helpers on the second connection, cost-plus debtor
' pricing, a minimum gross-profit floor, division by units per pack, and finally the VAT mode that
' picks SellPrice. After the reader closes, a secret cost code is built from the exclusive or
' inclusive cost. Each rejection shows a timed message box and returns False; True is returned
' only when every stage succeeds.
Imports System.Data.Odbc
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports MySql.Data.MySqlClient
Imports DPUruNet

Imports System.IO

Partial Public Class POSFunct

#Region "STOCK MASTER FUNCTIONS"

    ''' <summary>
    ''' Several ByRef arguments are also inputs: ScaleItem and MatrixItem steer the checks, Qty
    ''' feeds the scale total, and KitType, Onhand, Available, TaxPerct and ScalePriceTotal keep the
    ''' caller's values whenever this code does not assign them. On False the outputs may already be
    ''' partly filled.
    ''' </summary>
    Public Function StockItemDetails(ByVal StkCo As String, ByVal CodeEntered As String, ByVal SalesType As SalesTrans, ByVal ActType As ActionType, ByVal mySQLStockConn As MySqlConnection, ByVal mySQLStockConn2 As MySqlConnection, ByVal UserViewCostCodeExclAlways As String, ByRef StkCode As String, ByRef Descr1 As String, ByRef Descr2 As String, ByRef CostExcl As Double, ByRef CostIncl As Double, ByRef Per As Double, ByRef UnitsPack As Double, ByRef DepartmentCode As String, ByRef Onhand As Double, ByRef Available As Double, ByRef SellPrice As Double, ByRef SellExcl As Double, ByRef SellIncl As Double, ByRef DiscAmnt As Double, ByRef DiscPerct As Double, ByRef MaxDiscPerct As Double, ByRef TaxCode As String, ByRef TaxPerct As Double, ByRef ServiceItem As String, ByRef SellBelowCost As String, ByRef SellNegOnhandAvailable As String, ByRef MatrixItem As Boolean, ByRef OnPromotion As Boolean, ByRef PromoMaxQty As Double, ByRef PromoQtySold As Double, ByRef PromoFlagInd As Integer, ByRef Pic1 As String, ByRef SecretCostCode As String, ByRef QtyDecimal As Byte, ByRef NonStockItem As String, ByRef NonStockCostCalc As String, ByRef NonStockMinGP As Double, ByRef Qty As Double, ByRef ScaleItem As Boolean, ByRef ScalePriceTotal As Double, ByRef SizeCode As String, ByRef ColCode As String, ByRef DisplayMatrix As Boolean, ByRef MatrixCode As String, ByRef DebtorPricing As Boolean, ByRef CommissionItem As String, ByRef PrintBold As String, ByRef MinGPPerct As Double, ByRef MaxDiscStd As String, ByRef TileItem As String, ByRef SQMBox As Double,
    ByRef DepositItem As String, ByRef KitType As String) As Boolean
        'Per = Nr of units per pack
        Dim dMaxDiscStdPerct As Double
        ' Starts False and is set only by the department search, so an unmatched department leaves
        ' it False.
        Dim bFound As Boolean
        Dim i As Integer

        ' Defaulting to False makes every early Exit Function report failure.
        StockItemDetails = False
        ' A blank or whitespace-only code returns False without querying.
        If CodeEntered.Trim() = "" Then Exit Function
        ' All single quotes are removed before the lookup, so "AB'1" is searched as "AB1".
        CodeEntered = Replace(CodeEntered, "'", "", 1, -1)

        Try
            'sql StockItemDetails
            mySQLCmd = New MySqlCommand("SELECT FLGIND,STCODE,DESCR1,DESCR2,TAXC,LCSTEXCL,LCSTINCL,WCSTEXCL,WCSTINCL,PER,UNITSPACK,DEPC,SERVITM,STATUS,ONHAND,RESERVEDQTY,LAYBYEQTY,APPROQTY,DAMAGEDQTY,EXPIREDQTY,DISPATCHQTY,SELLBELOWCST,SELLNEGONHAND,MATRIXITEM,SCALEITEM,TILEITEM,SQMBOX,DSELLEXCL,DSELLINCL,DMAXDISCPERCT,DMAXDISCSTD,MINGP,PIC1,QTYDECIMAL,NONSTKITEM,NSTKCOSTC,NSTKMINGP,SCALEPRICEEXIN,MATRIXC,COMMITEM,DEPITEM,PRINTBOLD,KITITEM,KITTYPE FROM STKMAST WHERE CO = @StkCo AND (STCODE = @CodeEntered OR BARCODE = @CodeEntered) LIMIT 1", mySQLStockConn)
            mySQLCmd.Parameters.AddWithValue("@StkCo", StkCo)
            mySQLCmd.Parameters.AddWithValue("@CodeEntered", CodeEntered)
            mySQLdtRead = mySQLCmd.ExecuteReader
            ' No match closes the reader and returns False with no message, leaving the caller to
            ' report it.
            If Not mySQLdtRead.HasRows Then
                mySQLdtRead.Close()
                Exit Function
            End If

            Do While mySQLdtRead.Read

                With mySQLdtRead
                    ' Status checks are skipped for the three return types, so inactive or held
                    ' items can still be taken back.
                    If Not (SalesType = SalesTrans.CashRet Or SalesType = SalesTrans.DebCashRet Or SalesType = SalesTrans.DebAccRet) Then
                        Select Case .Item("STATUS")
                            Case "I"
                                clsTopMostMessageBox.Show("Stock item status is inactive !!! Stock Item : " & .Item("STCODE") & " - " & .Item("DESCR1") & " !!!", "STOCK ITEMS MASTER FILE", MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000)
                                mySQLdtRead.Close()
                                Exit Function

                            Case "H"
                                clsTopMostMessageBox.Show("Stock item status is on hold !!! Stock Item : " & .Item("STCODE") & " - " & .Item("DESCR1") & " !!!", "STOCK ITEMS MASTER FILE", MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000)
                                mySQLdtRead.Close()
                                Exit Function
                        End Select
                    End If

                    ' A caller that flags the entry as a scale item gets ScaleItem reset to False
                    ' and a failure if the item itself is not a scale item.
                    If ScaleItem = True And .Item("SCALEITEM") = "N" Then
                        ScaleItem = False
                        clsTopMostMessageBox.Show("Stock item is not classified as a scale item !!! Stock Item : " & .Item("STCODE") & " - " & .Item("DESCR1") & " !!!", "STOCK ITEMS MASTER FILE", MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000)
                        mySQLdtRead.Close()
                        Exit Function
                    End If

                    StkCode = .Item("STCODE")
                    Descr1 = .Item("DESCR1")
                    Descr2 = .Item("DESCR2")
                    DepartmentCode = .Item("DEPC")
                    TaxCode = .Item("TAXC")
                    ' Per is the pack divisor applied to the costs below and to the final sell
                    ' prices after all pricing adjustments.
                    Per = CDbl(.Item("PER"))    'nr of units per pack
                    ' Restricted users may only pick items whose department appears in the first
                    ' column of aStockDeptSales.
                    If sUserStockDeptSales = "Y" Then
                        i = 0
                        For i = 0 To aStockDeptSales.GetUpperBound(0)
                            If DepartmentCode = aStockDeptSales(i, 0) Then
                                bFound = True
                                Exit For
                            End If
                        Next
                        If bFound = False Then
                            clsTopMostMessageBox.Show("User is not allowed to select items from stock department !!! Stock Department Code : " & DepartmentCode & " !!!", "STOCK ITEMS MASTER FILE", MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000)
                            mySQLdtRead.Close()
                            Exit Function
                        End If
                    End If

                    ' A one-entry cache: the same tax code as last time reuses its percentage,
                    ' otherwise aTaxRate is scanned and the cache updated. A code not in the table
                    ' leaves TaxPerct as passed in.
                    If TaxCode = sOldTaxCode Then
                        TaxPerct = dOldTaxPct
                    Else
                        i = 0
                        For i = 0 To aTaxRate.GetUpperBound(0)
                            If TaxCode = aTaxRate(i, 0) Then
                                TaxPerct = CDbl(aTaxRate(i, 1))
                                sOldTaxCode = TaxCode
                                dOldTaxPct = TaxPerct
                                Exit For
                            End If
                        Next
                    End If
                    ' Any zero rate is normalised to code "Z", and VAT indicator "Z" forces a zero
                    ' rate regardless of the item.
                    If TaxPerct = 0 Then TaxCode = "Z"
                    If sVATIndicator = "Z" Then
                        TaxPerct = 0
                        TaxCode = "Z"
                    End If

                    ' Setting "W" uses the WCST columns, anything else the LCST columns; each is
                    ' divided by Per and rounded to two decimals, e.g. 120 with Per 12 gives
                    ' 10.00.
                    If GlbConst.gsSellCostCalc = "W" Then
                        CostExcl = Format(.Item("WCSTEXCL") / Per, "0.00")
                        CostIncl = Format(.Item("WCSTINCL") / Per, "0.00")
                    Else
                        CostExcl = Format(.Item("LCSTEXCL") / Per, "0.00")
                        CostIncl = Format(.Item("LCSTINCL") / Per, "0.00")
                    End If

                    UnitsPack = .Item("UNITSPACK")

                    ' For matrix items Onhand and Available are not read here and keep the
                    ' caller's values.
                    If MatrixItem = False Then          'is this a matrix item
                        Onhand = .Item("ONHAND")
                        ' Onhand 50 with 5 reserved, 3 on lay-by and the rest 0 gives Available
                        ' 42; display setting "O" replaces it with Onhand.
                        Available = .Item("ONHAND") - .Item("RESERVEDQTY") - .Item("LAYBYEQTY") - .Item("APPROQTY") - .Item("DAMAGEDQTY") - .Item("EXPIREDQTY") - .Item("DISPATCHQTY")
                        If GlbConst.gsSellDisplayOnhandAvail = "O" Then
                            Available = Onhand
                        End If

                    End If

                    ServiceItem = .Item("SERVITM")
                    TileItem = .Item("TILEITEM")
                    SQMBox = .Item("SQMBOX")
                    ' A tile item with no square metres per box is treated as 1 so box quantities
                    ' stay non-zero.
                    If TileItem = "Y" And SQMBox = 0 Then
                        SQMBox = 1
                    End If
                    ' KitType is only set for kit items; otherwise the caller's value stays and
                    ' still feeds the kit type check below.
                    If .Item("KITITEM") = "Y" Then
                        KitType = .Item("KITTYPE")
                    End If
                    SellBelowCost = .Item("SELLBELOWCST")

                    ' A global setting other than "S" overrides the item's own flag; "S" keeps the
                    ' item value.
                    If GlbConst.gsSellBelowCost <> "S" Then SellBelowCost = GlbConst.gsSellBelowCost
                    SellNegOnhandAvailable = .Item("SELLNEGONHAND")
                    ' Kit types 3 and 4 may sell into negative stock, though a non-"S" global
                    ' setting on the next step still overrides this.
                    If KitType = "3" Or KitType = "4" Then
                        SellNegOnhandAvailable = "Y"
                    End If

                    If GlbConst.gsSellNegOnhand <> "S" Then SellNegOnhandAvailable = GlbConst.gsSellNegOnhand

                    SellExcl = .Item("DSELLEXCL")
                    SellIncl = .Item("DSELLINCL")
                    ' Line-discount mode: "N" allows none, "Y" uses the global maximum, "S" the
                    ' item's own maximum and its DMAXDISCSTD flag. dMaxDiscStdPerct travels
                    ' alongside for the pricing helpers.
                    Select Case GlbConst.gsSellLineDisc
                        Case "N"
                            MaxDiscPerct = 0
                            dMaxDiscStdPerct = 0
                            MaxDiscStd = "N"
                        Case "Y"
                            MaxDiscPerct = GlbConst.gdSellMaxDiscPerct
                            dMaxDiscStdPerct = GlbConst.gdSellMaxDiscPerct
                            MaxDiscStd = "N"
                        Case "S"
                            MaxDiscPerct = .Item("DMAXDISCPERCT")
                            dMaxDiscStdPerct = MaxDiscPerct
                            MaxDiscStd = .Item("DMAXDISCSTD")
                    End Select
                    MinGPPerct = .Item("MINGP")
                    Pic1 = .Item("PIC1")
                    QtyDecimal = .Item("QTYDECIMAL")
                    NonStockItem = .Item("NONSTKITEM")
                    NonStockCostCalc = .Item("NSTKCOSTC")
                    NonStockMinGP = .Item("NSTKMINGP")
                    'commissions always forced to N where gsSalesReps = "N"
                    CommissionItem = .Item("COMMITEM")
                    If GlbConst.gsSalesReps = "N" Then
                        CommissionItem = "N"
                    End If
                    PrintBold = .Item("PRINTBOLD")
                    DepositItem = .Item("DEPITEM")
                    If SalesType = SalesTrans.CashRet Or SalesType = SalesTrans.DebAccRet Or SalesType = SalesTrans.DebCashRet Then
                        DepositItem = "N"
                    End If
                    ' Debtor sale types go through PromotionDebtorPricing with the item's original
                    ' prices, which also supplies dDebPricingPerct, then PromotionSinglePricing on
                    ' the possibly adjusted prices; either failing closes the reader and returns
                    ' False.
                    If SalesType = SalesTrans.DebCashSale Or SalesType = SalesTrans.DebCashRet Or SalesType = SalesTrans.DebAccSale Or SalesType = SalesTrans.DebAccRet Or SalesType = SalesTrans.DebQuote Or SalesType = SalesTrans.DebSalesOrd Then
                        If Not PromotionDebtorPricing(StkCo, StkCode, .Item("DSELLEXCL"), .Item("DSELLINCL"), mySQLStockConn2, SellExcl, SellIncl, MaxDiscPerct, DiscAmnt, DiscPerct, OnPromotion, PromoMaxQty, PromoQtySold, PromoFlagInd, DebtorPricing, MaxDiscStd, dMaxDiscStdPerct, dDebPricingPerct, TaxPerct, SalesType) Then
                            mySQLdtRead.Close()
                            Exit Function
                        End If
                        If Not PromotionSinglePricing(StkCo, StkCode, SellExcl, SellIncl, CostExcl, mySQLStockConn2, SellExcl, SellIncl, MaxDiscPerct, DiscAmnt, DiscPerct, OnPromotion, PromoMaxQty, PromoQtySold, PromoFlagInd, MaxDiscStd, dMaxDiscStdPerct, .Item("DSELLEXCL"), .Item("DSELLINCL"), SellBelowCost, TaxPerct, SalesType) Then
                            mySQLdtRead.Close()
                            Exit Function
                        End If
                        ' In global mode "Y" the helpers cannot leave the maximum below the global
                        ' one, e.g. a helper result of 5 with a global 10 becomes 10.
                        If GlbConst.gsSellLineDisc = "Y" And MaxDiscPerct < GlbConst.gdSellMaxDiscPerct Then
                            MaxDiscPerct = GlbConst.gdSellMaxDiscPerct
                            dMaxDiscStdPerct = GlbConst.gdSellMaxDiscPerct
                            MaxDiscStd = "N"
                        End If
                    Else
                        ' Non-debtor types use PromotionPricing instead, followed by the same
                        ' single-item promotion pass and the same failure handling.
                        If Not PromotionPricing(StkCo, StkCode, .Item("DSELLEXCL"), .Item("DSELLINCL"), mySQLStockConn2, SellExcl, SellIncl, MaxDiscPerct, DiscAmnt, DiscPerct, OnPromotion, PromoMaxQty, PromoQtySold, PromoFlagInd, MaxDiscStd, dMaxDiscStdPerct, TaxPerct, SalesType) Then
                            mySQLdtRead.Close()
                            Exit Function
                        End If
                        If Not PromotionSinglePricing(StkCo, StkCode, SellExcl, SellIncl, CostExcl, mySQLStockConn2, SellExcl, SellIncl, MaxDiscPerct, DiscAmnt, DiscPerct, OnPromotion, PromoMaxQty, PromoQtySold, PromoFlagInd, MaxDiscStd, dMaxDiscStdPerct, .Item("DSELLEXCL"), .Item("DSELLINCL"), SellBelowCost, TaxPerct, SalesType) Then
                            mySQLdtRead.Close()
                            Exit Function
                        End If
                        If GlbConst.gsSellLineDisc = "Y" And MaxDiscPerct < GlbConst.gdSellMaxDiscPerct Then
                            MaxDiscPerct = GlbConst.gdSellMaxDiscPerct
                            dMaxDiscStdPerct = GlbConst.gdSellMaxDiscPerct
                            MaxDiscStd = "N"
                        End If
                    End If

                    If SalesType = SalesTrans.DebCashSale Or SalesType = SalesTrans.DebCashRet Or SalesType = SalesTrans.DebAccSale Or SalesType = SalesTrans.DebAccRet Or SalesType = SalesTrans.DebQuote Or SalesType = SalesTrans.DebSalesOrd Then
                        ' Cost-plus structure "C": the markup is the larger of the debtor
                        ' percentage and the item's minimum GP, raising dDebPricingPerct itself.
                        ' CostExcl 10 at 20% gives 12.00; if the discounted price is 15.00, 12.00
                        ' is lower, so it replaces the price, discounts are cleared, DebtorPricing
                        ' is set and the promotion dropped.
                        Select Case sDebPricingStruct
                            Case "C"
                                If MinGPPerct > dDebPricingPerct Then dDebPricingPerct = MinGPPerct
                                Dim nDebPrice As Double = Format(CostExcl * (1 + (dDebPricingPerct / 100)), "0.00")
                                Dim nSellPrice As Double = SellExcl * (1 - (DiscPerct / 100))
                                nSellPrice = Format(nSellPrice, "0.00")
                                If nDebPrice < nSellPrice Then
                                    SellExcl = Format(CostExcl * (1 + (dDebPricingPerct / 100)), "0.00") ' set sellprice = cost ' expected selling price
                                    SellIncl = Format(CostIncl * (1 + (dDebPricingPerct / 100)), "0.00")
                                    MaxDiscPerct = 0
                                    DiscAmnt = 0
                                    DiscPerct = 0
                                    DebtorPricing = True
                                    OnPromotion = False
                                End If

                        End Select
                    End If

                    ' Minimum-GP floor for debtor sales, orders and quotes, not returns, when not
                    ' on promotion and the item may not sell below cost. Inclusive example:
                    ' CostIncl 100 at 25% floors at 125.00; SellIncl 130 less DiscAmnt 10 is 120,
                    ' so discounts clear, SellIncl becomes 125.01 and at 15% tax SellExcl 108.70.
                    If Not OnPromotion And SellBelowCost = "N" And MinGPPerct > 0 And (SalesType = SalesTrans.DebAccSale Or SalesType = SalesTrans.DebCashSale Or SalesType = SalesTrans.DebSalesOrd Or SalesType = SalesTrans.DebQuote) Then
                        Dim nMinPrice As Double
                        If sVATIndicator = "I" Then
                            ' VAT inclusive selling price...
                            nMinPrice = Format(CostIncl * (1 + (MinGPPerct / 100)), "0.00")
                            If Format(SellIncl - DiscAmnt, "0.00") < nMinPrice Then
                                MaxDiscPerct = 0
                                DiscAmnt = 0
                                DiscPerct = 0
                                SellIncl = nMinPrice + 0.01
                                SellExcl = Format(SellIncl / (1 + (TaxPerct / 100)), "0.00")
                            End If
                        Else
                            ' VAT exclusive selling price...
                            nMinPrice = Format(CostExcl * (1 + (MinGPPerct / 100)), "0.00")
                            ' The exclusive branch applies the same floor to SellExcl and derives
                            ' SellIncl by adding tax.
                            If Format(SellExcl - DiscAmnt, "0.00") < nMinPrice Then
                                MaxDiscPerct = 0
                                DiscAmnt = 0
                                DiscPerct = 0
                                SellExcl = nMinPrice + 0.01
                                SellIncl = Format(SellExcl * (1 + (TaxPerct / 100)), "0.00")
                            End If
                        End If
                    End If
                    ' Prices become per-unit only after every pack-level adjustment, e.g. 24.00
                    ' with Per 12 gives 2.00.
                    SellExcl = Format(SellExcl / Per, "0.00")
                    SellIncl = Format(SellIncl / Per, "0.00")

                    ' When VAT is not charged, tax is zeroed and the exclusive values copy the
                    ' inclusive ones; "E" sells at the exclusive price, "Z" zero-rates and copies
                    ' the exclusive cost into the inclusive one, and other indicators sell at the
                    ' inclusive price.
                    If (GlbConst.gsChargeVAT = "N" Or sVATIndicator = "N") And sVATIndicator <> "Z" Then
                        TaxCode = "Z"
                        TaxPerct = 0
                        CostExcl = CostIncl
                        SellExcl = SellIncl
                        SellPrice = SellIncl

                    ElseIf sVATIndicator = "E" Then
                        SellPrice = SellExcl

                    ElseIf sVATIndicator = "Z" Then
                        SellPrice = SellExcl
                        TaxCode = "Z"
                        TaxPerct = 0
                        CostIncl = CostExcl

                    Else
                        SellPrice = SellIncl
                    End If

                    ' Scale Prices...
                    If (OnPromotion = True Or DebtorPricing = True) And ScaleItem = True Then
                        Dim nScaleSellPriceIncl As Double
                        Dim nScaleSellPriceExcl As Double
                        If sVATIndicator = "I" Then
                            nScaleSellPriceIncl = Format(SellPrice - DiscAmnt, "0.00")
                            nScaleSellPriceExcl = Format(nScaleSellPriceIncl / (1 + (TaxPerct / 100)), "0.00")
                            If nScaleSellPriceIncl < .Item("DSELLINCL") Then
                                ScalePriceTotal = Format(Qty * nScaleSellPriceIncl, "0.00")
                            End If
                        Else
                            nScaleSellPriceExcl = Format(SellPrice - DiscAmnt, "0.00")
                            nScaleSellPriceIncl = Format(nScaleSellPriceExcl * (1 + (TaxPerct / 100)), "0.00")
                            If nScaleSellPriceExcl < .Item("DSELLEXCL") Then
                                ScalePriceTotal = Format(Qty * nScaleSellPriceExcl, "0.00")
                            End If
                        End If
                    End If


                End With

            Loop

            ' The reader must close before SecretCostCodeDisplay runs on the same connection,
            ' which allows only one open reader.
            mySQLdtRead.Close()

            ' Exclusive or zero-rated VAT, or a user who always views exclusive cost, encodes
            ' CostExcl, otherwise CostIncl; a False result makes this function fail even though
            ' the outputs are filled.
            If sVATIndicator = "E" Or sVATIndicator = "Z" Or UserViewCostCodeExclAlways = "Y" Then
                If SecretCostCodeDisplay(CostExcl, mySQLStockConn, SecretCostCode) = False Then Exit Function
            Else
                If SecretCostCodeDisplay(CostIncl, mySQLStockConn, SecretCostCode) = False Then Exit Function
            End If

            StockItemDetails = True

        Catch ex As Exception

            ' Any open reader is closed so the connection can be reused by the next call.
            If mySQLdtRead IsNot Nothing AndAlso Not mySQLdtRead.IsClosed Then mySQLdtRead.Close()

            ' An exception whose message hashes to this one value returns False silently; all
            ' others show the message and error number first.
            Select Case ex.Message.GetHashCode

                Case 656141939

                    Exit Function

                Case Else
                    clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)

            End Select

        End Try

    End Function

#End Region

End Class
