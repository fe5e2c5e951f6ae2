' Reads and updates MySQL rows for the SalesJournal class, passing results back through ByRef
' arguments and a Boolean result. GetGroupRecord expands one group's Admin flag string into dozens
' of "Y"/"N" outputs. TryUpdateStatus checks a record-status row and marks it "Locked". LoadRecord
' copies one item's fields by code. Each method opens its own connection from
' AppConfig.ConnectionString, runs a parameterised query, shows a timed message for not-found or
' failure cases, and returns False in those cases. GetGroupRecord and LoadRecord both use the
' shared _connection, _command and _reader fields, and TryUpdateStatus also assigns _command, so
' these calls should not overlap on one instance.
Imports MySql.Data.MySqlClient

Partial Public NotInheritable Class SalesJournal


    ''' <summary>
    ''' Looks up one tblgroups row by strGroup and sets each flag output to exactly "Y" or "N" from
    ''' one character position of its Admin column. It returns True after reading, or False when no
    ''' row matches or an exception is caught.
    ''' </summary>
    Public Function GetGroupRecord(ByVal strGroups As String, ByVal strGroup As String, ByRef strCheckList As String, ByRef strPettyCash As String, ByRef strCashDiscrep As String, ByRef strOpeningBal As String,
                                    ByRef strBankDepositCloseOut As String, ByRef strWorkAreaCategory As String, ByRef strWorkAreaSubCategory As String, ByRef strBookType As String,
                                    ByRef strAdmin As String, ByRef strSuper As String, ByRef strPricing As String, ByRef strOverrides As String,
                                    ByRef strDeletes As String, ByRef strAccessRights As String, ByRef strLoyaltyCard As String, ByRef strEndofDay As String, ByRef strTillStart As String, ByRef strTillClosure As String,
                                    ByRef strEODAccess As String, ByRef strGRN As String, ByRef strMenuItemBOM As String, ByRef strPayment As String, ByRef strDiscount As String,
                                    ByRef strBankDepositOutDet As String, ByRef strDiscountTypes As String, ByRef strTransfer As String, ByRef strPayOutDet As String, ByRef strSupplier As String,
                                    ByRef strMenuItemCategory As String, ByRef strMenuItem As String, ByRef strTillSetup As String, ByRef strDynamicMenuDesign As String, ByRef strMenuPriceLevel As String, ByRef strChefGroup As String, ByRef strChefAccess As String, ByRef strTableSetup As String,
                                    ByRef strItemSerialNo As String, ByRef strEmployee As String, ByRef strAccountGrouping As String, ByRef strChartofAccounts As String, ByRef strTaxTypes As String, ByRef strPaymentMethod As String, ByRef strLoyaltyCardType As String,
                                    ByRef strUnitMeasure As String, ByRef strMinContainer As String, ByRef strCreationAccess As String, ByRef strLoyaltyCardIssuing As String, ByRef strLoyaltyCardRedemption As String, ByRef strLoyaltyCardRedeemOption As String, ByRef strDiscountGroup As String,
                                    ByRef strAssignDiscount As String, ByRef strLoyalCardGroup As String, ByRef strLoyalCardLevel As String, ByRef strLoyalCardType As String, ByRef strAutoNotification As String, ByRef strGrnApprovalLimit As String, ByRef strPettyCashApprovalLimit As String, ByRef strTranApprovalLimit As String,
                                    ByRef strBankDepositApprovalLimit As String, ByRef strActive As String) As Boolean

        Try

            ' The new connection goes into the shared _connection field, replacing whatever an
            ' earlier call left there, which is why the Catch path closes it through
            ' CloseReaderAndConnection rather than a local variable.
            _connection = New MySqlConnection(AppConfig.ConnectionString)

            _connection.Open()
            _command = New MySqlCommand("SELECT * FROM tblgroups WHERE `Group` = @Group;", _connection)
            _command.Parameters.AddWithValue("@Group", strGroup)

            _reader = _command.ExecuteReader
            ' HasRows is checked before any flag is touched, so a missing group returns False with
            ' every ByRef flag still holding the value the caller passed in.
            If _reader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("The record has been moved or deleted from another location by another user.", "Record Not Found", MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000.0F)
                _reader.Close()
                _connection.Close()
                Return False
            End If

            ' If several rows share the same Group value, each row overwrites all the flags in
            ' turn, so the values from the last row read are the ones returned.
            Do While _reader.Read
                With _reader
                    ' Mid is 1-based and returns an empty string when the position lies past the
                    ' end of Admin, so a short string yields "N" for every later flag. For
                    ' example, Admin "YNY" gives strAdmin "Y", strSuper "N", strPricing "Y" and
                    ' "N" from position 4 onward. A DBNull Admin cannot convert to String and goes
                    ' to the Catch block.
                    If Mid(!Admin, 1, 1) = "Y" Then
                        strAdmin = "Y"
                    Else
                        strAdmin = "N"
                    End If
                    If Mid(!Admin, 2, 1) = "Y" Then
                        strSuper = "Y"
                    Else
                        strSuper = "N"
                    End If
                    If Mid(!Admin, 3, 1) = "Y" Then
                        strPricing = "Y"
                    Else
                        strPricing = "N"
                    End If
                    If Mid(!Admin, 4, 1) = "Y" Then
                        strOverrides = "Y"
                    Else
                        strOverrides = "N"
                    End If
                    If Mid(!Admin, 5, 1) = "Y" Then
                        strDeletes = "Y"
                    Else
                        strDeletes = "N"
                    End If
                    If Mid(!Admin, 6, 1) = "Y" Then
                        strAccessRights = "Y"
                    Else
                        strAccessRights = "N"
                    End If
                    If Mid(!Admin, 7, 1) = "Y" Then
                        strLoyaltyCard = "Y"
                    Else
                        strLoyaltyCard = "N"
                    End If
                    If Mid(!Admin, 8, 1) = "Y" Then
                        strEndofDay = "Y"
                    Else
                        strEndofDay = "N"
                    End If
                    If Mid(!Admin, 9, 1) = "Y" Then
                        strTillStart = "Y"
                    Else
                        strTillStart = "N"
                    End If
                    If Mid(!Admin, 10, 1) = "Y" Then
                        strTillClosure = "Y"
                    Else
                        strTillClosure = "N"
                    End If
                    If Mid(!Admin, 11, 1) = "Y" Then
                        strEODAccess = "Y"
                    Else
                        strEODAccess = "N"
                    End If
                    If Mid(!Admin, 12, 1) = "Y" Then
                        strGRN = "Y"
                    Else
                        strGRN = "N"
                    End If
                    If Mid(!Admin, 13, 1) = "Y" Then
                        strMenuItemBOM = "Y"
                    Else
                        strMenuItemBOM = "N"
                    End If
                    If Mid(!Admin, 14, 1) = "Y" Then
                        strPayment = "Y"
                    Else
                        strPayment = "N"
                    End If
                    If Mid(!Admin, 15, 1) = "Y" Then
                        strDiscount = "Y"
                    Else
                        strDiscount = "N"
                    End If
                    If Mid(!Admin, 16, 1) = "Y" Then
                        strBankDepositOutDet = "Y"
                    Else
                        strBankDepositOutDet = "N"
                    End If
                    If Mid(!Admin, 17, 1) = "Y" Then
                        strTransfer = "Y"
                    Else
                        strTransfer = "N"
                    End If
                    If Mid(!Admin, 18, 1) = "Y" Then
                        strPayOutDet = "Y"
                    Else
                        strPayOutDet = "N"
                    End If
                    ' Positions do not follow the parameter order. Position 19 feeds strPettyCash,
                    ' and positions 20 to 23 feed strBookType, strCashDiscrep, strCheckList and
                    ' strOpeningBal, all declared near the start of the list. A new flag must be
                    ' matched by position, not by its place in the signature.
                    If Mid(!Admin, 19, 1) = "Y" Then
                        strPettyCash = "Y"
                    Else
                        strPettyCash = "N"
                    End If
                    If Mid(!Admin, 20, 1) = "Y" Then
                        strBookType = "Y"
                    Else
                        strBookType = "N"
                    End If
                    If Mid(!Admin, 21, 1) = "Y" Then
                        strCashDiscrep = "Y"
                    Else
                        strCashDiscrep = "N"
                    End If
                    If Mid(!Admin, 22, 1) = "Y" Then
                        strCheckList = "Y"
                    Else
                        strCheckList = "N"
                    End If
                    If Mid(!Admin, 23, 1) = "Y" Then
                        strOpeningBal = "Y"
                    Else
                        strOpeningBal = "N"
                    End If
                    If Mid(!Admin, 24, 1) = "Y" Then
                        strBankDepositCloseOut = "Y"
                    Else
                        strBankDepositCloseOut = "N"
                    End If
                    If Mid(!Admin, 25, 1) = "Y" Then
                        strWorkAreaCategory = "Y"
                    Else
                        strWorkAreaCategory = "N"
                    End If
                    If Mid(!Admin, 26, 1) = "Y" Then
                        strWorkAreaSubCategory = "Y"
                    Else
                        strWorkAreaSubCategory = "N"
                    End If
                    If Mid(!Admin, 27, 1) = "Y" Then
                        strSupplier = "Y"
                    Else
                        strSupplier = "N"
                    End If
                    If Mid(!Admin, 28, 1) = "Y" Then
                        strMenuItemCategory = "Y"
                    Else
                        strMenuItemCategory = "N"
                    End If
                    If Mid(!Admin, 29, 1) = "Y" Then
                        strMenuItem = "Y"
                    Else
                        strMenuItem = "N"
                    End If
                    If Mid(!Admin, 30, 1) = "Y" Then
                        strTillSetup = "Y"
                    Else
                        strTillSetup = "N"
                    End If
                    If Mid(!Admin, 31, 1) = "Y" Then
                        strDynamicMenuDesign = "Y"
                    Else
                        strDynamicMenuDesign = "N"
                    End If
                    If Mid(!Admin, 32, 1) = "Y" Then
                        strMenuPriceLevel = "Y"
                    Else
                        strMenuPriceLevel = "N"
                    End If
                    If Mid(!Admin, 33, 1) = "Y" Then
                        strChefGroup = "Y"
                    Else
                        strChefGroup = "N"
                    End If
                    If Mid(!Admin, 34, 1) = "Y" Then
                        strChefAccess = "Y"
                    Else
                        strChefAccess = "N"
                    End If
                    If Mid(!Admin, 35, 1) = "Y" Then
                        strTableSetup = "Y"
                    Else
                        strTableSetup = "N"
                    End If
                    If Mid(!Admin, 36, 1) = "Y" Then
                        strItemSerialNo = "Y"
                    Else
                        strItemSerialNo = "N"
                    End If
                    If Mid(!Admin, 37, 1) = "Y" Then
                        strEmployee = "Y"
                    Else
                        strEmployee = "N"
                    End If
                    If Mid(!Admin, 38, 1) = "Y" Then
                        strAccountGrouping = "Y"
                    Else
                        strAccountGrouping = "N"
                    End If
                    If Mid(!Admin, 39, 1) = "Y" Then
                        strChartofAccounts = "Y"
                    Else
                        strChartofAccounts = "N"
                    End If
                    If Mid(!Admin, 40, 1) = "Y" Then
                        strTaxTypes = "Y"
                    Else
                        strTaxTypes = "N"
                    End If
                    If Mid(!Admin, 41, 1) = "Y" Then
                        strDiscountTypes = "Y"
                    Else
                        strDiscountTypes = "N"
                    End If
                    If Mid(!Admin, 42, 1) = "Y" Then
                        strPaymentMethod = "Y"
                    Else
                        strPaymentMethod = "N"
                    End If
                    If Mid(!Admin, 43, 1) = "Y" Then
                        strLoyaltyCardType = "Y"
                    Else
                        strLoyaltyCardType = "N"
                    End If
                    ' Position 44 is not read; the mapping jumps from 43 to 45. Further on it also
                    ' skips 49, 51, 57 to 63, 65 to 69, 71 to 91 and 95 to 121, so those
                    ' characters of Admin produce no output here.
                    If Mid(!Admin, 45, 1) = "Y" Then
                        strUnitMeasure = "Y"
                    Else
                        strUnitMeasure = "N"
                    End If
                    If Mid(!Admin, 46, 1) = "Y" Then
                        strMinContainer = "Y"
                    Else
                        strMinContainer = "N"
                    End If
                    If Mid(!Admin, 47, 1) = "Y" Then
                        strCreationAccess = "Y"
                    Else
                        strCreationAccess = "N"
                    End If
                    If Mid(!Admin, 48, 1) = "Y" Then
                        strLoyaltyCardIssuing = "Y"
                    Else
                        strLoyaltyCardIssuing = "N"
                    End If
                    If Mid(!Admin, 50, 1) = "Y" Then
                        strLoyaltyCardRedemption = "Y"
                    Else
                        strLoyaltyCardRedemption = "N"
                    End If
                    If Mid(!Admin, 52, 1) = "Y" Then
                        strLoyaltyCardRedeemOption = "Y"
                    Else
                        strLoyaltyCardRedeemOption = "N"
                    End If
                    If Mid(!Admin, 53, 1) = "Y" Then
                        strDiscountGroup = "Y"
                    Else
                        strDiscountGroup = "N"
                    End If
                    If Mid(!Admin, 54, 1) = "Y" Then
                        strAssignDiscount = "Y"
                    Else
                        strAssignDiscount = "N"
                    End If
                    If Mid(!Admin, 55, 1) = "Y" Then
                        strLoyalCardGroup = "Y"
                    Else
                        strLoyalCardGroup = "N"
                    End If
                    If Mid(!Admin, 56, 1) = "Y" Then
                        strLoyalCardLevel = "Y"
                    Else
                        strLoyalCardLevel = "N"
                    End If
                    ' Position 64 follows straight after 56 here, so strLoyalCardType reads a
                    ' different character than strLoyaltyCardType, which uses position 43.
                    If Mid(!Admin, 64, 1) = "Y" Then
                        strLoyalCardType = "Y"
                    Else
                        strLoyalCardType = "N"
                    End If
                    If Mid(!Admin, 70, 1) = "Y" Then
                        strAutoNotification = "Y"
                    Else
                        strAutoNotification = "N"
                    End If
                    If Mid(!Admin, 92, 1) = "Y" Then
                        strGrnApprovalLimit = "Y"
                    Else
                        strGrnApprovalLimit = "N"
                    End If
                    If Mid(!Admin, 93, 1) = "Y" Then
                        strPettyCashApprovalLimit = "Y"
                    Else
                        strPettyCashApprovalLimit = "N"
                    End If
                    If Mid(!Admin, 94, 1) = "Y" Then
                        strTranApprovalLimit = "Y"
                    Else
                        strTranApprovalLimit = "N"
                    End If
                    If Mid(!Admin, 122, 1) = "Y" Then
                        strBankDepositApprovalLimit = "Y"
                    Else : strBankDepositApprovalLimit = "N"
                    End If
                    ' Position 123 is the highest one read, so Admin must be at least 123
                    ' characters long for strActive to come back "Y".
                    If Mid(!Admin, 123, 1) = "Y" Then
                        strActive = "Y"
                    Else
                        strActive = "N"
                    End If
                End With
            Loop
            ' On the success path the reader is closed before its connection. The not-found branch
            ' and the Catch block release them separately.
            _reader.Close()
            _connection.Close()
            Return True

        Catch ex As Exception
            ' Reached on any exception, such as a failed Open, a query error or a DBNull Admin.
            ' The function then reaches End Function without a Return and yields the default
            ' False, while flags assigned before the failure keep their new values.
            CloseReaderAndConnection()
            Try
                ' The Message of the object returned by Capture is the text shown, and Err.Number
                ' is appended to the caption.
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "GetGroupRecord", "ClsAccessRightsGroup", 744, String.Empty, String.Empty, String.Empty, -1L, False).Message,
                                "Error in ClsAccessRightsGroup. Error Number: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000.0F)
            Finally
                ' Being in Finally, this second Capture call runs whether or not showing the
                ' message box throws.
                AppErrorDiagnostics.Capture(ex, "GetGroupRecord", "ClsAccessRightsGroup", 746, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try

    End Function

    ''' <summary>
    ''' Works as a lock request for the tblrecordstatus row matching strCode and intNumber. It
    ''' returns True only if the row exists, no matching row is "Locked", and the conditional update
    ''' then changes at least one row. Its connection and reader are local, but the UPDATE goes
    ''' through the shared _command field.
    ''' </summary>
    Public Function TryUpdateStatus(ByVal strCode As String, ByVal intNumber As Integer) As Boolean
        Dim cmdCheck As New MySqlCommand
        ' Declared before Try so the Catch block can reach them. rdrCheck stays Nothing if the
        ' failure happens before ExecuteReader assigns it.
        Dim rdrCheck As MySqlDataReader
        Dim conCheck As New MySqlConnection

        Try

            conCheck = New MySqlConnection(AppConfig.ConnectionString)

            conCheck.Open()
            cmdCheck = New MySqlCommand("SELECT * FROM tblrecordstatus WHERE Code = @Code AND Number = @Number;", conCheck)
            cmdCheck.Parameters.AddWithValue("@Code", strCode)
            cmdCheck.Parameters.AddWithValue("@Number", intNumber)

            rdrCheck = cmdCheck.ExecuteReader
            ' A missing row is refused the same way as a locked one. The caller sees False and
            ' cannot tell the cases apart except by the message shown.
            If rdrCheck.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("The record could not be found.", "Record Status", MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000.0F)
                rdrCheck.Close()
                conCheck.Close()
                Return False
            End If

            ' Every matching row is checked, and a single row whose Status reads "Locked" is
            ' enough to close everything and refuse.
            Do While rdrCheck.Read
                If rdrCheck("Status") = "Locked" Then
                    TimedMessageBox.ShowTimedMessageBox("The record is currently locked by another user.", "Record Status", MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000.0F)
                    rdrCheck.Close()
                    conCheck.Close()
                    Return False
                End If
            Loop
            ' The reader has to be closed here because a MySqlConnection allows only one open data
            ' reader, and the UPDATE below runs on the same conCheck connection.
            rdrCheck.Close()

            ' The WHERE clause repeats the not-locked test inside the statement itself. If another
            ' session locks the row between the SELECT above and this UPDATE, no row changes and
            ' the count below reports zero, so two callers cannot both be told they hold the lock.
            _command = New MySqlCommand("UPDATE tblrecordstatus SET Status = 'Locked' WHERE Code = @Code AND Number = @Number AND (Status IS NULL OR Status <> 'Locked');", conCheck)
            _command.Parameters.AddWithValue("@Code", strCode)
            _command.Parameters.AddWithValue("@Number", intNumber)
            ' Zero affected rows means the row was locked or removed after the check. The failure
            ' is passed through CaptureFailure, its message is shown, and False is returned. A
            ' count above zero, including more than one, counts as success.
            If _command.ExecuteNonQuery = 0 Then
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure("The record status could not be updated.", "Update Failed", "TryUpdateStatus", "ClsAccessRightsGroup", 809).Message, "Update Failed", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000.0F)
                conCheck.Close()
                Return False
            End If

            ' Only the connection is closed here because the reader was already closed before the
            ' UPDATE.
            conCheck.Close()
            Return True

        Catch ex As Exception
            ' The Nothing check on rdrCheck matters because an exception from Open or
            ' ExecuteReader leaves it unassigned.
            If rdrCheck IsNot Nothing Then rdrCheck.Close()
            If conCheck IsNot Nothing Then conCheck.Close()
            Try
                ' As in GetGroupRecord, the error is shown and then captured again in Finally. The
                ' function then returns the default False, so a caller cannot tell an exception
                ' from a refused lock.
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "TryUpdateStatus", "ClsAccessRightsGroup", 822, String.Empty, String.Empty, String.Empty, -1L, False).Message,
                                "Error in ClsAccessRightsGroup. Error Number: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000.0F)
            Finally
                AppErrorDiagnostics.Capture(ex, "TryUpdateStatus", "ClsAccessRightsGroup", 824, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try

    End Function

    ''' <summary>
    ''' Loads one tblitems row by Code into the ByRef outputs and returns True. When no row matches,
    ''' the outputs are left as passed in and False is returned.
    ''' </summary>
    Public Function LoadRecord(ByVal strCode As String, ByRef strDescription As String, ByRef strCategory As String, ByRef intQuantity As Integer, ByRef dblPrice As Double, ByRef dblCost As Double, ByRef sngTaxRate As Single) As Boolean

        Try

            _connection = New MySqlConnection(AppConfig.ConnectionString)

            _connection.Open()
            _command = New MySqlCommand("SELECT * FROM tblitems WHERE Code = @Code;", _connection)
            _command.Parameters.AddWithValue("@Code", strCode)

            _reader = _command.ExecuteReader
            If _reader.HasRows = False Then
                ' The code is placed in the message so the user can see which lookup failed.
                TimedMessageBox.ShowTimedMessageBox("No record was found for code " & strCode & ".", "Record Not Found", MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000.0F)
                _reader.Close()
                _connection.Close()
                Return False
            End If

            ' Several rows with the same Code would each overwrite the outputs, leaving the last
            ' row's values in place.
            Do While _reader.Read
                With _reader
                    ' Each column is converted implicitly to the type of its ByRef target. A
                    ' DBNull, or a value that cannot convert to String, Integer, Double or Single,
                    ' throws into the Catch block, possibly after some earlier outputs were
                    ' already set.
                    strCategory = !Category
                    strDescription = !Description
                    ' If Quantity holds a non-integer value, the implicit conversion to Integer
                    ' rounds half to even, so 2.5 becomes 2 and 3.5 becomes 4.
                    intQuantity = !Quantity
                    dblPrice = !Price
                    dblCost = !Cost
                    sngTaxRate = !TaxRate
                End With
            Loop
            ' Same close order as GetGroupRecord, releasing the shared reader and connection
            ' fields before True is returned.
            _reader.Close()
            _connection.Close()
            Return True

        Catch ex As Exception
            ' After the error is reported, the function returns the default False, and any outputs
            ' assigned before the failure keep their new values.
            CloseReaderAndConnection()
            Try
                ' The same show-then-capture pattern as the other two methods. Only the method
                ' name and the numeric argument passed to Capture differ.
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "LoadRecord", "ClsAccessRightsGroup", 878, String.Empty, String.Empty, String.Empty, -1L, False).Message,
                                "Error in ClsAccessRightsGroup. Error Number: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000.0F)
            Finally
                AppErrorDiagnostics.Capture(ex, "LoadRecord", "ClsAccessRightsGroup", 880, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try

    End Function
End Class
