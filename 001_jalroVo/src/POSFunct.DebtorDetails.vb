' Reads stock cost codes, stock matrix quantities and debtor master records from MySQL for the
' POSFunct class, returning values through ByRef arguments and a Boolean result that stays False
' on any failed or blocked path. The lookups share the class-level command and reader fields
' mySQLCmd and mySQLdtRead, and DebtorDetails also uses the shared mySQLconn. DebtorDetails opens
' and closes its own connection. The other lookups run on a connection the caller passes in, which
' must already be open. Errors and warnings go to the user through clsTopMostMessageBox with an
' 8000 timeout instead of being rethrown.
Imports MySql.Data.MySqlClient

Partial Public Class POSFunct

    'database objects


    Private Function VATTRANSEndOfDayupdate(ByVal SQLTrans As MySqlTransaction) As Boolean

        'Title      : VATTRANSEndOfDayupdate
        'Date       : 30-07-2007
        'Purpose    : End of day update to VATTRANS 

        VATTRANSEndOfDayupdate = False 'initialise return value

        Try

            VATTRANSEndOfDayupdate = True

        Catch myException As Exception
            ' The exception is shown rather than rethrown, so the caller only sees the False
            ' result.
            clsTopMostMessageBox.Show("Error: " & myException.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try

    End Function

    ''' <summary>
    ''' Builds a coded form of a cost by replacing each character of the formatted cost with the
    ''' matching column from the company's STKCOSTCODE row, returning True only when that row
    ''' exists.
    ''' </summary>
    Private Function SecretCostCodeDisplay(ByVal Cost As Double, ByVal mySQLStockConn As MySqlConnection, ByRef SecretCostCode As String) As Boolean

        ' The cost is fixed to two decimals first, so 12.5 becomes "12.50" and is encoded as N1,
        ' N2, DOT, N5, N0 in that order.
        Dim sCost As String = Format(Cost, "0.00")

        ' The ByRef output is cleared first, so a missing cost-code row or an error leaves it
        ' empty rather than holding a stale value.
        SecretCostCode = ""

        Try

            ' The company key comes from the class field sStkCo, not from a parameter, so it must
            ' be set before this is called.
            mySQLCmd = New MySqlCommand("SELECT N0,N1,N2,N3,N4,N5,N6,N7,N8,N9,DOT FROM STKCOSTCODE WHERE CO = @CO", mySQLStockConn)
            mySQLCmd.Parameters.AddWithValue("@CO", sStkCo)

            mySQLdtRead = mySQLCmd.ExecuteReader

            'read required master information
            If mySQLdtRead.HasRows Then 'record exists
                With mySQLdtRead
                    ' If more than one row matches the company, each row appends another full
                    ' encoding to the same string.
                    While (mySQLdtRead.Read())
                        ' Only digits and the decimal point have a mapping; any other character,
                        ' such as a leading minus sign, adds nothing to the code.
                        For x As Byte = 0 To sCost.Length - 1
                            Select Case sCost.Substring(x, 1)
                                Case "0" : SecretCostCode = SecretCostCode + !N0
                                Case "1" : SecretCostCode = SecretCostCode + !N1
                                Case "2" : SecretCostCode = SecretCostCode + !N2
                                Case "3" : SecretCostCode = SecretCostCode + !N3
                                Case "4" : SecretCostCode = SecretCostCode + !N4
                                Case "5" : SecretCostCode = SecretCostCode + !N5
                                Case "6" : SecretCostCode = SecretCostCode + !N6
                                Case "7" : SecretCostCode = SecretCostCode + !N7
                                Case "8" : SecretCostCode = SecretCostCode + !N8
                                Case "9" : SecretCostCode = SecretCostCode + !N9
                                Case "." : SecretCostCode = SecretCostCode + !DOT
                            End Select
                        Next
                    End While
                End With
                ' True is set only inside the HasRows branch, so an unknown company returns False
                ' with an empty code.
                SecretCostCodeDisplay = True
            End If

            mySQLdtRead.Close()

        Catch myException As Exception
            clsTopMostMessageBox.Show("Error: " & myException.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try

    End Function

    ''' <summary>
    ''' Finds the stock matrix entry for a barcode and returns its stock code, size, colour, on-hand
    ''' and available quantities, with True only when a row is found.
    ''' </summary>
    Public Function SizeColMatrixSearch(ByVal StkCo As String, ByVal CodeEntered As String, ByVal mySQLStockConn As MySqlConnection, ByRef StkCode As String, ByRef Onhand As Double, ByRef Available As Double, ByRef SizeCode As String, ByRef ColCode As String) As Boolean

        'Purpose    : determine before printing size column titles if any size colors entered for the particular item and only print those that qty's have been entered for

        Dim mydtr As MySqlDataReader = Nothing

        Try

            ' LIMIT 1 means the read loop below runs at most once, so the ByRef outputs describe a
            ' single matrix entry.
            mySQLCmd = New MySqlCommand("SELECT STCODE,SIZEC,COLC,ONHAND,RESERVEDQTY,LAYBYEQTY,APPROQTY,DAMAGEDQTY,EXPIREDQTY FROM STKMASTMATRIX WHERE CO = @CO AND BARCODE = @BARCODE LIMIT 1", mySQLStockConn)
            mySQLCmd.Parameters.AddWithValue("@CO", StkCo)
            mySQLCmd.Parameters.AddWithValue("@BARCODE", CodeEntered)

            mydtr = mySQLCmd.ExecuteReader

            While (mydtr.Read())
                With mydtr
                    StkCode = !STCODE
                    SizeCode = !SIZEC
                    ColCode = !COLC
                    Onhand = !ONHAND
                    ' Available is on-hand less every committed or unusable quantity, e.g. ONHAND
                    ' 10 minus reserved 2, lay-bye 1, appro 0, damaged 1 and expired 0 gives 6.
                    Available = !ONHAND - !RESERVEDQTY - !LAYBYEQTY - !APPROQTY - !DAMAGEDQTY - !EXPIREDQTY

                    ' With the "O" setting the available figure is replaced by the plain on-hand
                    ' value, so callers get on-hand in both outputs.
                    If gsSellDisplayOnhandAvail = "O" Then
                        Available = Onhand
                    End If

                    SizeColMatrixSearch = True
                End With
            End While

            mydtr.Close()

        Catch myException As Exception
            ' The local reader is closed on error as well, so the caller's connection is not left
            ' with an open reader.
            If mydtr IsNot Nothing Then mydtr.Close()
            clsTopMostMessageBox.Show("Error: " & myException.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try

    End Function

    ''' <summary>
    ''' Loads a debtor account and applies the account's sale rules for the given transaction type.
    ''' It returns True only when the record exists and no status, alert, cash-only or strict
    ''' credit-limit rule blocks it. Blocked paths show a warning, close the reader and connection,
    ''' and return False.
    ''' </summary>
    Public Function DebtorDetails(ByVal DebCo As String, ByVal AccCode As String, ByVal SalesType As SalesTrans, ByRef AccName As String, ByRef StrAddr1 As String, ByRef StrAddr2 As String, ByRef StrAddr3 As String, ByRef StrAddr4 As String, ByRef ContactPerson As String, ByRef Tel As String, ByRef Fax As String, ByRef Cell As String, ByRef Email As String, ByRef VATRegistered As String, ByRef VATNumber As String, ByRef SalesRep As String, ByRef DebVATIndicator As String, ByRef CreditLimit As Double, ByRef CreditTerms As Integer, ByRef CreditLimitCheck As String, ByRef PricingStruct As String, ByRef PricingPerct As Double, ByRef PricingCode As String, ByRef CurrentOwe As Double, ByRef DaysOwe30 As Double, ByRef DaysOwe60 As Double, ByRef DaysOwe90 As Double, ByRef DaysOwe120 As Double, ByRef DaysOwe150 As Double, ByRef DaysOwe180 As Double, ByRef DaysOwe180Over As Double, ByRef TotalOwe As Double, ByRef EditDebDetails As String, ByRef DebCredBalAlloc As String, ByRef BackOrderStatus As String, ByRef PrintDebBal As String, ByRef DefaultToPricingCode As String, ByRef ErrorClose As Boolean, ByRef AccountSale As Boolean) As Boolean

        'Purpose    : Retrieve selected debtor details 


        Try

            ' The connection is created here and stored in the shared mySQLconn field, so every
            ' exit path below closes it.
            mySQLconn = New MySqlConnection(gsmySQLConnectString)
            mySQLconn.Open()

            mySQLCmd = New MySqlCommand("SELECT DBACC,DBNAME,STADDR1,STADDR2,STADDR3,STADDR4,POADDR1,POADDR2,POADDR3,POCODE,ACCTEL,ACCFAX,ACCCELL,ACCEMAIL,ACCCONTACT,VATREG,VATNO,STATUS,ACCTYP,CRLIMIT,SETTDAY,SALESFLAG,VATIND,LIMITIND,PRICINGCAT,PRICINGPERCT,PRICINGCODE,PRICINGCODEDEF,REPCODE,DEFCURR,EDITDEBDET,CRBALALLOC,BACKORD,PRINTBAL,OBAL,CBAL,CURR,D030,D060,D090,D120,D150,D180,D180OVER,ACTIVATEALERT,ALERTSTATUS,ALERTMESSG FROM DBMAST WHERE CO = @CO AND DBACC = @DBACC LIMIT 1", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", DebCo)
            mySQLCmd.Parameters.AddWithValue("@DBACC", AccCode)
            mySQLdtRead = mySQLCmd.ExecuteReader

            'read required debtor information
            If Not mySQLdtRead.HasRows Then 'record does not exist
                ' A missing account returns False before any ByRef output is touched.
                clsTopMostMessageBox.Show("Debtor has been deleted !!! Please contact the system administrator !!!", "DEBTORS MASTER FILE", MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000)
                mySQLdtRead.Close()
                mySQLconn.Close()
                Exit Function
            End If

            While (mySQLdtRead.Read())
                With mySQLdtRead

                    ' Closed statuses "C" and "B" block every transaction type and set
                    ' bCloseTillOK for the caller.
                    Select Case !STATUS
                        Case Is = "C", "B"
                            clsTopMostMessageBox.Show("This account is closed !!! Please contact the system administrator !!!", "DEBTOR ACCOUNT STATUS CLOSED", MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000)
                            bCloseTillOK = True
                            mySQLdtRead.Close()
                            mySQLconn.Close()
                            Exit Function

                        Case Is = "H"
                            ' An on-hold account still allows debtor payments but blocks every
                            ' other transaction type.
                            If SalesType <> SalesTrans.DebPaym Then
                                clsTopMostMessageBox.Show("This account is on-hold !!! Please contact the system administrator !!!", "DEBTOR ACCOUNT STATUS ON-HOLD", MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000)
                                bCloseTillOK = True
                                mySQLdtRead.Close()
                                mySQLconn.Close()
                                Exit Function
                            End If
                    End Select

                    'Activate alerts added 24-10-2020
                    If (!ACTIVATEALERT = "Y" And !ALERTMESSG.ToString.Trim <> "") AndAlso (SalesType = SalesTrans.DebAccRet Or
                    SalesType = SalesTrans.DebAccSale Or
                    SalesType = SalesTrans.DebCashRet Or
                    SalesType = SalesTrans.DebCashSale Or
                    SalesType = SalesTrans.DebQuote Or
                    SalesType = SalesTrans.DebSalesOrd) Then

                        ' The alert text is shown modally through FRMPOS118 with call type 30
                        ' before the debtor fields are copied out.
                        With FRMPOS118
                            .sMessage = mySQLdtRead("ALERTMESSG")
                            .iCallType = 30
                            .ShowDialog()
                        End With

                        ' An alert status of "B" stops the transaction after the message is shown,
                        ' returning False with the outputs unchanged.
                        If !ALERTSTATUS = "B" Then
                            mySQLdtRead.Close()
                            mySQLconn.Close()
                            Exit Function
                        End If

                    End If

                    ' Outputs are assigned only after the status and alert checks pass. The
                    ' cash-only and credit checks further down run after assignment, so those
                    ' failures return False with the outputs already filled.
                    AccName = !DBNAME
                    StrAddr1 = !STADDR1
                    StrAddr2 = !STADDR2
                    StrAddr3 = !STADDR3
                    StrAddr4 = !STADDR4
                    ContactPerson = !ACCCONTACT
                    Tel = !ACCTEL
                    Fax = !ACCFAX
                    Cell = !ACCCELL
                    Email = !ACCEMAIL
                    VATRegistered = !VATREG
                    VATNumber = !VATNO
                    DebVATIndicator = !VATIND
                    ' Any VAT indicator other than "E", "I" or "Z" is treated as "E".
                    If DebVATIndicator <> "E" And DebVATIndicator <> "I" And DebVATIndicator <> "Z" Then DebVATIndicator = "E" 'Default exclusive

                    ' SalesRep is only ever cleared here; under other gsSalesReps settings it
                    ' keeps whatever value the caller passed in.
                    If gsSalesReps = "N" Or gsSalesReps = "L" Then
                        SalesRep = ""
                    End If

                    CreditLimit = !CRLIMIT
                    CreditTerms = !SETTDAY
                    CreditLimitCheck = !LIMITIND
                    PricingStruct = !PRICINGCAT
                    PricingPerct = !PRICINGPERCT
                    PricingCode = !PRICINGCODE
                    DefaultToPricingCode = !PRICINGCODEDEF
                    EditDebDetails = !EDITDEBDET
                    DebCredBalAlloc = !CRBALALLOC
                    BackOrderStatus = !BACKORD
                    ' A stored back-order flag of "Y" is passed back as "B"; other values are
                    ' passed through unchanged.
                    If BackOrderStatus = "Y" Then
                        BackOrderStatus = "B"
                    End If
                    PrintDebBal = !PRINTBAL
                    CurrentOwe = !CURR
                    DaysOwe30 = !D030
                    DaysOwe60 = !D060
                    DaysOwe90 = !D090
                    DaysOwe120 = !D120
                    DaysOwe150 = !D150
                    DaysOwe180 = !D180
                    DaysOwe180Over = !D180OVER
                    TotalOwe = !CBAL

                    ' A cash-only flag "C" blocks account sales and returns only. Flag "A" sets
                    ' AccountSale to True, which is never reset to False here.
                    Select Case !SALESFLAG

                        Case Is = "C"
                            If SalesType = SalesTrans.DebAccSale Or SalesType = SalesTrans.DebAccRet Then
                                clsTopMostMessageBox.Show("This is a cash only debtor !!! Process as a cash transaction !!!", "CASH ONLY DEBTOR", MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000)
                                mySQLdtRead.Close()
                                mySQLconn.Close()
                                Exit Function
                            End If

                        Case Is = "A"
                            AccountSale = True

                    End Select

                    If SalesType = SalesTrans.DebAccSale Then

                        ' The stop-credit status "S" is checked only for account sales, so cash
                        ' sales and quotes on such an account still succeed.
                        If !STATUS = "S" Then
                            clsTopMostMessageBox.Show("Credit limit reached and account not paid !!! Process sale as a cash sale transaction !!!", "DEBTOR ACCOUNT STATUS STOP CREDIT", MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000)
                            bCloseTillOK = True
                            mySQLdtRead.Close()
                            mySQLconn.Close()
                            Exit Function
                        End If

                        ' With limit 5000 and balance 5200, "W" shows the warning and continues to
                        ' return True, while "S" shows it and returns False. A balance equal to
                        ' the limit passes.
                        If TotalOwe > CreditLimit And (CreditLimitCheck = "W" Or CreditLimitCheck = "S") Then
                            clsTopMostMessageBox.Show("Credit limit exceeded !!! Please contact the accounts administrator !!!", "CREDIT LIMIT EXCEEDED", MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000)
                            If CreditLimitCheck = "S" Then
                                mySQLdtRead.Close()
                                mySQLconn.Close()
                                Exit Function
                            End If
                        End If
                    End If
                End With
            End While

            mySQLdtRead.Close()
            mySQLconn.Close()

            ' True is reached only when the reader loop finished without hitting any of the
            ' blocking exits above.
            DebtorDetails = True

        Catch myException As Exception
            clsTopMostMessageBox.Show("Error: " & myException.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            ' On error, bError and ErrorClose both signal failure to the caller, and the result
            ' stays False.
            bError = True
            ErrorClose = True
            If mySQLconn IsNot Nothing Then mySQLconn.Close()
        End Try

    End Function

End Class
