Imports MySql.Data.MySqlClient

Partial Public Class POSFunct

    ''' <summary>
    ''' Totals the company's unprocessed DTRANS rows per cashier, till and calendar day, and writes
    ''' one ANNTRANS row for each transaction type whose rounded TOTINCL is not 0. Returns True once
    ''' every group is written. Returns False when an insert affects no row or an exception is
    ''' raised. Nothing here marks DTRANS rows as processed, and the sub-queries need them still at
    ''' PROCESSED = 'N'.
    ''' </summary>
    Private Function ANNTRANSEndOfDayupdate(ByVal SQLTrans As MySqlTransaction) As Boolean
        ' mySQLRead serves every per-group sub-query in turn, and each use is closed before the
        ' next command.
        Dim mySQLRead As MySqlDataReader = Nothing

        ' sUserC, iTillNo and dTransDT hold the key of the DTRANS row just read. Each pass
        ' compares them with the previous-group keys to decide whether that group has ended before
        ' this row is counted.
        Dim sUserC As String
        Dim iTillNo As Integer
        Dim dTransDT As Date
        ' dAMOUNTINCL through dDISC are the seven CS totals of the running group. Only dAMOUNTINCL
        ' decides whether the CS row is written, so CS lines whose TOTAL values cancel out leave
        ' no CS row even when their cost or discount sums are not 0.
        Dim dAMOUNTINCL As Double
        Dim dCOSTEXCL As Double
        Dim dCOSTINCL As Double
        Dim dPROFIT As Double
        Dim dVAT As Double
        Dim dVATEXEMPT As Double
        Dim dDISC As Double
        ' dANNCSSALEQTY receives the group's summed cash payments, not a quantity, and is written
        ' to PAYMV of the CS row. It is set only by the cash query and is zeroed at each reset.
        Dim dANNCSSALEQTY As Double
        ' The CR totals mirror the CS set. Like every per-type total below, they are rounded at a
        ' group break, written if their TOTINCL is not 0, and then zeroed.
        Dim dANNCRTOTINCL As Double
        Dim dANNCRCOSTEXCL As Double
        Dim dANNCRCOSTINCL As Double
        Dim dANNCRPROFIT As Double
        Dim dANNCRVAT As Double
        Dim dANNCRVATEXEMPT As Double
        Dim dANNCRDISC As Double
        ' TD, SDIS and DJD each keep one figure, the plain sum of TOTAL over their lines.
        Dim dANNTDTOTINCL As Double
        Dim dANNSDISTOTINCL As Double
        Dim dANNDJDTOTINCL As Double
        Dim dANNDASTOTINCL As Double
        ' DAS, DAR, DCS and DCR each keep an AMOUNTNETT total besides the CS-style figures. It
        ' sums TOTAL of lines whose TAXC and TAXIND are both 'Z' and is written to TOTEXPORT.
        Dim dANNDASCOSTEXCL As Double
        Dim dANNDASCOSTINCL As Double
        Dim dANNDASAMOUNTNETT As Double
        Dim dANNDASPROFIT As Double
        Dim dANNDASVAT As Double
        Dim dANNDASVATEXEMPT As Double
        Dim dANNDASDISC As Double
        Dim dANNDARTOTINCL As Double
        Dim dANNDARCOSTEXCL As Double
        Dim dANNDARCOSTINCL As Double
        Dim dANNDARAMOUNTNETT As Double
        Dim dANNDARPROFIT As Double
        Dim dANNDARVAT As Double
        Dim dANNDARVATEXEMPT As Double
        Dim dANNDARDISC As Double
        Dim dANNDCSTOTINCL As Double
        Dim dANNDCSCOSTEXCL As Double
        Dim dANNDCSCOSTINCL As Double
        Dim dANNDCSAMOUNTNETT As Double
        Dim dANNDCSPROFIT As Double
        Dim dANNDCSVAT As Double
        Dim dANNDCSVATEXEMPT As Double
        Dim dANNDCSDISC As Double
        Dim dANNDCRTOTINCL As Double
        Dim dANNDCRCOSTEXCL As Double
        Dim dANNDCRCOSTINCL As Double
        Dim dANNDCRAMOUNTNETT As Double
        Dim dANNDCRPROFIT As Double
        Dim dANNDCRVAT As Double
        Dim dANNDCRVATEXEMPT As Double
        Dim dANNDCRDISC As Double
        ' DAP, DPR, DPA, LS, LP, LE and LR keep a single TOTINCL total each; LP is filled from
        ' DTRANS rows of type 'P5'.
        Dim dANNDAPTOTINCL As Double
        Dim dANNDPRTOTINCL As Double
        Dim dANNDPATOTINCL As Double
        Dim dANNLSTOTINCL As Double
        Dim dANNLPTOTINCL As Double
        Dim dANNLETOTINCL As Double
        Dim dANNLRTOTINCL As Double
        ' The LPU totals follow the CS layout of seven figures, with no nett total, head count or
        ' payment figures.
        Dim dANNLPUTOTINCL As Double
        Dim dANNLPUCOSTEXCL As Double
        Dim dANNLPUCOSTINCL As Double
        Dim dANNLPUPROFIT As Double
        Dim dANNLPUVAT As Double
        Dim dANNLPUVATEXEMPT As Double
        Dim dANNLPUDISC As Double
        ' dPayNonBnk is shared by the CS and DCS inserts. Each of them zeroes it and refills it
        ' from its own payment table, POSPAYMV for CS and DBPAYMV for DCS, right before its
        ' insert, so the two values never mix.
        Dim dPayNonBnk As Double
        ' iAnnTransHD, iAnnTransCRHD, iAnnTransDBHD and iAnnTransDCRHD sum the HEADCOUNT of CS,
        ' CR, DCS and DCR lines. iAnnTransCSHD and iAnnTransDBCSHD instead receive the distinct
        ' transaction counts read for CS and DCS.
        Dim iAnnTransHD As Integer
        Dim iAnnTransCRHD As Integer
        Dim iAnnTransDBHD As Integer
        Dim iAnnTransDCRHD As Integer
        Dim iAnnTransCSHD As Integer
        Dim iAnnTransDBCSHD As Integer
        ' dANNEODNo is a Decimal, so the four-decimal value it takes after rounding is held
        ' exactly rather than as a binary fraction.
        Dim dANNEODNo As Decimal

        ' These are the keys of the group being totalled. Every query and insert for that group
        ' uses them, not the current row's values.
        Dim sSysPreviousUser As String
        ' iPreviousTillNo and dPreviousCUDate complete the group key with sSysPreviousUser. All
        ' three change together, only at a group break, and only after the closing group's rows
        ' are written.
        Dim iPreviousTillNo As Integer

        'VARIABLES USED TO CONTROL COUNT OF DAY PER CASHUP
        Dim dPreviousCUDate As Date
        ' dNewCUDate holds the day whose EOD number is current. It differs from dPreviousCUDate
        ' only across a day change.
        Dim dNewCUDate As Date

        ' With no DTRANS rows the keys keep these starting values: an empty user, till 0 and the
        ' default Date. All totals stay 0 then, so every insert after the loop is skipped and none
        ' of these values is written.
        sSysPreviousUser = ""

        ' dANNEODNo starts from iEODNo and is the EODNO written on every ANNTRANS row; iEODNo
        ' itself is not changed here.
        dANNEODNo = iEODNo

        ' Everything from opening the second connection to the last insert runs inside this Try.
        ' An exception anywhere lands in Catch, and Finally then closes any reader still open and
        ' the second connection before the function returns.
        Try

            mySQLCmd.Transaction = SQLTrans

            ' The outer reader keeps mySQLconn2 busy for the whole loop, and a MySQL connection
            ' allows only one open reader at a time. That is why the per-group queries and inserts
            ' run on mySQLconn instead. Moving them onto mySQLconn2 would fail while mySQLdtRead
            ' is open.
            mySQLconn2 = New MySqlConnection(gsmySQLConnectString)
            ' Opening a separate connection here, rather than reusing mySQLconn, is what lets the
            ' outer reader and the per-group commands run side by side. If Open fails, nothing has
            ' been written yet and the Catch returns False.
            mySQLconn2.Open()
            ' The outer reader stays open while every group's inserts run, so reading can pause
            ' for a long time between rows. Raising the session read and write timeouts to 99999
            ' seconds, about 27.8 hours, keeps the server from dropping the result stream during
            ' those pauses.
            mySQLCmd = New MySqlCommand("SET NET_WRITE_TIMEOUT=99999; SET NET_READ_TIMEOUT=99999", mySQLconn2)
            ' SET without GLOBAL changes only the current session, so the raised timeouts apply to
            ' mySQLconn2 and not to mySQLconn or other clients. Both statements travel in one
            ' command text, separated by a semicolon.
            mySQLCmd.ExecuteNonQuery()
            ' Grouping below compares each row only with the one before it, so all rows of one
            ' cashier, till and day must arrive together. Sorting by DATE, USERC and TILLNO
            ' provides that. A sort that interleaves cashiers within a day would split one group
            ' into several sets of ANNTRANS rows. P1 to P4 are kept out of the totals; P1, P2 and
            ' P3 are read by the payment sub-queries instead.
            mySQLCmd = New MySqlCommand("SELECT TTYPE,USERC,TILLNO,ACCPERIOD,CODE,QTY,COSTEXCL,COSTINCL,DISCAMNT,TOTAL,PROFIT,TAXIND,TAXC,VATAMNT,HEADCOUNT,DATE FROM DTRANS WHERE CO = @CO AND PROCESSED = 'N' AND (TTYPE <> 'P1' AND TTYPE <> 'P2' AND TTYPE <> 'P3' AND TTYPE <> 'P4') ORDER BY DATE,USERC,TILLNO", mySQLconn2)
            ' The company code is bound as a parameter and limits the read to gsSYSCo. Every
            ' sub-query and insert below uses the same value, so all rows written belong to that
            ' company.
            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
            ' mySQLdtRead is declared outside this function. It stays open across the whole While
            ' loop and is closed after the last group, or in Finally when the run stops early.
            mySQLdtRead = mySQLCmd.ExecuteReader()

            ' Each pass handles one DTRANS line in three steps: seed the keys on the first line,
            ' close the running group if a key changed, then add the line to its type's totals.
            ' Trace: lines (A, till 1, day 1), (A, till 1, day 1), (B, till 1, day 1) give no
            ' break on the first two and a break on the third, which writes A's totals before B's
            ' line is added.
            While mySQLdtRead.Read

                ' Within the With block, .Item reads a column of the current outer row by name. An
                ' unknown column name raises an exception at run time, which ends the run through
                ' Catch with False.
                With mySQLdtRead
                    ' USERC, TILLNO and DATE form the group key, and DATE is compared by day only.
                    sUserC = .Item("USERC")
                    ' These assignments convert the column values to String, Integer and Date. A
                    ' NULL value cannot be converted that way, so a DTRANS row with no USERC,
                    ' TILLNO or DATE raises an exception and stops the run.
                    iTillNo = .Item("TILLNO")
                    ' dTransDT keeps whatever time part the column holds; only the comparisons and
                    ' the SQL text strip it, by formatting the value as yyyy-MM-dd.
                    dTransDT = .Item("DATE")

                    'Checks for date
                    If sSysPreviousUser = "" Then
                        ' Until the first row is read, the previous keys are unset. This step
                        ' seeds them from that row, so the break test below does not fire on it.
                        sSysPreviousUser = sUserC
                        ' The till is seeded with the rest, so a second row from the same cashier,
                        ' till and day compares equal on every key and joins the group.
                        iPreviousTillNo = iTillNo
                        ' dPreviousCUDate carries the time of the group's first row, but every
                        ' later use formats it to yyyy-MM-dd, so that time never reaches a query
                        ' or the DATE column written.
                        dPreviousCUDate = dTransDT
                        dNewCUDate = dTransDT
                    End If

                    ' A change of cashier, till or calendar day closes the running group. Its
                    ' totals are rounded, written and zeroed before the current row is added, so
                    ' the current row always starts the new group. Dates are compared as
                    ' yyyy-MM-dd, so rows at different times of one day stay in one group.
                    If sUserC <> sSysPreviousUser Or iTillNo <> iPreviousTillNo Or Format(dTransDT, "yyyy-MM-dd") <> Format(dPreviousCUDate, "yyyy-MM-dd") Then
                        If Format(dNewCUDate, "yyyy-MM-dd") <> Format(dPreviousCUDate, "yyyy-MM-dd") Then
                            dANNEODNo = dANNEODNo + 0.0
                            ' Format returns a string, which is converted back to Decimal on
                            ' assignment, rounding dANNEODNo to four decimals.
                            dANNEODNo = Format(dANNEODNo, "0.0000")
                            dNewCUDate = dTransDT
                        End If
                        ' Every total is rounded to two decimals before its zero test and insert,
                        ' so 10.456 becomes 10.46. This also turns floating-point residue, such as
                        ' 0.0000000001 left after equal plus and minus lines, into 0, so that type
                        ' is skipped. This block and the inserts after it are repeated after the
                        ' loop for the last group; a change to one must be made in both.
                        dAMOUNTINCL = Format(dAMOUNTINCL, "0.00")
                        ' Each rounded figure goes through a string and back. Format writes the
                        ' string in the current culture and the assignment reads it back in the
                        ' same culture, so 12.5 becomes "12.50" or "12,50" and returns as 12.5
                        ' either way.
                        dCOSTEXCL = Format(dCOSTEXCL, "0.00")
                        dCOSTINCL = Format(dCOSTINCL, "0.00")
                        ' dPROFIT is the sum of PROFIT as stored on each CS line. Unlike the cost
                        ' totals it is not scaled by QTY, and this rounding is the only step
                        ' before it goes to the PROFIT column.
                        dPROFIT = Format(dPROFIT, "0.00")
                        ' dVAT covers CS lines only and is written as VATTOT of the CS row. The
                        ' run-wide VAT sum in dPOSEODVAT is not rounded here.
                        dVAT = Format(dVAT, "0.00")
                        dVATEXEMPT = Format(dVATEXEMPT, "0.00")
                        ' dDISC was built as DISCAMNT times the absolute quantity, so a discount
                        ' of 0.25 on QTY 3 and one on QTY -3 both add 0.75; the rounded sum goes
                        ' to TOTDISC.
                        dDISC = Format(dDISC, "0.00")

                        ' Only the cost and discount sums of credit types are negated. TOTINCL,
                        ' PROFIT, VAT and the exempt total keep the sign they were summed with.
                        dANNCRTOTINCL = Format(dANNCRTOTINCL, "0.00")
                        ' Credit-type costs and discounts were summed with the signed QTY, and the
                        ' sum is negated here before writing. For example, lines with COSTEXCL
                        ' 5.00 and QTY -2 and -1 sum to -15.00 and are stored as 15.00. DCR and
                        ' DAR are negated the same way. CS, DAS, DCS and LPU use Math.Abs(QTY) and
                        ' are not negated. The totals are zeroed right after the inserts, so the
                        ' negation happens once per group.
                        dANNCRCOSTEXCL = Format(dANNCRCOSTEXCL * -1, "0.00")
                        ' A credit cost sum built from positive quantities comes out negative
                        ' after this step: COSTINCL 5.75 on QTY 2 sums to 11.50 and is written as
                        ' -11.50.
                        dANNCRCOSTINCL = Format(dANNCRCOSTINCL * -1, "0.00")
                        dANNCRPROFIT = Format(dANNCRPROFIT, "0.00")
                        dANNCRVAT = Format(dANNCRVAT, "0.00")
                        dANNCRVATEXEMPT = Format(dANNCRVATEXEMPT, "0.00")
                        ' Discount follows the same rule: DISCAMNT 1.20 on QTY -5 sums to -6.00
                        ' and is written as 6.00.
                        dANNCRDISC = Format(dANNCRDISC * -1, "0.00")

                        ' For TD, SDIS, DJD, DAP, DPR, DPA, LS, LP, LE and LR the rounded figure
                        ' is both the zero test and the only value written, so one rounding per
                        ' type is all they need.
                        dANNTDTOTINCL = Format(dANNTDTOTINCL, "0.00")

                        dANNSDISTOTINCL = Format(dANNSDISTOTINCL, "0.00")

                        dANNDJDTOTINCL = Format(dANNDJDTOTINCL, "0.00")

                        dANNDAPTOTINCL = Format(dANNDAPTOTINCL, "0.00")

                        dANNDPRTOTINCL = Format(dANNDPRTOTINCL, "0.00")

                        dANNDPATOTINCL = Format(dANNDPATOTINCL, "0.00")

                        dANNLSTOTINCL = Format(dANNLSTOTINCL, "0.00")

                        dANNLPTOTINCL = Format(dANNLPTOTINCL, "0.00")

                        dANNLETOTINCL = Format(dANNLETOTINCL, "0.00")

                        dANNLRTOTINCL = Format(dANNLRTOTINCL, "0.00")

                        dANNLPUTOTINCL = Format(dANNLPUTOTINCL, "0.00")
                        dANNLPUCOSTEXCL = Format(dANNLPUCOSTEXCL, "0.00")
                        dANNLPUCOSTINCL = Format(dANNLPUCOSTINCL, "0.00")
                        dANNLPUPROFIT = Format(dANNLPUPROFIT, "0.00")
                        dANNLPUVAT = Format(dANNLPUVAT, "0.00")
                        dANNLPUVATEXEMPT = Format(dANNLPUVATEXEMPT, "0.00")
                        dANNLPUDISC = Format(dANNLPUDISC, "0.00")

                        dANNDCSTOTINCL = Format(dANNDCSTOTINCL, "0.00")
                        dANNDCSCOSTEXCL = Format(dANNDCSCOSTEXCL, "0.00")
                        dANNDCSCOSTINCL = Format(dANNDCSCOSTINCL, "0.00")
                        ' dANNDCSAMOUNTNETT, the sum of DCS lines with TAXC and TAXIND both 'Z',
                        ' is rounded here and becomes TOTEXPORT of the DCS row.
                        dANNDCSAMOUNTNETT = Format(dANNDCSAMOUNTNETT, "0.00")
                        dANNDCSPROFIT = Format(dANNDCSPROFIT, "0.00")
                        dANNDCSVAT = Format(dANNDCSVAT, "0.00")
                        dANNDCSVATEXEMPT = Format(dANNDCSVATEXEMPT, "0.00")
                        dANNDCSDISC = Format(dANNDCSDISC, "0.00")
                        dANNDCRTOTINCL = Format(dANNDCRTOTINCL, "0.00")
                        dANNDCRCOSTEXCL = Format(dANNDCRCOSTEXCL * -1, "0.00")
                        dANNDCRCOSTINCL = Format(dANNDCRCOSTINCL * -1, "0.00")
                        ' The DCR nett total keeps the sign its TOTAL values had; unlike cost and
                        ' discount it is not negated before it is written as TOTEXPORT.
                        dANNDCRAMOUNTNETT = Format(dANNDCRAMOUNTNETT, "0.00")
                        dANNDCRPROFIT = Format(dANNDCRPROFIT, "0.00")
                        dANNDCRVAT = Format(dANNDCRVAT, "0.00")
                        dANNDCRVATEXEMPT = Format(dANNDCRVATEXEMPT, "0.00")
                        dANNDCRDISC = Format(dANNDCRDISC * -1, "0.00")

                        dANNDARTOTINCL = Format(dANNDARTOTINCL, "0.00")
                        dANNDARCOSTEXCL = Format(dANNDARCOSTEXCL * -1, "0.00")
                        dANNDARCOSTINCL = Format(dANNDARCOSTINCL * -1, "0.00")
                        ' DAR follows DCR here: cost and discount are negated, while its nett
                        ' total keeps its summed sign for TOTEXPORT.
                        dANNDARAMOUNTNETT = Format(dANNDARAMOUNTNETT, "0.00")
                        dANNDARPROFIT = Format(dANNDARPROFIT, "0.00")
                        dANNDARVAT = Format(dANNDARVAT, "0.00")
                        dANNDARVATEXEMPT = Format(dANNDARVATEXEMPT, "0.00")
                        dANNDARDISC = Format(dANNDARDISC * -1, "0.00")
                        ' The DAS figures are rounded last in this block but written before DAR;
                        ' the order of rounding does not matter, since each figure depends only on
                        ' its own sum.
                        dANNDASTOTINCL = Format(dANNDASTOTINCL, "0.00")
                        dANNDASCOSTEXCL = Format(dANNDASCOSTEXCL, "0.00")
                        dANNDASCOSTINCL = Format(dANNDASCOSTINCL, "0.00")
                        dANNDASAMOUNTNETT = Format(dANNDASAMOUNTNETT, "0.00")
                        dANNDASPROFIT = Format(dANNDASPROFIT, "0.00")
                        dANNDASVAT = Format(dANNDASVAT, "0.00")
                        dANNDASVATEXEMPT = Format(dANNDASVATEXEMPT, "0.00")
                        dANNDASDISC = Format(dANNDASDISC, "0.00")

                        'WRITE CS TO ANNTRANS
                        If dAMOUNTINCL <> 0 Then

                            ' Cash taken for this group is summed from POSPAYMV rows joined to the
                            ' group's P1 and P2 DTRANS rows, and it goes into PAYMV. This query
                            ' and the two after it run only when the CS total is not 0, so a group
                            ' without CS sales stores no cash, non-banking or invoice figures. The
                            ' PAYMC filter in WHERE also drops DTRANS rows that have no payment
                            ' row.
                            mySQLCmd = New MySqlCommand("SELECT SUM(POSPAYMV.PAYMV) AS PAYVAL FROM DTRANS LEFT OUTER JOIN POSPAYMV ON POSPAYMV.CO = DTRANS.CO AND POSPAYMV.TRANSNO = DTRANS.TRANSNO AND POSPAYMV.DATE = DTRANS.DATE AND POSPAYMV.TILLNO = DTRANS.TILLNO WHERE DTRANS.CO = @CO AND DTRANS.PROCESSED = 'N' AND DTRANS.USERC = @USERC AND DTRANS.TILLNO = " & iPreviousTillNo.ToString & " AND DTRANS.DATE = '" & Format(dPreviousCUDate, "yyyy-MM-dd") & "' AND (DTRANS.TTYPE = 'P1' OR  DTRANS.TTYPE = 'P2') AND POSPAYMV.PAYMC = 'CASH'", mySQLconn)
                            ' Only CO and USERC are bound as parameters. The till number and the
                            ' day are pasted into the text, the till as a plain integer and the
                            ' day as yyyy-MM-dd in quotes, so they must keep those forms to match
                            ' the DTRANS columns.
                            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                            mySQLCmd.Parameters.AddWithValue("@USERC", sSysPreviousUser)
                            ' mySQLconn must already be open when this function is called, since
                            ' nothing here opens it; every sub-query and insert of every group
                            ' runs on it.
                            mySQLRead = mySQLCmd.ExecuteReader

                            ' SUM without GROUP BY always returns exactly one row, so HasRows is
                            ' true and the loop body runs once; the NULL test inside is what
                            ' handles the case where nothing matches.
                            If mySQLRead.HasRows Then
                                While mySQLRead.Read
                                    If Not IsDBNull(mySQLRead("PAYVAL")) Then
                                        ' SUM returns NULL when nothing matches. The value then
                                        ' stays at 0 from the last reset, and PAYMV is written as
                                        ' 0.
                                        dANNCSSALEQTY = mySQLRead("PAYVAL")
                                    End If
                                End While
                            End If
                            ' The reader must be closed before the next command runs on mySQLconn,
                            ' since that connection allows only one open reader.
                            mySQLRead.Close()

                            'NONBANKING PAYMENT
                            dPayNonBnk = 0
                            ' Like the cash query, this reads only DTRANS rows still marked
                            ' PROCESSED = 'N'. It must run before those rows are marked processed;
                            ' otherwise the sum finds nothing and 0 is written.
                            mySQLCmd = New MySqlCommand("SELECT SUM(POSPAYMV.PAYMV) AS PAYVAL FROM DTRANS LEFT OUTER JOIN POSPAYMV ON POSPAYMV.CO = DTRANS.CO AND POSPAYMV.TRANSNO = DTRANS.TRANSNO AND POSPAYMV.DATE = DTRANS.DATE AND POSPAYMV.TILLNO = DTRANS.TILLNO WHERE DTRANS.CO = @CO AND DTRANS.PROCESSED = 'N' AND DTRANS.USERC = @USERC AND DTRANS.TILLNO = " & iPreviousTillNo.ToString & " AND DTRANS.DATE = '" & Format(dPreviousCUDate, "yyyy-MM-dd") & "' AND (DTRANS.TTYPE = 'P1' OR  DTRANS.TTYPE = 'P2') AND POSPAYMV.PAYMC = 'NONBNK'", mySQLconn)
                            ' The NONBNK query differs from the cash query only in the PAYMC
                            ' value, so it sums the non-banking payments of the same P1 and P2
                            ' transactions of the closing group.
                            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                            mySQLCmd.Parameters.AddWithValue("@USERC", sSysPreviousUser)
                            mySQLRead = mySQLCmd.ExecuteReader

                            If mySQLRead.HasRows Then
                                While mySQLRead.Read
                                    If Not IsDBNull(mySQLRead("PAYVAL")) Then
                                        ' A non-NULL sum replaces the 0 set above; with no match,
                                        ' NONBANKING of the CS row is written as 0.
                                        dPayNonBnk = mySQLRead("PAYVAL")
                                    End If
                                End While
                            End If
                            mySQLRead.Close()

                            'GET INVOICE COUNT
                            mySQLCmd = New MySqlCommand("SELECT COUNT(INVCOUNT) FROM (SELECT COUNT(TRANSNO) AS INVCOUNT FROM DTRANS WHERE CO = @CO AND USERC = @USERC AND TILLNO = " & iPreviousTillNo.ToString & " AND DATE = '" & Format(dPreviousCUDate, "yyyy-MM-dd") & "' AND PROCESSED = 'N' AND (TTYPE = 'CS') GROUP BY DATE,TTYPE,TRANSNO) AS T1", mySQLconn)
                            ' Unlike the payment queries, this count reads DTRANS alone, so CS
                            ' transactions are counted whether or not they have payment rows.
                            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                            mySQLCmd.Parameters.AddWithValue("@USERC", sSysPreviousUser)
                            ' The inner query yields one row per distinct TRANSNO among this
                            ' group's CS lines, and the outer COUNT counts those rows. For
                            ' example, 7 CS lines on 3 transactions give 3.
                            mySQLRead = mySQLCmd.ExecuteReader

                            While mySQLRead.Read
                                ' The column is read by the text of its expression,
                                ' COUNT(INVCOUNT), because the query gives it no alias; changing
                                ' the expression means changing this name too. COUNT always
                                ' returns one row, so 0 is read when the group has no CS lines.
                                iAnnTransCSHD = mySQLRead("COUNT(INVCOUNT)")
                            End While
                            mySQLRead.Close()

                            'WRITE CS
                            mySQLCmd = New MySqlCommand("INSERT INTO ANNTRANS (CO,DATE,EODDATE,EODNO,USERC,TILLNO,TTYPE,TOTINCL,COSTEXCL,COSTINCL,PROFIT,VATTOT,TOTEXEMPT,TOTDISC,ACCPERIOD,PAYMV,HEADCOUNT,INVCOUNT,NONBANKING)  " &
                                                        "VALUES(@CO,'" & Format(dPreviousCUDate, "yyyy-MM-dd") & "','" & Format(dTransDate, "yyyy-MM-dd") & "'," & dANNEODNo.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@USERC," & iPreviousTillNo.ToString & ",'CS'," & dAMOUNTINCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," &
                                                        dCOSTEXCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dCOSTINCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dPROFIT.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dVAT.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dVATEXEMPT.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dDISC.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@ACCPERIOD," & dANNCSSALEQTY.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & iAnnTransHD.ToString & "," & iAnnTransCSHD.ToString & "," & dPayNonBnk.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")", mySQLconn)
                            ' CO, USERC and ACCPERIOD are bound as parameters, and every row takes
                            ' gsSystemAccPeriod rather than the ACCPERIOD of its DTRANS lines.
                            ' DATE holds the group's day, while EODDATE comes from dTransDate.
                            ' This function never changes dTransDate, so all rows of one run share
                            ' one EODDATE.
                            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                            mySQLCmd.Parameters.AddWithValue("@USERC", sSysPreviousUser)
                            mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)

                            ' ExecuteNonQuery returns the number of rows inserted, and 0 stops the
                            ' whole run. Exit Function then returns False, and the remaining types
                            ' and groups are not written.
                            If mySQLCmd.ExecuteNonQuery() = 0 Then
                                ' The message title names the type, CS here, so a failing insert
                                ' can be told apart from the others; the run stops right after the
                                ' box returns.
                                clsTopMostMessageBox.Show("Updating of ANNTRANS table failed !!!", "UPDATING ANNUAL TRANSACTIONS FILE (CS)", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, 8000)
                                ' Exit Function leaves with False, since the return value was
                                ' never set, and Finally still closes the readers and mySQLconn2.
                                ' Rows already inserted earlier in the run are not removed by this
                                ' function.
                                Exit Function
                            End If
                        End If

                        'WRITE CR TO ANNTRANS
                        If dANNCRTOTINCL <> 0 Then
                            ' CR rows carry HEADCOUNT from the CR lines, but no payment, invoice,
                            ' non-banking or TOTEXPORT figures.
                            mySQLCmd = New MySqlCommand("INSERT INTO ANNTRANS (CO,DATE,EODDATE,EODNO,USERC,TILLNO,TTYPE,TOTINCL,COSTEXCL,COSTINCL,PROFIT,VATTOT,TOTEXEMPT,TOTDISC,ACCPERIOD,HEADCOUNT)  " &
                                                        "VALUES(@CO,'" & Format(dPreviousCUDate, "yyyy-MM-dd") & "','" & Format(dTransDate, "yyyy-MM-dd") & "'," & dANNEODNo.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@USERC," & iPreviousTillNo.ToString & ",'CR'," & dANNCRTOTINCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," &
                                                        dANNCRCOSTEXCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNCRCOSTINCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNCRPROFIT.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNCRVAT.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNCRVATEXEMPT.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNCRDISC.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@ACCPERIOD," & iAnnTransCRHD.ToString & ")", mySQLconn)
                            ' The CR insert lists 16 columns and binds the same three parameters
                            ' as CS; the values built into the text must stay in the same order as
                            ' the column list.
                            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                            mySQLCmd.Parameters.AddWithValue("@USERC", sSysPreviousUser)
                            mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)

                            ' As with CS, an insert that reports no affected row stops the run, so
                            ' the types that follow CR, TD through LPU, are not written for this
                            ' group.
                            If mySQLCmd.ExecuteNonQuery() = 0 Then
                                clsTopMostMessageBox.Show("Updating of ANNTRANS table failed !!!", "UPDATING ANNUAL TRANSACTIONS FILE (CR)", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, 8000)
                                ' Leaving here also skips the zeroing and key updates below. The
                                ' totals are local to this function, though, so the next call
                                ' starts again from zero.
                                Exit Function
                            End If
                        End If
                        'TD
                        If dANNTDTOTINCL <> 0 Then
                            ' TD, SDIS, DJD, DAP, DPR, DPA, LS, LP, LE and LR rows store only
                            ' TOTINCL. Their other ANNTRANS columns take the table's defaults.
                            mySQLCmd = New MySqlCommand("INSERT INTO ANNTRANS (CO,DATE,EODDATE,EODNO,USERC,TILLNO,TTYPE,TOTINCL,ACCPERIOD)  " &
                                                        "VALUES(@CO,'" & Format(dPreviousCUDate, "yyyy-MM-dd") & "','" & Format(dTransDate, "yyyy-MM-dd") & "'," & dANNEODNo.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@USERC," & iPreviousTillNo.ToString & ",'TD'," & dANNTDTOTINCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@ACCPERIOD)", mySQLconn)
                            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                            mySQLCmd.Parameters.AddWithValue("@USERC", sSysPreviousUser)
                            mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)

                            If mySQLCmd.ExecuteNonQuery() = 0 Then
                                clsTopMostMessageBox.Show("Updating of ANNTRANS table failed !!!", "UPDATING ANNUAL TRANSACTIONS FILE (TD)", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, 8000)
                                Exit Function
                            End If
                        End If

                        'SALES DISCOUNTS
                        If dANNSDISTOTINCL <> 0 Then
                            ' SDIS differs from TD only in the type code written; its total is
                            ' whatever TOTAL of the group's SDIS lines summed to.
                            mySQLCmd = New MySqlCommand("INSERT INTO ANNTRANS (CO,DATE,EODDATE,EODNO,USERC,TILLNO,TTYPE,TOTINCL,ACCPERIOD)  " &
                                                        "VALUES(@CO,'" & Format(dPreviousCUDate, "yyyy-MM-dd") & "','" & Format(dTransDate, "yyyy-MM-dd") & "'," & dANNEODNo.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@USERC," & iPreviousTillNo.ToString & ",'SDIS'," & dANNSDISTOTINCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@ACCPERIOD)", mySQLconn)
                            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                            mySQLCmd.Parameters.AddWithValue("@USERC", sSysPreviousUser)
                            mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)

                            If mySQLCmd.ExecuteNonQuery() = 0 Then
                                clsTopMostMessageBox.Show("Updating of ANNTRANS table failed !!!", "UPDATING ANNUAL TRANSACTIONS FILE (SDIS)", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, 8000)
                                Exit Function
                            End If
                        End If

                        'DOCUMENT JOURNAL DISCOUNTS
                        If dANNDJDTOTINCL <> 0 Then
                            ' DJD is written the same way, from the summed TOTAL of the group's
                            ' DJD lines.
                            mySQLCmd = New MySqlCommand("INSERT INTO ANNTRANS (CO,DATE,EODDATE,EODNO,USERC,TILLNO,TTYPE,TOTINCL,ACCPERIOD)  " &
                                            "VALUES(@CO,'" & Format(dPreviousCUDate, "yyyy-MM-dd") & "','" & Format(dTransDate, "yyyy-MM-dd") & "'," & dANNEODNo.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@USERC," & iPreviousTillNo.ToString & ",'DJD'," & dANNDJDTOTINCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@ACCPERIOD)", mySQLconn)
                            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                            mySQLCmd.Parameters.AddWithValue("@USERC", sSysPreviousUser)
                            mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)

                            If mySQLCmd.ExecuteNonQuery() = 0 Then
                                clsTopMostMessageBox.Show("Updating of ANNTRANS table failed !!!", "UPDATING ANNUAL TRANSACTIONS FILE (DJD)", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, 8000)
                                Exit Function
                            End If
                        End If

                        'WRITE DAS TO ANNTRANS
                        If dANNDASTOTINCL <> 0 Then
                            ' The DAS nett total, the sum of lines with TAXC and TAXIND both 'Z',
                            ' is written to TOTEXPORT. DAS rows carry no HEADCOUNT.
                            mySQLCmd = New MySqlCommand("INSERT INTO ANNTRANS (CO,DATE,EODDATE,EODNO,USERC,TILLNO,TTYPE,TOTINCL,COSTEXCL,COSTINCL,PROFIT,VATTOT,TOTEXEMPT,TOTEXPORT,TOTDISC,ACCPERIOD)  " &
                                                        "VALUES(@CO,'" & Format(dPreviousCUDate, "yyyy-MM-dd") & "','" & Format(dTransDate, "yyyy-MM-dd") & "'," & dANNEODNo.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@USERC," & iPreviousTillNo.ToString & ",'DAS'," & dANNDASTOTINCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," &
                                                        dANNDASCOSTEXCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNDASCOSTINCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNDASPROFIT.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNDASVAT.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNDASVATEXEMPT.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNDASAMOUNTNETT.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNDASDISC.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@ACCPERIOD)", mySQLconn)
                            ' DAS is the first type here that fills TOTEXPORT; its list has 16
                            ' columns, and the nett total sits between TOTEXEMPT and TOTDISC.
                            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                            mySQLCmd.Parameters.AddWithValue("@USERC", sSysPreviousUser)
                            mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)

                            If mySQLCmd.ExecuteNonQuery() = 0 Then
                                clsTopMostMessageBox.Show("Updating of ANNTRANS table failed !!!", "UPDATING ANNUAL TRANSACTIONS FILE (DAS)", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, 8000)
                                Exit Function
                            End If
                        End If
                        'WRITE DAR TO ANNTRANS
                        If dANNDARTOTINCL <> 0 Then
                            ' DAR is written with the same columns as DAS, taking the negated cost
                            ' and discount figures and the signed nett total.
                            mySQLCmd = New MySqlCommand("INSERT INTO ANNTRANS (CO,DATE,EODDATE,EODNO,USERC,TILLNO,TTYPE,TOTINCL,COSTEXCL,COSTINCL,PROFIT,VATTOT,TOTEXEMPT,TOTEXPORT,TOTDISC,ACCPERIOD)  " &
                            "VALUES(@CO,'" & Format(dPreviousCUDate, "yyyy-MM-dd") & "','" & Format(dTransDate, "yyyy-MM-dd") & "'," & dANNEODNo.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@USERC," & iPreviousTillNo.ToString & ",'DAR'," & dANNDARTOTINCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," &
                                                        dANNDARCOSTEXCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNDARCOSTINCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNDARPROFIT.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNDARVAT.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNDARVATEXEMPT.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNDARAMOUNTNETT.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNDARDISC.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@ACCPERIOD)", mySQLconn)
                            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                            mySQLCmd.Parameters.AddWithValue("@USERC", sSysPreviousUser)
                            mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)

                            If mySQLCmd.ExecuteNonQuery() = 0 Then
                                clsTopMostMessageBox.Show("Updating of ANNTRANS table failed !!!", "UPDATING ANNUAL TRANSACTIONS FILE (DAR)", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, 8000)
                                Exit Function
                            End If
                        End If

                        'WRITE DBCS TO ANNTRANS
                        If dANNDCSTOTINCL <> 0 Then
                            dPayNonBnk = 0
                            ' Debtor non-banking payments come from DBPAYMV rows of the group's P3
                            ' transactions, matched also on the debtor account (DBACC = ACC).
                            ' dPayNonBnk is zeroed just before, so the CS non-banking value of
                            ' this group does not carry into DCS.
                            mySQLCmd = New MySqlCommand("SELECT SUM(DBPAYMV.PAYMV) AS PAYVAL FROM DTRANS LEFT OUTER JOIN DBPAYMV ON DBPAYMV.CO = DTRANS.CO AND DBPAYMV.TRANSNO = DTRANS.TRANSNO AND DBPAYMV.DATE = DTRANS.DATE AND DBPAYMV.TILLNO = DTRANS.TILLNO AND DBPAYMV.DBACC = DTRANS.ACC WHERE DTRANS.CO = @CO AND DTRANS.PROCESSED = 'N' AND DTRANS.USERC = @USERC AND DTRANS.TILLNO = " & iPreviousTillNo.ToString & " AND DTRANS.DATE = '" & Format(dPreviousCUDate, "yyyy-MM-dd") & "' AND (DTRANS.TTYPE = 'P3') AND DBPAYMV.PAYMC = 'NONBNK'", mySQLconn)
                            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                            mySQLCmd.Parameters.AddWithValue("@USERC", sSysPreviousUser)
                            ' With no matching DBPAYMV row the sum is NULL, dPayNonBnk keeps the 0
                            ' set above, and NONBANKING of the DCS row is written as 0.
                            mySQLRead = mySQLCmd.ExecuteReader

                            If mySQLRead.HasRows Then
                                While mySQLRead.Read
                                    If Not IsDBNull(mySQLRead("PAYVAL")) Then
                                        dPayNonBnk = mySQLRead("PAYVAL")
                                    End If
                                End While
                            End If
                            mySQLRead.Close()

                            'GET INVOICE COUNT
                            mySQLCmd = New MySqlCommand("SELECT COUNT(INVCOUNT) FROM (SELECT COUNT(TRANSNO) AS INVCOUNT FROM DTRANS WHERE CO = @CO AND USERC = @USERC AND TILLNO = " & iPreviousTillNo.ToString & " AND DATE = '" & Format(dPreviousCUDate, "yyyy-MM-dd") & "' AND PROCESSED = 'N' AND (TTYPE = 'DCS') GROUP BY DATE,TTYPE,TRANSNO) AS T1", mySQLconn)
                            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                            mySQLCmd.Parameters.AddWithValue("@USERC", sSysPreviousUser)
                            mySQLRead = mySQLCmd.ExecuteReader

                            While mySQLRead.Read
                                iAnnTransDBCSHD = mySQLRead("COUNT(INVCOUNT)")
                            End While
                            mySQLRead.Close()

                            ' DCS HEADCOUNT comes from iAnnTransDBHD, the summed HEADCOUNT of DCS
                            ' lines. INVCOUNT comes from the distinct DCS transaction count read
                            ' just above.
                            mySQLCmd = New MySqlCommand("INSERT INTO ANNTRANS (CO,DATE,EODDATE,EODNO,USERC,TILLNO,TTYPE,TOTINCL,COSTEXCL,COSTINCL,PROFIT,VATTOT,TOTEXEMPT,TOTEXPORT,TOTDISC,ACCPERIOD,HEADCOUNT,INVCOUNT,NONBANKING)  " &
                                                        "VALUES(@CO,'" & Format(dPreviousCUDate, "yyyy-MM-dd") & "','" & Format(dTransDate, "yyyy-MM-dd") & "'," & dANNEODNo.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@USERC," & iPreviousTillNo.ToString & ",'DCS'," & dANNDCSTOTINCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," &
                                                        dANNDCSCOSTEXCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNDCSCOSTINCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNDCSPROFIT.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNDCSVAT.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNDCSVATEXEMPT.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNDCSAMOUNTNETT.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNDCSDISC.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@ACCPERIOD," & iAnnTransDBHD.ToString & "," & iAnnTransDBCSHD.ToString & "," & dPayNonBnk.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")", mySQLconn)
                            ' DCS is the only type written with HEADCOUNT, INVCOUNT, NONBANKING
                            ' and TOTEXPORT together; its 19 values must follow the order of the
                            ' column list.
                            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                            mySQLCmd.Parameters.AddWithValue("@USERC", sSysPreviousUser)
                            mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)

                            If mySQLCmd.ExecuteNonQuery() = 0 Then
                                clsTopMostMessageBox.Show("Updating of ANNTRANS table failed !!!", "UPDATING ANNUAL TRANSACTIONS FILE (DCS)", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, 8000)
                                Exit Function
                            End If
                        End If

                        'WRITE DCR TO ANNTRANS
                        If dANNDCRTOTINCL <> 0 Then
                            ' DCR HEADCOUNT comes from iAnnTransDCRHD. Costs and discount were
                            ' negated above, as for CR.
                            mySQLCmd = New MySqlCommand("INSERT INTO ANNTRANS (CO,DATE,EODDATE,EODNO,USERC,TILLNO,TTYPE,TOTINCL,COSTEXCL,COSTINCL,PROFIT,VATTOT,TOTEXEMPT,TOTEXPORT,TOTDISC,ACCPERIOD,HEADCOUNT)  " &
                                                        "VALUES(@CO,'" & Format(dPreviousCUDate, "yyyy-MM-dd") & "','" & Format(dTransDate, "yyyy-MM-dd") & "'," & dANNEODNo.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@USERC," & iPreviousTillNo.ToString & ",'DCR'," & dANNDCRTOTINCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," &
                                                        dANNDCRCOSTEXCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNDCRCOSTINCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNDCRPROFIT.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNDCRVAT.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNDCRVATEXEMPT.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNDCRAMOUNTNETT.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNDCRDISC.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@ACCPERIOD," & iAnnTransDCRHD.ToString & ")", mySQLconn)
                            ' DCR has no payment or invoice queries, so its row gets nothing in
                            ' PAYMV, INVCOUNT or NONBANKING.
                            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                            mySQLCmd.Parameters.AddWithValue("@USERC", sSysPreviousUser)
                            mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)

                            If mySQLCmd.ExecuteNonQuery() = 0 Then
                                clsTopMostMessageBox.Show("Updating of ANNTRANS table failed !!!", "UPDATING ANNUAL TRANSACTIONS FILE (DCR)", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, 8000)
                                Exit Function
                            End If
                        End If

                        'WRITE DAP to ANNTRANS
                        If dANNDAPTOTINCL <> 0 Then
                            ' DAP, DPR and DPA follow the single-total pattern, each under its own
                            ' type code.
                            mySQLCmd = New MySqlCommand("INSERT INTO ANNTRANS (CO,DATE,EODDATE,EODNO,USERC,TILLNO,TTYPE,TOTINCL,ACCPERIOD)  " &
                                                        "VALUES(@CO,'" & Format(dPreviousCUDate, "yyyy-MM-dd") & "','" & Format(dTransDate, "yyyy-MM-dd") & "'," & dANNEODNo.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@USERC," & iPreviousTillNo.ToString & ",'DAP'," & dANNDAPTOTINCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@ACCPERIOD)", mySQLconn)
                            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                            mySQLCmd.Parameters.AddWithValue("@USERC", sSysPreviousUser)
                            mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)

                            If mySQLCmd.ExecuteNonQuery() = 0 Then
                                clsTopMostMessageBox.Show("Updating of ANNTRANS table failed !!!", "UPDATING ANNUAL TRANSACTIONS FILE (DAP)", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, 8000)
                                Exit Function
                            End If
                        End If

                        'WRITE DPR to ANNTRANS
                        If dANNDPRTOTINCL <> 0 Then
                            mySQLCmd = New MySqlCommand("INSERT INTO ANNTRANS (CO,DATE,EODDATE,EODNO,USERC,TILLNO,TTYPE,TOTINCL,ACCPERIOD)  " &
                                                        "VALUES(@CO,'" & Format(dPreviousCUDate, "yyyy-MM-dd") & "','" & Format(dTransDate, "yyyy-MM-dd") & "'," & dANNEODNo.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@USERC," & iPreviousTillNo.ToString & ",'DPR'," & dANNDPRTOTINCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@ACCPERIOD)", mySQLconn)
                            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                            mySQLCmd.Parameters.AddWithValue("@USERC", sSysPreviousUser)
                            mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)

                            If mySQLCmd.ExecuteNonQuery() = 0 Then
                                clsTopMostMessageBox.Show("Updating of ANNTRANS table failed !!!", "UPDATING ANNUAL TRANSACTIONS FILE (DPR)", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, 8000)
                                Exit Function
                            End If
                        End If

                        'WRITE DPA to ANNTRANS
                        If dANNDPATOTINCL <> 0 Then
                            mySQLCmd = New MySqlCommand("INSERT INTO ANNTRANS (CO,DATE,EODDATE,EODNO,USERC,TILLNO,TTYPE,TOTINCL,ACCPERIOD)  " &
                                                        "VALUES(@CO,'" & Format(dPreviousCUDate, "yyyy-MM-dd") & "','" & Format(dTransDate, "yyyy-MM-dd") & "'," & dANNEODNo.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@USERC," & iPreviousTillNo.ToString & ",'DPA'," & dANNDPATOTINCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@ACCPERIOD)", mySQLconn)
                            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                            mySQLCmd.Parameters.AddWithValue("@USERC", sSysPreviousUser)
                            mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)

                            If mySQLCmd.ExecuteNonQuery() = 0 Then
                                clsTopMostMessageBox.Show("Updating of ANNTRANS table failed !!!", "UPDATING ANNUAL TRANSACTIONS FILE (DPA)", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, 8000)
                                Exit Function
                            End If
                        End If

                        'LOAN SETTLEMENT
                        If dANNLSTOTINCL <> 0 Then
                            ' The LS total already holds the VAT of its TAXIND 'E' lines, added
                            ' when the lines were summed.
                            mySQLCmd = New MySqlCommand("INSERT INTO ANNTRANS (CO,DATE,EODDATE,EODNO,USERC,TILLNO,TTYPE,TOTINCL,ACCPERIOD)  " &
                                                        "VALUES(@CO,'" & Format(dPreviousCUDate, "yyyy-MM-dd") & "','" & Format(dTransDate, "yyyy-MM-dd") & "'," & dANNEODNo.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@USERC," & iPreviousTillNo.ToString & ",'LS'," & dANNLSTOTINCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@ACCPERIOD)", mySQLconn)
                            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                            mySQLCmd.Parameters.AddWithValue("@USERC", sSysPreviousUser)
                            mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)

                            If mySQLCmd.ExecuteNonQuery() = 0 Then
                                clsTopMostMessageBox.Show("Updating of ANNTRANS table failed !!!", "UPDATING ANNUAL TRANSACTIONS FILE (LS)", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, 8000)
                                Exit Function
                            End If
                        End If

                        'LOAN SUBSIDY
                        If dANNLPTOTINCL <> 0 Then
                            ' LP holds the totals of DTRANS rows with TTYPE 'P5', so the stored
                            ' type name differs from the source type.
                            mySQLCmd = New MySqlCommand("INSERT INTO ANNTRANS (CO,DATE,EODDATE,EODNO,USERC,TILLNO,TTYPE,TOTINCL,ACCPERIOD)  " &
                                                        "VALUES(@CO,'" & Format(dPreviousCUDate, "yyyy-MM-dd") & "','" & Format(dTransDate, "yyyy-MM-dd") & "'," & dANNEODNo.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@USERC," & iPreviousTillNo.ToString & ",'LP'," & dANNLPTOTINCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@ACCPERIOD)", mySQLconn)
                            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                            mySQLCmd.Parameters.AddWithValue("@USERC", sSysPreviousUser)
                            mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)

                            If mySQLCmd.ExecuteNonQuery() = 0 Then
                                clsTopMostMessageBox.Show("Updating of ANNTRANS table failed !!!", "UPDATING ANNUAL TRANSACTIONS FILE (LP)", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, 8000)
                                Exit Function
                            End If
                        End If

                        'LOAN EXPENSES
                        If dANNLETOTINCL <> 0 Then
                            ' LE and LR, like TD, store the plain sum of TOTAL.
                            mySQLCmd = New MySqlCommand("INSERT INTO ANNTRANS (CO,DATE,EODDATE,EODNO,USERC,TILLNO,TTYPE,TOTINCL,ACCPERIOD)  " &
                                                        "VALUES(@CO,'" & Format(dPreviousCUDate, "yyyy-MM-dd") & "','" & Format(dTransDate, "yyyy-MM-dd") & "'," & dANNEODNo.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@USERC," & iPreviousTillNo.ToString & ",'LE'," & dANNLETOTINCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@ACCPERIOD)", mySQLconn)
                            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                            mySQLCmd.Parameters.AddWithValue("@USERC", sSysPreviousUser)
                            mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)

                            If mySQLCmd.ExecuteNonQuery() = 0 Then
                                clsTopMostMessageBox.Show("Updating of ANNTRANS table failed !!!", "UPDATING ANNUAL TRANSACTIONS FILE (LE)", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, 8000)
                                Exit Function
                            End If
                        End If

                        'LOAN REPAYMENTS
                        If dANNLRTOTINCL <> 0 Then
                            mySQLCmd = New MySqlCommand("INSERT INTO ANNTRANS (CO,DATE,EODDATE,EODNO,USERC,TILLNO,TTYPE,TOTINCL,ACCPERIOD)  " &
                                            "VALUES(@CO,'" & Format(dPreviousCUDate, "yyyy-MM-dd") & "','" & Format(dTransDate, "yyyy-MM-dd") & "'," & dANNEODNo.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@USERC," & iPreviousTillNo.ToString & ",'LR'," & dANNLRTOTINCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@ACCPERIOD)", mySQLconn)
                            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                            mySQLCmd.Parameters.AddWithValue("@USERC", sSysPreviousUser)
                            mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)

                            If mySQLCmd.ExecuteNonQuery() = 0 Then
                                clsTopMostMessageBox.Show("Updating of ANNTRANS table failed !!!", "UPDATING ANNUAL TRANSACTIONS FILE (LR)", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, 8000)
                                Exit Function
                            End If
                        End If

                        'WRITE LPU TO ANNTRANS
                        If dANNLPUTOTINCL <> 0 Then
                            ' LPU costs and discounts were summed with Math.Abs(QTY) and are
                            ' stored without negation. LPU rows have no TOTEXPORT or HEADCOUNT.
                            mySQLCmd = New MySqlCommand("INSERT INTO ANNTRANS (CO,DATE,EODDATE,EODNO,USERC,TILLNO,TTYPE,TOTINCL,COSTEXCL,COSTINCL,PROFIT,VATTOT,TOTEXEMPT,TOTDISC,ACCPERIOD)  " &
                                                        "VALUES(@CO,'" & Format(dPreviousCUDate, "yyyy-MM-dd") & "','" & Format(dTransDate, "yyyy-MM-dd") & "'," & dANNEODNo.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@USERC," & iPreviousTillNo.ToString & ",'LPU'," & dANNLPUTOTINCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," &
                                                        dANNLPUCOSTEXCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNLPUCOSTINCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNLPUPROFIT.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNLPUVAT.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNLPUVATEXEMPT.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNLPUDISC.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@ACCPERIOD)", mySQLconn)
                            ' LPU writes seven figures like CS but binds no payment, head or
                            ' invoice values.
                            mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                            mySQLCmd.Parameters.AddWithValue("@USERC", sSysPreviousUser)
                            mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)

                            ' LPU is the last type of a group. Once it passes, every total of the
                            ' closing group has been handled and the reset below runs.
                            If mySQLCmd.ExecuteNonQuery() = 0 Then
                                clsTopMostMessageBox.Show("Updating of ANNTRANS table failed !!!", "UPDATING ANNUAL TRANSACTIONS FILE (LPU)", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, 8000)
                                Exit Function
                            End If
                        End If
                        '*** CLEAR VALUES FOR NEW ROW ***
                        'Zero all variables
                        dAMOUNTINCL = 0
                        ' Zeroing follows the inserts so that each total starts the new group
                        ' empty; leaving any one out would add the closing group's amount into the
                        ' next group's row.
                        dCOSTEXCL = 0
                        dCOSTINCL = 0
                        dPROFIT = 0
                        dVAT = 0
                        dVATEXEMPT = 0
                        dDISC = 0
                        ' dANNCSSALEQTY and dPayNonBnk must be back at 0 here, because a NULL sum
                        ' in the next group's payment queries leaves them unchanged.
                        dANNCSSALEQTY = 0
                        ' The credit totals must be zeroed too, because the negation step runs on
                        ' whatever they hold at the next break; a total not reset would be negated
                        ' a second time.
                        dANNCRTOTINCL = 0
                        dANNCRCOSTEXCL = 0
                        dANNCRCOSTINCL = 0
                        dANNCRPROFIT = 0
                        dANNCRVAT = 0
                        dANNCRVATEXEMPT = 0
                        dANNCRDISC = 0
                        dANNTDTOTINCL = 0
                        dANNSDISTOTINCL = 0
                        dANNDJDTOTINCL = 0
                        dANNDASTOTINCL = 0
                        dANNDASCOSTEXCL = 0
                        dANNDASCOSTINCL = 0
                        dANNDASAMOUNTNETT = 0
                        dANNDASPROFIT = 0
                        dANNDASVAT = 0
                        dANNDASVATEXEMPT = 0
                        dANNDASDISC = 0
                        dANNDARTOTINCL = 0
                        dANNDARCOSTEXCL = 0
                        dANNDARCOSTINCL = 0
                        dANNDARAMOUNTNETT = 0
                        dANNDARPROFIT = 0
                        dANNDARVAT = 0
                        dANNDARVATEXEMPT = 0
                        dANNDARDISC = 0
                        dANNDCSTOTINCL = 0
                        dANNDCSCOSTEXCL = 0
                        dANNDCSCOSTINCL = 0
                        dANNDCSAMOUNTNETT = 0
                        dANNDCSPROFIT = 0
                        dANNDCSVAT = 0
                        dANNDCSVATEXEMPT = 0
                        dANNDCSDISC = 0
                        dANNDCRTOTINCL = 0
                        dANNDCRCOSTEXCL = 0
                        dANNDCRCOSTINCL = 0
                        dANNDCRAMOUNTNETT = 0
                        dANNDCRPROFIT = 0
                        dANNDCRVAT = 0
                        dANNDCRVATEXEMPT = 0
                        dANNDCRDISC = 0
                        dANNDAPTOTINCL = 0
                        dANNDPRTOTINCL = 0
                        dANNDPATOTINCL = 0
                        dANNLSTOTINCL = 0
                        dANNLPTOTINCL = 0
                        dANNLETOTINCL = 0
                        dANNLRTOTINCL = 0
                        dANNLPUTOTINCL = 0
                        dANNLPUCOSTEXCL = 0
                        dANNLPUCOSTINCL = 0
                        dANNLPUPROFIT = 0
                        dANNLPUVAT = 0
                        dANNLPUVATEXEMPT = 0
                        dANNLPUDISC = 0
                        ' dPayNonBnk is reset here as well, even though each payment step also
                        ' zeroes it before reading.
                        dPayNonBnk = 0
                        ' The head counters must be zeroed here because they are summed line by
                        ' line. The invoice counts are read again for each group, but are zeroed
                        ' as well.
                        iAnnTransDBCSHD = 0
                        iAnnTransCSHD = 0
                        iAnnTransHD = 0
                        iAnnTransCRHD = 0
                        iAnnTransDBHD = 0
                        iAnnTransDCRHD = 0
                        ' dNewCUDate follows the day of the group now starting. It moves only when
                        ' the day changes, not when only the cashier or till does, and each move
                        ' rounds dANNEODNo to four decimals.
                        If Format(dNewCUDate, "yyyy-MM-dd") <> Format(dTransDT, "yyyy-MM-dd") Then
                            dANNEODNo = dANNEODNo + 0.0
                            dANNEODNo = Format(dANNEODNo, "0.0000")
                            dNewCUDate = dTransDT
                        End If
                        'Set checks for date
                        sSysPreviousUser = sUserC
                        ' The group keys move to the current row only after the previous group has
                        ' been written. Every query and insert above addresses the closing group
                        ' through these keys, so moving them earlier would file that group's
                        ' totals under the new cashier, till or day.
                        iPreviousTillNo = iTillNo
                        dPreviousCUDate = dTransDT
                    End If

                    ' The current row is added after any break, so it counts towards the group it
                    ' starts. A TTYPE not listed here adds nothing, though it can still close a
                    ' group.
                    Select Case .Item("TTYPE")

                        ' CS lines fill the seven CS totals, the CS head count and the run-wide
                        ' VAT sum.
                        Case "CS"

                            dAMOUNTINCL = dAMOUNTINCL + .Item("TOTAL")
                            ' COSTEXCL, COSTINCL and DISCAMNT are multiplied by the quantity,
                            ' while TOTAL, PROFIT and VATAMNT are added as they stand. Sale types
                            ' use Math.Abs(QTY), so a negative quantity still adds cost: COSTEXCL
                            ' 4.00 with QTY -3 adds 12.00.
                            dCOSTEXCL = dCOSTEXCL + (.Item("COSTEXCL") * Math.Abs(.Item("QTY")))
                            dCOSTINCL = dCOSTINCL + (.Item("COSTINCL") * Math.Abs(.Item("QTY")))
                            dPROFIT = dPROFIT + .Item("PROFIT")
                            dVAT = dVAT + .Item("VATAMNT")
                            dDISC = dDISC + (.Item("DISCAMNT") * Math.Abs(.Item("QTY")))

                            ' Lines with TAXC 'Z' and a TAXIND other than 'Z' count as VAT exempt.
                            ' For CS, lines where both are 'Z' go into no separate total.
                            If .Item("TAXC") = "Z" And .Item("TAXIND") <> "Z" Then
                                ' For example, a CS line with TAXC 'Z', TAXIND 'N' and TOTAL 20.00
                                ' adds 20.00 here, while one with both codes 'Z' adds nothing to
                                ' the exempt total.
                                dVATEXEMPT = dVATEXEMPT + .Item("TOTAL")
                            End If

                            ' With TAXIND 'E', the line's VAT is added on top of TOTAL, so the
                            ' stored TOTINCL includes it. For example, TOTAL 100.00 with VATAMNT
                            ' 15.00 adds 115.00. Other lines add TOTAL alone.
                            If .Item("TAXIND") = "E" Then
                                ' dVAT took the same VATAMNT above, so for a TAXIND 'E' line that
                                ' VAT is counted in both VATTOT and TOTINCL.
                                dAMOUNTINCL = dAMOUNTINCL + .Item("VATAMNT")
                            End If
                            ' HEADCOUNT is summed over every CS line of the group, unlike
                            ' INVCOUNT, which counts distinct transaction numbers.
                            iAnnTransHD = iAnnTransHD + .Item("HEADCOUNT")
                            ' dPOSEODVAT is not reset in this function. It gathers VAT over every
                            ' group of this run on top of the value it held before. Only CS, CR,
                            ' DAS, DAR, DCS, DCR and LPU lines add to it.
                            dPOSEODVAT += .Item("VATAMNT")
                        ' CR lines fill their own seven totals and head count. They keep no nett
                        ' total, so their lines with TAXC and TAXIND both 'Z' count only in
                        ' TOTINCL.
                        Case "CR"

                            dANNCRTOTINCL = dANNCRTOTINCL + .Item("TOTAL")
                            ' Credit types multiply by the signed QTY, and these sums are negated
                            ' when written.
                            dANNCRCOSTEXCL = dANNCRCOSTEXCL + (.Item("COSTEXCL") * .Item("QTY"))
                            ' Example: COSTINCL 5.75 on QTY -2 adds -11.50, which the write step
                            ' turns into 11.50.
                            dANNCRCOSTINCL = dANNCRCOSTINCL + (.Item("COSTINCL") * .Item("QTY"))
                            dANNCRPROFIT = dANNCRPROFIT + .Item("PROFIT")
                            dANNCRVAT = dANNCRVAT + .Item("VATAMNT")
                            dANNCRDISC = dANNCRDISC + (.Item("DISCAMNT") * .Item("QTY"))
                            If .Item("TAXC") = "Z" And .Item("TAXIND") <> "Z" Then
                                dANNCRVATEXEMPT = dANNCRVATEXEMPT + .Item("TOTAL")
                            End If
                            If .Item("TAXIND") = "E" Then
                                dANNCRTOTINCL = dANNCRTOTINCL + .Item("VATAMNT")
                            End If
                            ' The CR head count is kept apart from the CS one and goes only to the
                            ' CR row.
                            iAnnTransCRHD = iAnnTransCRHD + .Item("HEADCOUNT")
                            dPOSEODVAT += .Item("VATAMNT")
                        ' TD lines add to one total and to nothing else, not even dPOSEODVAT.
                        Case "TD"

                            ' TD, SDIS, DJD, DAP, DPR, DPA, LE and LR add TOTAL only, with no VAT
                            ' step. Their TAXIND 'E' lines therefore go in without their VAT.
                            dANNTDTOTINCL = dANNTDTOTINCL + .Item("TOTAL")
                        Case "SDIS"

                            dANNSDISTOTINCL = dANNSDISTOTINCL + .Item("TOTAL")
                        Case "DJD"

                            dANNDJDTOTINCL = dANNDJDTOTINCL + .Item("TOTAL")

                            'DAS
                        Case "DAS"

                            ' DAS keeps the same totals as CS plus a nett total, but no head
                            ' count.
                            dANNDASTOTINCL = dANNDASTOTINCL + .Item("TOTAL")
                            ' DAS cost and discount, scaled by Math.Abs(QTY), are written as
                            ' summed, with no negation.
                            dANNDASCOSTEXCL = dANNDASCOSTEXCL + (.Item("COSTEXCL") * Math.Abs(.Item("QTY")))
                            dANNDASCOSTINCL = dANNDASCOSTINCL + (.Item("COSTINCL") * Math.Abs(.Item("QTY")))
                            dANNDASPROFIT = dANNDASPROFIT + .Item("PROFIT")
                            dANNDASVAT = dANNDASVAT + .Item("VATAMNT")
                            dANNDASDISC = dANNDASDISC + (.Item("DISCAMNT") * Math.Abs(.Item("QTY")))

                            If .Item("TAXC") = "Z" And .Item("TAXIND") <> "Z" Then
                                dANNDASVATEXEMPT = dANNDASVATEXEMPT + .Item("TOTAL")
                            End If

                            ' The two TAXC 'Z' tests split those lines by TAXIND. A TAXIND other
                            ' than 'Z' goes to the exempt total, and 'Z' goes to the nett total
                            ' that is written as TOTEXPORT. A line never lands in both.
                            If .Item("TAXC") = "Z" And .Item("TAXIND") = "Z" Then
                                ' Example: lines (TAXC 'Z', TAXIND 'Z', TOTAL 30.00) and (TAXC
                                ' 'Z', TAXIND 'N', TOTAL 20.00) give a nett total of 30.00 and an
                                ' exempt total of 20.00, while all 50.00 still counts in TOTINCL.
                                dANNDASAMOUNTNETT = dANNDASAMOUNTNETT + .Item("TOTAL")
                            End If

                            If .Item("TAXIND") = "E" Then
                                dANNDASTOTINCL = dANNDASTOTINCL + .Item("VATAMNT")
                            End If
                            dPOSEODVAT += .Item("VATAMNT")

                            'DAR
                        Case "DAR"

                            ' DAR sums like DAS but with the signed QTY for cost and discount,
                            ' like CR, and it adds no head count.
                            dANNDARTOTINCL = dANNDARTOTINCL + .Item("TOTAL")
                            dANNDARCOSTEXCL = dANNDARCOSTEXCL + (.Item("COSTEXCL") * .Item("QTY"))
                            dANNDARCOSTINCL = dANNDARCOSTINCL + (.Item("COSTINCL") * .Item("QTY"))
                            dANNDARPROFIT = dANNDARPROFIT + .Item("PROFIT")
                            dANNDARVAT = dANNDARVAT + .Item("VATAMNT")
                            dANNDARDISC = dANNDARDISC + (.Item("DISCAMNT") * .Item("QTY"))

                            If .Item("TAXC") = "Z" And .Item("TAXIND") <> "Z" Then
                                dANNDARVATEXEMPT = dANNDARVATEXEMPT + .Item("TOTAL")
                            End If

                            If .Item("TAXC") = "Z" And .Item("TAXIND") = "Z" Then
                                dANNDARAMOUNTNETT = dANNDARAMOUNTNETT + .Item("TOTAL")
                            End If

                            If .Item("TAXIND") = "E" Then
                                dANNDARTOTINCL = dANNDARTOTINCL + .Item("VATAMNT")
                            End If
                            dPOSEODVAT += .Item("VATAMNT")

                            'DBCS
                        Case "DCS"

                            ' DCS follows the CS rules and also keeps a nett total for lines with
                            ' TAXC and TAXIND both 'Z'.
                            dANNDCSTOTINCL = dANNDCSTOTINCL + .Item("TOTAL")
                            dANNDCSCOSTEXCL = dANNDCSCOSTEXCL + (.Item("COSTEXCL") * Math.Abs(.Item("QTY")))
                            dANNDCSCOSTINCL = dANNDCSCOSTINCL + (.Item("COSTINCL") * Math.Abs(.Item("QTY")))
                            dANNDCSPROFIT = dANNDCSPROFIT + .Item("PROFIT")
                            dANNDCSVAT = dANNDCSVAT + .Item("VATAMNT")
                            dANNDCSDISC = dANNDCSDISC + (.Item("DISCAMNT") * Math.Abs(.Item("QTY")))

                            If .Item("TAXC") = "Z" And .Item("TAXIND") <> "Z" Then
                                dANNDCSVATEXEMPT = dANNDCSVATEXEMPT + .Item("TOTAL")
                            End If

                            If .Item("TAXC") = "Z" And .Item("TAXIND") = "Z" Then
                                dANNDCSAMOUNTNETT = dANNDCSAMOUNTNETT + .Item("TOTAL")
                            End If

                            If .Item("TAXIND") = "E" Then
                                dANNDCSTOTINCL = dANNDCSTOTINCL + .Item("VATAMNT")
                            End If
                            ' DCS heads go to iAnnTransDBHD, kept apart from the CS count.
                            iAnnTransDBHD = iAnnTransDBHD + .Item("HEADCOUNT")
                            dPOSEODVAT += .Item("VATAMNT")

                            'DCR
                        Case "DCR"

                            ' DCR combines the DAR rules with a head count of its own in
                            ' iAnnTransDCRHD.
                            dANNDCRTOTINCL = dANNDCRTOTINCL + .Item("TOTAL")
                            dANNDCRCOSTEXCL = dANNDCRCOSTEXCL + (.Item("COSTEXCL") * .Item("QTY"))
                            dANNDCRCOSTINCL = dANNDCRCOSTINCL + (.Item("COSTINCL") * .Item("QTY"))
                            dANNDCRPROFIT = dANNDCRPROFIT + .Item("PROFIT")
                            dANNDCRVAT = dANNDCRVAT + .Item("VATAMNT")
                            dANNDCRDISC = dANNDCRDISC + (.Item("DISCAMNT") * .Item("QTY"))

                            If .Item("TAXC") = "Z" And .Item("TAXIND") <> "Z" Then
                                dANNDCRVATEXEMPT = dANNDCRVATEXEMPT + .Item("TOTAL")
                            End If

                            If .Item("TAXC") = "Z" And .Item("TAXIND") = "Z" Then
                                dANNDCRAMOUNTNETT = dANNDCRAMOUNTNETT + .Item("TOTAL")
                            End If

                            If .Item("TAXIND") = "E" Then
                                dANNDCRTOTINCL = dANNDCRTOTINCL + .Item("VATAMNT")
                            End If
                            iAnnTransDCRHD = iAnnTransDCRHD + .Item("HEADCOUNT")
                            dPOSEODVAT += .Item("VATAMNT")

                        Case "DAP"

                            ' DAP, DPR and DPA lines only add TOTAL; TAXC and TAXIND play no part
                            ' for them.
                            dANNDAPTOTINCL = dANNDAPTOTINCL + .Item("TOTAL")

                        Case "DPR"

                            dANNDPRTOTINCL = dANNDPRTOTINCL + .Item("TOTAL")

                        Case "DPA"

                            dANNDPATOTINCL = dANNDPATOTINCL + .Item("TOTAL")

                        Case "LS"

                            dANNLSTOTINCL = dANNLSTOTINCL + .Item("TOTAL")
                            ' LS keeps only TOTINCL, with VAT added for TAXIND 'E' as for the sale
                            ' types. Its cost, profit and VAT are not totalled.
                            If .Item("TAXIND") = "E" Then
                                dANNLSTOTINCL = dANNLSTOTINCL + .Item("VATAMNT")
                            End If

                        ' Rows of TTYPE 'P5' are totalled here and written to ANNTRANS under TTYPE
                        ' 'LP'.
                        Case "P5"

                            ' P5 is not among the types the outer query leaves out, so it reaches
                            ' this Select; rows of type P1 to P4 never do.
                            dANNLPTOTINCL = dANNLPTOTINCL + .Item("TOTAL")

                        Case "LE"

                            dANNLETOTINCL = dANNLETOTINCL + .Item("TOTAL")

                        Case "LR"

                            dANNLRTOTINCL = dANNLRTOTINCL + .Item("TOTAL")

                        Case "LPU"

                            ' LPU sums like a sale type with Math.Abs(QTY), but adds no HEADCOUNT.
                            dANNLPUTOTINCL = dANNLPUTOTINCL + .Item("TOTAL")
                            dANNLPUCOSTEXCL = dANNLPUCOSTEXCL + (.Item("COSTEXCL") * Math.Abs(.Item("QTY")))
                            dANNLPUCOSTINCL = dANNLPUCOSTINCL + (.Item("COSTINCL") * Math.Abs(.Item("QTY")))
                            dANNLPUPROFIT = dANNLPUPROFIT + .Item("PROFIT")
                            dANNLPUVAT = dANNLPUVAT + .Item("VATAMNT")
                            dANNLPUDISC = dANNLPUDISC + (.Item("DISCAMNT") * Math.Abs(.Item("QTY")))
                            If .Item("TAXC") = "Z" And .Item("TAXIND") <> "Z" Then
                                dANNLPUVATEXEMPT = dANNLPUVATEXEMPT + .Item("TOTAL")
                            End If
                            If .Item("TAXIND") = "E" Then
                                dANNLPUTOTINCL = dANNLPUTOTINCL + .Item("VATAMNT")
                            End If
                            dPOSEODVAT += .Item("VATAMNT")

                    End Select

                End With

            End While

            ' The last group's day is checked the same way as at a break before it is written.
            If Format(dNewCUDate, "yyyy-MM-dd") <> Format(dTransDT, "yyyy-MM-dd") Then
                dANNEODNo = dANNEODNo + 0.0
                dANNEODNo = Format(dANNEODNo, "0.0000")
                dNewCUDate = dTransDT
            End If

            ' The last group never meets a following row that would close it, so it is rounded and
            ' written here with the same steps as inside the loop. When the read returned no rows,
            ' every total is 0, all inserts are skipped and the function still returns True.
            dAMOUNTINCL = Format(dAMOUNTINCL, "0.00")
            ' The keys used by the inserts below are still those of the last group, set at the
            ' last break or, for a single group, by the first row, so that group is filed under
            ' its own cashier, till and day.
            dCOSTEXCL = Format(dCOSTEXCL, "0.00")
            dCOSTINCL = Format(dCOSTINCL, "0.00")
            dPROFIT = Format(dPROFIT, "0.00")
            dVAT = Format(dVAT, "0.00")
            dVATEXEMPT = Format(dVATEXEMPT, "0.00")
            dDISC = Format(dDISC, "0.00")

            ' The credit negation runs here once more for the last group; with no CR lines the sum
            ' is 0 and stays 0.
            dANNCRTOTINCL = Format(dANNCRTOTINCL, "0.00")
            dANNCRCOSTEXCL = Format(dANNCRCOSTEXCL * -1, "0.00")
            dANNCRCOSTINCL = Format(dANNCRCOSTINCL * -1, "0.00")
            dANNCRPROFIT = Format(dANNCRPROFIT, "0.00")
            dANNCRVAT = Format(dANNCRVAT, "0.00")
            dANNCRVATEXEMPT = Format(dANNCRVATEXEMPT, "0.00")
            dANNCRDISC = Format(dANNCRDISC * -1, "0.00")

            dANNTDTOTINCL = Format(dANNTDTOTINCL, "0.00")

            dANNSDISTOTINCL = Format(dANNSDISTOTINCL, "0.00")

            dANNDJDTOTINCL = Format(dANNDJDTOTINCL, "0.00")

            dANNDAPTOTINCL = Format(dANNDAPTOTINCL, "0.00")

            dANNDPRTOTINCL = Format(dANNDPRTOTINCL, "0.00")

            dANNDPATOTINCL = Format(dANNDPATOTINCL, "0.00")

            dANNLSTOTINCL = Format(dANNLSTOTINCL, "0.00")

            dANNLPTOTINCL = Format(dANNLPTOTINCL, "0.00")

            dANNLETOTINCL = Format(dANNLETOTINCL, "0.00")

            dANNLRTOTINCL = Format(dANNLRTOTINCL, "0.00")

            dANNLPUTOTINCL = Format(dANNLPUTOTINCL, "0.00")
            dANNLPUCOSTEXCL = Format(dANNLPUCOSTEXCL, "0.00")
            dANNLPUCOSTINCL = Format(dANNLPUCOSTINCL, "0.00")
            dANNLPUPROFIT = Format(dANNLPUPROFIT, "0.00")
            dANNLPUVAT = Format(dANNLPUVAT, "0.00")
            dANNLPUVATEXEMPT = Format(dANNLPUVATEXEMPT, "0.00")
            dANNLPUDISC = Format(dANNLPUDISC, "0.00")

            dANNDCSTOTINCL = Format(dANNDCSTOTINCL, "0.00")
            dANNDCSCOSTEXCL = Format(dANNDCSCOSTEXCL, "0.00")
            dANNDCSCOSTINCL = Format(dANNDCSCOSTINCL, "0.00")
            dANNDCSAMOUNTNETT = Format(dANNDCSAMOUNTNETT, "0.00")
            dANNDCSPROFIT = Format(dANNDCSPROFIT, "0.00")
            dANNDCSVAT = Format(dANNDCSVAT, "0.00")
            dANNDCSVATEXEMPT = Format(dANNDCSVATEXEMPT, "0.00")
            dANNDCSDISC = Format(dANNDCSDISC, "0.00")
            dANNDCRTOTINCL = Format(dANNDCRTOTINCL, "0.00")
            dANNDCRCOSTEXCL = Format(dANNDCRCOSTEXCL * -1, "0.00")
            dANNDCRCOSTINCL = Format(dANNDCRCOSTINCL * -1, "0.00")
            dANNDCRAMOUNTNETT = Format(dANNDCRAMOUNTNETT, "0.00")
            dANNDCRPROFIT = Format(dANNDCRPROFIT, "0.00")
            dANNDCRVAT = Format(dANNDCRVAT, "0.00")
            dANNDCRVATEXEMPT = Format(dANNDCRVATEXEMPT, "0.00")
            dANNDCRDISC = Format(dANNDCRDISC * -1, "0.00")

            dANNDARTOTINCL = Format(dANNDARTOTINCL, "0.00")
            dANNDARCOSTEXCL = Format(dANNDARCOSTEXCL * -1, "0.00")
            dANNDARCOSTINCL = Format(dANNDARCOSTINCL * -1, "0.00")
            dANNDARAMOUNTNETT = Format(dANNDARAMOUNTNETT, "0.00")
            dANNDARPROFIT = Format(dANNDARPROFIT, "0.00")
            dANNDARVAT = Format(dANNDARVAT, "0.00")
            dANNDARVATEXEMPT = Format(dANNDARVATEXEMPT, "0.00")
            dANNDARDISC = Format(dANNDARDISC * -1, "0.00")
            dANNDASTOTINCL = Format(dANNDASTOTINCL, "0.00")
            dANNDASCOSTEXCL = Format(dANNDASCOSTEXCL, "0.00")
            dANNDASCOSTINCL = Format(dANNDASCOSTINCL, "0.00")
            dANNDASAMOUNTNETT = Format(dANNDASAMOUNTNETT, "0.00")
            dANNDASPROFIT = Format(dANNDASPROFIT, "0.00")
            dANNDASVAT = Format(dANNDASVAT, "0.00")
            dANNDASVATEXEMPT = Format(dANNDASVATEXEMPT, "0.00")
            dANNDASDISC = Format(dANNDASDISC, "0.00")

            'WRITE CS TO ANNTRANS
            If dAMOUNTINCL <> 0 Then

                ' These are the same cash, non-banking and invoice-count queries as at a break,
                ' keyed on the last group.
                mySQLCmd = New MySqlCommand("SELECT SUM(POSPAYMV.PAYMV) AS PAYVAL FROM DTRANS LEFT OUTER JOIN POSPAYMV ON POSPAYMV.CO = DTRANS.CO AND POSPAYMV.TRANSNO = DTRANS.TRANSNO AND POSPAYMV.DATE = DTRANS.DATE AND POSPAYMV.TILLNO = DTRANS.TILLNO WHERE DTRANS.CO = @CO AND DTRANS.PROCESSED = 'N' AND DTRANS.USERC = @USERC AND DTRANS.TILLNO = " & iPreviousTillNo.ToString & " AND DTRANS.DATE = '" & Format(dPreviousCUDate, "yyyy-MM-dd") & "' AND (DTRANS.TTYPE = 'P1' OR  DTRANS.TTYPE = 'P2') AND POSPAYMV.PAYMC = 'CASH'", mySQLconn)
                ' CO and USERC are bound as parameters, so a cashier code containing a quote is
                ' passed as data.
                mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                mySQLCmd.Parameters.AddWithValue("@USERC", sSysPreviousUser)
                mySQLRead = mySQLCmd.ExecuteReader

                ' If the cash query finds no payment rows, dANNCSSALEQTY stays at 0, the value
                ' left by the last reset or, for a single group, its starting value.
                If mySQLRead.HasRows Then
                    While mySQLRead.Read
                        If Not IsDBNull(mySQLRead("PAYVAL")) Then
                            dANNCSSALEQTY = mySQLRead("PAYVAL")
                        End If
                    End While
                End If
                mySQLRead.Close()

                'NONBANKING PAYMENT
                dPayNonBnk = 0
                ' dPayNonBnk was zeroed on the line above, so a NULL sum from this query leaves 0
                ' for NONBANKING.
                mySQLCmd = New MySqlCommand("SELECT SUM(POSPAYMV.PAYMV) AS PAYVAL FROM DTRANS LEFT OUTER JOIN POSPAYMV ON POSPAYMV.CO = DTRANS.CO AND POSPAYMV.TRANSNO = DTRANS.TRANSNO AND POSPAYMV.DATE = DTRANS.DATE AND POSPAYMV.TILLNO = DTRANS.TILLNO WHERE DTRANS.CO = @CO AND DTRANS.PROCESSED = 'N' AND DTRANS.USERC = @USERC AND DTRANS.TILLNO = " & iPreviousTillNo.ToString & " AND DTRANS.DATE = '" & Format(dPreviousCUDate, "yyyy-MM-dd") & "' AND (DTRANS.TTYPE = 'P1' OR  DTRANS.TTYPE = 'P2') AND POSPAYMV.PAYMC = 'NONBNK'", mySQLconn)
                mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                mySQLCmd.Parameters.AddWithValue("@USERC", sSysPreviousUser)
                mySQLRead = mySQLCmd.ExecuteReader

                If mySQLRead.HasRows Then
                    While mySQLRead.Read
                        If Not IsDBNull(mySQLRead("PAYVAL")) Then
                            dPayNonBnk = mySQLRead("PAYVAL")
                        End If
                    End While
                End If
                mySQLRead.Close()

                'GET INVOICE COUNT
                mySQLCmd = New MySqlCommand("SELECT COUNT(INVCOUNT) FROM (SELECT COUNT(TRANSNO) AS INVCOUNT FROM DTRANS WHERE CO = @CO AND USERC = @USERC AND TILLNO = " & iPreviousTillNo.ToString & " AND DATE = '" & Format(dPreviousCUDate, "yyyy-MM-dd") & "' AND PROCESSED = 'N' AND (TTYPE = 'CS') GROUP BY DATE,TTYPE,TRANSNO) AS T1", mySQLconn)
                mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                mySQLCmd.Parameters.AddWithValue("@USERC", sSysPreviousUser)
                mySQLRead = mySQLCmd.ExecuteReader

                While mySQLRead.Read
                    iAnnTransCSHD = mySQLRead("COUNT(INVCOUNT)")
                End While
                mySQLRead.Close()

                'WRITE CS
                mySQLCmd = New MySqlCommand("INSERT INTO ANNTRANS (CO,DATE,EODDATE,EODNO,USERC,TILLNO,TTYPE,TOTINCL,COSTEXCL,COSTINCL,PROFIT,VATTOT,TOTEXEMPT,TOTDISC,ACCPERIOD,PAYMV,HEADCOUNT,INVCOUNT,NONBANKING)  " &
                                        "VALUES(@CO,'" & Format(dPreviousCUDate, "yyyy-MM-dd") & "','" & Format(dTransDate, "yyyy-MM-dd") & "'," & dANNEODNo.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@USERC," & iPreviousTillNo.ToString & ",'CS'," & dAMOUNTINCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," &
                                        dCOSTEXCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dCOSTINCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dPROFIT.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dVAT.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dVATEXEMPT.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dDISC.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@ACCPERIOD," & dANNCSSALEQTY.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & iAnnTransHD.ToString & "," & iAnnTransCSHD.ToString & "," & dPayNonBnk.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")", mySQLconn)
                mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                mySQLCmd.Parameters.AddWithValue("@USERC", sSysPreviousUser)
                mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)

                ' A failed insert for the last group stops the run just as one inside the loop
                ' does; mySQLdtRead is then closed by Finally instead of by the Close further
                ' down.
                If mySQLCmd.ExecuteNonQuery() = 0 Then
                    clsTopMostMessageBox.Show("Updating of ANNTRANS table failed !!!", "UPDATING ANNUAL TRANSACTIONS FILE (CS)", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, 8000)
                    Exit Function
                End If
            End If

            'WRITE CR TO ANNTRANS
            If dANNCRTOTINCL <> 0 Then
                ' CR of the last group is written with the credit cost and discount negated a few
                ' lines above.
                mySQLCmd = New MySqlCommand("INSERT INTO ANNTRANS (CO,DATE,EODDATE,EODNO,USERC,TILLNO,TTYPE,TOTINCL,COSTEXCL,COSTINCL,PROFIT,VATTOT,TOTEXEMPT,TOTDISC,ACCPERIOD,HEADCOUNT)  " &
                                        "VALUES(@CO,'" & Format(dPreviousCUDate, "yyyy-MM-dd") & "','" & Format(dTransDate, "yyyy-MM-dd") & "'," & dANNEODNo.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@USERC," & iPreviousTillNo.ToString & ",'CR'," & dANNCRTOTINCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," &
                                        dANNCRCOSTEXCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNCRCOSTINCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNCRPROFIT.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNCRVAT.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNCRVATEXEMPT.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNCRDISC.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@ACCPERIOD," & iAnnTransCRHD.ToString & ")", mySQLconn)
                mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                mySQLCmd.Parameters.AddWithValue("@USERC", sSysPreviousUser)
                mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)

                If mySQLCmd.ExecuteNonQuery() = 0 Then
                    clsTopMostMessageBox.Show("Updating of ANNTRANS table failed !!!", "UPDATING ANNUAL TRANSACTIONS FILE (CR)", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, 8000)
                    Exit Function
                End If
            End If
            'TD
            If dANNTDTOTINCL <> 0 Then
                ' The single-total types of the last group follow, each skipped when its rounded
                ' sum is 0.
                mySQLCmd = New MySqlCommand("INSERT INTO ANNTRANS (CO,DATE,EODDATE,EODNO,USERC,TILLNO,TTYPE,TOTINCL,ACCPERIOD)  " &
                                            "VALUES(@CO,'" & Format(dPreviousCUDate, "yyyy-MM-dd") & "','" & Format(dTransDate, "yyyy-MM-dd") & "'," & dANNEODNo.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@USERC," & iPreviousTillNo.ToString & ",'TD'," & dANNTDTOTINCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@ACCPERIOD)", mySQLconn)
                mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                mySQLCmd.Parameters.AddWithValue("@USERC", sSysPreviousUser)
                mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)

                If mySQLCmd.ExecuteNonQuery() = 0 Then
                    clsTopMostMessageBox.Show("Updating of ANNTRANS table failed !!!", "UPDATING ANNUAL TRANSACTIONS FILE (TD)", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, 8000)
                    Exit Function
                End If
            End If

            'SALES DISCOUNTS
            If dANNSDISTOTINCL <> 0 Then
                mySQLCmd = New MySqlCommand("INSERT INTO ANNTRANS (CO,DATE,EODDATE,EODNO,USERC,TILLNO,TTYPE,TOTINCL,ACCPERIOD)  " &
                                            "VALUES(@CO,'" & Format(dPreviousCUDate, "yyyy-MM-dd") & "','" & Format(dTransDate, "yyyy-MM-dd") & "'," & dANNEODNo.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@USERC," & iPreviousTillNo.ToString & ",'SDIS'," & dANNSDISTOTINCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@ACCPERIOD)", mySQLconn)
                mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                mySQLCmd.Parameters.AddWithValue("@USERC", sSysPreviousUser)
                mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)

                If mySQLCmd.ExecuteNonQuery() = 0 Then
                    clsTopMostMessageBox.Show("Updating of ANNTRANS table failed !!!", "UPDATING ANNUAL TRANSACTIONS FILE (SDIS)", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, 8000)
                    Exit Function
                End If
            End If

            'DOCUMENT JOURNAL DISCOUNTS
            If dANNDJDTOTINCL <> 0 Then
                mySQLCmd = New MySqlCommand("INSERT INTO ANNTRANS (CO,DATE,EODDATE,EODNO,USERC,TILLNO,TTYPE,TOTINCL,ACCPERIOD)  " &
                                "VALUES(@CO,'" & Format(dPreviousCUDate, "yyyy-MM-dd") & "','" & Format(dTransDate, "yyyy-MM-dd") & "'," & dANNEODNo.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@USERC," & iPreviousTillNo.ToString & ",'DJD'," & dANNDJDTOTINCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@ACCPERIOD)", mySQLconn)
                mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                mySQLCmd.Parameters.AddWithValue("@USERC", sSysPreviousUser)
                mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)

                If mySQLCmd.ExecuteNonQuery() = 0 Then
                    clsTopMostMessageBox.Show("Updating of ANNTRANS table failed !!!", "UPDATING ANNUAL TRANSACTIONS FILE (DJD)", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, 8000)
                    Exit Function
                End If
            End If

            'WRITE DAS TO ANNTRANS
            If dANNDASTOTINCL <> 0 Then
                ' The DAS and DAR inserts for the last group carry TOTEXPORT from their nett
                ' totals, as at a break.
                mySQLCmd = New MySqlCommand("INSERT INTO ANNTRANS (CO,DATE,EODDATE,EODNO,USERC,TILLNO,TTYPE,TOTINCL,COSTEXCL,COSTINCL,PROFIT,VATTOT,TOTEXEMPT,TOTEXPORT,TOTDISC,ACCPERIOD)  " &
                                            "VALUES(@CO,'" & Format(dPreviousCUDate, "yyyy-MM-dd") & "','" & Format(dTransDate, "yyyy-MM-dd") & "'," & dANNEODNo.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@USERC," & iPreviousTillNo.ToString & ",'DAS'," & dANNDASTOTINCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," &
                                            dANNDASCOSTEXCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNDASCOSTINCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNDASPROFIT.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNDASVAT.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNDASVATEXEMPT.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNDASAMOUNTNETT.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNDASDISC.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@ACCPERIOD)", mySQLconn)
                mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                mySQLCmd.Parameters.AddWithValue("@USERC", sSysPreviousUser)
                mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)

                If mySQLCmd.ExecuteNonQuery() = 0 Then
                    clsTopMostMessageBox.Show("Updating of ANNTRANS table failed !!!", "UPDATING ANNUAL TRANSACTIONS FILE (DAS)", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, 8000)
                    Exit Function
                End If
            End If
            'WRITE DAR TO ANNTRANS
            If dANNDARTOTINCL <> 0 Then
                mySQLCmd = New MySqlCommand("INSERT INTO ANNTRANS (CO,DATE,EODDATE,EODNO,USERC,TILLNO,TTYPE,TOTINCL,COSTEXCL,COSTINCL,PROFIT,VATTOT,TOTEXEMPT,TOTEXPORT,TOTDISC,ACCPERIOD)  " &
                "VALUES(@CO,'" & Format(dPreviousCUDate, "yyyy-MM-dd") & "','" & Format(dTransDate, "yyyy-MM-dd") & "'," & dANNEODNo.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@USERC," & iPreviousTillNo.ToString & ",'DAR'," & dANNDARTOTINCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," &
                                            dANNDARCOSTEXCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNDARCOSTINCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNDARPROFIT.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNDARVAT.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNDARVATEXEMPT.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNDARAMOUNTNETT.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNDARDISC.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@ACCPERIOD)", mySQLconn)
                mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                mySQLCmd.Parameters.AddWithValue("@USERC", sSysPreviousUser)
                mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)

                If mySQLCmd.ExecuteNonQuery() = 0 Then
                    clsTopMostMessageBox.Show("Updating of ANNTRANS table failed !!!", "UPDATING ANNUAL TRANSACTIONS FILE (DAR)", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, 8000)
                    Exit Function
                End If
            End If

            'WRITE DBCS TO ANNTRANS
            If dANNDCSTOTINCL <> 0 Then
                dPayNonBnk = 0
                mySQLCmd = New MySqlCommand("SELECT SUM(DBPAYMV.PAYMV) AS PAYVAL FROM DTRANS LEFT OUTER JOIN DBPAYMV ON DBPAYMV.CO = DTRANS.CO AND DBPAYMV.TRANSNO = DTRANS.TRANSNO AND DBPAYMV.DATE = DTRANS.DATE AND DBPAYMV.TILLNO = DTRANS.TILLNO AND DBPAYMV.DBACC = DTRANS.ACC WHERE DTRANS.CO = @CO AND DTRANS.PROCESSED = 'N' AND DTRANS.USERC = @USERC AND DTRANS.TILLNO = " & iPreviousTillNo.ToString & " AND DTRANS.DATE = '" & Format(dPreviousCUDate, "yyyy-MM-dd") & "' AND (DTRANS.TTYPE = 'P3') AND DBPAYMV.PAYMC = 'NONBNK'", mySQLconn)
                mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                mySQLCmd.Parameters.AddWithValue("@USERC", sSysPreviousUser)
                mySQLRead = mySQLCmd.ExecuteReader

                If mySQLRead.HasRows Then
                    While mySQLRead.Read
                        If Not IsDBNull(mySQLRead("PAYVAL")) Then
                            dPayNonBnk = mySQLRead("PAYVAL")
                        End If
                    End While
                End If
                mySQLRead.Close()

                'GET INVOICE COUNT
                mySQLCmd = New MySqlCommand("SELECT COUNT(INVCOUNT) FROM (SELECT COUNT(TRANSNO) AS INVCOUNT FROM DTRANS WHERE CO = @CO AND USERC = @USERC AND TILLNO = " & iPreviousTillNo.ToString & " AND DATE = '" & Format(dPreviousCUDate, "yyyy-MM-dd") & "' AND PROCESSED = 'N' AND (TTYPE = 'DCS') GROUP BY DATE,TTYPE,TRANSNO) AS T1", mySQLconn)
                mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                mySQLCmd.Parameters.AddWithValue("@USERC", sSysPreviousUser)
                mySQLRead = mySQLCmd.ExecuteReader

                While mySQLRead.Read
                    iAnnTransDBCSHD = mySQLRead("COUNT(INVCOUNT)")
                End While
                mySQLRead.Close()

                ' The last group's DCS row takes iAnnTransDBHD and iAnnTransDBCSHD, which were
                ' summed and read only for this group since the last reset.
                mySQLCmd = New MySqlCommand("INSERT INTO ANNTRANS (CO,DATE,EODDATE,EODNO,USERC,TILLNO,TTYPE,TOTINCL,COSTEXCL,COSTINCL,PROFIT,VATTOT,TOTEXEMPT,TOTEXPORT,TOTDISC,ACCPERIOD,HEADCOUNT,INVCOUNT,NONBANKING)  " &
                                            "VALUES(@CO,'" & Format(dPreviousCUDate, "yyyy-MM-dd") & "','" & Format(dTransDate, "yyyy-MM-dd") & "'," & dANNEODNo.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@USERC," & iPreviousTillNo.ToString & ",'DCS'," & dANNDCSTOTINCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," &
                                            dANNDCSCOSTEXCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNDCSCOSTINCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNDCSPROFIT.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNDCSVAT.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNDCSVATEXEMPT.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNDCSAMOUNTNETT.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNDCSDISC.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@ACCPERIOD," & iAnnTransDBHD.ToString & "," & iAnnTransDBCSHD.ToString & "," & dPayNonBnk.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")", mySQLconn)
                mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                mySQLCmd.Parameters.AddWithValue("@USERC", sSysPreviousUser)
                mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)

                If mySQLCmd.ExecuteNonQuery() = 0 Then
                    clsTopMostMessageBox.Show("Updating of ANNTRANS table failed !!!", "UPDATING ANNUAL TRANSACTIONS FILE (DCS)", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, 8000)
                    Exit Function
                End If
            End If

            'WRITE DCR TO ANNTRANS
            If dANNDCRTOTINCL <> 0 Then
                mySQLCmd = New MySqlCommand("INSERT INTO ANNTRANS (CO,DATE,EODDATE,EODNO,USERC,TILLNO,TTYPE,TOTINCL,COSTEXCL,COSTINCL,PROFIT,VATTOT,TOTEXEMPT,TOTEXPORT,TOTDISC,ACCPERIOD,HEADCOUNT)  " &
                                            "VALUES(@CO,'" & Format(dPreviousCUDate, "yyyy-MM-dd") & "','" & Format(dTransDate, "yyyy-MM-dd") & "'," & dANNEODNo.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@USERC," & iPreviousTillNo.ToString & ",'DCR'," & dANNDCRTOTINCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," &
                                            dANNDCRCOSTEXCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNDCRCOSTINCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNDCRPROFIT.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNDCRVAT.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNDCRVATEXEMPT.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNDCRAMOUNTNETT.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNDCRDISC.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@ACCPERIOD," & iAnnTransDCRHD.ToString & ")", mySQLconn)
                mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                mySQLCmd.Parameters.AddWithValue("@USERC", sSysPreviousUser)
                mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)

                If mySQLCmd.ExecuteNonQuery() = 0 Then
                    clsTopMostMessageBox.Show("Updating of ANNTRANS table failed !!!", "UPDATING ANNUAL TRANSACTIONS FILE (DCR)", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, 8000)
                    Exit Function
                End If
            End If

            'WRITE DAP to ANNTRANS
            If dANNDAPTOTINCL <> 0 Then
                mySQLCmd = New MySqlCommand("INSERT INTO ANNTRANS (CO,DATE,EODDATE,EODNO,USERC,TILLNO,TTYPE,TOTINCL,ACCPERIOD)  " &
                                            "VALUES(@CO,'" & Format(dPreviousCUDate, "yyyy-MM-dd") & "','" & Format(dTransDate, "yyyy-MM-dd") & "'," & dANNEODNo.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@USERC," & iPreviousTillNo.ToString & ",'DAP'," & dANNDAPTOTINCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@ACCPERIOD)", mySQLconn)
                mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                mySQLCmd.Parameters.AddWithValue("@USERC", sSysPreviousUser)
                mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)

                If mySQLCmd.ExecuteNonQuery() = 0 Then
                    clsTopMostMessageBox.Show("Updating of ANNTRANS table failed !!!", "UPDATING ANNUAL TRANSACTIONS FILE (DAP)", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, 8000)
                    Exit Function
                End If
            End If

            'WRITE DPR to ANNTRANS
            If dANNDPRTOTINCL <> 0 Then
                mySQLCmd = New MySqlCommand("INSERT INTO ANNTRANS (CO,DATE,EODDATE,EODNO,USERC,TILLNO,TTYPE,TOTINCL,ACCPERIOD)  " &
                                            "VALUES(@CO,'" & Format(dPreviousCUDate, "yyyy-MM-dd") & "','" & Format(dTransDate, "yyyy-MM-dd") & "'," & dANNEODNo.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@USERC," & iPreviousTillNo.ToString & ",'DPR'," & dANNDPRTOTINCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@ACCPERIOD)", mySQLconn)
                mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                mySQLCmd.Parameters.AddWithValue("@USERC", sSysPreviousUser)
                mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)

                If mySQLCmd.ExecuteNonQuery() = 0 Then
                    clsTopMostMessageBox.Show("Updating of ANNTRANS table failed !!!", "UPDATING ANNUAL TRANSACTIONS FILE (DPR)", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, 8000)
                    Exit Function
                End If
            End If

            'WRITE DPA to ANNTRANS
            If dANNDPATOTINCL <> 0 Then
                mySQLCmd = New MySqlCommand("INSERT INTO ANNTRANS (CO,DATE,EODDATE,EODNO,USERC,TILLNO,TTYPE,TOTINCL,ACCPERIOD)  " &
                                            "VALUES(@CO,'" & Format(dPreviousCUDate, "yyyy-MM-dd") & "','" & Format(dTransDate, "yyyy-MM-dd") & "'," & dANNEODNo.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@USERC," & iPreviousTillNo.ToString & ",'DPA'," & dANNDPATOTINCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@ACCPERIOD)", mySQLconn)
                mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                mySQLCmd.Parameters.AddWithValue("@USERC", sSysPreviousUser)
                mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)

                If mySQLCmd.ExecuteNonQuery() = 0 Then
                    clsTopMostMessageBox.Show("Updating of ANNTRANS table failed !!!", "UPDATING ANNUAL TRANSACTIONS FILE (DPA)", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, 8000)
                    Exit Function
                End If
            End If

            'LOAN SETTLEMENT
            If dANNLSTOTINCL <> 0 Then
                mySQLCmd = New MySqlCommand("INSERT INTO ANNTRANS (CO,DATE,EODDATE,EODNO,USERC,TILLNO,TTYPE,TOTINCL,ACCPERIOD)  " &
                                    "VALUES(@CO,'" & Format(dPreviousCUDate, "yyyy-MM-dd") & "','" & Format(dTransDate, "yyyy-MM-dd") & "'," & dANNEODNo.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@USERC," & iPreviousTillNo.ToString & ",'LS'," & dANNLSTOTINCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@ACCPERIOD)", mySQLconn)
                mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                mySQLCmd.Parameters.AddWithValue("@USERC", sSysPreviousUser)
                mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)

                If mySQLCmd.ExecuteNonQuery() = 0 Then
                    clsTopMostMessageBox.Show("Updating of ANNTRANS table failed !!!", "UPDATING ANNUAL TRANSACTIONS FILE (LS)", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, 8000)
                    Exit Function
                End If
            End If

            'LOAN SUBSIDY
            If dANNLPTOTINCL <> 0 Then
                ' The P5 totals of the last group are written under LP here as well.
                mySQLCmd = New MySqlCommand("INSERT INTO ANNTRANS (CO,DATE,EODDATE,EODNO,USERC,TILLNO,TTYPE,TOTINCL,ACCPERIOD)  " &
                                            "VALUES(@CO,'" & Format(dPreviousCUDate, "yyyy-MM-dd") & "','" & Format(dTransDate, "yyyy-MM-dd") & "'," & dANNEODNo.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@USERC," & iPreviousTillNo.ToString & ",'LP'," & dANNLPTOTINCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@ACCPERIOD)", mySQLconn)
                mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                mySQLCmd.Parameters.AddWithValue("@USERC", sSysPreviousUser)
                mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)

                If mySQLCmd.ExecuteNonQuery() = 0 Then
                    clsTopMostMessageBox.Show("Updating of ANNTRANS table failed !!!", "UPDATING ANNUAL TRANSACTIONS FILE (LP)", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, 8000)
                    Exit Function
                End If
            End If

            'LOAN EXPENSES
            If dANNLETOTINCL <> 0 Then
                mySQLCmd = New MySqlCommand("INSERT INTO ANNTRANS (CO,DATE,EODDATE,EODNO,USERC,TILLNO,TTYPE,TOTINCL,ACCPERIOD)  " &
                                            "VALUES(@CO,'" & Format(dPreviousCUDate, "yyyy-MM-dd") & "','" & Format(dTransDate, "yyyy-MM-dd") & "'," & dANNEODNo.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@USERC," & iPreviousTillNo.ToString & ",'LE'," & dANNLETOTINCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@ACCPERIOD)", mySQLconn)
                mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                mySQLCmd.Parameters.AddWithValue("@USERC", sSysPreviousUser)
                mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)

                If mySQLCmd.ExecuteNonQuery() = 0 Then
                    clsTopMostMessageBox.Show("Updating of ANNTRANS table failed !!!", "UPDATING ANNUAL TRANSACTIONS FILE (LE)", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, 8000)
                    Exit Function
                End If
            End If

            'LOAN REPAYMENTS
            If dANNLRTOTINCL <> 0 Then
                mySQLCmd = New MySqlCommand("INSERT INTO ANNTRANS (CO,DATE,EODDATE,EODNO,USERC,TILLNO,TTYPE,TOTINCL,ACCPERIOD)  " &
                                "VALUES(@CO,'" & Format(dPreviousCUDate, "yyyy-MM-dd") & "','" & Format(dTransDate, "yyyy-MM-dd") & "'," & dANNEODNo.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@USERC," & iPreviousTillNo.ToString & ",'LR'," & dANNLRTOTINCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@ACCPERIOD)", mySQLconn)
                mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                mySQLCmd.Parameters.AddWithValue("@USERC", sSysPreviousUser)
                mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)

                If mySQLCmd.ExecuteNonQuery() = 0 Then
                    clsTopMostMessageBox.Show("Updating of ANNTRANS table failed !!!", "UPDATING ANNUAL TRANSACTIONS FILE (LR)", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, 8000)
                    Exit Function
                End If
            End If

            'WRITE LPU TO ANNTRANS
            If dANNLPUTOTINCL <> 0 Then
                mySQLCmd = New MySqlCommand("INSERT INTO ANNTRANS (CO,DATE,EODDATE,EODNO,USERC,TILLNO,TTYPE,TOTINCL,COSTEXCL,COSTINCL,PROFIT,VATTOT,TOTEXEMPT,TOTDISC,ACCPERIOD)  " &
                                            "VALUES(@CO,'" & Format(dPreviousCUDate, "yyyy-MM-dd") & "','" & Format(dTransDate, "yyyy-MM-dd") & "'," & dANNEODNo.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@USERC," & iPreviousTillNo.ToString & ",'LPU'," & dANNLPUTOTINCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," &
                                            dANNLPUCOSTEXCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNLPUCOSTINCL.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNLPUPROFIT.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNLPUVAT.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNLPUVATEXEMPT.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & dANNLPUDISC.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",@ACCPERIOD)", mySQLconn)
                mySQLCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                mySQLCmd.Parameters.AddWithValue("@USERC", sSysPreviousUser)
                mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)

                ' LPU is the final insert of the run; passing it means every group and every
                ' non-zero type has been written.
                If mySQLCmd.ExecuteNonQuery() = 0 Then
                    clsTopMostMessageBox.Show("Updating of ANNTRANS table failed !!!", "UPDATING ANNUAL TRANSACTIONS FILE (LPU)", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, 8000)
                    Exit Function
                End If
            End If

            '*** CLEAR VALUES FOR NEW ROW ***
            'Zero all variables
            dAMOUNTINCL = 0
            dCOSTEXCL = 0
            dCOSTINCL = 0
            dPROFIT = 0
            dVAT = 0
            dVATEXEMPT = 0
            dDISC = 0
            dANNCSSALEQTY = 0
            dANNCRTOTINCL = 0
            dANNCRCOSTEXCL = 0
            dANNCRCOSTINCL = 0
            dANNCRPROFIT = 0
            dANNCRVAT = 0
            dANNCRVATEXEMPT = 0
            dANNCRDISC = 0
            dANNTDTOTINCL = 0
            dANNSDISTOTINCL = 0
            dANNDJDTOTINCL = 0
            dANNDASTOTINCL = 0
            dANNDASCOSTEXCL = 0
            dANNDASCOSTINCL = 0
            dANNDASAMOUNTNETT = 0
            dANNDASPROFIT = 0
            dANNDASVAT = 0
            dANNDASVATEXEMPT = 0
            dANNDASDISC = 0
            dANNDARTOTINCL = 0
            dANNDARCOSTEXCL = 0
            dANNDARCOSTINCL = 0
            dANNDARAMOUNTNETT = 0
            dANNDARPROFIT = 0
            dANNDARVAT = 0
            dANNDARVATEXEMPT = 0
            dANNDARDISC = 0
            dANNDCSTOTINCL = 0
            dANNDCSCOSTEXCL = 0
            dANNDCSCOSTINCL = 0
            dANNDCSAMOUNTNETT = 0
            dANNDCSPROFIT = 0
            dANNDCSVAT = 0
            dANNDCSVATEXEMPT = 0
            dANNDCSDISC = 0
            dANNDCRTOTINCL = 0
            dANNDCRCOSTEXCL = 0
            dANNDCRCOSTINCL = 0
            dANNDCRAMOUNTNETT = 0
            dANNDCRPROFIT = 0
            dANNDCRVAT = 0
            dANNDCRVATEXEMPT = 0
            dANNDCRDISC = 0
            dANNDAPTOTINCL = 0
            dANNDPRTOTINCL = 0
            dANNDPATOTINCL = 0
            dANNLSTOTINCL = 0
            dANNLPTOTINCL = 0
            dANNLETOTINCL = 0
            dANNLRTOTINCL = 0
            dANNLPUTOTINCL = 0
            dANNLPUCOSTEXCL = 0
            dANNLPUCOSTINCL = 0
            dANNLPUPROFIT = 0
            dANNLPUVAT = 0
            dANNLPUVATEXEMPT = 0
            dANNLPUDISC = 0
            dPayNonBnk = 0
            iAnnTransDBCSHD = 0
            iAnnTransCSHD = 0
            iAnnTransHD = 0
            iAnnTransCRHD = 0
            iAnnTransDBHD = 0
            iAnnTransDCRHD = 0

            'Close Connection
            mySQLdtRead.Close()
            ' mySQLconn2 was opened by this function for the outer read and is closed here, while
            ' mySQLconn stays open.
            mySQLconn2.Close()

            ' True is returned only after every group and every type with a non-zero total has
            ' been written.
            Return True

        Catch ex As Exception
            ' Any exception shows its message, and the function returns False, the Boolean
            ' default.
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString,
                Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, 8000)
        Finally
            ' mySQLRead starts as Nothing, so this check also covers a failure before any
            ' sub-query ran; the IsClosed test skips readers already closed on the normal path.
            If mySQLRead IsNot Nothing AndAlso Not mySQLRead.IsClosed Then mySQLRead.Close()
            ' mySQLdtRead is still open here only when the run left early, by Exit Function or an
            ' exception, because the normal path closes it before Return.
            If mySQLdtRead IsNot Nothing AndAlso Not mySQLdtRead.IsClosed Then mySQLdtRead.Close()
            ' mySQLconn2 is closed here on every path, while mySQLconn is never closed by this
            ' function and stays with the caller.
            If mySQLconn2 IsNot Nothing Then mySQLconn2.Close()
        End Try

    End Function

End Class
