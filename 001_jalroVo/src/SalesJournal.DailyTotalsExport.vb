Imports MySql.Data.MySqlClient
Imports System.Globalization

Partial Public NotInheritable Class SalesJournal

    ''' <summary>
    ''' Reads the day's sales lines once, in the order the query returns them, and closes a group
    ''' whenever the code, the number or the formatted date differs from the line before. For each
    ''' closed group it writes one journal row per transaction kind whose rounded total is not zero,
    ''' then clears every accumulator. It returns True only when every group was written and the
    ''' reader and its connection were closed. An insert that affects no row, or any exception,
    ''' makes it return False.
    ''' </summary>
    Private Function ExportDailyTotals(ByVal transaction As MySqlTransaction) As Boolean
        ' groupDate is the date of the group being summed, and rowDate is the date of the line
        ' just read. batchDate is the date the current batch value was taken for. All three are
        ' compared only as formatted text.
        Dim groupDate As Date
        Dim rowDate As Date
        Dim batchDate As Date
        ' The number part of the open group's key, compared as an Integer.
        Dim groupNumber As Integer
        ' Starts as the Boolean default False and is set True in one place only.
        Dim success As Boolean
        ' Holds the escaped code of the open group. Every lookup and insert that splices it in
        ' therefore gets the escaped text.
        Dim groupCode As String
        ' Unassigned until the first lookup. The Finally checks it for Nothing before closing it.
        Dim lookupReader As MySqlDataReader
        ' Seeded from _batchId and reshaped whenever the date moves on. It is written into every
        ' journal row of the group.
        Dim batchNumber As Decimal

        ' One set of accumulators per transaction kind; the letter matches a Case in the Select
        ' below. C, D, E and J to P hold a single total. The other kinds also carry the detail
        ' figures written with their row. Every one is cleared after each group is written, so
        ' none of them spans two groups.
        Dim totalA, valueA1, valueA2, sumA, netA, flaggedA, valueA3, lookupA As Double
        ' B has the same detail set as A but no lookups. Its three product figures use the
        ' quantity as it stands and are negated when rounded.
        Dim totalB, valueB1, valueB2, sumB, netB, flaggedB, valueB3 As Double
        Dim totalC, totalD, totalE As Double
        Dim totalF, valueF1, valueF2, sumF, netF, flaggedF, matchedF, valueF3 As Double
        Dim totalG, valueG1, valueG2, sumG, netG, flaggedG, matchedG, valueG3 As Double
        Dim totalH, valueH1, valueH2, sumH, netH, flaggedH, matchedH, valueH3 As Double
        Dim totalI, valueI1, valueI2, sumI, netI, flaggedI, matchedI, valueI3 As Double
        Dim totalJ, totalK, totalL, totalM, totalN, totalO, totalP As Double
        Dim totalQ, valueQ1, valueQ2, sumQ, netQ, flaggedQ, valueQ3 As Double
        ' Written into both the A row and the H row of a group.
        Dim lookupValue As Double
        Dim countA, countB, countH, countI As Integer
        ' The ids read just before the A and H inserts.
        Dim lastIdA, lastIdH As Integer

        ' An empty groupCode means no group is open yet, so the first line read seeds the group
        ' key instead of closing a group.
        groupCode = String.Empty
        ' This local is the only copy that changes. _batchId is never written by this method, so
        ' the reshaped batch value is lost on return.
        batchNumber = CDec(_batchId)

        ' Any exception below skips straight to the Catch and leaves success at False. That
        ' includes a NULL in a summed or key column, a late-bound call that cannot be resolved,
        ' and a database error.
        Try
            _command.Transaction = transaction

            ' The sales lines are read on a connection of their own. A MySql.Data connection
            ' allows only one open data reader at a time, and _reader stays open for the whole
            ' loop. So every lookup and insert has to run on _connection.
            _workConnection = New MySqlConnection(AppConfig.ConnectionString)
            ' If Open throws, the Catch runs, and the Finally still closes _workConnection because
            ' it is already assigned.
            _workConnection.Open()

            ' This runs on _workConnection before the reading query. It therefore shares that
            ' session with the reader and not with _connection, where the lookups and inserts run.
            _command = New MySqlCommand(CallerInspector.us(-599046552), _workConnection)
            _command.ExecuteNonQuery()

            ' SettingText01 is spliced into every statement in this method as plain text. It must
            ' be valid SQL at each place it is inserted.
            _command = New MySqlCommand(CallerInspector.us(-599020337) & AppConfig.SettingText01 & CallerInspector.us(-599020748), _workConnection)
            ' _reader stays open until the Close after the final group. Nothing else may run on
            ' _workConnection in the meantime.
            _reader = _command.ExecuteReader
            ' An empty result skips the loop. The method then goes straight to the final writes
            ' and still returns True.
            Do While _reader.Read
                With _reader
                    ' CStr, CInt and CDate throw on a NULL. A line with a missing code, number or
                    ' date therefore ends the whole export through the Catch. The code is escaped
                    ' once here, because every lookup and insert below splices it in as text.
                    Dim rowCode As String = MySqlHelper.EscapeString(CStr(.Item(CallerInspector.us(-599116477))))
                    ' CInt rounds a fractional value to even, so 2.5 becomes 2 and 3.5 becomes 4.
                    Dim rowNumber As Integer = CInt(.Item(CallerInspector.us(-599119168)))
                    ' rowDate keeps any time part, but only its formatted text takes part in the
                    ' grouping and batch tests.
                    rowDate = CDate(.Item(CallerInspector.us(-599100880)))

                    ' The first line seeds both the group and the batch date. The first group on
                    ' the first date therefore keeps the starting batch value.
                    If groupCode = String.Empty Then
                        ' The code is stored in its escaped form, the same form each later line is
                        ' compared in. Escaping therefore never makes two lines with equal codes
                        ' look different.
                        groupCode = rowCode
                        groupNumber = rowNumber
                        groupDate = rowDate
                        batchDate = rowDate
                    End If

                    ' Grouping only compares each line with the one before it, so a key counts as
                    ' one group only while its lines are adjacent. For example, lines keyed
                    ' X/1/d1, X/1/d1, Y/1/d1, X/1/d1 make three groups, and X/1/d1 is written
                    ' twice. Dates are compared through the same format string on both sides. Two
                    ' Date values whose formatted text matches therefore fall into one group.
                    If rowCode <> groupCode Or rowNumber <> groupNumber Or Format(rowDate, CallerInspector.us(-599122830)) <> Format(groupDate, CallerInspector.us(-599122830)) Then
                        ' Compares the date of the group being closed with the date the batch
                        ' value belongs to. This happens before any row of that group is written.
                        If Format(batchDate, CallerInspector.us(-599122830)) <> Format(groupDate, CallerInspector.us(-599122830)) Then
                            batchNumber = CDbl(batchNumber)
                            batchNumber = CDec(Format(batchNumber, CallerInspector.us(-599020617)))
                            batchDate = rowDate
                        End If

                        ' Each figure is run through a format pattern and parsed back with CDbl.
                        ' Both steps use the current culture, so the text parses back on any
                        ' locale. The zero tests below run on these rounded values, so whether a
                        ' tiny leftover counts as zero depends on that pattern. Any new figure
                        ' that is written must be rounded here and in the matching block after the
                        ' loop.
                        totalA = CDbl(Format(totalA, CallerInspector.us(-599106999)))
                        valueA1 = CDbl(Format(valueA1, CallerInspector.us(-599106999)))
                        valueA2 = CDbl(Format(valueA2, CallerInspector.us(-599106999)))
                        sumA = CDbl(Format(sumA, CallerInspector.us(-599106999)))
                        netA = CDbl(Format(netA, CallerInspector.us(-599106999)))
                        flaggedA = CDbl(Format(flaggedA, CallerInspector.us(-599106999)))
                        valueA3 = CDbl(Format(valueA3, CallerInspector.us(-599106999)))
                        totalB = CDbl(Format(totalB, CallerInspector.us(-599106999)))
                        ' The B product figures are negated before rounding, so a summed -12.5 is
                        ' written as 12.5.
                        valueB1 = CDbl(Format(valueB1 * -1, CallerInspector.us(-599106999)))
                        valueB2 = CDbl(Format(valueB2 * -1, CallerInspector.us(-599106999)))
                        sumB = CDbl(Format(sumB, CallerInspector.us(-599106999)))
                        netB = CDbl(Format(netB, CallerInspector.us(-599106999)))
                        flaggedB = CDbl(Format(flaggedB, CallerInspector.us(-599106999)))
                        valueB3 = CDbl(Format(valueB3 * -1, CallerInspector.us(-599106999)))
                        totalC = CDbl(Format(totalC, CallerInspector.us(-599106999)))
                        totalD = CDbl(Format(totalD, CallerInspector.us(-599106999)))
                        totalE = CDbl(Format(totalE, CallerInspector.us(-599106999)))
                        totalF = CDbl(Format(totalF, CallerInspector.us(-599106999)))
                        valueF1 = CDbl(Format(valueF1, CallerInspector.us(-599106999)))
                        valueF2 = CDbl(Format(valueF2, CallerInspector.us(-599106999)))
                        sumF = CDbl(Format(sumF, CallerInspector.us(-599106999)))
                        netF = CDbl(Format(netF, CallerInspector.us(-599106999)))
                        flaggedF = CDbl(Format(flaggedF, CallerInspector.us(-599106999)))
                        valueF3 = CDbl(Format(valueF3, CallerInspector.us(-599106999)))
                        matchedF = CDbl(Format(matchedF, CallerInspector.us(-599106999)))
                        totalG = CDbl(Format(totalG, CallerInspector.us(-599106999)))
                        ' G's product figures are negated like B's and I's. The figures of F, H
                        ' and Q keep their sign.
                        valueG1 = CDbl(Format(valueG1 * -1, CallerInspector.us(-599106999)))
                        valueG2 = CDbl(Format(valueG2 * -1, CallerInspector.us(-599106999)))
                        sumG = CDbl(Format(sumG, CallerInspector.us(-599106999)))
                        netG = CDbl(Format(netG, CallerInspector.us(-599106999)))
                        flaggedG = CDbl(Format(flaggedG, CallerInspector.us(-599106999)))
                        valueG3 = CDbl(Format(valueG3 * -1, CallerInspector.us(-599106999)))
                        matchedG = CDbl(Format(matchedG, CallerInspector.us(-599106999)))
                        totalH = CDbl(Format(totalH, CallerInspector.us(-599106999)))
                        valueH1 = CDbl(Format(valueH1, CallerInspector.us(-599106999)))
                        valueH2 = CDbl(Format(valueH2, CallerInspector.us(-599106999)))
                        sumH = CDbl(Format(sumH, CallerInspector.us(-599106999)))
                        netH = CDbl(Format(netH, CallerInspector.us(-599106999)))
                        flaggedH = CDbl(Format(flaggedH, CallerInspector.us(-599106999)))
                        valueH3 = CDbl(Format(valueH3, CallerInspector.us(-599106999)))
                        matchedH = CDbl(Format(matchedH, CallerInspector.us(-599106999)))
                        totalI = CDbl(Format(totalI, CallerInspector.us(-599106999)))
                        valueI1 = CDbl(Format(valueI1 * -1, CallerInspector.us(-599106999)))
                        valueI2 = CDbl(Format(valueI2 * -1, CallerInspector.us(-599106999)))
                        sumI = CDbl(Format(sumI, CallerInspector.us(-599106999)))
                        netI = CDbl(Format(netI, CallerInspector.us(-599106999)))
                        flaggedI = CDbl(Format(flaggedI, CallerInspector.us(-599106999)))
                        valueI3 = CDbl(Format(valueI3 * -1, CallerInspector.us(-599106999)))
                        matchedI = CDbl(Format(matchedI, CallerInspector.us(-599106999)))
                        totalJ = CDbl(Format(totalJ, CallerInspector.us(-599106999)))
                        totalK = CDbl(Format(totalK, CallerInspector.us(-599106999)))
                        totalL = CDbl(Format(totalL, CallerInspector.us(-599106999)))
                        totalM = CDbl(Format(totalM, CallerInspector.us(-599106999)))
                        totalN = CDbl(Format(totalN, CallerInspector.us(-599106999)))
                        totalO = CDbl(Format(totalO, CallerInspector.us(-599106999)))
                        totalP = CDbl(Format(totalP, CallerInspector.us(-599106999)))
                        ' Q's figures keep their sign, like A's.
                        totalQ = CDbl(Format(totalQ, CallerInspector.us(-599106999)))
                        valueQ1 = CDbl(Format(valueQ1, CallerInspector.us(-599106999)))
                        valueQ2 = CDbl(Format(valueQ2, CallerInspector.us(-599106999)))
                        sumQ = CDbl(Format(sumQ, CallerInspector.us(-599106999)))
                        netQ = CDbl(Format(netQ, CallerInspector.us(-599106999)))
                        flaggedQ = CDbl(Format(flaggedQ, CallerInspector.us(-599106999)))
                        valueQ3 = CDbl(Format(valueQ3, CallerInspector.us(-599106999)))

                        ' The A row needs three reads before its insert. All of them filter on
                        ' groupCode, groupNumber and groupDate, which still hold the closing
                        ' group's key. They must run before that key is replaced further down.
                        If totalA <> 0 Then
                            ' This query and the next share every piece except the closing one.
                            ' Both read the same column, once into lookupA and once into
                            ' lookupValue.
                            _command = New MySqlCommand(CallerInspector.us(-599020638) & AppConfig.SettingText01 & CallerInspector.us(-599021039) & groupCode &
                                                        CallerInspector.us(-599020839) & groupNumber.ToString & CallerInspector.us(-599020860) &
                                                        Format(groupDate, CallerInspector.us(-599122830)) & CallerInspector.us(-599020895), _connection)
                            ' If several rows come back, the last non-NULL value wins. If none
                            ' come back, or all are NULL, lookupA keeps the 0 left by the previous
                            ' reset.
                            lookupReader = _command.ExecuteReader
                            ' Reads every row the first lookup returns.
                            Do While lookupReader.Read
                                With lookupReader
                                    ' Only non-NULL values are taken, and CDbl converts them.
                                    If Not IsDBNull(.Item(CallerInspector.us(-599021225))) Then
                                        lookupA = CDbl(.Item(CallerInspector.us(-599021225)))
                                    End If
                                End With
                            Loop
                            ' Must be closed before the next command runs on _connection, because
                            ' that connection accepts only one open reader.
                            lookupReader.Close()

                            ' Cleared so this group writes 0 rather than an older figure when the
                            ' query returns no row or only NULLs.
                            lookupValue = 0
                            _command = New MySqlCommand(CallerInspector.us(-599020638) & AppConfig.SettingText01 & CallerInspector.us(-599021039) & groupCode &
                                                        CallerInspector.us(-599020839) & groupNumber.ToString & CallerInspector.us(-599020860) &
                                                        Format(groupDate, CallerInspector.us(-599122830)) & CallerInspector.us(-599021246), _connection)
                            lookupReader = _command.ExecuteReader
                            Do While lookupReader.Read
                                With lookupReader
                                    If Not IsDBNull(.Item(CallerInspector.us(-599021225))) Then
                                        lookupValue = CDbl(.Item(CallerInspector.us(-599021225)))
                                    End If
                                End With
                            Loop
                            lookupReader.Close()

                            ' This read uses different filter pieces from the two lookups, but the
                            ' same three key values. It starts like H's last-id read further down
                            ' and differs from it only in its closing piece.
                            _command = New MySqlCommand(CallerInspector.us(-599021078) & AppConfig.SettingText01 & CallerInspector.us(-599116677) & groupCode &
                                                        CallerInspector.us(-599021176) & groupNumber.ToString & CallerInspector.us(-599021442) &
                                                        Format(groupDate, CallerInspector.us(-599122830)) & CallerInspector.us(-599021470), _connection)
                            ' If no row comes back, lastIdA stays at the 0 from the reset. Unlike
                            ' the reads above, this one has no NULL check, so a NULL id throws and
                            ' ends the export through the Catch.
                            lookupReader = _command.ExecuteReader
                            Do While lookupReader.Read
                                ' Each row overwrites lastIdA, so the last row returned wins.
                                lastIdA = CInt(lookupReader(CallerInspector.us(-599021554)))
                            Loop
                            lookupReader.Close()

                            ' All Double and Decimal values are written with InvariantCulture. On
                            ' a locale that uses a comma as the decimal mark, a number therefore
                            ' cannot split into two SQL values. Integers have no decimal mark and
                            ' use plain ToString. Both the group's own date and BusinessDate go
                            ' into the row.
                            _command = New MySqlCommand(CallerInspector.us(-599021324) & AppConfig.SettingText01 & CallerInspector.us(-599068333) & Format(groupDate, CallerInspector.us(-599122830)) &
                                                        CallerInspector.us(-599068333) & Format(BusinessDate, CallerInspector.us(-599122830)) &
                                                        CallerInspector.us(-599068367) & batchNumber.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068384) & groupCode & CallerInspector.us(-599068367) & groupNumber.ToString &
                                                        CallerInspector.us(-599017668) & totalA.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068376) & valueA1.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068376) & valueA2.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068376) & sumA.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068376) & netA.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068376) & flaggedA.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068376) & valueA3.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068384) & AppConfig.SettingText53 &
                                                        CallerInspector.us(-599068367) & lookupA.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068376) & countA.ToString &
                                                        CallerInspector.us(-599068376) & lastIdA.ToString &
                                                        CallerInspector.us(-599068376) & lookupValue.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599104783), _connection)
                            ' An insert that affects no row shows the message and stops at once,
                            ' so the remaining kinds and groups are not written. Rows already
                            ' inserted in this call are not removed by this method. A statement
                            ' that fails with a database error throws instead of returning 0, so
                            ' it reaches the Catch, not this branch.
                            If _command.ExecuteNonQuery = 0 Then
                                ' Each kind passes its own text as the second argument and as the
                                ' box title. The first and third arguments are shared by every
                                ' block in this method.
                                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599017685), CallerInspector.us(-599017721), CallerInspector.us(-599017518), CallerInspector.us(-599004355), 6665).Message,
                                                                    CallerInspector.us(-599017721), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                                ' A Return inside the Try still runs the outer Finally, which
                                ' closes the open reader and _workConnection. success stays False.
                                Return False
                            End If
                        End If

                        ' The B row carries its line count but needs no lookups, so it is written
                        ' straight from the accumulators.
                        If totalB <> 0 Then
                            ' The B row ends with countB after SettingText53 and has no lookup
                            ' values or id.
                            _command = New MySqlCommand(CallerInspector.us(-599017551) & AppConfig.SettingText01 & CallerInspector.us(-599068333) & Format(groupDate, CallerInspector.us(-599122830)) &
                                                        CallerInspector.us(-599068333) & Format(BusinessDate, CallerInspector.us(-599122830)) &
                                                        CallerInspector.us(-599068367) & batchNumber.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068384) & groupCode & CallerInspector.us(-599068367) & groupNumber.ToString &
                                                        CallerInspector.us(-599017953) & totalB.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068376) & valueB1.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068376) & valueB2.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068376) & sumB.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068376) & netB.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068376) & flaggedB.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068376) & valueB3.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068384) & AppConfig.SettingText53 &
                                                        CallerInspector.us(-599068367) & countB.ToString &
                                                        CallerInspector.us(-599104783), _connection)
                            If _command.ExecuteNonQuery = 0 Then
                                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599017685), CallerInspector.us(-599017974), CallerInspector.us(-599017518), CallerInspector.us(-599004355), 6679).Message,
                                                                    CallerInspector.us(-599017974), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                                Return False
                            End If
                        End If

                        ' C, D, E and J to P build their statements from the same opening and
                        ' closing pieces. They differ only in the piece before the total, so each
                        ' writes a one-figure row of the same shape.
                        If totalC <> 0 Then
                            _command = New MySqlCommand(CallerInspector.us(-599017767) & AppConfig.SettingText01 & CallerInspector.us(-599068333) & Format(groupDate, CallerInspector.us(-599122830)) &
                                                        CallerInspector.us(-599068333) & Format(BusinessDate, CallerInspector.us(-599122830)) &
                                                        CallerInspector.us(-599068367) & batchNumber.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068384) & groupCode & CallerInspector.us(-599068367) & groupNumber.ToString &
                                                        CallerInspector.us(-599018117) & totalC.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068384) & AppConfig.SettingText53 & CallerInspector.us(-599125904), _connection)
                            If _command.ExecuteNonQuery = 0 Then
                                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599017685), CallerInspector.us(-599018122), CallerInspector.us(-599017518), CallerInspector.us(-599004355), 6693).Message,
                                                                    CallerInspector.us(-599018122), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                                Return False
                            End If
                        End If

                        ' A kind whose rounded total is zero writes no row. A group therefore
                        ' writes anything from no rows to one row per kind, up to seventeen.
                        If totalD <> 0 Then
                            _command = New MySqlCommand(CallerInspector.us(-599017767) & AppConfig.SettingText01 & CallerInspector.us(-599068333) & Format(groupDate, CallerInspector.us(-599122830)) &
                                                        CallerInspector.us(-599068333) & Format(BusinessDate, CallerInspector.us(-599122830)) &
                                                        CallerInspector.us(-599068367) & batchNumber.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068384) & groupCode & CallerInspector.us(-599068367) & groupNumber.ToString &
                                                        CallerInspector.us(-599018171) & totalD.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068384) & AppConfig.SettingText53 & CallerInspector.us(-599125904), _connection)
                            If _command.ExecuteNonQuery = 0 Then
                                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599017685), CallerInspector.us(-599018190), CallerInspector.us(-599017518), CallerInspector.us(-599004355), 6707).Message,
                                                                    CallerInspector.us(-599018190), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                                Return False
                            End If
                        End If

                        If totalE <> 0 Then
                            _command = New MySqlCommand(CallerInspector.us(-599017767) & AppConfig.SettingText01 & CallerInspector.us(-599068333) & Format(groupDate, CallerInspector.us(-599122830)) &
                                                        CallerInspector.us(-599068333) & Format(BusinessDate, CallerInspector.us(-599122830)) &
                                                        CallerInspector.us(-599068367) & batchNumber.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068384) & groupCode & CallerInspector.us(-599068367) & groupNumber.ToString &
                                                        CallerInspector.us(-599018237) & totalE.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068384) & AppConfig.SettingText53 & CallerInspector.us(-599125904), _connection)
                            If _command.ExecuteNonQuery = 0 Then
                                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599017685), CallerInspector.us(-599017999), CallerInspector.us(-599017518), CallerInspector.us(-599004355), 6721).Message,
                                                                    CallerInspector.us(-599017999), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                                Return False
                            End If
                        End If

                        ' F and G share one opening piece. Their rows carry the matched figure
                        ' between the flagged figure and the third value, which kinds A, B and Q
                        ' do not have.
                        If totalF <> 0 Then
                            ' In the F and G rows, nothing follows SettingText53: no count, lookup
                            ' or id.
                            _command = New MySqlCommand(CallerInspector.us(-599018033) & AppConfig.SettingText01 & CallerInspector.us(-599068333) & Format(groupDate, CallerInspector.us(-599122830)) &
                                                        CallerInspector.us(-599068333) & Format(BusinessDate, CallerInspector.us(-599122830)) &
                                                        CallerInspector.us(-599068367) & batchNumber.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068384) & groupCode & CallerInspector.us(-599068367) & groupNumber.ToString &
                                                        CallerInspector.us(-599018451) & totalF.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068376) & valueF1.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068376) & valueF2.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068376) & sumF.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068376) & netF.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068376) & flaggedF.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068376) & matchedF.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068376) & valueF3.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068384) & AppConfig.SettingText53 & CallerInspector.us(-599125904), _connection)
                            If _command.ExecuteNonQuery = 0 Then
                                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599017685), CallerInspector.us(-599018469), CallerInspector.us(-599017518), CallerInspector.us(-599004355), 6735).Message,
                                                                    CallerInspector.us(-599018469), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                                Return False
                            End If
                        End If

                        If totalG <> 0 Then
                            ' G differs from F only in the piece before its total and in its
                            ' product figures, which were negated at rounding.
                            _command = New MySqlCommand(CallerInspector.us(-599018033) & AppConfig.SettingText01 & CallerInspector.us(-599068333) & Format(groupDate, CallerInspector.us(-599122830)) &
                                                        CallerInspector.us(-599068333) & Format(BusinessDate, CallerInspector.us(-599122830)) &
                                                        CallerInspector.us(-599068367) & batchNumber.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068384) & groupCode & CallerInspector.us(-599068367) & groupNumber.ToString &
                                                        CallerInspector.us(-599018263) & totalG.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068376) & valueG1.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068376) & valueG2.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068376) & sumG.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068376) & netG.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068376) & flaggedG.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068376) & matchedG.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068376) & valueG3.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068384) & AppConfig.SettingText53 & CallerInspector.us(-599125904), _connection)
                            If _command.ExecuteNonQuery = 0 Then
                                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599017685), CallerInspector.us(-599018265), CallerInspector.us(-599017518), CallerInspector.us(-599004355), 6749).Message,
                                                                    CallerInspector.us(-599018265), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                                Return False
                            End If
                        End If

                        ' H does its own lookup and last-id read, filtered on the closing group's
                        ' key like the A row.
                        If totalH <> 0 Then
                            ' The A block above may already have put its own figure into
                            ' lookupValue during this same flush. Without this reset, an H group
                            ' with no lookup row would be written with A's number.
                            lookupValue = 0
                            ' H's lookup has its own opening and closing pieces. It filters on the
                            ' same three key values and reads the same column as A's lookups.
                            _command = New MySqlCommand(CallerInspector.us(-599018315) & AppConfig.SettingText01 & CallerInspector.us(-599021039) & groupCode &
                                                        CallerInspector.us(-599020839) & groupNumber.ToString & CallerInspector.us(-599020860) &
                                                        Format(groupDate, CallerInspector.us(-599122830)) & CallerInspector.us(-599018508), _connection)
                            lookupReader = _command.ExecuteReader
                            Do While lookupReader.Read
                                With lookupReader
                                    If Not IsDBNull(.Item(CallerInspector.us(-599021225))) Then
                                        lookupValue = CDbl(.Item(CallerInspector.us(-599021225)))
                                    End If
                                End With
                            Loop
                            lookupReader.Close()

                            _command = New MySqlCommand(CallerInspector.us(-599021078) & AppConfig.SettingText01 & CallerInspector.us(-599116677) & groupCode &
                                                        CallerInspector.us(-599021176) & groupNumber.ToString & CallerInspector.us(-599021442) &
                                                        Format(groupDate, CallerInspector.us(-599122830)) & CallerInspector.us(-599018571), _connection)
                            ' If no row comes back, lastIdH keeps the 0 from the reset. A NULL id
                            ' throws.
                            lookupReader = _command.ExecuteReader
                            Do While lookupReader.Read
                                ' The last row returned wins, as for lastIdA.
                                lastIdH = CInt(lookupReader(CallerInspector.us(-599021554)))
                            Loop
                            lookupReader.Close()

                            ' The H row carries the matched figure like F and G. It ends with
                            ' countH, lastIdH and lookupValue, like the end of the A row, but has
                            ' no figure in the place of lookupA.
                            _command = New MySqlCommand(CallerInspector.us(-599018928) & AppConfig.SettingText01 & CallerInspector.us(-599068333) & Format(groupDate, CallerInspector.us(-599122830)) &
                                                        CallerInspector.us(-599068333) & Format(BusinessDate, CallerInspector.us(-599122830)) &
                                                        CallerInspector.us(-599068367) & batchNumber.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068384) & groupCode & CallerInspector.us(-599068367) & groupNumber.ToString &
                                                        CallerInspector.us(-599018852) & totalH.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068376) & valueH1.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068376) & valueH2.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068376) & sumH.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068376) & netH.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068376) & flaggedH.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068376) & matchedH.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068376) & valueH3.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068384) & AppConfig.SettingText53 &
                                                        CallerInspector.us(-599068367) & countH.ToString &
                                                        CallerInspector.us(-599068376) & lastIdH.ToString &
                                                        CallerInspector.us(-599068376) & lookupValue.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599104783), _connection)
                            If _command.ExecuteNonQuery = 0 Then
                                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599017685), CallerInspector.us(-599018870), CallerInspector.us(-599017518), CallerInspector.us(-599004355), 6805).Message,
                                                                    CallerInspector.us(-599018870), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                                Return False
                            End If
                        End If

                        If totalI <> 0 Then
                            _command = New MySqlCommand(CallerInspector.us(-599019176) & AppConfig.SettingText01 & CallerInspector.us(-599068333) & Format(groupDate, CallerInspector.us(-599122830)) &
                                                        CallerInspector.us(-599068333) & Format(BusinessDate, CallerInspector.us(-599122830)) &
                                                        CallerInspector.us(-599068367) & batchNumber.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068384) & groupCode & CallerInspector.us(-599068367) & groupNumber.ToString &
                                                        CallerInspector.us(-599019088) & totalI.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068376) & valueI1.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068376) & valueI2.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068376) & sumI.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068376) & netI.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068376) & flaggedI.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068376) & matchedI.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068376) & valueI3.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068384) & AppConfig.SettingText53 &
                                                        CallerInspector.us(-599068367) & countI.ToString &
                                                        CallerInspector.us(-599104783), _connection)
                            If _command.ExecuteNonQuery = 0 Then
                                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599017685), CallerInspector.us(-599019090), CallerInspector.us(-599017518), CallerInspector.us(-599004355), 6819).Message,
                                                                    CallerInspector.us(-599019090), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                                Return False
                            End If
                        End If

                        If totalJ <> 0 Then
                            _command = New MySqlCommand(CallerInspector.us(-599017767) & AppConfig.SettingText01 & CallerInspector.us(-599068333) & Format(groupDate, CallerInspector.us(-599122830)) &
                                                        CallerInspector.us(-599068333) & Format(BusinessDate, CallerInspector.us(-599122830)) &
                                                        CallerInspector.us(-599068367) & batchNumber.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068384) & groupCode & CallerInspector.us(-599068367) & groupNumber.ToString &
                                                        CallerInspector.us(-599019396) & totalJ.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068384) & AppConfig.SettingText53 & CallerInspector.us(-599125904), _connection)
                            If _command.ExecuteNonQuery = 0 Then
                                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599017685), CallerInspector.us(-599019414), CallerInspector.us(-599017518), CallerInspector.us(-599004355), 6833).Message,
                                                                    CallerInspector.us(-599019414), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                                Return False
                            End If
                        End If

                        If totalK <> 0 Then
                            _command = New MySqlCommand(CallerInspector.us(-599017767) & AppConfig.SettingText01 & CallerInspector.us(-599068333) & Format(groupDate, CallerInspector.us(-599122830)) &
                                                        CallerInspector.us(-599068333) & Format(BusinessDate, CallerInspector.us(-599122830)) &
                                                        CallerInspector.us(-599068367) & batchNumber.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068384) & groupCode & CallerInspector.us(-599068367) & groupNumber.ToString &
                                                        CallerInspector.us(-599019464) & totalK.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068384) & AppConfig.SettingText53 & CallerInspector.us(-599125904), _connection)
                            If _command.ExecuteNonQuery = 0 Then
                                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599017685), CallerInspector.us(-599019466), CallerInspector.us(-599017518), CallerInspector.us(-599004355), 6847).Message,
                                                                    CallerInspector.us(-599019466), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                                Return False
                            End If
                        End If

                        If totalL <> 0 Then
                            _command = New MySqlCommand(CallerInspector.us(-599017767) & AppConfig.SettingText01 & CallerInspector.us(-599068333) & Format(groupDate, CallerInspector.us(-599122830)) &
                                                        CallerInspector.us(-599068333) & Format(BusinessDate, CallerInspector.us(-599122830)) &
                                                        CallerInspector.us(-599068367) & batchNumber.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068384) & groupCode & CallerInspector.us(-599068367) & groupNumber.ToString &
                                                        CallerInspector.us(-599019516) & totalL.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068384) & AppConfig.SettingText53 & CallerInspector.us(-599125904), _connection)
                            If _command.ExecuteNonQuery = 0 Then
                                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599017685), CallerInspector.us(-599019278), CallerInspector.us(-599017518), CallerInspector.us(-599004355), 6861).Message,
                                                                    CallerInspector.us(-599019278), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                                Return False
                            End If
                        End If

                        If totalM <> 0 Then
                            _command = New MySqlCommand(CallerInspector.us(-599017767) & AppConfig.SettingText01 & CallerInspector.us(-599068333) & Format(groupDate, CallerInspector.us(-599122830)) &
                                                        CallerInspector.us(-599068333) & Format(BusinessDate, CallerInspector.us(-599122830)) &
                                                        CallerInspector.us(-599068367) & batchNumber.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068384) & groupCode & CallerInspector.us(-599068367) & groupNumber.ToString &
                                                        CallerInspector.us(-599019328) & totalM.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068384) & AppConfig.SettingText53 & CallerInspector.us(-599125904), _connection)
                            If _command.ExecuteNonQuery = 0 Then
                                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599017685), CallerInspector.us(-599019329), CallerInspector.us(-599017518), CallerInspector.us(-599004355), 6875).Message,
                                                                    CallerInspector.us(-599019329), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                                Return False
                            End If
                        End If

                        If totalN <> 0 Then
                            _command = New MySqlCommand(CallerInspector.us(-599017767) & AppConfig.SettingText01 & CallerInspector.us(-599068333) & Format(groupDate, CallerInspector.us(-599122830)) &
                                                        CallerInspector.us(-599068333) & Format(BusinessDate, CallerInspector.us(-599122830)) &
                                                        CallerInspector.us(-599068367) & batchNumber.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068384) & groupCode & CallerInspector.us(-599068367) & groupNumber.ToString &
                                                        CallerInspector.us(-599019382) & totalN.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068384) & AppConfig.SettingText53 & CallerInspector.us(-599125904), _connection)
                            If _command.ExecuteNonQuery = 0 Then
                                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599017685), CallerInspector.us(-599015559), CallerInspector.us(-599017518), CallerInspector.us(-599004355), 6889).Message,
                                                                    CallerInspector.us(-599015559), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                                Return False
                            End If
                        End If

                        If totalO <> 0 Then
                            _command = New MySqlCommand(CallerInspector.us(-599017767) & AppConfig.SettingText01 & CallerInspector.us(-599068333) & Format(groupDate, CallerInspector.us(-599122830)) &
                                                        CallerInspector.us(-599068333) & Format(BusinessDate, CallerInspector.us(-599122830)) &
                                                        CallerInspector.us(-599068367) & batchNumber.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068384) & groupCode & CallerInspector.us(-599068367) & groupNumber.ToString &
                                                        CallerInspector.us(-599015596) & totalO.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068384) & AppConfig.SettingText53 & CallerInspector.us(-599125904), _connection)
                            If _command.ExecuteNonQuery = 0 Then
                                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599017685), CallerInspector.us(-599015613), CallerInspector.us(-599017518), CallerInspector.us(-599004355), 6903).Message,
                                                                    CallerInspector.us(-599015613), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                                Return False
                            End If
                        End If

                        If totalP <> 0 Then
                            _command = New MySqlCommand(CallerInspector.us(-599017767) & AppConfig.SettingText01 & CallerInspector.us(-599068333) & Format(groupDate, CallerInspector.us(-599122830)) &
                                                        CallerInspector.us(-599068333) & Format(BusinessDate, CallerInspector.us(-599122830)) &
                                                        CallerInspector.us(-599068367) & batchNumber.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068384) & groupCode & CallerInspector.us(-599068367) & groupNumber.ToString &
                                                        CallerInspector.us(-599015650) & totalP.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068384) & AppConfig.SettingText53 & CallerInspector.us(-599125904), _connection)
                            If _command.ExecuteNonQuery = 0 Then
                                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599017685), CallerInspector.us(-599015667), CallerInspector.us(-599017518), CallerInspector.us(-599004355), 6917).Message,
                                                                    CallerInspector.us(-599015667), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                                Return False
                            End If
                        End If

                        ' The Q row has the same detail figures as A but no matched figure, count
                        ' or lookups.
                        If totalQ <> 0 Then
                            _command = New MySqlCommand(CallerInspector.us(-599015464) & AppConfig.SettingText01 & CallerInspector.us(-599068333) & Format(groupDate, CallerInspector.us(-599122830)) &
                                                        CallerInspector.us(-599068333) & Format(BusinessDate, CallerInspector.us(-599122830)) &
                                                        CallerInspector.us(-599068367) & batchNumber.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068384) & groupCode & CallerInspector.us(-599068367) & groupNumber.ToString &
                                                        CallerInspector.us(-599015860) & totalQ.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068376) & valueQ1.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068376) & valueQ2.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068376) & sumQ.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068376) & netQ.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068376) & flaggedQ.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068376) & valueQ3.ToString(CultureInfo.InvariantCulture) &
                                                        CallerInspector.us(-599068384) & AppConfig.SettingText53 & CallerInspector.us(-599125904), _connection)
                            If _command.ExecuteNonQuery = 0 Then
                                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599017685), CallerInspector.us(-599015878), CallerInspector.us(-599017518), CallerInspector.us(-599004355), 6931).Message,
                                                                    CallerInspector.us(-599015878), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                                Return False
                            End If
                        End If

                        ' Every accumulator, count, lookup and id is cleared before the next group
                        ' starts, otherwise it would be added into that group's rows. This list,
                        ' the rounding block and the insert blocks must stay in step with each
                        ' other and with their copies after the loop.
                        valueA1 = 0
                        valueA2 = 0
                        sumA = 0
                        totalA = 0
                        netA = 0
                        flaggedA = 0
                        valueA3 = 0
                        valueB1 = 0
                        valueB2 = 0
                        sumB = 0
                        totalB = 0
                        netB = 0
                        flaggedB = 0
                        valueB3 = 0
                        valueH1 = 0
                        valueH2 = 0
                        sumH = 0
                        totalH = 0
                        netH = 0
                        flaggedH = 0
                        valueH3 = 0
                        valueI1 = 0
                        valueI2 = 0
                        sumI = 0
                        totalI = 0
                        netI = 0
                        flaggedI = 0
                        valueI3 = 0
                        valueF1 = 0
                        valueF2 = 0
                        sumF = 0
                        totalF = 0
                        netF = 0
                        flaggedF = 0
                        valueF3 = 0
                        valueG1 = 0
                        valueG2 = 0
                        sumG = 0
                        totalG = 0
                        netG = 0
                        flaggedG = 0
                        valueG3 = 0
                        totalJ = 0
                        totalK = 0
                        totalL = 0
                        matchedH = 0
                        matchedI = 0
                        matchedF = 0
                        matchedG = 0
                        totalM = 0
                        totalN = 0
                        totalO = 0
                        totalP = 0
                        totalQ = 0
                        valueQ1 = 0
                        valueQ2 = 0
                        sumQ = 0
                        netQ = 0
                        flaggedQ = 0
                        valueQ3 = 0
                        totalC = 0
                        totalD = 0
                        totalE = 0
                        ' lookupA is not cleared inside the A block, unlike lookupValue. This
                        ' reset is what makes a later group whose first lookup returns nothing
                        ' write 0 rather than this group's figure.
                        lookupA = 0
                        lookupValue = 0
                        lastIdA = 0
                        lastIdH = 0
                        ' Counts are cleared with the figures, so each row's count covers only its
                        ' own group's lines.
                        countA = 0
                        countB = 0
                        countH = 0
                        countI = 0

                        ' The batch value is re-derived only when the next line's date differs
                        ' from the date the batch was taken for. A change of code or number alone
                        ' keeps it. For example, groups on d1, d1 and d2 share one batch value for
                        ' the two d1 groups, and the d2 group gets the re-derived one.
                        If Format(batchDate, CallerInspector.us(-599122830)) <> Format(rowDate, CallerInspector.us(-599122830)) Then
                            batchNumber = CDbl(batchNumber)
                            batchNumber = CDec(Format(batchNumber, CallerInspector.us(-599020617)))
                            batchDate = rowDate
                        End If

                        ' The new key is adopted only after the writes, because the lookups and
                        ' inserts above used the old key.
                        groupCode = rowCode
                        groupNumber = rowNumber
                        groupDate = rowDate
                    End If

                    ' This runs after any flush, so the line that started a new group is counted
                    ' in that new group. A kind that matches no Case adds nothing to any total,
                    ' but the line still takes part in the grouping test above. The column values
                    ' are Object and are added through late binding, so a NULL in any summed
                    ' column throws.
                    Select Case .Item(CallerInspector.us(-599116723))
                        Case CallerInspector.us(-599103058)
                            ' The first column is added for every kind. Lines carrying the marker
                            ' tested further down also add their net column.
                            totalA += .Item(CallerInspector.us(-599107040))
                            ' valueA1, valueA2 and valueA3 each multiply one column by a Math
                            ' method, chosen by name at run time, applied to the quantity column.
                            valueA1 += .Item(CallerInspector.us(-599071428)) * NewLateBinding.LateGet(Nothing, GetType(Math), CallerInspector.us(-599120976), New Object() {.Item(CallerInspector.us(-599106666))}, Nothing, Nothing, Nothing)
                            valueA2 += .Item(CallerInspector.us(-599071443)) * NewLateBinding.LateGet(Nothing, GetType(Math), CallerInspector.us(-599120976), New Object() {.Item(CallerInspector.us(-599106666))}, Nothing, Nothing, Nothing)
                            ' Summed as is, with no sign handling, the same as for the other
                            ' detailed kinds.
                            sumA += .Item(CallerInspector.us(-599015928))
                            ' Collects the net column for every A line, whether or not it has the
                            ' marker.
                            netA += .Item(CallerInspector.us(-599116756))
                            valueA3 += .Item(CallerInspector.us(-599071098)) * NewLateBinding.LateGet(Nothing, GetType(Math), CallerInspector.us(-599120976), New Object() {.Item(CallerInspector.us(-599106666))}, Nothing, Nothing, Nothing)
                            ' A line counts as flagged when the first column holds the marker and
                            ' the second does not. VB's And evaluates both sides, so both columns
                            ' are read on every line.
                            If .Item(CallerInspector.us(-599067044)) = CallerInspector.us(-599077855) And .Item(CallerInspector.us(-599116743)) <> CallerInspector.us(-599077855) Then
                                flaggedA += .Item(CallerInspector.us(-599107040))
                            End If
                            ' For lines with this second marker the net column is added into the
                            ' total as well. A line with 100 in the first column and 15 net adds
                            ' 115 to totalA. The same 15 also goes into netA, so the two figures
                            ' overlap.
                            If .Item(CallerInspector.us(-599116743)) = CallerInspector.us(-599114902) Then
                                totalA += .Item(CallerInspector.us(-599116756))
                            End If
                            ' The count column is added as a late-bound Integer. A fractional
                            ' value would be rounded, and a NULL throws.
                            countA += .Item(CallerInspector.us(-599075446))
                            _lastNet += .Item(CallerInspector.us(-599116756))

                        ' Kind B keeps A's sums, but its product figures use the quantity column
                        ' as it stands rather than through the Math method.
                        Case CallerInspector.us(-599103079)
                            totalB += .Item(CallerInspector.us(-599107040))
                            ' A value of 3 with quantity -2 adds -6 here. Rounding negates it, so
                            ' the B row gets 6.
                            valueB1 += .Item(CallerInspector.us(-599071428)) * .Item(CallerInspector.us(-599106666))
                            valueB2 += .Item(CallerInspector.us(-599071443)) * .Item(CallerInspector.us(-599106666))
                            sumB += .Item(CallerInspector.us(-599015928))
                            netB += .Item(CallerInspector.us(-599116756))
                            valueB3 += .Item(CallerInspector.us(-599071098)) * .Item(CallerInspector.us(-599106666))
                            If .Item(CallerInspector.us(-599067044)) = CallerInspector.us(-599077855) And .Item(CallerInspector.us(-599116743)) <> CallerInspector.us(-599077855) Then
                                flaggedB += .Item(CallerInspector.us(-599107040))
                            End If
                            If .Item(CallerInspector.us(-599116743)) = CallerInspector.us(-599114902) Then
                                totalB += .Item(CallerInspector.us(-599116756))
                            End If
                            countB += .Item(CallerInspector.us(-599075446))
                            _lastNet += .Item(CallerInspector.us(-599116756))

                        ' Kinds C, D, E and J to P, apart from M, sum only the first column.
                        Case CallerInspector.us(-599116788)
                            totalC += .Item(CallerInspector.us(-599107040))

                        Case CallerInspector.us(-599015929)
                            totalD += .Item(CallerInspector.us(-599107040))

                        Case CallerInspector.us(-599015696)
                            totalE += .Item(CallerInspector.us(-599107040))

                        ' Kind F keeps A's figures except the count, and adds matchedF.
                        Case CallerInspector.us(-599116793)
                            totalF += .Item(CallerInspector.us(-599107040))
                            valueF1 += .Item(CallerInspector.us(-599071428)) * NewLateBinding.LateGet(Nothing, GetType(Math), CallerInspector.us(-599120976), New Object() {.Item(CallerInspector.us(-599106666))}, Nothing, Nothing, Nothing)
                            valueF2 += .Item(CallerInspector.us(-599071443)) * NewLateBinding.LateGet(Nothing, GetType(Math), CallerInspector.us(-599120976), New Object() {.Item(CallerInspector.us(-599106666))}, Nothing, Nothing, Nothing)
                            sumF += .Item(CallerInspector.us(-599015928))
                            netF += .Item(CallerInspector.us(-599116756))
                            valueF3 += .Item(CallerInspector.us(-599071098)) * NewLateBinding.LateGet(Nothing, GetType(Math), CallerInspector.us(-599120976), New Object() {.Item(CallerInspector.us(-599106666))}, Nothing, Nothing, Nothing)
                            If .Item(CallerInspector.us(-599067044)) = CallerInspector.us(-599077855) And .Item(CallerInspector.us(-599116743)) <> CallerInspector.us(-599077855) Then
                                flaggedF += .Item(CallerInspector.us(-599107040))
                            End If
                            ' Matched is the other half of the flagged test: both columns hold the
                            ' marker. One line adds to either flaggedF or matchedF, never to both.
                            If .Item(CallerInspector.us(-599067044)) = CallerInspector.us(-599077855) And .Item(CallerInspector.us(-599116743)) = CallerInspector.us(-599077855) Then
                                matchedF += .Item(CallerInspector.us(-599107040))
                            End If
                            ' As for A, marker lines add the net column into totalF as well as
                            ' into netF.
                            If .Item(CallerInspector.us(-599116743)) = CallerInspector.us(-599114902) Then
                                totalF += .Item(CallerInspector.us(-599116756))
                            End If
                            _lastNet += .Item(CallerInspector.us(-599116756))

                        ' Kind G keeps F's figures, but like B it uses the quantity as it stands
                        ' in the product sums.
                        Case CallerInspector.us(-599116559)
                            totalG += .Item(CallerInspector.us(-599107040))
                            valueG1 += .Item(CallerInspector.us(-599071428)) * .Item(CallerInspector.us(-599106666))
                            valueG2 += .Item(CallerInspector.us(-599071443)) * .Item(CallerInspector.us(-599106666))
                            sumG += .Item(CallerInspector.us(-599015928))
                            netG += .Item(CallerInspector.us(-599116756))
                            valueG3 += .Item(CallerInspector.us(-599071098)) * .Item(CallerInspector.us(-599106666))
                            If .Item(CallerInspector.us(-599067044)) = CallerInspector.us(-599077855) And .Item(CallerInspector.us(-599116743)) <> CallerInspector.us(-599077855) Then
                                flaggedG += .Item(CallerInspector.us(-599107040))
                            End If
                            If .Item(CallerInspector.us(-599067044)) = CallerInspector.us(-599077855) And .Item(CallerInspector.us(-599116743)) = CallerInspector.us(-599077855) Then
                                matchedG += .Item(CallerInspector.us(-599107040))
                            End If
                            If .Item(CallerInspector.us(-599116743)) = CallerInspector.us(-599114902) Then
                                totalG += .Item(CallerInspector.us(-599116756))
                            End If
                            _lastNet += .Item(CallerInspector.us(-599116756))

                        ' Kind H keeps F's figures and adds countH. Its product sums use the Math
                        ' method, like A and F.
                        Case CallerInspector.us(-599116565)
                            totalH += .Item(CallerInspector.us(-599107040))
                            valueH1 += .Item(CallerInspector.us(-599071428)) * NewLateBinding.LateGet(Nothing, GetType(Math), CallerInspector.us(-599120976), New Object() {.Item(CallerInspector.us(-599106666))}, Nothing, Nothing, Nothing)
                            valueH2 += .Item(CallerInspector.us(-599071443)) * NewLateBinding.LateGet(Nothing, GetType(Math), CallerInspector.us(-599120976), New Object() {.Item(CallerInspector.us(-599106666))}, Nothing, Nothing, Nothing)
                            sumH += .Item(CallerInspector.us(-599015928))
                            netH += .Item(CallerInspector.us(-599116756))
                            valueH3 += .Item(CallerInspector.us(-599071098)) * NewLateBinding.LateGet(Nothing, GetType(Math), CallerInspector.us(-599120976), New Object() {.Item(CallerInspector.us(-599106666))}, Nothing, Nothing, Nothing)
                            If .Item(CallerInspector.us(-599067044)) = CallerInspector.us(-599077855) And .Item(CallerInspector.us(-599116743)) <> CallerInspector.us(-599077855) Then
                                flaggedH += .Item(CallerInspector.us(-599107040))
                            End If
                            If .Item(CallerInspector.us(-599067044)) = CallerInspector.us(-599077855) And .Item(CallerInspector.us(-599116743)) = CallerInspector.us(-599077855) Then
                                matchedH += .Item(CallerInspector.us(-599107040))
                            End If
                            If .Item(CallerInspector.us(-599116743)) = CallerInspector.us(-599114902) Then
                                totalH += .Item(CallerInspector.us(-599116756))
                            End If
                            countH += .Item(CallerInspector.us(-599075446))
                            _lastNet += .Item(CallerInspector.us(-599116756))

                        Case CallerInspector.us(-599116571)
                            totalI += .Item(CallerInspector.us(-599107040))
                            valueI1 += .Item(CallerInspector.us(-599071428)) * .Item(CallerInspector.us(-599106666))
                            valueI2 += .Item(CallerInspector.us(-599071443)) * .Item(CallerInspector.us(-599106666))
                            sumI += .Item(CallerInspector.us(-599015928))
                            netI += .Item(CallerInspector.us(-599116756))
                            valueI3 += .Item(CallerInspector.us(-599071098)) * .Item(CallerInspector.us(-599106666))
                            If .Item(CallerInspector.us(-599067044)) = CallerInspector.us(-599077855) And .Item(CallerInspector.us(-599116743)) <> CallerInspector.us(-599077855) Then
                                flaggedI += .Item(CallerInspector.us(-599107040))
                            End If
                            If .Item(CallerInspector.us(-599067044)) = CallerInspector.us(-599077855) And .Item(CallerInspector.us(-599116743)) = CallerInspector.us(-599077855) Then
                                matchedI += .Item(CallerInspector.us(-599107040))
                            End If
                            If .Item(CallerInspector.us(-599116743)) = CallerInspector.us(-599114902) Then
                                totalI += .Item(CallerInspector.us(-599116756))
                            End If
                            countI += .Item(CallerInspector.us(-599075446))
                            _lastNet += .Item(CallerInspector.us(-599116756))

                        ' J, K and L each sum only the first column. A marker line adds nothing
                        ' extra for them.
                        Case CallerInspector.us(-599116577)
                            totalJ += .Item(CallerInspector.us(-599107040))

                        Case CallerInspector.us(-599116599)
                            totalK += .Item(CallerInspector.us(-599107040))

                        Case CallerInspector.us(-599116625)
                            totalL += .Item(CallerInspector.us(-599107040))

                        ' Kind M adds the net column into its total for marker lines, like the
                        ' detailed kinds. It keeps no separate net figure and does not add to
                        ' _lastNet.
                        Case CallerInspector.us(-599116605)
                            totalM += .Item(CallerInspector.us(-599107040))
                            If .Item(CallerInspector.us(-599116743)) = CallerInspector.us(-599114902) Then
                                totalM += .Item(CallerInspector.us(-599116756))
                            End If

                        ' N, O and P also sum only the first column.
                        Case CallerInspector.us(-599116614)
                            totalN += .Item(CallerInspector.us(-599107040))

                        Case CallerInspector.us(-599116647)
                            totalO += .Item(CallerInspector.us(-599107040))

                        Case CallerInspector.us(-599116656)
                            totalP += .Item(CallerInspector.us(-599107040))

                        ' Kind Q keeps A's sums without a count or matched figure, and it still
                        ' adds its net column to _lastNet.
                        Case CallerInspector.us(-599116619)
                            totalQ += .Item(CallerInspector.us(-599107040))
                            valueQ1 += .Item(CallerInspector.us(-599071428)) * NewLateBinding.LateGet(Nothing, GetType(Math), CallerInspector.us(-599120976), New Object() {.Item(CallerInspector.us(-599106666))}, Nothing, Nothing, Nothing)
                            valueQ2 += .Item(CallerInspector.us(-599071443)) * NewLateBinding.LateGet(Nothing, GetType(Math), CallerInspector.us(-599120976), New Object() {.Item(CallerInspector.us(-599106666))}, Nothing, Nothing, Nothing)
                            sumQ += .Item(CallerInspector.us(-599015928))
                            netQ += .Item(CallerInspector.us(-599116756))
                            valueQ3 += .Item(CallerInspector.us(-599071098)) * NewLateBinding.LateGet(Nothing, GetType(Math), CallerInspector.us(-599120976), New Object() {.Item(CallerInspector.us(-599106666))}, Nothing, Nothing, Nothing)
                            If .Item(CallerInspector.us(-599067044)) = CallerInspector.us(-599077855) And .Item(CallerInspector.us(-599116743)) <> CallerInspector.us(-599077855) Then
                                flaggedQ += .Item(CallerInspector.us(-599107040))
                            End If
                            If .Item(CallerInspector.us(-599116743)) = CallerInspector.us(-599114902) Then
                                totalQ += .Item(CallerInspector.us(-599116756))
                            End If
                            _lastNet += .Item(CallerInspector.us(-599116756))
                    End Select
                End With
            Loop

            ' After the loop, the same batch check as at a group change is applied to the last
            ' line read, before the final group is written.
            If Format(batchDate, CallerInspector.us(-599122830)) <> Format(rowDate, CallerInspector.us(-599122830)) Then
                batchNumber = CDbl(batchNumber)
                batchNumber = CDec(Format(batchNumber, CallerInspector.us(-599020617)))
                batchDate = rowDate
            End If

            ' The loop only writes a group when the next line's key differs. The last group is
            ' therefore rounded and written here, with the same patterns and sign flips as inside
            ' the loop.
            totalA = CDbl(Format(totalA, CallerInspector.us(-599106999)))
            valueA1 = CDbl(Format(valueA1, CallerInspector.us(-599106999)))
            valueA2 = CDbl(Format(valueA2, CallerInspector.us(-599106999)))
            sumA = CDbl(Format(sumA, CallerInspector.us(-599106999)))
            netA = CDbl(Format(netA, CallerInspector.us(-599106999)))
            flaggedA = CDbl(Format(flaggedA, CallerInspector.us(-599106999)))
            valueA3 = CDbl(Format(valueA3, CallerInspector.us(-599106999)))
            totalB = CDbl(Format(totalB, CallerInspector.us(-599106999)))
            valueB1 = CDbl(Format(valueB1 * -1, CallerInspector.us(-599106999)))
            valueB2 = CDbl(Format(valueB2 * -1, CallerInspector.us(-599106999)))
            sumB = CDbl(Format(sumB, CallerInspector.us(-599106999)))
            netB = CDbl(Format(netB, CallerInspector.us(-599106999)))
            flaggedB = CDbl(Format(flaggedB, CallerInspector.us(-599106999)))
            valueB3 = CDbl(Format(valueB3 * -1, CallerInspector.us(-599106999)))
            totalC = CDbl(Format(totalC, CallerInspector.us(-599106999)))
            totalD = CDbl(Format(totalD, CallerInspector.us(-599106999)))
            totalE = CDbl(Format(totalE, CallerInspector.us(-599106999)))
            totalF = CDbl(Format(totalF, CallerInspector.us(-599106999)))
            valueF1 = CDbl(Format(valueF1, CallerInspector.us(-599106999)))
            valueF2 = CDbl(Format(valueF2, CallerInspector.us(-599106999)))
            sumF = CDbl(Format(sumF, CallerInspector.us(-599106999)))
            netF = CDbl(Format(netF, CallerInspector.us(-599106999)))
            flaggedF = CDbl(Format(flaggedF, CallerInspector.us(-599106999)))
            valueF3 = CDbl(Format(valueF3, CallerInspector.us(-599106999)))
            matchedF = CDbl(Format(matchedF, CallerInspector.us(-599106999)))
            totalG = CDbl(Format(totalG, CallerInspector.us(-599106999)))
            valueG1 = CDbl(Format(valueG1 * -1, CallerInspector.us(-599106999)))
            valueG2 = CDbl(Format(valueG2 * -1, CallerInspector.us(-599106999)))
            sumG = CDbl(Format(sumG, CallerInspector.us(-599106999)))
            netG = CDbl(Format(netG, CallerInspector.us(-599106999)))
            flaggedG = CDbl(Format(flaggedG, CallerInspector.us(-599106999)))
            valueG3 = CDbl(Format(valueG3 * -1, CallerInspector.us(-599106999)))
            matchedG = CDbl(Format(matchedG, CallerInspector.us(-599106999)))
            totalH = CDbl(Format(totalH, CallerInspector.us(-599106999)))
            valueH1 = CDbl(Format(valueH1, CallerInspector.us(-599106999)))
            valueH2 = CDbl(Format(valueH2, CallerInspector.us(-599106999)))
            sumH = CDbl(Format(sumH, CallerInspector.us(-599106999)))
            netH = CDbl(Format(netH, CallerInspector.us(-599106999)))
            flaggedH = CDbl(Format(flaggedH, CallerInspector.us(-599106999)))
            valueH3 = CDbl(Format(valueH3, CallerInspector.us(-599106999)))
            matchedH = CDbl(Format(matchedH, CallerInspector.us(-599106999)))
            totalI = CDbl(Format(totalI, CallerInspector.us(-599106999)))
            valueI1 = CDbl(Format(valueI1 * -1, CallerInspector.us(-599106999)))
            valueI2 = CDbl(Format(valueI2 * -1, CallerInspector.us(-599106999)))
            sumI = CDbl(Format(sumI, CallerInspector.us(-599106999)))
            netI = CDbl(Format(netI, CallerInspector.us(-599106999)))
            flaggedI = CDbl(Format(flaggedI, CallerInspector.us(-599106999)))
            valueI3 = CDbl(Format(valueI3 * -1, CallerInspector.us(-599106999)))
            matchedI = CDbl(Format(matchedI, CallerInspector.us(-599106999)))
            totalJ = CDbl(Format(totalJ, CallerInspector.us(-599106999)))
            totalK = CDbl(Format(totalK, CallerInspector.us(-599106999)))
            totalL = CDbl(Format(totalL, CallerInspector.us(-599106999)))
            totalM = CDbl(Format(totalM, CallerInspector.us(-599106999)))
            totalN = CDbl(Format(totalN, CallerInspector.us(-599106999)))
            totalO = CDbl(Format(totalO, CallerInspector.us(-599106999)))
            totalP = CDbl(Format(totalP, CallerInspector.us(-599106999)))
            totalQ = CDbl(Format(totalQ, CallerInspector.us(-599106999)))
            valueQ1 = CDbl(Format(valueQ1, CallerInspector.us(-599106999)))
            valueQ2 = CDbl(Format(valueQ2, CallerInspector.us(-599106999)))
            sumQ = CDbl(Format(sumQ, CallerInspector.us(-599106999)))
            netQ = CDbl(Format(netQ, CallerInspector.us(-599106999)))
            flaggedQ = CDbl(Format(flaggedQ, CallerInspector.us(-599106999)))
            valueQ3 = CDbl(Format(valueQ3, CallerInspector.us(-599106999)))

            ' These blocks repeat the per-kind writes from inside the loop for the final group.
            ' Any change to a statement or its figures has to be made in both places. If no line
            ' was read, every total is still 0 and nothing is written.
            If totalA <> 0 Then
                ' The final A row runs both lookups and the id read again, on the last group's
                ' key. lookupA and lastIdA still hold 0, either from the last reset in the loop or
                ' from their defaults when only one group was read.
                _command = New MySqlCommand(CallerInspector.us(-599020638) & AppConfig.SettingText01 & CallerInspector.us(-599021039) & groupCode &
                                            CallerInspector.us(-599020839) & groupNumber.ToString & CallerInspector.us(-599020860) &
                                            Format(groupDate, CallerInspector.us(-599122830)) & CallerInspector.us(-599020895), _connection)
                lookupReader = _command.ExecuteReader
                Do While lookupReader.Read
                    With lookupReader
                        If Not IsDBNull(.Item(CallerInspector.us(-599021225))) Then
                            lookupA = CDbl(.Item(CallerInspector.us(-599021225)))
                        End If
                    End With
                Loop
                lookupReader.Close()

                ' Cleared here as in the loop, so a missing second lookup row writes 0.
                lookupValue = 0
                _command = New MySqlCommand(CallerInspector.us(-599020638) & AppConfig.SettingText01 & CallerInspector.us(-599021039) & groupCode &
                                            CallerInspector.us(-599020839) & groupNumber.ToString & CallerInspector.us(-599020860) &
                                            Format(groupDate, CallerInspector.us(-599122830)) & CallerInspector.us(-599021246), _connection)
                lookupReader = _command.ExecuteReader
                Do While lookupReader.Read
                    With lookupReader
                        If Not IsDBNull(.Item(CallerInspector.us(-599021225))) Then
                            lookupValue = CDbl(.Item(CallerInspector.us(-599021225)))
                        End If
                    End With
                Loop
                lookupReader.Close()

                _command = New MySqlCommand(CallerInspector.us(-599021078) & AppConfig.SettingText01 & CallerInspector.us(-599116677) & groupCode &
                                            CallerInspector.us(-599021176) & groupNumber.ToString & CallerInspector.us(-599021442) &
                                            Format(groupDate, CallerInspector.us(-599122830)) & CallerInspector.us(-599021470), _connection)
                lookupReader = _command.ExecuteReader
                Do While lookupReader.Read
                    lastIdA = CInt(lookupReader(CallerInspector.us(-599021554)))
                Loop
                lookupReader.Close()

                _command = New MySqlCommand(CallerInspector.us(-599021324) & AppConfig.SettingText01 & CallerInspector.us(-599068333) & Format(groupDate, CallerInspector.us(-599122830)) &
                                            CallerInspector.us(-599068333) & Format(BusinessDate, CallerInspector.us(-599122830)) &
                                            CallerInspector.us(-599068367) & batchNumber.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068384) & groupCode & CallerInspector.us(-599068367) & groupNumber.ToString &
                                            CallerInspector.us(-599017668) & totalA.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068376) & valueA1.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068376) & valueA2.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068376) & sumA.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068376) & netA.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068376) & flaggedA.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068376) & valueA3.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068384) & AppConfig.SettingText53 &
                                            CallerInspector.us(-599068367) & lookupA.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068376) & countA.ToString &
                                            CallerInspector.us(-599068376) & lastIdA.ToString &
                                            CallerInspector.us(-599068376) & lookupValue.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599104783), _connection)
                ' As inside the loop, a zero-row insert stops the export at once, and rows already
                ' written stay.
                If _command.ExecuteNonQuery = 0 Then
                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599017685), CallerInspector.us(-599017721), CallerInspector.us(-599017518), CallerInspector.us(-599004355), 7278).Message,
                                                        CallerInspector.us(-599017721), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                    ' This Return runs the outer Finally, which closes _reader and
                    ' _workConnection, both still open at this point.
                    Return False
                End If
            End If

            ' The kinds are written in the same order as in the loop: A, B, C, D, E, F, G, H, I, J
            ' to P, then Q.
            If totalB <> 0 Then
                _command = New MySqlCommand(CallerInspector.us(-599017551) & AppConfig.SettingText01 & CallerInspector.us(-599068333) & Format(groupDate, CallerInspector.us(-599122830)) &
                                            CallerInspector.us(-599068333) & Format(BusinessDate, CallerInspector.us(-599122830)) &
                                            CallerInspector.us(-599068367) & batchNumber.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068384) & groupCode & CallerInspector.us(-599068367) & groupNumber.ToString &
                                            CallerInspector.us(-599017953) & totalB.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068376) & valueB1.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068376) & valueB2.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068376) & sumB.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068376) & netB.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068376) & flaggedB.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068376) & valueB3.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068384) & AppConfig.SettingText53 &
                                            CallerInspector.us(-599068367) & countB.ToString &
                                            CallerInspector.us(-599104783), _connection)
                If _command.ExecuteNonQuery = 0 Then
                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599017685), CallerInspector.us(-599017974), CallerInspector.us(-599017518), CallerInspector.us(-599004355), 7292).Message,
                                                        CallerInspector.us(-599017974), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                    Return False
                End If
            End If

            If totalC <> 0 Then
                _command = New MySqlCommand(CallerInspector.us(-599017767) & AppConfig.SettingText01 & CallerInspector.us(-599068333) & Format(groupDate, CallerInspector.us(-599122830)) &
                                            CallerInspector.us(-599068333) & Format(BusinessDate, CallerInspector.us(-599122830)) &
                                            CallerInspector.us(-599068367) & batchNumber.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068384) & groupCode & CallerInspector.us(-599068367) & groupNumber.ToString &
                                            CallerInspector.us(-599018117) & totalC.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068384) & AppConfig.SettingText53 & CallerInspector.us(-599125904), _connection)
                If _command.ExecuteNonQuery = 0 Then
                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599017685), CallerInspector.us(-599018122), CallerInspector.us(-599017518), CallerInspector.us(-599004355), 7306).Message,
                                                        CallerInspector.us(-599018122), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                    Return False
                End If
            End If

            If totalD <> 0 Then
                _command = New MySqlCommand(CallerInspector.us(-599017767) & AppConfig.SettingText01 & CallerInspector.us(-599068333) & Format(groupDate, CallerInspector.us(-599122830)) &
                                            CallerInspector.us(-599068333) & Format(BusinessDate, CallerInspector.us(-599122830)) &
                                            CallerInspector.us(-599068367) & batchNumber.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068384) & groupCode & CallerInspector.us(-599068367) & groupNumber.ToString &
                                            CallerInspector.us(-599018171) & totalD.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068384) & AppConfig.SettingText53 & CallerInspector.us(-599125904), _connection)
                If _command.ExecuteNonQuery = 0 Then
                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599017685), CallerInspector.us(-599018190), CallerInspector.us(-599017518), CallerInspector.us(-599004355), 7320).Message,
                                                        CallerInspector.us(-599018190), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                    Return False
                End If
            End If

            If totalE <> 0 Then
                _command = New MySqlCommand(CallerInspector.us(-599017767) & AppConfig.SettingText01 & CallerInspector.us(-599068333) & Format(groupDate, CallerInspector.us(-599122830)) &
                                            CallerInspector.us(-599068333) & Format(BusinessDate, CallerInspector.us(-599122830)) &
                                            CallerInspector.us(-599068367) & batchNumber.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068384) & groupCode & CallerInspector.us(-599068367) & groupNumber.ToString &
                                            CallerInspector.us(-599018237) & totalE.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068384) & AppConfig.SettingText53 & CallerInspector.us(-599125904), _connection)
                If _command.ExecuteNonQuery = 0 Then
                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599017685), CallerInspector.us(-599017999), CallerInspector.us(-599017518), CallerInspector.us(-599004355), 7334).Message,
                                                        CallerInspector.us(-599017999), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                    Return False
                End If
            End If

            If totalF <> 0 Then
                _command = New MySqlCommand(CallerInspector.us(-599018033) & AppConfig.SettingText01 & CallerInspector.us(-599068333) & Format(groupDate, CallerInspector.us(-599122830)) &
                                            CallerInspector.us(-599068333) & Format(BusinessDate, CallerInspector.us(-599122830)) &
                                            CallerInspector.us(-599068367) & batchNumber.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068384) & groupCode & CallerInspector.us(-599068367) & groupNumber.ToString &
                                            CallerInspector.us(-599018451) & totalF.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068376) & valueF1.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068376) & valueF2.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068376) & sumF.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068376) & netF.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068376) & flaggedF.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068376) & matchedF.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068376) & valueF3.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068384) & AppConfig.SettingText53 & CallerInspector.us(-599125904), _connection)
                If _command.ExecuteNonQuery = 0 Then
                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599017685), CallerInspector.us(-599018469), CallerInspector.us(-599017518), CallerInspector.us(-599004355), 7348).Message,
                                                        CallerInspector.us(-599018469), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                    Return False
                End If
            End If

            If totalG <> 0 Then
                _command = New MySqlCommand(CallerInspector.us(-599018033) & AppConfig.SettingText01 & CallerInspector.us(-599068333) & Format(groupDate, CallerInspector.us(-599122830)) &
                                            CallerInspector.us(-599068333) & Format(BusinessDate, CallerInspector.us(-599122830)) &
                                            CallerInspector.us(-599068367) & batchNumber.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068384) & groupCode & CallerInspector.us(-599068367) & groupNumber.ToString &
                                            CallerInspector.us(-599018263) & totalG.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068376) & valueG1.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068376) & valueG2.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068376) & sumG.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068376) & netG.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068376) & flaggedG.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068376) & matchedG.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068376) & valueG3.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068384) & AppConfig.SettingText53 & CallerInspector.us(-599125904), _connection)
                If _command.ExecuteNonQuery = 0 Then
                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599017685), CallerInspector.us(-599018265), CallerInspector.us(-599017518), CallerInspector.us(-599004355), 7362).Message,
                                                        CallerInspector.us(-599018265), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                    Return False
                End If
            End If

            ' Same reset reason as in the loop: the A block may have just set lookupValue for this
            ' group.
            If totalH <> 0 Then
                lookupValue = 0
                _command = New MySqlCommand(CallerInspector.us(-599018315) & AppConfig.SettingText01 & CallerInspector.us(-599021039) & groupCode &
                                            CallerInspector.us(-599020839) & groupNumber.ToString & CallerInspector.us(-599020860) &
                                            Format(groupDate, CallerInspector.us(-599122830)) & CallerInspector.us(-599018508), _connection)
                lookupReader = _command.ExecuteReader
                Do While lookupReader.Read
                    With lookupReader
                        If Not IsDBNull(.Item(CallerInspector.us(-599021225))) Then
                            lookupValue = CDbl(.Item(CallerInspector.us(-599021225)))
                        End If
                    End With
                Loop
                lookupReader.Close()

                _command = New MySqlCommand(CallerInspector.us(-599021078) & AppConfig.SettingText01 & CallerInspector.us(-599116677) & groupCode &
                                            CallerInspector.us(-599021176) & groupNumber.ToString & CallerInspector.us(-599021442) &
                                            Format(groupDate, CallerInspector.us(-599122830)) & CallerInspector.us(-599018571), _connection)
                lookupReader = _command.ExecuteReader
                Do While lookupReader.Read
                    lastIdH = CInt(lookupReader(CallerInspector.us(-599021554)))
                Loop
                lookupReader.Close()

                _command = New MySqlCommand(CallerInspector.us(-599018928) & AppConfig.SettingText01 & CallerInspector.us(-599068333) & Format(groupDate, CallerInspector.us(-599122830)) &
                                            CallerInspector.us(-599068333) & Format(BusinessDate, CallerInspector.us(-599122830)) &
                                            CallerInspector.us(-599068367) & batchNumber.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068384) & groupCode & CallerInspector.us(-599068367) & groupNumber.ToString &
                                            CallerInspector.us(-599018852) & totalH.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068376) & valueH1.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068376) & valueH2.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068376) & sumH.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068376) & netH.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068376) & flaggedH.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068376) & matchedH.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068376) & valueH3.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068384) & AppConfig.SettingText53 &
                                            CallerInspector.us(-599068367) & countH.ToString &
                                            CallerInspector.us(-599068376) & lastIdH.ToString &
                                            CallerInspector.us(-599068376) & lookupValue.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599104783), _connection)
                If _command.ExecuteNonQuery = 0 Then
                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599017685), CallerInspector.us(-599018870), CallerInspector.us(-599017518), CallerInspector.us(-599004355), 7417).Message,
                                                        CallerInspector.us(-599018870), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                    Return False
                End If
            End If

            If totalI <> 0 Then
                _command = New MySqlCommand(CallerInspector.us(-599019176) & AppConfig.SettingText01 & CallerInspector.us(-599068333) & Format(groupDate, CallerInspector.us(-599122830)) &
                                            CallerInspector.us(-599068333) & Format(BusinessDate, CallerInspector.us(-599122830)) &
                                            CallerInspector.us(-599068367) & batchNumber.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068384) & groupCode & CallerInspector.us(-599068367) & groupNumber.ToString &
                                            CallerInspector.us(-599019088) & totalI.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068376) & valueI1.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068376) & valueI2.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068376) & sumI.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068376) & netI.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068376) & flaggedI.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068376) & matchedI.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068376) & valueI3.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068384) & AppConfig.SettingText53 &
                                            CallerInspector.us(-599068367) & countI.ToString &
                                            CallerInspector.us(-599104783), _connection)
                If _command.ExecuteNonQuery = 0 Then
                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599017685), CallerInspector.us(-599019090), CallerInspector.us(-599017518), CallerInspector.us(-599004355), 7433).Message,
                                                        CallerInspector.us(-599019090), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                    Return False
                End If
            End If

            If totalJ <> 0 Then
                _command = New MySqlCommand(CallerInspector.us(-599017767) & AppConfig.SettingText01 & CallerInspector.us(-599068333) & Format(groupDate, CallerInspector.us(-599122830)) &
                                            CallerInspector.us(-599068333) & Format(BusinessDate, CallerInspector.us(-599122830)) &
                                            CallerInspector.us(-599068367) & batchNumber.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068384) & groupCode & CallerInspector.us(-599068367) & groupNumber.ToString &
                                            CallerInspector.us(-599019396) & totalJ.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068384) & AppConfig.SettingText53 & CallerInspector.us(-599125904), _connection)
                If _command.ExecuteNonQuery = 0 Then
                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599017685), CallerInspector.us(-599019414), CallerInspector.us(-599017518), CallerInspector.us(-599004355), 7447).Message,
                                                        CallerInspector.us(-599019414), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                    Return False
                End If
            End If

            If totalK <> 0 Then
                _command = New MySqlCommand(CallerInspector.us(-599017767) & AppConfig.SettingText01 & CallerInspector.us(-599068333) & Format(groupDate, CallerInspector.us(-599122830)) &
                                            CallerInspector.us(-599068333) & Format(BusinessDate, CallerInspector.us(-599122830)) &
                                            CallerInspector.us(-599068367) & batchNumber.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068384) & groupCode & CallerInspector.us(-599068367) & groupNumber.ToString &
                                            CallerInspector.us(-599019464) & totalK.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068384) & AppConfig.SettingText53 & CallerInspector.us(-599125904), _connection)
                If _command.ExecuteNonQuery = 0 Then
                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599017685), CallerInspector.us(-599019466), CallerInspector.us(-599017518), CallerInspector.us(-599004355), 7461).Message,
                                                        CallerInspector.us(-599019466), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                    Return False
                End If
            End If

            If totalL <> 0 Then
                _command = New MySqlCommand(CallerInspector.us(-599017767) & AppConfig.SettingText01 & CallerInspector.us(-599068333) & Format(groupDate, CallerInspector.us(-599122830)) &
                                            CallerInspector.us(-599068333) & Format(BusinessDate, CallerInspector.us(-599122830)) &
                                            CallerInspector.us(-599068367) & batchNumber.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068384) & groupCode & CallerInspector.us(-599068367) & groupNumber.ToString &
                                            CallerInspector.us(-599019516) & totalL.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068384) & AppConfig.SettingText53 & CallerInspector.us(-599125904), _connection)
                If _command.ExecuteNonQuery = 0 Then
                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599017685), CallerInspector.us(-599019278), CallerInspector.us(-599017518), CallerInspector.us(-599004355), 7475).Message,
                                                        CallerInspector.us(-599019278), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                    Return False
                End If
            End If

            If totalM <> 0 Then
                _command = New MySqlCommand(CallerInspector.us(-599017767) & AppConfig.SettingText01 & CallerInspector.us(-599068333) & Format(groupDate, CallerInspector.us(-599122830)) &
                                            CallerInspector.us(-599068333) & Format(BusinessDate, CallerInspector.us(-599122830)) &
                                            CallerInspector.us(-599068367) & batchNumber.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068384) & groupCode & CallerInspector.us(-599068367) & groupNumber.ToString &
                                            CallerInspector.us(-599019328) & totalM.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068384) & AppConfig.SettingText53 & CallerInspector.us(-599125904), _connection)
                If _command.ExecuteNonQuery = 0 Then
                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599017685), CallerInspector.us(-599019329), CallerInspector.us(-599017518), CallerInspector.us(-599004355), 7489).Message,
                                                        CallerInspector.us(-599019329), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                    Return False
                End If
            End If

            If totalN <> 0 Then
                _command = New MySqlCommand(CallerInspector.us(-599017767) & AppConfig.SettingText01 & CallerInspector.us(-599068333) & Format(groupDate, CallerInspector.us(-599122830)) &
                                            CallerInspector.us(-599068333) & Format(BusinessDate, CallerInspector.us(-599122830)) &
                                            CallerInspector.us(-599068367) & batchNumber.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068384) & groupCode & CallerInspector.us(-599068367) & groupNumber.ToString &
                                            CallerInspector.us(-599019382) & totalN.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068384) & AppConfig.SettingText53 & CallerInspector.us(-599125904), _connection)
                If _command.ExecuteNonQuery = 0 Then
                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599017685), CallerInspector.us(-599015559), CallerInspector.us(-599017518), CallerInspector.us(-599004355), 7503).Message,
                                                        CallerInspector.us(-599015559), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                    Return False
                End If
            End If

            If totalO <> 0 Then
                _command = New MySqlCommand(CallerInspector.us(-599017767) & AppConfig.SettingText01 & CallerInspector.us(-599068333) & Format(groupDate, CallerInspector.us(-599122830)) &
                                            CallerInspector.us(-599068333) & Format(BusinessDate, CallerInspector.us(-599122830)) &
                                            CallerInspector.us(-599068367) & batchNumber.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068384) & groupCode & CallerInspector.us(-599068367) & groupNumber.ToString &
                                            CallerInspector.us(-599015596) & totalO.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068384) & AppConfig.SettingText53 & CallerInspector.us(-599125904), _connection)
                If _command.ExecuteNonQuery = 0 Then
                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599017685), CallerInspector.us(-599015613), CallerInspector.us(-599017518), CallerInspector.us(-599004355), 7517).Message,
                                                        CallerInspector.us(-599015613), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                    Return False
                End If
            End If

            If totalP <> 0 Then
                _command = New MySqlCommand(CallerInspector.us(-599017767) & AppConfig.SettingText01 & CallerInspector.us(-599068333) & Format(groupDate, CallerInspector.us(-599122830)) &
                                            CallerInspector.us(-599068333) & Format(BusinessDate, CallerInspector.us(-599122830)) &
                                            CallerInspector.us(-599068367) & batchNumber.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068384) & groupCode & CallerInspector.us(-599068367) & groupNumber.ToString &
                                            CallerInspector.us(-599015650) & totalP.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068384) & AppConfig.SettingText53 & CallerInspector.us(-599125904), _connection)
                If _command.ExecuteNonQuery = 0 Then
                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599017685), CallerInspector.us(-599015667), CallerInspector.us(-599017518), CallerInspector.us(-599004355), 7531).Message,
                                                        CallerInspector.us(-599015667), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                    Return False
                End If
            End If

            If totalQ <> 0 Then
                _command = New MySqlCommand(CallerInspector.us(-599015464) & AppConfig.SettingText01 & CallerInspector.us(-599068333) & Format(groupDate, CallerInspector.us(-599122830)) &
                                            CallerInspector.us(-599068333) & Format(BusinessDate, CallerInspector.us(-599122830)) &
                                            CallerInspector.us(-599068367) & batchNumber.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068384) & groupCode & CallerInspector.us(-599068367) & groupNumber.ToString &
                                            CallerInspector.us(-599015860) & totalQ.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068376) & valueQ1.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068376) & valueQ2.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068376) & sumQ.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068376) & netQ.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068376) & flaggedQ.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068376) & valueQ3.ToString(CultureInfo.InvariantCulture) &
                                            CallerInspector.us(-599068384) & AppConfig.SettingText53 & CallerInspector.us(-599125904), _connection)
                If _command.ExecuteNonQuery = 0 Then
                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599017685), CallerInspector.us(-599015878), CallerInspector.us(-599017518), CallerInspector.us(-599004355), 7545).Message,
                                                        CallerInspector.us(-599015878), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                    Return False
                End If
            End If

            valueA1 = 0
            valueA2 = 0
            sumA = 0
            totalA = 0
            netA = 0
            flaggedA = 0
            valueA3 = 0
            valueB1 = 0
            valueB2 = 0
            sumB = 0
            totalB = 0
            netB = 0
            flaggedB = 0
            valueB3 = 0
            valueH1 = 0
            valueH2 = 0
            sumH = 0
            totalH = 0
            netH = 0
            flaggedH = 0
            valueH3 = 0
            valueI1 = 0
            valueI2 = 0
            sumI = 0
            totalI = 0
            netI = 0
            flaggedI = 0
            valueI3 = 0
            valueF1 = 0
            valueF2 = 0
            sumF = 0
            totalF = 0
            netF = 0
            flaggedF = 0
            valueF3 = 0
            valueG1 = 0
            valueG2 = 0
            sumG = 0
            totalG = 0
            netG = 0
            flaggedG = 0
            valueG3 = 0
            totalJ = 0
            totalK = 0
            totalL = 0
            matchedH = 0
            matchedI = 0
            matchedF = 0
            matchedG = 0
            totalM = 0
            totalN = 0
            totalO = 0
            totalP = 0
            totalQ = 0
            valueQ1 = 0
            valueQ2 = 0
            sumQ = 0
            netQ = 0
            flaggedQ = 0
            valueQ3 = 0
            totalC = 0
            totalD = 0
            totalE = 0
            lookupA = 0
            lookupValue = 0
            lastIdA = 0
            lastIdH = 0
            countA = 0
            countB = 0
            countH = 0
            countI = 0

            ' The reader is closed before its connection. Here this happens on the path where
            ' every write succeeded; the Finally below closes them on every other path.
            _reader.Close()
            ' Closed before success is set. The Finally calls Close again, which leaves an already
            ' closed connection closed.
            _workConnection.Close()

            ' success becomes True only after the final group is written and the reading side is
            ' closed. Every earlier exit leaves it False.
            success = True

        Catch ex As Exception
            ' The message shows Err.Number, which VB fills from the caught exception. The Finally
            ' records the failure even if showing the message throws. When it does not throw,
            ' Capture runs twice for the same exception.
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599017518), CallerInspector.us(-599004355), 7580, String.Empty, String.Empty, String.Empty, -1L, False).Message,
                                                    CallerInspector.us(-599108233) & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599017518), CallerInspector.us(-599004355), 7582, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        Finally
            ' Runs on every exit: after success, after a Return False and after the Catch. A
            ' lookup reader is left open only when an exception is thrown while it is being read.
            If lookupReader IsNot Nothing AndAlso Not lookupReader.IsClosed Then lookupReader.Close()
            ' _reader is still open after a Return False or an exception inside the loop. On the
            ' success path it is already closed, and the IsClosed check skips it.
            If _reader IsNot Nothing AndAlso Not _reader.IsClosed Then _reader.Close()
            ' Closed on every path, including the success path, where it was closed just before.
            If _workConnection IsNot Nothing Then _workConnection.Close()
        End Try

        ' False after any zero-row insert or caught exception; True only when the whole day was
        ' written.
        Return success
    End Function

End Class
