' Fills the form's category buttons and two name lists from a MySQL connection kept on the form.
' LoadMenuData first runs a top-category query ordered by Cell. For each row it writes the row's
' codes into OrderSettings.TopCategoryProvinces and TopCategoryCities and shows the matching
' button with its label, tag, identifiers and color. On the same Connection it then reads province
' names into Items and city names into Footers, reusing the ItemCounter field as the fill count
' for each list in turn. Each reader is closed before the next command runs, and any exception
' closes open readers, reports the error and closes the form.
Partial Public NotInheritable Class SalesForm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows one category button per row of the top-category query, in Cell order, and stores each
    ''' row's codes in OrderSettings.TopCategoryProvinces and TopCategoryCities. It then fills Items and Footers from the province
    ''' and city queries. Returns True when all readers finish or the first query has no rows.
    ''' Returns False after an error, by which time the screen has already been asked to close.
    ''' </summary>
    Private Function LoadMenuData() As Boolean
        '**************************************************************************
        '*** INITIALIZE BILL PAYMENT QUICK CODE CATEGORY BUTTONS
        '**************************************************************************
        Dim cellIndex As Single = 0
        ' Both readers start as Nothing so the Catch block can tell which of them was opened
        ' before a failure and close only those.
        Dim dbReader As MySql.Data.MySqlClient.MySqlDataReader = Nothing
        Dim dbRead As MySql.Data.MySqlClient.MySqlDataReader = Nothing
        ' loaded is set True only at the end of the Try block or on the early return for an empty
        ' first query.
        Dim loaded As Boolean = False
        Dim dbCommand As New MySql.Data.MySqlClient.MySqlCommand

        ' The top-category query text is the resource statement with OrderSettings.ViewMode
        ' appended as raw text and then an ascending Cell order; that ordering decides which row
        ' lands on which button.
        Try

            '---load the cellID and labeltext into array
            dbCommand = _
            New MySql.Data.MySqlClient.MySqlCommand(My.Resources.SQLStmt_SELECTTopCat & OrderSettings.ViewMode & " ORDER BY Cell ASC", Connection)

            ' ExecuteReader needs Connection to be open already; if it is not, or the query text
            ' is rejected, the exception goes to the Catch and the method returns False with no
            ' button changed.
            dbReader = dbCommand.ExecuteReader
            ' With no top-category rows the method returns True at once. No button is shown and
            ' TopCategoryProvinces and TopCategoryCities keep their old contents. The province and city queries are not run, so
            ' Items, Footers and ItemCounter are left as they were.
            If Not dbReader.HasRows Then
                '---Currently No Sub Categories
                dbReader.Close()
                loaded = True
                Return loaded
            End If

            ' Each Read advances one row; cellIndex counts rows from 1 and the row is stored at
            ' array row cellIndex - 1, so the first row goes to row 0 of both arrays and to
            ' RefreshButton.
            Do While dbReader.Read

                ' cellIndex is a Single but only takes whole values here, so it serves both as the
                ' Select Case key and, converted after subtracting 1, as an array index.
                cellIndex = cellIndex + 1

                If cellIndex = 24 Then
                    Exit Do
                End If

                '##################################################################
                '### OPERATION: GET QUICK DATA
                '### DESCRIPTION: LOAD QUICKCODES 
                '##################################################################

                '---Load Top Level Cat Codes Into Array
                OrderSettings.TopCategoryProvinces(cellIndex - 1, 0) = CStr(dbReader.Item(My.Resources.STR_Cell))
                ' Column 1 of TopCategoryProvinces takes the province name, while TopCategoryCities below takes the city in the
                ' same position; Cell and CellID sit alongside in both.
                OrderSettings.TopCategoryProvinces(cellIndex - 1, 1) = CStr(dbReader.Item(My.Resources.STR_ProvinceName))
                ' Column 2 receives CellID, the same value the button at this position gets as
                ' AccessibleDescription, so an array row and its button can be matched through it.
                OrderSettings.TopCategoryProvinces(cellIndex - 1, 2) = CStr(dbReader.Item(My.Resources.STR_CellID))

                ' Both arrays get the same Cell and CellID in columns 0 and 2 for a given row, so
                ' a lookup by row position gives matching province and city entries. CStr on a
                ' DBNull column value raises InvalidCastException, which sends control to the
                ' Catch with earlier rows already written and their buttons already shown.
                OrderSettings.TopCategoryCities(cellIndex - 1, 0) = CStr(dbReader.Item(My.Resources.STR_Cell))
                OrderSettings.TopCategoryCities(cellIndex - 1, 1) = CStr(dbReader.Item(My.Resources.STR_City))
                OrderSettings.TopCategoryCities(cellIndex - 1, 2) = CStr(dbReader.Item(My.Resources.STR_CellID))

                ' Each case maps a row position to one fixed button; for example the third row
                ' always configures FitWidthButton. Buttons are only ever made visible here, never
                ' hidden, so if this method runs again with fewer rows a button shown earlier
                ' stays visible.
                Select Case cellIndex
                    Case 1
                        ' A row whose Cell is empty still fills the arrays above but leaves its
                        ' button untouched, so that slot keeps whatever state the designer or an
                        ' earlier call gave it.
                        If dbReader.Item(My.Resources.STR_Cell) <> String.Empty Then
                            Me.RefreshButton.Visible = True
                            ' Text gets CellName through CStr, while Tag keeps the Cell value
                            ' exactly as the reader returned it, without conversion.
                            Me.RefreshButton.Text = CStr(dbReader.Item(My.Resources.STR_CellName))
                            Me.RefreshButton.Tag = dbReader.Item(My.Resources.STR_Cell)
                            ' AccessibleDescription and AccessibleName receive CellID and DBID
                            ' here, so those two properties hold database identifiers rather than
                            ' descriptive text.
                            Me.RefreshButton.AccessibleDescription = CStr(dbReader.Item(My.Resources.STR_CellID))
                            Me.RefreshButton.AccessibleName = CStr(dbReader.Item(My.Resources.STR_DBID))
                            ' Only a non-empty ButtonColor changes BackColor; otherwise the button
                            ' keeps its current color.
                            If dbReader.Item(My.Resources.STR_ButtonColor) <> String.Empty Then
                                ' CInt turns the column into a packed 32-bit ARGB value for
                                ' Color.FromArgb; for example -1 gives alpha, red, green and blue
                                ' all 255, an opaque white. A value CInt cannot convert throws and
                                ' the method ends in the Catch.
                                Me.RefreshButton.BackColor = Color.FromArgb(CInt(dbReader.Item(My.Resources.STR_ButtonColor)))
                            End If
                        End If
                    ' Every later case repeats the case 1 steps field for field, differing only in
                    ' which button it sets.
                    Case 2
                        If dbReader.Item(My.Resources.STR_Cell) <> String.Empty Then
                            Me.FitPageButton.Visible = True
                            Me.FitPageButton.Text = CStr(dbReader.Item(My.Resources.STR_CellName))
                            Me.FitPageButton.Tag = dbReader.Item(My.Resources.STR_Cell)
                            Me.FitPageButton.AccessibleDescription = CStr(dbReader.Item(My.Resources.STR_CellID))
                            Me.FitPageButton.AccessibleName = CStr(dbReader.Item(My.Resources.STR_DBID))
                            If dbReader.Item(My.Resources.STR_ButtonColor) <> String.Empty Then
                                Me.FitPageButton.BackColor = Color.FromArgb(CInt(dbReader.Item(My.Resources.STR_ButtonColor)))
                            End If
                        End If
                    Case 3
                        If dbReader.Item(My.Resources.STR_Cell) <> String.Empty Then
                            Me.FitWidthButton.Visible = True
                            Me.FitWidthButton.Text = CStr(dbReader.Item(My.Resources.STR_CellName))
                            Me.FitWidthButton.Tag = dbReader.Item(My.Resources.STR_Cell)
                            Me.FitWidthButton.AccessibleDescription = CStr(dbReader.Item(My.Resources.STR_CellID))
                            Me.FitWidthButton.AccessibleName = CStr(dbReader.Item(My.Resources.STR_DBID))
                            If dbReader.Item(My.Resources.STR_ButtonColor) <> String.Empty Then
                                Me.FitWidthButton.BackColor = Color.FromArgb(CInt(dbReader.Item(My.Resources.STR_ButtonColor)))
                            End If
                        End If
                    Case 4
                        If dbReader.Item(My.Resources.STR_Cell) <> String.Empty Then
                            Me.ZoomOutButton.Visible = True
                            Me.ZoomOutButton.Text = CStr(dbReader.Item(My.Resources.STR_CellName))
                            Me.ZoomOutButton.Tag = dbReader.Item(My.Resources.STR_Cell)
                            Me.ZoomOutButton.AccessibleDescription = CStr(dbReader.Item(My.Resources.STR_CellID))
                            Me.ZoomOutButton.AccessibleName = CStr(dbReader.Item(My.Resources.STR_DBID))
                            If dbReader.Item(My.Resources.STR_ButtonColor) <> String.Empty Then
                                Me.ZoomOutButton.BackColor = Color.FromArgb(CInt(dbReader.Item(My.Resources.STR_ButtonColor)))
                            End If
                        End If
                    Case 5
                        If dbReader.Item(My.Resources.STR_Cell) <> String.Empty Then
                            Me.ZoomInButton.Visible = True
                            Me.ZoomInButton.Text = CStr(dbReader.Item(My.Resources.STR_CellName))
                            Me.ZoomInButton.Tag = dbReader.Item(My.Resources.STR_Cell)
                            Me.ZoomInButton.AccessibleDescription = CStr(dbReader.Item(My.Resources.STR_CellID))
                            Me.ZoomInButton.AccessibleName = CStr(dbReader.Item(My.Resources.STR_DBID))
                            If dbReader.Item(My.Resources.STR_ButtonColor) <> String.Empty Then
                                Me.ZoomInButton.BackColor = Color.FromArgb(CInt(dbReader.Item(My.Resources.STR_ButtonColor)))
                            End If
                        End If
                    ' From the sixth row on the targets are ToolButton controls whose numbers run
                    ' against the row order: row 6 sets ToolButton1, row 7 sets ToolButton18, and
                    ' the numbers then fall row by row.
                    Case 6
                        If dbReader.Item(My.Resources.STR_Cell) <> String.Empty Then
                            Me.ToolButton1.Visible = True
                            Me.ToolButton1.Text = CStr(dbReader.Item(My.Resources.STR_CellName))
                            Me.ToolButton1.Tag = dbReader.Item(My.Resources.STR_Cell)
                            Me.ToolButton1.AccessibleDescription = CStr(dbReader.Item(My.Resources.STR_CellID))
                            Me.ToolButton1.AccessibleName = CStr(dbReader.Item(My.Resources.STR_DBID))
                            If dbReader.Item(My.Resources.STR_ButtonColor) <> String.Empty Then
                                Me.ToolButton1.BackColor = Color.FromArgb(CInt(dbReader.Item(My.Resources.STR_ButtonColor)))
                            End If
                        End If
                    Case 7
                        If dbReader.Item(My.Resources.STR_Cell) <> String.Empty Then
                            Me.ToolButton18.Visible = True
                            Me.ToolButton18.Text = CStr(dbReader.Item(My.Resources.STR_CellName))
                            Me.ToolButton18.Tag = dbReader.Item(My.Resources.STR_Cell)
                            Me.ToolButton18.AccessibleDescription = CStr(dbReader.Item(My.Resources.STR_CellID))
                            Me.ToolButton18.AccessibleName = CStr(dbReader.Item(My.Resources.STR_DBID))
                            If dbReader.Item(My.Resources.STR_ButtonColor) <> String.Empty Then
                                Me.ToolButton18.BackColor = Color.FromArgb(CInt(dbReader.Item(My.Resources.STR_ButtonColor)))
                            End If
                        End If
                    Case 8
                        If dbReader.Item(My.Resources.STR_Cell) <> String.Empty Then
                            Me.ToolButton17.Visible = True
                            Me.ToolButton17.Text = CStr(dbReader.Item(My.Resources.STR_CellName))
                            Me.ToolButton17.Tag = dbReader.Item(My.Resources.STR_Cell)
                            Me.ToolButton17.AccessibleDescription = CStr(dbReader.Item(My.Resources.STR_CellID))
                            Me.ToolButton17.AccessibleName = CStr(dbReader.Item(My.Resources.STR_DBID))
                            If dbReader.Item(My.Resources.STR_ButtonColor) <> String.Empty Then
                                Me.ToolButton17.BackColor = Color.FromArgb(CInt(dbReader.Item(My.Resources.STR_ButtonColor)))
                            End If
                        End If
                    Case 9
                        If dbReader.Item(My.Resources.STR_Cell) <> String.Empty Then
                            Me.ToolButton16.Visible = True
                            Me.ToolButton16.Text = CStr(dbReader.Item(My.Resources.STR_CellName))
                            Me.ToolButton16.Tag = dbReader.Item(My.Resources.STR_Cell)
                            Me.ToolButton16.AccessibleDescription = CStr(dbReader.Item(My.Resources.STR_CellID))
                            Me.ToolButton16.AccessibleName = CStr(dbReader.Item(My.Resources.STR_DBID))
                            If dbReader.Item(My.Resources.STR_ButtonColor) <> String.Empty Then
                                Me.ToolButton16.BackColor = Color.FromArgb(CInt(dbReader.Item(My.Resources.STR_ButtonColor)))
                            End If
                        End If
                    Case 10
                        If dbReader.Item(My.Resources.STR_Cell) <> String.Empty Then
                            Me.ToolButton15.Visible = True
                            Me.ToolButton15.Text = CStr(dbReader.Item(My.Resources.STR_CellName))
                            Me.ToolButton15.Tag = dbReader.Item(My.Resources.STR_Cell)
                            Me.ToolButton15.AccessibleDescription = CStr(dbReader.Item(My.Resources.STR_CellID))
                            Me.ToolButton15.AccessibleName = CStr(dbReader.Item(My.Resources.STR_DBID))
                            If dbReader.Item(My.Resources.STR_ButtonColor) <> String.Empty Then
                                Me.ToolButton15.BackColor = Color.FromArgb(CInt(dbReader.Item(My.Resources.STR_ButtonColor)))
                            End If
                        End If
                    Case 11
                        If dbReader.Item(My.Resources.STR_Cell) <> String.Empty Then
                            Me.ToolButton14.Visible = True
                            Me.ToolButton14.Text = CStr(dbReader.Item(My.Resources.STR_CellName))
                            Me.ToolButton14.Tag = dbReader.Item(My.Resources.STR_Cell)
                            Me.ToolButton14.AccessibleDescription = CStr(dbReader.Item(My.Resources.STR_CellID))
                            Me.ToolButton14.AccessibleName = CStr(dbReader.Item(My.Resources.STR_DBID))
                            If dbReader.Item(My.Resources.STR_ButtonColor) <> String.Empty Then
                                Me.ToolButton14.BackColor = Color.FromArgb(CInt(dbReader.Item(My.Resources.STR_ButtonColor)))
                            End If
                        End If

                    Case 12
                        If dbReader.Item(My.Resources.STR_Cell) <> String.Empty Then
                            Me.ToolButton13.Visible = True
                            Me.ToolButton13.Text = CStr(dbReader.Item(My.Resources.STR_CellName))
                            Me.ToolButton13.Tag = dbReader.Item(My.Resources.STR_Cell)
                            Me.ToolButton13.AccessibleDescription = CStr(dbReader.Item(My.Resources.STR_CellID))
                            Me.ToolButton13.AccessibleName = CStr(dbReader.Item(My.Resources.STR_DBID))
                            If dbReader.Item(My.Resources.STR_ButtonColor) <> String.Empty Then
                                Me.ToolButton13.BackColor = Color.FromArgb(CInt(dbReader.Item(My.Resources.STR_ButtonColor)))
                            End If
                        End If
                    Case 13
                        If dbReader.Item(My.Resources.STR_Cell) <> String.Empty Then
                            Me.ToolButton12.Visible = True
                            Me.ToolButton12.Text = CStr(dbReader.Item(My.Resources.STR_CellName))
                            Me.ToolButton12.Tag = dbReader.Item(My.Resources.STR_Cell)
                            Me.ToolButton12.AccessibleDescription = CStr(dbReader.Item(My.Resources.STR_CellID))
                            Me.ToolButton12.AccessibleName = CStr(dbReader.Item(My.Resources.STR_DBID))
                            If dbReader.Item(My.Resources.STR_ButtonColor) <> String.Empty Then
                                Me.ToolButton12.BackColor = Color.FromArgb(CInt(dbReader.Item(My.Resources.STR_ButtonColor)))
                            End If
                        End If
                    Case 14
                        If dbReader.Item(My.Resources.STR_Cell) <> String.Empty Then
                            Me.ToolButton11.Visible = True
                            Me.ToolButton11.Text = CStr(dbReader.Item(My.Resources.STR_CellName))
                            Me.ToolButton11.Tag = dbReader.Item(My.Resources.STR_Cell)
                            Me.ToolButton11.AccessibleDescription = CStr(dbReader.Item(My.Resources.STR_CellID))
                            Me.ToolButton11.AccessibleName = CStr(dbReader.Item(My.Resources.STR_DBID))
                            If dbReader.Item(My.Resources.STR_ButtonColor) <> String.Empty Then
                                Me.ToolButton11.BackColor = Color.FromArgb(CInt(dbReader.Item(My.Resources.STR_ButtonColor)))
                            End If
                        End If

                    Case 15
                        If dbReader.Item(My.Resources.STR_Cell) <> String.Empty Then
                            Me.ToolButton10.Visible = True
                            Me.ToolButton10.Text = CStr(dbReader.Item(My.Resources.STR_CellName))
                            Me.ToolButton10.Tag = dbReader.Item(My.Resources.STR_Cell)
                            Me.ToolButton10.AccessibleDescription = CStr(dbReader.Item(My.Resources.STR_CellID))
                            Me.ToolButton10.AccessibleName = CStr(dbReader.Item(My.Resources.STR_DBID))
                            If dbReader.Item(My.Resources.STR_ButtonColor) <> String.Empty Then
                                Me.ToolButton10.BackColor = Color.FromArgb(CInt(dbReader.Item(My.Resources.STR_ButtonColor)))
                            End If
                        End If

                    Case 16
                        If dbReader.Item(My.Resources.STR_Cell) <> String.Empty Then
                            Me.ToolButton9.Visible = True
                            Me.ToolButton9.Text = CStr(dbReader.Item(My.Resources.STR_CellName))
                            Me.ToolButton9.Tag = dbReader.Item(My.Resources.STR_Cell)
                            Me.ToolButton9.AccessibleDescription = CStr(dbReader.Item(My.Resources.STR_CellID))
                            Me.ToolButton9.AccessibleName = CStr(dbReader.Item(My.Resources.STR_DBID))
                            If dbReader.Item(My.Resources.STR_ButtonColor) <> String.Empty Then
                                Me.ToolButton9.BackColor = Color.FromArgb(CInt(dbReader.Item(My.Resources.STR_ButtonColor)))
                            End If
                        End If
                    Case 17
                        If dbReader.Item(My.Resources.STR_Cell) <> String.Empty Then
                            Me.ToolButton8.Visible = True
                            Me.ToolButton8.Text = CStr(dbReader.Item(My.Resources.STR_CellName))
                            Me.ToolButton8.Tag = dbReader.Item(My.Resources.STR_Cell)
                            Me.ToolButton8.AccessibleDescription = CStr(dbReader.Item(My.Resources.STR_CellID))
                            Me.ToolButton8.AccessibleName = CStr(dbReader.Item(My.Resources.STR_DBID))
                            If dbReader.Item(My.Resources.STR_ButtonColor) <> String.Empty Then
                                Me.ToolButton8.BackColor = Color.FromArgb(CInt(dbReader.Item(My.Resources.STR_ButtonColor)))
                            End If
                        End If
                    Case 18
                        If dbReader.Item(My.Resources.STR_Cell) <> String.Empty Then
                            Me.ToolButton7.Visible = True
                            Me.ToolButton7.Text = CStr(dbReader.Item(My.Resources.STR_CellName))
                            Me.ToolButton7.Tag = dbReader.Item(My.Resources.STR_Cell)
                            Me.ToolButton7.AccessibleDescription = CStr(dbReader.Item(My.Resources.STR_CellID))
                            Me.ToolButton7.AccessibleName = CStr(dbReader.Item(My.Resources.STR_DBID))
                            If dbReader.Item(My.Resources.STR_ButtonColor) <> String.Empty Then
                                Me.ToolButton7.BackColor = Color.FromArgb(CInt(dbReader.Item(My.Resources.STR_ButtonColor)))
                            End If
                        End If
                    Case 19
                        If dbReader.Item(My.Resources.STR_Cell) <> String.Empty Then
                            Me.ToolButton6.Visible = True
                            Me.ToolButton6.Text = CStr(dbReader.Item(My.Resources.STR_CellName))
                            Me.ToolButton6.Tag = dbReader.Item(My.Resources.STR_Cell)
                            Me.ToolButton6.AccessibleDescription = CStr(dbReader.Item(My.Resources.STR_CellID))
                            Me.ToolButton6.AccessibleName = CStr(dbReader.Item(My.Resources.STR_DBID))
                            If dbReader.Item(My.Resources.STR_ButtonColor) <> String.Empty Then
                                Me.ToolButton6.BackColor = Color.FromArgb(CInt(dbReader.Item(My.Resources.STR_ButtonColor)))
                            End If
                        End If
                    Case 20
                        If dbReader.Item(My.Resources.STR_Cell) <> String.Empty Then
                            Me.ToolButton5.Visible = True
                            Me.ToolButton5.Text = CStr(dbReader.Item(My.Resources.STR_CellName))
                            Me.ToolButton5.Tag = dbReader.Item(My.Resources.STR_Cell)
                            Me.ToolButton5.AccessibleDescription = CStr(dbReader.Item(My.Resources.STR_CellID))
                            Me.ToolButton5.AccessibleName = CStr(dbReader.Item(My.Resources.STR_DBID))
                            If dbReader.Item(My.Resources.STR_ButtonColor) <> String.Empty Then
                                Me.ToolButton5.BackColor = Color.FromArgb(CInt(dbReader.Item(My.Resources.STR_ButtonColor)))
                            End If
                        End If

                    ' Row 21 sets ToolButton19, outside the falling sequence of the rows around
                    ' it, so renaming or rearranging these buttons must keep this exact
                    ' row-to-button mapping.
                    Case 21
                        If dbReader.Item(My.Resources.STR_Cell) <> String.Empty Then
                            Me.ToolButton19.Visible = True
                            Me.ToolButton19.Text = CStr(dbReader.Item(My.Resources.STR_CellName))
                            Me.ToolButton19.Tag = dbReader.Item(My.Resources.STR_Cell)
                            Me.ToolButton19.AccessibleDescription = CStr(dbReader.Item(My.Resources.STR_CellID))
                            Me.ToolButton19.AccessibleName = CStr(dbReader.Item(My.Resources.STR_DBID))
                            If dbReader.Item(My.Resources.STR_ButtonColor) <> String.Empty Then
                                Me.ToolButton19.BackColor = Color.FromArgb(CInt(dbReader.Item(My.Resources.STR_ButtonColor)))
                            End If
                        End If

                    Case 22
                        If dbReader.Item(My.Resources.STR_Cell) <> String.Empty Then
                            Me.ToolButton4.Visible = True
                            Me.ToolButton4.Text = CStr(dbReader.Item(My.Resources.STR_CellName))
                            Me.ToolButton4.Tag = dbReader.Item(My.Resources.STR_Cell)
                            Me.ToolButton4.AccessibleDescription = CStr(dbReader.Item(My.Resources.STR_CellID))
                            Me.ToolButton4.AccessibleName = CStr(dbReader.Item(My.Resources.STR_DBID))
                            If dbReader.Item(My.Resources.STR_ButtonColor) <> String.Empty Then
                                Me.ToolButton4.BackColor = Color.FromArgb(CInt(dbReader.Item(My.Resources.STR_ButtonColor)))
                            End If
                        End If
                    Case 23
                        If dbReader.Item(My.Resources.STR_Cell) <> String.Empty Then
                            Me.ToolButton3.Visible = True
                            Me.ToolButton3.Text = CStr(dbReader.Item(My.Resources.STR_CellName))
                            Me.ToolButton3.Tag = dbReader.Item(My.Resources.STR_Cell)
                            Me.ToolButton3.AccessibleDescription = CStr(dbReader.Item(My.Resources.STR_CellID))
                            Me.ToolButton3.AccessibleName = CStr(dbReader.Item(My.Resources.STR_DBID))
                            If dbReader.Item(My.Resources.STR_ButtonColor) <> String.Empty Then
                                Me.ToolButton3.BackColor = Color.FromArgb(CInt(dbReader.Item(My.Resources.STR_ButtonColor)))
                            End If
                        End If
                    Case 24
                        If dbReader.Item(My.Resources.STR_Cell) <> String.Empty Then
                            Me.ToolButton2.Visible = True
                            Me.ToolButton2.Text = CStr(dbReader.Item(My.Resources.STR_CellName))
                            Me.ToolButton2.Tag = dbReader.Item(My.Resources.STR_Cell)
                            Me.ToolButton2.AccessibleDescription = CStr(dbReader.Item(My.Resources.STR_CellID))
                            Me.ToolButton2.AccessibleName = CStr(dbReader.Item(My.Resources.STR_DBID))
                            If dbReader.Item(My.Resources.STR_ButtonColor) <> String.Empty Then
                                Me.ToolButton2.BackColor = Color.FromArgb(CInt(dbReader.Item(My.Resources.STR_ButtonColor)))
                            End If
                        End If
                End Select
            Loop
            ' The top-category reader must be closed before the province command runs, because
            ' MySqlClient allows only one open data reader per connection; closing also discards
            ' any rows left unread after the loop exits early.
            dbReader.Close()

            ' reg holds the current row's name, and area holds the last name stored, starting
            ' empty.
            Dim reg As String = String.Empty
            Dim area As String = String.Empty
            ' ItemCounter is a form-level field shared by both lists; it is reset here and again
            ' before the city query, so after a successful run it holds the number of Footers
            ' entries, not Items entries.
            ItemCounter = 0

            ' The province query is two resource fragments with AppConfig.SettingText01 inserted
            ' as raw text between them.
            dbRead = New MySql.Data.MySqlClient.MySqlCommand(My.Resources.SQLStmt_SELECTDBProv1 &
                AppConfig.SettingText01 &
                My.Resources.SQLStmt_SELECTDBProv2, Connection).ExecuteReader
            ' Rows are taken in the order the province query returns them, and the duplicate check
            ' below only works when equal names arrive next to each other.
            Do While dbRead.Read
                reg = CStr(dbRead(My.Resources.STR_ProvinceName))
                ' The limit is tested before storing, so at most nine names fill Items rows 0 to
                ' 8; once nine are stored, the next row ends the loop and the remaining rows are
                ' not read.
                If ItemCounter = 9 Then
                    Exit Do
                Else
                    ' Only a change from the last stored name is kept, so duplicates are skipped
                    ' only when adjacent: rows A, A, B, A give Items rows 0 to 2 as A, B, A and
                    ' leave ItemCounter at 3. A first row whose name is empty matches the starting
                    ' value of area and is skipped.
                    If reg <> area Then
                        area = reg
                        ' Only column 0 of Items is written, and rows at or past the final
                        ' ItemCounter keep whatever they held before this call.
                        Items(ItemCounter, 0) = reg
                        ItemCounter += 1
                    End If
                End If
            Loop
            ' Closing here frees the connection for the city query, for the same one-reader rule
            ' as above.
            dbRead.Close()

            ' cityArea starts empty and plays the role area played for provinces; reg is reused to
            ' hold each city name.
            Dim cityArea As String = String.Empty
            ItemCounter = 0

            ' The city query is built the same way, with AppConfig.SettingText01 placed between
            ' its two resource fragments.
            dbRead = New MySql.Data.MySqlClient.MySqlCommand(My.Resources.SQLStmt_SELECTDBCity1 &
                AppConfig.SettingText01 &
                My.Resources.SQLStmt_SELECTDBCity2, Connection).ExecuteReader
            Do While dbRead.Read
                reg = CStr(dbRead(My.Resources.STR_City))
                ' Same nine-entry limit as the province loop, tested before storing, so Footers
                ' rows 0 to 8 at most are filled.
                If ItemCounter = 9 Then
                    Exit Do
                Else
                    ' Same adjacent-duplicate rule as for provinces, now reading the City column
                    ' and writing column 0 of Footers.
                    If reg <> cityArea Then
                        cityArea = reg
                        Footers(ItemCounter, 0) = reg
                        ItemCounter += 1
                    End If
                End If
            Loop
            dbRead.Close()

            ' Reached only after all three readers have been read and closed; any exception before
            ' this point leaves loaded False.
            loaded = True

        Catch ex As Exception
            ' A reader may be open or already closed depending on where the exception arose, so
            ' each is closed only if it exists and is still open, leaving the connection free for
            ' later readers.
            If dbReader IsNot Nothing AndAlso Not dbReader.IsClosed Then dbReader.Close()
            If dbRead IsNot Nothing AndAlso Not dbRead.IsClosed Then dbRead.Close()
            Try
                ' MessageBox.Show blocks until the user dismisses it, and only then is Close
                ' called, so the caller receives False after the form has begun closing.
                Dim dlgResult As DialogResult = MessageBox.Show(jalroVo.AppErrorDiagnostics.Capture(ex, My.Resources.ErrorCaption, My.Resources.Err_UIButtonsError, 3595, String.Empty, String.Empty, String.Empty, -1L, False).Message)
                dlgResult.ToString()
                Me.Close()
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex, My.Resources.ErrorCaption, My.Resources.Err_UIButtonsError, 3598, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try

        ' An exception thrown inside the Catch itself, for example by MessageBox.Show or Close, is
        ' not caught by the inner Try, which has only a Finally, so it propagates to the caller
        ' instead of reaching this return.
        Return loaded
    End Function

End Class
