' Prints one label for each unit of each main item in a sale's grid. The user's label printer,
' stored darkness line and default format come from the user table, and the user's X/Y offsets for
' that format come from the user-label table. The label text is then written as printer command
' lines through the writer that ESCPOSFunct.SendSlip hands to the label routine. Both lookups
' reuse the connection, command and reader fields and fill the printer, format, darkness and
' offset fields the label writer reads, so LabelPrinter runs them first.
Imports System.IO
Imports MySql.Data.MySqlClient

Public Class LabelFunct

    Dim mySQLconn As New MySqlConnection
    Dim mySQLdtRead As MySqlDataReader

    Dim mySQLCmd As New MySqlCommand
    Dim bError As Boolean
    ''' <summary>
    ''' X and Y offsets for the user's label format. When no offset row exists they keep their
    ''' values from earlier calls on this instance, which start at zero.
    ''' </summary>
    Dim iXAdj, iYAdj As Integer

    Dim myFunct As New GlbFunct
    Dim sLabelPrinter, sLabelFormat, sLabelDarkness As String

    ''' <summary>
    ''' Fills the three ByRef outputs from the user's row and returns True. With no row it warns and
    ''' leaves by Exit Function, so the result is the Boolean default False, as it is after a caught
    ''' error. If several rows match, the last row read wins.
    ''' </summary>
    Public Function UserLabelParam(SysCo As String, UserCode As String, ByRef Printer As String, ByRef LabelFormat As String, ByRef LabelDarkness As String) As Boolean
        Try


            mySQLconn = New MySqlConnection(gsmySQLConnectString)
            mySQLconn.Open()

            mySQLCmd = New MySqlCommand("SELECT LABELPRINTER,DEFLBLFORM,LBLDARKNESS FROM USERM WHERE USERC = @USERC ", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@USERC", UserCode)

            mySQLdtRead = mySQLCmd.ExecuteReader()
            If mySQLdtRead.HasRows = False Then
                clsTopMostMessageBox.Show("User profile has been deleted !!! Please contact the system administrator !!!", "USER MASTER FILE", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                mySQLdtRead.Close()
                mySQLconn.Close()
                Exit Function
            End If

            While mySQLdtRead.Read
                With mySQLdtRead
                    Printer = .Item("LABELPRINTER")
                    LabelFormat = .Item("DEFLBLFORM")
                    LabelDarkness = .Item("LBLDARKNESS")
                End With
            End While

            mySQLdtRead.Close()
            mySQLconn.Close()

            Return True

        Catch ex As Exception
            ' The reader is still Nothing if the failure came before ExecuteReader.
            If mySQLdtRead IsNot Nothing Then mySQLdtRead.Close()
            mySQLconn.Close()
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            bError = True
        End Try
    End Function

    ''' <summary>
    ''' An order's labels: loads the user's label printer, format and darkness and the user's X/Y
    ''' adjustments of that format, and sends the labels of the sale's grid to the label printer.
    ''' </summary>
    Public Function LabelPrinter(ByVal POSTrans As POSFunct, ByVal grdTrans As DataGridView) As Boolean
        ' Because of OrElse, the offsets are looked up only after the user's parameters load, and
        ' that lookup uses the format just read into sLabelFormat.
        If UserLabelParam(gsSYSCo, gsUserCode, sLabelPrinter, sLabelFormat, sLabelDarkness) = False OrElse UserLabellingExceptions(gsUserCode, sLabelFormat, iXAdj, iYAdj) = False Then Return False
        ' The lambda lets SendSlip pass in its own writer, and this call returns whatever SendSlip
        ' returns.
        Return ESCPOSFunct.SendSlip(sLabelPrinter, Function(w) Label40x30OneToViewLabel(w, grdTrans, POSTrans))
    End Function

    ''' <summary>
    ''' Walks the grid in groups: a row whose IDENTIFIER is "M" starts a main item, and the rows
    ''' after it are its modifiers. Each group is printed once per unit of the main row's QTY.
    ''' Returns True when every row has been written, and False after a reported error.
    ''' </summary>
    Private Function Label40x30OneToViewLabel(StrmWrter As StreamWriter, grdTrans As DataGridView, ByVal POSTrans As POSFunct) As Boolean
        Dim sModifierDescr As String = ""
        Dim sKey As String
        Dim bLastItemMain As Boolean

        Dim dValues As Double
        Dim bPromotion As Boolean
        Dim iPromotion, iQty, iLine As Integer
        Dim iItemNo As Integer

        Dim iTotQty As Single

        Dim iGap As Integer = 80  'If Length <48 else if label size is 40mm then 80 
        Dim sBarCodeStr As String
        Dim iBarCodeLine As Integer = 0
        Dim iLineCount As Integer = 0
        Dim iLabelsrint As Single

        'count line item qty
        For iLine = 0 To grdTrans.RowCount - 1
            If grdTrans("IDENTIFIER", iLine).Value = "M" Then
                iTotQty += grdTrans("QTY", iLine).Value
            End If
        Next

        Try
            ' With the default 80 and offsets X -10, Y 5, the reference line is "R70,5"; negative
            ' results are clamped to 0.
            iGap = iGap + iXAdj
            iBarCodeLine = iBarCodeLine + iYAdj

            If iGap < 0 Then iGap = 0       'base
            If iBarCodeLine < 0 Then iBarCodeLine = 0

            sBarCodeStr = "R" & iGap.ToString & "," & iBarCodeLine.ToString

            iLine = 0
            For iLine = 0 To grdTrans.RowCount - 1
