' Formats ESC/POS receipts for a point-of-sale till: sales slips, till draw and cash-up slips,
' staff cash-ups, items-sold reports, and kitchen and packaging order slips. It also opens the
' cash drawer. Each public printer method passes a builder lambda to SendSlip. SendSlip collects
' the builders' output in memory and sends it as one raw string, so a failed builder sends
' nothing. A sale slip must be built header, details, footer in that order. The header resets
' dItemTotal and makes the POSTrans totals positive, the details add to dItemTotal, and the footer
' prints it and flips the totals' signs for returns.
Imports System.IO

Partial Public Class ESCPOSFunct

    ''' <summary>
    ''' Running count of sold items: cleared by the sale header, added to row by row in the details,
    ''' and printed as NO. ITEMS in the footer.
    ''' </summary>
    Private dItemTotal As Double
    ''' <summary>
    ''' Loop counter for the blank feed lines before the cut. As a Byte it counts only up to 255.
    ''' </summary>
    Private iSlipLines As Byte
    Private iSlipLogoRAMPos As Byte
    ''' <summary>
    ''' Set to False before each kitchen printer's slip is built; the slip is sent only if it is
    ''' True once the builder has run.
    ''' </summary>
    Private bKitchenDeptItems As Boolean
    Private iPrinterStatus As Integer
    ''' <summary>
    ''' Holds the last bitmap logo loaded from disk for the "B" logo mode.
    ''' </summary>
    Private img As Drawing.Bitmap
    Private dPaymentTypeVarTotal As Double
    ''' <summary>
    ''' Same role as bKitchenDeptItems, for the packaging printers.
    ''' </summary>
    Private bPackagingDeptItems As Boolean

    ''' <summary>
    ''' Returns True once the drawer command is sent. If sending throws, it shows a top-most error
    ''' box and returns the default False.
    ''' </summary>
    Public Function ESCPOSDrawer(ByVal PrinterName As String) As Boolean

        Try

            RawPrinterHelper.SendStringToPrinter(PrinterName, Chr(&H1B) & "p" & Chr(0) & "d" & "d")  ' Opens Printer Drawer - standard for all POS Printers

            ESCPOSDrawer = True
        Catch ex As Exception

            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)

        End Try

    End Function

    ''' <summary>
    ''' The slip printers below build a slip with the builders of the form type on one writer and
    ''' send it to the printer as one job. "Slip Paper Form 1" to "4" share the Form1 header and
    ''' footer, "Slip Paper Form 6" has its own; any other form type prints the standard slip.
    ''' </summary>
    Public Function ESCPOSSaleSlipPrinter(ByVal FormType As String, ByVal PrinterName As String, ByVal SalesType As SalesTrans, ByVal POSTrans As POSFunct, ByVal grdSale As DataGridView) As Boolean
        ' The first builder that returns False ends the lambda with False, and SendSlip then sends
        ' nothing.
        Return SendSlip(PrinterName, Function(w)
                                         Select Case FormType
                                             Case "Slip Paper Form 1", "Slip Paper Form 2", "Slip Paper Form 3", "Slip Paper Form 4"
                                                 ' The Form1 header is told to print column headings
                                                 ' for every form except Form 4, which gets only a
                                                 ' single rule. "Slip Paper Form 1" falls through to
                                                 ' the standard details inside the Form1 header and
                                                 ' footer.
                                                 If Not PrintSaleHeaderForm1(w, SalesType, POSTrans, FormType <> "Slip Paper Form 4", PrinterName) Then Return False
                                                 Select Case FormType
                                                     Case "Slip Paper Form 2" : If Not PrintSaleDetailsForm2(w, SalesType, grdSale) Then Return False
                                                     Case "Slip Paper Form 3" : If Not PrintSaleDetailsForm3(w, SalesType, grdSale) Then Return False
                                                     Case "Slip Paper Form 4" : If Not PrintSaleDetailsForm4(w, SalesType, grdSale) Then Return False
                                                     Case Else : If Not PrintSaleDetailsStandardForm(w, SalesType, grdSale) Then Return False
                                                 End Select
                                                 Return PrintSaleFooterForm1(w, SalesType, POSTrans, FormType)
                                             Case "Slip Paper Form 6"
                                                 ' AndAlso stops at the first builder that fails, so
                                                 ' a failed header skips the details and footer.
                                                 Return PrintSaleHeaderForm6(w, SalesType, POSTrans, True, PrinterName) AndAlso PrintSaleDetailsForm6(w, SalesType, grdSale) AndAlso PrintSaleFooterForm6(w, SalesType, POSTrans, FormType)
                                         End Select
                                         ' Reached for every form type not matched above,
                                         ' including an empty one.
                                         Return PrintSaleHeaderStandardForm(w, SalesType, POSTrans, True, PrinterName) AndAlso PrintSaleDetailsStandardForm(w, SalesType, grdSale) AndAlso PrintSaleFooterStandardForm(w, SalesType, POSTrans)
                                     End Function)
    End Function

    ''' <summary>
    ''' FormType is not read; the standard header and footer are always used.
    ''' </summary>
    Public Function ESCPOSTillDrawSlipPrinter(ByVal FormType As String, ByVal PrinterName As String, ByVal POSTrans As POSFunct) As Boolean
        Return SendSlip(PrinterName, Function(w) PrintTillDrawHeaderStandardForm(w, POSTrans) AndAlso PrintTillDrawFooterStandardForm(w, POSTrans))
    End Function

    Public Function ESCPOSTillCashUpSlipPrinter(ByVal FormType As String, ByVal PrinterName As String, ByVal CashUpNo As Single, ByVal CashUpNo2 As Single, ByVal dClosingFloat As Double, ByVal dOpeningFloat As Double,
                                                ByVal aPaymType As Array, ByVal grdCoinage As DataGridView, ByVal grdStkCount As DataGridView, ByVal POSTrans As POSFunct, ByVal StockShortOverValue As Double) As Boolean
        ' Only "Slip Paper Form 1" passes the stock-count grid and StockShortOverValue to its
        ' footer. The standard footer prints only floats, payment types and coinage.
        Return SendSlip(PrinterName, Function(w) PrintTillCashUpHeaderStandardForm(w, CashUpNo, CashUpNo2, POSTrans) AndAlso
                            If(FormType = "Slip Paper Form 1", PrintTillCashUpFooterForm1(w, dClosingFloat, dOpeningFloat, aPaymType, grdCoinage, grdStkCount, StockShortOverValue, POSTrans),
                               PrintTillCashUpFooterStandardForm(w, dClosingFloat, dOpeningFloat, aPaymType, grdCoinage)))
    End Function

    Public Function ESCPOSStaffCashupSlipPrinter(ByVal FormType As String, ByVal PrinterName As String, ByVal POSTrans As POSFunct, ByVal StaffCode As String, ByVal StaffName As String) As Boolean
        ' FormType is not used here or in the two items-sold printers below; each always prints
        ' the standard form.
        Return SendSlip(PrinterName, Function(w) PrintStaffCashupStandardForm(w, POSTrans, StaffCode, StaffName))
    End Function

    Public Function ESCPOSItemsSoldPrinter(ByVal FormType As String, ByVal PrinterName As String, ByVal POSTrans As POSFunct) As Boolean
        Return SendSlip(PrinterName, Function(w) PrintItemsSoldStandardForm(w, POSTrans))
    End Function

    Public Function ESCPOSItemsSoldClassificationPrinter(ByVal FormType As String, ByVal PrinterName As String, ByVal POSTrans As POSFunct) As Boolean
        Return SendSlip(PrinterName, Function(w) PrintItemsSoldClassificationStandardForm(w, POSTrans))
    End Function

    ''' <summary>
    ''' An order's kitchen and packaging slips: one for each printer of the departments (aKtnPrinters,
    ''' aPkgPrinters of FRMPOS101) that has lines of the order marked to be sent.
    ''' </summary>
    Public Function ESCPOSKitchenPackagingPrinter(ByVal KitchenFormType As String, ByVal POSTrans As POSFunct, ByVal grdSale As DataGridView, ByVal KitchenPrinters As String(,), ByVal PackagingPrinters As String(,)) As Boolean
        ' The printer name is in column 0 of each row. The loop stops at the first empty name, so
        ' any rows after a gap are not printed.
        For i = 0 To KitchenPrinters.GetUpperBound(0)
            Dim sPrinter As String = KitchenPrinters(i, 0)
            If sPrinter = "" Then Exit For
            ' Cleared here so a flag set while building for the previous printer cannot cause a
            ' slip to be sent to this one.
            bKitchenDeptItems = False
            ' sPrinter is declared inside the loop, so each lambda sees its own printer name. The
            ' detail builder is also given the printer name so it can select the lines for that
            ' printer.
            SendSlip(sPrinter, Function(w) If(KitchenFormType = "Slip Paper Form 1", PrintKitchenDetailsForm1(w, POSTrans, grdSale, sPrinter), PrintKitchenDetailsStandardForm(w, POSTrans, grdSale, sPrinter)) AndAlso bKitchenDeptItems)
        Next
        For i = 0 To PackagingPrinters.GetUpperBound(0)
            Dim sPrinter As String = PackagingPrinters(i, 0)
            If sPrinter = "" Then Exit For
            bPackagingDeptItems = False
            SendSlip(sPrinter, Function(w) PrintPackagingDetailsStandardForm(w, POSTrans, grdSale, sPrinter) AndAlso bPackagingDeptItems)
        Next
        ' The results of the SendSlip calls are not checked; the method returns True after both
        ' loops.
        Return True
    End Function

    ''' <summary>Nothing is sent when a builder fails.</summary>
    Friend Shared Function SendSlip(ByVal PrinterName As String, ByVal Build As Func(Of StreamWriter, Boolean)) As Boolean
        ' Uses single-byte code page 28591, so every character from 0 to 255, including the
        ' control bytes of the ESC/POS commands, becomes one byte and decodes back unchanged.
        Dim enc As Text.Encoding = Text.Encoding.GetEncoding(28591)
        Using ms As New MemoryStream(), w As New StreamWriter(ms, enc)
            ' Returning inside Using still disposes the writer and stream, and nothing reaches the
            ' printer.
            If Not Build(w) Then Return False
            ' The StreamWriter buffers its text. Without Flush, ms.ToArray would miss the end of
            ' the slip, often the cut command.
            w.Flush()
            Return RawPrinterHelper.SendStringToPrinter(PrinterName, enc.GetString(ms.ToArray()))
        End Using
    End Function

