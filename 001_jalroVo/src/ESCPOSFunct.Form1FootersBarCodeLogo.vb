Imports System.IO
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic

Partial Public Class ESCPOSFunct


    ''' <summary>
    ''' Writes the closing part of a sale or return slip to the stream: totals and tenders, VAT and
    ''' item count, an optional barcode, the cashier, signature or gratuity blanks, the configured
    ''' message, the return form, the order number, the software line, the feed lines and the cut.
    ''' It returns True on success. On any exception it shows a top-most message box and returns the
    ''' default False, leaving whatever was already written in the stream.
    ''' </summary>
    Private Function PrintSaleFooterForm1(StrmWrter As StreamWriter, SalesType As SalesTrans, POSTrans As POSFunct, SalesFormType As String) As Boolean
        Try

            ' The EscCmd "E" Chr(1) sequence is appended after the separator, so it applies to the
            ' total lines that follow until a later EscCmd "!" Chr(0) resets the print mode.
            StrmWrter.WriteLine("==========================================" & EscCmd & "E" & Chr(1))

            'Document Discount/ Rounding Down
            If POSTrans.dDocDiscTotal + POSTrans.dDocRoundingDownTotal > 0 Then
                ' Discount and rounding are printed as one negative amount, right-aligned in a
                ' 16-character column after a 25-character label. For example, 2.50 + 0.30 gives
                ' "-2.80" (5 characters), padded with 11 spaces. If a formatted amount is longer
                ' than 16 characters, Space gets a negative count and throws, which lands in the
                ' Catch.
                StrmWrter.WriteLine(" ROUNDING & DOC. DISCOUNT" & Space(16 - Len(Format((POSTrans.dDocDiscTotal + POSTrans.dDocRoundingDownTotal) * -1, "Standard"))) & Format((POSTrans.dDocDiscTotal + POSTrans.dDocRoundingDownTotal) * -1, "Standard"))
            End If

            ' Only sale-type transactions reach this block; returns are handled by the block below
            ' with their signs flipped.
            If SalesType = SalesTrans.CashSale Or SalesType = SalesTrans.DebCashSale Or SalesType = SalesTrans.DebAccSale Or SalesType = SalesTrans.DebQuote Or SalesType = SalesTrans.DebSalesOrd Then
                StrmWrter.WriteLine("                    TOTAL" & Space(16 - Len(Format(POSTrans.dGrandTotal, "Standard"))) & Format(POSTrans.dGrandTotal, "Standard"))

                If POSTrans.dTendered > 0 Then
                    Dim dECount, dArrayPos As Single
                    Dim dPTypeDescr As String
                    Dim dAmt As Double
                    ' aPaymType is a 2-D array: column 0 holds the tender code and column 2 the
                    ' amount. Every row up to the upper bound of the first dimension is scanned.
                    dArrayPos = POSTrans.aPaymType.GetUpperBound(0)
                    dECount = 0

                    While dECount <= dArrayPos
                        ' Rows with an empty or zero amount are skipped, so only tenders actually
                        ' used are printed.
                        If POSTrans.aPaymType(dECount, 2) <> "" AndAlso POSTrans.aPaymType(dECount, 2) <> 0 Then
                            dPTypeDescr = POSTrans.aPaymType(dECount, 0)
                            dAmt = POSTrans.aPaymType(dECount, 2)

                            ' Known codes are turned into readable labels; any other code is
                            ' printed as stored. A label longer than 25 characters makes Space
                            ' throw.
                            If dPTypeDescr = "CASH" Then dPTypeDescr = "CASH"
                            If dPTypeDescr = "CRCARD" Then dPTypeDescr = "CREDIT CARD"
                            If dPTypeDescr = "CHEQ" Then dPTypeDescr = "CHEQUE"
                            If dPTypeDescr = "DBCARD" Then dPTypeDescr = "DEBIT CARD"
                            ' The label is right-aligned to end at column 25 and the amount fills
                            ' the next 16, so tender lines line up under TOTAL. "CREDIT CARD" (11
                            ' characters) gets 14 leading spaces.
                            StrmWrter.WriteLine(Space(25 - Len(dPTypeDescr)) & dPTypeDescr & Space(16 - Len(Format(dAmt, "Standard"))) & Format(dAmt, "Standard"))
                        End If
                        dECount = dECount + 1
                    End While
                    ' CHANGE is printed only when something was tendered, and only in the sale
                    ' branch.
                    StrmWrter.WriteLine(Space(19) & "CHANGE" & Space(16 - Len(Format(POSTrans.dChange, "Standard"))) & Format(POSTrans.dChange, "Standard"))
                End If

                StrmWrter.WriteLine("")
                If POSTrans.dVATTotal <> 0 Then
                    StrmWrter.WriteLine(" # NON VAT            VAT" & Space(16 - Len(Format(POSTrans.dVATTotal, "Standard"))) & Format(POSTrans.dVATTotal, "Standard"))
                Else
                    StrmWrter.WriteLine(" # NON VAT")
                End If
                ' The item count uses the class-level dItemTotal accumulated elsewhere. The
                ' trailing EscCmd "!" Chr(0) returns the print mode to 0 for the lines after the
                ' totals.
                StrmWrter.WriteLine(Space(16) & "NO. ITEMS" & Space(16 - Len(Format(dItemTotal, "Standard"))) & Format(dItemTotal, "Standard") & EscCmd & "!" & Chr(0))
            End If

            ' Return transactions print the same layout with amounts shown as positive figures.
            If SalesType = SalesTrans.CashRet Or SalesType = SalesTrans.DebCashRet Or SalesType = SalesTrans.DebAccRet Then
                ' The sign flip changes the POSTrans fields and dItemTotal themselves, not local
                ' copies. Anything reading them after this call sees the flipped values, and
                ' running the footer twice for the same return flips them back.
                POSTrans.dGrandTotal = POSTrans.dGrandTotal * -1
                POSTrans.dVATTotal = POSTrans.dVATTotal * -1
                dItemTotal = dItemTotal * -1

                StrmWrter.WriteLine("                    TOTAL" & Space(16 - Len(Format(POSTrans.dGrandTotal, "Standard"))) & Format(POSTrans.dGrandTotal, "Standard"))

                If POSTrans.dTendered > 0 Then
                    Dim dECount, dArrayPos As Single
                    Dim dPTypeDescr As String
                    Dim dAmt As Double
                    dArrayPos = POSTrans.aPaymType.GetUpperBound(0)
                    dECount = 0

                    While dECount <= dArrayPos
                        If POSTrans.aPaymType(dECount, 2) <> "" AndAlso POSTrans.aPaymType(dECount, 2) <> 0 Then
                            dPTypeDescr = POSTrans.aPaymType(dECount, 0)
                            ' Return tender amounts are negated only locally for printing;
                            ' aPaymType is left unchanged. No CHANGE line is printed for returns.
                            dAmt = POSTrans.aPaymType(dECount, 2) * -1

                            If dPTypeDescr = "CASH" Then dPTypeDescr = "CASH"
                            If dPTypeDescr = "CRCARD" Then dPTypeDescr = "CREDIT CARD"
                            If dPTypeDescr = "CHEQ" Then dPTypeDescr = "CHEQUE"
                            If dPTypeDescr = "DBCARD" Then dPTypeDescr = "DEBIT CARD"
                            StrmWrter.WriteLine(Space(25 - Len(dPTypeDescr)) & dPTypeDescr & Space(16 - Len(Format(dAmt, "Standard"))) & Format(dAmt, "Standard"))
                        End If
                        dECount = dECount + 1
                    End While
                End If

                StrmWrter.WriteLine("")
                If POSTrans.dVATTotal <> 0 Then
                    StrmWrter.WriteLine(" # NON VAT            VAT" & Space(16 - Len(Format(POSTrans.dVATTotal, "Standard"))) & Format(POSTrans.dVATTotal, "Standard"))
                Else
                    StrmWrter.WriteLine(" # NON VAT")
                End If
                StrmWrter.WriteLine(Space(16) & "NO. ITEMS" & Space(16 - Len(Format(dItemTotal, "Standard"))) & Format(dItemTotal, "Standard") & EscCmd & "!" & Chr(0))
            End If

            ' The transaction-number barcode is printed only for these two slip form names, after
            ' two blank lines. It is wrapped in EscCmd "a1"/"a0" so the setting used for the
            ' barcode is reset for the following lines.
            If SalesFormType = "Slip Paper Form 3" Or SalesFormType = "Slip Paper Form 4" Then
                StrmWrter.WriteLine()
                StrmWrter.WriteLine()
                StrmWrter.WriteLine(EscCmd & "a1" & ESCPrintBarCode(POSTrans.sTransNo, 80, 2, 0, 2) & EscCmd & "a0")
            End If

            StrmWrter.WriteLine("")
            StrmWrter.WriteLine("CASHIER: " & gsUserName & vbLf)

            ' This parses as (SalesType = DebAccSale) = True, which is the same as testing
            ' SalesType = DebAccSale. Account sales get blank date, name and signature lines.
            If SalesType = SalesTrans.DebAccSale = True Then
                StrmWrter.WriteLine()
                StrmWrter.WriteLine()
                StrmWrter.WriteLine("DATE     : ____________________________" & vbLf & vbCrLf)
                StrmWrter.WriteLine("NAME     : ____________________________" & vbLf & vbCrLf)
                StrmWrter.WriteLine("SIGNATURE: ____________________________" & vbLf)
                StrmWrter.WriteLine()
                StrmWrter.WriteLine()
            End If

            ' Gratuity and total blanks are printed for cash, debtor cash and sales-order
            ' transactions only when no gratuity was captured and the user setting
            ' sUserDeactivateGratuity is "N".
            If (SalesType = SalesTrans.DebCashSale Or SalesType = SalesTrans.CashSale Or SalesType = SalesTrans.DebSalesOrd) AndAlso (POSTrans.dGratuity = 0 And FRMPOS100.sUserDeactivateGratuity = "N") Then
                StrmWrter.WriteLine("GRATUITY: ____________________________" & vbLf & vbCrLf)
                StrmWrter.WriteLine("TOTAL   : ____________________________" & vbLf & vbCrLf)
            End If

            ' Each sale type prints its own configured message from FRMPOS100, and only when that
            ' message is not empty. Other types print no message here.
            Select Case SalesType
                Case SalesTrans.CashSale, SalesTrans.DebCashSale
                    If FRMPOS100.sCshSaleMessg <> "" Then
                        StrmWrter.WriteLine(FRMPOS100.sCshSaleMessg)
                    End If
                Case SalesTrans.DebAccSale
                    If FRMPOS100.sDebAccSaleMessg <> "" Then
                        StrmWrter.WriteLine(FRMPOS100.sDebAccSaleMessg)
                    End If
                Case SalesTrans.CashRet
                    If FRMPOS100.sCshReturnMessg <> "" Then
                        StrmWrter.WriteLine(FRMPOS100.sCshReturnMessg)
                    End If
            End Select

            ' A cash return adds a two-part form, with fields for the customer and fields for the
            ' store.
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

            ' The order number is printed with its own print-mode setting after EscCmd Chr(64).
            ' The mode is set back to 0 straight after, so later lines print normally.
            If SalesType = SalesTrans.DebCashSale Or SalesType = SalesTrans.CashSale Or SalesType = SalesTrans.DebSalesOrd Then
                StrmWrter.WriteLine()
                StrmWrter.WriteLine(EscCmd & Chr(64) & EscCmd & Chr(33) & Chr(24) & "ORDER NO : " & POSTrans.sTransNo & EscCmd & Chr(33) & Chr(0) & vbLf)
            End If
            StrmWrter.WriteLine(EscCmd & Chr(64) & EscCmd & "M" & Chr(1) & "Software: www.possoftware.example" & EscCmd & "!" & Chr(0))

            ' The loop runs from 0 to the cut-off inclusive, so it writes iUserSlipLinesCutOff + 1
            ' blank lines (a cut-off of 5 gives 6). A negative cut-off writes none. These lines
            ' feed the printed text past the cutter before the cut.
            iSlipLines = 0
            While iSlipLines <= FRMPOS100.iUserSlipLinesCutOff
                StrmWrter.WriteLine("")
                iSlipLines = iSlipLines + 1
            End While
            ' Chr(29) followed by "V" is the ESC/POS paper-cut command and is the last thing
            ' written for the slip.
            StrmWrter.WriteLine(Chr(29) & "VB")
            Return True
        Catch ex As Exception
            ' Err.Number is read through the Visual Basic compatibility layer, which reflects the
            ' caught exception. The message box closes after 8000 ms, and the function then
            ' returns False.
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try

    End Function

    ''' <summary>
    ''' Writes the heading of a debtor payment slip: an optional logo, a title for payments, company
    ''' details, the transaction date and print time, the transaction number, debtor details and the
    ''' cashier. It returns True on success and False after showing an error.
    ''' </summary>
    Private Function PrintDebtorPaymentRefundHeaderForm1(StrmWrter As StreamWriter, SalesType As SalesTrans, POSTrans As POSFunct, PrinterName As String) As Boolean

        Try

            ' Print logo if any
            Dim sStartOfCmd As String = Strings.Left(FRMPOS100.sUserSlipLogo, 1)
            ' The first character of the logo setting chooses the method. "F" (the "Flash RAM n"
            ' values) writes a stored-logo command into the stream, centred between "a1" and "a0".
            ' "B" prints an image file. Anything else, such as "None", prints no logo.
            Select Case sStartOfCmd
                Case ("F")
                    StrmWrter.WriteLine(EscCmd & "a1" & ESCPrintLogo(FRMPOS100.sUserSlipLogo) & EscCmd & "a0")
                Case ("B")
                    ' The bitmap is loaded into the class-level img field and sent to the printer
                    ' by name through RawPrinterHelper, outside this StreamWriter. A missing file
                    ' is skipped without any message.
                    If File.Exists(FRMPOS100.sUserTillSlipLogoPath) = True Then
                        img = Image.FromFile(FRMPOS100.sUserTillSlipLogoPath, True)
                        RawPrinterHelper.PrintImage(PrinterName, img)
                    End If
                Case Else
                    'do nothing

            End Select


            Select Case SalesType
                Case SalesTrans.DebPaym
                    StrmWrter.WriteLine(EscCmd & Chr(64) & EscCmd & Chr(33) & Chr(24) & "ACCOUNT PAYMENT" & EscCmd & Chr(33) & Chr(0) & vbLf)
            End Select

            ' The company name is printed in the Chr(24) print mode, which is reset to 0 on the
            ' same line. Each address, telephone and registration line is printed only when it is
            ' not blank after trimming.
            StrmWrter.WriteLine(EscCmd & Chr(33) & Chr(24))
            StrmWrter.WriteLine(gsSYSCoName & EscCmd & Chr(33) & Chr(0))
            If gsSYSCoAddress1.Trim <> "" Then
                StrmWrter.WriteLine(gsSYSCoAddress1)
            End If
            If gsSYSCoAddress2.Trim <> "" Then
                StrmWrter.WriteLine(gsSYSCoAddress2)
            End If
            If gsSYSCoAddress3.Trim <> "" Then
                StrmWrter.WriteLine(gsSYSCoAddress3)
            End If
            If gsSYSCoTel.Trim <> "" Then
                StrmWrter.WriteLine("TEL   : " & gsSYSCoTel)
            End If
            If gsSYSCoRegNo.Trim <> "" Then
                StrmWrter.WriteLine("REG NO: " & gsSYSCoRegNo)
            End If
            StrmWrter.WriteLine("")
            ' The date comes from the transaction, but the time is the moment of printing (Now).
            StrmWrter.WriteLine(Format(POSTrans.dTransDate, "dd MMMM, yyyy") & Space(3) & Format(Now, "h:mm tt"))

            StrmWrter.WriteLine(EscCmd & Chr(69) & Chr(1) & "TRANS NO: " & POSTrans.sTransNo & EscCmd & Chr(33) & Chr(0))
            StrmWrter.WriteLine("")

            StrmWrter.WriteLine(EscCmd & Chr(69) & Chr(1) & "DEBTOR : " & POSTrans.sDebAccCode & EscCmd & Chr(33) & Chr(0))
            StrmWrter.WriteLine(EscCmd & Chr(69) & Chr(1) & "NAME   : " & POSTrans.sDebAccName & EscCmd & Chr(33) & Chr(0))
            StrmWrter.WriteLine("CELL       : " & POSTrans.sDebCell)
            StrmWrter.WriteLine("TEL        : " & POSTrans.sDebTel)
            StrmWrter.WriteLine("CLIENT REF : " & POSTrans.sDebRef & vbLf)
            StrmWrter.WriteLine("")
            StrmWrter.WriteLine("CASHIER: " & gsUserName)
            StrmWrter.WriteLine("------------------------------------------" & EscCmd & "E" & Chr(1))
            Return True

        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try
    End Function

    ''' <summary>
    ''' Writes the body and end of a debtor payment slip: the payment amount, tender lines, change,
    ''' the optional account balance, a transaction barcode, the configured message, the software
    ''' line, the feed lines and the cut. It returns True on success and False after showing an
    ''' error.
    ''' </summary>
    Private Function PrintDebtorPaymentRefundFooterForm1(StrmWrter As StreamWriter, SalesType As SalesTrans, POSTrans As POSFunct) As Boolean

        Try

            ' The enlarged PAYMENT line is printed only for DebPaym. Its amount is right-aligned
            ' in 16 characters like the sale totals.
            If SalesType = SalesTrans.DebPaym Then
                StrmWrter.WriteLine(EscCmd & Chr(33) & Chr(24) & "                  PAYMENT" & Space(16 - Len(Format(POSTrans.dGrandTotal, "Standard"))) & Format(POSTrans.dGrandTotal, "Standard") & EscCmd & Chr(33) & Chr(0))
            End If
            StrmWrter.WriteLine(EscCmd & Chr(69) & Chr(1))

            Dim dECount, dArrayPos As Single
            Dim dPTypeDescr As String
            Dim dAmt As Double
            dArrayPos = POSTrans.aPaymType.GetUpperBound(0)
            dECount = 0

            ' Unlike the sale footer, tender lines and CHANGE are printed here without checking
            ' dTendered, using the same skip-zero rule and label mapping.
            While dECount <= dArrayPos
                If POSTrans.aPaymType(dECount, 2) <> "" AndAlso POSTrans.aPaymType(dECount, 2) <> 0 Then
                    dPTypeDescr = POSTrans.aPaymType(dECount, 0)
                    dAmt = POSTrans.aPaymType(dECount, 2)


                    If dPTypeDescr = "CASH" Then dPTypeDescr = "CASH"
                    If dPTypeDescr = "CRCARD" Then dPTypeDescr = "CREDIT CARD"
                    If dPTypeDescr = "CHEQ" Then dPTypeDescr = "CHEQUE"
                    If dPTypeDescr = "DBCARD" Then dPTypeDescr = "DEBIT CARD"
                    StrmWrter.WriteLine(Space(25 - Len(dPTypeDescr)) & dPTypeDescr & Space(16 - Len(Format(dAmt, "Standard"))) & Format(dAmt, "Standard"))
                End If
                dECount = dECount + 1
            End While

            StrmWrter.WriteLine(Space(19) & "CHANGE" & Space(16 - Len(Format(POSTrans.dChange, "Standard"))) & Format(POSTrans.dChange, "Standard"))
            StrmWrter.WriteLine("")

            ' The latest debtor balance is printed only when sPrintDebBal is exactly "Y".
            If (POSTrans.sPrintDebBal = "Y") Then
                StrmWrter.WriteLine(EscCmd & Chr(69) & Chr(1))
                StrmWrter.WriteLine("ACCOUNT BALANCE : " & Format(POSTrans.dDebLatestBal, "Standard") & EscCmd & Chr(33) & Chr(0))
            End If
            StrmWrter.WriteLine()
            StrmWrter.WriteLine()
            ' Chr(97) with Chr(49) and Chr(48) are the characters "a", "1" and "0", so this
            ' barcode is wrapped the same way as the one in the sale footer.
            StrmWrter.WriteLine(EscCmd & Chr(97) & Chr(49) & ESCPrintBarCode(POSTrans.sTransNo, 80, 2, 0, 2) & EscCmd & Chr(97) & Chr(48))
            StrmWrter.WriteLine(EscCmd & "!" & Chr(0))
            If FRMPOS100.sDebPaymentMessg <> "" Then
                StrmWrter.WriteLine(FRMPOS100.sDebPaymentMessg)
            End If
            StrmWrter.WriteLine()
            StrmWrter.WriteLine(EscCmd & Chr(64) & EscCmd & "M" & Chr(1) & "Software: www.possoftware.example" & EscCmd & "!" & Chr(0))

            ' The same inclusive feed loop as in the sale footer runs before the cut, writing
            ' cut-off + 1 blank lines.
            iSlipLines = 0
            While iSlipLines <= FRMPOS100.iUserSlipLinesCutOff
                StrmWrter.WriteLine("")
                iSlipLines = iSlipLines + 1
            End While
            StrmWrter.WriteLine(Chr(29) & "VB")
            Return True

        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try
    End Function

    ''' <summary>
    ''' Builds one string holding the barcode setting commands followed by the barcode data. Each
    ''' numeric argument is sent as a single character code through Chr, so the values must be
    ''' within 0 to 255.
    ''' </summary>
    Private Function ESCPrintBarCode(BarCode As String, Height As Byte, Width As Byte, Font As Byte, Position As Byte) As String

        Dim sTxt As String = EscBarCodeCmd & "h" & Chr(Height)
        sTxt &= EscBarCodeCmd & "w" & Chr(Width)
        sTxt &= EscBarCodeCmd & "f" & Chr(Font)
        sTxt &= EscBarCodeCmd & "H" & Chr(Position)
        ' The barcode data ends with Chr(0), so a value containing Chr(0) would end the barcode
        ' early. The closing line feed follows the barcode command.
        sTxt &= EscBarCodeCmd & "k" & Chr(4) & BarCode & Chr(0)
        sTxt &= vbLf

        Return sTxt
    End Function

    ''' <summary>
    ''' Turns a logo setting into a stored-logo print command. "None" and any unrecognised value
    ''' return an empty string, which writes nothing.
    ''' </summary>
    Private Function ESCPrintLogo(SlipLogoInfo As String) As String

        Dim sSlipLogo As String = ""
        ' "Flash RAM n" maps to slot n - 1 in the class-level iSlipLogoRAMPos, so calling this
        ' also changes that field.
        Select Case SlipLogoInfo
            Case "None"
                Return sSlipLogo
            Case "Flash RAM 1"
                iSlipLogoRAMPos = 0
            Case "Flash RAM 2"
                iSlipLogoRAMPos = 1
            Case "Flash RAM 3"
                iSlipLogoRAMPos = 2
            Case "Flash RAM 4"
                iSlipLogoRAMPos = 3
            Case "Flash RAM 5"
                iSlipLogoRAMPos = 4
            Case Else
                Return sSlipLogo
        End Select

        ' The slot is added to 48, giving the character code of a digit. For example, "Flash RAM
        ' 3" sets the slot to 2 and sends Chr(50), the character "2". All other bytes in the
        ' sequence are fixed.
        sSlipLogo = EscCmd & Chr(&HA)
        sSlipLogo &= Chr(&H1D) &
            Chr(40) &
            Chr(76) &
            Chr(&H6) &
            Chr(0) &
            Chr(48) &
            Chr(69) &
            Chr(48) &
            Chr(48 + iSlipLogoRAMPos) &
            Chr(1) &
            Chr(1)

        Return sSlipLogo
    End Function


End Class
