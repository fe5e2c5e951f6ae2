' Reads per-company settings for the point-of-sale, stock and debtor modules, picks the message
' text to show on each kind of sales document, looks up a stock code from an alternate barcode,
' and updates a till row when a sale is voided or the till is closed. Most methods open their own
' connection, run one parameterised query, copy columns into ByRef arguments, close up, and report
' success through the Boolean result. They share class-level connection, command and reader fields
' rather than locals, so calls must not overlap: a second call would replace objects the first is
' still using. A failure is shown in a top-most message box, whatever is open gets closed, and the
' function returns its default False. The nine message methods are identical except for the
' transaction-type code they filter on.
Imports MySql.Data.MySqlClient
Imports System.Security.Cryptography
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared


Partial Public Class POSFunct

    ''' <summary>
    ''' Copies the six POS settings for one company from POSPARAM into the ByRef arguments. It
    ''' returns True only after the row has been read. When the company has no row, the arguments
    ''' are left as the caller passed them and the result is False.
    ''' </summary>
    Public Function POSParam(ByVal POSCo As String, ByRef POSStockMove As String, ByRef ResetCashSaleRetNo As String, ByRef CashSalesRetsDaysClear As Integer, ByRef LaybyeSaleMinDepPerct As Double, ByRef LaybyeRefundPerct As Double, ByRef LaybyeExpiryDays As Single) As Boolean

        Try
            mySQLconn = New MySqlConnection(gsmySQLConnectString)
            mySQLconn.Open()

            'Check if there is setup for the Company
            mySQLCmd = New MySqlCommand("SELECT RESETSALENO,CASHSALEMOVE,CASHSALEDAYSCLEAR,LBYEMINDEP,LBYEREFUNDPERCT,LBYEDAYSEXPIRE FROM POSPARAM WHERE CO = @CO", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", POSCo)
            mySQLdtRead = mySQLCmd.ExecuteReader
            ' HasRows is checked before reading so that a missing setup is reported with the
            ' company code. Exit Function returns the default False.
            If mySQLdtRead.HasRows = False Then
                'No Company found
                clsTopMostMessageBox.Show("Point-of-Sale parameters not setup for Company: " & POSCo & " !!! Please contact the system administrator !!!", "POINT-OF-SALE PARAMETERS", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                mySQLdtRead.Close()
                mySQLconn.Close()
                Exit Function
            End If
            ' If several rows share the same CO, each row overwrites the previous values, so the
            ' last row read wins. Each column is converted implicitly to the argument's type. A
            ' NULL column cannot convert to String, Integer, Double or Single, so it ends up in
            ' the Catch.
            While mySQLdtRead.Read
                With mySQLdtRead
                    ResetCashSaleRetNo = .Item("RESETSALENO")
                    POSStockMove = .Item("CASHSALEMOVE")
                    CashSalesRetsDaysClear = .Item("CASHSALEDAYSCLEAR")
                    LaybyeSaleMinDepPerct = .Item("LBYEMINDEP")
                    LaybyeRefundPerct = .Item("LBYEREFUNDPERCT")
                    LaybyeExpiryDays = .Item("LBYEDAYSEXPIRE")
                End With
            End While

            mySQLdtRead.Close()
            mySQLconn.Close()
            Return True
        Catch ex As Exception
            ' Falls through with the default False. Unlike StockParam and DebtorsParam, this
            ' handler does not set bError.
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            CloseReaderAndConn()
        End Try
    End Function

    ''' <summary>
    ''' Reads the stock adjustment movement setting from STKPARAM. It uses the stock connection
    ''' string rather than the main one, so this table is reached through a separate connection from
    ''' POSPARAM and DBPARAM.
    ''' </summary>
    Public Function StockParam(ByVal StockCo As String, ByRef StockMovements As String) As Boolean

        Try
            mySQLconn = New MySqlConnection(gsmySQLStockConnectString)
            mySQLconn.Open()

            'Check if there is setup for the Company
            mySQLCmd = New MySqlCommand("SELECT ADJMOVE FROM STKPARAM WHERE CO = @CO", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", StockCo)
            mySQLdtRead = mySQLCmd.ExecuteReader
            If mySQLdtRead.HasRows = False Then
                'No Company found
                clsTopMostMessageBox.Show("Stock Settings not setup for Company: " & StockCo & " !!! Please contact the system administrator !!!", "STOCK SETTINGS", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                mySQLdtRead.Close()
                mySQLconn.Close()
                Exit Function
            End If
            While mySQLdtRead.Read
                With mySQLdtRead
                    StockMovements = .Item("ADJMOVE")
                End With
            End While

            mySQLdtRead.Close()
            mySQLconn.Close()
            Return True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            CloseReaderAndConn()
            ' Also raises the shared bError flag, so the failure stays visible after the function
            ' returns False.
            bError = True
        End Try
    End Function

    ''' <summary>
    ''' Reads debtor settings from DBPARAM. A missing row is treated as acceptable rather than as a
    ''' setup error.
    ''' </summary>
    Public Function DebtorsParam(ByVal DebCo As String, ByRef DebtorsStockMove As String, ByRef DebtorsQuoteValidDays As Integer, ByRef DebtorsSalesOrderValidDays As Integer, ByRef DefaultImportDaysClientPriceQty As Single, ByRef InputItemDuplicate As String) As Boolean

        Try
            mySQLconn = New MySqlConnection(gsmySQLConnectString)
            mySQLconn.Open()

            'Check if there is setup for the Company
            mySQLCmd = New MySqlCommand("SELECT SALESTKMOVE,QTEVALIDDAYS,ORDVALIDDAYS,INVIMPPRICEQTYVERIFY,ITEMDUPLICATE FROM DBPARAM WHERE CO = @CO", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", DebCo)
            mySQLdtRead = mySQLCmd.ExecuteReader
            ' When there is no row, only the stock-move flag gets a value ("Y"), and the function
            ' returns True. The quote days, order days, verify value and duplicate flag keep
            ' whatever the caller passed in, so the caller's initial values act as the defaults.
            If mySQLdtRead.HasRows = False Then
                'No Company found
                DebtorsStockMove = "Y"
                mySQLdtRead.Close()
                mySQLconn.Close()
                Return True
            End If
            ' As in POSParam, the last matching row wins, and a NULL column raises an error that
            ' the Catch handles.
            While mySQLdtRead.Read
                With mySQLdtRead
                    DebtorsStockMove = .Item("SALESTKMOVE")
                    DebtorsQuoteValidDays = .Item("QTEVALIDDAYS")
                    DebtorsSalesOrderValidDays = .Item("ORDVALIDDAYS")
                    DefaultImportDaysClientPriceQty = .Item("INVIMPPRICEQTYVERIFY")
                    InputItemDuplicate = .Item("ITEMDUPLICATE")
                End With
            End While

            mySQLdtRead.Close()
            mySQLconn.Close()
            Return True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            CloseReaderAndConn()
            bError = True
        End Try
    End Function

    ''' <summary>
    ''' Finds the cash-sale message for the company on the current transaction date. It returns True
    ''' whenever the query runs, whether or not a message was found.
    ''' </summary>
    Public Function CashSaleMessages(ByVal SysCo As String, ByRef Message As String) As Boolean
        Dim bMessFound As Boolean
        Try
            mySQLconn = New MySqlConnection(gsmySQLConnectString)
            mySQLconn.Open()

            ' Only active ('A') messages of type CS qualify, and only those whose SDATE to EDATE
            ' range includes the transaction date, with both ends inclusive. No ORDER BY is given,
            ' so rows arrive in whatever order the server returns them.
            mySQLCmd = New MySqlCommand("SELECT MDESCR,PRIORITY FROM MESSGM WHERE CO = @CO AND TTYPE = 'CS' AND STATUS = 'A' AND SDATE <= @TDATE AND EDATE >= @TDATE ", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", SysCo)
            ' dTransDate is passed as a yyyy-MM-dd string, so the comparison against the date
            ' columns uses only the day and ignores any time of day.
            mySQLCmd.Parameters.AddWithValue("@TDATE", Format(dTransDate, "yyyy-MM-dd"))
            mySQLdtRead = mySQLCmd.ExecuteReader
            While mySQLdtRead.Read
                With mySQLdtRead
                    ' Message is overwritten by each row until a row flagged PRIORITY "Y" has been
                    ' copied. The flag is set after the copy, so that row's text is kept and later
                    ' rows are skipped. Example: rows A (N), B (Y), C (N) give B; rows A (N), C
                    ' (N) give C, the last row read.
                    If bMessFound = False Then
                        Message = .Item("MDESCR")
                    End If

                    If .Item("PRIORITY") = "Y" Then
                        bMessFound = True
                    End If
                End With
            End While

            mySQLdtRead.Close()
            mySQLconn.Close()
            ' With no matching rows, Message is never assigned, so a value passed in by the caller
            ' survives unchanged.
            Return True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            CloseReaderAndConn()
        End Try
    End Function

    ''' <summary>
    ''' Same selection rules as CashSaleMessages, restricted to messages of type 'DCS'. The first
    ''' priority row read wins; otherwise the last row read is used.
    ''' </summary>
    Public Function DebtorCashSaleMessages(ByVal SysCo As String, ByRef Message As String) As Boolean
        Dim bMessFound As Boolean
        Try
            mySQLconn = New MySqlConnection(gsmySQLConnectString)
            mySQLconn.Open()

            mySQLCmd = New MySqlCommand("SELECT MDESCR,PRIORITY FROM MESSGM WHERE CO = @CO AND TTYPE = 'DCS' AND STATUS = 'A' AND SDATE <= @TDATE AND EDATE >= @TDATE ", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", SysCo)
            mySQLCmd.Parameters.AddWithValue("@TDATE", Format(dTransDate, "yyyy-MM-dd"))
            mySQLdtRead = mySQLCmd.ExecuteReader
            While mySQLdtRead.Read
                With mySQLdtRead
                    If bMessFound = False Then
                        Message = .Item("MDESCR")
                    End If

                    If .Item("PRIORITY") = "Y" Then
                        bMessFound = True
                    End If
                End With
            End While

            mySQLdtRead.Close()
            mySQLconn.Close()
            Return True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            CloseReaderAndConn()
        End Try
    End Function

    ''' <summary>
    ''' Same selection rules as CashSaleMessages, for type 'DCR'.
    ''' </summary>
    Public Function DebtorCashReturnMessages(ByVal SysCo As String, ByRef Message As String) As Boolean
        Dim bMessFound As Boolean
        Try
            mySQLconn = New MySqlConnection(gsmySQLConnectString)
            mySQLconn.Open()

            mySQLCmd = New MySqlCommand("SELECT MDESCR,PRIORITY FROM MESSGM WHERE CO = @CO AND TTYPE = 'DCR' AND STATUS = 'A' AND SDATE <= @TDATE AND EDATE >= @TDATE ", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", SysCo)
            mySQLCmd.Parameters.AddWithValue("@TDATE", Format(dTransDate, "yyyy-MM-dd"))
            mySQLdtRead = mySQLCmd.ExecuteReader
            While mySQLdtRead.Read
                With mySQLdtRead
                    If bMessFound = False Then
                        Message = .Item("MDESCR")
                    End If

                    If .Item("PRIORITY") = "Y" Then
                        bMessFound = True
                    End If
                End With
            End While

            mySQLdtRead.Close()
            mySQLconn.Close()
            Return True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            CloseReaderAndConn()
        End Try
    End Function

    ''' <summary>
    ''' Same selection rules as CashSaleMessages, for type 'DAS'.
    ''' </summary>
    Public Function DebtorAccountSaleMessages(ByVal SysCo As String, ByRef Message As String) As Boolean
        Dim bMessFound As Boolean
        Try
            mySQLconn = New MySqlConnection(gsmySQLConnectString)
            mySQLconn.Open()

            mySQLCmd = New MySqlCommand("SELECT MDESCR,PRIORITY FROM MESSGM WHERE CO = @CO AND TTYPE = 'DAS' AND STATUS = 'A' AND SDATE <= @TDATE AND EDATE >= @TDATE ", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", SysCo)
            mySQLCmd.Parameters.AddWithValue("@TDATE", Format(dTransDate, "yyyy-MM-dd"))
            mySQLdtRead = mySQLCmd.ExecuteReader
            While mySQLdtRead.Read
                With mySQLdtRead
                    If bMessFound = False Then
                        Message = .Item("MDESCR")
                    End If

                    If .Item("PRIORITY") = "Y" Then
                        bMessFound = True
                    End If
                End With
            End While

            mySQLdtRead.Close()
            mySQLconn.Close()
            Return True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            CloseReaderAndConn()
        End Try
    End Function

    ''' <summary>
    ''' Same selection rules as CashSaleMessages, for type 'DAR'.
    ''' </summary>
    Public Function DebtorAccountReturnMessages(ByVal SysCo As String, ByRef Message As String) As Boolean
        Dim bMessFound As Boolean
        Try
            mySQLconn = New MySqlConnection(gsmySQLConnectString)
            mySQLconn.Open()

            mySQLCmd = New MySqlCommand("SELECT MDESCR,PRIORITY FROM MESSGM WHERE CO = @CO AND TTYPE = 'DAR' AND STATUS = 'A' AND SDATE <= @TDATE AND EDATE >= @TDATE ", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", SysCo)
            mySQLCmd.Parameters.AddWithValue("@TDATE", Format(dTransDate, "yyyy-MM-dd"))
            mySQLdtRead = mySQLCmd.ExecuteReader
            While mySQLdtRead.Read
                With mySQLdtRead
                    If bMessFound = False Then
                        Message = .Item("MDESCR")
                    End If

                    If .Item("PRIORITY") = "Y" Then
                        bMessFound = True
                    End If
                End With
            End While

            mySQLdtRead.Close()
            mySQLconn.Close()
            Return True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            CloseReaderAndConn()
        End Try
    End Function

    ''' <summary>
    ''' Same selection rules as CashSaleMessages, for type 'DP'. It is also dated by dTransDate, so
    ''' that shared value must be set before the call.
    ''' </summary>
    Public Function DebtorPaymentMessages(ByVal SysCo As String, ByRef Message As String) As Boolean
        Dim bMessFound As Boolean
        Try
            mySQLconn = New MySqlConnection(gsmySQLConnectString)
            mySQLconn.Open()

            mySQLCmd = New MySqlCommand("SELECT MDESCR,PRIORITY FROM MESSGM WHERE CO = @CO AND TTYPE = 'DP' AND STATUS = 'A' AND SDATE <= @TDATE AND EDATE >= @TDATE ", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", SysCo)
            mySQLCmd.Parameters.AddWithValue("@TDATE", Format(dTransDate, "yyyy-MM-dd"))
            mySQLdtRead = mySQLCmd.ExecuteReader
            While mySQLdtRead.Read
                With mySQLdtRead
                    If bMessFound = False Then
                        Message = .Item("MDESCR")
                    End If

                    If .Item("PRIORITY") = "Y" Then
                        bMessFound = True
                    End If
                End With
            End While

            mySQLdtRead.Close()
            mySQLconn.Close()
            Return True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            CloseReaderAndConn()
        End Try
    End Function

    ''' <summary>
    ''' Same selection rules as CashSaleMessages, for type 'DQ'.
    ''' </summary>
    Public Function DebtorQuotationMessages(ByVal SysCo As String, ByRef Message As String) As Boolean
        Dim bMessFound As Boolean
        Try
            mySQLconn = New MySqlConnection(gsmySQLConnectString)
            mySQLconn.Open()

            mySQLCmd = New MySqlCommand("SELECT MDESCR,PRIORITY FROM MESSGM WHERE CO = @CO AND TTYPE = 'DQ' AND STATUS = 'A' AND SDATE <= @TDATE AND EDATE >= @TDATE ", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", SysCo)
            mySQLCmd.Parameters.AddWithValue("@TDATE", Format(dTransDate, "yyyy-MM-dd"))
            mySQLdtRead = mySQLCmd.ExecuteReader
            While mySQLdtRead.Read
                With mySQLdtRead
                    If bMessFound = False Then
                        Message = .Item("MDESCR")
                    End If

                    If .Item("PRIORITY") = "Y" Then
                        bMessFound = True
                    End If
                End With
            End While

            mySQLdtRead.Close()
            mySQLconn.Close()
            Return True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            CloseReaderAndConn()
        End Try
    End Function

    ''' <summary>
    ''' Same selection rules as CashSaleMessages, for type 'DSO'.
    ''' </summary>
    Public Function DebtorSalesOrderMessages(ByVal SysCo As String, ByRef Message As String) As Boolean
        Dim bMessFound As Boolean
        Try
            mySQLconn = New MySqlConnection(gsmySQLConnectString)
            mySQLconn.Open()

            mySQLCmd = New MySqlCommand("SELECT MDESCR,PRIORITY FROM MESSGM WHERE CO = @CO AND TTYPE = 'DSO' AND STATUS = 'A' AND SDATE <= @TDATE AND EDATE >= @TDATE ", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", SysCo)
            mySQLCmd.Parameters.AddWithValue("@TDATE", Format(dTransDate, "yyyy-MM-dd"))
            mySQLdtRead = mySQLCmd.ExecuteReader
            While mySQLdtRead.Read
                With mySQLdtRead
                    If bMessFound = False Then
                        Message = .Item("MDESCR")
                    End If

                    If .Item("PRIORITY") = "Y" Then
                        bMessFound = True
                    End If
                End With
            End While

            mySQLdtRead.Close()
            mySQLconn.Close()
            Return True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            CloseReaderAndConn()
        End Try
    End Function

    ''' <summary>
    ''' Same selection rules as CashSaleMessages, for type 'DDN'. On error it returns False and
    ''' Message is left as it was when the error occurred.
    ''' </summary>
    Public Function DebtorDelNoteMessages(ByVal SysCo As String, ByRef Message As String) As Boolean
        Dim bMessFound As Boolean
        Try
            mySQLconn = New MySqlConnection(gsmySQLConnectString)
            mySQLconn.Open()

            mySQLCmd = New MySqlCommand("SELECT MDESCR,PRIORITY FROM MESSGM WHERE CO = @CO AND TTYPE = 'DDN' AND STATUS = 'A' AND SDATE <= @TDATE AND EDATE >= @TDATE ", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", SysCo)
            mySQLCmd.Parameters.AddWithValue("@TDATE", Format(dTransDate, "yyyy-MM-dd"))
            mySQLdtRead = mySQLCmd.ExecuteReader
            While mySQLdtRead.Read
                With mySQLdtRead
                    If bMessFound = False Then
                        Message = .Item("MDESCR")
                    End If

                    If .Item("PRIORITY") = "Y" Then
                        bMessFound = True
                    End If
                End With
            End While

            mySQLdtRead.Close()
            mySQLconn.Close()
            Return True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            CloseReaderAndConn()
        End Try
    End Function

    ''' <summary>
    ''' Maps an alternate barcode to its stock code. It returns True only when a row is found;
    ''' otherwise StkCode is untouched and the result is False.
    ''' </summary>
    Public Function StockAltBarCode(ByVal StkCo As String, ByVal CodeEntered As String, ByVal mySQLStockConn As MySqlConnection, ByRef StkCode As String) As Boolean

        ' Apostrophes are removed before the lookup. For example, AB'12 is searched as AB12, so it
        ' matches only a stored code without the apostrophe.
        CodeEntered = Replace(CodeEntered, "'", "")

        Try
            ' Runs on the connection the caller passes in, which must already be open. This method
            ' never opens or closes that connection. LIMIT 1 means at most one stock code comes
            ' back even if the barcode is stored more than once.
            mySQLCmd = New MySqlCommand("SELECT STCODE FROM STKALTBARCODE WHERE CO = @CO AND ALTBCODE = @ALTBCODE LIMIT 1", mySQLStockConn)
            mySQLCmd.Parameters.AddWithValue("@CO", StkCo)
            mySQLCmd.Parameters.AddWithValue("@ALTBCODE", CodeEntered)
            mySQLdtRead = mySQLCmd.ExecuteReader
            While mySQLdtRead.Read
                With mySQLdtRead
                    StkCode = .Item("STCODE")
                    ' Assigning to the function name sets the return value; it stays False if the
                    ' loop never runs.
                    StockAltBarCode = True
                End With
            End While
            mySQLdtRead.Close()
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            ' Only the reader is closed here. The connection belongs to the caller and stays open.
            If mySQLdtRead IsNot Nothing AndAlso Not mySQLdtRead.IsClosed Then mySQLdtRead.Close()
        End Try
    End Function

    ''' <summary>
    ''' Records a voided sale against a till and releases the till in a single UPDATE, so the count
    ''' and the in-use flag change together.
    ''' </summary>
    Public Function Voids(ByVal SysCo As String, ByVal TillNo As Integer) As Boolean

        Try
            mySQLconn = New MySqlConnection(gsmySQLConnectString)
            mySQLconn.Open()
            ' VOIDS + '1' relies on MySQL converting the string '1' to a number in arithmetic. A
            ' till with VOIDS 4 becomes 5 and INUSE 'N'.
            mySQLCmd = New MySqlCommand("UPDATE TILLM SET VOIDS = (VOIDS+ '1'), INUSE = 'N' WHERE CO = @CO AND TILLNO = @TILLNO ", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", SysCo)
            mySQLCmd.Parameters.AddWithValue("@TILLNO", TillNo.ToString)
            ' Zero rows reported means no TILLM row matched this company and till number. The user
            ' is told, and the function returns False.
            If mySQLCmd.ExecuteNonQuery = 0 Then
                clsTopMostMessageBox.Show("Updating of user till details failed !!!", "UPDATING USER TILL DETAILS", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                mySQLconn.Close()
                Exit Function
            Else
                mySQLconn.Close()
                Voids = True
            End If
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            ' This method uses no reader, so only the connection needs closing on failure.
            If mySQLconn IsNot Nothing Then mySQLconn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Releases a till by setting INUSE to 'N' without touching its void count. It returns True
    ''' only when the UPDATE reports at least one row.
    ''' </summary>
    Public Function CloseTill(ByVal SysCo As String, ByVal TillNo As Integer) As Boolean

        Try
            mySQLconn = New MySqlConnection(gsmySQLConnectString)
            mySQLconn.Open()
            mySQLCmd = New MySqlCommand("UPDATE TILLM SET  INUSE = 'N' WHERE CO = @CO AND TILLNO = @TILLNO ", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", SysCo)
            mySQLCmd.Parameters.AddWithValue("@TILLNO", TillNo.ToString)
            ' Zero rows reported is treated the same as in Voids: a message is shown and the
            ' result is False.
            If mySQLCmd.ExecuteNonQuery = 0 Then
                clsTopMostMessageBox.Show("Updating of user till details failed !!!", "UPDATING USER TILL DETAILS", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                mySQLconn.Close()
                Exit Function
            Else
                mySQLconn.Close()
                CloseTill = True
            End If
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            If mySQLconn IsNot Nothing Then mySQLconn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Shared cleanup for the Catch blocks. The reader is closed before the connection that carries
    ''' it. The IsClosed check avoids closing the reader twice, and the Nothing checks cover
    ''' failures that happen before either object was created.
    ''' </summary>
    Private Sub CloseReaderAndConn()
        If mySQLdtRead IsNot Nothing AndAlso Not mySQLdtRead.IsClosed Then mySQLdtRead.Close()
        If mySQLconn IsNot Nothing Then mySQLconn.Close()
    End Sub

End Class
