Imports MySql.Data.MySqlClient
Public Class FRMPOS105

    ''' <summary>
    ''' When True at the time the form is first shown, the form closes straight away and no staff
    ''' buttons are filled in.
    ''' </summary>
    Public bError As Boolean
    ''' <summary>
    ''' Cleared at the start of each staff button click and then sent as the password parameter, so
    ''' the password check only sees a value that was set while the password dialog was open.
    ''' </summary>
    Public sStaffPwd As String
    ''' <summary>
    ''' Set to False just before the password dialog opens, so only a True value set while the
    ''' dialog is open lets the password check run.
    ''' </summary>
    Public bContinue As Boolean
    ''' <summary>
    ''' Chooses which query checks the password: when True, the stored password is compared with the
    ''' value as it stands; otherwise it is compared with the SHA1 hash that MySQL computes from
    ''' that value.
    ''' </summary>
    Public bAutoLogOn As Boolean

    ''' <summary>
    ''' Runs on every activation, not just the first, so gfFrmMain points back at FRMPOS101 whenever
    ''' this form gets focus again.
    ''' </summary>
    Private Sub FRMPOS105_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        gfFrmMain = FRMPOS101
    End Sub

    ''' <summary>
    ''' Disposes the form whichever path closed it: Cancel, a successful staff pick, or the early
    ''' close when bError is set.
    ''' </summary>
    Private Sub FRMPOS105_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Turns Enter into Tab so focus moves to the next control. A form-level KeyDown only fires
    ''' while a child control has focus if KeyPreview is enabled.
    ''' </summary>
    Private Sub FRMPOS105_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send("{TAB}")
    End Sub

    ''' <summary>
    ''' Buttons are filled in from Shown rather than Load, so the bError check can close the form
    ''' before any button is touched.
    ''' </summary>
    Private Sub FRMPOS105_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        If bError Then
            Me.Close()
            Exit Sub
        End If
        GetHotKeyStaff()
    End Sub

    ''' <summary>
    ''' Closes without changing the current staff on FRMPOS101.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies up to 36 rows of FRMPOS101.aSalesStaff onto btnStaff1 to btnStaff36, in row order.
    ''' Column 0 goes into Tag, columns 1 and 2 joined by a space go into Text, and column 3 goes
    ''' into AccessibleName. The click handler reads all three back.
    ''' </summary>
    Private Function GetHotKeyStaff() As Boolean
        With FRMPOS101

            Dim fTillRows As Single
            Dim sTillStaff As String
            Dim sTillName As String
            Dim sTillSurName As String
            Dim iBtn As Integer
            Dim sAccessName As String

            ' GetUpperBound(0) is the last row index, so an array with 50 rows gives indexes 0 to
            ' 49. The check on iBtn stops the loop after 36 of them.
            For fTillRows = 0 To .aSalesStaff.GetUpperBound(0)
                ' The four values are cleared on each pass before they are read from the row.
                sTillStaff = ""
                sTillName = ""
                sTillSurName = ""
                sAccessName = ""
                sTillStaff = .aSalesStaff(fTillRows, 0)
                sTillName = .aSalesStaff(fTillRows, 1)
                sTillSurName = .aSalesStaff(fTillRows, 2)
                sAccessName = .aSalesStaff(fTillRows, 3)
                ' The check comes before the increment. Rows 0 to 35 raise iBtn to 1 to 36. When
                ' the loop reaches row 36, iBtn is already 36, so the loop exits and rows after
                ' the 36th are ignored.
                If iBtn = 36 Then Exit For
                ' iBtn goes up for every row, including rows with an empty staff code. Each button
                ' therefore matches a fixed row. For example, if row 0 has an empty code,
                ' btnStaff1 is left as it is and row 1 still goes to btnStaff2.
                iBtn += 1
                Select Case iBtn
                    Case 1
                        ' An empty staff code skips the row, so the button is neither made visible
                        ' nor given a Tag, text or access flag.
                        If sTillStaff = "" Then Continue For
                        btnStaff1.Visible = True
                        btnStaff1.Tag = sTillStaff
                        btnStaff1.Text = sTillName & " " & sTillSurName
                        btnStaff1.AccessibleName = sAccessName
                    Case 2
                        If sTillStaff = "" Then Continue For
                        btnStaff2.Visible = True
                        btnStaff2.Tag = sTillStaff
                        btnStaff2.Text = sTillName & " " & sTillSurName
                        btnStaff2.AccessibleName = sAccessName
                    Case 3
                        If sTillStaff = "" Then Continue For
                        btnStaff3.Visible = True
                        btnStaff3.Tag = sTillStaff
                        btnStaff3.Text = sTillName & " " & sTillSurName
                        btnStaff3.AccessibleName = sAccessName
                    Case 4
                        If sTillStaff = "" Then Continue For
                        btnStaff4.Visible = True
                        btnStaff4.Tag = sTillStaff
                        btnStaff4.Text = sTillName & " " & sTillSurName
                        btnStaff4.AccessibleName = sAccessName
                    Case 5
                        If sTillStaff = "" Then Continue For
                        btnStaff5.Visible = True
                        btnStaff5.Tag = sTillStaff
                        btnStaff5.Text = sTillName & " " & sTillSurName
                        btnStaff5.AccessibleName = sAccessName
                    Case 6
                        If sTillStaff = "" Then Continue For
                        btnStaff6.Visible = True
                        btnStaff6.Tag = sTillStaff
                        btnStaff6.Text = sTillName & " " & sTillSurName
                        btnStaff6.AccessibleName = sAccessName
                    Case 7
                        If sTillStaff = "" Then Continue For
                        btnStaff7.Visible = True
                        btnStaff7.Tag = sTillStaff
                        btnStaff7.Text = sTillName & " " & sTillSurName
                        btnStaff7.AccessibleName = sAccessName
                    Case 8
                        If sTillStaff = "" Then Continue For
                        btnStaff8.Visible = True
                        btnStaff8.Tag = sTillStaff
                        btnStaff8.Text = sTillName & " " & sTillSurName
                        btnStaff8.AccessibleName = sAccessName
                    Case 9
                        If sTillStaff = "" Then Continue For
                        btnStaff9.Visible = True
                        btnStaff9.Tag = sTillStaff
                        btnStaff9.Text = sTillName & " " & sTillSurName
                        btnStaff9.AccessibleName = sAccessName
                    Case 10
                        If sTillStaff = "" Then Continue For
                        btnStaff10.Visible = True
                        btnStaff10.Tag = sTillStaff
                        btnStaff10.Text = sTillName & " " & sTillSurName
                        btnStaff10.AccessibleName = sAccessName
                    Case 11
                        If sTillStaff = "" Then Continue For
                        btnStaff11.Visible = True
                        btnStaff11.Tag = sTillStaff
                        btnStaff11.Text = sTillName & " " & sTillSurName
                        btnStaff11.AccessibleName = sAccessName
                    Case 12
                        If sTillStaff = "" Then Continue For
                        btnStaff12.Visible = True
                        btnStaff12.Tag = sTillStaff
                        btnStaff12.Text = sTillName & " " & sTillSurName
                        btnStaff12.AccessibleName = sAccessName
                    Case 13
                        If sTillStaff = "" Then Continue For
                        btnStaff13.Visible = True
                        btnStaff13.Tag = sTillStaff
                        btnStaff13.Text = sTillName & " " & sTillSurName
                        btnStaff13.AccessibleName = sAccessName
                    Case 14
                        If sTillStaff = "" Then Continue For
                        btnStaff14.Visible = True
                        btnStaff14.Tag = sTillStaff
                        btnStaff14.Text = sTillName & " " & sTillSurName
                        btnStaff14.AccessibleName = sAccessName
                    Case 15
                        If sTillStaff = "" Then Continue For
                        btnStaff15.Visible = True
                        btnStaff15.Tag = sTillStaff
                        btnStaff15.Text = sTillName & " " & sTillSurName
                        btnStaff15.AccessibleName = sAccessName
                    Case 16
                        If sTillStaff = "" Then Continue For
                        btnStaff16.Visible = True
                        btnStaff16.Tag = sTillStaff
                        btnStaff16.Text = sTillName & " " & sTillSurName
                        btnStaff16.AccessibleName = sAccessName
                    Case 17
                        If sTillStaff = "" Then Continue For
                        btnStaff17.Visible = True
                        btnStaff17.Tag = sTillStaff
                        btnStaff17.Text = sTillName & " " & sTillSurName
                        btnStaff17.AccessibleName = sAccessName
                    Case 18
                        If sTillStaff = "" Then Continue For
                        btnStaff18.Visible = True
                        btnStaff18.Tag = sTillStaff
                        btnStaff18.Text = sTillName & " " & sTillSurName
                        btnStaff18.AccessibleName = sAccessName
                    Case 19
                        If sTillStaff = "" Then Continue For
                        btnStaff19.Visible = True
                        btnStaff19.Tag = sTillStaff
                        btnStaff19.Text = sTillName & " " & sTillSurName
                        btnStaff19.AccessibleName = sAccessName
                    Case 20
                        If sTillStaff = "" Then Continue For
                        btnStaff20.Visible = True
                        btnStaff20.Tag = sTillStaff
                        btnStaff20.Text = sTillName & " " & sTillSurName
                        btnStaff20.AccessibleName = sAccessName
                    Case 21
                        If sTillStaff = "" Then Continue For
                        btnStaff21.Visible = True
                        btnStaff21.Tag = sTillStaff
                        btnStaff21.Text = sTillName & " " & sTillSurName
                        btnStaff21.AccessibleName = sAccessName
                    Case 22
                        If sTillStaff = "" Then Continue For
                        btnStaff22.Visible = True
                        btnStaff22.Tag = sTillStaff
                        btnStaff22.Text = sTillName & " " & sTillSurName
                        btnStaff22.AccessibleName = sAccessName
                    Case 23
                        If sTillStaff = "" Then Continue For
                        btnStaff23.Visible = True
                        btnStaff23.Tag = sTillStaff
                        btnStaff23.Text = sTillName & " " & sTillSurName
                        btnStaff23.AccessibleName = sAccessName
                    Case 24
                        If sTillStaff = "" Then Continue For
                        btnStaff24.Visible = True
                        btnStaff24.Tag = sTillStaff
                        btnStaff24.Text = sTillName & " " & sTillSurName
                        btnStaff24.AccessibleName = sAccessName
                    Case 25
                        If sTillStaff = "" Then Continue For
                        btnStaff25.Visible = True
                        btnStaff25.Tag = sTillStaff
                        btnStaff25.Text = sTillName & " " & sTillSurName
                        btnStaff25.AccessibleName = sAccessName
                    Case 26
                        If sTillStaff = "" Then Continue For
                        btnStaff26.Visible = True
                        btnStaff26.Tag = sTillStaff
                        btnStaff26.Text = sTillName & " " & sTillSurName
                        btnStaff26.AccessibleName = sAccessName
                    Case 27
                        If sTillStaff = "" Then Continue For
                        btnStaff27.Visible = True
                        btnStaff27.Tag = sTillStaff
                        btnStaff27.Text = sTillName & " " & sTillSurName
                        btnStaff27.AccessibleName = sAccessName
                    Case 28
                        If sTillStaff = "" Then Continue For
                        btnStaff28.Visible = True
                        btnStaff28.Tag = sTillStaff
                        btnStaff28.Text = sTillName & " " & sTillSurName
                        btnStaff28.AccessibleName = sAccessName
                    Case 29
                        If sTillStaff = "" Then Continue For
                        btnStaff29.Visible = True
                        btnStaff29.Tag = sTillStaff
                        btnStaff29.Text = sTillName & " " & sTillSurName
                        btnStaff29.AccessibleName = sAccessName
                    Case 30
                        If sTillStaff = "" Then Continue For
                        btnStaff30.Visible = True
                        btnStaff30.Tag = sTillStaff
                        btnStaff30.Text = sTillName & " " & sTillSurName
                        btnStaff30.AccessibleName = sAccessName
                    Case 31
                        If sTillStaff = "" Then Continue For
                        btnStaff31.Visible = True
                        btnStaff31.Tag = sTillStaff
                        btnStaff31.Text = sTillName & " " & sTillSurName
                        btnStaff31.AccessibleName = sAccessName
                    Case 32
                        If sTillStaff = "" Then Continue For
                        btnStaff32.Visible = True
                        btnStaff32.Tag = sTillStaff
                        btnStaff32.Text = sTillName & " " & sTillSurName
                        btnStaff32.AccessibleName = sAccessName
                    Case 33
                        If sTillStaff = "" Then Continue For
                        btnStaff33.Visible = True
                        btnStaff33.Tag = sTillStaff
                        btnStaff33.Text = sTillName & " " & sTillSurName
                        btnStaff33.AccessibleName = sAccessName
                    Case 34
                        If sTillStaff = "" Then Continue For
                        btnStaff34.Visible = True
                        btnStaff34.Tag = sTillStaff
                        btnStaff34.Text = sTillName & " " & sTillSurName
                        btnStaff34.AccessibleName = sAccessName
                    Case 35
                        If sTillStaff = "" Then Continue For
                        btnStaff35.Visible = True
                        btnStaff35.Tag = sTillStaff
                        btnStaff35.Text = sTillName & " " & sTillSurName
                        btnStaff35.AccessibleName = sAccessName
                    Case 36
                        ' The last case uses an If instead of Continue For. Either way an empty
                        ' code leaves btnStaff36 untouched, and the loop ends on the next pass
                        ' anyway.
                        If sTillStaff <> "" Then
                            btnStaff36.Visible = True
                            btnStaff36.Tag = sTillStaff
                            btnStaff36.Text = sTillName & " " & sTillSurName
                            btnStaff36.AccessibleName = sAccessName
                        End If
                End Select
            Next
        End With
    End Function

    ''' <summary>
    ''' One handler serves all 36 staff buttons. Because sender is typed Object, Tag, AccessibleName
    ''' and Text are resolved late-bound at runtime from whichever button was clicked. If the
    ''' button's access flag is "TRUE", the password must pass first; every other flag value selects
    ''' the staff member at once.
    ''' </summary>
    Private Sub btnStaff1_Click(sender As Object, e As EventArgs) Handles btnStaff1.Click, btnStaff2.Click, btnStaff3.Click, btnStaff4.Click, btnStaff5.Click, btnStaff6.Click, btnStaff7.Click, btnStaff8.Click, btnStaff9.Click, btnStaff10.Click, btnStaff11.Click, btnStaff12.Click, btnStaff13.Click, btnStaff14.Click, btnStaff15.Click, btnStaff16.Click, btnStaff17.Click, btnStaff18.Click, btnStaff19.Click, btnStaff20.Click, btnStaff21.Click, btnStaff22.Click, btnStaff23.Click, btnStaff24.Click, btnStaff25.Click, btnStaff26.Click, btnStaff27.Click, btnStaff28.Click, btnStaff29.Click, btnStaff30.Click, btnStaff31.Click, btnStaff32.Click, btnStaff33.Click, btnStaff34.Click, btnStaff35.Click, btnStaff36.Click
        Dim sqlConnection1 As New MySqlConnection
        Dim reader As MySqlDataReader
        Dim cmd As New MySqlCommand
        ' The password is reset before the dialog runs, so a value left over from an earlier click
        ' can't be checked again.
        sStaffPwd = ""
        ' AccessibleName holds column 3 of the staff row. Only the exact string "TRUE" triggers
        ' the password check.
        If sender.AccessibleName = "TRUE" Then 'Need to check the password
            bContinue = False
            'Get the password:
            'Set the form's global variable:
            FRMPOS107.iFRMCALLING = 0
            ' FRMPOS107 is opened modally with iFRMCALLING set to 0. This handler goes no further
            ' until that dialog closes, and after that it reads bContinue and sStaffPwd.
            FRMPOS107.ShowDialog()
            ' If bContinue is still False after the dialog closes, control goes to the Else branch
            ' and leaves.
            If bContinue = True Then 'Otherwise skip below:
                'Check the password is correct:
                Try
                    ' Both queries match on employee code, company and password, and read back
                    ' EMPCODE and STATUS. They differ only in whether SHA1 is applied to the
                    ' supplied password inside the SQL.
                    If bAutoLogOn Then
                        cmd = New MySqlCommand("SELECT EMPCODE,STATUS FROM EMPMAST WHERE EMPCODE = @EMPCODE AND CO = @CO AND USRPWD = @USRPWD", FRMPOS101.mySQLconn)
                    Else
                        cmd = New MySqlCommand("SELECT EMPCODE,STATUS FROM EMPMAST WHERE EMPCODE = @EMPCODE AND CO = @CO AND USRPWD = SHA1(@USRPWD)", FRMPOS101.mySQLconn)
                    End If
                    ' The employee code comes from the Tag set when the buttons were filled in,
                    ' which is column 0 of aSalesStaff.
                    cmd.Parameters.AddWithValue("@EMPCODE", CStr(sender.Tag))
                    ' The query also filters by the company code on the current transaction, so
                    ' the same employee code under another company does not match.
                    cmd.Parameters.AddWithValue("@CO", FRMPOS101.POSTrans.sPOSCo)
                    cmd.Parameters.AddWithValue("@USRPWD", sStaffPwd)

                    ' The command runs on FRMPOS101's shared connection. Each path below closes
                    ' the reader before leaving, because an open reader blocks other commands on
                    ' that connection.
                    reader = cmd.ExecuteReader
                    ' No matching row means the code, company and password did not all match. The
                    ' handler leaves without changing the selected staff and keeps this form open
                    ' so another button can be tried.
                    If reader.HasRows = False Then
                        ' The same message is shown whether the password or the employee code
                        ' failed to match.
                        clsTopMostMessageBox.Show("!!! INVALID PASSWORD ENTERED !!!", "LOGIN", MessageBoxButtons.OK, MessageBoxIcon.Stop, 8000)
                        reader.Close()
                        Exit Sub
                    End If
                    ' Every returned row is checked. If any of them has STATUS "I", the pick is
                    ' refused, even when other rows show a different status.
                    While reader.Read
                        If reader("STATUS") = "I" Then
                            'This staff member is an INACTIVE staff member, NOT to be used on the POS
                            clsTopMostMessageBox.Show("!!! STAFF STATUS INACTIVE. PLEASE CONTACT SUPERVISOR !!!", "STAFF INACTIVE", MessageBoxButtons.OK, MessageBoxIcon.Stop, 8000)
                            reader.Close()
                            Exit Sub
                        End If
                    End While
                    ' Reached only when rows were found and none was inactive; control then falls
                    ' through to set the staff on FRMPOS101.
                    reader.Close()

                Catch ex As Exception
                    ' reader is still Nothing if the failure happened before or inside
                    ' ExecuteReader. The check avoids a second exception there and closes a reader
                    ' that was left open by a failure during reading.
                    If reader IsNot Nothing AndAlso Not reader.IsClosed Then reader.Close()
                    ' The exception text is shown as the message and Err.Number as the title.
                    ' After that the handler leaves, so the staff selection is not changed.
                    clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop, 8000)
                    Exit Sub
                End Try
            Else
                ' A cancelled or failed password dialog leaves the handler here. The staff is not
                ' changed and this form stays open.
                Exit Sub '!!!!NOTE!!!!
            End If
        End If

        ' Reached in two cases: when the button's flag is not "TRUE", or when the password matched
        ' and no row was inactive.
        With FRMPOS101
            ' The transaction keeps the employee code from the Tag and the display name ("name
            ' surname") from the button text.
            .POSTrans.sRepCode = sender.Tag
            .POSTrans.sRepName = sender.Text
            ' The main staff button gets an 11-point bold Arial font before its text is set, so
            ' the two-line label uses the same font every time.
            .btnStaff.Font = New Font("Arial", 11, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            ' vbCr splits the label across two lines: the "STAFF:" prefix on the first and the
            ' chosen name below it.
            .btnStaff.Text = "STAFF: " & vbCr & sender.text
        End With
        ' The form closes only after a successful pick. Each failed or cancelled path above leaves
        ' it open.
        Me.Close()
    End Sub

End Class
