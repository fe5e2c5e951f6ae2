' Shows a grid of up to 36 area buttons built from the header table held by the shared SalesForm2,
' and writes the chosen area back to that form. When shown, the form either closes at once or
' fills its slots from SalesForm2.Headers, one row per slot. Every slot button is routed to one
' click handler. A button captioned "&S" first opens the shared AccessForm modally and then checks
' the database on SalesForm2's connection before the choice is accepted; other buttons are
' accepted directly. Accepting a slot writes the area code and name into SalesForm2.Session,
' relabels its ToolButton21, and closes this form, which disposes itself on close.
Imports MySql.Data.MySqlClient

Public NotInheritable Class MenuForm
    ''' <summary>
    ''' Holds the SendKeys notation used by the Enter-key handler; "{TAB}" is the SendKeys code for
    ''' the Tab key.
    ''' </summary>
    Private NotInheritable Class SystemKeys
        Public Const Tab As String = "{TAB}"
    End Class
    ''' <summary>
    ''' When True, the Shown handler calls Close and returns before LoadButtons runs.
    ''' </summary>
    Public CloseWhenDone As Boolean
    Public SelectedTag As String
    ''' <summary>
    ''' Reset to False before the access dialog opens and read after it closes. Only a True value
    ''' set from outside in that window lets a protected slot go on to the database check.
    ''' </summary>
    Public IsAuthorized As Boolean
    ''' <summary>
    ''' Chooses which column pair filters the access query: True compares against Access and AssNo,
    ''' False against Password and CardNo.
    ''' </summary>
    Public UseAlternateQuery As Boolean

    Private Sub MenuForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Runs on every activation, not just the first, so AppConfig.CurrentUser is pointed at the
        ' shared SalesForm2 each time this form regains focus.
        AppConfig.CurrentUser = AppContext.Current.SalesForm2

    End Sub

    Private Sub MenuForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Disposes the form once it is closed, so an instance cannot be shown again after Close;
        ' each use needs a fresh MenuForm.
        Me.Dispose()
    End Sub

    Private Sub MenuForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Enter is turned into a simulated Tab press, so focus moves to the next control in tab
        ' order.
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(SystemKeys.Tab)
        End If
    End Sub

    Private Sub MenuForm_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        If CloseWhenDone Then
            ' Close raises FormClosed, which disposes the form, so the Return that follows keeps
            ' LoadButtons from touching a disposed form.
            Me.Close()
            Return
        End If

        ' Shown fires only on the first display of a form, so the buttons are filled once per
        ' instance.
        LoadButtons()

    End Sub

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        ' Closing without picking a slot leaves SalesForm2.Session unchanged.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Maps each row of the two-dimensional SalesForm2.Headers array onto the slot button at the
    ''' same position. Column 0 becomes the button's Tag, which the click handler later stores as
    ''' AreaCode. Columns 1 and 2 become a two-line caption. Column 3 goes into AccessibleName,
    ''' which the click handler later shows on SalesForm2. A row whose column 0 is empty leaves its
    ''' button untouched but still uses up that slot.
    ''' </summary>
    Private Function LoadButtons() As Boolean
        Dim Btn As String
        Dim Title1, Title2, PwrType As String
        Dim k As Single
        Dim slotNo As Integer

        Dim salesForm As SalesForm2 = AppContext.Current.SalesForm2

        ' k runs over the first dimension, one header row per pass, from 0 to the array's upper
        ' bound.
        For k = 0 To salesForm.Headers.GetUpperBound(0)

            Btn = String.Empty
            Title1 = String.Empty
            Title2 = String.Empty
            PwrType = String.Empty

            Btn = salesForm.Headers(k, 0)
            Title1 = salesForm.Headers(k, 1)
            Title2 = salesForm.Headers(k, 2)
            PwrType = salesForm.Headers(k, 3)

            ' Caps the grid at 36 slots. slotNo is checked before it is incremented, so rows 0 to
            ' 35 fill Slot00Button to Slot35Button. With 40 rows, for example, the loop stops at k
            ' = 36 and the last four rows go unused.
            If slotNo = 36 Then Exit For
            ' Incremented before the empty-tag test, so a blank row still consumes its slot. If
            ' row 3 has no tag, slotNo becomes 4, Slot03Button is left as it was, and row 4 goes
            ' to Slot04Button. slotNo starts at the default 0, so row k always lands in slot k +
            ' 1.
            slotNo += 1

            ' The cases differ only in the target button: case n handles row n − 1 and button
            ' Slot(n − 1). Visible is only ever set to True here, so a slot with a blank row keeps
            ' the visibility it already had.
            Select Case slotNo
                Case 1
                    If Btn = String.Empty Then Continue For
                    Slot00Button.Visible = True : Slot00Button.Tag = Btn
                    ' ControlChars.NewLine splits the caption so Title1 and Title2 sit on separate
                    ' lines of the button.
                    Slot00Button.Text = Title1 & ControlChars.NewLine & Title2
                    Slot00Button.AccessibleName = PwrType
                Case 2
                    If Btn = String.Empty Then Continue For
                    Slot01Button.Visible = True : Slot01Button.Tag = Btn
                    Slot01Button.Text = Title1 & ControlChars.NewLine & Title2
                    Slot01Button.AccessibleName = PwrType
                Case 3
                    If Btn = String.Empty Then Continue For
                    Slot02Button.Visible = True : Slot02Button.Tag = Btn
                    Slot02Button.Text = Title1 & ControlChars.NewLine & Title2
                    Slot02Button.AccessibleName = PwrType
                Case 4
                    If Btn = String.Empty Then Continue For
                    Slot03Button.Visible = True : Slot03Button.Tag = Btn
                    Slot03Button.Text = Title1 & ControlChars.NewLine & Title2
                    Slot03Button.AccessibleName = PwrType
                Case 5
                    If Btn = String.Empty Then Continue For
                    Slot04Button.Visible = True : Slot04Button.Tag = Btn
                    Slot04Button.Text = Title1 & ControlChars.NewLine & Title2
                    Slot04Button.AccessibleName = PwrType
                Case 6
                    If Btn = String.Empty Then Continue For
                    Slot05Button.Visible = True : Slot05Button.Tag = Btn
                    Slot05Button.Text = Title1 & ControlChars.NewLine & Title2
                    Slot05Button.AccessibleName = PwrType
                Case 7
                    If Btn = String.Empty Then Continue For
                    Slot06Button.Visible = True : Slot06Button.Tag = Btn
                    Slot06Button.Text = Title1 & ControlChars.NewLine & Title2
                    Slot06Button.AccessibleName = PwrType
                Case 8
                    If Btn = String.Empty Then Continue For
                    Slot07Button.Visible = True : Slot07Button.Tag = Btn
                    Slot07Button.Text = Title1 & ControlChars.NewLine & Title2
                    Slot07Button.AccessibleName = PwrType
                Case 9
                    If Btn = String.Empty Then Continue For
                    Slot08Button.Visible = True : Slot08Button.Tag = Btn
                    Slot08Button.Text = Title1 & ControlChars.NewLine & Title2
                    Slot08Button.AccessibleName = PwrType
                Case 10
                    If Btn = String.Empty Then Continue For
                    Slot09Button.Visible = True : Slot09Button.Tag = Btn
                    Slot09Button.Text = Title1 & ControlChars.NewLine & Title2
                    Slot09Button.AccessibleName = PwrType
                Case 11
                    If Btn = String.Empty Then Continue For
                    Slot10Button.Visible = True : Slot10Button.Tag = Btn
                    Slot10Button.Text = Title1 & ControlChars.NewLine & Title2
                    Slot10Button.AccessibleName = PwrType
                Case 12
                    If Btn = String.Empty Then Continue For
                    Slot11Button.Visible = True : Slot11Button.Tag = Btn
                    Slot11Button.Text = Title1 & ControlChars.NewLine & Title2
                    Slot11Button.AccessibleName = PwrType
                Case 13
                    If Btn = String.Empty Then Continue For
                    Slot12Button.Visible = True : Slot12Button.Tag = Btn
                    Slot12Button.Text = Title1 & ControlChars.NewLine & Title2
                    Slot12Button.AccessibleName = PwrType
                Case 14
                    If Btn = String.Empty Then Continue For
                    Slot13Button.Visible = True : Slot13Button.Tag = Btn
                    Slot13Button.Text = Title1 & ControlChars.NewLine & Title2
                    Slot13Button.AccessibleName = PwrType
                Case 15
                    If Btn = String.Empty Then Continue For
                    Slot14Button.Visible = True : Slot14Button.Tag = Btn
                    Slot14Button.Text = Title1 & ControlChars.NewLine & Title2
                    Slot14Button.AccessibleName = PwrType
                Case 16
                    If Btn = String.Empty Then Continue For
                    Slot15Button.Visible = True : Slot15Button.Tag = Btn
                    Slot15Button.Text = Title1 & ControlChars.NewLine & Title2
                    Slot15Button.AccessibleName = PwrType
                Case 17
                    If Btn = String.Empty Then Continue For
                    Slot16Button.Visible = True : Slot16Button.Tag = Btn
                    Slot16Button.Text = Title1 & ControlChars.NewLine & Title2
                    Slot16Button.AccessibleName = PwrType
                Case 18
                    If Btn = String.Empty Then Continue For
                    Slot17Button.Visible = True : Slot17Button.Tag = Btn
                    Slot17Button.Text = Title1 & ControlChars.NewLine & Title2
                    Slot17Button.AccessibleName = PwrType
                Case 19
                    If Btn = String.Empty Then Continue For
                    Slot18Button.Visible = True : Slot18Button.Tag = Btn
                    Slot18Button.Text = Title1 & ControlChars.NewLine & Title2
                    Slot18Button.AccessibleName = PwrType
                Case 20
                    If Btn = String.Empty Then Continue For
                    Slot19Button.Visible = True : Slot19Button.Tag = Btn
                    Slot19Button.Text = Title1 & ControlChars.NewLine & Title2
                    Slot19Button.AccessibleName = PwrType
                Case 21
                    If Btn = String.Empty Then Continue For
                    Slot20Button.Visible = True : Slot20Button.Tag = Btn
                    Slot20Button.Text = Title1 & ControlChars.NewLine & Title2
                    Slot20Button.AccessibleName = PwrType
                Case 22
                    If Btn = String.Empty Then Continue For
                    Slot21Button.Visible = True : Slot21Button.Tag = Btn
                    Slot21Button.Text = Title1 & ControlChars.NewLine & Title2
                    Slot21Button.AccessibleName = PwrType
                Case 23
                    If Btn = String.Empty Then Continue For
                    Slot22Button.Visible = True : Slot22Button.Tag = Btn
                    Slot22Button.Text = Title1 & ControlChars.NewLine & Title2
                    Slot22Button.AccessibleName = PwrType
                Case 24
                    If Btn = String.Empty Then Continue For
                    Slot23Button.Visible = True : Slot23Button.Tag = Btn
                    Slot23Button.Text = Title1 & ControlChars.NewLine & Title2
                    Slot23Button.AccessibleName = PwrType
                Case 25
                    If Btn = String.Empty Then Continue For
                    Slot24Button.Visible = True : Slot24Button.Tag = Btn
                    Slot24Button.Text = Title1 & ControlChars.NewLine & Title2
                    Slot24Button.AccessibleName = PwrType
                Case 26
                    If Btn = String.Empty Then Continue For
                    Slot25Button.Visible = True : Slot25Button.Tag = Btn
                    Slot25Button.Text = Title1 & ControlChars.NewLine & Title2
                    Slot25Button.AccessibleName = PwrType
                Case 27
                    If Btn = String.Empty Then Continue For
                    Slot26Button.Visible = True : Slot26Button.Tag = Btn
                    Slot26Button.Text = Title1 & ControlChars.NewLine & Title2
                    Slot26Button.AccessibleName = PwrType
                Case 28
                    If Btn = String.Empty Then Continue For
                    Slot27Button.Visible = True : Slot27Button.Tag = Btn
                    Slot27Button.Text = Title1 & ControlChars.NewLine & Title2
                    Slot27Button.AccessibleName = PwrType
                Case 29
                    If Btn = String.Empty Then Continue For
                    Slot28Button.Visible = True : Slot28Button.Tag = Btn
                    Slot28Button.Text = Title1 & ControlChars.NewLine & Title2
                    Slot28Button.AccessibleName = PwrType
                Case 30
                    If Btn = String.Empty Then Continue For
                    Slot29Button.Visible = True : Slot29Button.Tag = Btn
                    Slot29Button.Text = Title1 & ControlChars.NewLine & Title2
                    Slot29Button.AccessibleName = PwrType
                Case 31
                    If Btn = String.Empty Then Continue For
                    Slot30Button.Visible = True : Slot30Button.Tag = Btn
                    Slot30Button.Text = Title1 & ControlChars.NewLine & Title2
                    Slot30Button.AccessibleName = PwrType
                Case 32
                    If Btn = String.Empty Then Continue For
                    Slot31Button.Visible = True : Slot31Button.Tag = Btn
                    Slot31Button.Text = Title1 & ControlChars.NewLine & Title2
                    Slot31Button.AccessibleName = PwrType
                Case 33
                    If Btn = String.Empty Then Continue For
                    Slot32Button.Visible = True : Slot32Button.Tag = Btn
                    Slot32Button.Text = Title1 & ControlChars.NewLine & Title2
                    Slot32Button.AccessibleName = PwrType
                Case 34
                    If Btn = String.Empty Then Continue For
                    Slot33Button.Visible = True : Slot33Button.Tag = Btn
                    Slot33Button.Text = Title1 & ControlChars.NewLine & Title2
                    Slot33Button.AccessibleName = PwrType
                Case 35
                    If Btn = String.Empty Then Continue For
                    Slot34Button.Visible = True : Slot34Button.Tag = Btn
                    Slot34Button.Text = Title1 & ControlChars.NewLine & Title2
                    Slot34Button.AccessibleName = PwrType
                Case 36
                    If Btn = String.Empty Then Continue For
                    Slot35Button.Visible = True : Slot35Button.Tag = Btn
                    Slot35Button.Text = Title1 & ControlChars.NewLine & Title2
                    Slot35Button.AccessibleName = PwrType

            End Select

        Next

        ' Clears only the local reference; AppContext.Current still holds the shared SalesForm2.
        salesForm = Nothing
    End Function

    ''' <summary>
    ''' Shared handler for all 36 slot buttons; sender is late-bound, so Text, Tag and
    ''' AccessibleName are read from whichever button was clicked. A caption of exactly "&amp;S"
    ''' marks a protected slot, which must pass the access dialog and a database check before the
    ''' area is accepted. Any other caption skips straight to updating SalesForm2.
    ''' </summary>
    Private Sub AreaBtn_Click(sender As Object, e As EventArgs) Handles Slot00Button.Click, Slot01Button.Click, Slot02Button.Click, Slot03Button.Click, Slot04Button.Click, Slot05Button.Click, Slot06Button.Click, Slot07Button.Click, Slot08Button.Click, Slot09Button.Click, Slot10Button.Click, Slot11Button.Click, Slot12Button.Click, Slot13Button.Click, Slot14Button.Click, Slot15Button.Click, Slot16Button.Click, Slot17Button.Click, Slot18Button.Click, Slot19Button.Click, Slot20Button.Click, Slot21Button.Click, Slot22Button.Click, Slot23Button.Click, Slot24Button.Click, Slot25Button.Click, Slot26Button.Click, Slot27Button.Click, Slot28Button.Click, Slot29Button.Click, Slot30Button.Click, Slot31Button.Click, Slot32Button.Click, Slot33Button.Click, Slot34Button.Click, Slot35Button.Click
        Dim mcon As New MySqlConnection
        Dim myReader As MySqlDataReader
        Dim salesForm As SalesForm2
        Dim mcmd As New MySqlCommand

        ' Cleared before the dialog so a tag left from an earlier click cannot be bound into this
        ' query.
        SelectedTag = String.Empty

        If sender.Text = "&S" Then
            IsAuthorized = False

            ' cls is set to 0 before ShowDialog. The call blocks until AccessForm closes, and only
            ' then are IsAuthorized and SelectedTag read.
            AppContext.Current.AccessForm.cls = 0 : AppContext.Current.AccessForm.ShowDialog()

            If IsAuthorized Then

                Try
                    If UseAlternateQuery Then
                        ' The clicked button's Tag names the selected column, and the table name
                        ' comes from SalesForm2.Session. The query runs on SalesForm2's shared
                        ' connection, which must already be open; otherwise ExecuteReader throws
                        ' and the Catch branch reports it.
                        mcmd = New MySqlCommand("SELECT " + sender.Tag + " FROM " + AppContext.Current.SalesForm2.Session.TableName + " WHERE Access=@pwr AND AssNo=@ass", AppContext.Current.SalesForm2.Connection)
                    Else
                        mcmd = New MySqlCommand("SELECT " + sender.Tag + " FROM " + AppContext.Current.SalesForm2.Session.TableName + " WHERE Password=@pwr AND CardNo=@ass", AppContext.Current.SalesForm2.Connection)
                    End If
                    mcmd.Parameters.AddWithValue("@pwr", SelectedTag)

                    myReader = mcmd.ExecuteReader

                    ' No matching row means the level is refused: a timed message shows for 8000
                    ' ms and the handler returns without touching SalesForm2.Session.
                    If Not myReader.HasRows Then
                        TimedMessageBox.ShowTimedMessageBox("Invalid Access Level", "ACCESS DENIED", MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                        myReader.Close()
                        Return
                    Else
                        ' Every returned row is checked. The first row whose PASSWORD field equals
                        ' an empty string ends the selection the same way, closing the reader
                        ' before returning.
                        While myReader.Read
                            If myReader("PASSWORD") = "" Then
                                TimedMessageBox.ShowTimedMessageBox("Invalid Password", "ACCESS DENIED", MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                                myReader.Close()
                                Return
                            End If
                        End While
                    End If

                    ' Closed before continuing, since the shared connection allows only one open
                    ' reader at a time.
                    myReader.Close()

                Catch ex As Exception
                    ' The reader is closed first so the shared connection is usable again even
                    ' though the selection is abandoned.
                    If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
                    Try
                        ' The message text is the Message of the object
                        ' AppErrorDiagnostics.Capture returns, and the caption carries Err.Number.
                        ' The Finally block calls Capture again, so it runs even if showing the
                        ' message throws.
                        TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, "MenuForm", "AreaBtn_Click", 450, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error : " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                    Finally
                        jalroVo.AppErrorDiagnostics.Capture(ex, "MenuForm", "AreaBtn_Click", 452, String.Empty, String.Empty, String.Empty, -1L, False)
                    End Try
                    ' Any failure abandons the selection, leaving SalesForm2.Session as it was and
                    ' this menu open.
                    Return

                End Try
            Else
                ' Without authorization the click is dropped silently and the menu stays open.
                Exit Sub
            End If

        End If


        ' Reached directly by unprotected slots and by protected slots once they pass the checks.
        ' Tag becomes AreaCode and the caption becomes AreaName. For a protected slot the stored
        ' name is therefore "&S"; for a filled slot it is the two-line caption, line break
        ' included.
        salesForm = AppContext.Current.SalesForm2
        salesForm.Session.AreaCode = sender.Tag
        salesForm.Session.AreaName = sender.Text
        ' ToolButton21 gets a bold 11-point Microsoft Sans Serif font from FontFactory. It is
        ' captioned with the slot's AccessibleName, which is the header column 3 value set in
        ' LoadButtons.
        salesForm.ToolButton21.Font = FontFactory.SetFont(Me, salesForm.ToolButton21, "Microsoft Sans Serif", 11, FontStyle.Bold, GraphicsUnit.Point, 0) : salesForm.ToolButton21.Text = "Area : " & sender.AccessibleName

        salesForm = Nothing
        ' Closing raises FormClosed, which disposes this form, so it is not reused after a
        ' selection.
        Me.Close()

    End Sub


End Class
