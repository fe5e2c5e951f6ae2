' Prints a totals report built from the form's sundry grid and line items. It also prints a
' journal and handles three buttons. PrintReport takes the printer and mode from the setup printer
' type, and may confirm with the user or show a print dialog first. For each copy and each repeat
' the user asks for, it builds two fixed-width text blocks, writes today's sundry rows from MySQL
' to an XML file, fills the report's formula fields and text objects, and prints. Around each
' print the system default printer is switched to the chosen one and then back to SettingText61,
' which also happens on error.
Imports MySql.Data.MySqlClient

Partial Public NotInheritable Class ReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False only when CheckPrinter fails or an exception is caught, since the Catch path
    ''' ends without a Return. Every other path, including cancelling, returns True.
    ''' </summary>
    Private Function PrintReport() As Boolean
        'Returns true if should close form

        Dim pDailySalesTotal, pDailyCategoryTotal, pDailyGroupTotal As Double
        Dim pMorningSaleTotal, pNewsSaleTotal As Double
        Dim pType As MainForm3
        Dim pSQLCommand As New MySqlCommand()
        Dim pSQLAdapter As New MySqlDataAdapter()
        Dim pDataSet As New DataSet()
        Dim pSQLConnection As New MySqlConnection()
        ' 99 is a sentinel meaning "no category seen yet", so the first sundry row adopts its own
        ' category instead of triggering a group break.
        Dim pPreviousCategory As Byte = 99
        Dim pCategory As Byte = 0
        Dim pSaleGrandCategoryTotal As Double = 0
        Dim pFormatStringGroups As String = String.Empty
        Dim lngIndex As Integer
        Dim pSubCategoryName As String
        Dim pSubCategoryTotal As Double
        Dim pFormatStringSubTotals As String = String.Empty
        Dim pOrdinalCopy As Byte = 1
        ' Stays 1 unless the ASK dialog supplies a copy count; it is passed to PrintToPrinter on
        ' every pass of the copy loop.
        Dim pCopies As Integer = 1

        Try
            pType = AppContext.Current.GetSetupPrinterType()
            ' With no printer name configured, nothing is printed and the caller closes the form.
            If pType.SessionText039 = "" Then Return True

            PrinterName = pType.SessionText039
            ' In one mode the configured printer is replaced by SettingText61, which is also the
            ' printer restored as default after printing.
            If pType.SessionText038 = CallerInspector.GetText(-599065014) Then
                PrinterName = AppConfig.SettingText61
            End If

            ' Any mode outside these four skips printing entirely and falls through to return
            ' True.
            If pType.SessionText038 = CallerInspector.GetText(-599067535) Or pType.SessionText038 = CallerInspector.GetText(-599101888) Or pType.SessionText038 = "ASK" Or pType.SessionText038 = CallerInspector.GetText(-599065014) Then
                'Make sure user still wants to print
                If pType.SessionText038 = CallerInspector.GetText(-599101888) AndAlso TimedMessageBox.ShowTimedMessageBox(CallerInspector.GetText(-599032553), CallerInspector.GetText(-599067573), MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) = DialogResult.No Then
                    Return True
                End If

                If pType.SessionText038 = "ASK" Then
                    ' ASK takes both the printer and the copy count from the dialog; cancelling
                    ' the dialog closes the form without printing.
                    If Me.PrintDialog.ShowDialog(Me) = DialogResult.OK Then
                        PrinterName = Me.PrintDialog.PrinterSettings.PrinterName
                        pCopies = Me.PrintDialog.PrinterSettings.Copies
                    Else
                        Return True
                    End If
                End If

                ' The outer loop repeats the whole print run while SessionText037 is "Yes" and the
                ' user answers Yes. The inner loop runs SessionCode005 times, so a value of 0
                ' prints nothing. Each pass prints pCopies copies, giving SessionCode005 × pCopies
                ' per run.
                Do
                    For pOrdinalCopy = 1 To pType.SessionCode005
                        'Get the printer reference desired and stop if we had a prob getting it
                        If Strings.Left(pType.SessionText040, 4) = CallerInspector.GetText(-599067585) AndAlso Not PrintRouter.CheckPrinter(pType.SessionText040, PrinterName, CSng(Grid.SequenceNumber), CSng(Grid.CurrentNumber), CDbl(Me.InputBox18.Text), CDbl(Me.InputBox22.Text), Grid.LineItems, AppContext.Current.GetSundryForm().SundryGrid, AppContext.Current.GetSalesForm().ResultsGrid, Grid, Balance) Then
                            Return False
                        End If

                        If Strings.Left(pType.SessionText040, 2) = CallerInspector.GetText(-599067876) Or Strings.Left(pType.SessionText040, 10) = "FILE EMAIL" Then
                            Dim Str1 As String
                            Dim Str2 As String
                            Dim Str3 As String

                            ' Totals and text blocks are reset on every pass, because the copy and
                            ' repeat loops would otherwise accumulate amounts from the previous
                            ' print.
                            pDailySalesTotal = 0
                            pMorningSaleTotal = 0
                            pNewsSaleTotal = 0
                            pSaleGrandCategoryTotal = 0
                            pPreviousCategory = 99
                            pFormatStringGroups = String.Empty
                            pFormatStringSubTotals = String.Empty

                            ' An empty sundry grid produces no sundry block at all, not even the
                            ' turnover line.
                            If AppContext.Current.GetSundryForm().SundryGrid.RowCount <> 0 Then
                                For lngIndex = 0 To AppContext.Current.GetSundryForm().SundryGrid.RowCount - 1
                                    Str1 = AppContext.Current.GetSundryForm().SundryGrid.Item(CallerInspector.GetText(-599120019), lngIndex).Value.ToString()
                                    Str2 = CStr(AppContext.Current.GetSundryForm().SundryGrid.Item(CallerInspector.GetText(-599120039), lngIndex).Value)
                                    Str3 = Format(AppContext.Current.GetSundryForm().SundryGrid.Item(CallerInspector.GetText(-599107040), lngIndex).Value, "##,##0.00")
                                    ' The category column is converted through its string form
                                    ' into a Byte.
                                    pCategory = AppContext.Current.GetSundryForm().SundryGrid.Item(CallerInspector.GetText(-599120043), lngIndex).Value.ToString()

                                    If pPreviousCategory = 99 Then
                                        pPreviousCategory = pCategory
                                    End If

                                    ' A category change closes the previous group with a dotted
                                    ' separator and its subtotal, but only if that subtotal is
                                    ' nonzero. A group that summed to zero is switched silently
                                    ' and prints no subtotal line.
                                    If pPreviousCategory <> pCategory And pSaleGrandCategoryTotal <> 0 Then
                                        pPreviousCategory = pCategory
                                        pFormatStringGroups = pFormatStringGroups & Space(42) & "." & vbCr
                                        ' The amount is right-aligned so it ends at column 53. For
                                        ' example, 1,234.50 is 8 characters, so 35 spaces follow
                                        ' the 10-character label, then " Total" is appended.
                                        pFormatStringGroups = pFormatStringGroups & "DrawerNo: " & Space(43 - Len(Format(pSaleGrandCategoryTotal, "##,##0.00"))) & Format(pSaleGrandCategoryTotal, "##,##0.00") & " Total" & vbCr
                                        pSaleGrandCategoryTotal = 0
                                    ElseIf pPreviousCategory <> pCategory And pSaleGrandCategoryTotal = 0 Then
                                        pPreviousCategory = pCategory
                                    End If

                                    ' Rows whose quantity is non-numeric or exactly "0" add
                                    ' nothing to any total and print no line, though they still
                                    ' take part in group-break detection above.
                                    If IsNumeric(Str2) And Str2 <> "0" Then
                                        Str1 = Strings.Left(Str1, 17).Trim
                                        pDailySalesTotal = pDailySalesTotal + CDbl(Str3)

                                        pSaleGrandCategoryTotal = pSaleGrandCategoryTotal + CDbl(Str3)
                                        ' Str holds the trimmed name length as text and is used
                                        ' numerically on the padding line below.
                                        Dim Str As String = Len(Str1)
                                        Dim sSize As Byte
                                        Dim sSize2 As Byte
                                        sSize = Len(Str2)
                                        sSize2 = Len(Str3)
                                        ' Columns are 19 for the name (cut to 17), 15 for the
                                        ' right-aligned quantity and 20 for the right-aligned
                                        ' amount, a 54-character line. A quantity over 15
                                        ' characters or an amount over 20 gives Space a negative
                                        ' count, which throws into the Catch.
                                        Str1 = Str1 & Space(19 - Str)
                                        Str2 = Space(15 - sSize) & Str2
                                        Str3 = Space(20 - sSize2) & Str3

                                        pFormatStringGroups = pFormatStringGroups & Str1 & Str2 & Str3 & vbCr
                                    End If
                                Next

                                ' The last group never meets a category change inside the loop, so
                                ' its subtotal is emitted here, followed by the grand total of all
                                ' counted rows.
                                pFormatStringGroups = pFormatStringGroups & Space(42) & "." & vbCr
                                pFormatStringGroups = pFormatStringGroups & "DrawerNo: " & Space(43 - Len(Format(pSaleGrandCategoryTotal, "##,##0.00"))) & Format(pSaleGrandCategoryTotal, "##,##0.00") & " Total" & vbCr

                                pFormatStringGroups = pFormatStringGroups & Space(42) & "." & vbCr
                                pFormatStringGroups = pFormatStringGroups & "TOTAL TURNOVER: " & Space(40 - Len(Format(pDailySalesTotal, "##,##0.00"))) & Format(pDailySalesTotal, "##,##0.00") & vbCr

                                pFormatStringGroups = pFormatStringGroups & Space(42) & "." & vbCr
                            End If

                            ' Each LineItems row holds a name, a sub total and a category total.
                            ' Rows with an empty name are skipped.
                            For _rowIndex = 0 To Grid.LineItems.GetUpperBound(0)
                                If Grid.LineItems(_rowIndex, 0) <> String.Empty Then
                                    pSubCategoryName = Grid.LineItems(_rowIndex, 0)
                                    pSubCategoryTotal = Grid.LineItems(_rowIndex, 1)
                                    pDailyCategoryTotal = Grid.LineItems(_rowIndex, 2)

                                    ' The third column is category total minus sub total. For
                                    ' example, 500 and 120 print 380.00.
                                    pDailyGroupTotal = pDailyCategoryTotal - pSubCategoryTotal

                                    ' Morning sale sums the category totals and news sale sums the
                                    ' sub totals, so their difference below equals the sum of the
                                    ' per-row third column.
                                    pMorningSaleTotal = pMorningSaleTotal + pDailyCategoryTotal
                                    pNewsSaleTotal = pNewsSaleTotal + pSubCategoryTotal

                                    ' Only "Slip" and one other name are relabelled; every other
                                    ' name prints as stored.
                                    Select Case Grid.LineItems(_rowIndex, 0)
                                        Case "Gang 12 Clover" : pSubCategoryName = "Gang 12 Clover"
                                        Case "Slip" : pSubCategoryName = "Gang Anniversary Slips"
                                        Case "Unstamped" : pSubCategoryName = "Unstamped"
                                        Case CallerInspector.GetText(-599105799) : pSubCategoryName = CallerInspector.GetText(-599105804)
                                        Case Else : pSubCategoryName = Grid.LineItems(_rowIndex, 0)
                                    End Select

                                    'Amount
                                    pFormatStringSubTotals = pFormatStringSubTotals & pSubCategoryName & Space(Math.Max(0, 19 - Len(pSubCategoryName))) & Space(16 - Len(Format(pDailyCategoryTotal, "##,##0.00"))) & Format(pDailyCategoryTotal, "##,##0.00") & Space(19 - Len(Format(pSubCategoryTotal, "##,##0.00"))) & Format(pSubCategoryTotal, "##,##0.00") & Space(19 - Len(Format(pDailyGroupTotal, "##,##0.00"))) & Format(pDailyGroupTotal, "##,##0.00") & vbCr
                                End If
                            Next
                            pFormatStringSubTotals = pFormatStringSubTotals & "______________________" & vbCr

                            pFormatStringSubTotals = pFormatStringSubTotals & "MORNING SALE:" & Space(58 - Len(Format(pMorningSaleTotal, "##,##0.00"))) & Format(pMorningSaleTotal, "##,##0.00") & vbCr
                            pFormatStringSubTotals = pFormatStringSubTotals & "Actual News Sale:" & Space(58 - Len(Format(pNewsSaleTotal, "##,##0.00"))) & Format(pNewsSaleTotal, "##,##0.00") & vbCr
                            pFormatStringSubTotals = pFormatStringSubTotals & Space(57) & "___________" & vbCr

                            ' For example, a morning sale of 500 and a news sale of 120 print
                            ' 380.00 here.
                            Dim pTotalExGang As Double = pMorningSaleTotal - pNewsSaleTotal
                            pFormatStringSubTotals = pFormatStringSubTotals & vbCr & "----------- TOTAL EX GANG SALE:" & Space(63 - Len(Format(pTotalExGang, "##,##0.00"))) & Format(pTotalExGang, "##,##0.00") & vbCr

                            pFormatStringSubTotals = pFormatStringSubTotals & vbCr & vbCr
                            ' InputBox18 is the cash total and InputBox22 the draw total.
                            ' Non-numeric text in either makes CDbl throw into the Catch.
                            pFormatStringSubTotals = pFormatStringSubTotals & "Cash Total: " & Space(30 - Len(Format(CDbl(Me.InputBox18.Text), "##,##0.00"))) & Format(CDbl(Me.InputBox18.Text), "##,##0.00") & vbCr

                            pFormatStringSubTotals = pFormatStringSubTotals & "Draw Total: " & Space(30 - Len(Format(CDbl(Me.InputBox22.Text), "##,##0.00"))) & Format(CDbl(Me.InputBox22.Text), "##,##0.00") & vbCr

                            ' The difference is cash minus draw and prints only when they differ.
                            ' For example, 1,000 cash and 980 draw print 20.00, and a shortfall
                            ' prints as a negative amount.
                            If CDbl(Me.InputBox22.Text) <> CDbl(Me.InputBox18.Text) Then
                                pFormatStringSubTotals = pFormatStringSubTotals & "CASH DIF: " & Space(29 - Len(Format(CDbl(Me.InputBox18.Text) - CDbl(Me.InputBox22.Text), "##,##0.00"))) & Format(CDbl(Me.InputBox18.Text) - CDbl(Me.InputBox22.Text), "##,##0.00") & vbCr
                            End If

                            'Create and call connection
                            pSQLConnection = New MySqlConnection(AppConfig.ConnectionString)

                            ' A new connection is opened on every pass, and only the one held at
                            ' exit is disposed in the outer Finally.
                            pSQLConnection.Open()

                            'Build output dataset folder
                            Dim DirInfo As System.IO.DirectoryInfo
                            DirInfo = New System.IO.DirectoryInfo("C:\ProgramData\DalriTix\Fintill")

                            ' WriteXml below needs the folder to exist, so it is created on first
                            ' use.
                            If Not (DirInfo.Exists) Then
                                DirInfo.Create()
                            End If

                            'create the data adapter
                            pSQLCommand = New MySqlCommand("SELECT brnIndex,Sun_Date,Concat(Left(SundryInfo,29),'.....')  AS Payment,payvalue AS 'Y - Amount', DrawerNumber as 'Drawer No' FROM touchbase.sundry where Curdate()=sun_date and touchbase.sundry.Cash_UpDown=1 and SundryInfo not like '%12 Clover%' ORDER BY DrawerNumber Desc", pSQLConnection)
                            pSQLAdapter.SelectCommand = pSQLCommand

                            ' Both tables go into one dataset so a single XML file carries both,
                            ' with its schema.
                            pSQLAdapter.Fill(pDataSet, "Sundry_Selected")

                            pSQLCommand = New MySqlCommand("SELECT brnIndex,SundryInfo, Payvalue FROM touchbase.sundry where Curdate()=sun_date and sundryInfo like '%Gang 12 Clover%'", pSQLConnection)
                            pSQLAdapter.SelectCommand = pSQLCommand

                            pSQLAdapter.Fill(pDataSet, "Gang_Selected")

                            'Dump to xml
                            pDataSet.WriteXml("C:\ProgramData\DalriTix\Fintill\Sundrydetail.xml", XmlWriteMode.WriteSchema)

                            'release the dataset
                            pDataSet.Clear()

                            'Close connection
                            pSQLConnection.Close()

                            'report stuff
                            Me.Report.Load(AppConfig.SettingText57 + "\CashedUp_Total.rpt")
                            ' Values are wrapped in double quotes so each formula field receives a
                            ' string literal.
                            Me.Report.DataDefinition.FormulaFields.Item("SalesNumber").Text = ControlChars.Quote + AppConfig.SettingText18 + ControlChars.Quote
                            Me.Report.DataDefinition.FormulaFields.Item("Today").Text = ControlChars.Quote + Amount.ToString + ControlChars.Quote
                            Me.Report.DataDefinition.FormulaFields.Item("TodaysDate").Text = ControlChars.Quote + Grid.SequenceNumber.ToString + ControlChars.Quote

                            ' The two preformatted blocks are dropped into text objects as they
                            ' are, so their alignment depends on the space padding built above.
                            CType(Me.Report.ReportDefinition.ReportObjects("SundryList"), CrystalDecisions.CrystalReports.Engine.TextObject).Text = pFormatStringGroups

                            CType(Me.Report.ReportDefinition.ReportObjects("GangTotals"), CrystalDecisions.CrystalReports.Engine.TextObject).Text = pFormatStringSubTotals

                            'select printer
                            AppConfig.SettingFlag02 = AppConfig.SetDefaultPrinterA(PrinterName)

                            Me.Report.PrintOptions.PrinterName = PrinterName
                            Me.Report.PrintToPrinter(pCopies, False, 0, 0)
                            AppConfig.SettingFlag02 = AppConfig.SetDefaultPrinterA(AppConfig.SettingText61)

                            ' Lets the form process pending messages between copies.
                            Application.DoEvents()
                        End If
                    Next
                Loop While pType.SessionText037 = "Yes" AndAlso TimedMessageBox.ShowTimedMessageBox("Do you want to print another report?", "Print", MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) = DialogResult.Yes
            End If

            pType = Nothing
            Return True

        Catch ex As Exception
            Try
                ' Both branches restore the default printer before closing.
                Select Case Err.Number.ToString
                    Case CStr(-2147483135)
                        ' Both branches show an 8-second timed message naming the error code. One
                        ' specific error number gets the Describe text and a warning icon, and all
                        ' others get the Capture message and an error icon.
                        TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Describe(ex, CallerInspector.GetText(-599067648), CallerInspector.GetText(-599097147), "Called from Private Sub BtnPrintCashedUp_Click()", 1365), "Error Code: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000)
                        AppConfig.SettingFlag02 = AppConfig.SetDefaultPrinterA(AppConfig.SettingText61)
                        Me.Close()
                    Case Else
                        TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, CallerInspector.GetText(-599097147), "Called from Private Sub BtnPrintCashedUp_Click()", 1370, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error Code: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        AppConfig.SettingFlag02 = AppConfig.SetDefaultPrinterA(AppConfig.SettingText61)
                        Me.Close()
                End Select
            Finally
                ' Runs whichever branch was taken, so the exception is captured again after the
                ' message box.
                AppErrorDiagnostics.Capture(ex, CallerInspector.GetText(-599097147), "Called from Private Sub BtnPrintCashedUp_Click()", 1375, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        Finally
            ' Runs on every exit, including early Returns, disposing the connection last assigned.
            pSQLConnection.Dispose()
        End Try
    End Function

    Private Sub ExitButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ActionButton47.Click
        ' Clicks are ignored unless the button is both enabled and visible.
        If Me.ActionButton47.Enabled = False Or Me.ActionButton47.Visible = False Then Exit Sub
        ' Marks the printer session as cancelled before closing, so the cancellation can be read
        ' from the setup printer type after the form is gone.
        AppContext.Current.GetSetupPrinterType().CurrentState = TransactionKind.blPrintCancelled
        Me.Close()

    End Sub

    Private Sub HidePanelAndFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ActionButton48.Click
        If Me.ActionButton48.Visible = True Then

            ' The button hides and focus moves to InputBox12 only when no code is required
            ' (SessionText014 empty) or the required code is among the area control's scan codes.
            ' Otherwise the click does nothing.
            If AppContext.Current.GetSetupPrinterType().SessionText014 = "" OrElse AppContext.Current.GetAreaControl().ScanCodes.Contains(AppContext.Current.GetSetupPrinterType().SessionText014) Then
                Me.ActionButton48.Visible = False
                Me.InputBox12.Focus()
            End If
        End If
    End Sub

    Private Sub PreviewClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ActionButton49.Click
        ' Same enabled-and-visible guard as the exit button.
        If Me.ActionButton49.Enabled = False Or Me.ActionButton49.Visible = False Then Exit Sub
        If Me.InputBox IsNot Nothing Then
            InputBox.Enabled = True
            Me.ActionButton49.BackColor = Color.LightGray
        End If
        ' The sundry form is modal, so the recalculation below runs only after it closes and sees
        ' the grid as the dialog left it.
        AppContext.Current.GetSundryForm().ShowDialog()
        RecalculateTotals(InputBox, Nothing)
    End Sub

    ''' <summary>
    ''' Follows PrintReport's mode handling and returns True to close the form in the same way. It
    ''' prints through PrintRouter.PrintJournal and builds no report.
    ''' </summary>
    Private Function ValidateReport() As Boolean
        Dim pType As MainForm3
        Dim pOrdinalCopy As Byte

        Try
            pType = AppContext.Current.GetSetupPrinterType()
            ' Unlike PrintReport, an empty printer name does not end early here, and the
            ' SettingText61 override mode is not in the condition below.
            PrinterName = pType.SessionText039

            If pType.SessionText038 = CallerInspector.GetText(-599067535) Or pType.SessionText038 = CallerInspector.GetText(-599101888) Or pType.SessionText038 = "ASK" Then
                'Make sure user still wants to print
                If pType.SessionText038 = CallerInspector.GetText(-599101888) AndAlso TimedMessageBox.ShowTimedMessageBox(CallerInspector.GetText(-599032831), CallerInspector.GetText(-599067573), MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) = DialogResult.No Then
                    Return True
                End If

                If pType.SessionText038 = "ASK" Then
                    ' Only the printer name is taken from the dialog; its copy count is not used.
                    If Me.PrintDialog.ShowDialog(Me) = DialogResult.OK Then
                        PrinterName = Me.PrintDialog.PrinterSettings.PrinterName
                    Else
                        Return True
                    End If
                End If

                Do
                    ' As in PrintReport, SessionCode005 passes per run, and a failed journal print
                    ' returns False at once.
                    For pOrdinalCopy = 1 To pType.SessionCode005
                        'Get the printer reference desired and stop if we had a prob getting it
                        If Strings.Left(pType.SessionText040, 4) = CallerInspector.GetText(-599067585) AndAlso Not PrintRouter.PrintJournal(pType.SessionText040, PrinterName, Grid) Then
                            Return False
                        End If
                    Next
                Loop While pType.SessionText037 = "Yes" AndAlso TimedMessageBox.ShowTimedMessageBox("Do you want to print another report?", "Print", MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) = DialogResult.Yes
            End If

            pType = Nothing
            Return True

        Catch ex As Exception
            Try
                ' The Catch has no Return, so after the message and Close the function returns
                ' False.
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, CallerInspector.GetText(-599032600), "Called from Private Sub BtnPrintCashedUp_Click()", 1477, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error Code: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Me.Close()
            Finally
                AppErrorDiagnostics.Capture(ex, CallerInspector.GetText(-599032600), "Called from Private Sub BtnPrintCashedUp_Click()", 1480, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function
End Class
