' Loads the company's hot-key department layout from SALESTEMPLDEPTHK and uses it to set up the
' form's 24 department buttons and the per-department kitchen and pack printer tables in POSTrans.
' It then reads the same table twice more to build short lists of distinct kitchen and pack
' printers in aKtnPrinters and aPkgPrinters. All three queries share one command variable and one
' reader, and each reader is closed before the next command runs. Any exception shows a message
' box and closes the form.
Imports DPUruNet
Imports MySql.Data.MySqlClient
Imports System.Security.Cryptography

Partial Public Class FRMPOS101
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when loading finishes or when the company has no hot-key rows. After an
    ''' exception, the Catch block does not return a value, so the function ends with the Boolean
    ''' default of False and the form has already been told to close.
    ''' </summary>
    Private Function GetHotKeyDepartments() As Boolean
        Dim sHKDepsSql As String
        ' Starts at zero and is raised once per row read, so its value is the 1-based slot number.
        ' It picks the button in the Select Case, and minus one it picks the array row.
        Dim iHKDeptCount As Single
        Dim myPOSComm As New MySqlCommand
        ' Set to Nothing up front so the Catch block can tell whether a reader was ever opened
        ' before it tries to close it.
        Dim myReader As MySqlDataReader = Nothing

        ' Each previous/current pair removes duplicates in the sorted printer queries by comparing
        ' every row with the last value that was stored.
        Dim sPrevKtnPrinter As String
        Dim sKtnPrinter As String
        Dim sPrevPkgPrinter As String
        Dim sPkgPrinter As String

        Try

            ' Rows come back in no stated order, so which department lands on which button depends
            ' on the order the server returns them.
            myPOSComm = New MySqlCommand("SELECT CO,TEMPLLN,DEPC,DNAME,BUTTONCOL,KTNPRINTER,IDENTIFIER,PACKPRINTER FROM SALESTEMPLDEPTHK WHERE CO = @CO", mySQLconn)
            ' This first query is filtered by the POS company in POSTrans.sPOSCo.
            myPOSComm.Parameters.AddWithValue("@CO", POSTrans.sPOSCo)
            myReader = myPOSComm.ExecuteReader
            ' With no rows, the method returns straight away. The buttons keep their designer
            ' state, and none of the four printer arrays is written.
            If Not myReader.HasRows Then
                myReader.Close()
                Return True
            End If

            Do While myReader.Read

                iHKDeptCount += 1
                ' The 25th row raises the count to 25 and ends the loop, so at most 24 rows are
                ' used and array rows 0 to 23 are the only ones written. Rows not reached keep
                ' whatever they held before.
                If iHKDeptCount > 24 Then Exit Do

                ' Each row's kitchen printer is stored next to its department code and template
                ' line, in columns 0 to 2, at the row matching the button slot. For example, the
                ' third row read fills aKtnPrnterDept(2, 0..2).
                POSTrans.aKtnPrnterDept(iHKDeptCount - 1, 0) = myReader.Item("DEPC")
                POSTrans.aKtnPrnterDept(iHKDeptCount - 1, 1) = myReader.Item("KTNPRINTER")
                POSTrans.aKtnPrnterDept(iHKDeptCount - 1, 2) = myReader.Item("TEMPLLN")

                ' Same layout as the kitchen table above, but column 1 holds the pack printer.
                POSTrans.aPkgPrnterDept(iHKDeptCount - 1, 0) = myReader.Item("DEPC")
                POSTrans.aPkgPrnterDept(iHKDeptCount - 1, 1) = myReader.Item("PACKPRINTER")
                POSTrans.aPkgPrnterDept(iHKDeptCount - 1, 2) = myReader.Item("TEMPLLN")

                ' Each case applies the same setup to its own button, so slot n always drives
                ' btnDeptn. Adding more buttons means raising the limit of 24 above and adding
                ' matching cases.
                Select Case iHKDeptCount

                    Case 1

                        ' A row with an empty department code still uses up its slot and its array
                        ' row, but the button is left hidden or unchanged, which leaves a gap in
                        ' the layout.
                        If myReader.Item("DEPC") <> "" Then

                            btnDept1.Visible = True
                            btnDept1.Text = myReader.Item("DNAME")
                            ' The department code is kept in Tag, the template line in
                            ' AccessibleDescription and the identifier in AccessibleName. These
                            ' properties carry data here, not screen-reader text, so other code
                            ' that reads the buttons expects these three values.
                            btnDept1.Tag = myReader.Item("DEPC")
                            btnDept1.AccessibleDescription = myReader.Item("TEMPLLN")
                            btnDept1.AccessibleName = myReader.Item("IDENTIFIER")

                            ' BUTTONCOL is converted to an Integer and passed to
                            ' Color.FromArgb(Integer), which reads it as packed alpha, red, green
                            ' and blue bytes. For example, -16776961 is hex FF0000FF, which is
                            ' opaque blue. An empty value keeps the button's current colour.
                            If myReader.Item("BUTTONCOL") <> "" Then btnDept1.BackColor = Color.FromArgb(myReader.Item("BUTTONCOL"))

                        End If

                    ' Same steps as slot 1, applied to the second button.
                    Case 2

                        If myReader.Item("DEPC") <> "" Then

                            btnDept2.Visible = True
                            btnDept2.Text = myReader.Item("DNAME")
                            btnDept2.Tag = myReader.Item("DEPC")
                            btnDept2.AccessibleDescription = myReader.Item("TEMPLLN")
                            btnDept2.AccessibleName = myReader.Item("IDENTIFIER")

                            If myReader.Item("BUTTONCOL") <> "" Then btnDept2.BackColor = Color.FromArgb(myReader.Item("BUTTONCOL"))

                        End If

                    Case 3

                        If myReader.Item("DEPC") <> "" Then

                            btnDept3.Visible = True
                            btnDept3.Text = myReader.Item("DNAME")
                            btnDept3.Tag = myReader.Item("DEPC")
                            btnDept3.AccessibleDescription = myReader.Item("TEMPLLN")
                            btnDept3.AccessibleName = myReader.Item("IDENTIFIER")

                            If myReader.Item("BUTTONCOL") <> "" Then btnDept3.BackColor = Color.FromArgb(myReader.Item("BUTTONCOL"))

                        End If

                    Case 4

                        If myReader.Item("DEPC") <> "" Then

                            btnDept4.Visible = True
                            btnDept4.Text = myReader.Item("DNAME")
                            btnDept4.Tag = myReader.Item("DEPC")
                            btnDept4.AccessibleDescription = myReader.Item("TEMPLLN")
                            btnDept4.AccessibleName = myReader.Item("IDENTIFIER")

                            If myReader.Item("BUTTONCOL") <> "" Then btnDept4.BackColor = Color.FromArgb(myReader.Item("BUTTONCOL"))

                        End If

                    Case 5

                        If myReader.Item("DEPC") <> "" Then

                            btnDept5.Visible = True
                            btnDept5.Text = myReader.Item("DNAME")
                            btnDept5.Tag = myReader.Item("DEPC")
                            btnDept5.AccessibleDescription = myReader.Item("TEMPLLN")
                            btnDept5.AccessibleName = myReader.Item("IDENTIFIER")

                            If myReader.Item("BUTTONCOL") <> "" Then btnDept5.BackColor = Color.FromArgb(myReader.Item("BUTTONCOL"))

                        End If

                    Case 6

                        If myReader.Item("DEPC") <> "" Then

                            btnDept6.Visible = True
                            btnDept6.Text = myReader.Item("DNAME")
                            btnDept6.Tag = myReader.Item("DEPC")
                            btnDept6.AccessibleDescription = myReader.Item("TEMPLLN")
                            btnDept6.AccessibleName = myReader.Item("IDENTIFIER")

                            If myReader.Item("BUTTONCOL") <> "" Then btnDept6.BackColor = Color.FromArgb(myReader.Item("BUTTONCOL"))

                        End If

                    Case 7

                        If myReader.Item("DEPC") <> "" Then

                            btnDept7.Visible = True
                            btnDept7.Text = myReader.Item("DNAME")
                            btnDept7.Tag = myReader.Item("DEPC")
                            btnDept7.AccessibleDescription = myReader.Item("TEMPLLN")
                            btnDept7.AccessibleName = myReader.Item("IDENTIFIER")

                            If myReader.Item("BUTTONCOL") <> "" Then btnDept7.BackColor = Color.FromArgb(myReader.Item("BUTTONCOL"))

                        End If

                    Case 8

                        If myReader.Item("DEPC") <> "" Then

                            btnDept8.Visible = True
                            btnDept8.Text = myReader.Item("DNAME")
                            btnDept8.Tag = myReader.Item("DEPC")
                            btnDept8.AccessibleDescription = myReader.Item("TEMPLLN")
                            btnDept8.AccessibleName = myReader.Item("IDENTIFIER")

                            If myReader.Item("BUTTONCOL") <> "" Then btnDept8.BackColor = Color.FromArgb(myReader.Item("BUTTONCOL"))

                        End If

                    Case 9

                        If myReader.Item("DEPC") <> "" Then

                            btnDept9.Visible = True
                            btnDept9.Text = myReader.Item("DNAME")
                            btnDept9.Tag = myReader.Item("DEPC")
                            btnDept9.AccessibleDescription = myReader.Item("TEMPLLN")
                            btnDept9.AccessibleName = myReader.Item("IDENTIFIER")

                            If myReader.Item("BUTTONCOL") <> "" Then btnDept9.BackColor = Color.FromArgb(myReader.Item("BUTTONCOL"))

                        End If

                    Case 10

                        If myReader.Item("DEPC") <> "" Then

                            btnDept10.Visible = True
                            btnDept10.Text = myReader.Item("DNAME")
                            btnDept10.Tag = myReader.Item("DEPC")
                            btnDept10.AccessibleDescription = myReader.Item("TEMPLLN")
                            btnDept10.AccessibleName = myReader.Item("IDENTIFIER")

                            If myReader.Item("BUTTONCOL") <> "" Then btnDept10.BackColor = Color.FromArgb(myReader.Item("BUTTONCOL"))

                        End If

                    ' Slot 11 follows the same steps. Only the target button changes from case to
                    ' case.
                    Case 11

                        If myReader.Item("DEPC") <> "" Then

                            btnDept11.Visible = True
                            btnDept11.Text = myReader.Item("DNAME")
                            btnDept11.Tag = myReader.Item("DEPC")
                            btnDept11.AccessibleDescription = myReader.Item("TEMPLLN")
                            btnDept11.AccessibleName = myReader.Item("IDENTIFIER")

                            If myReader.Item("BUTTONCOL") <> "" Then btnDept11.BackColor = Color.FromArgb(myReader.Item("BUTTONCOL"))

                        End If

                    Case 12

                        If myReader.Item("DEPC") <> "" Then

                            btnDept12.Visible = True
                            btnDept12.Text = myReader.Item("DNAME")
                            btnDept12.Tag = myReader.Item("DEPC")
                            btnDept12.AccessibleDescription = myReader.Item("TEMPLLN")
                            btnDept12.AccessibleName = myReader.Item("IDENTIFIER")

                            If myReader.Item("BUTTONCOL") <> "" Then btnDept12.BackColor = Color.FromArgb(myReader.Item("BUTTONCOL"))

                        End If

                    Case 13

                        If myReader.Item("DEPC") <> "" Then

                            btnDept13.Visible = True
                            btnDept13.Text = myReader.Item("DNAME")
                            btnDept13.Tag = myReader.Item("DEPC")
                            btnDept13.AccessibleDescription = myReader.Item("TEMPLLN")
                            btnDept13.AccessibleName = myReader.Item("IDENTIFIER")

                            If myReader.Item("BUTTONCOL") <> "" Then btnDept13.BackColor = Color.FromArgb(myReader.Item("BUTTONCOL"))

                        End If

                    Case 14

                        If myReader.Item("DEPC") <> "" Then

                            btnDept14.Visible = True
                            btnDept14.Text = myReader.Item("DNAME")
                            btnDept14.Tag = myReader.Item("DEPC")
                            btnDept14.AccessibleDescription = myReader.Item("TEMPLLN")
                            btnDept14.AccessibleName = myReader.Item("IDENTIFIER")

                            If myReader.Item("BUTTONCOL") <> "" Then btnDept14.BackColor = Color.FromArgb(myReader.Item("BUTTONCOL"))

                        End If

                    Case 15

                        If myReader.Item("DEPC") <> "" Then

                            btnDept15.Visible = True
                            btnDept15.Text = myReader.Item("DNAME")
                            btnDept15.Tag = myReader.Item("DEPC")
                            btnDept15.AccessibleDescription = myReader.Item("TEMPLLN")
                            btnDept15.AccessibleName = myReader.Item("IDENTIFIER")

                            If myReader.Item("BUTTONCOL") <> "" Then btnDept15.BackColor = Color.FromArgb(myReader.Item("BUTTONCOL"))

                        End If

                    Case 16

                        If myReader.Item("DEPC") <> "" Then

                            btnDept16.Visible = True
                            btnDept16.Text = myReader.Item("DNAME")
                            btnDept16.Tag = myReader.Item("DEPC")
                            btnDept16.AccessibleDescription = myReader.Item("TEMPLLN")
                            btnDept16.AccessibleName = myReader.Item("IDENTIFIER")

                            If myReader.Item("BUTTONCOL") <> "" Then btnDept16.BackColor = Color.FromArgb(myReader.Item("BUTTONCOL"))

                        End If

                    Case 17

                        If myReader.Item("DEPC") <> "" Then

                            btnDept17.Visible = True
                            btnDept17.Text = myReader.Item("DNAME")
                            btnDept17.Tag = myReader.Item("DEPC")
                            btnDept17.AccessibleDescription = myReader.Item("TEMPLLN")
                            btnDept17.AccessibleName = myReader.Item("IDENTIFIER")

                            If myReader.Item("BUTTONCOL") <> "" Then btnDept17.BackColor = Color.FromArgb(myReader.Item("BUTTONCOL"))

                        End If

                    Case 18

                        If myReader.Item("DEPC") <> "" Then

                            btnDept18.Visible = True
                            btnDept18.Text = myReader.Item("DNAME")
                            btnDept18.Tag = myReader.Item("DEPC")
                            btnDept18.AccessibleDescription = myReader.Item("TEMPLLN")
                            btnDept18.AccessibleName = myReader.Item("IDENTIFIER")

                            If myReader.Item("BUTTONCOL") <> "" Then btnDept18.BackColor = Color.FromArgb(myReader.Item("BUTTONCOL"))

                        End If

                    Case 19

                        If myReader.Item("DEPC") <> "" Then

                            btnDept19.Visible = True
                            btnDept19.Text = myReader.Item("DNAME")
                            btnDept19.Tag = myReader.Item("DEPC")
                            btnDept19.AccessibleDescription = myReader.Item("TEMPLLN")
                            btnDept19.AccessibleName = myReader.Item("IDENTIFIER")

                            If myReader.Item("BUTTONCOL") <> "" Then btnDept19.BackColor = Color.FromArgb(myReader.Item("BUTTONCOL"))

                        End If

                    Case 20

                        If myReader.Item("DEPC") <> "" Then

                            btnDept20.Visible = True
                            btnDept20.Text = myReader.Item("DNAME")
                            btnDept20.Tag = myReader.Item("DEPC")
                            btnDept20.AccessibleDescription = myReader.Item("TEMPLLN")
                            btnDept20.AccessibleName = myReader.Item("IDENTIFIER")

                            If myReader.Item("BUTTONCOL") <> "" Then btnDept20.BackColor = Color.FromArgb(myReader.Item("BUTTONCOL"))

                        End If

                    Case 21

                        If myReader.Item("DEPC") <> "" Then

                            btnDept21.Visible = True
                            btnDept21.Text = myReader.Item("DNAME")
                            btnDept21.Tag = myReader.Item("DEPC")
                            btnDept21.AccessibleDescription = myReader.Item("TEMPLLN")
                            btnDept21.AccessibleName = myReader.Item("IDENTIFIER")

                            If myReader.Item("BUTTONCOL") <> "" Then btnDept21.BackColor = Color.FromArgb(myReader.Item("BUTTONCOL"))

                        End If

                    Case 22

                        If myReader.Item("DEPC") <> "" Then

                            btnDept22.Visible = True
                            btnDept22.Text = myReader.Item("DNAME")
                            btnDept22.Tag = myReader.Item("DEPC")
                            btnDept22.AccessibleDescription = myReader.Item("TEMPLLN")
                            btnDept22.AccessibleName = myReader.Item("IDENTIFIER")

                            If myReader.Item("BUTTONCOL") <> "" Then btnDept22.BackColor = Color.FromArgb(myReader.Item("BUTTONCOL"))

                        End If

                    Case 23

                        If myReader.Item("DEPC") <> "" Then

                            btnDept23.Visible = True
                            btnDept23.Text = myReader.Item("DNAME")
                            btnDept23.Tag = myReader.Item("DEPC")
                            btnDept23.AccessibleDescription = myReader.Item("TEMPLLN")
                            btnDept23.AccessibleName = myReader.Item("IDENTIFIER")

                            If myReader.Item("BUTTONCOL") <> "" Then btnDept23.BackColor = Color.FromArgb(myReader.Item("BUTTONCOL"))

                        End If

                    ' Slot 24 is the last one with a button. Any later row never reaches this
                    ' Select because of the exit test above.
                    Case 24

                        If myReader.Item("DEPC") <> "" Then

                            btnDept24.Visible = True
                            btnDept24.Text = myReader.Item("DNAME")
                            btnDept24.Tag = myReader.Item("DEPC")
                            btnDept24.AccessibleDescription = myReader.Item("TEMPLLN")
                            btnDept24.AccessibleName = myReader.Item("IDENTIFIER")

                            If myReader.Item("BUTTONCOL") <> "" Then btnDept24.BackColor = Color.FromArgb(myReader.Item("BUTTONCOL"))

                        End If

                End Select

            Loop

            ' The reader has to be closed before the next command runs on mySQLconn, because a
            ' MySQL connection allows only one open data reader at a time.
            myReader.Close()

            ' KTN PRINTERS

            sPrevKtnPrinter = ""
            ' iArrayCounter is a class-level counter shared by both printer passes, so it is reset
            ' to zero before each one.
            iArrayCounter = 0
            ' ORDER BY puts equal printer names next to each other. That is what lets the loop
            ' below drop duplicates by checking only against the previous value.
            myPOSComm = New MySqlCommand("SELECT KTNPRINTER FROM SALESTEMPLDEPTHK WHERE CO = @CO ORDER BY KTNPRINTER", mySQLconn)
            ' Both printer queries filter by GlbConst.gsSYSCo, not by the POSTrans.sPOSCo value
            ' used for the button query.
            myPOSComm.Parameters.AddWithValue("@CO", GlbConst.gsSYSCo)
            myReader = myPOSComm.ExecuteReader

            Do While myReader.Read

                sKtnPrinter = myReader.Item("KTNPRINTER")

                ' The test runs after a row is read but before anything is stored. Once nine
                ' distinct printers fill rows 0 to 8, the next row read ends the loop.
                If iArrayCounter = 9 Then Exit Do

                ' Trace for sorted values K1, K1, K2: K1 differs from the starting empty string
                ' and goes into row 0, the second K1 matches and is skipped, and K2 goes into row
                ' 1, leaving the counter at 2. An empty printer name equals the starting value, so
                ' it is never stored.
                If sKtnPrinter <> sPrevKtnPrinter Then

                    sPrevKtnPrinter = sKtnPrinter
                    ' Only column 0 of each row is written here. Rows past the last distinct
                    ' printer keep their earlier contents.
                    aKtnPrinters(iArrayCounter, 0) = sKtnPrinter
                    iArrayCounter += 1

                End If

            Loop

            ' Closed for the same reason as before, so the pack printer command can open its own
            ' reader.
            myReader.Close()

            ' PACK PRINTERS

            sPrevPkgPrinter = ""
            ' Starts the pack printer list at row 0 again, independent of how many kitchen
            ' printers were found.
            iArrayCounter = 0
            ' Same sort-and-skip method as the kitchen printers, applied to PACKPRINTER.
            myPOSComm = New MySqlCommand("SELECT PACKPRINTER FROM SALESTEMPLDEPTHK WHERE CO = @CO ORDER BY PACKPRINTER", mySQLconn)
            myPOSComm.Parameters.AddWithValue("@CO", GlbConst.gsSYSCo)
            myReader = myPOSComm.ExecuteReader

            Do While myReader.Read

                sPkgPrinter = myReader.Item("PACKPRINTER")

                ' Caps the pack printer list at nine entries, in rows 0 to 8, the same as the
                ' kitchen list.
                If iArrayCounter = 9 Then Exit Do

                ' Consecutive equal names are skipped, so each distinct non-empty pack printer is
                ' stored once, in sorted order.
                If sPkgPrinter <> sPrevPkgPrinter Then

                    sPrevPkgPrinter = sPkgPrinter
                    aPkgPrinters(iArrayCounter, 0) = sPkgPrinter
                    iArrayCounter += 1

                End If

            Loop

            ' Closing here leaves mySQLconn free for whatever command the caller runs next.
            myReader.Close()

            ' Only reached after all three passes have completed without an exception.
            Return True

        Catch ex As Exception

            ' The reader may already be closed, for example when the failure happened while
            ' running the next command, so it is closed only if it is still open.
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()

            MessageBox.Show("Error: " & ex.Message)

            ' Closing the form means a database failure during setup does not leave the till with
            ' half-configured buttons. The caller still gets False back after this call.
            Me.Close()

        End Try

    End Function

End Class
