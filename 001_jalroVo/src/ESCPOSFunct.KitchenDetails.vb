' Builds kitchen order slips for one kitchen printer by writing ESC/POS text and control codes to
' a stream. Both functions print the same header, then scan the sale grid for rows coloured light
' green. Each such row's department is looked up in POSTrans.aKtnPrnterDept, and the row is
' printed only when that department maps to PrinterName. The standard form prints larger text, the
' date and a footer. Form1 prints the same data at normal size with no footer, then cuts the
' paper.
Option Explicit On

Imports System
Imports System.Data.SqlClient
Imports DPUruNet


Partial Public Class ESCPOSFunct

    ''' <summary>
    ''' Returns True once the slip is written, or False (Nothing as a Boolean) after an exception is
    ''' shown to the user. Lines are written only to StrmWrter, so the caller must send the stream
    ''' to the printer.
    ''' </summary>
    Private Function PrintKitchenDetailsStandardForm(ByVal StrmWrter As IO.StreamWriter, _
                                             ByVal POSTrans As POSFunct, _
                                             ByVal grdSale As Windows.Forms.DataGridView, _
                                             ByVal PrinterName As String) As Boolean
        Try
            'HEADER
            StrmWrter.WriteLine(EscCmd & Chr(64) & EscCmd & Chr(33) & Chr(24) & POSTrans.sTakeAwayEatIn & EscCmd & Chr(33) & Chr(0) & vbLf)
            StrmWrter.WriteLine("")
            ' The date comes from the transaction but the time is taken from the clock when the
            ' slip is printed.
            StrmWrter.WriteLine(Format(POSTrans.dTransDate, "dd MMMM, yyyy") & Space(3) & Format(Now, "h:mm tt"))
            StrmWrter.WriteLine(EscCmd & "E" & Chr(1) & "TRANS NO: " & POSTrans.sTransNo & EscCmd & Chr(33) & Chr(0))
            StrmWrter.WriteLine("")
            ' Telephone orders show the account name and reference. Every other sale labels the
            ' account name as the table.
            If POSTrans.sDebRetReason = "TELORDFC" Then
                StrmWrter.WriteLine(EscCmd & "E" & Chr(1) & "TEL ORDER : " & POSTrans.sDebAccName & EscCmd & Chr(33) & Chr(0))
                StrmWrter.WriteLine(EscCmd & "E" & Chr(1) & "REF       : " & POSTrans.sDebRef & EscCmd & Chr(33) & Chr(0))
            Else
                StrmWrter.WriteLine(EscCmd & "E" & Chr(1) & "TABLE     : " & POSTrans.sDebAccName & EscCmd & Chr(33) & Chr(0))
            End If
            If POSTrans.sDebRef2 <> "" Then
                StrmWrter.WriteLine(EscCmd & "E" & Chr(1) & "ORDER: " & POSTrans.sDebRef2 & EscCmd & Chr(33) & Chr(0))
            End If
            StrmWrter.WriteLine("")
            If POSTrans.sRepCode <> "" Then
                StrmWrter.WriteLine(EscCmd & Chr(64) & EscCmd & Chr(33) & Chr(24) & "STAFF:     " & POSTrans.sRepName & EscCmd & Chr(33) & Chr(0))
            End If
            StrmWrter.WriteLine("------------------------------------------")
            StrmWrter.WriteLine("DESCRIPTION                            QTY")
            StrmWrter.WriteLine("------------------------------------------")
            'LINE DETAILS
            Dim iRow As Integer = 0
            Dim sDepc As String = ""
            Dim sCode As String
            Dim sQty As String
            Dim sDescr1 As String
            Dim sDescr2 As String
            Dim sPrinter As String
            Dim aStrings As String = ""
            sCode = ""
            sPrinter = ""

            ' Rows whose selection colour is not light green are skipped entirely. They do not
            ' even update the remembered department used for notes.
            For iRow = 0 To grdSale.RowCount - 1
                If grdSale.Rows(iRow).DefaultCellStyle.SelectionBackColor = Color.LightGreen Then
                    sCode = grdSale.Item("CODE", iRow).Value.ToString
                    sDepc = grdSale.Item("DEPC", iRow).Value.ToString
                    sDescr1 = grdSale.Item("DESCR1", iRow).Value.ToString
                    sDescr2 = grdSale.Item("DESCR2", iRow).Value.ToString
                    sQty = Format(grdSale.Item("QTY", iRow).Value, "0")
                    'if notes code and previous depc is <> "" then use previous depc
                    If sCode >= "NOTES0" And sCode <= "NOTES99" And aStrings <> "" Then
                        sDepc = aStrings
                    End If
                    ' Remembers this row's department, after any notes override, for the next
                    ' notes row.
                    aStrings = sDepc
                    sPrinter = ""
                    Dim iDep As Single
                    ' Linear search where column 0 holds the department and column 1 the printer
                    ' name, and the first match wins. If no department matches, sPrinter stays
                    ' empty, so the row prints only when PrinterName is also empty.
                    For iDep = 0 To POSTrans.aKtnPrnterDept.GetUpperBound(0)
                        If sDepc = POSTrans.aKtnPrnterDept(iDep, 0) Then
                            sPrinter = POSTrans.aKtnPrnterDept(iDep, 1)
                            Exit For
                        End If
                    Next iDep
                    If PrinterName = sPrinter Then
                        ' Class-level flag recording that at least one item was routed to this
                        ' printer.
                        bKitchenDeptItems = True

                        ' Called before truncation, so it receives the full description.
                        LineSaleDetailsForm2(sQty, sDescr1, 0, "", sCode)
                        ' The description is cut to 34 characters and padded to 35, so the
                        ' quantity always starts in column 36. For example, "CHIPS" gets 30 spaces
                        ' and is followed by "2".
                        sDescr1 = Left(sDescr1, 34).Trim
                        Dim iLen As Byte = Len(sDescr1)
                        sDescr1 = sDescr1 & Space(35 - iLen)
                        StrmWrter.WriteLine(EscCmd & Chr(64) & EscCmd & Chr(33) & Chr(24) & sDescr1 & sQty & EscCmd & Chr(33) & Chr(0))
                        If sDescr2 <> "" Then
                            StrmWrter.WriteLine(EscCmd & Chr(64) & EscCmd & Chr(33) & Chr(24) & sDescr2 & EscCmd & Chr(33) & Chr(0))
                        End If
                        StrmWrter.WriteLine(".........................................")
                    End If
                    sPrinter = ""
                End If
            Next iRow
            StrmWrter.WriteLine("")
            StrmWrter.WriteLine("")
            StrmWrter.WriteLine(EscCmd & Chr(64) & EscCmd & Chr(33) & Chr(24) & "     ORDER NO : " & POSTrans.sTransNo & EscCmd & Chr(33) & Chr(0) & vbLf)
            StrmWrter.WriteLine("")
            StrmWrter.WriteLine(EscCmd & Chr(64) & EscCmd & Chr(77) & Chr(1) & "Software: www.galledex.example" & EscCmd & Chr(33) & Chr(0))
            iSlipLines = 0
            ' iSlipLines is reset to 0 and the loop runs while it is at most 2, so exactly three
            ' blank lines feed the slip past the cutter.
            Do
                StrmWrter.WriteLine("")
                iSlipLines += 1
            Loop While iSlipLines <= 2
            ' GS V is the ESC/POS paper-cut command that ends the slip.
            StrmWrter.WriteLine(Chr(29) & "VB")
            Return True
        Catch ex As Exception
            ' Any failure, such as a missing grid column or a null cell value in a ToString call,
            ' lands here. The slip is left partly written.
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, 8000)
        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' Same selection and routing as the standard form, but the staff line and items print at
    ''' normal size. The date, footer and feed lines are left out.
    ''' </summary>
    Private Function PrintKitchenDetailsForm1(ByVal StrmWrter As IO.StreamWriter, _
                                             ByVal POSTrans As POSFunct, _
                                             ByVal grdSale As Windows.Forms.DataGridView, _
                                             ByVal PrinterName As String) As Boolean
        Try
            StrmWrter.WriteLine(EscCmd & Chr(64) & EscCmd & Chr(33) & Chr(24) & POSTrans.sTakeAwayEatIn & EscCmd & Chr(33) & Chr(0) & vbLf)
            StrmWrter.WriteLine("")
            If POSTrans.sDebRetReason = "TELORDFC" Then
                StrmWrter.WriteLine(EscCmd & "E" & Chr(1) & "TEL ORDER : " & POSTrans.sDebAccName & EscCmd & Chr(33) & Chr(0))
                StrmWrter.WriteLine(EscCmd & "E" & Chr(1) & "REF       : " & POSTrans.sDebRef & EscCmd & Chr(33) & Chr(0))
            Else
                StrmWrter.WriteLine(EscCmd & "E" & Chr(1) & "TABLE     : " & POSTrans.sDebAccName & EscCmd & Chr(33) & Chr(0))
            End If
            If POSTrans.sDebRef2 <> "" Then
                StrmWrter.WriteLine(EscCmd & "E" & Chr(1) & "ORDER: " & POSTrans.sDebRef2 & EscCmd & Chr(33) & Chr(0))
            End If
            StrmWrter.WriteLine("")
            If POSTrans.sRepCode <> "" Then
                StrmWrter.WriteLine("STAFF:     " & POSTrans.sRepName)
            End If
            StrmWrter.WriteLine("------------------------------------------")
            StrmWrter.WriteLine("DESCRIPTION                            QTY")
            StrmWrter.WriteLine("------------------------------------------")
            'LINE DETAILS
            Dim iRow As Integer = 0
            Dim sDepc As String = ""
            Dim sCode As String
            Dim sQty As String
            Dim sDescr1 As String
            Dim sDescr2 As String
            Dim sPrinter As String
            Dim aStrings As String = ""
            sCode = ""
            sPrinter = ""

            For iRow = 0 To grdSale.RowCount - 1
                If grdSale.Rows(iRow).DefaultCellStyle.SelectionBackColor = Color.LightGreen Then
                    sCode = grdSale.Item("CODE", iRow).Value.ToString
                    sDepc = grdSale.Item("DEPC", iRow).Value.ToString
                    sDescr1 = grdSale.Item("DESCR1", iRow).Value.ToString
                    sDescr2 = grdSale.Item("DESCR2", iRow).Value.ToString
                    sQty = Format(grdSale.Item("QTY", iRow).Value, "0")
                    'if notes code and previous depc is <> "" then use previous depc
                    If sCode >= "NOTES0" And sCode <= "NOTES99" And aStrings <> "" Then
                        sDepc = aStrings
                    End If
                    aStrings = sDepc
                    sPrinter = ""
                    Dim iDep As Single
                    For iDep = 0 To POSTrans.aKtnPrnterDept.GetUpperBound(0)
                        If sDepc = POSTrans.aKtnPrnterDept(iDep, 0) Then
                            sPrinter = POSTrans.aKtnPrnterDept(iDep, 1)
                            Exit For
                        End If
                    Next iDep
                    If PrinterName = sPrinter Then
                        bKitchenDeptItems = True

                        LineSaleDetailsForm2(sQty, sDescr1, 0, "", sCode)
                        sDescr1 = Left(sDescr1, 34).Trim
                        Dim iLen As Byte = Len(sDescr1)
                        sDescr1 = sDescr1 & Space(35 - iLen)
                        ' Normal-width text, so the padded 35-character description keeps the
                        ' quantity under the QTY heading.
                        StrmWrter.WriteLine(sDescr1 & sQty)
                        If sDescr2 <> "" Then
                            StrmWrter.WriteLine(sDescr2)
                        End If
                        StrmWrter.WriteLine(".........................................")
                    End If
                    sPrinter = ""
                End If
            Next iRow
            StrmWrter.WriteLine("     ORDER NO : " & POSTrans.sTransNo)
            ' The cut follows the order number directly with no feed lines, unlike the standard
            ' form.
            StrmWrter.WriteLine(Chr(29) & "VB")
            Return True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, 8000)
        End Try
        ' Reached only after the catch block, and returns False.
        Return Nothing
    End Function

End Class
