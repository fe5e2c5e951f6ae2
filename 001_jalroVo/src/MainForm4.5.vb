Partial Public NotInheritable Class MainForm4
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills up to eight button and text box pairs from the current sales session rows. Slot to
    ''' control pairs are 1: Button15/TextBox05, 2: Button16/TextBox01, 3: Button17/TextBox02, 4:
    ''' Button18/TextBox03, 5: Button19/TextBox04, 6: Button20/TextBox07, 7: Button23/TextBox08, 8:
    ''' Button24/TextBox09. Always returns True.
    ''' </summary>
    Private Function PopulateSlots() As Boolean
        Dim strDescription, strDisplayFormat As String
        Dim tableEatIn As SalesForm2 = AppContext.Current.GetSalesForm2()
        Dim intI As Single

        ' Runs over every row of the first dimension of Lines; column 0 is the description and
        ' column 9 the display format.
        For intI = 0 To tableEatIn.Session.Schedules.GetUpperBound(0)
            ' With no layout code set, every row is used; with one set, only rows whose column 10
            ' equals it fill a slot.
            If tableEatIn.Session.CurrencyCode <> String.Empty And tableEatIn.Session.Schedules(intI, 10) <> tableEatIn.Session.CurrencyCode Then
                Continue For
            End If
            strDescription = String.Empty
            strDisplayFormat = CallerInspector.GetText(-599125475)
            strDescription = tableEatIn.Session.Schedules(intI, 0)
            strDisplayFormat = tableEatIn.Session.Schedules(intI, 9)
            ' A set layout code overrides the per-row format from column 9, so all slots of that
            ' layout share LayoutFont.
            If tableEatIn.Session.CurrencyCode <> String.Empty Then
                strDisplayFormat = tableEatIn.Session.ExchangeRate
            End If

            ' Any non-numeric format, including an empty one, falls back to the same default text
            ' used as the starting value.
            If (Not IsNumeric(strDisplayFormat)) Then
                strDisplayFormat = CallerInspector.GetText(-599125475)
            End If

            ' This one numeric value is also replaced by the default, so it never reaches
            ' AccessibleDescription.
            If strDisplayFormat = CallerInspector.GetText(-599107006) Then strDisplayFormat = CallerInspector.GetText(-599125475)


            ' Slot number is row index plus one, not a count of matching rows: a row skipped for
            ' its layout code leaves its slot untouched, and rows past index 7 match no case and
            ' are ignored.
            Select Case (intI + 1)
                Case 1
                    ' An empty description leaves the button and box as they are; this method only
                    ' ever makes controls visible and never hides them, so slots shown by an
                    ' earlier call stay visible.
                    If (strDescription <> String.Empty) Then
                        GetButton15().Visible = True
                        ' Tag keeps the raw description even when the caption below is replaced,
                        ' so code reading Tag sees the session text, not the display caption.
                        GetButton15().Tag = strDescription
                        GetButton15().Text = strDescription

                        GetTextBox05().Visible = True
                        ' The text box carries the slot's display format in AccessibleDescription
                        ' rather than in its text.
                        GetTextBox05().AccessibleDescription = strDisplayFormat

                        If (strDescription = CallerInspector.GetText(-599105977)) Then
                            GetButton15().Text = CallerInspector.GetText(-599105977)
                        End If

                        If (strDescription = CallerInspector.GetText(-599106000)) Then
                            GetButton15().Text = CallerInspector.GetText(-599106001)
                        End If

                        If (strDescription = CallerInspector.GetText(-599106031)) Then
                            GetButton15().Text = CallerInspector.GetText(-599106038)
                        End If

                        If (strDescription = CallerInspector.GetText(-599105799)) Then
                            GetButton15().Text = CallerInspector.GetText(-599105804)
                        End If

                    End If
                Case 2
                    If (strDescription <> String.Empty) Then
                        GetButton16().Visible = True
                        GetButton16().Tag = strDescription
                        GetButton16().Text = strDescription

                        GetTextBox01().Visible = True
                        GetTextBox01().AccessibleDescription = strDisplayFormat

                        If (strDescription = CallerInspector.GetText(-599105977)) Then
                            GetButton16().Text = CallerInspector.GetText(-599105977)
                        End If

                        If (strDescription = CallerInspector.GetText(-599106000)) Then
                            GetButton16().Text = CallerInspector.GetText(-599106001)
                        End If

                        If (strDescription = CallerInspector.GetText(-599106031)) Then
                            GetButton16().Text = CallerInspector.GetText(-599106038)
                        End If

                        If (strDescription = CallerInspector.GetText(-599105799)) Then
                            GetButton16().Text = CallerInspector.GetText(-599105804)
                        End If

                    End If

                Case 3
                    If (strDescription <> String.Empty) Then
                        GetButton17().Visible = True
                        GetButton17().Tag = strDescription
                        GetButton17().Text = strDescription

                        GetTextBox02().Visible = True
                        GetTextBox02().AccessibleDescription = strDisplayFormat

                        If (strDescription = CallerInspector.GetText(-599105977)) Then
                            GetButton17().Text = CallerInspector.GetText(-599105977)
                        End If

                        If (strDescription = CallerInspector.GetText(-599106000)) Then
                            GetButton17().Text = CallerInspector.GetText(-599106001)
                        End If

                        If (strDescription = CallerInspector.GetText(-599106031)) Then
                            GetButton17().Text = CallerInspector.GetText(-599106038)
                        End If

                        If (strDescription = CallerInspector.GetText(-599105799)) Then
                            GetButton17().Text = CallerInspector.GetText(-599105804)
                        End If

                    End If
                Case 4
                    If (strDescription <> String.Empty) Then
                        GetButton18().Visible = True
                        GetButton18().Tag = strDescription
                        GetButton18().Text = strDescription

                        GetTextBox03().Visible = True
                        GetTextBox03().AccessibleDescription = strDisplayFormat

                        If (strDescription = CallerInspector.GetText(-599105977)) Then
                            GetButton18().Text = CallerInspector.GetText(-599105977)
                        End If

                        If (strDescription = CallerInspector.GetText(-599106000)) Then
                            GetButton18().Text = CallerInspector.GetText(-599106001)
                        End If

                        If (strDescription = CallerInspector.GetText(-599106031)) Then
                            GetButton18().Text = CallerInspector.GetText(-599106038)
                        End If

                        If (strDescription = CallerInspector.GetText(-599105799)) Then
                            GetButton18().Text = CallerInspector.GetText(-599105804)
                        End If

                    End If

                Case 5
                    If (strDescription <> String.Empty) Then
                        GetButton19().Visible = True
                        GetButton19().Tag = strDescription
                        GetButton19().Text = strDescription

                        GetTextBox04().Visible = True
                        GetTextBox04().AccessibleDescription = strDisplayFormat

                        If (strDescription = CallerInspector.GetText(-599105977)) Then
                            GetButton19().Text = CallerInspector.GetText(-599105977)
                        End If

                        If (strDescription = CallerInspector.GetText(-599106000)) Then
                            GetButton19().Text = CallerInspector.GetText(-599106001)
                        End If

                        If (strDescription = CallerInspector.GetText(-599106031)) Then
                            GetButton19().Text = CallerInspector.GetText(-599106038)
                        End If

                        If (strDescription = CallerInspector.GetText(-599105799)) Then
                            GetButton19().Text = CallerInspector.GetText(-599105804)
                        End If

                    End If

                Case 6
                    If (strDescription <> String.Empty) Then
                        GetButton20().Visible = True
                        GetButton20().Tag = strDescription
                        GetButton20().Text = strDescription

                        GetTextBox07().Visible = True
                        GetTextBox07().AccessibleDescription = strDisplayFormat

                        If (strDescription = CallerInspector.GetText(-599105977)) Then
                            GetButton20().Text = CallerInspector.GetText(-599105977)
                        End If

                        If (strDescription = CallerInspector.GetText(-599106000)) Then
                            GetButton20().Text = CallerInspector.GetText(-599106001)
                        End If

                        If (strDescription = CallerInspector.GetText(-599106031)) Then
                            GetButton20().Text = CallerInspector.GetText(-599106038)
                        End If

                        If (strDescription = CallerInspector.GetText(-599105799)) Then
                            GetButton20().Text = CallerInspector.GetText(-599105804)
                        End If

                    End If

                Case 7
                    If (strDescription <> String.Empty) Then
                        GetButton23().Visible = True
                        GetButton23().Tag = strDescription
                        GetButton23().Text = strDescription

                        GetTextBox08().Visible = True
                        GetTextBox08().AccessibleDescription = strDisplayFormat

                        If (strDescription = CallerInspector.GetText(-599105977)) Then
                            GetButton23().Text = CallerInspector.GetText(-599105977)
                        End If

                        If (strDescription = CallerInspector.GetText(-599106000)) Then
                            GetButton23().Text = CallerInspector.GetText(-599106001)
                        End If

                        If (strDescription = CallerInspector.GetText(-599106031)) Then
                            GetButton23().Text = CallerInspector.GetText(-599106038)
                        End If

                        If (strDescription = CallerInspector.GetText(-599105799)) Then
                            GetButton23().Text = CallerInspector.GetText(-599105804)
                        End If

                    End If


                Case 8
                    If (strDescription <> String.Empty) Then
                        GetButton24().Visible = True
                        GetButton24().Tag = strDescription
                        GetButton24().Text = strDescription

                        GetTextBox09().Visible = True
                        GetTextBox09().AccessibleDescription = strDisplayFormat

                        If (strDescription = CallerInspector.GetText(-599105977)) Then
                            GetButton24().Text = CallerInspector.GetText(-599105977)
                        End If

                        If (strDescription = CallerInspector.GetText(-599106000)) Then
                            GetButton24().Text = CallerInspector.GetText(-599106001)
                        End If

                        If (strDescription = CallerInspector.GetText(-599106031)) Then
                            GetButton24().Text = CallerInspector.GetText(-599106038)
                        End If

                        If (strDescription = CallerInspector.GetText(-599105799)) Then
                            GetButton24().Text = CallerInspector.GetText(-599105804)
                        End If


                    End If

            End Select

        Next

        ' Clears only this local reference; the session form itself is left open.
        tableEatIn = Nothing
        Return True
    End Function

    ''' <summary>
    ''' Each SelectSlot handler sets the active box first, then paints it WhiteSmoke and all nine
    ''' other boxes LightGoldenrodYellow, then focuses it. sender and e are not read, so callers may
    ''' pass any button and Nothing.
    ''' </summary>
    Private Sub SelectSlotOne(sender As Object, e As EventArgs)
        _activeBox = GetTextBox05()
        GetTextBox05().BackColor = Color.WhiteSmoke
        GetTextBox01().BackColor = Color.LightGoldenrodYellow
        GetTextBox02().BackColor = Color.LightGoldenrodYellow
        GetTextBox03().BackColor = Color.LightGoldenrodYellow
        GetTextBox04().BackColor = Color.LightGoldenrodYellow
        GetTextBox07().BackColor = Color.LightGoldenrodYellow
        GetTextBox08().BackColor = Color.LightGoldenrodYellow
        GetTextBox09().BackColor = Color.LightGoldenrodYellow
        ' TextBox06 and TextBox10 belong to no populated slot but are reset here so that only one
        ' box of the ten stays highlighted.
        GetTextBox06().BackColor = Color.LightGoldenrodYellow
        GetTextBox10().BackColor = Color.LightGoldenrodYellow
        GetTextBox05().Focus()
    End Sub

    Private Sub SelectSlotTwo(sender As Object, e As EventArgs)
        _activeBox = GetTextBox01()
        GetTextBox01().BackColor = Color.WhiteSmoke
        GetTextBox05().BackColor = Color.LightGoldenrodYellow
        GetTextBox02().BackColor = Color.LightGoldenrodYellow
        GetTextBox03().BackColor = Color.LightGoldenrodYellow
        GetTextBox04().BackColor = Color.LightGoldenrodYellow
        GetTextBox07().BackColor = Color.LightGoldenrodYellow
        GetTextBox08().BackColor = Color.LightGoldenrodYellow
        GetTextBox09().BackColor = Color.LightGoldenrodYellow
        GetTextBox06().BackColor = Color.LightGoldenrodYellow
        GetTextBox10().BackColor = Color.LightGoldenrodYellow
        GetTextBox01().Focus()
    End Sub

    Private Sub SelectSlotThree(sender As Object, e As EventArgs)
        _activeBox = GetTextBox02()
        GetTextBox02().BackColor = Color.WhiteSmoke
        GetTextBox05().BackColor = Color.LightGoldenrodYellow
        GetTextBox01().BackColor = Color.LightGoldenrodYellow
        GetTextBox03().BackColor = Color.LightGoldenrodYellow
        GetTextBox04().BackColor = Color.LightGoldenrodYellow
        GetTextBox07().BackColor = Color.LightGoldenrodYellow
        GetTextBox08().BackColor = Color.LightGoldenrodYellow
        GetTextBox09().BackColor = Color.LightGoldenrodYellow
        GetTextBox06().BackColor = Color.LightGoldenrodYellow
        GetTextBox10().BackColor = Color.LightGoldenrodYellow
        GetTextBox02().Focus()
    End Sub

    Private Sub SelectSlotFour(sender As Object, e As EventArgs)
        _activeBox = GetTextBox03()
        GetTextBox03().BackColor = Color.WhiteSmoke
        GetTextBox05().BackColor = Color.LightGoldenrodYellow
        GetTextBox01().BackColor = Color.LightGoldenrodYellow
        GetTextBox02().BackColor = Color.LightGoldenrodYellow
        GetTextBox04().BackColor = Color.LightGoldenrodYellow
        GetTextBox07().BackColor = Color.LightGoldenrodYellow
        GetTextBox08().BackColor = Color.LightGoldenrodYellow
        GetTextBox09().BackColor = Color.LightGoldenrodYellow
        GetTextBox06().BackColor = Color.LightGoldenrodYellow
        GetTextBox10().BackColor = Color.LightGoldenrodYellow
        GetTextBox03().Focus()
    End Sub

    Private Sub SelectSlotFive(sender As Object, e As EventArgs)
        _activeBox = GetTextBox04()
        GetTextBox04().BackColor = Color.WhiteSmoke
        GetTextBox05().BackColor = Color.LightGoldenrodYellow
        GetTextBox01().BackColor = Color.LightGoldenrodYellow
        GetTextBox02().BackColor = Color.LightGoldenrodYellow
        GetTextBox03().BackColor = Color.LightGoldenrodYellow
        GetTextBox07().BackColor = Color.LightGoldenrodYellow
        GetTextBox08().BackColor = Color.LightGoldenrodYellow
        GetTextBox09().BackColor = Color.LightGoldenrodYellow
        GetTextBox06().BackColor = Color.LightGoldenrodYellow
        GetTextBox10().BackColor = Color.LightGoldenrodYellow
        GetTextBox04().Focus()
    End Sub

    ''' <summary>
    ''' Targets TextBox06, which PopulateSlots never fills; it is reached from RouteSlotSelection
    ''' with Button21.
    ''' </summary>
    Private Sub SelectSlotNine(sender As Object, e As EventArgs)
        _activeBox = GetTextBox06()
        GetTextBox06().BackColor = Color.WhiteSmoke
        GetTextBox05().BackColor = Color.LightGoldenrodYellow
        GetTextBox01().BackColor = Color.LightGoldenrodYellow
        GetTextBox02().BackColor = Color.LightGoldenrodYellow
        GetTextBox03().BackColor = Color.LightGoldenrodYellow
        GetTextBox04().BackColor = Color.LightGoldenrodYellow
        GetTextBox07().BackColor = Color.LightGoldenrodYellow
        GetTextBox08().BackColor = Color.LightGoldenrodYellow
        GetTextBox09().BackColor = Color.LightGoldenrodYellow
        GetTextBox10().BackColor = Color.LightGoldenrodYellow
        GetTextBox06().Focus()
    End Sub

    Private Sub SelectSlotSix(sender As Object, e As EventArgs)
        _activeBox = GetTextBox07()
        GetTextBox07().BackColor = Color.WhiteSmoke
        GetTextBox05().BackColor = Color.LightGoldenrodYellow
        GetTextBox01().BackColor = Color.LightGoldenrodYellow
        GetTextBox02().BackColor = Color.LightGoldenrodYellow
        GetTextBox03().BackColor = Color.LightGoldenrodYellow
        GetTextBox04().BackColor = Color.LightGoldenrodYellow
        GetTextBox08().BackColor = Color.LightGoldenrodYellow
        GetTextBox09().BackColor = Color.LightGoldenrodYellow
        GetTextBox06().BackColor = Color.LightGoldenrodYellow
        GetTextBox10().BackColor = Color.LightGoldenrodYellow
        GetTextBox07().Focus()
    End Sub

    Private Sub SelectSlotSeven(sender As Object, e As EventArgs)
        _activeBox = GetTextBox08()
        GetTextBox08().BackColor = Color.WhiteSmoke
        GetTextBox05().BackColor = Color.LightGoldenrodYellow
        GetTextBox01().BackColor = Color.LightGoldenrodYellow
        GetTextBox02().BackColor = Color.LightGoldenrodYellow
        GetTextBox03().BackColor = Color.LightGoldenrodYellow
        GetTextBox04().BackColor = Color.LightGoldenrodYellow
        GetTextBox07().BackColor = Color.LightGoldenrodYellow
        GetTextBox09().BackColor = Color.LightGoldenrodYellow
        GetTextBox06().BackColor = Color.LightGoldenrodYellow
        GetTextBox10().BackColor = Color.LightGoldenrodYellow
        GetTextBox08().Focus()
    End Sub

    Private Sub SelectSlotEight(sender As Object, e As EventArgs)
        _activeBox = GetTextBox09()
        GetTextBox09().BackColor = Color.WhiteSmoke
        GetTextBox05().BackColor = Color.LightGoldenrodYellow
        GetTextBox01().BackColor = Color.LightGoldenrodYellow
        GetTextBox02().BackColor = Color.LightGoldenrodYellow
        GetTextBox03().BackColor = Color.LightGoldenrodYellow
        GetTextBox04().BackColor = Color.LightGoldenrodYellow
        GetTextBox07().BackColor = Color.LightGoldenrodYellow
        GetTextBox08().BackColor = Color.LightGoldenrodYellow
        GetTextBox06().BackColor = Color.LightGoldenrodYellow
        GetTextBox10().BackColor = Color.LightGoldenrodYellow
        GetTextBox09().Focus()
    End Sub

    ''' <summary>
    ''' Maps a text box back to its slot handler so that selecting the box itself has the same
    ''' effect as pressing its slot button.
    ''' </summary>
    Private Sub RouteSlotSelection(sender As Object, e As EventArgs)

        ' Reads a property of sender by name through late binding, so sender must expose that
        ' property or CallByName raises an exception; k is compared as text with each box Name
        ' below.
        Dim k As Object = CallByName(sender, CallerInspector.GetText(-599075944), CallType.Get)

        ' A name matching none of the ten boxes does nothing, leaving the active box and colors
        ' unchanged.
        If k = GetTextBox05().Name Then
            SelectSlotOne(GetButton15(), Nothing)

        ElseIf k = GetTextBox01().Name Then
            SelectSlotTwo(GetButton16(), Nothing)

        ElseIf k = GetTextBox02().Name Then
            SelectSlotThree(GetButton17(), Nothing)

        ElseIf k = GetTextBox03().Name Then
            SelectSlotFour(GetButton18(), Nothing)

        ElseIf k = GetTextBox04().Name Then
            SelectSlotFive(GetButton19(), Nothing)

        ElseIf k = GetTextBox07().Name Then
            SelectSlotSix(GetButton20(), Nothing)

        ElseIf k = GetTextBox08().Name Then
            SelectSlotSeven(GetButton23(), Nothing)

        ElseIf k = GetTextBox09().Name Then
            SelectSlotEight(GetButton24(), Nothing)

        ElseIf k = GetTextBox06().Name Then
            SelectSlotNine(GetButton21(), Nothing)

        ElseIf k = GetTextBox10().Name Then
            ' TextBox10 is routed to HighlightFields instead of a SelectSlot handler.
            HighlightFields(GetButton25(), Nothing)
        End If

    End Sub

End Class
