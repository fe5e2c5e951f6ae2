' Copies stock data between MySQL connections and records stock events. One public routine copies
' a stock master row from a local connection to a remote one, and another writes a cost and price
' audit row tagged with this machine's network adapter address. Two private routines post a branch
' GRV, GRN or ADJ as a stock transaction and add the quantity to on hand, including size/colour
' matrix rows. The last writes one stock movement row per cash-up grid line. All share the
' class-level command field mySQLCmd, which each step replaces before executing; on failure a
' top-most message box is shown and the function returns False, and some catch blocks also set
' bError.
Imports System.Net.NetworkInformation
Imports MySql.Data.MySqlClient

Partial Public Class POSFunct
    ''' <summary>
    ''' Reads one STKMAST row for the given company and code from the local connection and inserts
    ''' it on the remote connection. Returns True when the copy succeeds, and also when the local
    ''' row does not exist, since nothing is then inserted. Returns False if the insert reports zero
    ''' rows or any exception occurs. A plain INSERT is used, so an existing remote row is not
    ''' updated in place; if the remote table rejects the row, the exception lands in the catch
    ''' block.
    ''' </summary>
    Public Function STKMASTcreateupdate(StkCo As String, StkCode As String, mySQLStkLocalconn As MySqlConnection, mySQLStkRemoteconn As MySqlConnection) As Boolean
        Dim dtRd As MySqlDataReader = Nothing
        Try
            'READ STOCK ITEM RECORD
            mySQLCmd = New MySqlCommand("SELECT CO,STCODE,DESCR1,DESCR2,TAXC,LCSTEXCL,LCSTINCL,WCSTEXCL,WCSTINCL,TCSTEXCL,TCSTINCL,SCSTEXCL,SCSTINCL," &
                                                    "PER,UNITSPACK,UNITDESCR,DEPC,SUBDEPC,MSUPPACCNT,MANUFACCNT,CLASSC,CLASSC2,CATC,SERVITM,STATUS,SELLBELOWCST,SELLNEGONHAND," &
                                                    "WARRANTYITEM,SERNOTRACK,MATRIXITEM,SCALEITEM,TILEITEM,SQMBOX,KITITEM,KITTYPE,DEPITEM,ROLLITEM,GLASSITEM,WEBITEM,BATCHITEM,BLOCKSPRICE," &
                                                    "STAGDISPATCHIMMEDIATE,DSELLEXCL,DSELLINCL,DMAXDISCPERCT,DMAXDISCSTD,MINGP,FMUP," &
                                                    "PIC1,PIC2,PIC3,PIC4,UPDDATE,UPDTIME,UPDUSERC,MINLVL,MAXLVL,WEIGHT,LENGTH,BREADTH,HEIGHT,ISBN,BARCODE,SUPPCODE," &
                                                    "QTYDECIMAL,NONSTKITEM,NSTKCOSTC,NSTKMINGP,SCALEPRICEEXIN,MATRIXC,COMMITEM,PRINTBOLD,NOTEFUNCT,STKNOTE,WEBNOTE," &
                                                    "SUPPUOM,EDAYITEM,NREFUNDITEM,CASHONLY,DISCCODE,MAXQTYSALE,BRSYNCSKIP,SHELVELOC,MINSELLEXCL,MINSELLINCL,CASEDESCR,UNITCASE,ORDERCASES,LINKCODE," &
                                                    "VERIFYBCODESALE,UPDTIMESTAMP FROM STKMAST WHERE CO = @CO AND STCODE = @STCODE LIMIT 1", mySQLStkLocalconn)
            mySQLCmd.Parameters.AddWithValue("@CO", StkCo)
            mySQLCmd.Parameters.AddWithValue("@STCODE", StkCode)

            dtRd = mySQLCmd.ExecuteReader
            ' LIMIT 1 means the While loop runs at most once; with no matching row the block is
            ' skipped and the function still reports success.
            If dtRd.HasRows Then
                While dtRd.Read
                    With dtRd
                        'COPY LIVE STOCK ITEM TO BRANCH HEAD OFFICE DATABASE 
                        mySQLCmd = New MySqlCommand("INSERT INTO STKMAST (CO,STCODE,DESCR1,DESCR2,TAXC,LCSTEXCL,LCSTINCL,WCSTEXCL,WCSTINCL,TCSTEXCL,TCSTINCL,SCSTEXCL,SCSTINCL," &
                                                    "PER,UNITSPACK,UNITDESCR,DEPC,SUBDEPC,MSUPPACCNT,MANUFACCNT,CLASSC,CLASSC2,CATC,SERVITM,STATUS,SELLBELOWCST,SELLNEGONHAND," &
                                                    "WARRANTYITEM,SERNOTRACK,MATRIXITEM,SCALEITEM,TILEITEM,SQMBOX,KITITEM,KITTYPE,DEPITEM,ROLLITEM,GLASSITEM,WEBITEM,BATCHITEM,BLOCKSPRICE," &
                                                    "STAGDISPATCHIMMEDIATE,DSELLEXCL,DSELLINCL,DMAXDISCPERCT,DMAXDISCSTD,MINGP,FMUP," &
                                                    "PIC1,PIC2,PIC3,PIC4,UPDDATE,UPDTIME,UPDUSERC,MINLVL,MAXLVL,WEIGHT,LENGTH,BREADTH,HEIGHT,ISBN,BARCODE,SUPPCODE," &
                                                    "QTYDECIMAL,NONSTKITEM,NSTKCOSTC,NSTKMINGP,SCALEPRICEEXIN,MATRIXC,COMMITEM,PRINTBOLD,NOTEFUNCT,STKNOTE,WEBNOTE," &
                                                    "SUPPUOM,EDAYITEM,NREFUNDITEM,CASHONLY,DISCCODE,MAXQTYSALE,BRSYNCSKIP,SHELVELOC,MINSELLEXCL,MINSELLINCL,CASEDESCR,UNITCASE,ORDERCASES,LINKCODE," &
                                                    "VERIFYBCODESALE,UPDTIMESTAMP)" &
                                                    " VALUES(@CO,@STCODE,@DESCR1,@DESCR2,@TAXC,@LCSTEXCL,@LCSTINCL,@WCSTEXCL,@WCSTINCL,@TCSTEXCL,@TCSTINCL,@SCSTEXCL,@SCSTINCL," &
                                                    "@PER,@UNITSPACK,@UNITDESCR,@DEPC,@SUBDEPC,@MSUPPACCNT,@MANUFACCNT,@CLASSC,@CLASSC2,@CATC,@SERVITM,@STATUS,@SELLBELOWCST,@SELLNEGONHAND," &
                                                    "@WARRANTYITEM,@SERNOTRACK,@MATRIXITEM,@SCALEITEM,@TILEITEM,@SQMBOX,@KITITEM,@KITTYPE,@DEPITEM,@ROLLITEM,@GLASSITEM,@WEBITEM,@BATCHITEM,@BLOCKSPRICE," &
                                                    "@STAGDISPATCHIMMEDIATE,@DSELLEXCL,@DSELLINCL,@DMAXDISCPERCT,@DMAXDISCSTD,@MINGP,@FMUP," &
                                                    "@PIC1,@PIC2,@PIC3,@PIC4,@UPDDATE,@UPDTIME,@UPDUSERC,@MINLVL,@MAXLVL,@WEIGHT,@LENGTH,@BREADTH,@HEIGHT,@ISBN,@BARCODE,@SUPPCODE," &
                                                    "@QTYDECIMAL,@NONSTKITEM,@NSTKCOSTC,@NSTKMINGP,@SCALEPRICEEXIN,@MATRIXC,@COMMITEM,@PRINTBOLD,@NOTEFUNCT,@STKNOTE,@WEBNOTE," &
                                                    "@SUPPUOM,@EDAYITEM,@NREFUNDITEM,@CASHONLY,@DISCCODE,@MAXQTYSALE,@BRSYNCSKIP,@SHELVELOC,@MINSELLEXCL,@MINSELLINCL,@CASEDESCR,@UNITCASE,@ORDERCASES,@LINKCODE," &
                                                    "@VERIFYBCODESALE,@UPDTIMESTAMP)", mySQLStkRemoteconn)
                        ' The SELECT and INSERT list the same columns in the same order, so each
                        ' reader column name becomes the matching @-parameter. Every value is
                        ' passed as its string form, leaving the server to convert it back to the
                        ' column type, and a NULL column becomes an empty string here.
                        For iCol As Integer = 0 To .FieldCount - 1
                            mySQLCmd.Parameters.AddWithValue("@" & .GetName(iCol), .Item(iCol).ToString)
                        Next
                        ' These five parameters already exist from the loop, so only their values
                        ' are replaced: the company is forced to StkCo and the update stamps
                        ' reflect this copy, not the source row. For example, a copy run at
                        ' 14:05:09 stores UPDTIME 14:05:09 whatever the local row held.
                        mySQLCmd.Parameters("@CO").Value = StkCo
                        mySQLCmd.Parameters("@UPDDATE").Value = Format(Now, "yyyy-MM-dd").ToString
                        mySQLCmd.Parameters("@UPDTIME").Value = Format(Now, "HH:mm:ss").ToString
                        mySQLCmd.Parameters("@UPDUSERC").Value = gsUserCode
                        ' UPDTIMESTAMP holds the current time as an OLE Automation date, with
                        ' whole days in the integer part and the time of day as a fraction, so
                        ' 18:00 adds .75 to the day number; it is written as text in the current
                        ' culture's number format.
                        mySQLCmd.Parameters("@UPDTIMESTAMP").Value = Now.ToOADate.ToString
                        ' Zero affected rows is treated as failure: the reader is closed before
                        ' leaving so the local connection can run later commands, and the result
                        ' stays False.
                        If mySQLCmd.ExecuteNonQuery = 0 Then
                            clsTopMostMessageBox.Show("Creating of stock item details at branch/head office failed !!!", "STOCK ITEM : " + .Item("STCODE"), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                            dtRd.Close()
                            Exit Function
                        End If
                    End With
                End While
            End If
            ' The reader must be closed before the local connection can run another command.
            dtRd.Close()
            STKMASTcreateupdate = True
            Exit Function
        Catch ex As Exception
            ' The reader may still be open if the insert threw mid-loop, and closing it here frees
            ' the local connection; Err.Number is shown alongside the message.
            If dtRd IsNot Nothing AndAlso Not dtRd.IsClosed Then dtRd.Close()
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            bError = True
        End Try
    End Function
    ''' <summary>
    ''' Inserts one STKMASTAUDIT row recording original and adjusted tax, cost, selling price and
    ''' discount values for a stock item. The row is stamped with today's date and time, the current
    ''' user code and this machine's MAC address. Values are written exactly as passed, with no
    ''' comparison between original and adjusted figures. Returns True only when the insert affects
    ''' a row.
    ''' </summary>
    Public Function STKMASTAUDITupdate(StkCo As String, TransNo As String, TType As String, Indicator As String, CredAcc As String,
                                       CredName As String, StkCode As String, StkDescr1 As String, OrigTaxInd As String, AdjTaxInd As String, CostInd As String, OrigCostExcl As Double, OrigCostIncl As Double, AdjCostExcl As Double, AdjCostIncl As Double,
                                       SellPriceInd As String, OrigSellExcl As Double, OrigSellIncl As Double, OrigDiscPerct As Double, OrigDiscStd As String, AdjSellExcl As Double, AdjSellIncl As Double, AdjDiscPerct As Double, AdjDiscStd As String, OrigVal As String, AdjVal As String, ByVal mySQLStkconn As MySqlConnection) As Boolean
        Dim mac_address As String = ""
        ' Picks the first adapter, in the order the system lists them, that is up and is either
        ' wired Ethernet or Wi-Fi. Its address is stored as uppercase hex digits with no
        ' separators, so a six-byte address gives twelve characters; if no adapter qualifies, the
        ' audit row gets an empty string. This runs outside the Try, so an exception while
        ' enumerating adapters is not caught here.
        Dim nics As NetworkInterface() = NetworkInterface.GetAllNetworkInterfaces()
        For Each adapter In nics
            If (adapter.OperationalStatus = OperationalStatus.Up) AndAlso (adapter.NetworkInterfaceType = NetworkInterfaceType.Ethernet Or adapter.NetworkInterfaceType = NetworkInterfaceType.Wireless80211) Then
                mac_address = adapter.GetPhysicalAddress.ToString.Trim
                Exit For
            End If
        Next

        Try
            mySQLCmd = New MySqlCommand("INSERT INTO STKMASTAUDIT (CO,TRANSNO,TTYPE,IND,CRACC,NAME,DATE,TIME,USERC,STCODE,DESCR1,ORIGTAXIND,ADJTAXIND," &
                                        "COSTIND,ORIGCOSTEXCL,ORIGCOSTINCL,ADJCOSTEXCL,ADJCOSTINCL,SPRICEIND,ORIGSELLEXCL,ORIGSELLINCL,ORIGDISCPERCT,ORIGDISCSTD,ADJSELLEXCL,ADJSELLINCL,ADJDISCPERCT,ADJDISCSTD,ORIGVAL,ADJVAL,MACADDR)" & _
                                        " VALUES(@CO,@TRANSNO,@TTYPE,@IND,@CRACC,@NAME,@DATE,@TIME,@USERC,@STCODE,@DESCR1,@ORIGTAXIND,@ADJTAXIND," &
                                        "@COSTIND,@ORIGCOSTEXCL,@ORIGCOSTINCL,@ADJCOSTEXCL,@ADJCOSTINCL,@SPRICEIND,@ORIGSELLEXCL,@ORIGSELLINCL,@ORIGDISCPERCT,@ORIGDISCSTD,@ADJSELLEXCL,@ADJSELLINCL,@ADJDISCPERCT,@ADJDISCSTD,@ORIGVAL,@ADJVAL,@MACADDR)", mySQLStkconn)
            With mySQLCmd.Parameters
                .AddWithValue("@CO", StkCo)
                .AddWithValue("@TRANSNO", TransNo)
                .AddWithValue("@TTYPE", TType)
                .AddWithValue("@IND", Indicator)
                .AddWithValue("@CRACC", CredAcc)
                .AddWithValue("@NAME", CredName)
                ' Date and time are formatted as text in the yyyy-MM-dd and HH:mm:ss layouts; the
                ' time uses a 24-hour clock, so 2:30 pm is stored as 14:30:00.
                .AddWithValue("@DATE", Format(Now, "yyyy-MM-dd"))
                .AddWithValue("@TIME", Format(Now, "HH:mm:ss"))
                .AddWithValue("@USERC", gsUserCode)
                .AddWithValue("@STCODE", StkCode)
                .AddWithValue("@DESCR1", StkDescr1)
                .AddWithValue("@ORIGTAXIND", OrigTaxInd)
                .AddWithValue("@ADJTAXIND", AdjTaxInd)
                .AddWithValue("@COSTIND", CostInd)
                .AddWithValue("@ORIGCOSTEXCL", OrigCostExcl)
                .AddWithValue("@ORIGCOSTINCL", OrigCostIncl)
                .AddWithValue("@ADJCOSTEXCL", AdjCostExcl)
                .AddWithValue("@ADJCOSTINCL", AdjCostIncl)
                .AddWithValue("@SPRICEIND", SellPriceInd)
                .AddWithValue("@ORIGSELLEXCL", OrigSellExcl)
                .AddWithValue("@ORIGSELLINCL", OrigSellIncl)
                .AddWithValue("@ORIGDISCPERCT", OrigDiscPerct)
                .AddWithValue("@ORIGDISCSTD", OrigDiscStd)
                .AddWithValue("@ADJSELLEXCL", AdjSellExcl)
                .AddWithValue("@ADJSELLINCL", AdjSellIncl)
                .AddWithValue("@ADJDISCPERCT", AdjDiscPerct)
                .AddWithValue("@ADJDISCSTD", AdjDiscStd)
                .AddWithValue("@ORIGVAL", OrigVal)
                .AddWithValue("@ADJVAL", AdjVal)
                .AddWithValue("@MACADDR", mac_address)
            End With
            ' A zero row count returns False without setting bError; only an exception sets it.
            If mySQLCmd.ExecuteNonQuery = 0 Then
                clsTopMostMessageBox.Show("Updating of STKMASTAUDIT table failed !!!", "UPDATING TRANSACTION LINE DETAILS", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Exit Function
            End If
            STKMASTAUDITupdate = True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            bError = True
        End Try
        Exit Function
    End Function

    ''' <summary>
    ''' Posts one branch stock transaction row into STKTRANS on mySQLconn3. The company is the
    ''' global gsSYSCo rather than a parameter, and the transaction date comes from the shared
    ''' dTransDate. Note codes and the MATRIX code are skipped and reported as success.
    ''' </summary>
    Private Function STKTRANSHOADJGRVHeadOfficesyncronize(TransType As String, Warehouse As String, Qty As Double, StockCode As String, StockDescr1 As String, Matrix As String, SizeCode As String, ColourCode As String, CostExcl As Double, TransactionNo As String, Comments As String,
                                           Ref As String, BranchCode As String, AccPeriod As String, ByRef mySQLconn3 As MySqlConnection) As Boolean
        Try
            ' And binds tighter than Or, so the test is (code between NOTES0 and NOTES99) Or code
            ' is MATRIX. The range is a string comparison made character by character: NOTES5 and
            ' NOTES10 both fall inside, while NOTES, being shorter than NOTES0, falls below it.
            If StockCode >= "NOTES0" And StockCode <= "NOTES99" Or StockCode = "MATRIX" Then
                STKTRANSHOADJGRVHeadOfficesyncronize = True
                Exit Function
            End If
            Dim SaveSizeCode As String
            Dim SaveCode As String
            Dim SaveComments As String
            SaveSizeCode = SizeCode
            SaveCode = ColourCode
            ' Because COSTEXCL is written through Math.Abs below, flipping the sign here does not
            ' change the stored value: both 12.50 and -12.50 are stored as 12.50.
            CostExcl = CostExcl * -1
            SaveComments = Comments
            ' For GRV, GRN and ADJ the comment is replaced by a fixed prefix plus the branch
            ' company name, cut to at most 50 characters and trimmed; any other type keeps the
            ' caller's comment. For example, a 40-character name after the 16-character prefix GRV
            ' AT BRANCH : gives 56 characters, which are cut to the first 50.
            Select Case TransType
                Case "GRV"
                    Comments = "GRV AT BRANCH : " & gsSYSCoName
                    Comments = Microsoft.VisualBasic.Left(Comments, 50).Trim
                Case "GRN"
                    Comments = "GRN AT BRANCH : " & gsSYSCoName
                    Comments = Microsoft.VisualBasic.Left(Comments, 50).Trim
                Case "ADJ"
                    Comments = "ADJ AT BRANCH : " & gsSYSCoName
                    Comments = Microsoft.VisualBasic.Left(Comments, 50).Trim
            End Select
            ' SaveComments is reset to the rewritten comment, so REF2 and DESCR below receive the
            ' same text whatever the type.
            SaveComments = Comments

            'Create stck transaction record
            mySQLCmd = New MySqlCommand("INSERT INTO STKTRANS (CO,WH,TRANSNO,TTYPE,STCODE,TDATE,QTY,COSTEXCL,REF1,REF2,DESCR,USERC,USERDATE,USERTIME,ACCPERIOD,ACCNO,SIZEC,COLC)" &
                                        " VALUES(@CO,@WH,@TRANSNO,@TTYPE,@STCODE,@TDATE,@QTY,@COSTEXCL,@REF1,@REF2,@DESCR,@USERC,@USERDATE,@USERTIME,@ACCPERIOD,@ACCNO,@SIZEC,@COLC)", mySQLconn3)
            With mySQLCmd.Parameters
                .AddWithValue("@CO", gsSYSCo)
                .AddWithValue("@WH", Warehouse)
                .AddWithValue("@TRANSNO", TransactionNo)
                .AddWithValue("@TTYPE", TransType)
                .AddWithValue("@STCODE", StockCode)
                ' TDATE comes from the shared dTransDate, while USERDATE and USERTIME record when
                ' this row was written.
                .AddWithValue("@TDATE", Format(dTransDate, "yyyy-MM-dd"))
                .AddWithValue("@QTY", Qty)
                .AddWithValue("@COSTEXCL", Math.Abs(CostExcl))
                .AddWithValue("@REF1", Ref)
                .AddWithValue("@REF2", Comments)
                .AddWithValue("@DESCR", SaveComments)
                .AddWithValue("@USERC", gsUserCode)
                .AddWithValue("@USERDATE", Format(Now, "yyyy-MM-dd"))
                .AddWithValue("@USERTIME", Format(Now, "HH:mm:ss"))
                .AddWithValue("@ACCPERIOD", AccPeriod)
                ' ACCNO carries the branch code, and SIZEC and COLC receive the caller's size and
                ' colour codes unchanged.
                .AddWithValue("@ACCNO", BranchCode)
                .AddWithValue("@SIZEC", SaveSizeCode)
                .AddWithValue("@COLC", SaveCode)
            End With
            ' No reader is opened in this routine, so failure paths close nothing and do not set
            ' bError; the caller sees only the False result and the message box.
            If mySQLCmd.ExecuteNonQuery = 0 Then
                clsTopMostMessageBox.Show("Updating of BRANCH TO HEAD OFFICE STKTRANS table failed !!!", "UPDATING STOCK ITEM : " & StockCode & " - " & StockDescr1, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Exit Function
            End If

            STKTRANSHOADJGRVHeadOfficesyncronize = True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try

        Exit Function
    End Function
    ''' <summary>
    ''' Adds Qty to ONHAND of the stock item in STKMAST on mySQLconn3. For matrix items it also adds
    ''' Qty to the size/colour row in STKMASTMATRIX, first copying that row from mySQLconn5 when
    ''' mySQLconn3 lacks it. The company is the shared sStkCo for every lookup and write, and Qty is
    ''' added as given, so a negative quantity lowers on hand. Returns True only when every required
    ''' update touches a row.
    ''' </summary>
    Private Function STKMASTHOADJGRVHeadOfficesyncronize(Qty As Double, StockCode As String, StockDescr1 As String, Matrix As String, SizeCode As String, ColourCode As String, ByRef mySQLconn3 As MySqlConnection, ByRef mySQLconn5 As MySqlConnection) As Boolean
        Dim sBarCode As String = ""
        Dim dtRd As MySqlDataReader = Nothing
        Try
            ' This is the same exclusion as in the transaction routine: codes in the NOTES0 to
            ' NOTES99 string range and the MATRIX code report success without touching stock.
            If StockCode >= "NOTES0" And StockCode <= "NOTES99" Or StockCode = "MATRIX" Then
                STKMASTHOADJGRVHeadOfficesyncronize = True
                Exit Function
            End If

            'Update branch link stock master table used for db head office synchronization
            mySQLCmd = New MySqlCommand("UPDATE STKMAST SET ONHAND = (ONHAND + @QTY) WHERE CO = @CO AND STCODE = @STCODE LIMIT 1", mySQLconn3)
            mySQLCmd.Parameters.AddWithValue("@QTY", Qty)
            mySQLCmd.Parameters.AddWithValue("@CO", sStkCo)
            mySQLCmd.Parameters.AddWithValue("@STCODE", StockCode)
            ' If the item is missing from this STKMAST, the update touches no row and the routine
            ' stops before any matrix work.
            If mySQLCmd.ExecuteNonQuery = 0 Then
                clsTopMostMessageBox.Show("Updating of BRANCH TO HEAD OFFICE STKMAST table failed !!!", "UPDATING STOCK ITEM : " & StockCode & " - " & StockDescr1, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Exit Function
            End If

            ' Any Matrix value other than empty or N marks a size/colour item, so Y enters this
            ' block while N and empty skip it.
            If Not (Matrix = "" Or Matrix = "N") Then
                ' The matrix barcode is the plain concatenation of stock, size and colour codes,
                ' so ABC, L and RED give ABCLRED; the same key is used for the lookup, the copy
                ' and the update.
                sBarCode = StockCode & SizeCode & ColourCode
                Dim bInsert As Boolean = True
                mySQLCmd = New MySqlCommand("SELECT STCODE FROM STKMASTMATRIX WHERE CO = @CO AND STCODE = @STCODE AND BARCODE = @BARCODE LIMIT 1", mySQLconn3)
                mySQLCmd.Parameters.AddWithValue("@CO", sStkCo)
                mySQLCmd.Parameters.AddWithValue("@STCODE", StockCode)
                mySQLCmd.Parameters.AddWithValue("@BARCODE", sBarCode)
                ' Only existence is checked, and the reader is closed before any further command
                ' runs on this connection.
                dtRd = mySQLCmd.ExecuteReader
                If dtRd.HasRows Then
                    bInsert = False
                Else
                    bInsert = True
                End If
                dtRd.Close()
                If bInsert Then
                    ' The missing row is read from mySQLconn5 and inserted into mySQLconn3 with CO
                    ' forced to sStkCo. ONHAND is not in the column list, so the inserted row
                    ' takes the table's default for it before the increment below.
                    mySQLCmd = New MySqlCommand("SELECT CO,STCODE,MATRIXC,BARCODE,SIZEC,COLC,STATUS,UPDTIMESTAMP FROM STKMASTMATRIX WHERE CO = @CO AND STCODE = @STCODE AND BARCODE = @BARCODE LIMIT 1", mySQLconn5)
                    mySQLCmd.Parameters.AddWithValue("@CO", sStkCo)
                    mySQLCmd.Parameters.AddWithValue("@STCODE", StockCode)
                    mySQLCmd.Parameters.AddWithValue("@BARCODE", sBarCode)
                    dtRd = mySQLCmd.ExecuteReader
                    ' If mySQLconn5 has no such row, nothing is inserted; the update below then
                    ' touches no row and the routine returns False.
                    If dtRd.HasRows Then
                        'extract values
                        While dtRd.Read
                            With dtRd
                                mySQLCmd = New MySqlCommand("INSERT INTO STKMASTMATRIX (CO,STCODE,MATRIXC,BARCODE,SIZEC,COLC,STATUS,UPDTIMESTAMP) VALUES(@CO,@STCODE,@MATRIXC,@BARCODE,@SIZEC,@COLC,@STATUS,@UPDTIMESTAMP)", mySQLconn3)
                                mySQLCmd.Parameters.AddWithValue("@CO", sStkCo)
                                mySQLCmd.Parameters.AddWithValue("@STCODE", .Item("STCODE"))
                                mySQLCmd.Parameters.AddWithValue("@MATRIXC", .Item("MATRIXC"))
                                mySQLCmd.Parameters.AddWithValue("@BARCODE", .Item("BARCODE"))
                                mySQLCmd.Parameters.AddWithValue("@SIZEC", .Item("SIZEC"))
                                ' COLC, STATUS and UPDTIMESTAMP are passed as strings, so NULLs
                                ' become empty strings, while STCODE, MATRIXC, BARCODE and SIZEC
                                ' keep the reader's value types.
                                mySQLCmd.Parameters.AddWithValue("@COLC", .Item("COLC").ToString)
                                mySQLCmd.Parameters.AddWithValue("@STATUS", .Item("STATUS").ToString)
                                mySQLCmd.Parameters.AddWithValue("@UPDTIMESTAMP", .Item("UPDTIMESTAMP").ToString)
                                If mySQLCmd.ExecuteNonQuery = 0 Then
                                    clsTopMostMessageBox.Show("Creating of stock item size colour matrix details at head office failed !!!", "STOCK ITEM : " + .Item("STCODE"), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                                    ' The reader on mySQLconn5 is closed before leaving so that
                                    ' connection stays usable.
                                    dtRd.Close()
                                    Exit Function
                                End If
                            End With
                        End While
                    End If
                    dtRd.Close()
                End If

                'Update branch link stock master matrix table used for db head office synchronization
                mySQLCmd = New MySqlCommand("UPDATE STKMASTMATRIX SET ONHAND = (ONHAND + @QTY) WHERE CO = @CO AND STCODE = @STCODE AND BARCODE = @BARCODE LIMIT 1", mySQLconn3)
                ' The same Qty goes to both the item and its matrix row, so the matrix row's on
                ' hand moves in step with the item total.
                mySQLCmd.Parameters.AddWithValue("@QTY", Qty)
                mySQLCmd.Parameters.AddWithValue("@CO", sStkCo)
                mySQLCmd.Parameters.AddWithValue("@STCODE", StockCode)
                mySQLCmd.Parameters.AddWithValue("@BARCODE", sBarCode)
                If mySQLCmd.ExecuteNonQuery = 0 Then
                    clsTopMostMessageBox.Show("Updating of BRANCH TO HEAD OFFICE STKMASTMATRIX table failed !!!", "UPDATING STOCK ITEM : " & StockCode & " - " & StockDescr1, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                    Exit Function
                End If
            End If
            STKMASTHOADJGRVHeadOfficesyncronize = True
        Catch ex As Exception
            ' Closes whichever reader was left open when the exception occurred; unlike the public
            ' routines, this catch does not set bError.
            If dtRd IsNot Nothing AndAlso Not dtRd.IsClosed Then dtRd.Close()
            clsTopMostMessageBox.Show("Error: " & ex.Message, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try

        Exit Function
    End Function
    ''' <summary>
    ''' Writes one STKMOVE row per line of the cash-up grid. Costs, selling prices and the quantity
    ''' columns from OBAL through RET come from the grid, while the closing balance comes from the
    ''' current STKMAST on hand. Returns True only after every row inserts, and an empty grid
    ''' returns True with nothing written. A failing row stops the loop at that row.
    ''' </summary>
    Private Function STKMOVECashupupdate(ByVal SQLTrans As MySqlTransaction, grdTrans As DataGridView) As Boolean
        Dim i As Integer
        Dim sCode As String = ""
        Dim iOnHand As Double = 0
        Try
            mySQLCmd.Transaction = SQLTrans
            With grdTrans
                For i = 0 To .RowCount - 1
                    sCode = .Item("CODE", i).Value
                    ' iOnHand is reset for each row, so an item missing from STKMAST gets a
                    ' closing balance of 0 rather than the previous item's value.
                    iOnHand = 0

                    mySQLCmd = New MySqlCommand("SELECT ONHAND FROM STKMAST WHERE CO = @CO AND STCODE = @STCODE LIMIT 1", mySQLStockconn)
                    mySQLCmd.Parameters.AddWithValue("@CO", sStkCo)
                    mySQLCmd.Parameters.AddWithValue("@STCODE", sCode)
                    mySQLdtRead = mySQLCmd.ExecuteReader
                    ' LIMIT 1 yields at most one row; the reader is closed before the insert
                    ' because the same connection runs both commands.
                    While mySQLdtRead.Read
                        iOnHand = mySQLdtRead("ONHAND")
                    End While
                    mySQLdtRead.Close()

                    'CHANGES OTHERS = DAMAGE AND LEFTOVER = COOP STOCK
                    mySQLCmd = New MySqlCommand("INSERT INTO STKMOVE (CO,STCODE,DATE,COSTEXCL,COSTINCL,NETTSELLEXCL,NETTSELLINCL,OBAL,LEFTOVER,IBT,GRV,GRN,DAMAGE, " &
                                                "SHORT,SOLD,RET,CBAL,LASTSOLD,CASHUPNO) VALUES(@CO,@STCODE,@DATE,@COSTEXCL,@COSTINCL,@NETTSELLEXCL,@NETTSELLINCL,@OBAL,@LEFTOVER,@IBT,@GRV,@GRN,@DAMAGE," &
                                                "@SHORT,@SOLD,@RET,@CBAL,@LASTSOLD,@CASHUPNO)", mySQLStockconn)
                    mySQLCmd.Parameters.AddWithValue("@CO", sStkCo)
                    mySQLCmd.Parameters.AddWithValue("@STCODE", sCode)
                    mySQLCmd.Parameters.AddWithValue("@DATE", Format(dTransDate, "yyyy-MM-dd"))
                    ' Grid values are converted with the invariant culture, so a cell holding 12.5
                    ' is sent as 12.5 even where the local format writes 12,5. Some grid column
                    ' names differ from the table's: SELLEXCL feeds NETTSELLEXCL, DAMAGED feeds
                    ' DAMAGE and SHORTQTY feeds SHORT.
                    mySQLCmd.Parameters.AddWithValue("@COSTEXCL", Convert.ToString(.Item("COSTEXCL", i).Value, Globalization.CultureInfo.InvariantCulture))
                    mySQLCmd.Parameters.AddWithValue("@COSTINCL", Convert.ToString(.Item("COSTINCL", i).Value, Globalization.CultureInfo.InvariantCulture))
                    mySQLCmd.Parameters.AddWithValue("@NETTSELLEXCL", Convert.ToString(.Item("SELLEXCL", i).Value, Globalization.CultureInfo.InvariantCulture))
                    mySQLCmd.Parameters.AddWithValue("@NETTSELLINCL", Convert.ToString(.Item("SELLINCL", i).Value, Globalization.CultureInfo.InvariantCulture))
                    mySQLCmd.Parameters.AddWithValue("@OBAL", Convert.ToString(.Item("OBAL", i).Value, Globalization.CultureInfo.InvariantCulture))
                    mySQLCmd.Parameters.AddWithValue("@LEFTOVER", Convert.ToString(.Item("LEFTOVER", i).Value, Globalization.CultureInfo.InvariantCulture))
                    mySQLCmd.Parameters.AddWithValue("@IBT", Convert.ToString(.Item("IBT", i).Value, Globalization.CultureInfo.InvariantCulture))
                    mySQLCmd.Parameters.AddWithValue("@GRV", Convert.ToString(.Item("GRV", i).Value, Globalization.CultureInfo.InvariantCulture))
                    mySQLCmd.Parameters.AddWithValue("@GRN", Convert.ToString(.Item("GRN", i).Value, Globalization.CultureInfo.InvariantCulture))
                    mySQLCmd.Parameters.AddWithValue("@DAMAGE", Convert.ToString(.Item("DAMAGED", i).Value, Globalization.CultureInfo.InvariantCulture))
                    mySQLCmd.Parameters.AddWithValue("@SHORT", Convert.ToString(.Item("SHORTQTY", i).Value, Globalization.CultureInfo.InvariantCulture))
                    mySQLCmd.Parameters.AddWithValue("@SOLD", Convert.ToString(.Item("SOLD", i).Value, Globalization.CultureInfo.InvariantCulture))
                    mySQLCmd.Parameters.AddWithValue("@RET", Convert.ToString(.Item("RET", i).Value, Globalization.CultureInfo.InvariantCulture))
                    ' CBAL is the stock master on hand read just above, not a figure computed from
                    ' the grid columns.
                    mySQLCmd.Parameters.AddWithValue("@CBAL", iOnHand)
                    ' LASTSOLD is formatted to yyyy-MM-dd from the grid cell value, and iCashUpNo2
                    ' ties every row of this run to the same cash-up number.
                    mySQLCmd.Parameters.AddWithValue("@LASTSOLD", Format(.Item("LASTSOLD", i).Value, "yyyy-MM-dd"))
                    mySQLCmd.Parameters.AddWithValue("@CASHUPNO", iCashUpNo2)
                    ' A row that inserts nothing shows the message and returns False without
                    ' setting bError; rows already written in this call are not removed here.
                    If mySQLCmd.ExecuteNonQuery = 0 Then
                        clsTopMostMessageBox.Show("Updating of STKMOVE table failed !!!", "UPDATING STOCK MOVEMENTS DETAILS", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        Exit Function
                    End If
                Next
                ' This is reached only after every grid row has inserted, so it also covers an
                ' empty grid.
                STKMOVECashupupdate = True
            End With

        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            bError = True
        End Try
        Exit Function

    End Function
End Class
