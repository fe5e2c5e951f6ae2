' Builds the text header and footer of a receipt slip in the "Form 6" layout by writing ESC/POS
' control sequences and 42-column text lines to a StreamWriter, with an optional bitmap logo sent
' to the printer by another route. PrintSaleHeaderForm6 is meant to run before the item lines and
' PrintSaleFooterForm6 after them. The header zeroes the shared dItemTotal counter and makes the
' grand and VAT totals on POSTrans positive, and the footer prints that counter and, for return
' types, multiplies those totals by -1 before printing. Both pick their lines from the SalesTrans
' value and right-align amounts with space padding. Each returns True only when it reaches its
' end; an exception is shown in a message box and the function returns False.
Imports System.IO

Partial Public Class ESCPOSFunct

    'Form 6 Functions
    Private Function PrintSaleHeaderForm6(ByVal StrmWrter As StreamWriter, ByVal SalesType As SalesTrans, ByVal POSTrans As POSFunct, _
                                         ByVal DisplayHeadings As Boolean, ByVal PrinterName As String) As Boolean

        ' dItemTotal is a class field, not a local, so resetting it here makes the footer's NO.
        ' ITEMS line count from zero for each slip.
        dItemTotal = 0

        Dim sProdName As String
        sProdName = ""

        'Ensure the Vat and Grand Totals are positive values for printing
        POSTrans.dGrandTotal = Math.Abs(POSTrans.dGrandTotal)
        ' Math.Abs stores the totals as positive whatever sign the transaction carries, so -150.00
        ' becomes 150.00; the return branch of the footer multiplies them by -1 again before
        ' printing.
        POSTrans.dVATTotal = Math.Abs(POSTrans.dVATTotal)

        Try
            'Check if the user has selected a slip format
            Select Case Strings.Left(FRMPOS100.sUserSlipLogo, 1)
                ' Only the first character of sUserSlipLogo is tested. An "F" value is passed
                ' whole to ESCPrintLogo and wrapped in ESC a 1 / ESC a 0, so the logo is centred
                ' and later lines return to left alignment. Any other leading character prints no
                ' logo.
                Case "F"
                    'If the user has selected a text header - print it in the header on the slip
                    StrmWrter.WriteLine(EscCmd & "a1" & ESCPrintLogo(FRMPOS100.sUserSlipLogo) & EscCmd & "a0")
                ' The bitmap is loaded into the shared img field and sent with
                ' RawPrinterHelper.PrintImage straight to the named printer, not through
                ' StrmWrter; a missing file is skipped without error.
                Case "B"
                    'Get and print the Till Slip Logo on the slip
                    If File.Exists(FRMPOS100.sUserTillSlipLogoPath) Then
                        img = Bitmap.FromFile(FRMPOS100.sUserTillSlipLogoPath, True)
                        RawPrinterHelper.PrintImage(PrinterName, img)
                    End If
            End Select

            'Set the slip text font and size
            StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "!" & Chr(24) & POSTrans.sTakeAwayEatIn & EscCmd & "!" & Chr(0) & vbLf)

            'Check if we have to print company details
            If GlbConst.gsPrintCoDetails = "Y" Then

                ' Printed only when gsPrintCoDetails is exactly "Y". ESC @ re-initialises the
                ' printer and clears earlier modes, ESC M 1 selects font B, and ESC ! 24 (16 + 8)
                ' selects double height with emphasis for the company name; ESC ! 0 at the end of
                ' the next line returns to normal print.
                StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "M" & Chr(1) & EscCmd & "!" & Chr(24))
                StrmWrter.WriteLine(GlbConst.gsSYSCoName & EscCmd & "!" & Chr(0))
                'Set the shop address & vat no details as set for system
                If GlbConst.gsSYSCoAddress1.Trim <> "" Then
                    ' Each address and telephone field is skipped when it is empty or only spaces
                    ' after Trim.
                    StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "M" & Chr(1) & GlbConst.gsSYSCoAddress1)
                End If
                If GlbConst.gsSYSCoAddress2.Trim <> "" Then
                    StrmWrter.WriteLine(GlbConst.gsSYSCoAddress2)
                End If
                If GlbConst.gsSYSCoAddress3.Trim <> "" Then
                    StrmWrter.WriteLine(GlbConst.gsSYSCoAddress3)
                End If
                If GlbConst.gsSYSCoAddress4.Trim <> "" Then
                    StrmWrter.WriteLine(GlbConst.gsSYSCoAddress4)
                End If

                If GlbConst.gsSYSCoTel.Trim <> "" Then
                    StrmWrter.WriteLine("TEL   : " & GlbConst.gsSYSCoTel)
                End If

                StrmWrter.WriteLine("------------------------------------------")

                ' Document title for sale and return types; when VAT is charged ("Y") the title
                ' carries the company VAT number. Quotations and sales orders match neither branch
                ' and get only the rule below.
                If SalesType = SalesTrans.CashSale Or SalesType = SalesTrans.DebCashSale _
                Or SalesType = SalesTrans.DebAccSale Then
                    If GlbConst.gsChargeVAT = "Y" Then
                        StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "M" & Chr(1) & "TAX INVOICE" & Space(5) & "VAT NO: " & GlbConst.gsSYSCOTaxNo & EscCmd & "!" & Chr(0))
                    Else
                        StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "M" & Chr(1) & EscCmd & "@" & EscCmd & "E" & Chr(1) & "INVOICE" & EscCmd & "!" & Chr(0))
                    End If
                ElseIf SalesType = SalesTrans.CashRet Or SalesType = SalesTrans.DebCashRet _
                Or SalesType = SalesTrans.DebAccRet Then
                    If GlbConst.gsChargeVAT = "Y" Then
                        StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "M" & Chr(1) & "TAX CREDIT NOTE" & Space(5) & "VAT NO: " & GlbConst.gsSYSCOTaxNo & EscCmd & "!" & Chr(0))
                    Else
                        StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "M" & Chr(1) & "CREDIT NOTE" & EscCmd & "!" & Chr(0))
                    End If
                End If

                StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "M" & Chr(1) & "------------------------------------------")

            End If

            ' Each label is padded to 21 characters, for example "ACCOUNT RETURN" is 14 + 7, so
            ' the 10-character date, two spaces and the 8-character time end at column 41. The
            ' date comes from the transaction but the time is the clock at printing. A type not
            ' listed prints no line.
            Select Case SalesType
                Case SalesTrans.DebCashSale
                    StrmWrter.WriteLine(EscCmd & "E" & Chr(1) & Chr(24) & "CASH SALE" & Space(12) & Format(POSTrans.dTransDate, "dd/MM/yyyy") & Space(2) & Format(Now, "HH:mm:ss"))

                Case SalesTrans.DebCashRet
                    StrmWrter.WriteLine(EscCmd & "E" & Chr(1) & Chr(24) & "CASH RETURN" & Space(10) & Format(POSTrans.dTransDate, "dd/MM/yyyy") & Space(2) & Format(Now, "HH:mm:ss"))

                Case SalesTrans.DebAccSale
                    StrmWrter.WriteLine(EscCmd & "E" & Chr(1) & Chr(24) & "ACCOUNT SALE" & Space(9) & Format(POSTrans.dTransDate, "dd/MM/yyyy") & Space(2) & Format(Now, "HH:mm:ss"))

                Case SalesTrans.DebAccRet
                    StrmWrter.WriteLine(EscCmd & "E" & Chr(1) & Chr(24) & "ACCOUNT RETURN" & Space(7) & Format(POSTrans.dTransDate, "dd/MM/yyyy") & Space(2) & Format(Now, "HH:mm:ss"))

                Case SalesTrans.CashSale
                    StrmWrter.WriteLine(EscCmd & "E" & Chr(1) & Chr(24) & "CASH SALE" & Space(12) & Format(POSTrans.dTransDate, "dd/MM/yyyy") & Space(2) & Format(Now, "HH:mm:ss"))

                Case SalesTrans.CashRet
                    StrmWrter.WriteLine(EscCmd & "E" & Chr(1) & Chr(24) & "CASH RETURN" & Space(10) & Format(POSTrans.dTransDate, "dd/MM/yyyy") & Space(2) & Format(Now, "HH:mm:ss"))

                Case SalesTrans.DebQuote
                    StrmWrter.WriteLine(EscCmd & "E" & Chr(1) & Chr(24) & "QUOTATION" & Space(12) & Format(POSTrans.dTransDate, "dd/MM/yyyy") & Space(2) & Format(Now, "HH:mm:ss"))

                Case SalesTrans.DebSalesOrd
                    StrmWrter.WriteLine(EscCmd & "E" & Chr(1) & Chr(24) & "PROFORMA INVOICE" & Space(5) & Format(POSTrans.dTransDate, "dd/MM/yyyy") & Space(2) & Format(Now, "HH:mm:ss"))

            End Select

            ' Transaction and till numbers are printed in emphasised font B.
            StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "M" & Chr(1) & EscCmd & "E" & Chr(1) & sProdName & "TRANS NO: " & POSTrans.sTransNo & Space(5) & "TILL: " & GlbConst.giTillNo.ToString & EscCmd & "!" & Chr(0))

            ' The customer block appears only for debtor-based types, not for plain CashSale or
            ' CashRet.
            If SalesType = SalesTrans.DebCashSale Or SalesType = SalesTrans.DebCashRet _
            Or SalesType = SalesTrans.DebAccSale Or SalesType = SalesTrans.DebAccRet _
             Or SalesType = SalesTrans.DebQuote Or SalesType = SalesTrans.DebSalesOrd Then
                StrmWrter.WriteLine("")
                ' A return-reason value of "TELORDFC" switches the labels to telephone order and
                ' reference; any other value prints the account name under the TABLE label.
                If POSTrans.sDebRetReason = "TELORDFC" Then
                    StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "M" & Chr(1) & EscCmd & "E" & Chr(1) & "TEL ORD : " & POSTrans.sDebAccName & EscCmd & "!" & Chr(0))
                    StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "M" & Chr(1) & EscCmd & "E" & Chr(1) & "REF     : " & POSTrans.sDebRef & EscCmd & "!" & Chr(0))
                Else
                    StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "M" & Chr(1) & EscCmd & "E" & Chr(1) & "TABLE   : " & POSTrans.sDebAccName & EscCmd & "!" & Chr(0))

                End If

                If POSTrans.sDebRef2 <> "" Then
                    StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "M" & Chr(1) & EscCmd & "E" & Chr(1) & "ORDER: " & POSTrans.sDebRef2 & EscCmd & "!" & Chr(0))
                End If


                'Print out the delivery address for FC orders
                If POSTrans.sDebDelMethod = "DEL" Then
                    ' Printed only when the delivery method is "DEL". The cell and telephone lines
                    ' print even when empty, while each street address line is skipped when empty.
                    StrmWrter.WriteLine("CELL           : " & POSTrans.sDebCell)
                    StrmWrter.WriteLine("TEL            : " & POSTrans.sDebTel)
                    If POSTrans.sDebStAddr1 <> "" Then
                        StrmWrter.WriteLine(POSTrans.sDebStAddr1)
                    End If
                    If POSTrans.sDebStAddr2 <> "" Then
                        StrmWrter.WriteLine(POSTrans.sDebStAddr2)
                    End If

                    If POSTrans.sDebStAddr3 <> "" Then
                        StrmWrter.WriteLine(POSTrans.sDebStAddr3)
                    End If

                    If POSTrans.sDebStAddr4 <> "" Then
                        StrmWrter.WriteLine(POSTrans.sDebStAddr4)
                    End If

                End If


            End If

            ' The sales rep line appears only when a rep code is set, printed as code/name.
            If POSTrans.sRepCode <> "" Then
                StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "M" & Chr(1) & "SALES REP: " & POSTrans.sRepCode & "/" & POSTrans.sRepName)
            End If

            ' Column headings sit between two 42-dash rules, the same width used for every rule on
            ' the slip.
            StrmWrter.WriteLine("------------------------------------------")
            StrmWrter.WriteLine("DESCRIPTION                 QTY     TOTAL")
            StrmWrter.WriteLine("------------------------------------------")

            ' Reached only if no write threw; otherwise the Catch shows the error and the function
            ' keeps its default value of False.
            PrintSaleHeaderForm6 = True

        Catch objException As Exception
            clsTopMostMessageBox.Show("Error: " & objException.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try


    End Function

    Private Function PrintSaleFooterForm6(ByVal StrmWrter As StreamWriter, ByVal SalesType As SalesTrans, ByVal POSTrans As POSFunct, _
                                                 ByVal SalesFormType As String) As Boolean

        ' The loop counters below are Bytes, so the payment array's upper bound must fit 0 to 255;
        ' a larger bound makes CByte throw an overflow, which the Catch handles.
        Dim iPayTypes As Byte
        Dim sPayType As String
        Dim dPayAmount As Double
        Dim sProdName As String
        Dim sProdPrice As String
        sProdName = ""
        sProdPrice = ""

        Try

            ' A double rule in font B, then ESC E 1 turns emphasis on; it stays on for the total,
            ' payment and change lines until a later ESC @ or ESC ! 0.
            StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "M" & Chr(1) & "==========================================" & EscCmd & "E" & Chr(1))

            ' The document discount prints only when positive and is negated so it reads as a
            ' deduction. With a 25-character label, 12.5 formats as "-12.50" (6 characters) after
            ' 10 spaces, ending at column 41.
            If POSTrans.dDocDiscTotal > 0 Then
                StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "M" & Chr(1) & EscCmd & "E" & Chr(1) & " ROUNDING & DOC. DISCOUNT" & _
                                    Space(16 - Len(Format(POSTrans.dDocDiscTotal * -1, "Standard"))) & Format(POSTrans.dDocDiscTotal * -1, "Standard"))
            End If

            ' Sale-like types, including quotations and sales orders. Returns are handled in the
            ' next block with the signs reversed.
            If SalesType = SalesTrans.CashSale Or SalesType = SalesTrans.DebCashSale _
            Or SalesType = SalesTrans.DebAccSale Or SalesType = SalesTrans.DebQuote Or SalesType = SalesTrans.DebSalesOrd Then
                ' "                    TOTAL" is 25 characters, and Space(16 - Len) right-aligns
                ' the amount in 16 more. So 1234.5 formats as "1,234.50" (8 characters) after 8
                ' spaces. An amount longer than 16 characters makes Space raise ArgumentException,
                ' which the Catch handles.
                StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "M" & Chr(1) & EscCmd & "E" & Chr(1) & sProdPrice & "                    TOTAL" & _
                                    Space(16 - Len(Format(POSTrans.dGrandTotal, "Standard"))) & Format(POSTrans.dGrandTotal, "Standard") & sProdName)

                ' The payment breakdown and the change line print only when something was
                ' tendered.
                If POSTrans.dTendered > 0 Then
                    For iPayTypes = 0 To CByte(POSTrans.aPaymType.GetUpperBound(0))
                        ' Column 0 holds the payment code and column 2 the amount. AndAlso stops
                        ' the numeric comparison from running on an empty string, which would fail
                        ' to convert.
                        If POSTrans.aPaymType(iPayTypes, 2) <> "" AndAlso POSTrans.aPaymType(iPayTypes, 2) <> 0 Then
                            sPayType = POSTrans.aPaymType(iPayTypes, 0)
                            dPayAmount = CDbl(POSTrans.aPaymType(iPayTypes, 2))
                            ' Known codes are replaced by printable names, and any code not listed
                            ' prints as stored.
                            If sPayType = "CASH" Then
                                sPayType = "CASH"
                            End If
                            If sPayType = "CRCARD" Then
                                sPayType = "CREDIT CARD"
                            End If
                            If sPayType = "CHEQ" Then
                                sPayType = "CHEQUE"
                            End If
                            If sPayType = "DBCARD" Then
                                sPayType = "DEBIT CARD"
                            End If
                            If sPayType = "VCHR" Then
                                sPayType = "VOUCHERS REDEEMED"
                            End If
                            If sPayType = "RVCHR" Then
                                sPayType = "REFUND VOUCHER"
                            End If

                            ' The label is right-aligned in 25 columns and the amount in 16,
                            ' matching the TOTAL line.
                            StrmWrter.WriteLine(Space(25 - Len(sPayType)) & sPayType & Space(16 - Len(Format(dPayAmount, "Standard"))) & Format(dPayAmount, "Standard"))

                        End If
                    Next

                    ' The credit allocation prints only for debtor cash sales; its 26-character
                    ' label plus a 15-column amount keeps the same 41-column width.
                    If SalesType = SalesTrans.DebCashSale And POSTrans.dDebAmntCrAlloc > 0 Then
                        StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "M" & Chr(1) & "*CREDIT BAL PAYMENT ALLOC " & Space(15 - Len(Format(POSTrans.dDebAmntCrAlloc, "Standard"))) & Format(POSTrans.dDebAmntCrAlloc, "Standard"))
                    End If

                    ' Space(19) plus CHANGE is 25 characters, and ESC ! 0 ends the emphasis started
                    ' above.
                    StrmWrter.WriteLine(Space(19) & "CHANGE" & Space(16 - Len(Format(POSTrans.dChange, "Standard"))) & Format(POSTrans.dChange, "Standard") & EscCmd & "!" & Chr(0))

                End If

                ' The ESC @ here also clears the emphasis from the double rule when no tender
                ' lines were printed.
                StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "M" & Chr(1) & "------------------------------------------")

                ' The VAT amount prints only when it is nonzero; " # NON VAT            VAT" is 25
                ' characters, so it lines up with the amounts above.
                If POSTrans.dVATTotal <> 0 Then
                    StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "M" & Chr(1) & " # NON VAT            VAT" & Space(16 - Len(Format(POSTrans.dVATTotal, "Standard"))) & Format(POSTrans.dVATTotal, "Standard"))
                Else
                    StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "M" & Chr(1) & " # NON VAT")
                End If

                ' The item count is formatted with two decimals, so 3 prints as "3.00",
                ' right-aligned after the 25-character prefix of 16 spaces plus "NO. ITEMS".
                StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "M" & Chr(1) & Space(16) & sProdPrice & "NO. ITEMS" & Space(16 - Len(Format(dItemTotal, "Standard"))) & Format(dItemTotal, "Standard") & EscCmd & "!" & Chr(0) & sProdName)

            End If

            ' For returns the grand total, VAT total and item count are negated in place before
            ' printing, so 150.00 prints as -150.00. This block has no credit allocation or change
            ' line.
            If SalesType = SalesTrans.CashRet Or SalesType = SalesTrans.DebCashRet _
           Or SalesType = SalesTrans.DebAccRet Then
                'Display Change
                POSTrans.dGrandTotal = POSTrans.dGrandTotal * -1
                POSTrans.dVATTotal = POSTrans.dVATTotal * -1
                dItemTotal = dItemTotal * -1

                StrmWrter.WriteLine(sProdPrice & "                    TOTAL" & Space(16 - Len(Format(POSTrans.dGrandTotal, "Standard"))) & Format(POSTrans.dGrandTotal, "Standard") & sProdName)

                If POSTrans.dTendered > 0 Then
                    For iPayTypes = 0 To CByte(POSTrans.aPaymType.GetUpperBound(0))
                        If POSTrans.aPaymType(iPayTypes, 2) <> "" AndAlso POSTrans.aPaymType(iPayTypes, 2) <> 0 Then
                            sPayType = POSTrans.aPaymType(iPayTypes, 0)
                            ' Each payment amount is negated too, so a stored "50" prints as
                            ' -50.00.
                            dPayAmount = CDbl(POSTrans.aPaymType(iPayTypes, 2)) * -1
                            If sPayType = "CASH" Then
                                sPayType = "CASH"
                            End If
                            If sPayType = "CRCARD" Then
                                sPayType = "CREDIT CARD"
                            End If
                            If sPayType = "CHEQ" Then
                                sPayType = "CHEQUE"
                            End If
                            If sPayType = "DBCARD" Then
                                sPayType = "DEBIT CARD"
                            End If
                            If sPayType = "VCHR" Then
                                sPayType = "VOUCHERS REDEEMED"
                            End If
                            If sPayType = "RVCHR" Then
                                sPayType = "REFUND VOUCHER"
                            End If

                            StrmWrter.WriteLine(Space(25 - Len(sPayType)) & sPayType & Space(16 - Len(Format(dPayAmount, "Standard"))) & Format(dPayAmount, "Standard"))

                        End If
                    Next

                End If

                ' The rule ends with ESC ! 0 to leave the emphasis that is still on for the return
                ' lines above.
                StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "M" & Chr(1) & "------------------------------------------" & EscCmd & "!" & Chr(0))

                If POSTrans.dVATTotal <> 0 Then
                    StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "M" & Chr(1) & " # NON VAT            VAT" & Space(16 - Len(Format(POSTrans.dVATTotal, "Standard"))) & Format(POSTrans.dVATTotal, "Standard"))
                Else
                    StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "M" & Chr(1) & " # NON VAT")
                End If

                StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "M" & Chr(1) & Space(16) & sProdPrice & "NO. ITEMS" & Space(16 - Len(Format(dItemTotal, "Standard"))) & Format(dItemTotal, "Standard") & EscCmd & "!" & Chr(0) & sProdName)

            End If

            StrmWrter.WriteLine("")

            ' A closing message prints only for the listed types, and only when it is not empty.
            ' CashSale and DebCashSale share one message; DebCashRet, DebAccRet, quotations and
            ' sales orders get none.
            Select Case SalesType
                Case SalesTrans.CashSale, SalesTrans.DebCashSale
                    If FRMPOS100.sCshSaleMessg <> "" Then
                        StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "M" & Chr(1) & FRMPOS100.sCshSaleMessg & EscCmd & "!" & Chr(0))
                    End If
                Case SalesTrans.CashRet
                    If FRMPOS100.sCshReturnMessg <> "" Then
                        StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "M" & Chr(1) & FRMPOS100.sCshReturnMessg & EscCmd & "!" & Chr(0))
                    End If
                Case SalesTrans.DebAccSale
                    If FRMPOS100.sDebAccSaleMessg <> "" Then
                        StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "M" & Chr(1) & FRMPOS100.sDebAccSaleMessg & EscCmd & "!" & Chr(0))
                    End If
            End Select

            ' The signature block is for debtor-based types; the extra vbLf and vbCrLf after each
            ' field leave room to write by hand.
            If SalesType = SalesTrans.DebCashSale Or SalesType = SalesTrans.DebCashRet _
                       Or SalesType = SalesTrans.DebAccSale Or SalesType = SalesTrans.DebAccRet _
             Or SalesType = SalesTrans.DebQuote Or SalesType = SalesTrans.DebSalesOrd Then

                StrmWrter.WriteLine()
                StrmWrter.WriteLine()
                StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "M" & Chr(1) & "DATE     : " + "____________________________" + vbLf & vbCrLf)
                StrmWrter.WriteLine("NAME     : " + "____________________________" + vbLf & vbCrLf)
                StrmWrter.WriteLine("SIGNATURE: " + "____________________________" + vbLf)
            End If

            ' Only a plain cash return gets the two-part customer and store form.
            If SalesType = SalesTrans.CashRet Then

                StrmWrter.WriteLine()
                StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "M" & Chr(1) & EscCmd & "E" & Chr(1) & "===== TO BE FILLED IN BY CUSTOMER =====")
                StrmWrter.WriteLine()
                StrmWrter.WriteLine("NAME           : " + "______________________" + vbLf)
                StrmWrter.WriteLine("CONTACT NUMBER : " + "______________________" + vbLf)
                StrmWrter.WriteLine("SIGNATURE      : " + "______________________" + vbLf)

                StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "M" & Chr(1) & EscCmd & "E" & Chr(1) & "===== TO BE FILLED IN BY STORE =====")
                StrmWrter.WriteLine()
                StrmWrter.WriteLine("DATE PURCHASED   : " + "____________________" + vbLf)
                StrmWrter.WriteLine("CASH SLIP NUMBER : " + "____________________" + vbLf)
                StrmWrter.WriteLine("AUTHORISED BY    : " + "____________________" + vbLf)
                StrmWrter.WriteLine()

            End If
            StrmWrter.WriteLine()
            ' The closing credit line prints in font B on every slip type, followed by ESC ! 0.
            StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "M" & Chr(1) & "Software: www.tillsoftware.example" & EscCmd & "!" & Chr(0))

            ' The loop includes both bounds, so a cut-off of 3 feeds 4 blank lines and a negative
            ' value feeds none; these lines give the paper room before the cut.
            For iSlipLines = 0 To FRMPOS100.iUserSlipLinesCutOff
                StrmWrter.WriteLine("")
            Next

            ' GS V is the ESC/POS paper-cut command. It is written last so the cut follows all the
            ' text.
            StrmWrter.WriteLine(Chr(29) & "VB")
            ' Reached only if every write succeeded; after an exception the function returns
            ' False.
            PrintSaleFooterForm6 = True

        Catch objException As Exception
            clsTopMostMessageBox.Show("Error: " & objException.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try

    End Function


End Class
