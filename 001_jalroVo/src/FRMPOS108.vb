''' <summary>
''' Shows up to 36 product buttons for one hotkey department and writes the pressed button's data
''' back to FRMPOS101, which acts as shared state in both directions. When the form is shown, it
''' reads the department, template line and header text from FRMPOS101. GetHotKeyProductItems then
''' filters the rows of FRMPOS101.aHKProducts against those values and against the grouping, level
''' and parent fields that FRMPOS101 holds. Each matching row fills the next free button. If no row
''' matches, the form closes itself. Pressing a product button stores its grouping, button type,
''' parent level and position, text and stock code on FRMPOS101, sets the action to Add and closes,
''' while Cancel clears bHKProductsNextLevel and closes. Callers must set bError and the FRMPOS101
''' selection fields before the form is shown, because they are read only once, in the Shown
''' handler.
''' </summary>
Public Class FRMPOS108
    ''' <summary>
    ''' bError is public so code outside this form can set it, and when it is True at Shown the form
    ''' closes before any button is filled.
    ''' </summary>
    Public bError, bFRMPOS167OK As Boolean
    Public sHotKeyStkCode As String
    ''' <summary>
    ''' Department read from FRMPOS101 in the Shown handler; GetHotKeyProductItems compares it with
    ''' column 0 of every row.
    ''' </summary>
    Private sHKDept As String
    ''' <summary>
    ''' Read from FRMPOS101 in the Shown handler and compared with column 7 of every row, so only
    ''' rows for this template line can become buttons.
    ''' </summary>
    Private iTemplateLine As Integer        '...template line

    Private Sub FRMPOS108_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        ' The global main-form reference is pointed at FRMPOS101 rather than at this form, so code
        ' that reads it keeps working with the main form while this pop-up is active.
        GlbConst.gfFrmMain = FRMPOS101
    End Sub
    Private Sub FRMPOS108_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Disposing on close releases the buttons and their data, and the next use of the
        ' FRMPOS108 default instance then gets a newly built form with the designer's initial
        ' button state.
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' KeyPreview is set in the designer, so the form sees Enter before the focused
    ''' button and turns it into a Tab.
    ''' </summary>
    Private Sub FRMPOS108_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' SendKeys queues a Tab keystroke, so focus moves to the next control in tab order
            ' once this event has returned.
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub FRMPOS108_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Closing here happens before the selection is read from FRMPOS101, so an error leaves
        ' every button as the designer built it and FormClosed still disposes the form.
        If bError = True Then Close() : Exit Sub
        '...acquire hotkey selection criteria from FRMPOS101
        sHKDept = FRMPOS101.sHKDeptSelected
        ' Must be set on FRMPOS101 before the form is shown, because a stale template line would
        ' let rows from another line match, or block every row so the form closes at once.
        iTemplateLine = FRMPOS101.iTemplateLine
        ' The header shows the department name only, while the filtering uses the department code
        ' stored in sHKDept.
        lblHeader.Text = FRMPOS101.sHKDeptName
        '...setup product buttons for selected HK
        GetHotKeyProductItems()
    End Sub
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' A product click leaves this flag True from the loading pass, so clearing it here is how
        ' FRMPOS101 can tell that Cancel was pressed and that no lower level was chosen.
        FRMPOS101.bHKProductsNextLevel = False
        Me.Close()
    End Sub
    ''' <summary>
    ''' Scans every row of FRMPOS101.aHKProducts once in table order and gives each matching row the
    ''' next button number, from 1 to 36. Its results are side effects: the filled buttons,
    ''' bHKProductsNextLevel on FRMPOS101, and closing the form when nothing matched.
    ''' </summary>
    Private Function GetHotKeyProductItems() As Boolean
        '...updates btnProduct buttons text & tag -> Inventory, Inventory_Barcodes
        '...*** ALSO INCLUDES BARCODE PRODUCTS ***
        Dim i As Single
        Dim s1strow As String = ""       '...description row1
        Dim s2ndrow As String = ""
        Dim s3rdrow As String = ""

        ' The local variable refers to the same default FRMPOS101 instance that the click handler
        ' uses, so the flag written through it here is the flag the caller reads.
        Dim oFRMPOS101 As FRMPOS101
        oFRMPOS101 = FRMPOS101

        ' Every matching row overwrites sColour before it is used, so this initial value never
        ' reaches a button.
        Dim sColour As String = "0"
        Dim sStkCode As String = ""
        ' The table cells are assigned to these Integers by implicit conversion, so a non-numeric
        ' grouping or load order cell throws when that row matches.
        Dim iGroupCriteria, iOrder As Integer
        ' Starts at 0 and is not reset between rows, so it counts matching rows across the whole
        ' scan. The first match goes to button 1 and the tenth to button 10.
        Dim iButton As Integer          '...next product button to fill
        Dim bAnyGrouping As Boolean
        Dim sBarcode As String         '...includes barcodes or alternate descriptions

        ' Cleared before the scan so that it ends True only if at least one row matched, and the
        ' check after the loop uses it to decide whether the form stays open.
        oFRMPOS101.bHKProductsNextLevel = False

        With oFRMPOS101
            ' Walks the first dimension of the two-dimensional table; every row is tested,
            ' including rows for other departments and template lines.
            For i = 0 To .aHKProducts.GetUpperBound(0)
                ' These per-row resets are overwritten by any matching row before they are read,
                ' and non-matching rows read none of them.
                sStkCode = ""
                s1strow = ""
                s2ndrow = ""
                s3rdrow = "0"
                sBarcode = ""
                iOrder = 0          '...reset load order counter

                '...first time in, group criteria = any. Subsequent processing will progressively focus the criteria
                If .sHKProductsParentLevel = "" And .sHKProductsParentPos = "" Then bAnyGrouping = True

                ' A row is shown only when all six tests pass. Columns as used here are 0
                ' department, 1 stock code, 2 load order, 3 and 4 description rows, 5 price, 6
                ' colour, 7 template line, 8 grouping, 9 level, 10 button type (barcode or
                ' alternate description), 11 parent level and 12 parent position, so every row
                ' needs at least 13 columns. The grouping test is waived while bAnyGrouping is True.
                ' That happens only when both parent fields on FRMPOS101 are empty, and since
                ' bAnyGrouping is never cleared the waiver holds for every row of that pass. The
                ' parent columns must still compare equal to the parent fields, so top-level rows
                ' need columns 11 and 12 to match the empty parent fields.
                If .aHKProducts(i, 0) = sHKDept And
                    .aHKProducts(i, 7) = iTemplateLine And
                    (.aHKProducts(i, 8) = .iHKProductsGrouping Or bAnyGrouping = True) And
                    .aHKProducts(i, 11) = .sHKProductsParentLevel And
                    .aHKProducts(i, 12) = .sHKProductsParentPos And
                    .aHKProducts(i, 9) = .iHKProductsLevel Then
                    ' The stock code decides whether the button is filled at all, and it later
                    ' travels back to FRMPOS101 through the button's Tag.
                    sStkCode = .aHKProducts(i, 1)
                    s1strow = .aHKProducts(i, 3)
                    s2ndrow = .aHKProducts(i, 4)
                    ' The price column is passed through CDbl when the button text is built, so a
                    ' cell that does not convert to a number throws for a matching row.
                    s3rdrow = .aHKProducts(i, 5)
                    ' Passed later to Color.FromArgb as one packed ARGB integer with alpha in the
                    ' top byte. For example "-16711936" is 0xFF00FF00, an opaque green. An empty
                    ' cell leaves the designer colour.
                    sColour = .aHKProducts(i, 6)
                    ' Column 10 holds the button type; "1" and "2" remove the price from the text,
                    ' and the click handler hands the value back to FRMPOS101 unchanged.
                    sBarcode = .aHKProducts(i, 10)

                    ' Carried on the button as AccessibleDescription so the click handler can make
                    ' it the grouping filter for the next pass.
                    iGroupCriteria = .aHKProducts(i, 8)
                    iOrder = .aHKProducts(i, 2)
                    ' Set for every matching row, including one found after all 36 buttons are
                    ' used, so the form stays open whenever anything matched.
                    .bHKProductsNextLevel = True          ' lower level exists
                    ' The test comes before the increment, so the first 36 matches fill buttons 1
                    ' to 36. With 40 matching rows, the 37th sets the flag above and ends the
                    ' loop, and rows 38 to 40 are never read.
                    If iButton = 36 Then Exit For       '...all product buttons used
                    ' Incrementing before the Select means the first match selects Case 1 and no
                    ' button number is skipped.
                    iButton += 1
                    ' Each case fills the button with the same number from the values gathered
                    ' above, so a change to how one button is filled has to be repeated in all 36
                    ' cases.
                    Select Case iButton
                        Case 1
                            ' A matching row with an empty stock code still uses up a button
                            ' number, so that button is left untouched and the next match goes to
                            ' the following button.
                            If sStkCode <> "" Then
                                btnProd1.Visible = True
                                btnProd1.Tag = sStkCode     '...hidden stock code
                                ' The Integer grouping is stored as text here and converted back
                                ' to a number by the click handler.
                                btnProd1.AccessibleDescription = iGroupCriteria     '...hidden hotkey grouping
                                btnProd1.AccessibleName = sBarcode                  '...hidden barcode or alternate description
                                ' No ImageList is attached, so ImageKey simply keeps the load order
                                ' for the click handler (ImageIndex would not: Mono reads it back as
                                ' -1 without an ImageList).
                                btnProd1.ImageKey = iOrder        '...hidden load order
                                ' The text is description row 1, a carriage return, row 2, two
                                ' carriage returns and the price in the current culture's currency
                                ' format. For example "Coffee", "Large" and "3.5" give "Coffee",
                                ' "Large", a blank line and "$3.50" under a US culture.
                                btnProd1.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr & Format(CDbl(s3rdrow), "Currency")
                                If sColour <> "" Then
                                    ' FromArgb receives the colour cell converted to Integer, so a
                                    ' value whose top byte is zero produces a fully transparent
                                    ' background.
                                    btnProd1.BackColor = Color.FromArgb(sColour)
                                End If
                                If sBarcode = "1" Or sBarcode = "2" Then        '...modifier group or barcode group - don't display price
                                    ' CDbl on the price has already run in the line that builds
                                    ' the priced text, so group rows still need a numeric price
                                    ' cell even though the price is not shown.
                                    btnProd1.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr
                                End If
                            End If
                        ' Same steps as Case 1, applied to button 2.
                        Case 2
                            If sStkCode <> "" Then
                                btnProd2.Visible = True
                                btnProd2.Tag = sStkCode
                                btnProd2.AccessibleDescription = iGroupCriteria
                                btnProd2.AccessibleName = sBarcode
                                btnProd2.ImageKey = iOrder
                                btnProd2.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr & Format(CDbl(s3rdrow), "Currency")
                                If sColour <> "" Then
                                    btnProd2.BackColor = Color.FromArgb(sColour)
                                End If
                                If sBarcode = "1" Or sBarcode = "2" Then        '...modifier group or barcode group - don't display price
                                    btnProd2.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr
                                End If
                            End If
                        ' From here on, the test of the button type sits after the stock code
                        ' block rather than inside it, so for types "1" and "2" the text is
                        ' rewritten whether or not the stock code is empty.
                        Case 3
                            If sStkCode <> "" Then
                                btnProd3.Visible = True
                                btnProd3.Tag = sStkCode
                                btnProd3.AccessibleDescription = iGroupCriteria
                                btnProd3.AccessibleName = sBarcode
                                btnProd3.ImageKey = iOrder
                                ' The text built here is what the click handler later passes to
                                ' FRMPOS101 as the product description, so this format reaches the
                                ' caller as well as the screen.
                                btnProd3.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr & Format(CDbl(s3rdrow), "Currency")
                                If sColour <> "" Then
                                    btnProd3.BackColor = Color.FromArgb(sColour)
                                End If
                            End If
                            If sBarcode = "1" Or sBarcode = "2" Then        '...modifier group or barcode group - don't display price
                                btnProd3.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr
                            End If
                        Case 4
                            If sStkCode <> "" Then
                                btnProd4.Visible = True
                                btnProd4.Tag = sStkCode
                                btnProd4.AccessibleDescription = iGroupCriteria
                                btnProd4.AccessibleName = sBarcode
                                btnProd4.ImageKey = iOrder
                                btnProd4.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr & Format(CDbl(s3rdrow), "Currency")
                                If sColour <> "" Then
                                    btnProd4.BackColor = Color.FromArgb(sColour)
                                End If
                            End If
                            If sBarcode = "1" Or sBarcode = "2" Then        '...modifier group or barcode group - don't display price
                                btnProd4.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr
                            End If
                        Case 5
                            If sStkCode <> "" Then
                                btnProd5.Visible = True
                                btnProd5.Tag = sStkCode
                                btnProd5.AccessibleDescription = iGroupCriteria
                                btnProd5.AccessibleName = sBarcode
                                btnProd5.ImageKey = iOrder
                                btnProd5.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr & Format(CDbl(s3rdrow), "Currency")
                                If sColour <> "" Then
                                    btnProd5.BackColor = Color.FromArgb(sColour)
                                End If
                            End If
                            If sBarcode = "1" Or sBarcode = "2" Then        '...modifier group or barcode group - don't display price
                                btnProd5.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr
                            End If
                        ' Same layout as the cases before it; only the button filled changes.
                        Case 6
                            If sStkCode <> "" Then
                                btnProd6.Visible = True
                                btnProd6.Tag = sStkCode
                                btnProd6.AccessibleDescription = iGroupCriteria
                                btnProd6.AccessibleName = sBarcode
                                btnProd6.ImageKey = iOrder
                                btnProd6.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr & Format(CDbl(s3rdrow), "Currency")
                                If sColour <> "" Then
                                    btnProd6.BackColor = Color.FromArgb(sColour)
                                End If
                            End If
                            If sBarcode = "1" Or sBarcode = "2" Then        '...modifier group or barcode group - don't display price
                                btnProd6.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr
                            End If
                        Case 7
                            If sStkCode <> "" Then
                                btnProd7.Visible = True
                                btnProd7.Tag = sStkCode
                                btnProd7.AccessibleDescription = iGroupCriteria
                                btnProd7.AccessibleName = sBarcode
                                btnProd7.ImageKey = iOrder
                                btnProd7.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr & Format(CDbl(s3rdrow), "Currency")
                                If sColour <> "" Then
                                    btnProd7.BackColor = Color.FromArgb(sColour)
                                End If
                            End If
                            If sBarcode = "1" Or sBarcode = "2" Then        '...modifier group or barcode group - don't display price
                                btnProd7.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr
                            End If
                        Case 8
                            If sStkCode <> "" Then
                                btnProd8.Visible = True
                                btnProd8.Tag = sStkCode
                                btnProd8.AccessibleDescription = iGroupCriteria
                                btnProd8.AccessibleName = sBarcode
                                btnProd8.ImageKey = iOrder
                                btnProd8.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr & Format(CDbl(s3rdrow), "Currency")
                                If sColour <> "" Then
                                    btnProd8.BackColor = Color.FromArgb(sColour)
                                End If
                            End If
                            If sBarcode = "1" Or sBarcode = "2" Then        '...modifier group or barcode group - don't display price
                                btnProd8.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr
                            End If
                        Case 9
                            If sStkCode <> "" Then
                                btnProd9.Visible = True
                                btnProd9.Tag = sStkCode
                                btnProd9.AccessibleDescription = iGroupCriteria
                                btnProd9.AccessibleName = sBarcode
                                btnProd9.ImageKey = iOrder
                                btnProd9.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr & Format(CDbl(s3rdrow), "Currency")
                                If sColour <> "" Then
                                    btnProd9.BackColor = Color.FromArgb(sColour)
                                End If
                            End If
                            If sBarcode = "1" Or sBarcode = "2" Then        '...modifier group or barcode group - don't display price
                                btnProd9.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr
                            End If
                        ' Button 10 is filled by the tenth matching row in table order, counting
                        ' rows with empty stock codes.
                        Case 10
                            If sStkCode <> "" Then
                                btnProd10.Visible = True
                                btnProd10.Tag = sStkCode
                                btnProd10.AccessibleDescription = iGroupCriteria
                                btnProd10.AccessibleName = sBarcode
                                btnProd10.ImageKey = iOrder
                                btnProd10.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr & Format(CDbl(s3rdrow), "Currency")
                                If sColour <> "" Then
                                    btnProd10.BackColor = Color.FromArgb(sColour)
                                End If
                            End If
                            If sBarcode = "1" Or sBarcode = "2" Then        '...modifier group or barcode group - don't display price
                                btnProd10.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr
                            End If
                        Case 11
                            If sStkCode <> "" Then
                                btnProd11.Visible = True
                                btnProd11.Tag = sStkCode
                                btnProd11.AccessibleDescription = iGroupCriteria
                                btnProd11.AccessibleName = sBarcode
                                btnProd11.ImageKey = iOrder
                                btnProd11.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr & Format(CDbl(s3rdrow), "Currency")
                                If sColour <> "" Then
                                    btnProd11.BackColor = Color.FromArgb(sColour)
                                End If
                            End If
                            If sBarcode = "1" Or sBarcode = "2" Then        '...modifier group or barcode group - don't display price
                                btnProd11.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr
                            End If
                        Case 12
                            If sStkCode <> "" Then
                                btnProd12.Visible = True
                                btnProd12.Tag = sStkCode
                                btnProd12.AccessibleDescription = iGroupCriteria
                                btnProd12.AccessibleName = sBarcode
                                btnProd12.ImageKey = iOrder
                                btnProd12.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr & Format(CDbl(s3rdrow), "Currency")
                                If sColour <> "" Then
                                    btnProd12.BackColor = Color.FromArgb(sColour)
                                End If
                            End If
                            If sBarcode = "1" Or sBarcode = "2" Then        '...modifier group or barcode group - don't display price
                                btnProd12.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr
                            End If
                        Case 13
                            If sStkCode <> "" Then
                                btnProd13.Visible = True
                                btnProd13.Tag = sStkCode
                                btnProd13.AccessibleDescription = iGroupCriteria
                                btnProd13.AccessibleName = sBarcode
                                btnProd13.ImageKey = iOrder
                                btnProd13.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr & Format(CDbl(s3rdrow), "Currency")
                                If sColour <> "" Then
                                    btnProd13.BackColor = Color.FromArgb(sColour)
                                End If
                            End If
                            If sBarcode = "1" Or sBarcode = "2" Then        '...modifier group or barcode group - don't display price
                                btnProd13.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr
                            End If
                        Case 14
                            If sStkCode <> "" Then
                                btnProd14.Visible = True
                                btnProd14.Tag = sStkCode
                                btnProd14.AccessibleDescription = iGroupCriteria
                                btnProd14.AccessibleName = sBarcode
                                btnProd14.ImageKey = iOrder
                                btnProd14.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr & Format(CDbl(s3rdrow), "Currency")
                                If sColour <> "" Then
                                    btnProd14.BackColor = Color.FromArgb(sColour)
                                End If
                            End If
                            If sBarcode = "1" Or sBarcode = "2" Then        '...modifier group or barcode group - don't display price
                                btnProd14.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr
                            End If
                        ' The same steps continue for buttons 15 to 36, each tied to its number in
                        ' the counter.
                        Case 15
                            If sStkCode <> "" Then
                                btnProd15.Visible = True
                                btnProd15.Tag = sStkCode
                                btnProd15.AccessibleDescription = iGroupCriteria
                                btnProd15.AccessibleName = sBarcode
                                btnProd15.ImageKey = iOrder
                                btnProd15.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr & Format(CDbl(s3rdrow), "Currency")
                                If sColour <> "" Then
                                    btnProd15.BackColor = Color.FromArgb(sColour)
                                End If
                            End If
                            If sBarcode = "1" Or sBarcode = "2" Then        '...modifier group or barcode group - don't display price
                                btnProd15.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr
                            End If
                        Case 16
                            If sStkCode <> "" Then
                                btnProd16.Visible = True
                                btnProd16.Tag = sStkCode
                                btnProd16.AccessibleDescription = iGroupCriteria
                                btnProd16.AccessibleName = sBarcode
                                btnProd16.ImageKey = iOrder
                                btnProd16.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr & Format(CDbl(s3rdrow), "Currency")
                                If sColour <> "" Then
                                    btnProd16.BackColor = Color.FromArgb(sColour)
                                End If
                            End If
                            If sBarcode = "1" Or sBarcode = "2" Then        '...modifier group or barcode group - don't display price
                                btnProd16.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr
                            End If
                        Case 17
                            If sStkCode <> "" Then
                                btnProd17.Visible = True
                                btnProd17.Tag = sStkCode
                                btnProd17.AccessibleDescription = iGroupCriteria
                                btnProd17.AccessibleName = sBarcode
                                btnProd17.ImageKey = iOrder
                                btnProd17.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr & Format(CDbl(s3rdrow), "Currency")
                                If sColour <> "" Then
                                    btnProd17.BackColor = Color.FromArgb(sColour)
                                End If
                            End If
                            If sBarcode = "1" Or sBarcode = "2" Then        '...modifier group or barcode group - don't display price
                                btnProd17.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr
                            End If
                        Case 18
                            If sStkCode <> "" Then
                                btnProd18.Visible = True
                                btnProd18.Tag = sStkCode
                                btnProd18.AccessibleDescription = iGroupCriteria
                                btnProd18.AccessibleName = sBarcode
                                btnProd18.ImageKey = iOrder
                                btnProd18.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr & Format(CDbl(s3rdrow), "Currency")
                                If sColour <> "" Then
                                    btnProd18.BackColor = Color.FromArgb(sColour)
                                End If
                            End If
                            If sBarcode = "1" Or sBarcode = "2" Then        '...modifier group or barcode group - don't display price
                                btnProd18.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr
                            End If
                        Case 19
                            If sStkCode <> "" Then
                                btnProd19.Visible = True
                                btnProd19.Tag = sStkCode
                                btnProd19.AccessibleDescription = iGroupCriteria
                                btnProd19.AccessibleName = sBarcode
                                btnProd19.ImageKey = iOrder
                                btnProd19.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr & Format(CDbl(s3rdrow), "Currency")
                                If sColour <> "" Then
                                    btnProd19.BackColor = Color.FromArgb(sColour)
                                End If
                            End If
                            If sBarcode = "1" Or sBarcode = "2" Then        '...modifier group or barcode group - don't display price
                                btnProd19.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr
                            End If
                        Case 20
                            If sStkCode <> "" Then
                                btnProd20.Visible = True
                                btnProd20.Tag = sStkCode
                                btnProd20.AccessibleDescription = iGroupCriteria
                                btnProd20.AccessibleName = sBarcode
                                btnProd20.ImageKey = iOrder
                                btnProd20.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr & Format(CDbl(s3rdrow), "Currency")
                                If sColour <> "" Then
                                    btnProd20.BackColor = Color.FromArgb(sColour)
                                End If
                            End If
                            If sBarcode = "1" Or sBarcode = "2" Then        '...modifier group or barcode group - don't display price
                                btnProd20.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr
                            End If
                        Case 21
                            If sStkCode <> "" Then
                                btnProd21.Visible = True
                                btnProd21.Tag = sStkCode
                                btnProd21.AccessibleDescription = iGroupCriteria
                                btnProd21.AccessibleName = sBarcode
                                btnProd21.ImageKey = iOrder
                                btnProd21.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr & Format(CDbl(s3rdrow), "Currency")
                                If sColour <> "" Then
                                    btnProd21.BackColor = Color.FromArgb(sColour)
                                End If
                            End If
                            If sBarcode = "1" Or sBarcode = "2" Then        '...modifier group or barcode group - don't display price
                                btnProd21.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr
                            End If
                        Case 22
                            If sStkCode <> "" Then
                                btnProd22.Visible = True
                                btnProd22.Tag = sStkCode
                                btnProd22.AccessibleDescription = iGroupCriteria
                                btnProd22.AccessibleName = sBarcode
                                btnProd22.ImageKey = iOrder
                                btnProd22.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr & Format(CDbl(s3rdrow), "Currency")
                                If sColour <> "" Then
                                    btnProd22.BackColor = Color.FromArgb(sColour)
                                End If
                            End If
                            If sBarcode = "1" Or sBarcode = "2" Then        '...modifier group or barcode group - don't display price
                                btnProd22.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr
                            End If
                        Case 23
                            If sStkCode <> "" Then
                                btnProd23.Visible = True
                                btnProd23.Tag = sStkCode
                                btnProd23.AccessibleDescription = iGroupCriteria
                                btnProd23.AccessibleName = sBarcode
                                btnProd23.ImageKey = iOrder
                                btnProd23.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr & Format(CDbl(s3rdrow), "Currency")
                                If sColour <> "" Then
                                    btnProd23.BackColor = Color.FromArgb(sColour)
                                End If
                            End If
                            If sBarcode = "1" Or sBarcode = "2" Then        '...modifier group or barcode group - don't display price
                                btnProd23.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr
                            End If
                        Case 24
                            If sStkCode <> "" Then
                                btnProd24.Visible = True
                                btnProd24.Tag = sStkCode
                                btnProd24.AccessibleDescription = iGroupCriteria
                                btnProd24.AccessibleName = sBarcode
                                btnProd24.ImageKey = iOrder
                                btnProd24.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr & Format(CDbl(s3rdrow), "Currency")
                                If sColour <> "" Then
                                    btnProd24.BackColor = Color.FromArgb(sColour)
                                End If
                            End If
                            If sBarcode = "1" Or sBarcode = "2" Then        '...modifier group or barcode group - don't display price
                                btnProd24.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr
                            End If
                        Case 25
                            If sStkCode <> "" Then
                                btnProd25.Visible = True
                                btnProd25.Tag = sStkCode
                                btnProd25.AccessibleDescription = iGroupCriteria
                                btnProd25.AccessibleName = sBarcode
                                btnProd25.ImageKey = iOrder
                                btnProd25.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr & Format(CDbl(s3rdrow), "Currency")
                                If sColour <> "" Then
                                    btnProd25.BackColor = Color.FromArgb(sColour)
                                End If
                            End If
                            If sBarcode = "1" Or sBarcode = "2" Then        '...modifier group or barcode group - don't display price
                                btnProd25.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr
                            End If
                        Case 26
                            If sStkCode <> "" Then
                                btnProd26.Visible = True
                                btnProd26.Tag = sStkCode
                                btnProd26.AccessibleDescription = iGroupCriteria
                                btnProd26.AccessibleName = sBarcode
                                btnProd26.ImageKey = iOrder
                                btnProd26.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr & Format(CDbl(s3rdrow), "Currency")
                                If sColour <> "" Then
                                    btnProd26.BackColor = Color.FromArgb(sColour)
                                End If
                            End If
                            If sBarcode = "1" Or sBarcode = "2" Then        '...modifier group or barcode group - don't display price
                                btnProd26.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr
                            End If
                        Case 27
                            If sStkCode <> "" Then
                                btnProd27.Visible = True
                                btnProd27.Tag = sStkCode
                                ' In this case the load order is stored before the accessible
                                ' fields; each assignment is independent, so the order has no
                                ' effect on the result.
                                btnProd27.ImageKey = iOrder
                                btnProd27.AccessibleDescription = iGroupCriteria
                                btnProd27.AccessibleName = sBarcode
                                ' Text is set after the hidden fields, as in the other cases, so a
                                ' throw from CDbl here leaves this button visible with its hidden
                                ' fields already set.
                                btnProd27.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr & Format(CDbl(s3rdrow), "Currency")
                                If sColour <> "" Then
                                    btnProd27.BackColor = Color.FromArgb(sColour)
                                End If
                            End If
                            If sBarcode = "1" Or sBarcode = "2" Then        '...modifier group or barcode group - don't display price
                                btnProd27.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr
                            End If
                        Case 28
                            If sStkCode <> "" Then
                                btnProd28.Visible = True
                                btnProd28.Tag = sStkCode
                                btnProd28.AccessibleDescription = iGroupCriteria
                                btnProd28.AccessibleName = sBarcode
                                btnProd28.ImageKey = iOrder
                                btnProd28.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr & Format(CDbl(s3rdrow), "Currency")
                                If sColour <> "" Then
                                    btnProd28.BackColor = Color.FromArgb(sColour)
                                End If
                            End If
                            If sBarcode = "1" Or sBarcode = "2" Then        '...modifier group or barcode group - don't display price
                                btnProd28.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr
                            End If
                        Case 29
                            If sStkCode <> "" Then
                                btnProd29.Visible = True
                                btnProd29.Tag = sStkCode
                                btnProd29.AccessibleDescription = iGroupCriteria
                                btnProd29.AccessibleName = sBarcode
                                btnProd29.ImageKey = iOrder
                                btnProd29.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr & Format(CDbl(s3rdrow), "Currency")
                                If sColour <> "" Then
                                    btnProd29.BackColor = Color.FromArgb(sColour)
                                End If
                            End If
                            If sBarcode = "1" Or sBarcode = "2" Then        '...modifier group or barcode group - don't display price
                                btnProd29.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr
                            End If
                        Case 30
                            If sStkCode <> "" Then
                                btnProd30.Visible = True
                                btnProd30.Tag = sStkCode
                                btnProd30.AccessibleDescription = iGroupCriteria
                                btnProd30.AccessibleName = sBarcode
                                btnProd30.ImageKey = iOrder
                                btnProd30.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr & Format(CDbl(s3rdrow), "Currency")
                                If sColour <> "" Then
                                    btnProd30.BackColor = Color.FromArgb(sColour)
                                End If
                            End If
                            If sBarcode = "1" Or sBarcode = "2" Then        '...modifier group or barcode group - don't display price
                                btnProd30.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr
                            End If
                        Case 31
                            If sStkCode <> "" Then
                                btnProd31.Visible = True
                                btnProd31.Tag = sStkCode
                                btnProd31.AccessibleDescription = iGroupCriteria
                                btnProd31.AccessibleName = sBarcode
                                btnProd31.ImageKey = iOrder
                                btnProd31.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr & Format(CDbl(s3rdrow), "Currency")
                                If sColour <> "" Then
                                    btnProd31.BackColor = Color.FromArgb(sColour)
                                End If
                            End If
                            If sBarcode = "1" Or sBarcode = "2" Then        '...modifier group or barcode group - don't display price
                                btnProd31.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr
                            End If
                        ' The buttons from 32 upwards are reached only when at least 32 rows match
                        ' the current criteria.
                        Case 32
                            If sStkCode <> "" Then
                                btnProd32.Visible = True
                                btnProd32.Tag = sStkCode
                                btnProd32.AccessibleDescription = iGroupCriteria
                                btnProd32.AccessibleName = sBarcode
                                btnProd32.ImageKey = iOrder
                                btnProd32.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr & Format(CDbl(s3rdrow), "Currency")
                                If sColour <> "" Then
                                    btnProd32.BackColor = Color.FromArgb(sColour)
                                End If
                            End If
                            If sBarcode = "1" Or sBarcode = "2" Then        '...modifier group or barcode group - don't display price
                                btnProd32.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr
                            End If
                        Case 33
                            If sStkCode <> "" Then
                                btnProd33.Visible = True
                                btnProd33.Tag = sStkCode
                                btnProd33.AccessibleDescription = iGroupCriteria
                                btnProd33.AccessibleName = sBarcode
                                btnProd33.ImageKey = iOrder
                                btnProd33.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr & Format(CDbl(s3rdrow), "Currency")
                                If sColour <> "" Then
                                    btnProd33.BackColor = Color.FromArgb(sColour)
                                End If
                            End If
                            If sBarcode = "1" Or sBarcode = "2" Then        '...modifier group or barcode group - don't display price
                                btnProd33.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr
                            End If
                        Case 34
                            If sStkCode <> "" Then
                                btnProd34.Visible = True
                                btnProd34.Tag = sStkCode
                                btnProd34.AccessibleDescription = iGroupCriteria
                                btnProd34.AccessibleName = sBarcode
                                btnProd34.ImageKey = iOrder
                                btnProd34.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr & Format(CDbl(s3rdrow), "Currency")
                                If sColour <> "" Then
                                    btnProd34.BackColor = Color.FromArgb(sColour)
                                End If
                            End If
                            If sBarcode = "1" Or sBarcode = "2" Then        '...modifier group or barcode group - don't display price
                                btnProd34.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr
                            End If
                        Case 35
                            If sStkCode <> "" Then
                                btnProd35.Visible = True
                                btnProd35.Tag = sStkCode
                                btnProd35.AccessibleDescription = iGroupCriteria
                                btnProd35.AccessibleName = sBarcode
                                btnProd35.ImageKey = iOrder
                                btnProd35.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr & Format(CDbl(s3rdrow), "Currency")
                                If sColour <> "" Then
                                    btnProd35.BackColor = Color.FromArgb(sColour)
                                End If
                            End If
                            If sBarcode = "1" Or sBarcode = "2" Then        '...modifier group or barcode group - don't display price
                                btnProd35.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr
                            End If
                        ' The last slot. The check at the top of the loop stops the scan before
                        ' the counter could reach 37, so no match is ever lost through the Select
                        ' having no case.
                        Case 36
                            If sStkCode <> "" Then
                                btnProd36.Visible = True
                                btnProd36.Tag = sStkCode
                                btnProd36.AccessibleDescription = iGroupCriteria
                                btnProd36.AccessibleName = sBarcode
                                btnProd36.ImageKey = iOrder
                                ' As with every other button, the price shown here is the
                                ' formatted column 5 value unless the button type then replaces
                                ' the text.
                                btnProd36.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr & Format(CDbl(s3rdrow), "Currency")
                                If sColour <> "" Then
                                    btnProd36.BackColor = Color.FromArgb(sColour)
                                End If
                            End If
                            If sBarcode = "1" Or sBarcode = "2" Then        '...modifier group or barcode group - don't display price
                                btnProd36.Text = s1strow & vbCr & s2ndrow & vbCr & vbCr
                            End If
                    End Select
                End If
            Next
        End With
        ' False here means no row matched the current department, template line, grouping, parent
        ' and level, so there is nothing to show.
        If oFRMPOS101.bHKProductsNextLevel = False Then       ' no lower level so stop
            ' Closing here, within the Shown handler's call, runs FormClosed and disposes the form
            ' before the user sees any buttons.
            Me.Close()
        Else
            ' Only the local reference is cleared; the default FRMPOS101 instance and the flag set
            ' on it are unchanged.
            oFRMPOS101 = Nothing
        End If
    End Function
    ''' <summary>
    ''' One handler serves all 36 buttons. sender is used late-bound, which needs Option Strict off.
    ''' Only visible buttons can be clicked, and a button is made visible only in the block that
    ''' also sets its Tag, AccessibleDescription, AccessibleName and ImageKey.
    ''' </summary>
    Private Sub btnProd1_Click(sender As Object, e As EventArgs) Handles btnProd27.Click, btnProd36.Click, btnProd35.Click, btnProd34.Click, btnProd33.Click, btnProd32.Click, btnProd31.Click, btnProd30.Click, btnProd3.Click, btnProd29.Click, btnProd28.Click, btnProd26.Click, btnProd25.Click, btnProd24.Click, btnProd23.Click, btnProd22.Click, btnProd21.Click, btnProd20.Click, btnProd2.Click, btnProd19.Click, btnProd18.Click, btnProd17.Click, btnProd16.Click, btnProd15.Click, btnProd14.Click, btnProd13.Click, btnProd12.Click, btnProd11.Click, btnProd10.Click, btnProd9.Click, btnProd8.Click, btnProd7.Click, btnProd6.Click, btnProd5.Click, btnProd4.Click, btnProd1.Click
        With FRMPOS101
            ' AccessibleDescription holds the grouping as text, and the late-bound assignment
            ' converts it back for iHKProductsGrouping, which the next pass compares with column
            ' 8.
            .iHKProductsGrouping = sender.AccessibleDescription
            ' The column 10 value stored on the button is handed back to FRMPOS101 unchanged, so
            ' the caller can tell group buttons of type "1" and "2" from ordinary products.
            .iHKProductsButtonType = sender.AccessibleName
            ' The pressed button becomes the parent for the next pass. The parent level is the
            ' current level, which every shown row matched in column 9, and the parent position is
            ' the row's load order (column 2) kept in ImageKey. A button from a row with level 1
            ' and load order 4 sets parent level 1 and parent position 4. The next pass then shows
            ' only rows with column 11 = 1 and column 12 = 4, further filtered by the grouping set
            ' above and by whatever iHKProductsLevel then holds.
            .sHKProductsParentLevel = .iHKProductsLevel
            .sHKProductsParentPos = sender.ImageKey
            ' The whole button text goes back, including the carriage returns, and the formatted
            ' price unless the button type removed it, so the caller receives the description
            ' exactly as it was displayed.
            .sHKProductsDescr = sender.Text
            ' Set on every button press, group buttons included, so a click always marks the
            ' action as Add.
            .iAction = ActionType.Add
            ' Tag holds the stock code from column 1. The lowercase member name works because
            ' late-bound calls in VB ignore case.
            .sStkCode = sender.tag
            ' bHKProductsNextLevel is left True from the loading pass, which is how a product
            ' click differs from Cancel. Closing then disposes this form through FormClosed.
            Me.Close()
        End With
    End Sub
End Class
