' Copies a branch's unsent stock-movement summaries to the head-office database and works out one
' stock item's single-price promotion. The sync reads the company's STKMOVE rows with SYNC = 'N'
' over the local connection and inserts each one at head office over the second connection, tagged
' with the branch code and SYNC = 'Y'. It then flags the local rows as sent, and one transaction
' per connection stays open until both commit. The pricing function first applies any incoming
' percentage discount, then looks up one active single-price promotion. It keeps the promotion
' price only when it beats the discounted price, and returns every result through ByRef arguments.
Imports MySql.Data.MySqlClient
Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Partial Public Class POSFunct

    ''' <summary>
    ''' Returns True when nothing is pending or both transactions commit; each early Exit Function
    ''' and the Catch leave the Boolean default of False. It overwrites the shared mySQLconn,
    ''' mySQLconn2, mySQLCmd and mySQLdtRead fields.
    ''' </summary>
    Private Function STKMOVEHeadOfficesyncronize() As Boolean

        Try

            mySQLconn = New MySqlConnection()
            mySQLconn.ConnectionString = GlbConst.gsmySQLConnectString
            mySQLconn.Open()

            mySQLconn2 = New MySqlConnection()
            mySQLconn2.ConnectionString = GlbConst.gsSYSCoBranchHODBPath
            mySQLconn2.Open()

            ' Both transactions begin before the SELECT so the FOR UPDATE row locks last until the
            ' commits rather than ending with an autocommitted statement.
            Dim MyTrans As MySqlTransaction
            MyTrans = mySQLconn.BeginTransaction()
            Dim MyTrans2 As MySqlTransaction
            MyTrans2 = mySQLconn2.BeginTransaction()

            mySQLCmd = New MySqlCommand("SELECT CO,STCODE,DATE,COSTEXCL,COSTINCL,NETTSELLEXCL,NETTSELLINCL,OBAL,LEFTOVER,IBT,GRV,GRN,DAMAGE,SHORT,SOLD,RET,CBAL,LASTSOLD,CASHUPNO FROM STKMOVE WHERE CO = @CO AND SYNC = 'N' FOR UPDATE", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", GlbConst.gsSYSCo)
            mySQLdtRead = mySQLCmd.ExecuteReader
            ' With no pending rows nothing is written and the function reports success.
            If mySQLdtRead.HasRows = False Then
                mySQLdtRead.Close()
                mySQLconn.Close()
                mySQLconn2.Close()
                STKMOVEHeadOfficesyncronize = True
                Exit Function
            End If

            Do While mySQLdtRead.Read

                ' The reader still holds mySQLconn open, so each insert has to go through the
                ' second connection and its transaction.
                mySQLCmd = New MySqlCommand("INSERT INTO STKMOVE (CO,SYNCBRACC,SYNC,STCODE,DATE,COSTEXCL,COSTINCL,NETTSELLEXCL,NETTSELLINCL,OBAL,LEFTOVER,IBT,GRV,GRN,DAMAGE,SHORT, SOLD,RET,CBAL,LASTSOLD,CASHUPNO)  VALUES(@CO,@SYNCBRACC,'Y',@STCODE,@DATE,@COSTEXCL,@COSTINCL,@NETTSELLEXCL,@NETTSELLINCL,@OBAL,@LEFTOVER,@IBT,@GRV,@GRN,@DAMAGE,@SHORT,@SOLD,@RET,@CBAL,@LASTSOLD,@CASHUPNO)", mySQLconn2)
                mySQLCmd.Parameters.AddWithValue("@CO", mySQLdtRead.Item("CO"))
                mySQLCmd.Parameters.AddWithValue("@SYNCBRACC", GlbConst.gsSYSCoBranchCode)
                mySQLCmd.Parameters.AddWithValue("@STCODE", mySQLdtRead.Item("STCODE"))
                ' Dates are sent as yyyy-MM-dd strings and numbers through the invariant culture,
                ' so a value such as 12.5 keeps a point as its decimal separator whatever the PC's
                ' regional settings are.
                mySQLCmd.Parameters.AddWithValue("@DATE", Format(mySQLdtRead.Item("DATE"), "yyyy-MM-dd"))
                mySQLCmd.Parameters.AddWithValue("@COSTEXCL", Convert.ToString(mySQLdtRead.Item("COSTEXCL"), Globalization.CultureInfo.InvariantCulture))
                mySQLCmd.Parameters.AddWithValue("@COSTINCL", Convert.ToString(mySQLdtRead.Item("COSTINCL"), Globalization.CultureInfo.InvariantCulture))
                mySQLCmd.Parameters.AddWithValue("@NETTSELLEXCL", Convert.ToString(mySQLdtRead.Item("NETTSELLEXCL"), Globalization.CultureInfo.InvariantCulture))
                mySQLCmd.Parameters.AddWithValue("@NETTSELLINCL", Convert.ToString(mySQLdtRead.Item("NETTSELLINCL"), Globalization.CultureInfo.InvariantCulture))
                mySQLCmd.Parameters.AddWithValue("@OBAL", Convert.ToString(mySQLdtRead.Item("OBAL"), Globalization.CultureInfo.InvariantCulture))
                mySQLCmd.Parameters.AddWithValue("@LEFTOVER", Convert.ToString(mySQLdtRead.Item("LEFTOVER"), Globalization.CultureInfo.InvariantCulture))
                mySQLCmd.Parameters.AddWithValue("@IBT", Convert.ToString(mySQLdtRead.Item("IBT"), Globalization.CultureInfo.InvariantCulture))
                mySQLCmd.Parameters.AddWithValue("@GRV", Convert.ToString(mySQLdtRead.Item("GRV"), Globalization.CultureInfo.InvariantCulture))
                mySQLCmd.Parameters.AddWithValue("@GRN", Convert.ToString(mySQLdtRead.Item("GRN"), Globalization.CultureInfo.InvariantCulture))
                mySQLCmd.Parameters.AddWithValue("@DAMAGE", Convert.ToString(mySQLdtRead.Item("DAMAGE"), Globalization.CultureInfo.InvariantCulture))
                mySQLCmd.Parameters.AddWithValue("@SHORT", Convert.ToString(mySQLdtRead.Item("SHORT"), Globalization.CultureInfo.InvariantCulture))
                mySQLCmd.Parameters.AddWithValue("@SOLD", Convert.ToString(mySQLdtRead.Item("SOLD"), Globalization.CultureInfo.InvariantCulture))
                mySQLCmd.Parameters.AddWithValue("@RET", Convert.ToString(mySQLdtRead.Item("RET"), Globalization.CultureInfo.InvariantCulture))
                mySQLCmd.Parameters.AddWithValue("@CBAL", Convert.ToString(mySQLdtRead.Item("CBAL"), Globalization.CultureInfo.InvariantCulture))
                mySQLCmd.Parameters.AddWithValue("@LASTSOLD", Format(mySQLdtRead.Item("LASTSOLD"), "yyyy-MM-dd"))
                mySQLCmd.Parameters.AddWithValue("@CASHUPNO", mySQLdtRead.Item("CASHUPNO").ToString)
                ' ExecuteNonQuery returns a row count, and If treats it as a Boolean; an insert
                ' affecting 0 rows shows the error and returns False with nothing committed.
                If mySQLCmd.ExecuteNonQuery Then
                Else
                    clsTopMostMessageBox.Show("Updating of HEAD OFFICE STKMOVE table failed !!!", "UPDATING HEAD OFFICE STOCK MOVEMENTS SUMMARY FILE", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                    Exit Function
                End If

            Loop
            mySQLdtRead.Close()

            ' This marks every unsent row for the company. The SELECT above locked them, so no
            ' other till can add one meanwhile and it covers exactly the rows the loop copied.
            mySQLCmd = New MySqlCommand("UPDATE STKMOVE SET SYNC = 'Y' WHERE CO = @CO AND SYNC = 'N'", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", GlbConst.gsSYSCo)
            ' A count of 0 updated rows is treated as a failure here too.
            If mySQLCmd.ExecuteNonQuery Then
            Else
                clsTopMostMessageBox.Show("Updating of BRANCH STKMOVE table failed !!!", "UPDATING BRANCH STOCK MOVEMENTS SUMMARY FILE", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Exit Function
            End If

            ' The head-office commit comes first. If the branch commit then fails, the branch rows
            ' stay unsent and go again on the next run.
            MyTrans2.Commit()
            MyTrans.Commit()
            mySQLconn.Close()
            mySQLconn2.Close()
            STKMOVEHeadOfficesyncronize = True

        Catch ex As Exception
            ' Any exception from opening, reading, inserting or committing lands here, closes both
            ' connections and returns False.
            clsTopMostMessageBox.Show("Error: " & ex.Message, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            mySQLconn.Close()
            mySQLconn2.Close()

        End Try
    End Function
    ''' <summary>
    ''' Returns True on success and False only from the Catch. Outputs not assigned on a path keep
    ''' whatever the caller passed in, and SellBelowCost is only ever set to "Y", never cleared. It
    ''' relies on the class members sVATIndicator, dTransDate and sDebAccCode.
    ''' </summary>
    Function PromotionSinglePricing(ByVal StkCo As String, ByVal StkCode As String, ByVal DefaultSellPriceExcl As Double, ByVal DefaultSellPriceIncl As Double, ByVal CostExcl As Double, ByVal mySQLStockConn2 As MySqlConnection, ByRef SellPriceExcl As Double, ByRef SellPriceIncl As Double, ByRef MaxDiscPerct As Double, ByRef DiscAmnt As Double, ByRef DiscPerct As Double, ByRef OnPromotion As Boolean, ByRef PromoMaxQty As Double, ByRef PromoQtySold As Double, ByRef PromoFlagInd As Integer, ByRef MaxDiscStd As String, ByRef MaxDiscStdPerct As Double, ByRef InitSellExcl As Double, ByRef InitSellIncl As Double, ByRef SellBelowCost As String, ByVal TaxPerct As Double, ByVal SalesType As SalesTrans) As Boolean

        Dim mySQLStockCmd As New MySqlCommand

        Dim mySQLStockDtRead As MySqlDataReader

        Dim dPromoStartTime As Date
        Dim dPromoEndTime As Date


        Dim TmpSellPrice As Double
        Dim dSellPriceExcl As Double = DefaultSellPriceExcl
        Dim dSellPriceIncl As Double = DefaultSellPriceIncl
        Dim dPerctDisc As Double
        Dim dInitSellExcl As Double = DefaultSellPriceExcl
        Dim dInitSellIncl As Double = DefaultSellPriceIncl
        'Initialize Values
        dPerctDisc = DiscPerct
        If dPerctDisc > 0 Then
            Select Case sVATIndicator
                Case "I"
                    ' Example: incl 115.00, 10% discount, 15% tax gives 103.50, DiscAmnt 11.50,
                    ' InitSellIncl 103.50 and InitSellExcl 103.50 / 1.15 = 90.00.
                    TmpSellPrice = Format((dSellPriceIncl * (1 - (dPerctDisc / 100))), "0.00")
                    DiscAmnt = Format((dSellPriceIncl - TmpSellPrice), "0.00")
                    dInitSellIncl = TmpSellPrice
                    dInitSellExcl = Format(TmpSellPrice / (1 + (TaxPerct / 100)), "0.00")
                Case Else
                    ' Example: excl 100.00, 10% discount, 15% tax gives 90.00, DiscAmnt 10.00,
                    ' InitSellExcl 90.00 and InitSellIncl 1.15 × 90.00 = 103.50.
                    TmpSellPrice = Format((dSellPriceExcl * (1 - (dPerctDisc / 100))), "0.00")
                    DiscAmnt = Format((dSellPriceExcl - TmpSellPrice), "0.00")
                    dInitSellExcl = TmpSellPrice
                    dInitSellIncl = Format(((1 + (TaxPerct / 100)) * TmpSellPrice), "0.00")
            End Select
            MaxDiscPerct = dPerctDisc
            DiscPerct = MaxDiscPerct
        End If
        ' These are set before the lookup, so callers get the discounted prices even when no
        ' promotion applies or the query fails.
        InitSellExcl = dInitSellExcl
        InitSellIncl = dInitSellIncl


        Try

            'SINGLE PRICING
            mySQLStockCmd = New MySqlCommand("SELECT STKPROMODEAL.FLGIND,STKPROMODEAL.DTYPE,STKPROMOM.SDATE,STKPROMOM.STIME,STKPROMOM.EDATE,STKPROMOM.ETIME,STKPROMOM.CASHONLY,STKPROMOM.QUOTES,STKPROMOM.VALIDVOUCHER,STKPROMOM.CATC,STKPROMOM.DBACC,STKPROMODEAL.SPRICEEXCL,STKPROMODEAL.SPRICEINCL,STKPROMODEAL.QTYSOLD,STKPROMODEAL.MAXQTYSALE FROM STKPROMODEAL LEFT OUTER JOIN STKPROMOM ON STKPROMODEAL.CO = STKPROMOM.CO AND STKPROMODEAL.PROMOCODE = STKPROMOM.PROMOCODE WHERE STKPROMODEAL.CO = @CO AND STKPROMODEAL.STCODE = @STCODE AND STKPROMODEAL.DTYPE = '1' AND STKPROMOM.STATUS = 'A' AND STKPROMOM.SDATE <= @TRANSDATE AND STKPROMOM.EDATE >= @TRANSDATE LIMIT 1", mySQLStockConn2)
            mySQLStockCmd.Parameters.AddWithValue("@CO", StkCo)
            mySQLStockCmd.Parameters.AddWithValue("@STCODE", StkCode)
            mySQLStockCmd.Parameters.AddWithValue("@TRANSDATE", Format(dTransDate, "yyyy-MM-dd"))
            mySQLStockDtRead = mySQLStockCmd.ExecuteReader

            ' With no promotion, SellPriceExcl and SellPriceIncl are left as passed in, and only
            ' the discount outputs above have changed.
            If mySQLStockDtRead.HasRows = False Then
                mySQLStockDtRead.Close()
                Return True
            End If

            While mySQLStockDtRead.Read

                ' STIME and ETIME go through their string form to become Date values, and only
                ' their HH:mm part is used.
                dPromoStartTime = mySQLStockDtRead.Item("STIME").ToString
                dPromoEndTime = mySQLStockDtRead.Item("ETIME").ToString

                ' Times are checked against the clock (Now), and only on the first and last day.
                ' Fixed-width 24-hour "HH:mm" strings compare correctly as text: at 07:45 a
                ' promotion starting 08:00 that day is skipped.
                If Format(mySQLStockDtRead.Item("SDATE"), "yyyy/MM/dd") = Format(dTransDate, "yyyy/MM/dd") Then
                    If Format(Now, "HH:mm") < Format(dPromoStartTime, "HH:mm") Then
                        GoTo NextPromoSingleRec
                    End If
                End If
                If Format(mySQLStockDtRead.Item("EDATE"), "yyyy/MM/dd") = Format(dTransDate, "yyyy/MM/dd") Then
                    If Format(Now, "HH:mm") > Format(dPromoEndTime, "HH:mm") Then
                        GoTo NextPromoSingleRec
                    End If
                End If
                ' Cash-only deals apply only to the cash sale and return types listed. When QUOTES
                ' is "Y", debtor quotes are allowed as well; when it is "N", they are not.
                If mySQLStockDtRead.Item("CASHONLY") = "Y" And mySQLStockDtRead.Item("QUOTES") = "Y" And (SalesType <> SalesTrans.CashSale And SalesType <> SalesTrans.CashRet And SalesType <> SalesTrans.DebCashSale And SalesType <> SalesTrans.DebCashRet And SalesType <> SalesTrans.DebQuote) Then
                    GoTo NextPromoSingleRec
                ElseIf mySQLStockDtRead.Item("CASHONLY") = "Y" And mySQLStockDtRead.Item("QUOTES") = "N" And (SalesType <> SalesTrans.CashSale And SalesType <> SalesTrans.CashRet And SalesType <> SalesTrans.DebCashSale And SalesType <> SalesTrans.DebCashRet) Then
                    GoTo NextPromoSingleRec
                End If
                ' A deal with a DBACC value applies only to that debtor account; an empty DBACC
                ' applies to everyone.
                If ((mySQLStockDtRead.Item("DBACC") <> "") AndAlso (sDebAccCode <> mySQLStockDtRead.Item("DBACC"))) Then
                    GoTo NextPromoSingleRec
                End If
                ' A deal whose MAXQTYSALE (when above 0) is already reached by QTYSOLD is skipped,
                ' except for cash returns.
                If mySQLStockDtRead.Item("MAXQTYSALE") > 0 And (mySQLStockDtRead.Item("QTYSOLD") >= mySQLStockDtRead.Item("MAXQTYSALE")) And SalesType <> SalesTrans.CashRet Then
                    GoTo NextPromoSingleRec
                End If

                ' The promotion wins only when its exclusive price is below the already-discounted
                ' one. Example: discounted 90.00 against a promotion at 85.00 takes 85.00 and
                ' zeroes the discount outputs; a promotion at 95.00 keeps the 10% discount and
                ' leaves OnPromotion unchanged.
                TmpSellPrice = Format(mySQLStockDtRead.Item("SPRICEEXCL"), "0.000")

                If TmpSellPrice < dInitSellExcl Then
                    dSellPriceExcl = TmpSellPrice
                    dSellPriceIncl = Format(mySQLStockDtRead.Item("SPRICEINCL"), "0.00")

                    MaxDiscPerct = 0
                    DiscAmnt = 0
                    DiscPerct = 0

                    dInitSellExcl = dSellPriceExcl
                    dInitSellIncl = dSellPriceIncl


                    PromoMaxQty = mySQLStockDtRead.Item("MAXQTYSALE")
                    PromoQtySold = mySQLStockDtRead.Item("QTYSOLD")
                    OnPromotion = True

                End If

NextPromoSingleRec:
            End While

            ' These receive either the promotion price or the original defaults. The discount
            ' applied above only reaches InitSellExcl/InitSellIncl, not these outputs.
            SellPriceExcl = dSellPriceExcl
            SellPriceIncl = dSellPriceIncl

            ' The check compares exclusive price with exclusive cost; for example, a 85.00
            ' promotion on a 88.00 cost item flags "Y".
            If SellPriceExcl < CostExcl Then
                SellBelowCost = "Y"
            End If

            mySQLStockDtRead.Close()
            Return True

        Catch ex As Exception
            ' Any error is shown, the reader is closed if it was opened, and the function returns
            ' False.
            clsTopMostMessageBox.Show("Error: " + ex.Message, "Error Number: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            If mySQLStockDtRead IsNot Nothing AndAlso Not mySQLStockDtRead.IsClosed Then mySQLStockDtRead.Close()
            Exit Function
        End Try


    End Function
End Class
