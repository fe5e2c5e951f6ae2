' Writes ESC/POS receipt text to a StreamWriter for debtor account payments and for the top of
' sale slips. It draws shop details from GlbConst, slip settings from FRMPOS100 and transaction
' data from a POSFunct. The payment header and footer form the top and bottom of one payment slip.
' The header leaves bold on after its rule, and the footer ends with feed lines and a paper cut.
' The sale header writes everything above the item lines. Each function returns True when it
' finishes; on an exception it shows an error box and returns False.
Imports System.IO


Partial Public Class ESCPOSFunct

    ''' <summary>
    ''' Writes the top of a payment slip: an optional logo, a title for account payments, shop
    ''' details, date and transaction number, then the debtor's contact lines, ending with a 42-dash
    ''' rule.
    ''' </summary>
    Private Function PrintDebtorPaymentRefundHeaderStandardForm(ByVal StrmWrter As StreamWriter, ByVal SalesType As SalesTrans, ByVal POSTrans As POSFunct, ByVal PrinterName As String) As Boolean


        Try

            ' The first character of the logo setting picks the method. F sends a stored-logo
            ' command through the stream. B prints a bitmap file straight to the named printer
            ' through RawPrinterHelper, outside the stream. Anything else prints no logo.
            ' Substring(0, 1) needs a non-empty setting, so an empty one raises and lands in the
            ' handler.
            Select Case FRMPOS100.sUserSlipLogo.Substring(0, 1)

                Case "F"
                    StrmWrter.WriteLine(EscCmd + "a" + "1" + ESCPrintLogo(FRMPOS100.sUserSlipLogo) + EscCmd + "a" + "0")
                Case "B"
                    If File.Exists(FRMPOS100.sUserTillSlipLogoPath) Then
                        ' The image goes into the class-level img field, which the sale header
                        ' also uses.
                        img = Bitmap.FromFile(FRMPOS100.sUserTillSlipLogoPath, True)

                        RawPrinterHelper.PrintImage(PrinterName, img)
                    End If
                Case Else

            End Select

            ' Only DebPaym gets a title; every other type prints no title line.
            Select Case SalesType

                Case SalesTrans.DebPaym
                    ' ESC @ resets the printer first. ESC ! with 24 combines emphasized (8) and
                    ' double-height (16), and ESC ! 0 returns to normal text after the title.
                    StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "!" & Chr(24) & "ACCOUNT PAYMENT" & EscCmd & "!" & Chr(0) & vbLf)

            End Select

            ' The company name prints in the same large emphasized mode, switched on by its own
            ' line and cleared at the end of the name line.
            StrmWrter.WriteLine(EscCmd + "!" + Chr(24))
            StrmWrter.WriteLine(GlbConst.gsSYSCoName + EscCmd & "!" & Chr(0))

            ' Each optional detail line is written only if it holds more than whitespace, so blank
            ' settings leave no empty line.
            If GlbConst.gsSYSCoAddress1.Trim <> "" Then StrmWrter.WriteLine(GlbConst.gsSYSCoAddress1)
            If GlbConst.gsSYSCoAddress2.Trim <> "" Then StrmWrter.WriteLine(GlbConst.gsSYSCoAddress2)
            If GlbConst.gsSYSCoAddress3.Trim <> "" Then StrmWrter.WriteLine(GlbConst.gsSYSCoAddress3)
            If GlbConst.gsSYSCoTel.Trim <> "" Then StrmWrter.WriteLine("TEL   : " + GlbConst.gsSYSCoTel)
            If GlbConst.gsSYSCoRegNo.Trim <> "" Then StrmWrter.WriteLine("REG NO: " + GlbConst.gsSYSCoRegNo)

            StrmWrter.WriteLine("")
            ' The date comes from the transaction but the time comes from Now, so a reprint shows
            ' the time of printing.
            StrmWrter.WriteLine(Format(POSTrans.dTransDate, "dd MMMM, yyyy") & Space(3) & Format(Now, "h:mm tt"))
            ' ESC E 1 turns bold on, and ESC ! 0 at line end clears all print modes, bold
            ' included.
            StrmWrter.WriteLine(EscCmd + "E" + Chr(1) + "TRANS NO: " + POSTrans.sTransNo + EscCmd + "!" + Chr(0))

            StrmWrter.WriteLine("")
            StrmWrter.WriteLine(EscCmd + "E" + Chr(1) + "DEBTOR : " + POSTrans.sDebAccCode + EscCmd + "!" + Chr(0))
            StrmWrter.WriteLine(EscCmd + "E" + Chr(1) + "NAME   : " + POSTrans.sDebAccName + EscCmd + "!" + Chr(0))
            StrmWrter.WriteLine("CELL       : " + POSTrans.sDebCell)
            StrmWrter.WriteLine("TEL        : " + POSTrans.sDebTel)
            StrmWrter.WriteLine("CLIENT REF : " + POSTrans.sDebRef + vbLf)

            ' Bold is left on after the rule, so the footer's text starts bold.
            StrmWrter.WriteLine("------------------------------------------" & EscCmd & "E" & Chr(1))
            Return True

        Catch ex As Exception
        ' With no Return on this path, the function yields the default False after the message.
        clsTopMostMessageBox.Show("Error: " & ex.Message,
                                  "Error Number: " & Err.Number.ToString,
                                  MessageBoxButtons.OK,
                                  MessageBoxIcon.Error, 8000)
        End Try

    End Function

    ''' <summary>
    ''' Writes the bottom of a payment slip: amounts, each tender used, an optional balance, a
    ''' barcode of the transaction number, cashier and message lines, feed lines and a cut.
    ''' </summary>
    Private Function PrintDebtorPaymentRefundFooterStandardForm(ByVal StrmWrter As StreamWriter, ByVal SalesType As SalesTrans, ByVal POSTrans As POSFunct) As Boolean

        Try
            Dim dI As Single
            Dim PaymType As String
            Dim RandVal As Double

            Select Case SalesType

                Case SalesTrans.DebPaym
                    ' Amounts are right-aligned by padding them to 17 characters after a
                    ' 24-character label. For 1234.5, Standard format gives 1,234.50 under
                    ' comma-grouping cultures, which is 8 characters, so 9 spaces precede it. An
                    ' amount longer than 17 characters gives Space a negative count, which raises.
                    StrmWrter.WriteLine(EscCmd & "!" & Chr(24) & "                 PAYMENT" & Space(17 - Len(Format(POSTrans.dGrandTotal, "Standard"))) & Format(POSTrans.dGrandTotal, "Standard") & EscCmd & "!" & Chr(0))

            End Select

            StrmWrter.WriteLine(EscCmd + "E" + Chr(1))
            Select Case SalesType

                Case SalesTrans.DebPaym
                    StrmWrter.WriteLine("                TENDERED" & Space(17 - Len(Format(POSTrans.dTendered, "Standard"))) & Format(POSTrans.dTendered, "Standard"))
            End Select
            ' Change prints for every type, and its trailing ESC ! 0 ends the bold set above.
            StrmWrter.WriteLine("                  CHANGE" & Space(17 - Len(Format(POSTrans.dChange, "Standard"))) & Format(POSTrans.dChange, "Standard") & EscCmd & "!" & Chr(0))
            StrmWrter.WriteLine("")

            ' Column 0 of each payment row holds the tender code and column 2 its amount. Rows
            ' whose amount is empty or zero are skipped, so only tenders actually used are listed.
            For dI = 0 To POSTrans.aPaymType.GetUpperBound(0)
                If POSTrans.aPaymType(dI, 2) <> "" AndAlso POSTrans.aPaymType(dI, 2) <> 0 Then
                    PaymType = POSTrans.aPaymType(dI, 0)
                    RandVal = POSTrans.aPaymType(dI, 2)
                    ' Known codes become readable labels; any other code prints as stored.
                    If PaymType = "CASH" Then PaymType = "CASH"
                    If PaymType = "CRCARD" Then PaymType = "CREDIT CARD"
                    If PaymType = "CHEQ" Then PaymType = "CHEQUE"
                    If PaymType = "DBCARD" Then PaymType = "DEBIT CARD"
                    ' The label is padded to 15 and the amount right-aligned in 15, giving a
                    ' 30-character row. For CASH 50 this prints CASH, 11 spaces, 10 spaces, then
                    ' 50.00.
                    StrmWrter.WriteLine(PaymType & Space(15 - Len(PaymType)) & Space(15 - (Len(Format(RandVal, "Standard")))) & Format(RandVal, "Standard"))
                End If
            Next

            ' The balance prints only when the transaction's flag is exactly Y.
            If POSTrans.sPrintDebBal = "Y" Then
                StrmWrter.WriteLine(EscCmd + "E" + Chr(1))
                StrmWrter.WriteLine("ACCOUNT BALANCE : " & Format(POSTrans.dDebLatestBal, "Standard") & EscCmd & "!" & Chr(0))
            End If

            StrmWrter.WriteLine()
            StrmWrter.WriteLine()

            ' The transaction number is printed as a barcode centred by ESC a 1, and ESC a 0
            ' restores left alignment.
            StrmWrter.WriteLine(EscCmd + "a" + "1" + ESCPrintBarCode(POSTrans.sTransNo, 80, 2, 0, 2) + EscCmd + "a" + "0")

            StrmWrter.WriteLine("")
            StrmWrter.WriteLine("CASHIER: " + GlbConst.gsUserName + vbLf)
            If FRMPOS100.sDebPaymentMessg <> "" Then StrmWrter.WriteLine(FRMPOS100.sDebPaymentMessg)

            StrmWrter.WriteLine()
            ' ESC @ resets modes, and ESC M 1 prints the closing credit line in the alternate
            ' smaller font.
            StrmWrter.WriteLine(EscCmd & "@" & EscCmd + "M" + Chr(1) + "Software: www.possoftware.example" & EscCmd & "!" & Chr(0))


            ' The loop runs from 0 to the cut-off inclusive, so a setting of 3 feeds 4 blank lines
            ' before the cut.
            For iSlipLines = 0 To FRMPOS100.iUserSlipLinesCutOff
                StrmWrter.WriteLine("")
            Next

            ' GS V with 66 is the ESC/POS feed-and-cut command that ends the slip.
            StrmWrter.WriteLine(ChrW(29) + "V" + Chr(66))
            Return True

        Catch ex As Exception
        clsTopMostMessageBox.Show("Error: " & ex.Message,
                                  "Error Number: " & Err.Number.ToString,
                                  MessageBoxButtons.OK,
                                  MessageBoxIcon.Error, 8000)
        End Try

    End Function

    ''' <summary>
    ''' Writes everything above the item lines of a sale slip: logo, order type, document title, tax
    ''' heading, shop details, date and number, the debtor or table block, the staff name, and a
    ''' rule or column heading.
    ''' </summary>
    Private Function PrintSaleHeaderForm1(ByVal StrmWrter As StreamWriter, ByVal SalesType As SalesTrans, ByVal POSTrans As POSFunct, ByVal DisplayHeadings As Boolean, ByVal PrinterName As String) As Boolean

        ' The class-level item total is cleared so this slip starts from zero.
        dItemTotal = 0

        ' Totals are made positive in the POSFunct itself, so the caller and later print steps see
        ' magnitudes; a stored -115.00 becomes 115.00.
        POSTrans.dGrandTotal = Math.Abs(POSTrans.dGrandTotal)
        POSTrans.dVATTotal = Math.Abs(POSTrans.dVATTotal)

        Try

            ' Strings.Left returns an empty string for an empty setting, which falls to Case Else
            ' and prints no logo.
            Select Case Strings.Left(FRMPOS100.sUserSlipLogo, 1)
                Case "F"
                    StrmWrter.WriteLine(EscCmd + "a" + "1" + ESCPrintLogo(FRMPOS100.sUserSlipLogo) + EscCmd + "a" + "0")
                Case "B"
                    If File.Exists(FRMPOS100.sUserTillSlipLogoPath) Then
                        img = Bitmap.FromFile(FRMPOS100.sUserTillSlipLogoPath, True)

                        RawPrinterHelper.PrintImage(PrinterName, img)
                    End If
                Case Else
            End Select

            ' The take-away or eat-in text heads the slip in large emphasized type, ahead of the
            ' title.
            StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "!" & Chr(24) & POSTrans.sTakeAwayEatIn & EscCmd & "!" & Chr(0) & vbLf)

            ' DebCashRet, DebAccRet and DebQuote have no case here and get no title line.
            Select Case SalesType

                Case SalesTrans.CashSale, SalesTrans.DebCashSale
                    StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "!" & Chr(24) & "CASH SALE" & EscCmd & "!" & Chr(0) & vbLf)

                Case SalesTrans.DebAccSale
                    StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "!" & Chr(24) & "ACCOUNT SALE" & EscCmd & "!" & Chr(0) & vbLf)


                Case SalesTrans.CashRet
                    StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "!" & Chr(24) & "CASH RETURN" & EscCmd & "!" & Chr(0) & vbLf)

                Case SalesTrans.DebSalesOrd
                    StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "!" & Chr(24) & "PROFORMA INVOICE" & EscCmd & "!" & Chr(0) & vbLf)

            End Select

            ' Sales get an invoice heading and returns a credit note heading. When VAT is charged,
            ' the tax form adds the VAT number and its ESC ! 0 ends the bold. Sales orders and
            ' quotes fall into neither branch.
            If SalesType = SalesTrans.CashSale Or SalesType = SalesTrans.DebCashSale Or SalesType = SalesTrans.DebAccSale Then
                If GlbConst.gsChargeVAT = "Y" Then
                    StrmWrter.WriteLine(EscCmd + "@" + EscCmd + "E" + Chr(1) + "* TAX INVOICE *")
                    StrmWrter.WriteLine("VAT NO: " + GlbConst.gsSYSCOTaxNo + EscCmd + "!" + Chr(0))
                Else
                    StrmWrter.WriteLine(EscCmd + "@" + EscCmd + "E" + Chr(1) + "* INVOICE *" + EscCmd + "!" + Chr(0))
                End If
            ElseIf SalesType = SalesTrans.CashRet Or SalesType = SalesTrans.DebCashRet Or SalesType = SalesTrans.DebAccRet Then
                If GlbConst.gsChargeVAT = "Y" Then
                    StrmWrter.WriteLine(EscCmd + "@" + EscCmd + "E" + Chr(1) + "* TAX CREDIT NOTE *")
                    StrmWrter.WriteLine("VAT NO: " + GlbConst.gsSYSCOTaxNo + EscCmd + "!" + Chr(0))
                Else
                    StrmWrter.WriteLine(EscCmd + "@" + EscCmd + "E" + Chr(1) + "* CREDIT NOTE *" + EscCmd + "!" + Chr(0))
                End If
            End If

            StrmWrter.WriteLine(EscCmd + "!" + Chr(24))
            StrmWrter.WriteLine(GlbConst.gsSYSCoName & EscCmd & "!" & Chr(0))

            If GlbConst.gsSYSCoAddress1.Trim <> "" Then StrmWrter.WriteLine(GlbConst.gsSYSCoAddress1)
            If GlbConst.gsSYSCoAddress2.Trim <> "" Then StrmWrter.WriteLine(GlbConst.gsSYSCoAddress2)
            If GlbConst.gsSYSCoAddress3.Trim <> "" Then StrmWrter.WriteLine(GlbConst.gsSYSCoAddress3)
            If GlbConst.gsSYSCoTel.Trim <> "" Then StrmWrter.WriteLine("TEL   : " + GlbConst.gsSYSCoTel)
            If GlbConst.gsSYSCoRegNo.Trim <> "" Then StrmWrter.WriteLine("REG NO: " + GlbConst.gsSYSCoRegNo)


            StrmWrter.WriteLine("")

            StrmWrter.WriteLine(Format(POSTrans.dTransDate, "dd MMMM, yyyy") & Space(3) & Format(Now, "h:mm tt"))
            StrmWrter.WriteLine(EscCmd + "E" + Chr(1) + "TRANS NO: " + POSTrans.sTransNo + EscCmd + "!" + Chr(0))

            ' The customer block prints only for debtor types. A TELORDFC reason labels the
            ' account name as a telephone order and adds its reference; otherwise the name is
            ' printed as the table.
            If SalesType = SalesTrans.DebCashSale Or SalesType = SalesTrans.DebCashRet Or SalesType = SalesTrans.DebAccSale Or SalesType = SalesTrans.DebAccRet Or SalesType = SalesTrans.DebQuote Or SalesType = SalesTrans.DebSalesOrd Then
                StrmWrter.WriteLine("")

                If POSTrans.sDebRetReason = "TELORDFC" Then
                    StrmWrter.WriteLine(EscCmd + "E" + Chr(1) + "TEL ORD : " + POSTrans.sDebAccName + EscCmd + "!" + Chr(0))
                    StrmWrter.WriteLine(EscCmd + "E" + Chr(1) + "REF     : " + POSTrans.sDebRef + EscCmd + "!" + Chr(0))
                Else
                    StrmWrter.WriteLine(EscCmd + "E" + Chr(1) + "TABLE   : " + POSTrans.sDebAccName + EscCmd + "!" + Chr(0))
                End If
                If POSTrans.sDebRef2 <> "" Then StrmWrter.WriteLine(EscCmd + "E" + Chr(1) + "ORDER: " + POSTrans.sDebRef2 + EscCmd + "!" + Chr(0))

                ' Contact numbers and the non-empty street lines follow only for the DEL delivery
                ' method.
                If POSTrans.sDebDelMethod = "DEL" Then
                    StrmWrter.WriteLine("CELL           : " + POSTrans.sDebCell)
                    StrmWrter.WriteLine("TEL            : " + POSTrans.sDebTel)
                    If POSTrans.sDebStAddr1 <> "" Then StrmWrter.WriteLine(POSTrans.sDebStAddr1)
                    If POSTrans.sDebStAddr2 <> "" Then StrmWrter.WriteLine(POSTrans.sDebStAddr2)
                    If POSTrans.sDebStAddr3 <> "" Then StrmWrter.WriteLine(POSTrans.sDebStAddr3)
                    If POSTrans.sDebStAddr4 <> "" Then StrmWrter.WriteLine(POSTrans.sDebStAddr4)
                End If

            End If

            StrmWrter.WriteLine("")

            ' The staff line depends on the rep code but prints the rep name.
            If POSTrans.sRepCode <> "" Then StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "!" & Chr(24) & "STAFF:     " & POSTrans.sRepName & EscCmd & "!" & Chr(0))

            ' Both branches use the 42-character rule, the width the column heading is laid out
            ' to.
            If DisplayHeadings = True Then
                StrmWrter.WriteLine("------------------------------------------")
                StrmWrter.WriteLine("DESCRIPTION                 QTY     TOTAL")
                StrmWrter.WriteLine("------------------------------------------")
            Else
                StrmWrter.WriteLine("------------------------------------------")
            End If

            Return True

        Catch ex As Exception
        clsTopMostMessageBox.Show("Error: " & ex.Message,
                                  "Error Number: " & Err.Number.ToString,
                                  MessageBoxButtons.OK,
                                  MessageBoxIcon.Error, 8000)
        End Try

    End Function

End Class