RepeatItem:
                ' The price is accumulated only on the first pass of a group, so repeated copies
                ' reuse dValues. A main row adds its NETTSELLINCL as is, while a modifier adds
                ' NETTSELLINCL times QTY formatted to two decimals.
                If bPromotion = False Then
                    If grdTrans("IDENTIFIER", iLine).Value = "M" Then
                        dValues = dValues + grdTrans("NETTSELLINCL", iLine).Value
                    Else
                        dValues = dValues + Format(grdTrans("NETTSELLINCL", iLine).Value * grdTrans("QTY", iLine).Value, "0.00")
                    End If
                End If

                If grdTrans("IDENTIFIER", iLine).Value = "M" Then
                    iItemNo = iLine
                    ' The description sits at y 48, and each modifier and the closing price line
                    ' move 23 further down.
                    iLineCount = 48
                    bLastItemMain = False
                    iLabelsrint = iLabelsrint + 1
                    If bPromotion = False Then
                        iQty = grdTrans("QTY", iLine).Value
                        iPromotion = 1
                    End If

                    ' Each main item starts a fresh label: the buffer clear, label size, reference
                    ' point, speed, stored darkness line and print direction are all sent again.
                    StrmWrter.WriteLine("")
                    StrmWrter.WriteLine("N")
                    StrmWrter.WriteLine("Q240,24+0")

                    StrmWrter.WriteLine(sBarCodeStr)

                    StrmWrter.WriteLine("S4")
                    StrmWrter.WriteLine(sLabelDarkness)
                    StrmWrter.WriteLine("ZB")

                    StrmWrter.WriteLine("A185,02,0,2,1,1,N,""#: " & POSTrans.sTransNo & Space(5) & iLabelsrint & " Of " & iTotQty & """")
                    ' The account name is printed at y 25 only for this return-reason code.
                    If POSTrans.sDebRetReason = "TELORDFC" Then
                        StrmWrter.WriteLine("A185,25,0,2,1,1,N,""" & Trim(Left(POSTrans.sDebAccName, 24)) & """")
                    End If
                    StrmWrter.WriteLine("A185,48,0,2,1,1,N,""" & Trim(Left(grdTrans("DESCR1", iLine).Value, 24)) & """")
                Else
                    iLineCount = iLineCount + 23

                    sKey = iLineCount.ToString
                    ' Cut to 22 characters so the padding up to column 22 is never negative. For
                    ' example, a 12-character modifier with QTY 2 gets 10 spaces, then "x2".
                    sModifierDescr = Trim(Left(grdTrans("DESCR1", iLine).Value, 22))

                    'check if modifier has value.
                    If grdTrans("QTY", iLine).Value = 0 Then
                        StrmWrter.WriteLine("A185," & sKey & ",0,2,1,1,N,""" & sModifierDescr & """")
                    Else
                        StrmWrter.WriteLine("A185," & sKey & ",0,2,1,1,N,""" & sModifierDescr & Space(22 - Len(sModifierDescr)) & "x" & grdTrans("QTY", iLine).Value & """")
                    End If
                End If

                ' A group ends when the next row is a main item or when the grid ends.
                If iLine < grdTrans.RowCount - 1 Then
                    If grdTrans("IDENTIFIER", iLine + 1).Value = "M" Then
                        bLastItemMain = True
                    End If
                Else
                    bLastItemMain = True
                End If

                If bLastItemMain Then
                    iLineCount = iLineCount + 23
                    sKey = iLineCount.ToString
                    StrmWrter.WriteLine("A185," & sKey & ",0,2,1,1,N,""" & Trim(Format(dValues, "0.00")) & """")

                    StrmWrter.WriteLine("P" & Trim("1"))


                    ' iPromotion counts the copies printed. With QTY 3 the group prints on passes
                    ' 1, 2 and 3, after which the total is reset for the next group.
                    If iPromotion < iQty Then
                        iPromotion = iPromotion + 1
                        bPromotion = True
                    Else
                        bPromotion = False
                        dValues = 0
                    End If

                End If

                bLastItemMain = False

                ' Setting the loop variable back to the main row and jumping to RepeatItem
                ' reprints the whole group without letting Next advance.
                If bPromotion = True Then
                    iLine = iItemNo
                    GoTo RepeatItem
                End If
            Next
            Return True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error:   " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            bError = True
        End Try
    End Function

    ''' <summary>
    ''' Reads the user's X/Y offsets for one label format. Returns True even when no row matches,
    ''' leaving the ByRef values unchanged; after a caught error the result is the default False.
    ''' </summary>
    Public Function UserLabellingExceptions(ByVal UserCode As String, ByVal Label As String, ByRef XAdj As Integer, ByRef YAdj As Integer) As Boolean
        Try
            mySQLconn = New MySqlConnection(gsmySQLConnectString)
            mySQLconn.Open()

            mySQLCmd = New MySqlCommand("SELECT LABEL,XADJ,YADJ FROM USERLABELM WHERE USERC = @USERC AND LABEL = @LABEL", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@USERC", UserCode)
            mySQLCmd.Parameters.AddWithValue("@LABEL", Label)

            mySQLdtRead = mySQLCmd.ExecuteReader()

            While mySQLdtRead.Read
                With mySQLdtRead
                    XAdj = .Item("XADJ")
                    YAdj = .Item("YADJ")
                End With
            End While

            mySQLdtRead.Close()
            mySQLconn.Close()

            Return True

        Catch ex As Exception
            If mySQLdtRead IsNot Nothing Then mySQLdtRead.Close()
            mySQLconn.Close()
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try
    End Function

End Class
