' Fills up to eight paired button and text-box slots on the form from the rows of the current
' SalesForm2 session's Schedules table, then lets the user pick one text box as the active input.
' PopulateSlots walks the rows in order and can filter them by currency code. Each shown row puts
' its description on a button and a numeric value in the matching text box's
' AccessibleDescription. The SelectSlot handlers record the chosen box in the shared _activeBox
' field, highlight it and reset the other nine boxes, while RouteSlotSelection maps a text box
' back to its slot handler, so selecting by box or by button ends in the same state.
Partial Public NotInheritable Class MainForm4
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only ever sets Visible to True, so a slot whose row is skipped or has an empty description
    ''' keeps whatever visibility and values it had before the call; it always returns True.
    ''' </summary>
    Private Function PopulateSlots() As Boolean
        Dim strDescription, strDisplayFormat As String
        ' The session data, meaning Schedules, CurrencyCode and ExchangeRate, is read from the
        ' SalesForm2 instance that AppContext.Current hands out, not from this form.
        Dim tableEatIn As SalesForm2 = AppContext.Current.GetSalesForm2()
        Dim intI As Single

        ' GetUpperBound(0) is the last row index of the two-dimensional Schedules array; if that
        ' bound is -1 the loop body never runs. Rows past index 7 are still read but match no Case
        ' below, so at most eight slots are filled.
        For intI = 0 To tableEatIn.Session.Schedules.GetUpperBound(0)
            ' With a currency code set, rows whose column 10 differs from it are skipped. The slot
            ' number is taken from the row index, not from a count of shown rows, so a skipped row
            ' leaves a gap: if row 0 is skipped and row 1 matches, only slot 2
            ' (Button16/TextBox01) is filled. Both sides of And are evaluated even when the code
            ' is empty.
            If tableEatIn.Session.CurrencyCode <> String.Empty And tableEatIn.Session.Schedules(intI, 10) <> tableEatIn.Session.CurrencyCode Then
                Continue For
            End If
            strDescription = String.Empty
            strDisplayFormat = CallerInspector.GetText(-599125475)
            ' Column 0 is the row's description; it becomes the button's caption and Tag and
            ' decides whether the slot is shown at all.
            strDescription = tableEatIn.Session.Schedules(intI, 0)
            ' Column 9 supplies the value for the slot's text box when no currency code is set;
            ' the two assignments above are replaced here.
            strDisplayFormat = tableEatIn.Session.Schedules(intI, 9)
            ' A currency code switches the value from the row's column 9 to the session-wide
            ' ExchangeRate, so every row that passes the filter gets the same value.
            If tableEatIn.Session.CurrencyCode <> String.Empty Then
                strDisplayFormat = tableEatIn.Session.ExchangeRate
            End If

            ' Any value that IsNumeric rejects, such as a blank cell or text, is replaced with a
            ' fixed fallback text, so the text box never receives a non-numeric
            ' AccessibleDescription from here.
            If (Not IsNumeric(strDisplayFormat)) Then
                strDisplayFormat = CallerInspector.GetText(-599125475)
            End If

            ' One further specific text is also mapped to the same fallback, even though it passed
            ' the numeric test.
            If strDisplayFormat = CallerInspector.GetText(-599107006) Then strDisplayFormat = CallerInspector.GetText(-599125475)


            ' Row index plus one selects the slot: 1 to Button15/TextBox05, 2 to
            ' Button16/TextBox01, 3 to Button17/TextBox02, 4 to Button18/TextBox03, 5 to
            ' Button19/TextBox04, 6 to Button20/TextBox07, 7 to Button23/TextBox08, 8 to
            ' Button24/TextBox09. For example, row index 2 fills slot 3.
            Select Case (intI + 1)
                Case 1
                    ' An empty description leaves the slot untouched, so a blank row does not hide
                    ' a slot shown earlier.
                    If (strDescription <> String.Empty) Then
                        Button15.Visible = True
                        ' Tag keeps the raw description even when the caption is swapped below, so
                        ' code reading Tag sees the schedule text, not the displayed one.
                        Button15.Tag = strDescription
                        Button15.Text = strDescription

                        TextBox05.Visible = True
                        ' The chosen value is kept in AccessibleDescription rather than Text, so
                        ' the box's visible content is not changed here.
                        TextBox05.AccessibleDescription = strDisplayFormat

                        ' The four checks below compare the description with fixed texts and may
                        ' replace the caption; because they run in sequence, the last match wins.
                        ' Each of the other seven slots repeats the same checks for its own
                        ' button.
                        If (strDescription = CallerInspector.GetText(-599105977)) Then
                            Button15.Text = CallerInspector.GetText(-599105977)
                        End If

                        If (strDescription = CallerInspector.GetText(-599106000)) Then
                            Button15.Text = CallerInspector.GetText(-599106001)
                        End If

                        If (strDescription = CallerInspector.GetText(-599106031)) Then
                            Button15.Text = CallerInspector.GetText(-599106038)
                        End If

                        If (strDescription = CallerInspector.GetText(-599105799)) Then
                            Button15.Text = CallerInspector.GetText(-599105804)
                        End If

                    End If
                ' Same steps as slot 1, applied to Button16 and TextBox01.
                Case 2
                    If (strDescription <> String.Empty) Then
                        Button16.Visible = True
                        Button16.Tag = strDescription
                        Button16.Text = strDescription

                        TextBox01.Visible = True
                        TextBox01.AccessibleDescription = strDisplayFormat

                        If (strDescription = CallerInspector.GetText(-599105977)) Then
                            Button16.Text = CallerInspector.GetText(-599105977)
                        End If

                        If (strDescription = CallerInspector.GetText(-599106000)) Then
                            Button16.Text = CallerInspector.GetText(-599106001)
                        End If

                        If (strDescription = CallerInspector.GetText(-599106031)) Then
                            Button16.Text = CallerInspector.GetText(-599106038)
                        End If

                        If (strDescription = CallerInspector.GetText(-599105799)) Then
                            Button16.Text = CallerInspector.GetText(-599105804)
                        End If

                    End If

                ' Same steps as slot 1, applied to Button17 and TextBox02.
                Case 3
                    If (strDescription <> String.Empty) Then
                        Button17.Visible = True
                        Button17.Tag = strDescription
                        Button17.Text = strDescription

                        TextBox02.Visible = True
                        TextBox02.AccessibleDescription = strDisplayFormat

                        If (strDescription = CallerInspector.GetText(-599105977)) Then
                            Button17.Text = CallerInspector.GetText(-599105977)
                        End If

                        If (strDescription = CallerInspector.GetText(-599106000)) Then
                            Button17.Text = CallerInspector.GetText(-599106001)
                        End If

                        If (strDescription = CallerInspector.GetText(-599106031)) Then
                            Button17.Text = CallerInspector.GetText(-599106038)
                        End If

                        If (strDescription = CallerInspector.GetText(-599105799)) Then
                            Button17.Text = CallerInspector.GetText(-599105804)
                        End If

                    End If
                Case 4
                    If (strDescription <> String.Empty) Then
                        Button18.Visible = True
                        Button18.Tag = strDescription
                        Button18.Text = strDescription

                        TextBox03.Visible = True
                        TextBox03.AccessibleDescription = strDisplayFormat

                        If (strDescription = CallerInspector.GetText(-599105977)) Then
                            Button18.Text = CallerInspector.GetText(-599105977)
                        End If

                        If (strDescription = CallerInspector.GetText(-599106000)) Then
                            Button18.Text = CallerInspector.GetText(-599106001)
                        End If

                        If (strDescription = CallerInspector.GetText(-599106031)) Then
                            Button18.Text = CallerInspector.GetText(-599106038)
                        End If

                        If (strDescription = CallerInspector.GetText(-599105799)) Then
                            Button18.Text = CallerInspector.GetText(-599105804)
                        End If

                    End If

                Case 5
                    If (strDescription <> String.Empty) Then
                        Button19.Visible = True
                        Button19.Tag = strDescription
                        Button19.Text = strDescription

                        TextBox04.Visible = True
                        TextBox04.AccessibleDescription = strDisplayFormat

                        If (strDescription = CallerInspector.GetText(-599105977)) Then
                            Button19.Text = CallerInspector.GetText(-599105977)
                        End If

                        If (strDescription = CallerInspector.GetText(-599106000)) Then
                            Button19.Text = CallerInspector.GetText(-599106001)
                        End If

                        If (strDescription = CallerInspector.GetText(-599106031)) Then
                            Button19.Text = CallerInspector.GetText(-599106038)
                        End If

                        If (strDescription = CallerInspector.GetText(-599105799)) Then
                            Button19.Text = CallerInspector.GetText(-599105804)
                        End If

                    End If

                ' Slot 6 shows Button20, while SelectSlotSix is wired to Button22.Click;
                ' RouteSlotSelection passes Button20 as the sender, which that handler does not
                ' read.
                Case 6
                    If (strDescription <> String.Empty) Then
                        Button20.Visible = True
                        Button20.Tag = strDescription
                        Button20.Text = strDescription

                        TextBox07.Visible = True
                        TextBox07.AccessibleDescription = strDisplayFormat

                        If (strDescription = CallerInspector.GetText(-599105977)) Then
                            Button20.Text = CallerInspector.GetText(-599105977)
                        End If

                        If (strDescription = CallerInspector.GetText(-599106000)) Then
                            Button20.Text = CallerInspector.GetText(-599106001)
                        End If

                        If (strDescription = CallerInspector.GetText(-599106031)) Then
                            Button20.Text = CallerInspector.GetText(-599106038)
                        End If

                        If (strDescription = CallerInspector.GetText(-599105799)) Then
                            Button20.Text = CallerInspector.GetText(-599105804)
                        End If

                    End If

                ' Slots 7 and 8 use Button23 and Button24; Button21 and Button22 are not touched
                ' by this method.
                Case 7
                    If (strDescription <> String.Empty) Then
                        Button23.Visible = True
                        Button23.Tag = strDescription
                        Button23.Text = strDescription

                        TextBox08.Visible = True
                        TextBox08.AccessibleDescription = strDisplayFormat

                        If (strDescription = CallerInspector.GetText(-599105977)) Then
                            Button23.Text = CallerInspector.GetText(-599105977)
                        End If

                        If (strDescription = CallerInspector.GetText(-599106000)) Then
                            Button23.Text = CallerInspector.GetText(-599106001)
                        End If

                        If (strDescription = CallerInspector.GetText(-599106031)) Then
                            Button23.Text = CallerInspector.GetText(-599106038)
                        End If

                        If (strDescription = CallerInspector.GetText(-599105799)) Then
                            Button23.Text = CallerInspector.GetText(-599105804)
                        End If

                    End If


                Case 8
                    If (strDescription <> String.Empty) Then
                        Button24.Visible = True
                        Button24.Tag = strDescription
                        Button24.Text = strDescription

                        TextBox09.Visible = True
                        TextBox09.AccessibleDescription = strDisplayFormat

                        If (strDescription = CallerInspector.GetText(-599105977)) Then
                            Button24.Text = CallerInspector.GetText(-599105977)
                        End If

                        If (strDescription = CallerInspector.GetText(-599106000)) Then
                            Button24.Text = CallerInspector.GetText(-599106001)
                        End If

                        If (strDescription = CallerInspector.GetText(-599106031)) Then
                            Button24.Text = CallerInspector.GetText(-599106038)
                        End If

                        If (strDescription = CallerInspector.GetText(-599105799)) Then
                            Button24.Text = CallerInspector.GetText(-599105804)
                        End If


                    End If

            End Select

        Next

        ' Clearing the local reference has no effect on the SalesForm2 instance held by
        ' AppContext.
        tableEatIn = Nothing
        ' Callers cannot use the result to detect an empty or fully filtered Schedules table,
        ' since it is True in every case.
        Return True
    End Function

    ''' <summary>
    ''' Selecting slot 1 makes TextBox05 the active box. The same pattern holds in every SelectSlot
    ''' handler: the chosen box turns WhiteSmoke and all ten boxes TextBox01 to TextBox10 except it
    ''' turn LightGoldenrodYellow, so exactly one box stands out afterwards.
    ''' </summary>
    Private Sub SelectSlotOne(sender As Object, e As EventArgs) Handles Button15.Click
        ' _activeBox is the field other handlers use to know which box receives input; it is set
        ' before the colours change and focus moves.
        _activeBox = TextBox05
        TextBox05.BackColor = Color.WhiteSmoke
        TextBox01.BackColor = Color.LightGoldenrodYellow
        TextBox02.BackColor = Color.LightGoldenrodYellow
        TextBox03.BackColor = Color.LightGoldenrodYellow
        TextBox04.BackColor = Color.LightGoldenrodYellow
        TextBox07.BackColor = Color.LightGoldenrodYellow
        TextBox08.BackColor = Color.LightGoldenrodYellow
        TextBox09.BackColor = Color.LightGoldenrodYellow
        ' TextBox06 and TextBox10 belong to slots that PopulateSlots never fills, but they are
        ' still reset so a highlight left on them is cleared.
        TextBox06.BackColor = Color.LightGoldenrodYellow
        TextBox10.BackColor = Color.LightGoldenrodYellow
        ' Focus is moved last so the box is already marked active and highlighted when it gets
        ' focus.
        TextBox05.Focus()
    End Sub

    ''' <summary>
    ''' Slot 2: TextBox01 becomes active, reached from Button16 or from RouteSlotSelection.
    ''' </summary>
    Private Sub SelectSlotTwo(sender As Object, e As EventArgs) Handles Button16.Click
        _activeBox = TextBox01
        TextBox01.BackColor = Color.WhiteSmoke
        TextBox05.BackColor = Color.LightGoldenrodYellow
        TextBox02.BackColor = Color.LightGoldenrodYellow
        TextBox03.BackColor = Color.LightGoldenrodYellow
        TextBox04.BackColor = Color.LightGoldenrodYellow
        TextBox07.BackColor = Color.LightGoldenrodYellow
        TextBox08.BackColor = Color.LightGoldenrodYellow
        TextBox09.BackColor = Color.LightGoldenrodYellow
        TextBox06.BackColor = Color.LightGoldenrodYellow
        TextBox10.BackColor = Color.LightGoldenrodYellow
        TextBox01.Focus()
    End Sub

    Private Sub SelectSlotThree(sender As Object, e As EventArgs) Handles Button17.Click
        _activeBox = TextBox02
        TextBox02.BackColor = Color.WhiteSmoke
        TextBox05.BackColor = Color.LightGoldenrodYellow
        TextBox01.BackColor = Color.LightGoldenrodYellow
        TextBox03.BackColor = Color.LightGoldenrodYellow
        TextBox04.BackColor = Color.LightGoldenrodYellow
        TextBox07.BackColor = Color.LightGoldenrodYellow
        TextBox08.BackColor = Color.LightGoldenrodYellow
        TextBox09.BackColor = Color.LightGoldenrodYellow
        TextBox06.BackColor = Color.LightGoldenrodYellow
        TextBox10.BackColor = Color.LightGoldenrodYellow
        TextBox02.Focus()
    End Sub

    Private Sub SelectSlotFour(sender As Object, e As EventArgs) Handles Button18.Click
        _activeBox = TextBox03
        TextBox03.BackColor = Color.WhiteSmoke
        TextBox05.BackColor = Color.LightGoldenrodYellow
        TextBox01.BackColor = Color.LightGoldenrodYellow
        TextBox02.BackColor = Color.LightGoldenrodYellow
        TextBox04.BackColor = Color.LightGoldenrodYellow
        TextBox07.BackColor = Color.LightGoldenrodYellow
        TextBox08.BackColor = Color.LightGoldenrodYellow
        TextBox09.BackColor = Color.LightGoldenrodYellow
        TextBox06.BackColor = Color.LightGoldenrodYellow
        TextBox10.BackColor = Color.LightGoldenrodYellow
        TextBox03.Focus()
    End Sub

    Private Sub SelectSlotFive(sender As Object, e As EventArgs) Handles Button19.Click
        _activeBox = TextBox04
        TextBox04.BackColor = Color.WhiteSmoke
        TextBox05.BackColor = Color.LightGoldenrodYellow
        TextBox01.BackColor = Color.LightGoldenrodYellow
        TextBox02.BackColor = Color.LightGoldenrodYellow
        TextBox03.BackColor = Color.LightGoldenrodYellow
        TextBox07.BackColor = Color.LightGoldenrodYellow
        TextBox08.BackColor = Color.LightGoldenrodYellow
        TextBox09.BackColor = Color.LightGoldenrodYellow
        TextBox06.BackColor = Color.LightGoldenrodYellow
        TextBox10.BackColor = Color.LightGoldenrodYellow
        TextBox04.Focus()
    End Sub

    ''' <summary>
    ''' Slot 9 is driven by Button21 and TextBox06, which PopulateSlots does not show or fill, so it
    ''' depends on those controls being visible by other means.
    ''' </summary>
    Private Sub SelectSlotNine(sender As Object, e As EventArgs) Handles Button21.Click
        _activeBox = TextBox06
        TextBox06.BackColor = Color.WhiteSmoke
        TextBox05.BackColor = Color.LightGoldenrodYellow
        TextBox01.BackColor = Color.LightGoldenrodYellow
        TextBox02.BackColor = Color.LightGoldenrodYellow
        TextBox03.BackColor = Color.LightGoldenrodYellow
        TextBox04.BackColor = Color.LightGoldenrodYellow
        TextBox07.BackColor = Color.LightGoldenrodYellow
        TextBox08.BackColor = Color.LightGoldenrodYellow
        TextBox09.BackColor = Color.LightGoldenrodYellow
        TextBox10.BackColor = Color.LightGoldenrodYellow
        TextBox06.Focus()
    End Sub

    ''' <summary>
    ''' Handles Button22.Click but selects TextBox07, the box that PopulateSlots pairs with Button20
    ''' for slot 6.
    ''' </summary>
    Private Sub SelectSlotSix(sender As Object, e As EventArgs) Handles Button22.Click
        _activeBox = TextBox07
        TextBox07.BackColor = Color.WhiteSmoke
        TextBox05.BackColor = Color.LightGoldenrodYellow
        TextBox01.BackColor = Color.LightGoldenrodYellow
        TextBox02.BackColor = Color.LightGoldenrodYellow
        TextBox03.BackColor = Color.LightGoldenrodYellow
        TextBox04.BackColor = Color.LightGoldenrodYellow
        TextBox08.BackColor = Color.LightGoldenrodYellow
        TextBox09.BackColor = Color.LightGoldenrodYellow
        TextBox06.BackColor = Color.LightGoldenrodYellow
        TextBox10.BackColor = Color.LightGoldenrodYellow
        TextBox07.Focus()
    End Sub

    Private Sub SelectSlotSeven(sender As Object, e As EventArgs) Handles Button23.Click
        _activeBox = TextBox08
        TextBox08.BackColor = Color.WhiteSmoke
        TextBox05.BackColor = Color.LightGoldenrodYellow
        TextBox01.BackColor = Color.LightGoldenrodYellow
        TextBox02.BackColor = Color.LightGoldenrodYellow
        TextBox03.BackColor = Color.LightGoldenrodYellow
        TextBox04.BackColor = Color.LightGoldenrodYellow
        TextBox07.BackColor = Color.LightGoldenrodYellow
        TextBox09.BackColor = Color.LightGoldenrodYellow
        TextBox06.BackColor = Color.LightGoldenrodYellow
        TextBox10.BackColor = Color.LightGoldenrodYellow
        TextBox08.Focus()
    End Sub

    ''' <summary>
    ''' Slot 8: TextBox09 becomes active, reached from Button24 or from RouteSlotSelection.
    ''' </summary>
    Private Sub SelectSlotEight(sender As Object, e As EventArgs) Handles Button24.Click
        _activeBox = TextBox09
        TextBox09.BackColor = Color.WhiteSmoke
        TextBox05.BackColor = Color.LightGoldenrodYellow
        TextBox01.BackColor = Color.LightGoldenrodYellow
        TextBox02.BackColor = Color.LightGoldenrodYellow
        TextBox03.BackColor = Color.LightGoldenrodYellow
        TextBox04.BackColor = Color.LightGoldenrodYellow
        TextBox07.BackColor = Color.LightGoldenrodYellow
        TextBox08.BackColor = Color.LightGoldenrodYellow
        TextBox06.BackColor = Color.LightGoldenrodYellow
        TextBox10.BackColor = Color.LightGoldenrodYellow
        TextBox09.Focus()
    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only where it is attached with AddHandler or called
    ''' directly. It turns a text-box event into the matching slot selection, giving the same
    ''' highlight and _activeBox result as clicking that slot's button.
    ''' </summary>
    Private Sub RouteSlotSelection(sender As Object, e As EventArgs)

        ' Reads a property of the sender by late binding; the property name comes from
        ' CallerInspector.GetText. The result is compared below with each text box's Name, so a
        ' sender without that property makes CallByName throw.
        Dim k As Object = CallByName(sender, CallerInspector.GetText(-599075944), CallType.Get)

        ' Because k is an Object, each = is a late-bound comparison. If no name matches, nothing
        ' changes, and _activeBox and the colours stay as they were.
        If k = TextBox05.Name Then
            SelectSlotOne(Button15, Nothing)

        ElseIf k = TextBox01.Name Then
            ' The button passed as sender is not read by the handlers, so the calls here work even
            ' for slots that PopulateSlots left hidden.
            SelectSlotTwo(Button16, Nothing)

        ElseIf k = TextBox02.Name Then
            SelectSlotThree(Button17, Nothing)

        ElseIf k = TextBox03.Name Then
            SelectSlotFour(Button18, Nothing)

        ElseIf k = TextBox04.Name Then
            SelectSlotFive(Button19, Nothing)

        ElseIf k = TextBox07.Name Then
            ' TextBox07 is routed with Button20 as sender, matching the slot 6 pairing in
            ' PopulateSlots.
            SelectSlotSix(Button20, Nothing)

        ElseIf k = TextBox08.Name Then
            SelectSlotSeven(Button23, Nothing)

        ElseIf k = TextBox09.Name Then
            SelectSlotEight(Button24, Nothing)

        ElseIf k = TextBox06.Name Then
            ' TextBox06 is routed to slot 9 with Button21 as sender.
            SelectSlotNine(Button21, Nothing)

        ElseIf k = TextBox10.Name Then
            ' TextBox10 has no SelectSlot handler here; it is sent to HighlightFields with
            ' Button25 as sender, so what becomes active for it depends on that method.
            HighlightFields(Button25, Nothing)
        End If

    End Sub

End Class
