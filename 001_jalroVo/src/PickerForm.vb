''' <summary>
''' Shows a six-by-six grid of slot buttons filled from rows of the sales form's shared Grid array,
''' and writes the clicked slot's values back to that sales form. On Shown it either closes at once
''' when CloseWhenShown is set, or takes a snapshot of the sales form's Build and Revision and calls
''' LoadWaiters. LoadWaiters filters Grid rows against that snapshot and against the sales form's
''' RowCount, PageSize, ErrorMessage and StatusMessage, then fills the slots in row-major order. The
''' sales form's RefreshPending flag is the shared signal: LoadWaiters sets it True when a row
''' matches, while the close button and the CloseWhenShown path set it False. A slot click copies
''' the slot's Tag, AccessibleDescription and AccessibleName into sales form fields and closes the
''' picker, and closing always disposes it.
''' </summary>
Public NotInheritable Class PickerForm
    ''' <summary>
    ''' CloseWhenShown must be set before the form is shown, because it is only read in the Shown
    ''' handler. When it is True, the grid is never read, no slot is filled, and RefreshPending on
    ''' the sales form is cleared before the form closes.
    ''' </summary>
    Public CloseWhenShown, KeepOpen As Boolean
    Public StatusText As String

    ''' <summary>
    ''' Copy of the sales form's Build, taken once in the Shown handler. LoadWaiters compares it
    ''' with column 0 of each Grid row, so later changes to Build do not affect a picker that is
    ''' already open.
    ''' </summary>
    Dim SelectedTrnDate As String
    ''' <summary>
    ''' Copy of the sales form's Revision, taken in Shown next to SelectedTrnDate. LoadWaiters
    ''' compares it with column 7 of each Grid row.
    ''' </summary>
    Dim SelectedAutoInc As Integer

    ''' <summary>
    ''' Activated fires each time the form regains focus, not just on first display, so
    ''' AppConfig.ParentForm is pointed back at the sales form every time the picker becomes active
    ''' again.
    ''' </summary>
    Private Sub PickerForm_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        AppConfig.ParentForm = AppContext.Current.GetSalesForm()
    End Sub

    ''' <summary>
    ''' Every close path ends here: the close button, a slot click, CloseWhenShown, and LoadWaiters
    ''' finding no rows. Because the form is disposed, a closed instance cannot be shown again, and
    ''' each use needs a new PickerForm.
    ''' </summary>
    Private Sub PickerForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
    End Sub

    ''' <summary>
    ''' Turns Enter into a Tab keystroke so focus moves to the next control. A form-level KeyDown
    ''' only sees keys pressed while a child control has focus if the form's KeyPreview is enabled.
    ''' </summary>
    Private Sub PickerForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send("{TAB}")
    End Sub

    ''' <summary>
    ''' Shown fires once, on first display. All loading happens here rather than in Load, so the
    ''' form is already on screen when it closes itself or fills its slots.
    ''' </summary>
    Private Sub PickerForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Early-exit path. It clears RefreshPending the same way the close button does, so the
        ' sales form sees no pending pick.
        If CloseWhenShown = True Then
            AppContext.Current.GetSalesForm().RefreshPending = False
            Close()
            Exit Sub
        End If

        ' The snapshot must be taken before LoadWaiters runs, because LoadWaiters filters on
        ' SelectedTrnDate and SelectedAutoInc. If LoadWaiters were called first, both would still
        ' hold their defaults (Nothing and 0) and the row filter would compare against those.
        SelectedTrnDate = AppContext.Current.GetSalesForm().Build
        SelectedAutoInc = AppContext.Current.GetSalesForm().Revision

        ' The title comes from the sales form's Branch. LoadWaiters is called last and its Boolean
        ' result is discarded; the outcome shows up only through RefreshPending and whether the
        ' form closes itself.
        TitleLabel.Text = AppContext.Current.GetSalesForm().Branch
        LoadWaiters()
    End Sub

    ''' <summary>
    ''' Cancel path. RefreshPending is cleared here, whereas a slot click in Button_Find leaves it
    ''' as LoadWaiters set it. This difference is how the sales form can tell a cancel from a pick.
    ''' </summary>
    Private Sub Button_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        AppContext.Current.GetSalesForm().RefreshPending = False
        Close()
    End Sub

    ''' <summary>
    ''' Scans every row of salesForm.Grid and fills slot buttons with the rows that match the
    ''' snapshot and the sales form's filter fields. It uses at most 36 matches, one per slot.
    ''' RefreshPending is cleared first and set True on any match. If nothing matched, the method
    ''' closes the form; otherwise the form stays open for a click.
    ''' </summary>
    Private Function LoadWaiters() As Boolean
        Dim Waiter, UserID, FirstName, LastName, BackgroundColor, EmpNumber As String
        Dim ImageIndex, Layout As Integer

        Dim salesForm As SalesForm2 = AppContext.Current.GetSalesForm()
        ' Reset before the scan so that RefreshPending ends up True only when this pass finds at
        ' least one matching row.
        salesForm.RefreshPending = False
        Dim rowIndex As Single
        ' ButtonCount starts at 0 and counts matching rows, not filled slots. A matching row with
        ' an empty UserID still uses up a slot position.
        Dim ButtonCount As Integer
        ' ShowAll starts False and is only ever set to True, never back to False. Its inputs do
        ' not change inside the loop, so it is in effect decided on the first iteration.
        Dim ShowAll As Boolean

        ' Walks the first dimension of Grid from 0 to its upper bound. If that dimension is empty,
        ' the upper bound is -1 and the body never runs, so RefreshPending stays False and the
        ' form closes at the end.
        For rowIndex = 0 To salesForm.Grid.GetUpperBound(0)
            'initialize
            UserID = String.Empty
            FirstName = String.Empty
            LastName = String.Empty
            EmpNumber = String.Empty
            Waiter = String.Empty
            ImageIndex = 0

            ' ShowAll becomes True only when both ErrorMessage and StatusMessage are empty. For
            ' example, if both are "", the column 8 test below passes for any layout. If
            ' ErrorMessage is "5", ShowAll stays False and column 8 must equal RowCount.
            If salesForm.ErrorMessage = String.Empty And salesForm.StatusMessage = String.Empty Then ShowAll = True
            ' A row matches only if all six tests hold: column 0 equals the Build snapshot, column
            ' 7 the Revision snapshot, column 8 RowCount (unless ShowAll), column 11 ErrorMessage,
            ' column 12 StatusMessage, and column 9 PageSize. `And` does not short-circuit, so
            ' every comparison runs on every row. When ShowAll is True, columns 11 and 12 must
            ' themselves be empty.
            If salesForm.Grid(rowIndex, 0) = SelectedTrnDate _
                And salesForm.Grid(rowIndex, 7) = SelectedAutoInc _
                And (salesForm.Grid(rowIndex, 8) = salesForm.RowCount Or ShowAll) _
                And salesForm.Grid(rowIndex, 11) = salesForm.ErrorMessage And salesForm.Grid(rowIndex, 12) = salesForm.StatusMessage _
                And salesForm.Grid(rowIndex, 9) = salesForm.PageSize Then
                ' Column layout of a matching row: 1 is the id stored in Tag, 2 the image index, 3
                ' and 4 the two name lines, 5 the number line, 6 the back colour, 8 the layout
                ' value, and 10 the value stored in AccessibleName.
                UserID = salesForm.Grid(rowIndex, 1)
                FirstName = salesForm.Grid(rowIndex, 3)
                LastName = salesForm.Grid(rowIndex, 4)
                EmpNumber = salesForm.Grid(rowIndex, 5)
                BackgroundColor = salesForm.Grid(rowIndex, 6)
                Waiter = salesForm.Grid(rowIndex, 10)
                ' CInt throws on a non-numeric string, so columns 8 and 2 of every matching row
                ' must hold whole numbers. Column 8 was already compared with RowCount in the
                ' filter above.
                Layout = CInt(salesForm.Grid(rowIndex, 8))
                ImageIndex = CInt(salesForm.Grid(rowIndex, 2))

                ' Set before the cap check below. A 37th matching row therefore still leaves
                ' RefreshPending True, even though it gets no slot.
                salesForm.RefreshPending = True
                ' The check runs before the increment. Matches 1 to 36 each reach the Select with
                ' ButtonCount 1 to 36. On the 37th match ButtonCount is already 36, so the loop
                ' exits and any rows after it are skipped.
                If ButtonCount = 36 Then Exit For
                ButtonCount += 1
                ' Slots are filled row-major, six per row. Match n goes to row (n-1)\6+1 and
                ' column (n-1) Mod 6+1. For example, match 14 gives 13\6+1 = 3 and 13 Mod 6+1 = 2,
                ' which is SlotR3C2. Slots after the last match are not touched and keep their
                ' designer state.
                Select Case ButtonCount
                    Case 1
                        ' Cases 1 and 2 leave the Select on an empty UserID. That skips both the
                        ' fill and the Button1/Button2 text check, so those two slots are left
                        ' completely unchanged.
                        If UserID = String.Empty Then Exit Select
                        SlotR1C1.Visible = True
                        SlotR1C1.Tag = UserID
                        ' AccessibleDescription and AccessibleName are used to carry data, not for
                        ' accessibility. The Integer layout is converted to text here, so 4 is
                        ' stored as "4". Button_Find later reads it back with CInt and CByte.
                        SlotR1C1.AccessibleDescription = Layout
                        SlotR1C1.AccessibleName = Waiter
                        SlotR1C1.ImageIndex = ImageIndex
                        ' The label is three lines, and the number is formatted to at least three
                        ' digits. For example, first "A", last "B" and number "7" give "A", "B",
                        ' "007"; "1234" gives "1234"; and "7.6" rounds to "008". CDbl throws if
                        ' column 5 is empty or not numeric.
                        SlotR1C1.Text = FirstName & vbCrLf & LastName & vbCrLf & Format(CDbl(EmpNumber), "000")
                        ' An empty column 6 keeps the button's existing colour. Otherwise the
                        ' value must be a whole number in Integer range. FromArgb(Int32) takes the
                        ' alpha from the top byte, so a value whose top byte is zero gives a fully
                        ' transparent colour.
                        If BackgroundColor <> String.Empty Then SlotR1C1.BackColor = System.Drawing.Color.FromArgb(CInt(BackgroundColor))
                        ' When column 10 is exactly "Button1" or "Button2", the text is rebuilt
                        ' without the number line and ends in a trailing line break. The number
                        ' was already converted on the line above, so column 5 must still be
                        ' numeric for these rows.
                        If Waiter = "Button1" Or Waiter = "Button2" Then SlotR1C1.Text = FirstName & vbCrLf & LastName & vbCrLf
                    Case 2
                        If UserID = String.Empty Then Exit Select
                        SlotR1C2.Visible = True
                        SlotR1C2.Tag = UserID
                        SlotR1C2.AccessibleDescription = Layout
                        SlotR1C2.AccessibleName = Waiter
                        SlotR1C2.ImageIndex = ImageIndex
                        SlotR1C2.Text = FirstName & vbCrLf & LastName & vbCrLf & Format(CDbl(EmpNumber), "000")
                        If BackgroundColor <> String.Empty Then SlotR1C2.BackColor = System.Drawing.Color.FromArgb(CInt(BackgroundColor))
                        If Waiter = "Button1" Or Waiter = "Button2" Then SlotR1C2.Text = FirstName & vbCrLf & LastName & vbCrLf
                    Case 3
                        ' From case 3 onward, an empty UserID skips only the fill. The
                        ' Button1/Button2 check sits after the If, so it can still change the text
                        ' of a slot that this pass did not make visible.
                        If UserID <> String.Empty Then
                            SlotR1C3.Visible = True
                            SlotR1C3.Tag = UserID
                            SlotR1C3.AccessibleDescription = Layout
                            SlotR1C3.AccessibleName = Waiter
                            SlotR1C3.ImageIndex = ImageIndex
                            SlotR1C3.Text = FirstName & vbCrLf & LastName & vbCrLf & Format(CDbl(EmpNumber), "000")
                            If BackgroundColor <> String.Empty Then SlotR1C3.BackColor = System.Drawing.Color.FromArgb(CInt(BackgroundColor))
                        End If
                        ' Runs even when UserID is empty, unlike cases 1 and 2, so slots 3 to 36
                        ' can have their text overwritten with the name lines of an id-less row.
                        If Waiter = "Button1" Or Waiter = "Button2" Then SlotR1C3.Text = FirstName & vbCrLf & LastName & vbCrLf
                    Case 4
                        If UserID <> String.Empty Then
                            SlotR1C4.Visible = True
                            SlotR1C4.Tag = UserID
                            SlotR1C4.AccessibleDescription = Layout
                            SlotR1C4.AccessibleName = Waiter
                            SlotR1C4.ImageIndex = ImageIndex
                            SlotR1C4.Text = FirstName & vbCrLf & LastName & vbCrLf & Format(CDbl(EmpNumber), "000")
                            If BackgroundColor <> String.Empty Then SlotR1C4.BackColor = System.Drawing.Color.FromArgb(CInt(BackgroundColor))
                        End If
                        If Waiter = "Button1" Or Waiter = "Button2" Then SlotR1C4.Text = FirstName & vbCrLf & LastName & vbCrLf
                    Case 5
                        If UserID <> String.Empty Then
                            SlotR1C5.Visible = True
                            SlotR1C5.Tag = UserID
                            SlotR1C5.AccessibleDescription = Layout
                            SlotR1C5.AccessibleName = Waiter
                            SlotR1C5.ImageIndex = ImageIndex
                            SlotR1C5.Text = FirstName & vbCrLf & LastName & vbCrLf & Format(CDbl(EmpNumber), "000")
                            If BackgroundColor <> String.Empty Then SlotR1C5.BackColor = System.Drawing.Color.FromArgb(CInt(BackgroundColor))
                        End If
                        If Waiter = "Button1" Or Waiter = "Button2" Then SlotR1C5.Text = FirstName & vbCrLf & LastName & vbCrLf
                    Case 6
                        If UserID <> String.Empty Then
                            SlotR1C6.Visible = True
                            SlotR1C6.Tag = UserID
                            SlotR1C6.AccessibleDescription = Layout
                            SlotR1C6.AccessibleName = Waiter
                            SlotR1C6.ImageIndex = ImageIndex
                            SlotR1C6.Text = FirstName & vbCrLf & LastName & vbCrLf & Format(CDbl(EmpNumber), "000")
                            If BackgroundColor <> String.Empty Then SlotR1C6.BackColor = System.Drawing.Color.FromArgb(CInt(BackgroundColor))
                        End If
                        If Waiter = "Button1" Or Waiter = "Button2" Then SlotR1C6.Text = FirstName & vbCrLf & LastName & vbCrLf
                    Case 7
                        If UserID <> String.Empty Then
                            SlotR2C1.Visible = True
                            SlotR2C1.Tag = UserID
                            SlotR2C1.AccessibleDescription = Layout
                            SlotR2C1.AccessibleName = Waiter
                            SlotR2C1.ImageIndex = ImageIndex
                            SlotR2C1.Text = FirstName & vbCrLf & LastName & vbCrLf & Format(CDbl(EmpNumber), "000")
                            If BackgroundColor <> String.Empty Then SlotR2C1.BackColor = System.Drawing.Color.FromArgb(CInt(BackgroundColor))
                        End If
                        If Waiter = "Button1" Or Waiter = "Button2" Then SlotR2C1.Text = FirstName & vbCrLf & LastName & vbCrLf
                    Case 8
                        If UserID <> String.Empty Then
                            SlotR2C2.Visible = True
                            SlotR2C2.Tag = UserID
                            SlotR2C2.AccessibleDescription = Layout
                            SlotR2C2.AccessibleName = Waiter
                            SlotR2C2.ImageIndex = ImageIndex
                            SlotR2C2.Text = FirstName & vbCrLf & LastName & vbCrLf & Format(CDbl(EmpNumber), "000")
                            If BackgroundColor <> String.Empty Then SlotR2C2.BackColor = System.Drawing.Color.FromArgb(CInt(BackgroundColor))
                        End If
                        If Waiter = "Button1" Or Waiter = "Button2" Then SlotR2C2.Text = FirstName & vbCrLf & LastName & vbCrLf
                    Case 9
                        If UserID <> String.Empty Then
                            SlotR2C3.Visible = True
                            SlotR2C3.Tag = UserID
                            SlotR2C3.AccessibleDescription = Layout
                            SlotR2C3.AccessibleName = Waiter
                            SlotR2C3.ImageIndex = ImageIndex
                            SlotR2C3.Text = FirstName & vbCrLf & LastName & vbCrLf & Format(CDbl(EmpNumber), "000")
                            If BackgroundColor <> String.Empty Then SlotR2C3.BackColor = System.Drawing.Color.FromArgb(CInt(BackgroundColor))
                        End If
                        If Waiter = "Button1" Or Waiter = "Button2" Then SlotR2C3.Text = FirstName & vbCrLf & LastName & vbCrLf
                    Case 10
                        If UserID <> String.Empty Then
                            SlotR2C4.Visible = True
                            SlotR2C4.Tag = UserID
                            SlotR2C4.AccessibleDescription = Layout
                            SlotR2C4.AccessibleName = Waiter
                            SlotR2C4.ImageIndex = ImageIndex
                            SlotR2C4.Text = FirstName & vbCrLf & LastName & vbCrLf & Format(CDbl(EmpNumber), "000")
                            If BackgroundColor <> String.Empty Then SlotR2C4.BackColor = System.Drawing.Color.FromArgb(CInt(BackgroundColor))
                        End If
                        If Waiter = "Button1" Or Waiter = "Button2" Then SlotR2C4.Text = FirstName & vbCrLf & LastName & vbCrLf
                    Case 11
                        If UserID <> String.Empty Then
                            SlotR2C5.Visible = True
                            SlotR2C5.Tag = UserID
                            SlotR2C5.AccessibleDescription = Layout
                            SlotR2C5.AccessibleName = Waiter
                            SlotR2C5.ImageIndex = ImageIndex
                            SlotR2C5.Text = FirstName & vbCrLf & LastName & vbCrLf & Format(CDbl(EmpNumber), "000")
                            If BackgroundColor <> String.Empty Then SlotR2C5.BackColor = System.Drawing.Color.FromArgb(CInt(BackgroundColor))
                        End If
                        If Waiter = "Button1" Or Waiter = "Button2" Then SlotR2C5.Text = FirstName & vbCrLf & LastName & vbCrLf
                    Case 12
                        If UserID <> String.Empty Then
                            SlotR2C6.Visible = True
                            SlotR2C6.Tag = UserID
                            SlotR2C6.AccessibleDescription = Layout
                            SlotR2C6.AccessibleName = Waiter
                            SlotR2C6.ImageIndex = ImageIndex
                            SlotR2C6.Text = FirstName & vbCrLf & LastName & vbCrLf & Format(CDbl(EmpNumber), "000")
                            If BackgroundColor <> String.Empty Then SlotR2C6.BackColor = System.Drawing.Color.FromArgb(CInt(BackgroundColor))
                        End If
                        If Waiter = "Button1" Or Waiter = "Button2" Then SlotR2C6.Text = FirstName & vbCrLf & LastName & vbCrLf
                    Case 13
                        If UserID <> String.Empty Then
                            SlotR3C1.Visible = True
                            SlotR3C1.Tag = UserID
                            SlotR3C1.AccessibleDescription = Layout
                            SlotR3C1.AccessibleName = Waiter
                            SlotR3C1.ImageIndex = ImageIndex
                            SlotR3C1.Text = FirstName & vbCrLf & LastName & vbCrLf & Format(CDbl(EmpNumber), "000")
                            If BackgroundColor <> String.Empty Then SlotR3C1.BackColor = System.Drawing.Color.FromArgb(CInt(BackgroundColor))
                        End If
                        If Waiter = "Button1" Or Waiter = "Button2" Then SlotR3C1.Text = FirstName & vbCrLf & LastName & vbCrLf
                    Case 14
                        If UserID <> String.Empty Then
                            SlotR3C2.Visible = True
                            SlotR3C2.Tag = UserID
                            SlotR3C2.AccessibleDescription = Layout
                            SlotR3C2.AccessibleName = Waiter
                            SlotR3C2.ImageIndex = ImageIndex
                            SlotR3C2.Text = FirstName & vbCrLf & LastName & vbCrLf & Format(CDbl(EmpNumber), "000")
                            If BackgroundColor <> String.Empty Then SlotR3C2.BackColor = System.Drawing.Color.FromArgb(CInt(BackgroundColor))
                        End If
                        If Waiter = "Button1" Or Waiter = "Button2" Then SlotR3C2.Text = FirstName & vbCrLf & LastName & vbCrLf
                    Case 15
                        If UserID <> String.Empty Then
                            SlotR3C3.Visible = True
                            SlotR3C3.Tag = UserID
                            SlotR3C3.AccessibleDescription = Layout
                            SlotR3C3.AccessibleName = Waiter
                            SlotR3C3.ImageIndex = ImageIndex
                            SlotR3C3.Text = FirstName & vbCrLf & LastName & vbCrLf & Format(CDbl(EmpNumber), "000")
                            If BackgroundColor <> String.Empty Then SlotR3C3.BackColor = System.Drawing.Color.FromArgb(CInt(BackgroundColor))
                        End If
                        If Waiter = "Button1" Or Waiter = "Button2" Then SlotR3C3.Text = FirstName & vbCrLf & LastName & vbCrLf
                    Case 16
                        If UserID <> String.Empty Then
                            SlotR3C4.Visible = True
                            SlotR3C4.Tag = UserID
                            SlotR3C4.AccessibleDescription = Layout
                            SlotR3C4.AccessibleName = Waiter
                            SlotR3C4.ImageIndex = ImageIndex
                            SlotR3C4.Text = FirstName & vbCrLf & LastName & vbCrLf & Format(CDbl(EmpNumber), "000")
                            If BackgroundColor <> String.Empty Then SlotR3C4.BackColor = System.Drawing.Color.FromArgb(CInt(BackgroundColor))
                        End If
                        If Waiter = "Button1" Or Waiter = "Button2" Then SlotR3C4.Text = FirstName & vbCrLf & LastName & vbCrLf
                    Case 17
                        If UserID <> String.Empty Then
                            SlotR3C5.Visible = True
                            SlotR3C5.Tag = UserID
                            SlotR3C5.AccessibleDescription = Layout
                            SlotR3C5.AccessibleName = Waiter
                            SlotR3C5.ImageIndex = ImageIndex
                            SlotR3C5.Text = FirstName & vbCrLf & LastName & vbCrLf & Format(CDbl(EmpNumber), "000")
                            If BackgroundColor <> String.Empty Then SlotR3C5.BackColor = System.Drawing.Color.FromArgb(CInt(BackgroundColor))
                        End If
                        If Waiter = "Button1" Or Waiter = "Button2" Then SlotR3C5.Text = FirstName & vbCrLf & LastName & vbCrLf
                    Case 18
                        If UserID <> String.Empty Then
                            SlotR3C6.Visible = True
                            SlotR3C6.Tag = UserID
                            SlotR3C6.AccessibleDescription = Layout
                            SlotR3C6.AccessibleName = Waiter
                            SlotR3C6.ImageIndex = ImageIndex
                            SlotR3C6.Text = FirstName & vbCrLf & LastName & vbCrLf & Format(CDbl(EmpNumber), "000")
                            If BackgroundColor <> String.Empty Then SlotR3C6.BackColor = System.Drawing.Color.FromArgb(CInt(BackgroundColor))
                        End If
                        If Waiter = "Button1" Or Waiter = "Button2" Then SlotR3C6.Text = FirstName & vbCrLf & LastName & vbCrLf
                    Case 19
                        If UserID <> String.Empty Then
                            SlotR4C1.Visible = True
                            SlotR4C1.Tag = UserID
                            SlotR4C1.AccessibleDescription = Layout
                            SlotR4C1.AccessibleName = Waiter
                            SlotR4C1.ImageIndex = ImageIndex
                            SlotR4C1.Text = FirstName & vbCrLf & LastName & vbCrLf & Format(CDbl(EmpNumber), "000")
                            If BackgroundColor <> String.Empty Then SlotR4C1.BackColor = System.Drawing.Color.FromArgb(CInt(BackgroundColor))
                        End If
                        If Waiter = "Button1" Or Waiter = "Button2" Then SlotR4C1.Text = FirstName & vbCrLf & LastName & vbCrLf
                    Case 20
                        If UserID <> String.Empty Then
                            SlotR4C2.Visible = True
                            SlotR4C2.Tag = UserID
                            SlotR4C2.AccessibleDescription = Layout
                            SlotR4C2.AccessibleName = Waiter
                            SlotR4C2.ImageIndex = ImageIndex
                            SlotR4C2.Text = FirstName & vbCrLf & LastName & vbCrLf & Format(CDbl(EmpNumber), "000")
                            If BackgroundColor <> String.Empty Then SlotR4C2.BackColor = System.Drawing.Color.FromArgb(CInt(BackgroundColor))
                        End If
                        If Waiter = "Button1" Or Waiter = "Button2" Then SlotR4C2.Text = FirstName & vbCrLf & LastName & vbCrLf
                    Case 21
                        If UserID <> String.Empty Then
                            SlotR4C3.Visible = True
                            SlotR4C3.Tag = UserID
                            SlotR4C3.AccessibleDescription = Layout
                            SlotR4C3.AccessibleName = Waiter
                            SlotR4C3.ImageIndex = ImageIndex
                            SlotR4C3.Text = FirstName & vbCrLf & LastName & vbCrLf & Format(CDbl(EmpNumber), "000")
                            If BackgroundColor <> String.Empty Then SlotR4C3.BackColor = System.Drawing.Color.FromArgb(CInt(BackgroundColor))
                        End If
                        If Waiter = "Button1" Or Waiter = "Button2" Then SlotR4C3.Text = FirstName & vbCrLf & LastName & vbCrLf
                    Case 22
                        If UserID <> String.Empty Then
                            SlotR4C4.Visible = True
                            SlotR4C4.Tag = UserID
                            SlotR4C4.AccessibleDescription = Layout
                            SlotR4C4.AccessibleName = Waiter
                            SlotR4C4.ImageIndex = ImageIndex
                            SlotR4C4.Text = FirstName & vbCrLf & LastName & vbCrLf & Format(CDbl(EmpNumber), "000")
                            If BackgroundColor <> String.Empty Then SlotR4C4.BackColor = System.Drawing.Color.FromArgb(CInt(BackgroundColor))
                        End If
                        If Waiter = "Button1" Or Waiter = "Button2" Then SlotR4C4.Text = FirstName & vbCrLf & LastName & vbCrLf
                    Case 23
                        If UserID <> String.Empty Then
                            SlotR4C5.Visible = True
                            SlotR4C5.Tag = UserID
                            SlotR4C5.AccessibleDescription = Layout
                            SlotR4C5.AccessibleName = Waiter
                            SlotR4C5.ImageIndex = ImageIndex
                            SlotR4C5.Text = FirstName & vbCrLf & LastName & vbCrLf & Format(CDbl(EmpNumber), "000")
                            If BackgroundColor <> String.Empty Then SlotR4C5.BackColor = System.Drawing.Color.FromArgb(CInt(BackgroundColor))
                        End If
                        If Waiter = "Button1" Or Waiter = "Button2" Then SlotR4C5.Text = FirstName & vbCrLf & LastName & vbCrLf
                    Case 24
                        If UserID <> String.Empty Then
                            SlotR4C6.Visible = True
                            SlotR4C6.Tag = UserID
                            SlotR4C6.AccessibleDescription = Layout
                            SlotR4C6.AccessibleName = Waiter
                            SlotR4C6.ImageIndex = ImageIndex
                            SlotR4C6.Text = FirstName & vbCrLf & LastName & vbCrLf & Format(CDbl(EmpNumber), "000")
                            If BackgroundColor <> String.Empty Then SlotR4C6.BackColor = System.Drawing.Color.FromArgb(CInt(BackgroundColor))
                        End If
                        If Waiter = "Button1" Or Waiter = "Button2" Then SlotR4C6.Text = FirstName & vbCrLf & LastName & vbCrLf
                    Case 25
                        If UserID <> String.Empty Then
                            SlotR5C1.Visible = True
                            SlotR5C1.Tag = UserID
                            SlotR5C1.AccessibleDescription = Layout
                            SlotR5C1.AccessibleName = Waiter
                            SlotR5C1.ImageIndex = ImageIndex
                            SlotR5C1.Text = FirstName & vbCrLf & LastName & vbCrLf & Format(CDbl(EmpNumber), "000")
                            If BackgroundColor <> String.Empty Then SlotR5C1.BackColor = System.Drawing.Color.FromArgb(CInt(BackgroundColor))
                        End If
                        If Waiter = "Button1" Or Waiter = "Button2" Then SlotR5C1.Text = FirstName & vbCrLf & LastName & vbCrLf
                    Case 26
                        If UserID <> String.Empty Then
                            SlotR5C2.Visible = True
                            SlotR5C2.Tag = UserID
                            SlotR5C2.AccessibleDescription = Layout
                            SlotR5C2.AccessibleName = Waiter
                            SlotR5C2.ImageIndex = ImageIndex
                            SlotR5C2.Text = FirstName & vbCrLf & LastName & vbCrLf & Format(CDbl(EmpNumber), "000")
                            If BackgroundColor <> String.Empty Then SlotR5C2.BackColor = System.Drawing.Color.FromArgb(CInt(BackgroundColor))
                        End If
                        If Waiter = "Button1" Or Waiter = "Button2" Then SlotR5C2.Text = FirstName & vbCrLf & LastName & vbCrLf
                    Case 27
                        If UserID <> String.Empty Then
                            SlotR5C3.Visible = True
                            SlotR5C3.Tag = UserID
                            ' Here ImageIndex is assigned before AccessibleDescription, unlike the
                            ' other cases. These assignments do not depend on each other, so the
                            ' order has no effect on the result.
                            SlotR5C3.ImageIndex = ImageIndex
                            SlotR5C3.AccessibleDescription = Layout
                            SlotR5C3.AccessibleName = Waiter
                            SlotR5C3.Text = FirstName & vbCrLf & LastName & vbCrLf & Format(CDbl(EmpNumber), "000")
                            If BackgroundColor <> String.Empty Then SlotR5C3.BackColor = System.Drawing.Color.FromArgb(CInt(BackgroundColor))
                        End If
                        If Waiter = "Button1" Or Waiter = "Button2" Then SlotR5C3.Text = FirstName & vbCrLf & LastName & vbCrLf
                    Case 28
                        If UserID <> String.Empty Then
                            SlotR5C4.Visible = True
                            SlotR5C4.Tag = UserID
                            SlotR5C4.AccessibleDescription = Layout
                            SlotR5C4.AccessibleName = Waiter
                            SlotR5C4.ImageIndex = ImageIndex
                            SlotR5C4.Text = FirstName & vbCrLf & LastName & vbCrLf & Format(CDbl(EmpNumber), "000")
                            If BackgroundColor <> String.Empty Then SlotR5C4.BackColor = System.Drawing.Color.FromArgb(CInt(BackgroundColor))
                        End If
                        If Waiter = "Button1" Or Waiter = "Button2" Then SlotR5C4.Text = FirstName & vbCrLf & LastName & vbCrLf
                    Case 29
                        If UserID <> String.Empty Then
                            SlotR5C5.Visible = True
                            SlotR5C5.Tag = UserID
                            SlotR5C5.AccessibleDescription = Layout
                            SlotR5C5.AccessibleName = Waiter
                            SlotR5C5.ImageIndex = ImageIndex
                            SlotR5C5.Text = FirstName & vbCrLf & LastName & vbCrLf & Format(CDbl(EmpNumber), "000")
                            If BackgroundColor <> String.Empty Then SlotR5C5.BackColor = System.Drawing.Color.FromArgb(CInt(BackgroundColor))
                        End If
                        If Waiter = "Button1" Or Waiter = "Button2" Then SlotR5C5.Text = FirstName & vbCrLf & LastName & vbCrLf
                    Case 30
                        If UserID <> String.Empty Then
                            SlotR5C6.Visible = True
                            SlotR5C6.Tag = UserID
                            SlotR5C6.AccessibleDescription = Layout
                            SlotR5C6.AccessibleName = Waiter
                            SlotR5C6.ImageIndex = ImageIndex
                            SlotR5C6.Text = FirstName & vbCrLf & LastName & vbCrLf & Format(CDbl(EmpNumber), "000")
                            If BackgroundColor <> String.Empty Then SlotR5C6.BackColor = System.Drawing.Color.FromArgb(CInt(BackgroundColor))
                        End If
                        If Waiter = "Button1" Or Waiter = "Button2" Then SlotR5C6.Text = FirstName & vbCrLf & LastName & vbCrLf
                    Case 31
                        If UserID <> String.Empty Then
                            SlotR6C1.Visible = True
                            SlotR6C1.Tag = UserID
                            SlotR6C1.AccessibleDescription = Layout
                            SlotR6C1.AccessibleName = Waiter
                            SlotR6C1.ImageIndex = ImageIndex
                            SlotR6C1.Text = FirstName & vbCrLf & LastName & vbCrLf & Format(CDbl(EmpNumber), "000")
                            If BackgroundColor <> String.Empty Then SlotR6C1.BackColor = System.Drawing.Color.FromArgb(CInt(BackgroundColor))
                        End If
                        If Waiter = "Button1" Or Waiter = "Button2" Then SlotR6C1.Text = FirstName & vbCrLf & LastName & vbCrLf
                    Case 32
                        If UserID <> String.Empty Then
                            SlotR6C2.Visible = True
                            SlotR6C2.Tag = UserID
                            SlotR6C2.AccessibleDescription = Layout
                            SlotR6C2.AccessibleName = Waiter
                            SlotR6C2.ImageIndex = ImageIndex
                            SlotR6C2.Text = FirstName & vbCrLf & LastName & vbCrLf & Format(CDbl(EmpNumber), "000")
                            If BackgroundColor <> String.Empty Then SlotR6C2.BackColor = System.Drawing.Color.FromArgb(CInt(BackgroundColor))
                        End If
                        If Waiter = "Button1" Or Waiter = "Button2" Then SlotR6C2.Text = FirstName & vbCrLf & LastName & vbCrLf
                    Case 33
                        If UserID <> String.Empty Then
                            SlotR6C3.Visible = True
                            SlotR6C3.Tag = UserID
                            SlotR6C3.AccessibleDescription = Layout
                            SlotR6C3.AccessibleName = Waiter
                            SlotR6C3.ImageIndex = ImageIndex
                            SlotR6C3.Text = FirstName & vbCrLf & LastName & vbCrLf & Format(CDbl(EmpNumber), "000")
                            If BackgroundColor <> String.Empty Then SlotR6C3.BackColor = System.Drawing.Color.FromArgb(CInt(BackgroundColor))
                        End If
                        If Waiter = "Button1" Or Waiter = "Button2" Then SlotR6C3.Text = FirstName & vbCrLf & LastName & vbCrLf
                    Case 34
                        If UserID <> String.Empty Then
                            SlotR6C4.Visible = True
                            SlotR6C4.Tag = UserID
                            SlotR6C4.AccessibleDescription = Layout
                            SlotR6C4.AccessibleName = Waiter
                            SlotR6C4.ImageIndex = ImageIndex
                            SlotR6C4.Text = FirstName & vbCrLf & LastName & vbCrLf & Format(CDbl(EmpNumber), "000")
                            If BackgroundColor <> String.Empty Then SlotR6C4.BackColor = System.Drawing.Color.FromArgb(CInt(BackgroundColor))
                        End If
                        If Waiter = "Button1" Or Waiter = "Button2" Then SlotR6C4.Text = FirstName & vbCrLf & LastName & vbCrLf
                    Case 35
                        If UserID <> String.Empty Then
                            SlotR6C5.Visible = True
                            SlotR6C5.Tag = UserID
                            SlotR6C5.AccessibleDescription = Layout
                            SlotR6C5.AccessibleName = Waiter
                            SlotR6C5.ImageIndex = ImageIndex
                            SlotR6C5.Text = FirstName & vbCrLf & LastName & vbCrLf & Format(CDbl(EmpNumber), "000")
                            If BackgroundColor <> String.Empty Then SlotR6C5.BackColor = System.Drawing.Color.FromArgb(CInt(BackgroundColor))
                        End If
                        If Waiter = "Button1" Or Waiter = "Button2" Then SlotR6C5.Text = FirstName & vbCrLf & LastName & vbCrLf
                    Case 36
                        If UserID <> String.Empty Then
                            SlotR6C6.Visible = True
                            SlotR6C6.Tag = UserID
                            SlotR6C6.AccessibleDescription = Layout
                            SlotR6C6.AccessibleName = Waiter
                            SlotR6C6.ImageIndex = ImageIndex
                            SlotR6C6.Text = FirstName & vbCrLf & LastName & vbCrLf & Format(CDbl(EmpNumber), "000")
                            If BackgroundColor <> String.Empty Then SlotR6C6.BackColor = System.Drawing.Color.FromArgb(CInt(BackgroundColor))
                        End If
                        ' SlotR6C6 is reached only by the 36th match. Any later match leaves the
                        ' loop at the cap check before reaching the Select.
                        If Waiter = "Button1" Or Waiter = "Button2" Then SlotR6C6.Text = FirstName & vbCrLf & LastName & vbCrLf
                End Select
            End If
        Next
        ' No row matched, so there is nothing to pick and the form closes itself. The Close runs
        ' inside the Shown handler and leads to FormClosed and Dispose. RefreshPending stays False
        ' from the reset at the start.
        If salesForm.RefreshPending = False Then
            Close()
        Else
            ' This clears only this method's local reference. The sales form keeps RefreshPending
            ' True, and the picker stays open until a slot or the close button is clicked.
            salesForm = Nothing
        End If
    End Function

    ''' <summary>
    ''' Shared Click handler for all 36 slot buttons. It copies the clicked slot's stored row values
    ''' into the sales form and closes. It does not change RefreshPending, which keeps the value
    ''' LoadWaiters gave it, unlike the cancel path that clears it.
    ''' </summary>
    Private Sub Button_Find(sender As Object, e As EventArgs) Handles _
                                                          SlotR1C1.Click,
                                                          SlotR1C2.Click,
                                                          SlotR1C3.Click,
                                                          SlotR1C4.Click,
                                                          SlotR1C5.Click,
                                                          SlotR1C6.Click,
                                                          SlotR2C1.Click,
                                                          SlotR2C2.Click,
                                                          SlotR2C3.Click,
                                                          SlotR2C4.Click,
                                                          SlotR2C5.Click,
                                                          SlotR2C6.Click,
                                                          SlotR3C1.Click,
                                                          SlotR3C2.Click,
                                                          SlotR3C3.Click,
                                                          SlotR3C4.Click,
                                                          SlotR3C5.Click,
                                                          SlotR3C6.Click,
                                                          SlotR4C1.Click,
                                                          SlotR4C2.Click,
                                                          SlotR4C3.Click,
                                                          SlotR4C4.Click,
                                                          SlotR4C5.Click,
                                                          SlotR4C6.Click,
                                                          SlotR5C1.Click,
                                                          SlotR5C2.Click,
                                                          SlotR5C3.Click,
                                                          SlotR5C4.Click,
                                                          SlotR5C5.Click,
                                                          SlotR5C6.Click,
                                                          SlotR6C1.Click,
                                                          SlotR6C2.Click,
                                                          SlotR6C3.Click,
                                                          SlotR6C4.Click,
                                                          SlotR6C5.Click,
                                                          SlotR6C6.Click
        ' sender is typed Object, so the property reads below are late-bound and compile only with
        ' Option Strict Off. They fail at run time if a control without these properties raises
        ' the event.
        Dim salesForm As SalesForm2 = AppContext.Current.GetSalesForm()
        ' The layout stored on the slot becomes both RowCount and Mode. CByte throws
        ' OverflowException above 255, so a layout of 300 would pass CInt but fail on the next
        ' line. RowCount is the value LoadWaiters compares with column 8 when ShowAll is False.
        salesForm.RowCount = CInt(sender.AccessibleDescription)
        salesForm.Mode = CByte(sender.AccessibleDescription)
        ' ErrorMessage and StatusMessage are the same fields LoadWaiters filters on through
        ' columns 11 and 12. After a pick, a later load that uses these values needs column 11 to
        ' equal this page size and column 12 to equal the picked slot's AccessibleName, and
        ' ShowAll is off unless both are empty.
        salesForm.ErrorMessage = salesForm.PageSize
        salesForm.StatusMessage = sender.AccessibleName
        ' The slot's AccessibleName, taken from column 10 of the matching row, goes into both
        ' StatusMessage and DefaultNote.
        salesForm.DefaultNote = sender.AccessibleName
        salesForm.Mode2 = OrderMode.Waiter
        ' Tag holds column 1 of the matching row, so Category receives that row's id. A slot that
        ' was never filled passes whatever Tag the designer gave it.
        salesForm.Category = sender.Tag
        ' Closing leads to FormClosed, which disposes this form. The sales form keeps the values
        ' written above, along with RefreshPending as LoadWaiters left it.
        Close()
    End Sub

End Class