#Region "Private Subs "

    ''' <summary>
    ''' Besides writing the header, this resets dItemTotal and makes the grand and VAT totals
    ''' positive in POSTrans itself. The footer relies on this when it negates them for returns.
    ''' Example: a return total of -150.00 becomes 150.00 here and is printed as -150.00 by the
    ''' footer.
    ''' </summary>
    Private Function PrintSaleHeaderStandardForm(ByVal StrmWrter As StreamWriter, ByVal SalesType As SalesTrans, ByVal POSTrans As POSFunct, ByVal DisplayHeadings As Boolean, ByVal PrinterName As String) As Boolean

        dItemTotal = 0

        POSTrans.dGrandTotal = Math.Abs(POSTrans.dGrandTotal)
        POSTrans.dVATTotal = Math.Abs(POSTrans.dVATTotal)

        Try

            ' An empty sUserSlipLogo prints no logo. "F"
            ' prints a stored logo centred, then returns to left alignment. "B" sends the bitmap
            ' as its own print job, not through StrmWrter, and skips it when the file is missing.
            Select Case Strings.Left(FRMPOS100.sUserSlipLogo, 1)
                Case "F"
                    StrmWrter.WriteLine(EscCmd & "a" & "1" & ESCPrintLogo(FRMPOS100.sUserSlipLogo) & EscCmd & "a" & "0")
                Case "B"
                    If File.Exists(FRMPOS100.sUserTillSlipLogoPath) Then
                        img = Drawing.Bitmap.FromFile(FRMPOS100.sUserTillSlipLogoPath, True)
                        RawPrinterHelper.PrintImage(PrinterName, img)
                    End If
            End Select

            ' Each banner line starts with ESC @, which resets the printer to its default modes.
            ' ESC ! then selects a larger print mode, and ESC ! 0 restores normal print after the
            ' text.
            StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "!" & Chr(24) & POSTrans.sTakeAwayEatIn & EscCmd & "!" & Chr(0) & vbLf)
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
            ' Quotes and sales orders get no invoice line, and DebCashRet and DebAccRet get a
            ' credit note line but no return banner above. Invoice versus tax invoice, and the VAT
            ' number, depend on gsChargeVAT being exactly "Y".
            If SalesType = SalesTrans.CashSale Or SalesType = SalesTrans.DebCashSale Or SalesType = SalesTrans.DebAccSale Then
                If gsChargeVAT = "Y" Then
                    StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "E" & Chr(1) & "* TAX INVOICE *")
                    StrmWrter.WriteLine("VAT NO: " & gsSYSCOTaxNo & EscCmd & "!" & Chr(0))
                Else
                    StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "E" & Chr(1) & "* INVOICE *" & EscCmd & "!" & Chr(0))
                End If
            ElseIf SalesType = SalesTrans.CashRet Or SalesType = SalesTrans.DebCashRet Or SalesType = SalesTrans.DebAccRet Then
                If gsChargeVAT = "Y" Then
                    StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "E" & Chr(1) & "* TAX CREDIT NOTE *")
                    StrmWrter.WriteLine("VAT NO: " & gsSYSCOTaxNo & EscCmd & "!" & Chr(0))
                Else
                    StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "E" & Chr(1) & "* CREDIT NOTE *" & EscCmd & "!" & Chr(0))
                End If
            End If

            ' The company name is printed in the large mode switched on here and switched off at
            ' the end of the next line.
            StrmWrter.WriteLine(EscCmd & "!" & Chr(24))
            StrmWrter.WriteLine(gsSYSCoName & EscCmd & "!" & Chr(0))
            If gsSYSCoAddress1.Trim <> "" Then StrmWrter.WriteLine(gsSYSCoAddress1)
            If gsSYSCoAddress2.Trim <> "" Then StrmWrter.WriteLine(gsSYSCoAddress2)
            If gsSYSCoAddress3.Trim <> "" Then StrmWrter.WriteLine(gsSYSCoAddress3)
            If gsSYSCoTel.Trim <> "" Then StrmWrter.WriteLine("TEL   : " & gsSYSCoTel)
            If gsSYSCoRegNo.Trim <> "" Then StrmWrter.WriteLine("REG NO: " & gsSYSCoRegNo)
            StrmWrter.WriteLine("")
            ' The date comes from the transaction, but the time is the current clock time when the
            ' slip is built.
            StrmWrter.WriteLine(Format(POSTrans.dTransDate, "dd MMMM, yyyy") & Space(3) & Format(Now(), "h:mm tt"))
            StrmWrter.WriteLine(EscCmd & "E" & Chr(1) & "TRANS NO: " & POSTrans.sTransNo & EscCmd & "!" & Chr(0))

            ' Only debtor transactions print the account, reference and delivery block.
            If SalesType = SalesTrans.DebCashSale Or SalesType = SalesTrans.DebCashRet _
                Or SalesType = SalesTrans.DebAccSale Or SalesType = SalesTrans.DebAccRet _
                Or SalesType = SalesTrans.DebSalesOrd Then

                StrmWrter.WriteLine("")
                ' "TELORDFC" labels the account name as a telephone order and adds the reference.
                ' Any other reason, including an empty one, labels the name as a table.
                Select Case POSTrans.sDebRetReason

                    Case "TELORDFC"
                        StrmWrter.WriteLine(EscCmd & "E" & Chr(1) & "TEL ORD : " & POSTrans.sDebAccName & EscCmd & "!" & Chr(0))
                        StrmWrter.WriteLine(EscCmd & "E" & Chr(1) & "REF     : " & POSTrans.sDebRef & EscCmd & "!" & Chr(0))
                    Case Else
                        StrmWrter.WriteLine(EscCmd & "E" & Chr(1) & "TABLE   : " & POSTrans.sDebAccName & EscCmd & "!" & Chr(0))

                End Select
                If POSTrans.sDebRef2 <> "" Then
                    StrmWrter.WriteLine(EscCmd & "E" & Chr(1) & "ORDER: " & POSTrans.sDebRef2 & EscCmd & "!" & Chr(0))
                End If
                ' Delivery contact and street lines are printed only for the "DEL" delivery
                ' method. Empty address lines are skipped, while the cell and telephone lines
                ' always print.
                If POSTrans.sDebDelMethod = "DEL" Then
                    StrmWrter.WriteLine()
                    StrmWrter.WriteLine("DELIVERY DETAILS:")
                    StrmWrter.WriteLine("CELL           : " & POSTrans.sDebCell)
                    StrmWrter.WriteLine("TEL            : " & POSTrans.sDebTel)
                    If POSTrans.sDebStAddr1 <> "" Then StrmWrter.WriteLine(POSTrans.sDebStAddr1)
                    If POSTrans.sDebStAddr2 <> "" Then StrmWrter.WriteLine(POSTrans.sDebStAddr2)
                    If POSTrans.sDebStAddr3 <> "" Then StrmWrter.WriteLine(POSTrans.sDebStAddr3)
                    If POSTrans.sDebStAddr4 <> "" Then StrmWrter.WriteLine(POSTrans.sDebStAddr4)
                    StrmWrter.WriteLine()
                End If
            End If

            If POSTrans.sRepCode <> "" Then StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "!" & Chr(24) & "STAFF:     " & POSTrans.sRepName & EscCmd & "!" & Chr(0))

            ' The rules are 42 characters wide, matching the width of the column captions.
            If DisplayHeadings Then
                StrmWrter.WriteLine("------------------------------------------")
                StrmWrter.WriteLine("DESCRIPTION                 QTY     TOTAL")
                StrmWrter.WriteLine("------------------------------------------")
            Else
                StrmWrter.WriteLine("------------------------------------------")
            End If

            PrintSaleHeaderStandardForm = True
        Catch ex As Exception

            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)

        End Try

    End Function

    Private Function PrintSaleFooterStandardForm(ByVal StrmWrter As StreamWriter, ByVal SalesType As SalesTrans, ByVal POSTrans As POSFunct) As Boolean

        Try

            ' ESC E 1 after the rule turns on emphasised print for the totals that follow.
            StrmWrter.WriteLine("==========================================" & EscCmd & "E" & Chr(1))

            ' Rounding and document discount are printed together as one negative amount, and only
            ' when their sum is positive. Example: 5.00 discount + 0.30 rounding prints -5.30,
            ' right-aligned in 16 characters.
            If POSTrans.dDocDiscTotal + POSTrans.dDocRoundingDownTotal > 0 Then
                StrmWrter.WriteLine(" ROUNDING & DOC. DISCOUNT" & Space(16 - Len(Format((POSTrans.dDocDiscTotal + POSTrans.dDocRoundingDownTotal) * (-1), "Standard"))) & Format((POSTrans.dDocDiscTotal + POSTrans.dDocRoundingDownTotal) * (-1), "Standard"))
            End If

            Dim x As Single
            Dim PaymentType As String
            Dim PaymentAmount As Double
            If SalesType = SalesTrans.CashSale Or SalesType = SalesTrans.DebCashSale Or SalesType = SalesTrans.DebAccSale _
                Or SalesType = SalesTrans.DebQuote Or SalesType = SalesTrans.DebSalesOrd Then
                ' Amounts are right-aligned by padding with Space(width - length). With 16
                ' columns, "1,234.50" (8 characters) gets 8 spaces. A formatted value longer than
                ' the width makes Space throw, and the Catch then returns False.
                If POSTrans.dVATTotal > 0 Then
                    StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "!" & Chr(24) & " VAT" & Space(12 - Len(Format(POSTrans.dVATTotal, "Standard"))) & Format(POSTrans.dVATTotal, "Standard") & "    TOTAL" & Space(16 - Len(Format(POSTrans.dGrandTotal, "Standard"))) & Format(POSTrans.dGrandTotal, "Standard") & EscCmd & "!" & Chr(0))
                Else
                    StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "!" & Chr(24) & "                    TOTAL" & Space(16 - Len(Format(POSTrans.dGrandTotal, "Standard"))) & Format(POSTrans.dGrandTotal, "Standard") & EscCmd & "!" & Chr(0))
                End If
                ' Tendered and change are printed only when something was tendered. Otherwise only
                ' the "# NON VAT" legend is printed, which explains the marker put on zero-VAT
                ' detail lines.
                If POSTrans.dTendered > 0 Then
                    StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "!" & Chr(24) & " # NON VAT       TENDERED" & Space(16 - Len(Format(POSTrans.dTendered, "Standard"))) & Format(POSTrans.dTendered, "Standard") & EscCmd & "!" & Chr(0))
                    StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "!" & Chr(24) & Space(19) & "CHANGE" & Space(16 - Len(Format(POSTrans.dChange, "Standard"))) & Format(POSTrans.dChange, "Standard") & EscCmd & "!" & Chr(0))
                    StrmWrter.WriteLine("")
                    StrmWrter.WriteLine(Space(16) & "NO. ITEMS" & Space(16 - Len(Format(dItemTotal, "Standard"))) & Format(dItemTotal, "Standard") & EscCmd & "!" & Chr(0))
                Else
                    StrmWrter.WriteLine(" # NON VAT")
                    StrmWrter.WriteLine(Space(16) & "NO. ITEMS" & Space(16 - Len(Format(dItemTotal, "Standard"))) & Format(dItemTotal, "Standard") & EscCmd & "!" & Chr(0))
                End If
                StrmWrter.WriteLine("")
                ' Column 0 of aPaymType holds the payment code and column 2 the amount. Rows whose
                ' amount is empty or zero are skipped. AndAlso keeps an empty string from being
                ' compared with 0.
                For x = 0 To POSTrans.aPaymType.GetUpperBound(0)
                    If Not POSTrans.aPaymType(x, 2) = "" AndAlso Not POSTrans.aPaymType(x, 2) = 0 Then
                        PaymentType = POSTrans.aPaymType(x, 0)
                        PaymentAmount = POSTrans.aPaymType(x, 2)
                        If PaymentType = "CASH" Then PaymentType = "CASH"
                        If PaymentType = "CRCARD" Then PaymentType = "CREDIT CARD"
                        If PaymentType = "CHEQ" Then PaymentType = "CHEQUE"
                        If PaymentType = "DBCARD" Then PaymentType = "DEBIT CARD"
                        ' Each payment line pads the name to 15 characters and right-aligns the
                        ' amount in the next 15.
                        StrmWrter.WriteLine(PaymentType & Space(15 - Len(PaymentType)) & Space(15 - Len(Format(PaymentAmount, "Standard"))) & Format(PaymentAmount, "Standard"))
                    End If
                Next
            End If

            ' For returns this negates the totals and item count that the header made positive, so
            ' refunds print as negative values. The sign change stays in POSTrans after the slip
            ' is built.
            If SalesType = SalesTrans.CashRet Or SalesType = SalesTrans.DebCashRet Or SalesType = SalesTrans.DebAccRet Then
                POSTrans.dGrandTotal = POSTrans.dGrandTotal * (-1)
                POSTrans.dVATTotal = POSTrans.dVATTotal * (-1)
                dItemTotal = dItemTotal * (-1)
                If POSTrans.dVATTotal <> 0 Then
                    StrmWrter.WriteLine(" VAT" & Space(12 - Len(Format(POSTrans.dVATTotal, "Standard"))) & Format(POSTrans.dVATTotal, "Standard") & "    TOTAL" & Space(16 - Len(Format(POSTrans.dGrandTotal, "Standard"))) & Format(POSTrans.dGrandTotal, "Standard"))
                Else
                    StrmWrter.WriteLine("                    TOTAL" & Space(16 - Len(Format(POSTrans.dGrandTotal, "Standard"))) & Format(POSTrans.dGrandTotal, "Standard"))
                End If

                If POSTrans.dTendered > 0 Then
                    ' The refunded amount shown is the negated grand total, not the tendered
                    ' value.
                    StrmWrter.WriteLine(" # NON VAT       REFUNDED" & Space(16 - Len(Format(POSTrans.dGrandTotal, "Standard"))) & Format(POSTrans.dGrandTotal, "Standard"))
                    StrmWrter.WriteLine("")
                    StrmWrter.WriteLine(Space(16) & "NO. ITEMS" & Space(16 - Len(Format(dItemTotal, "Standard"))) & Format(dItemTotal, "Standard") & EscCmd & "!" & Chr(0))
                Else
                    StrmWrter.WriteLine(" # NON VAT")
                    StrmWrter.WriteLine(Space(16) & "NO. ITEMS" & Space(16 - Len(Format(dItemTotal, "Standard"))) & Format(dItemTotal, "Standard") & EscCmd & "!" & Chr(0))
                End If
                StrmWrter.WriteLine("")
                For x = 0 To POSTrans.aPaymType.GetUpperBound(0)
                    If Not POSTrans.aPaymType(x, 2) = "" AndAlso Not POSTrans.aPaymType(x, 2) = 0 Then
                        PaymentType = POSTrans.aPaymType(x, 0)
                        ' Payment amounts are negated too, so each refund method prints as a
                        ' negative.
                        PaymentAmount = POSTrans.aPaymType(x, 2) * (-1)
                        If PaymentType = "CASH" Then PaymentType = "CASH"
                        If PaymentType = "CRCARD" Then PaymentType = "CREDIT CARD"
                        If PaymentType = "CHEQ" Then PaymentType = "CHEQUE"
                        If PaymentType = "DBCARD" Then PaymentType = "DEBIT CARD"
                        StrmWrter.WriteLine(PaymentType & Space(15 - Len(PaymentType)) & Space(15 - Len(Format(PaymentAmount, "Standard"))) & Format(PaymentAmount, "Standard"))
                    End If
                Next
            End If

            StrmWrter.WriteLine("")
            StrmWrter.WriteLine("CASHIER: " & gsUserName & vbLf)

            ' Account sales get blank date, name and signature lines for the customer to fill in.
            If SalesType = SalesTrans.DebAccSale Then
                StrmWrter.WriteLine()
                StrmWrter.WriteLine()
                StrmWrter.WriteLine("DATE     : ____________________________" & vbLf & vbCrLf)
                StrmWrter.WriteLine("NAME     : ____________________________" & vbLf & vbCrLf)
                StrmWrter.WriteLine("SIGNATURE: ____________________________" & vbLf)
                StrmWrter.WriteLine()
                StrmWrter.WriteLine()
            End If

            ' Blank gratuity lines are printed only when no gratuity was recorded and gratuity is
            ' not switched off ("N").
            If (SalesType = SalesTrans.DebCashSale Or SalesType = SalesTrans.CashSale _
                Or SalesType = SalesTrans.DebSalesOrd) AndAlso (POSTrans.dGratuity = 0 And FRMPOS100.sUserDeactivateGratuity = "N") Then
                StrmWrter.WriteLine("GRATUITY: ____________________________" & vbLf & vbCrLf)
                StrmWrter.WriteLine("TOTAL   : ____________________________" & vbLf & vbCrLf)
            End If

            Select Case SalesType
                Case SalesTrans.CashSale, SalesTrans.DebCashSale
                    If FRMPOS100.sCshSaleMessg <> "" Then StrmWrter.WriteLine(FRMPOS100.sCshSaleMessg)
                Case SalesTrans.DebAccSale
                    If FRMPOS100.sDebAccSaleMessg <> "" Then StrmWrter.WriteLine(FRMPOS100.sDebAccSaleMessg)
                Case SalesTrans.CashRet
                    If FRMPOS100.sCshReturnMessg <> "" Then StrmWrter.WriteLine(FRMPOS100.sCshReturnMessg)
            End Select

            ' Only cash returns get the customer and store authorisation section.
            If SalesType = SalesTrans.CashRet Then
                StrmWrter.WriteLine()
                StrmWrter.WriteLine(EscCmd & "E" & Chr(1) & "===== TO BE FILLED IN BY CUSTOMER =====" & EscCmd & "!" & Chr(0))
                StrmWrter.WriteLine()
                StrmWrter.WriteLine("NAME           : ______________________" & vbLf)
                StrmWrter.WriteLine("CONTACT NUMBER : ______________________" & vbLf)
                StrmWrter.WriteLine("SIGNATURE      : ______________________" & vbLf)
                StrmWrter.WriteLine(EscCmd & "E" & Chr(1) & "===== TO BE FILLED IN BY STORE =====" & EscCmd & "!" & Chr(0))
                StrmWrter.WriteLine()
                StrmWrter.WriteLine("DATE PURCHASED   : ____________________" & vbLf)
                StrmWrter.WriteLine("CASH SLIP NUMBER : ____________________" & vbLf)
                StrmWrter.WriteLine("AUTHORISED BY    : ____________________" & vbLf)
                StrmWrter.WriteLine()
            End If

            If SalesType = SalesTrans.DebCashSale Or SalesType = SalesTrans.CashSale Or SalesType = SalesTrans.DebSalesOrd Then
                StrmWrter.WriteLine()
                StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "!" & Chr(24) & "ORDER NO : " & POSTrans.sTransNo & EscCmd & "!" & Chr(0) & vbLf)
            End If

            ' ESC M selects the alternate character font for this line before the feed lines.
            StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "M" & Chr(1) & "Software: www.galledex.co.za" & EscCmd & "!" & Chr(0))
            ' Prints iUserSlipLinesCutOff + 1 blank lines so the last text clears the cutter.
            ' Example: a setting of 3 feeds four lines.
            For iSlipLines = 0 To FRMPOS100.iUserSlipLinesCutOff
                StrmWrter.WriteLine("")
            Next
            ' GS V is the ESC/POS paper cut command and ends the slip.
            StrmWrter.WriteLine(Chr(29) & "VB")
            PrintSaleFooterStandardForm = True
        Catch ex As Exception

            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)

        End Try

    End Function

    ''' <summary>
    ''' Writes one line per grid row and adds qualifying quantities to dItemTotal, which the header
    ''' has already cleared.
    ''' </summary>
    Private Function PrintSaleDetailsStandardForm(ByVal StrmWrter As StreamWriter, ByVal SalesType As SalesTrans, ByVal grdSale As System.Windows.Forms.DataGridView) As Boolean

        Dim iCnt As Integer
        Dim sQty, sDesc, sAmt As String
        Dim TaxRateMarker As String = ""

        Try

            With grdSale
                For iCnt = 0 To .RowCount - 1
                    Dim sCode As String = .Item("CODE", iCnt).Value.ToString
                    sDesc = .Item("DESCR1", iCnt).Value.ToString
                    ' Only rows with a positive quantity, a non-service item, a code other than
                    ' PROMDEAL and identifier "M" are counted as items. Other rows still print.
                    If .Item("QTY", iCnt).Value > 0 And .Item("SERVITEM", iCnt).Value = "N" _
                        And sCode <> "PROMDEAL" And .Item("IDENTIFIER", iCnt).Value = "M" Then
                        ' The quantity is rounded to two decimals as text, then added back as a
                        ' number. Example: 2 becomes "2.00" and adds 2.
                        dItemTotal = dItemTotal + Format(.Item("QTY", iCnt).Value, "0.00")
                    End If

                    ' giQtyDecFormat chooses 0 to 3 decimals for the printed quantity. Any other
                    ' value uses the Standard format.
                    Select Case giQtyDecFormat
                        Case 0 ' 0 decimals
                            sQty = Format(.Item("QTY", iCnt).Value, "0")
                        Case 1 ' 1 decimals
                            sQty = Format(.Item("QTY", iCnt).Value, "0.0")
                        Case 2 ' 2 decimals
                            sQty = Format(.Item("QTY", iCnt).Value, "0.00")
                        Case 3 ' 3 decimals
                            sQty = Format(.Item("QTY", iCnt).Value, "0.000")
                        Case Else
                            sQty = Format(.Item("QTY", iCnt).Value, "Standard")
                    End Select

                    ' Quantities above 999.99 lose their decimals to save width. Example:
                    ' "1500.25" becomes "1500".
                    If sQty > 999.99 Then
                        sQty = Format(CDbl(sQty), "0")
                    End If

                    sAmt = Format(.Item("TOTAL", iCnt).Value, "Standard")
                    ' Line totals above 99999.99 likewise drop their decimals. Example: 150000.40
                    ' prints as "150000".
                    If sAmt > 99999.99 Then
                        sAmt = Format(CDbl(sAmt), "0")
                    End If

                    ' Zero-rated rows are marked "#" only when VAT is charged. This matches the "#
                    ' NON VAT" legend in the footer.
                    If .Item("TAXPERCT", iCnt).Value = 0 And gsChargeVAT = "Y" Then
                        TaxRateMarker = "#"
                    Else
                        TaxRateMarker = ""
                    End If

                    ' The three strings are passed to LineSaleDetailsStandardForm before being
                    ' joined without separators. Any column spacing must come from that call.
                    Call LineSaleDetailsStandardForm(sQty, sDesc, sAmt, TaxRateMarker, sCode)
                    StrmWrter.WriteLine(sDesc & sQty & sAmt)
                Next
            End With

            PrintSaleDetailsStandardForm = True
        Catch ex As Exception

            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)

        End Try

    End Function

#End Region

End Class
