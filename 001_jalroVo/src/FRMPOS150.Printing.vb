' Prints the till cash-up and related slips for FRMPOS150, using the cash-up settings held on
' FRMPOS100. For slip forms, PrintOut hands the data to an ESC/POS slip routine. For A4 and
' continuous forms, it builds two fixed-width text blocks: coinage by group, and payment types
' with user, system and difference columns. It then writes company data to an XML file and prints
' a Crystal Reports CASHUP report carrying those blocks, switching the Windows default printer
' around the print. PrintItemsSold and PrintStaffCashup follow the same prompt, copy and reprint
' pattern, but only for slip forms; the handlers close the form for end of day, open the drawer
' and run the coinage calculator.
Imports MySql.Data.MySqlClient
Imports MySql.Data
Imports System.IO
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class FRMPOS150
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when printing is switched off, declined or completed. A failed slip print
    ''' leaves through Exit Function, which returns the default False, and the Catch path also ends
    ''' with False after closing the form.
    ''' </summary>
    Private Function PrintOut() As Boolean
        Dim sBackupdirectory As DirectoryInfo
        Dim sCommand As New MySqlCommand
        Dim sDBCommand As String
        Dim sdbAdapter As New MySqlDataAdapter
        Dim sDataSet As New DataSet
        Dim sMyBackUp As MySqlConnection = New MySqlConnection

        Dim sCNAME, sCOUNT, sTOTAL As String
        Dim sSTR As String
        Dim sNUMSPACE, sNUMSPACE1 As Byte
        ' 99 is a sentinel meaning no coinage group has been read yet; the first counted row
        ' replaces it with its own group.
        Dim sBGRP As Byte = 99
        Dim sCGRP As Byte = 0
        Dim dTOTALS As Double = 0.0
        Dim dTOTAL As Double
        Dim sCURCURINT As Object = ""
        Dim sCURCURRET As Object = ""
        Dim iLoop1 As Integer
        Dim iLoop2 As Byte = 1
        Dim sPaymType As String
        Dim dCapt1, dCapt2, dDiffer, dCapt1Total, dCapt2Total As Double
        Dim iCopies As Integer = 1

        Try
            With FRMPOS100
                ' An interface of "None" switches cash-up printing off before any print mode is
                ' checked.
                If .sCashUpPrinterIntf = "None" Then
                    Return (True)
                End If

                sPrinter = .sCashUpPrinterIntf

                'Printer Interface - Windows Driver
                If .sCashUpPrint = "D" Then

                    ' Mode D prints to the printer recorded as the Windows default instead of the
                    ' configured interface.
                    sPrinter = gsDefaultPrinter

                End If

                ' Only modes A, R, S and D print, and any other mode falls through to Return True.
                ' R asks first, S lets the user choose the printer and copy count, and A and D
                ' print without asking.
                If .sCashUpPrint = "A" Or .sCashUpPrint = "R" Or .sCashUpPrint = "S" Or .sCashUpPrint = "D" Then

                    If .sCashUpPrint = "R" Then
                        If clsTopMostMessageBox.Show("Print cash-up ?", "PRINT REQUEST", MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) = Windows.Forms.DialogResult.No Then
                            Return (True)
                        End If
                    End If


                    If .sCashUpPrint = "S" Then
                        If PrintDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                            sPrinter = PrintDialog.PrinterSettings.PrinterName
                            ' Only mode S changes iCopies, and it multiplies with the
                            ' iCashUpCopies loop below, since each pass prints iCopies report
                            ' copies.
                            iCopies = PrintDialog.PrinterSettings.Copies
                        Else
                            Return (True)
                        End If
                    End If


                    ' Each pass prints a full set of copies, and the loop repeats only while
                    ' reprint is enabled and the user answers Yes.
                    Do

                        For iLoop2 = 1 To .iCashUpCopies

                            If Strings.Left(.sCashUpFormType, 4) = "Slip" Then
                                ' A False result from the slip routine ends PrintOut with False,
                                ' skipping the remaining copies and the reprint prompt.
                                If ESCDebTrans.ESCPOSTillCashUpSlipPrinter(.sCashUpFormType, sPrinter, POSTrans.iCashUpNo, POSTrans.iCashUpNo2, CDbl(txtFloatUser.Text), CDbl(txtFloatSys.Text), POSTrans.aPaymType, FRMPOS151.grdCoinage, FRMPOS153.grdTrans, POSTrans, dStockShortOverValue) = False Then
                                    Exit Function
                                End If
                            End If

                            If Strings.Left(.sCashUpFormType, 2) = "A4" Or Strings.Left(.sCashUpFormType, 10) = "Continuous" Then

                                ' The text blocks and totals are reset for each copy, so each
                                ' report is built from scratch rather than appended to the
                                ' previous copy's text.
                                sCURCURINT = ""
                                sCURCURRET = ""
                                dTOTAL = 0.0
                                dTOTALS = 0.0
                                sBGRP = 99
                                dCapt1Total = 0.0
                                dCapt2Total = 0.0

                                If FRMPOS151.grdCoinage.RowCount <> 0 Then

                                    For iLoop1 = 0 To FRMPOS151.grdCoinage.RowCount - 1
                                        sCNAME = FRMPOS151.grdCoinage.Item("CNAME", iLoop1).Value.ToString
                                        sCOUNT = CStr(FRMPOS151.grdCoinage.Item("COUNT", iLoop1).Value)
                                        sTOTAL = Format((FRMPOS151.grdCoinage.Item("TOTAL", iLoop1).Value), "Standard")
                                        sCGRP = CByte(FRMPOS151.grdCoinage.Item("GRP", iLoop1).Value.ToString)

                                        If sBGRP = 99 Then sBGRP = sCGRP

                                        ' When the group changes after rows with a nonzero
                                        ' subtotal, a rule and that subtotal are written before
                                        ' this row. For example, with groups 1, 1, 2, reading the
                                        ' third row writes the group-1 subtotal. A change with a
                                        ' zero subtotal only switches the group, so no empty
                                        ' subtotal block appears.
                                        If sBGRP <> sCGRP And dTOTALS <> 0 Then
                                            sBGRP = sCGRP
                                            sCURCURINT &= Space(42) & "------------" & vbCrLf
                                            ' Eleven spaces plus a 43-wide right-aligned field end
                                            ' at column 54, the same right edge as the rows and as
                                            ' the rule of 42 spaces plus 12 dashes.
                                            sCURCURINT &= "           " & Space(43 - Len(Format(dTOTALS, "Standard"))) & Format(dTOTALS, "Standard") & vbLf & vbCrLf
                                            dTOTALS = 0.0
                                        ElseIf sBGRP <> sCGRP And dTOTALS = 0 Then
                                            sBGRP = sCGRP

                                        End If


                                        ' Rows whose count is zero or not numeric are left out of
                                        ' both the text and the totals.
                                        If IsNumeric(sCOUNT) = True And sCOUNT <> "0" Then

                                            sSTR = Strings.Left(sCNAME, 17) : sSTR = sSTR.Trim
                                            dTOTAL += CDbl(sTOTAL)

                                            dTOTALS += CDbl(sTOTAL)

                                            sDBCommand = CStr(Len(sSTR))
                                            sNUMSPACE = CByte(Len(sCOUNT))
                                            sNUMSPACE1 = CByte(Len(sTOTAL))

                                            ' The name is padded to 19, the count is right-aligned
                                            ' in 15 and the amount in 20, making 54 characters.
                                            ' For example, name "R 10", count "3" and total
                                            ' "30.00" get 15, 14 and 15 spaces. Capping the name
                                            ' at 17 keeps its padding positive, but a count over
                                            ' 15 or an amount over 20 characters makes Space
                                            ' throw, which lands in the Catch.
                                            sSTR &= Space(19 - CDbl(sDBCommand))
                                            sCOUNT = Space(15 - sNUMSPACE) & sCOUNT
                                            sTOTAL = Space(20 - sNUMSPACE1) & sTOTAL


                                            sCURCURINT &= sSTR & sCOUNT & sTOTAL & vbCr

                                        End If

                                    Next iLoop1

                                    ' The last group's subtotal is written here, because a group
                                    ' break only writes the subtotal of the group before it.
                                    sCURCURINT &= Space(42) & "------------" & vbCrLf
                                    sCURCURINT &= "           " & Space(43 - Len(Format(dTOTALS, "Standard"))) & Format(dTOTALS, "Standard") & vbLf & vbCrLf
                                    sCURCURINT &= Space(42) & "------------" & vbCrLf

                                    ' The 14-character label plus a 40-wide field again ends at
                                    ' column 54.
                                    sCURCURINT &= "COINAGE  TOTAL" & Space(40 - Len(Format(dTOTAL, "Standard"))) & Format(dTOTAL, "Standard") & vbCrLf
                                    sCURCURINT &= Space(42) & "------------" & vbCrLf

                                End If

                                'PAYMENTS
                                iArrayCounter = 0
                                With Me
                                    ' Column 0 of each row is the payment code, column 1 is the
                                    ' system amount and column 2 is the user-captured amount,
                                    ' going by the totals labelled below. Rows with an empty code
                                    ' are skipped.
                                    For iArrayCounter = 0 To POSTrans.aPaymType.GetUpperBound(0)
                                        If POSTrans.aPaymType(iArrayCounter, 0) <> "" Then

                                            sPaymType = POSTrans.aPaymType(iArrayCounter, 0)
                                            dCapt2 = CDbl(POSTrans.aPaymType(iArrayCounter, 1))
                                            dCapt1 = CDbl(POSTrans.aPaymType(iArrayCounter, 2))
                                            dDiffer = dCapt1 - dCapt2
                                            dCapt1Total += dCapt1
                                            dCapt2Total += dCapt2

                                            If POSTrans.aPaymType(iArrayCounter, 0) = "CASH" Then
                                                sPaymType = "CASH"
                                            ElseIf POSTrans.aPaymType(iArrayCounter, 0) = "CRCARD" Then
                                                sPaymType = "CREDIT CARD"
                                            ElseIf POSTrans.aPaymType(iArrayCounter, 0) = "CHEQ" Then
                                                sPaymType = "CHEQUE"
                                            ElseIf POSTrans.aPaymType(iArrayCounter, 0) = "DBCARD" Then
                                                sPaymType = "DEBIT CARD"
                                            Else
                                                sPaymType = POSTrans.aPaymType(iArrayCounter, 0)
                                            End If

                                            ' The label is padded to 19, and the user, system and
                                            ' difference amounts are right-aligned to columns 35,
                                            ' 54 and 73. The difference is user minus system, so
                                            ' user 100.00 against system 90.00 prints 10.00. An
                                            ' unmapped code longer than 19 characters makes Space
                                            ' throw.
                                            sCURCURRET &= sPaymType & Space(19 - Len(sPaymType)) & Space(16 - Len(Format(dCapt1, "Standard"))) & Format(dCapt1, "Standard") & Space(19 - Len(Format(dCapt2, "Standard"))) & Format(dCapt2, "Standard") & Space(19 - Len(Format(dDiffer, "Standard"))) & Format(dDiffer, "Standard") & vbCrLf


                                        End If

                                    Next iArrayCounter
                                End With
                                sCURCURRET &= "-------------------------------------------------------------------------" & vbCrLf

                                ' A 15-character label plus a 58-wide field ends at column 73,
                                ' under the difference column. The 57-space rule with 16 dashes
                                ' and the SHORT/OVER line (10 plus 63) end there too.
                                sCURCURRET &= "TILL USER TOTAL" & Space(58 - Len(Format(dCapt1Total, "Standard"))) & Format(dCapt1Total, "Standard") & vbCrLf

                                sCURCURRET &= "SYSTEM    TOTAL" & Space(58 - Len(Format(dCapt2Total, "Standard"))) & Format(dCapt2Total, "Standard") & vbCrLf

                                sCURCURRET &= Space(57) & "----------------" & vbCrLf

                                ' The overall short/over is taken from the column totals, user
                                ' minus system. For example, user 250.00 against system 260.00
                                ' prints -10.00.
                                dDiffer = dCapt1Total - dCapt2Total

                                sCURCURRET &= "SHORT/OVER" & Space(63 - Len(Format(dDiffer, "Standard"))) & Format(dDiffer, "Standard") & vbCrLf

                                sCURCURRET &= vbLf


                                ' The float lines end at column 46 (16 plus 30, and 17 plus 29 for
                                ' the variance). A non-numeric float box makes CDbl throw, which
                                ' lands in the Catch.
                                sCURCURRET &= "   CASH-UP FLOAT" & Space(30 - Len(Format(CDbl(txtFloatUser.Text), "Standard"))) & Format(CDbl(txtFloatUser.Text), "Standard") & vbCrLf


                                sCURCURRET &= "   OPENING FLOAT" & Space(30 - Len(Format(CDbl(txtFloatSys.Text), "Standard"))) & Format(CDbl(txtFloatSys.Text), "Standard") & vbCrLf

                                ' The variance line appears only when the floats differ, and it is
                                ' the cash-up float minus the opening float.
                                If CDbl(txtFloatSys.Text) <> CDbl(txtFloatUser.Text) Then
                                    sCURCURRET &= "   FLOAT VARIANCE" & Space(29 - Len(Format(CDbl(txtFloatUser.Text) - CDbl(txtFloatSys.Text), "Standard"))) & Format(CDbl(txtFloatUser.Text) - CDbl(txtFloatSys.Text), "Standard") & vbCrLf
                                End If


                                sMyBackUp = New MySqlConnection(gsmySQLConnectString)

                                sMyBackUp.Open()

                                ' WriteXml fails if the folder is missing, so it is created first. The
                                ' forward slash names the same folder as WriteXml's path under Mono too.
                                sBackupdirectory = New DirectoryInfo("C:/TOUCHDATASET")
                                If sBackupdirectory.Exists = False Then
                                    sBackupdirectory.Create()
                                End If

                                ' The two queries fill the tables comast and coparam, and coparam
                                ' gets only the CO, VATREG and USESREPS columns.
                                sCommand = New MySqlCommand("SELECT * FROM COMAST ", sMyBackUp)
                                sdbAdapter.SelectCommand = sCommand
                                sdbAdapter.Fill(sDataSet, "comast")

                                sCommand = New MySqlCommand("SELECT CO,VATREG,USESREPS FROM COPARAM ", sMyBackUp)
                                sdbAdapter.SelectCommand = sCommand
                                sdbAdapter.Fill(sDataSet, "coparam")

                                ' The file is written with its schema so it carries its column
                                ' definitions. Clear then empties the rows, so the next copy's
                                ' Fill does not add duplicate rows to the same tables.
                                sDataSet.WriteXml("C:\TOUCHDATASET\Cashup.xml", XmlWriteMode.WriteSchema)
                                sDataSet.Clear()
                                sMyBackUp.Close()

                                ' The report is loaded again on every copy from the REPORTS folder
                                ' under gsCurrentPath.
                                rptTills.Load(gsCurrentPath + "\REPORTS\CASHUP.RPT")

                                ' The single quotes make each value a string literal in the
                                ' Crystal formula language.
                                rptTills.DataDefinition.FormulaFields("USER").Text = "'" & gsUserName & "'"
                                rptTills.DataDefinition.FormulaFields("TILL").Text = "'" & iTillNo.ToString & "'"
                                rptTills.DataDefinition.FormulaFields("CASHUPNO").Text = "'" & POSTrans.iCashUpNo.ToString & "'"
                                ' The two text objects must exist under these names in the report,
                                ' or Item throws.
                                CType(rptTills.ReportDefinition.ReportObjects.Item("COINAGE"), TextObject).Text = CStr(sCURCURINT)
                                CType(rptTills.ReportDefinition.ReportObjects.Item("PAYMTYPE"), TextObject).Text = CStr(sCURCURRET)
                                ' The target printer becomes the Windows default for the print,
                                ' and the saved default is restored afterwards. The Catch restores
                                ' it too, so a failed print does not leave it changed.
                                gbDefPrinterResult = gSetDefaultPrinter(sPrinter)
                                rptTills.PrintOptions.PrinterName = sPrinter
                                rptTills.PrintToPrinter(iCopies, False, 0, 0)

                                gbDefPrinterResult = gSetDefaultPrinter(gsDefaultPrinter)
                                ' DoEvents lets the form handle pending messages between copies.
                                System.Windows.Forms.Application.DoEvents()

                            End If

                        Next iLoop2

                        If .sCashUpReprint = "Y" Then
                            ' Any answer other than Yes ends the reprint loop.
                            If clsTopMostMessageBox.Show("Re-Print ?", "RE-PRINT REQUEST", MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) <> Windows.Forms.DialogResult.Yes Then
                                Exit Do
                            End If
                        Else
                            Exit Do
                        End If
                    Loop

                End If

            End With

            Return (True)

        Catch excpn As Exception

            ' The connection was created at declaration, so this Close has an object even when the
            ' failure happened before it was opened.
            sMyBackUp.Close()

            ' This error number shows the printer-not-found message, and any other error shows its
            ' own message. Both branches restore the default printer and close the form, and the
            ' function returns False.
            If Err.Number.ToString = "-2147483135" Then
                clsTopMostMessageBox.Show("Cannot print document as user specified printer not found in windows printer collection !!! Please contact the system administrator !!!", "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000)
                gbDefPrinterResult = gSetDefaultPrinter(gsDefaultPrinter)
                Me.Close()
            Else
                clsTopMostMessageBox.Show("Error: " & excpn.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                gbDefPrinterResult = gSetDefaultPrinter(gsDefaultPrinter)
                Me.Close()
            End If

        End Try

    End Function

    Private Sub btnEOD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEOD.Click
        ' The handler does nothing unless the button is both enabled and visible.
        If btnEOD.Enabled = False Or btnEOD.Visible = False Then Exit Sub
        ' End of day is stored as the sales transaction on FRMPOS100 before the form closes.
        FRMPOS100.iSalesTrans = SalesTrans.EndOfDay
        Me.Close()
    End Sub

    Private Sub btnOpenTill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenTill.Click

        ' With no drawer interface the button is just hidden. Otherwise it is hidden only when
        ' ESCPOSDrawer reports success, so a failed open leaves it visible for another try.
        If btnOpenTill.Visible = True Then
            If FRMPOS100.sDrawerIntf = "None" Then
                btnOpenTill.Visible = False
                Me.txtPaymAmnt1User.Focus()
            ElseIf FRMPOS101.ESCPOSTrans.ESCPOSDrawer(FRMPOS100.sDrawerIntf) = True Then
                btnOpenTill.Visible = False
                Me.txtPaymAmnt1User.Focus()
            End If
        End If

    End Sub

    Private Sub btnCoinageCalculator_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCoinageCalculator.Click

        If btnCoinageCalculator.Enabled = False Or btnCoinageCalculator.Visible = False Then Exit Sub

        ' The cash box is enabled and the button greyed only when txtBoxCash has been set.
        If txtBoxCash IsNot Nothing Then
            txtBoxCash.Enabled = True
            btnCoinageCalculator.BackColor = Color.LightGray
        End If
        FRMPOS151.ShowDialog()

        ' The KeyUp handler runs again with txtBoxCash as sender and Nothing as its event argument
        ' once the modal calculator closes, so that handler must accept a missing argument.
        Call txtPaymAmnt1User_KeyUp(txtBoxCash, Nothing)

    End Sub

    ''' <summary>
    ''' Unlike PrintOut, this has no "None" check and no mode D, and it prints only slip forms;
    ''' other form types run through the copy loop without printing. It returns False when the slip
    ''' routine fails or an exception is caught.
    ''' </summary>
    Private Function PrintItemsSold() As Boolean

        Dim iCopies As Byte

        Try
            With FRMPOS100

                sPrinter = .sCashUpPrinterIntf

                If .sCashUpPrint = "A" Or .sCashUpPrint = "R" Or .sCashUpPrint = "S" Then

                    If .sCashUpPrint = "R" Then
                        If clsTopMostMessageBox.Show("Print items sold ?", "PRINT REQUEST", MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) = Windows.Forms.DialogResult.No Then
                            Return (True)
                        End If
                    End If

                    If .sCashUpPrint = "S" Then
                        If PrintDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                            sPrinter = PrintDialog.PrinterSettings.PrinterName
                        Else
                            Return (True)
                        End If
                    End If

                    Do

                        ' iCopies is a Byte, so a copy count above 255 overflows the loop variable
                        ' and lands in the Catch.
                        For iCopies = 1 To .iCashUpCopies

                            If Strings.Left(.sCashUpFormType, 4) = "Slip" Then
                                If ESCDebTrans.ESCPOSItemsSoldPrinter(.sCashUpFormType, sPrinter, POSTrans) = False Then
                                    Exit Function
                                End If
                            End If

                        Next

                        If .sCashUpReprint = "Y" Then
                            If clsTopMostMessageBox.Show("Re-Print ?", "RE-PRINT REQUEST", MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) <> Windows.Forms.DialogResult.Yes Then
                                Exit Do
                            End If
                        Else
                            Exit Do
                        End If
                    Loop

                End If

            End With

            Return (True)

        Catch excpn As Exception
            clsTopMostMessageBox.Show("Error: " & excpn.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Me.Close()
        End Try

    End Function

    ''' <summary>
    ''' This follows the same pattern as PrintItemsSold, passing the staff code and name through to
    ''' the staff slip routine.
    ''' </summary>
    Private Function PrintStaffCashup(ByVal StaffCode As String, ByVal StaffName As String) As Boolean

        Dim iCopies As Byte

        Try
            With FRMPOS100

                sPrinter = .sCashUpPrinterIntf

                If .sCashUpPrint = "A" Or .sCashUpPrint = "R" Or .sCashUpPrint = "S" Then

                    If .sCashUpPrint = "R" Then
                        If clsTopMostMessageBox.Show("Print staff cash-up slip ?", "PRINT REQUEST", MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) = Windows.Forms.DialogResult.No Then
                            Return (True)
                        End If
                    End If

                    If .sCashUpPrint = "S" Then
                        If PrintDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                            sPrinter = PrintDialog.PrinterSettings.PrinterName
                        Else
                            Return (True)
                        End If
                    End If

                    Do

                        For iCopies = 1 To .iCashUpCopies

                            If Strings.Left(.sCashUpFormType, 4) = "Slip" Then
                                If ESCDebTrans.ESCPOSStaffCashupSlipPrinter(.sCashUpFormType, sPrinter, POSTrans, StaffCode, StaffName) = False Then
                                    Exit Function
                                End If
                            End If

                        Next

                        If .sCashUpReprint = "Y" Then
                            If clsTopMostMessageBox.Show("Re-Print ?", "RE-PRINT REQUEST", MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) <> Windows.Forms.DialogResult.Yes Then
                                Exit Do
                            End If
                        Else
                            Exit Do
                        End If
                    Loop

                End If

            End With

            Return (True)

        Catch excpn As Exception
            clsTopMostMessageBox.Show("Error: " & excpn.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Me.Close()
        End Try

    End Function


End Class
