' Reads a till user's permission flags and per-transaction printing settings from MySQL, and
' checks a till and marks it as in use. Results come back through ByRef parameters, and the
' Boolean result tells whether the lookup finished; each path that returns False first shows a
' top-most message box. UserAccessRights opens a new connection into the class's shared mySQLconn
' field and leaves it open after a successful read. UserPrintingExceptions runs its query on that
' shared field without opening it, so it needs that connection to be open already, for example
' after UserAccessRights has succeeded. TillParam opens its own local connection and closes it on
' every exit path.
Imports MySql.Data.MySqlClient
Imports DPUruNet
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports System.IO

Partial Public Class POSFunct


    ''' <summary>
    ''' Fetches the printer interface, device name, print flag, copy count, reprint flag, form and
    ''' paper size for one user and transaction type from USERPRINTM, writing them into the ByRef
    ''' arguments. It returns True even when no settings row exists. In that case every ByRef
    ''' argument keeps the value the caller passed in, so callers must preset their defaults before
    ''' the call.
    ''' </summary>
    Private Function UserPrintingExceptions(UserCode As String, Transaction As String, ByRef PrinterInterface As String, ByRef PrinterLDN As String, ByRef Print As String,
                                            ByRef Copies As Byte, ByRef Reprint As String, Optional ByRef FormType As String = "", Optional ByRef PaperSize As String = "") As Boolean

        Try
            ' Uses the shared mySQLconn without opening it, so it depends on an earlier call
            ' having left that connection open. The command and reader also go into shared fields,
            ' replacing any previous command or reader.
            mySQLCmd = New MySql.Data.MySqlClient.MySqlCommand("SELECT PRINT,COPY,REPRINT,PRINTER,OPOSLDN,FORM,PAPER FROM USERPRINTM WHERE USERC = @USERC AND TTYPE = @TTYPE", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@USERC", UserCode)
            mySQLCmd.Parameters.AddWithValue("@TTYPE", Transaction)
            mySQLdtRead = mySQLCmd.ExecuteReader

            ' If there are several rows, each one overwrites the previous values, so the last row
            ' read wins. If there are none, the loop body never runs and nothing is assigned.
            While mySQLdtRead.Read()
                With mySQLdtRead
                    ' Each column is converted implicitly from Object. A NULL column cannot be
                    ' converted to String and raises an exception, so the method ends in the Catch
                    ' and returns False. Any arguments assigned before that keep their new values.
                    PrinterInterface = .Item("PRINTER")
                    PrinterLDN = .Item("OPOSLDN")
                    Print = .Item("PRINT")
                    ' Copies is a Byte, so a stored value outside 0–255 (for example 300)
                    ' overflows on conversion. Control then goes to the Catch and the method
                    ' returns False.
                    Copies = .Item("COPY")
                    Reprint = .Item("REPRINT")
                    ' FormType and PaperSize are optional. When a caller omits them, the values
                    ' read here are simply dropped.
                    FormType = .Item("FORM")
                    PaperSize = .Item("PAPER")
                End With
            End While
            ' The reader must be closed because a MySQL connection allows only one open reader at
            ' a time. Leaving it open would make the next command on the shared connection fail.
            mySQLdtRead.Close()

            Return True

        Catch ex As Exception
            ' Closes the reader only if it was created and is still open. The connection is left
            ' open because this method did not open it.
            If mySQLdtRead IsNot Nothing AndAlso Not mySQLdtRead.IsClosed Then mySQLdtRead.Close()
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try

        ' Reached only through the Catch.
        Return False

    End Function

    ''' <summary>
    ''' Loads the user's TILLACCSS string from USERM and turns fixed character positions into
    ''' "Y"/"N" flags, one per ByRef argument. Every flag argument is assigned on a successful read.
    ''' The method returns False, leaving the flags as the caller passed them, when the user row is
    ''' missing or an exception occurs before the loop runs. The row is chosen by user code alone.
    ''' </summary>
    Public Function UserAccessRights(SysCo As String, UserCode As String, ByRef UserAmendPrice As String, ByRef UserAmendQty As String, ByRef UserAmendDiscount As String,
                                        ByRef UserViewAvailableOnhand As String, ByRef UserViewCostPrice As String, ByRef UserViewCostCode As String,
                                     ByRef UserViewUnitsPack As String, ByRef UserQtyFunctionF8 As String,
                                     ByRef UserCashSale As String, ByRef UserCashRet As String, ByRef UserTillDraw As String, ByRef UserLaybyeMenu As String, ByRef UserLaybyeSale As String,
                                     ByRef UserLaybyePaym As String, ByRef UserLaybyeExpiry As String, ByRef UserLaybyeView As String, ByRef UserDebMenu As String,
                                     ByRef UserDebAccSale As String, ByRef UserDebAccRet As String, ByRef UserDebCashSale As String, ByRef UserDebCashRet As String,
                                     ByRef UserDebSaleOrd As String, ByRef UserDebQuote As String, ByRef UserDebPaym As String, ByRef UserDebCashRefund As String,
                                     ByRef UserCashUp As String, ByRef UserEndOfDay As String, ByRef UserVoid As String, ByRef UserLogOut As String, ByRef UserDelLine As String,
                                     ByRef UserAmendDescr As String, ByRef UserDisplayTillValue As String, ByRef UserManageFloats As String, ByRef UserDelQuotes As String, ByRef UserDelSalesOrders As String, ByRef UserEmailQuotes As String, ByRef UserEmailSalesOrders As String, ByRef UserDocDiscount As String, ByRef UserMinimizeScreen As String, ByRef UserZeroVal As String,
                                     ByRef UserRapidCashSaleRet As String, ByRef UserDeactivateSalesRepsCashSaleRetLaybye As String,
                                     ByRef UserNewSaleLineMatchStockItem As String, ByRef UserCashUpHideCashVarPrint As String,
                                     ByRef UserCashUpCoinageCalculator As String, ByRef UserBlockEditSalesOrders As String, ByRef UserDisplayDebBalQuoteOrdCash As String, ByRef UserBlockPromptOrigCurrPricingImport As String,
                                     ByRef UserBlockDiscountType As String, ByRef UserHideDebAgeDaysSales As String, ByRef UserNotifyEODPeriodMessg As String, ByRef UserCostPriceCodeExclAlways As String,
                                     ByRef UserViewStkMultiplePricing As String, ByRef UserDeactivateGratuity As String, ByRef UserCashUpAutoPaymentSysValues As String, ByRef UserCloseTableOrders As String, ByRef UserStaffVerifyAlways As String, ByRef UserCashupTillsBeforeEOD As String, ByRef UserCashReturnReasonContactCell As String, ByRef UserDailyStockCountCashup As String) As Boolean

        Try
            ' Replaces the shared connection with a new one. After success it stays open, and
            ' UserPrintingExceptions relies on that open connection.
            mySQLconn = New MySql.Data.MySqlClient.MySqlConnection(GlbConst.gsmySQLConnectString)
            mySQLconn.Open()
            mySQLCmd = New MySql.Data.MySqlClient.MySqlCommand("SELECT TILLACCSS FROM USERM WHERE USERC = @USERC ", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@USERC", UserCode)
            mySQLdtRead = mySQLCmd.ExecuteReader

            ' A missing user row shows a message, closes both the reader and the connection, and
            ' exits. The function then returns its default value, False.
            If Not mySQLdtRead.HasRows Then
                clsTopMostMessageBox.Show("User profile has been deleted !!! Please contact the system administrator !!!", "USER MASTER FILE", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)

                mySQLdtRead.Close()
                mySQLconn.Close()

                Exit Function
            End If

            ' Each row read overwrites all the flags, so only the last row's string counts.
            While mySQLdtRead.Read()
                With mySQLdtRead

                    ' Only an exact uppercase "N" at a position denies a right; any other
                    ' character gives "Y". Mid returns an empty string when the position is past
                    ' the end of the string, so a short string grants every later right. For
                    ' example, TILLACCSS "NY" gives UserCashSale "N", UserCashRet "Y", and "Y" for
                    ' every flag from position 3 on. A NULL TILLACCSS fails the conversion here,
                    ' before any flag is set, and the method ends in the Catch.
                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 1, 1) = "N" Then
                        UserCashSale = "N"
                    Else
                        UserCashSale = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 2, 1) = "N" Then
                        UserCashRet = "N"
                    Else
                        UserCashRet = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 3, 1) = "N" Then
                        UserTillDraw = "N"
                    Else
                        UserTillDraw = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 4, 1) = "N" Then
                        UserLaybyeMenu = "N"
                    Else
                        UserLaybyeMenu = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 5, 1) = "N" Then
                        UserLaybyeSale = "N"
                    Else
                        UserLaybyeSale = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 6, 1) = "N" Then
                        UserLaybyePaym = "N"
                    Else
                        UserLaybyePaym = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 7, 1) = "N" Then
                        UserLaybyeExpiry = "N"
                    Else
                        UserLaybyeExpiry = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 8, 1) = "N" Then
                        UserLaybyeView = "N"
                    Else
                        UserLaybyeView = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 9, 1) = "N" Then
                        UserDebMenu = "N"
                    Else
                        UserDebMenu = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 10, 1) = "N" Then
                        UserDebAccSale = "N"
                    Else
                        UserDebAccSale = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 11, 1) = "N" Then
                        UserDebAccRet = "N"
                    Else
                        UserDebAccRet = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 12, 1) = "N" Then
                        UserDebCashSale = "N"
                    Else
                        UserDebCashSale = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 13, 1) = "N" Then
                        UserDebCashRet = "N"
                    Else
                        UserDebCashRet = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 14, 1) = "N" Then
                        UserDebSaleOrd = "N"
                    Else
                        UserDebSaleOrd = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 15, 1) = "N" Then
                        UserDebQuote = "N"
                    Else
                        UserDebQuote = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 16, 1) = "N" Then
                        UserDebPaym = "N"
                    Else
                        UserDebPaym = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 17, 1) = "N" Then
                        UserCashUp = "N"
                    Else
                        UserCashUp = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 18, 1) = "N" Then
                        UserEndOfDay = "N"
                    Else
                        UserEndOfDay = "Y"
                    End If

                    ' Positions 19 to 22 feed UserAmendQty, UserQtyFunctionF8, UserAmendDiscount
                    ' and UserAmendPrice in that order, which is not the parameter order. When
                    ' editing, follow the positions, not the argument list.
                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 19, 1) = "N" Then
                        UserAmendQty = "N"
                    Else
                        UserAmendQty = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 20, 1) = "N" Then
                        UserQtyFunctionF8 = "N"
                    Else
                        UserQtyFunctionF8 = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 21, 1) = "N" Then
                        UserAmendDiscount = "N"
                    Else
                        UserAmendDiscount = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 22, 1) = "N" Then
                        UserAmendPrice = "N"
                    Else
                        UserAmendPrice = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 23, 1) = "N" Then
                        UserViewAvailableOnhand = "N"
                    Else
                        UserViewAvailableOnhand = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 24, 1) = "N" Then
                        UserViewCostPrice = "N"
                    Else
                        UserViewCostPrice = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 25, 1) = "N" Then
                        UserViewCostCode = "N"
                    Else
                        UserViewCostCode = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 26, 1) = "N" Then
                        UserViewUnitsPack = "N"
                    Else
                        UserViewUnitsPack = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 27, 1) = "N" Then
                        UserVoid = "N"
                    Else
                        UserVoid = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 28, 1) = "N" Then
                        UserLogOut = "N"
                    Else
                        UserLogOut = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 29, 1) = "N" Then
                        UserDelLine = "N"
                    Else
                        UserDelLine = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 30, 1) = "N" Then
                        UserAmendDescr = "N"
                    Else
                        UserAmendDescr = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 31, 1) = "N" Then
                        UserDisplayTillValue = "N"
                    Else
                        UserDisplayTillValue = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 32, 1) = "N" Then
                        UserManageFloats = "N"
                    Else
                        UserManageFloats = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 33, 1) = "N" Then
                        UserDelQuotes = "N"
                    Else
                        UserDelQuotes = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 34, 1) = "N" Then
                        UserDelSalesOrders = "N"
                    Else
                        UserDelSalesOrders = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 35, 1) = "N" Then
                        UserEmailQuotes = "N"
                    Else
                        UserEmailQuotes = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 36, 1) = "N" Then
                        UserEmailSalesOrders = "N"
                    Else
                        UserEmailSalesOrders = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 37, 1) = "N" Then
                        UserDocDiscount = "N"
                    Else
                        UserDocDiscount = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 38, 1) = "N" Then
                        UserMinimizeScreen = "N"
                    Else
                        UserMinimizeScreen = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 39, 1) = "N" Then
                        UserZeroVal = "N"
                    Else
                        UserZeroVal = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 40, 1) = "N" Then
                        UserRapidCashSaleRet = "N"
                    Else
                        UserRapidCashSaleRet = "Y"
                    End If

                    ' Position 41 feeds UserDebCashRefund, even though the other debtor rights
                    ' come from positions 9 to 16.
                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 41, 1) = "N" Then
                        UserDebCashRefund = "N"
                    Else
                        UserDebCashRefund = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 42, 1) = "N" Then
                        UserDeactivateSalesRepsCashSaleRetLaybye = "N"
                    Else
                        UserDeactivateSalesRepsCashSaleRetLaybye = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 43, 1) = "N" Then
                        UserNewSaleLineMatchStockItem = "N"
                    Else
                        UserNewSaleLineMatchStockItem = "Y"
                    End If

                    ' Position 44 is not read here. Positions 49 and 51 are skipped the same way
                    ' further on.
                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 45, 1) = "N" Then
                        UserCashUpHideCashVarPrint = "N"
                    Else
                        UserCashUpHideCashVarPrint = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 46, 1) = "N" Then
                        UserCashUpCoinageCalculator = "N"
                    Else
                        UserCashUpCoinageCalculator = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 47, 1) = "N" Then
                        UserBlockEditSalesOrders = "N"
                    Else
                        UserBlockEditSalesOrders = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 48, 1) = "N" Then
                        UserDisplayDebBalQuoteOrdCash = "N"
                    Else
                        UserDisplayDebBalQuoteOrdCash = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 50, 1) = "N" Then
                        UserBlockPromptOrigCurrPricingImport = "N"
                    Else
                        UserBlockPromptOrigCurrPricingImport = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 52, 1) = "N" Then
                        UserBlockDiscountType = "N"
                    Else
                        UserBlockDiscountType = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 53, 1) = "N" Then
                        UserHideDebAgeDaysSales = "N"
                    Else
                        UserHideDebAgeDaysSales = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 54, 1) = "N" Then
                        UserNotifyEODPeriodMessg = "N"
                    Else
                        UserNotifyEODPeriodMessg = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 55, 1) = "N" Then
                        UserCostPriceCodeExclAlways = "N"
                    Else
                        UserCostPriceCodeExclAlways = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 56, 1) = "N" Then
                        UserViewStkMultiplePricing = "N"
                    Else
                        UserViewStkMultiplePricing = "Y"
                    End If

                    ' From here the positions jump. 57–63, 65–69, 71–91 and 95–121 are not read by
                    ' this method. Each flag reads one fixed position, so a new flag must use a
                    ' position that nothing else reads.
                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 64, 1) = "N" Then
                        UserDeactivateGratuity = "N"
                    Else
                        UserDeactivateGratuity = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 70, 1) = "N" Then
                        UserCashUpAutoPaymentSysValues = "N"
                    Else
                        UserCashUpAutoPaymentSysValues = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 92, 1) = "N" Then
                        UserCloseTableOrders = "N"
                    Else
                        UserCloseTableOrders = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 93, 1) = "N" Then
                        UserStaffVerifyAlways = "N"
                    Else
                        UserStaffVerifyAlways = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 94, 1) = "N" Then
                        UserCashupTillsBeforeEOD = "N"
                    Else
                        UserCashupTillsBeforeEOD = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 122, 1) = "N" Then
                        UserCashReturnReasonContactCell = "N"
                    Else
                        UserCashReturnReasonContactCell = "Y"
                    End If

                    If Microsoft.VisualBasic.Mid(.Item("TILLACCSS"), 123, 1) = "N" Then
                        UserDailyStockCountCashup = "N"
                    Else
                        UserDailyStockCountCashup = "Y"
                    End If

                End With
            End While
            ' Only the reader is closed. The connection stays open in the shared field for later
            ' commands.
            mySQLdtRead.Close()

            Return True

        Catch ex As Exception
            ' Any exception, including a NULL access string, ends up here. Flags assigned before
            ' the failure keep their new values, and the rest keep what the caller passed in.
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try

        Return False

    End Function

    ''' <summary>
    ''' Checks that till TillNo exists for company SysCo and is not inactive, then sets its INUSE
    ''' column to 'Y'. It returns True only when that update reports at least one affected row. A
    ''' missing till, an inactive till, a zero-row update or an exception each returns the default
    ''' False after a message.
    ''' </summary>
    Public Function TillParam(SysCo As String, TillNo As Integer) As Boolean
        ' These locals hide the class fields of the same names for the SELECT. The UPDATE further
        ' down uses Me.mySQLCmd explicitly, so it still replaces the shared command field.
        Dim mySQLCmd As New MySql.Data.MySqlClient.MySqlCommand
        Dim mySQLdtRead As MySql.Data.MySqlClient.MySqlDataReader
        Dim mySQLconn As New MySql.Data.MySqlClient.MySqlConnection

        Try
            mySQLconn = New MySql.Data.MySqlClient.MySqlConnection(GlbConst.gsmySQLConnectString)
            mySQLconn.Open()

            mySQLCmd = New MySql.Data.MySqlClient.MySqlCommand("SELECT STATUS,INUSE FROM TILLM WHERE CO = @CO AND TILLNO = @TILLNO ", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", SysCo)
            ' The till number is sent as text, so the comparison with the TILLNO column happens on
            ' the server side.
            mySQLCmd.Parameters.AddWithValue("@TILLNO", TillNo.ToString)
            mySQLdtRead = mySQLCmd.ExecuteReader

            ' No matching till for this company and number means it has been removed. The method
            ' closes its connection and returns False.
            If Not mySQLdtRead.HasRows Then
                clsTopMostMessageBox.Show("Till has been deleted !!! Please contact the system administrator !!!", "TILLS MASTER FILE", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                mySQLdtRead.Close()
                mySQLconn.Close()
                Exit Function
            End If

            While mySQLdtRead.Read()
                ' Only a STATUS of exactly "I" blocks the till. Any other value, including an
                ' empty one, lets the method go on to the update.
                If mySQLdtRead.Item("STATUS") = "I" Then
                    clsTopMostMessageBox.Show("This till is inactive !!! Please contact the system administrator !!!", "TILLS MASTER FILE", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                    mySQLdtRead.Close()
                    mySQLconn.Close()
                    Exit Function
                End If
            End While
            ' The reader must be closed before the UPDATE can run on the same connection.
            mySQLdtRead.Close()

            'UPDATE TILLM
            Me.mySQLCmd = New MySql.Data.MySqlClient.MySqlCommand("UPDATE TILLM SET INUSE = 'Y' WHERE CO = @CO AND TILLNO = @TILLNO ", mySQLconn)
            ' The update command is stored in the shared mySQLCmd field but runs on this method's
            ' local connection. After this call, that field refers to a command on a connection
            ' that has been closed.
            Me.mySQLCmd.Parameters.AddWithValue("@CO", SysCo)
            Me.mySQLCmd.Parameters.AddWithValue("@TILLNO", TillNo.ToString)

            ' ExecuteNonQuery returns the affected-row count. Zero means the row was not counted
            ' as updated, so the till is not treated as claimed.
            If Me.mySQLCmd.ExecuteNonQuery = 0 Then
                clsTopMostMessageBox.Show("Updating of user till details failed !!!", "UPDATING USER TILL DETAILS", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                mySQLconn.Close()
                Exit Function
            End If

            mySQLconn.Close()

            ' Success is the only path with an explicit Return. Every other exit falls back to the
            ' Boolean default, False.
            Return True

        Catch ex As Exception
            ' Closes the local connection on error so it is not left open. The function then falls
            ' through and returns False.
            mySQLconn.Close()
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try

    End Function

End Class
