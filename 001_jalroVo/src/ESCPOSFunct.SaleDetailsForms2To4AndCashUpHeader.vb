' Formats the sale lines and the till cash-up header of an ESC/POS receipt as text written to a
' StreamWriter, with printer escape sequences embedded in the strings. Each PrintSaleDetailsForm
' routine walks the sale grid row by row and reads the cells into strings. It caps and formats
' quantities and amounts, then passes them ByRef to a Line routine that pads them into fixed-width
' columns or blanks them for note-type rows before the row is written. Item quantities are added
' to the class field dItemTotal as a side effect. Errors are shown in a top-most message box, and
' the function then returns False.
Imports System.ComponentModel
Imports System.IO.Ports
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports DPUruNet
Imports jalroVo.POSFunct
Imports jalroVo.clsTopMostMessageBox
Imports System.IO

Partial Public Class ESCPOSFunct

    ''' <summary>
    ''' Writes each grid row as a description line, then a stock-code/quantity/total line and an
    ''' optional bold sales-rep line, then a blank spacer unless the row is a matrix row. Returns
    ''' True after the last row; any exception stops the loop.
    ''' </summary>
    Private Function PrintSaleDetailsForm2(ByVal StrmWrter As System.IO.StreamWriter, ByVal SalesType As SalesTrans, ByVal grdSale As DataGridView) As Boolean
        Dim I As Integer
        Dim Qty As String
        Dim Desc As String
        Dim TotalPrice As String
        Dim NonVAT As String = ""
        Dim sStockCode As String
        Dim bIsMatrix As Boolean
        Dim sRepCode As String
        Dim sRepName As String

        Try

            For I = 0 To grdSale.RowCount - 1
                sStockCode = grdSale.Item("CODE", I).Value.ToString
                Desc = grdSale.Item("DESCR1", I).Value.ToString
                sRepCode = grdSale.Item("REPC", I).Value.ToString
                sRepName = grdSale.Item("REPN", I).Value.ToString
                If grdSale.Item("MATRIX", I).Value.ToString = "True" Then
                    bIsMatrix = True
                Else
                    bIsMatrix = False
                End If

                ' Only merchandise rows with a positive quantity count toward dItemTotal, so
                ' service items, PROMDEAL lines and rows whose IDENTIFIER is not M are left out.
                ' The quantity is rounded to two decimals before it is added, and dItemTotal is
                ' only ever added to here, never reset.
                If grdSale.Item("QTY", I).Value > 0 And grdSale.Item("SERVITEM", I).Value = "N" And sStockCode <> "PROMDEAL" And grdSale.Item("IDENTIFIER", I).Value = "M" Then
                    dItemTotal = dItemTotal + Format(grdSale.Item("QTY", I).Value, "0.00")
                End If

                ' giQtyDecFormat picks 0 to 3 decimals for the printed quantity; any other value
                ' uses the Standard format, which gives thousands separators and two decimals.
                Select Case giQtyDecFormat
                    Case 0
                        Qty = Format(grdSale.Item("QTY", I).Value, "0")
                    Case 1
                        Qty = Format(grdSale.Item("QTY", I).Value, "0.0")
                    Case 2
                        Qty = Format(grdSale.Item("QTY", I).Value, "0.00")
                    Case 3
                        Qty = Format(grdSale.Item("QTY", I).Value, "0.000")
                    Case Else

                        Qty = Format(grdSale.Item("QTY", I).Value, "Standard")
                End Select

                ' Keeps the quantity within the six-character column. With three decimals, 123.456
                ' is seven characters and becomes 123, and 1234.75 exceeds 999.99 and becomes
                ' 1235.
                If CDbl(Qty) > 999.99 Or Len(Qty) > 6 Then Qty = Format(CDbl(Qty), "0")
                ' Standard gives two decimals with thousands separators, so 12345.67 prints as
                ' 12,345.67. Above 99999.99 the decimals are dropped so the value stays within the
                ' ten-character total column.
                TotalPrice = Format(grdSale.Item("TOTAL", I).Value, "Standard")
                If CDbl(TotalPrice) > 99999.99 Then TotalPrice = Format(CDbl(TotalPrice), "0")

                ' A zero tax rate is flagged with a trailing # only when gsChargeVAT is Y.
                If grdSale.Item("TAXPERCT", I).Value = 0 And gsChargeVAT = "Y" Then
                    NonVAT = "#"
                Else
                    NonVAT = ""
                End If

                ' Pads the fields ByRef and trims Desc to 39 characters. For note, MATRIX and kit
                ' rows it clears quantity, total and stock code, which makes the check below skip
                ' the detail line.
                LineSaleDetailsForm2(Qty, Desc, TotalPrice, NonVAT, sStockCode)

                StrmWrter.WriteLine(Desc)
                If sStockCode <> "" And Qty <> "" And TotalPrice <> "" Then
                    StrmWrter.WriteLine(sStockCode & Qty & TotalPrice)
                    If sRepCode <> "" And gsSalesReps = "L" Then
                        ' ESC E 1 turns on emphasis for the rep line, and the ESC ! 0 that follows
                        ' resets all print modes so later lines are not bold. The line is printed
                        ' only when gsSalesReps is L and the row carries a rep code.
                        StrmWrter.WriteLine(EscCmd & "E" & Chr(1) & "SALES REP : " & sRepCode & "/" & sRepName & EscCmd & Chr(33) & Chr(0))
                    End If
                End If
                ' Matrix rows get no spacer, so a matrix row runs straight into the next row.
                If bIsMatrix = False Then
                    StrmWrter.WriteLine("")
                End If
                bIsMatrix = False
            Next
            PrintSaleDetailsForm2 = True
        Catch ex As Exception
            ' Reports the exception message and Err.Number; the function then returns its default
            ' value, False.
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try
    End Function

    ''' <summary>
    ''' Same layout as Form2, plus a second description line from DESCR2 whenever that cell is not
    ''' empty; DESCR2 is not truncated.
    ''' </summary>
    Private Function PrintSaleDetailsForm3(ByVal StrmWrter As System.IO.StreamWriter, ByVal SalesType As SalesTrans, ByVal grdSale As DataGridView) As Boolean
        Dim I As Integer
        Dim Qty As String
        Dim Desc As String
        Dim TotalPrice As String
        Dim NonVAT As String = ""
        Dim sStockCode As String
        Dim bIsMatrix As Boolean
        Dim sRepCode As String
        Dim sRepName As String
        Dim sPart2 As String

        Try

            For I = 0 To grdSale.RowCount - 1
                sStockCode = grdSale.Item("CODE", I).Value.ToString
                Desc = grdSale.Item("DESCR1", I).Value.ToString
                sPart2 = grdSale.Item("DESCR2", I).Value.ToString
                sRepCode = grdSale.Item("REPC", I).Value.ToString
                sRepName = grdSale.Item("REPN", I).Value.ToString
                If grdSale.Item("MATRIX", I).Value.ToString = "True" Then
                    bIsMatrix = True
                Else
                    bIsMatrix = False
                End If

                If grdSale.Item("QTY", I).Value > 0 And grdSale.Item("SERVITEM", I).Value = "N" And sStockCode <> "PROMDEAL" And grdSale.Item("IDENTIFIER", I).Value = "M" Then
                    dItemTotal = dItemTotal + Format(grdSale.Item("QTY", I).Value, "0.00")
                End If

                Select Case giQtyDecFormat
                    Case 0
                        Qty = Format(grdSale.Item("QTY", I).Value, "0")
                    Case 1
                        Qty = Format(grdSale.Item("QTY", I).Value, "0.0")
                    Case 2
                        Qty = Format(grdSale.Item("QTY", I).Value, "0.00")
                    Case 3
                        Qty = Format(grdSale.Item("QTY", I).Value, "0.000")
                    Case Else

                        Qty = Format(grdSale.Item("QTY", I).Value, "Standard")
                End Select

                If CDbl(Qty) > 999.99 Or Len(Qty) > 6 Then Qty = Format(CDbl(Qty), "0")
                TotalPrice = Format(grdSale.Item("TOTAL", I).Value, "Standard")
                If CDbl(TotalPrice) > 99999.99 Then TotalPrice = Format(CDbl(TotalPrice), "0")

                If grdSale.Item("TAXPERCT", I).Value = 0 And gsChargeVAT = "Y" Then
                    NonVAT = "#"
                Else
                    NonVAT = ""
                End If

                ' Uses the Form2 padding, so the detail line has the same 42-character layout: 25
                ' for the code, 6 for the quantity, 10 for the total and 1 for the flag.
                LineSaleDetailsForm2(Qty, Desc, TotalPrice, NonVAT, sStockCode)

                StrmWrter.WriteLine(Desc)
                If sPart2 <> "" Then
                    StrmWrter.WriteLine(sPart2)
                End If
                If sStockCode <> "" And Qty <> "" And TotalPrice <> "" Then
                    StrmWrter.WriteLine(sStockCode & Qty & TotalPrice)
                    If sRepCode <> "" And gsSalesReps = "L" Then
                        StrmWrter.WriteLine(EscCmd & "E" & Chr(1) & "SALES REP : " & sRepCode & "/" & sRepName & EscCmd & Chr(33) & Chr(0))
                    End If
                End If
                If bIsMatrix = False Then
                    StrmWrter.WriteLine("")
                End If
                bIsMatrix = False
            Next
            PrintSaleDetailsForm3 = True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try
    End Function

    ''' <summary>
    ''' Prints a wider layout for each row: the description, an optional second description, the
    ''' stock code, a line with tax rate, quantity, unit price and total, an optional discount line,
    ''' bold boxes and sales-rep lines, and a dotted separator unless the row is a matrix row.
    ''' </summary>
    Private Function PrintSaleDetailsForm4(ByVal StrmWrter As System.IO.StreamWriter, ByVal SalesType As SalesTrans, ByVal grdSale As DataGridView) As Boolean
        Dim I As Integer
        Dim Qty As String
        Dim Desc As String
        Dim TotalPrice As String
        Dim NonVAT As String = ""
        Dim sStockCode As String
        Dim bIsMatrix As Boolean
        Dim sRepCode As String
        Dim sRepName As String
        Dim sPart2 As String
        Dim sTaxRate As String
        Dim sSellPrice As String
        Dim sDiscType As String
        Dim sDiscVal As String
        Dim sBoxes As String

        Try

            For I = 0 To grdSale.RowCount - 1
                sStockCode = grdSale.Item("CODE", I).Value.ToString
                Desc = grdSale.Item("DESCR1", I).Value.ToString
                sPart2 = grdSale.Item("DESCR2", I).Value.ToString
                sRepCode = grdSale.Item("REPC", I).Value.ToString
                sRepName = grdSale.Item("REPN", I).Value.ToString
                ' The tax rate is kept as text with a % appended, so 15 becomes 15%, and it fills
                ' the five-character column.
                sTaxRate = grdSale.Item("TAXPERCT", I).Value.ToString & "%"
                sBoxes = grdSale.Item("BOXES", I).Value.ToString
                If grdSale.Item("MATRIX", I).Value.ToString = "True" Then
                    bIsMatrix = True
                Else
                    bIsMatrix = False
                End If

                sSellPrice = Format(grdSale.Item("UPRICE", I).Value, "Standard")
                ' Large unit prices lose the thousands separators but keep two decimals, so
                ' 123456.7 becomes 123456.70.
                If CDbl(sSellPrice) > 99999.99 Then sSellPrice = Format(CDbl(sSellPrice), "0.00")

                sDiscType = grdSale.Item("DISCTYPE", I).Value.ToString
                sDiscVal = grdSale.Item("DISCVAL", I).Value.ToString
                If grdSale.Item("QTY", I).Value > 0 And grdSale.Item("SERVITEM", I).Value = "N" And sStockCode <> "PROMDEAL" And grdSale.Item("IDENTIFIER", I).Value = "M" Then
                    dItemTotal = dItemTotal + Format(grdSale.Item("QTY", I).Value, "0.00")
                End If

                Select Case giQtyDecFormat
                    Case 0
                        Qty = Format(grdSale.Item("QTY", I).Value, "0")
                    Case 1
                        Qty = Format(grdSale.Item("QTY", I).Value, "0.0")
                    Case 2
                        Qty = Format(grdSale.Item("QTY", I).Value, "0.00")
                    Case 3
                        Qty = Format(grdSale.Item("QTY", I).Value, "0.000")
                    Case Else

                        Qty = Format(grdSale.Item("QTY", I).Value, "Standard")
                End Select

                ' Only values above 9999.99 are rounded to whole numbers here. Unlike Forms 2 and
                ' 3 there is no length check, because the quantity column is ten characters wide.
                If CDbl(Qty) > 9999.99 Then Qty = Format(CDbl(Qty), "0")
                TotalPrice = Format(grdSale.Item("TOTAL", I).Value, "Standard")
                If CDbl(TotalPrice) > 99999.99 Then TotalPrice = Format(CDbl(TotalPrice), "0.00")

                If grdSale.Item("TAXPERCT", I).Value = 0 And gsChargeVAT = "Y" Then
                    NonVAT = "#"
                Else
                    NonVAT = ""
                End If

                'Calculate discount
                If sDiscType = "P" Then
                    ' For type P, DISCVAL is a percentage of the unit price and becomes a per-unit
                    ' amount: 10 at a price of 25.00 gives 2.5.
                    If sSellPrice = "0" Then
                        sDiscVal = 0
                    Else
                        sDiscVal = CDbl(sDiscVal) / 100 * CDbl(sSellPrice)
                    End If
                End If

                ' The per-unit discount is multiplied by the quantity to cover the whole line, so
                ' 2.5 for 3 units prints as 7.50. Any DISCVAL that is not type P is therefore
                ' taken as a per-unit amount. This step uses Qty before PROMDEAL blanking, which
                ' happens later in LineSaleDetailsForm4.
                sDiscVal = Format(CDbl(sDiscVal) * CDbl(Qty), "Standard")

                If CDbl(sDiscVal) > 99999.99 Then sDiscVal = Format(CDbl(sDiscVal), "0.00")

                ' StockCode is passed ByVal here, so the caller's sStockCode stays set for note
                ' rows. The detail block below is still skipped for those rows because Qty comes
                ' back empty.
                LineSaleDetailsForm4(Qty, sTaxRate, TotalPrice, NonVAT, sDiscVal, sStockCode, sSellPrice)

                StrmWrter.WriteLine(Desc)
                If sPart2 <> "" Then
                    StrmWrter.WriteLine(sPart2)
                End If
                If sStockCode <> "" And Qty <> "" And TotalPrice <> "" Then
                    StrmWrter.WriteLine("Stock Code : " & sStockCode)

                    StrmWrter.WriteLine(sTaxRate & Qty & " x " & sSellPrice & TotalPrice)
                    ' LineSaleDetailsForm4 returns an empty string for a zero discount, so this
                    ' line appears only when a discount applies.
                    If sDiscVal <> "" Then
                        StrmWrter.WriteLine(sDiscVal)
                    End If

                    ' BOXES is compared as text, so only the exact string 0 suppresses the line.
                    If sBoxes <> "0" Then
                        StrmWrter.WriteLine(EscCmd & "E" & Chr(1) & "BOXES : " & sBoxes & EscCmd & Chr(33) & Chr(0))
                    End If
                    If sRepCode <> "" And gsSalesReps = "L" Then
                        StrmWrter.WriteLine(EscCmd & "E" & Chr(1) & "SALES REP : " & sRepCode & "/" & sRepName & EscCmd & Chr(33) & Chr(0))
                    End If
                End If
                If bIsMatrix = False Then
                    StrmWrter.WriteLine(".........................................")
                End If
                bIsMatrix = False
            Next
            PrintSaleDetailsForm4 = True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try
    End Function

    ''' <summary>
    ''' Standard layout pads description, quantity and total into 25, 6 and 10 characters, plus the
    ''' VAT flag. Note codes and MATRIX instead get the description wrapped in asterisks, with empty
    ''' quantity and total. Codes are compared as strings, so NOTES5 and NOTES10 both fall in the
    ''' NOTES0 to NOTES99 range.
    ''' </summary>
    Private Sub LineSaleDetailsStandardForm(ByRef Qty As String, ByRef Description As String, ByRef TotalPrice As String, ByVal NonVAT As String, ByVal StockCode As String)
        If (StockCode >= "NOTES0" And StockCode <= "NOTES99") Or (StockCode = "MATRIX") Then
            Description = Microsoft.VisualBasic.Left(Description, 39)
            Description = "*" & Description & "*"
            TotalPrice = ""
            Qty = ""
        Else
            Description = Microsoft.VisualBasic.Left(Description, 24)
            Dim DescLen As Byte = Len(Description)
            Dim QtyLen As Byte = Len(Qty)
            Dim TotalLen As Byte = Len(TotalPrice)
            ' Space raises an exception for a negative count, so each field must already fit its
            ' width; cutting the description to 24 above leaves at least one space.
            Description = Description & Space(25 - DescLen)
            Qty = Space(6 - QtyLen) & Qty
            TotalPrice = Space(10 - TotalLen) & TotalPrice & NonVAT
        End If
    End Sub

    ''' <summary>
    ''' Form2/3 padding pads the stock code, not the description, to 25 so that it leads the detail
    ''' line. KITDCK and KITROLL are treated like notes, and their stock code is blanked as well.
    ''' </summary>
    Private Sub LineSaleDetailsForm2(ByRef Qty As String, ByRef Description As String, ByRef TotalPrice As String, ByVal NonVAT As String, ByRef StockCode As String)
        If (StockCode >= "NOTES0" And StockCode <= "NOTES99") Or (StockCode = "MATRIX") Or (StockCode = "KITDCK") Or (StockCode = "KITROLL") Then
            Description = Microsoft.VisualBasic.Left(Description, 39)
            Description = "*" & Description & "*"
            TotalPrice = ""
            Qty = ""
            StockCode = ""
        Else
            ' PROMDEAL lines print no quantity. After padding, however, Qty becomes six spaces
            ' rather than empty, so the caller still prints the code and total.
            If StockCode = "PROMDEAL" Then
                Qty = ""
            End If
            Description = Microsoft.VisualBasic.Left(Description, 39)
            Dim StockLen As Byte = Len(StockCode)
            Dim QtyLen As Byte = Len(Qty)
            Dim TotalLen As Byte = Len(TotalPrice)
            StockCode = StockCode & Space(25 - StockLen)
            Qty = Space(6 - QtyLen) & Qty
            TotalPrice = Space(10 - TotalLen) & TotalPrice & NonVAT
        End If
    End Sub

    ''' <summary>
    ''' Form4 padding left-aligns the tax rate and unit price, right-aligns the quantity and total,
    ''' and turns the discount into either a labelled string or an empty one. Note-like rows get
    ''' every column cleared.
    ''' </summary>
    Private Sub LineSaleDetailsForm4(ByRef Qty As String, ByRef VatPerct As String, ByRef TotalPrice As String, ByVal NonVAT As String, ByRef Discount As String, ByVal StockCode As String, ByRef SellPrice As String)
        If (StockCode >= "NOTES0" And StockCode <= "NOTES99") Or (StockCode = "MATRIX") Or (StockCode = "KITDCK") Or (StockCode = "KITROLL") Then
            VatPerct = ""
            TotalPrice = ""
            Qty = ""
            StockCode = ""
            SellPrice = ""
            Discount = ""
        Else
            If StockCode = "PROMDEAL" Then
                Qty = ""
            End If
            Dim VatLen As Byte = Len(VatPerct)
            Dim QtyLen As Byte = Len(Qty)
            Dim TotalLen As Byte = Len(TotalPrice)
            Dim SellPriceLen As Byte = Len(SellPrice)
            Dim DiscountLen As Byte = Len(Discount)
            VatPerct = VatPerct & Space(5 - VatLen)
            Qty = Space(10 - QtyLen) & Qty
            SellPrice = SellPrice & Space(11 - SellPriceLen)
            ' Discount is a formatted string here; comparing it with 0 converts it to a number, so
            ' 0.00 counts as zero.
            If Discount = 0 Then
                Discount = ""
            Else
                Discount = "Discount : " & Discount
            End If
            TotalPrice = Space(12 - TotalLen) & TotalPrice & NonVAT
        End If
    End Sub


    ''' <summary>
    ''' Writes the cash-up report heading: it initialises the printer, prints a large title, one or
    ''' two cash-up numbers, the user, the till, the company name and address, then the current date
    ''' and time. Returns True on success, or False after showing any error.
    ''' </summary>
    Private Function PrintTillCashUpHeaderStandardForm(ByVal StrmWrter As System.IO.StreamWriter, ByVal CashUpNo As Single, ByVal CashUpNo2 As Single, ByVal POSTrans As POSFunct) As Boolean
        Try

            ' ESC @ resets the printer first. The space right after the first ESC ! is taken as
            ' the print-mode byte for the title rather than printed, and ESC ! 0 then returns to
            ' normal text.
            StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "!" & " *- TILL CASH-UP  -*" & EscCmd & "!" & Chr(0) & vbLf)

            If CashUpNo <> 0 Then
                ' Each cash-up number is printed only when it is non-zero, so one, two or neither
                ' line can appear.
                StrmWrter.WriteLine(EscCmd & "E" & Chr(1) & "CASH-UP NUMBER : " & CashUpNo.ToString)
            End If

            If CashUpNo2 <> 0 Then
                StrmWrter.WriteLine(EscCmd & "E" & Chr(1) & "CASH-UP NUMBER : " & CashUpNo2.ToString)
            End If

            StrmWrter.WriteLine("")
            StrmWrter.WriteLine(EscCmd & "E" & Chr(1) & "USER: " & gsUserName)
            StrmWrter.WriteLine("TILL: " & giTillNo.ToString & vbLf)

            ' The ESC ! 0 after the company name clears the emphasis turned on by the earlier ESC
            ' E 1 lines, so the address lines print plain.
            StrmWrter.WriteLine(gsSYSCoName & EscCmd & "!" & Chr(0))
            ' Blank address lines are skipped after trimming, but non-blank ones are written
            ' untrimmed.
            If gsSYSCoAddress1.Trim <> "" Then
                StrmWrter.WriteLine(gsSYSCoAddress1)
            End If
            If gsSYSCoAddress2.Trim <> "" Then
                StrmWrter.WriteLine(gsSYSCoAddress2)
            End If
            If gsSYSCoAddress3.Trim <> "" Then
                StrmWrter.WriteLine(gsSYSCoAddress3)
            End If
            StrmWrter.WriteLine("")
            ' The date prints as a two-digit day, full month name and four-digit year, followed by
            ' 12-hour time with an AM/PM designator, using the current culture.
            StrmWrter.WriteLine(Format(Now, "dd MMMM, yyyy   h:mm tt"))
            PrintTillCashUpHeaderStandardForm = True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try
    End Function

End Class
