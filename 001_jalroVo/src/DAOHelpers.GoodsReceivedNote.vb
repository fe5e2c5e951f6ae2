''' <summary>
''' Shared helpers for goods received notes and purchase orders: value escaping and NULL conversion,
''' GUID note identifiers in the 32-digit "N" form, and validation queries run on MySQL connections,
''' mostly inside a caller's transaction. NormaliseGoodsReceivedNoteID is the common gate: the grid
''' lookup, the database lookup, the condition builder and the reference recorder all pass IDs
''' through it, so a blank, malformed or Guid.Empty ID ends the operation with
''' InvalidOperationException. Table names are checked against fixed lists before commands run, and
''' the checks report problems by throwing rather than by returning flags. The class cannot be
''' instantiated.
''' </summary>
Public NotInheritable Class SqlHelper
    ''' <summary>
    ''' The private constructor leaves only the shared members usable.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>Escapes a value for SQL text; Nothing and DBNull give ifNull.</summary>
    Public Shared Function EscapeSqlValue(value As Object, Optional ifNull As String = "") As String
        ' Non-null values go through CStr before MySqlHelper.EscapeString, so the text it's comes
        ' back as it\'s.
        Return If(value Is Nothing OrElse IsDBNull(value), ifNull, MySql.Data.MySqlClient.MySqlHelper.EscapeString(CStr(value)))
    End Function

    ''' <summary>A parameter value: Nothing or an empty string is sent as NULL.</summary>
    Public Shared Function ToDbValue(value As String) As Object
        ' Whitespace-only text such as a single space is kept as is; only Nothing and zero-length
        ' strings become DBNull.
        Return If(String.IsNullOrEmpty(value), CObj(DBNull.Value), value)
    End Function

    ''' <summary>The signed-in user, as the login row gave it.</summary>
    Public Shared Function GetCurrentCashierId() As String
        Return AppConfig.SettingText17
    End Function

    ''' <summary>No statement for this backup is in the tree, so nothing is copied.</summary>
    Public Shared Sub BackupTransit(con As MySql.Data.MySqlClient.MySqlConnection, database As String, tableName As String, transaction As MySql.Data.MySqlClient.MySqlTransaction)
    End Sub
    ''' <summary>
    ''' Each call returns a new random GUID as 32 lowercase hex digits without hyphens, the same
    ''' form NormaliseGoodsReceivedNoteID returns.
    ''' </summary>
    Public Shared Function NewGoodsReceivedNoteID() As String
        Return Guid.NewGuid().ToString("N")
    End Function
    ''' <summary>
    ''' Rejects any table outside the four goods received and purchase order tables before running
    ''' anything. It then runs a scalar in the caller's transaction: a result of zero yields an
    ''' empty string, and any other number yields text built from tableName.
    ''' </summary>
    Public Shared Function GetIDInitialisation(con As MySql.Data.MySqlClient.MySqlConnection,
        tableName As String,
        transaction As MySql.Data.MySqlClient.MySqlTransaction) As String

        If tableName <> "goodsreceivenotes" AndAlso
           tableName <> "goodsreceivenoteitems" AndAlso
           tableName <> "purchaseorders" AndAlso
           tableName <> "purchaseorderitems" Then
            Throw New ArgumentException("No initialisation for table : ")
        End If

        Using cmd As New MySql.Data.MySqlClient.MySqlCommand("", con, transaction)
            If Convert.ToInt32(cmd.ExecuteScalar) = 0 Then
                'Just allow empty
                Return String.Empty
            End If
        End Using
        Return "" & tableName & ""
    End Function
    ''' <summary>
    ''' Accepts only the unhyphenated "N" form. A hyphenated value such as
    ''' 0f8fad5b-d9cb-469f-a165-70867728950e fails TryParseExact and throws, while uppercase hex
    ''' digits are accepted and returned lowercase.
    ''' </summary>
    Public Shared Function NormaliseGoodsReceivedNoteID(goodsReceivedNoteID As String) As String

        Dim parsedGuid As Guid
        If String.IsNullOrWhiteSpace(goodsReceivedNoteID) OrElse
           Not Guid.TryParseExact(goodsReceivedNoteID, "N", parsedGuid) OrElse
           parsedGuid = Guid.Empty Then
            Throw New InvalidOperationException("Invalid GoodsReceivedNoteID.")
        End If

        Return parsedGuid.ToString("N")
    End Function
    Public Shared Function GetCurrentGoodsReceivedNoteID(dgv As DataGridView, includeNewRow As Boolean) As String
        ' A grid with no current row throws, whatever includeNewRow is.
        If dgv.CurrentRow Is Nothing Then Throw New InvalidOperationException("No row is currently selected in the datagridview!")

        Dim noteID As String
        Dim gvRv = TryCast(dgv.CurrentRow.DataBoundItem, DataRowView)

        ' With no bound DataRowView, or no GoodsReceivedNoteID column, includeNewRow False gives
        ' Nothing and True throws.
        If gvRv Is Nothing OrElse Not gvRv.Row.Table.Columns.Contains("GoodsReceivedNoteID") Then
            If includeNewRow = False Then
                noteID = Nothing
            Else
                Throw New InvalidOperationException("Programming error : Cannot get GoodsReceivedNoteID for current row!")
            End If
        Else
            ' A blank ID is tolerated only when includeNewRow is False. With True it reaches
            ' NormaliseGoodsReceivedNoteID and throws there, so a new row with no ID yet fails.
            If includeNewRow = False AndAlso
            String.IsNullOrWhiteSpace(Convert.ToString(gvRv("GoodsReceivedNoteID"))) Then

                noteID = Nothing
            Else
                noteID = NormaliseGoodsReceivedNoteID(Convert.ToString(gvRv("GoodsReceivedNoteID")))
            End If
        End If
        Return noteID
    End Function

    ''' <summary>
    ''' Always asks with includeNewRow True. A missing or invalid ID is shown in a message box over
    ''' the grid's form and reported as False, leaving noteID unchanged. Only
    ''' InvalidOperationException is caught; anything else propagates.
    ''' </summary>
    Public Shared Function TryGetCurrentGoodsReceivedNoteID(dgv As DataGridView, ByRef noteID As String) As Boolean
        Try
            noteID = GetCurrentGoodsReceivedNoteID(dgv, True)
            Return True
        Catch ex As InvalidOperationException
            MessageBox.Show(dgv.FindForm, ex.Message, "Invalid data.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Finds one note for the header table, the recorded date and, when given, a note ID, then
    ''' cross-checks it with two more scalar queries in the same transaction. It returns the
    ''' normalised ID or throws.
    ''' </summary>
    Public Shared Function GetGoodsReceivedNoteID(con As MySql.Data.MySqlClient.MySqlConnection,
                                                 grnHeaderTable As String, grnTable As String, itemsTable As String,
                                                 grnRecordedDate As Date, goodsReceivedNoteID As String,
                                                 transaction As MySql.Data.MySqlClient.MySqlTransaction) As String

        ' grnTable must be goodreceivenotes or purchaseorders; any other name throws before a
        ' command is built.
        If grnTable <> "goodreceivenotes" AndAlso grnTable <> "purchaseorders" Then Throw New ArgumentException("Table is required is 'goodreceivenotes' or 'purchaseorders' but supplied as : ", NameOf(grnTable))

        Dim result As String = Nothing
        Dim ordID As Integer
        Dim sql = ""
        If Not String.IsNullOrWhiteSpace(goodsReceivedNoteID) Then
            sql = sql & ""
        End If
        Using grnIDReader As New MySql.Data.MySqlClient.MySqlCommand(sql & "", con, transaction)

            grnIDReader.Parameters.AddWithValue("@GoodsReceivedNoteTable", grnHeaderTable)
            grnIDReader.Parameters.AddWithValue("", grnTable)
            grnIDReader.Parameters.AddWithValue("", itemsTable)
            grnIDReader.Parameters.AddWithValue("@GoodsReceivedNoteRecordedDate", grnRecordedDate.Date)
            ' The note ID parameter is bound only when an ID is supplied, and it is normalised
            ' first, so a malformed ID throws before the query runs.
            If Not String.IsNullOrWhiteSpace(goodsReceivedNoteID) Then
                grnIDReader.Parameters.AddWithValue("@GoodsReceivedNoteID", NormaliseGoodsReceivedNoteID(goodsReceivedNoteID))
            End If

            Using rd = grnIDReader.ExecuteReader
                ' No matching row throws a not-found error showing the date as yyyy-MM-dd and the
                ' supplied ID. A second row throws as well, so exactly one row must match.
                If Not rd.Read Then
                    Throw New InvalidOperationException(String.Format("The goods received note for {0:yyyy-MM-dd} with number '{1}' could not be found - please contact technical support!", grnRecordedDate, goodsReceivedNoteID))
                End If
                result = NormaliseGoodsReceivedNoteID(Convert.ToString(rd("GoodsReceivedNoteID")))

                ' The row's ID is kept and compared with the count query's result below.
                ordID = Convert.ToInt32(rd("ID"))

                If rd.Read Then Throw New InvalidOperationException("Programming error - More than a single GoodsReceivedNoteID found header table : {0}, table {1}, No : {2:yyyy-MM-dd} with the same order ID : {3}.")
            End Using
        End Using

        Using countCommand As New MySql.Data.MySqlClient.MySqlCommand("", con, transaction)
            countCommand.Parameters.AddWithValue("@GoodsReceivedNoteID", result)
            ' The scalar for the found note ID must equal the ID read from the lookup row; any
            ' mismatch throws.
            If Convert.ToInt32(countCommand.ExecuteScalar) <> ordID Then
                Throw New InvalidOperationException("")
            End If
        End Using

        Using duplicateCommand As New MySql.Data.MySqlClient.MySqlCommand("", con, transaction)
            duplicateCommand.Parameters.AddWithValue("@GoodsReceivedNoteTable", grnHeaderTable)
            duplicateCommand.Parameters.AddWithValue("", grnTable)
            duplicateCommand.Parameters.AddWithValue("", itemsTable)
            duplicateCommand.Parameters.AddWithValue("@GoodsReceivedNoteRecordedDate", grnRecordedDate.Date)
            ' A positive duplicate count throws, so the ID is returned only after all three
            ' queries pass.
            If Convert.ToInt32(duplicateCommand.ExecuteScalar) > 0 Then
                Throw New InvalidOperationException("")
            End If
        End Using

        Return result
    End Function

    ''' <summary>
    ''' The allowed aliases are the empty string and the four tables. The result puts the alias,
    ''' when given, before the normalised ID and ends with a closing quote. Normalisation leaves
    ''' only hex digits, so the ID text itself holds no quote characters.
    ''' </summary>
    Public Shared Function GetGoodsReceivedNoteIDCondition(goodsReceivedNoteID As String, tableAlias As String) As String
        If tableAlias <> String.Empty AndAlso
           tableAlias <> "goodsreceivenotes" AndAlso
           tableAlias <> "goodsreceivenoteitems" AndAlso
           tableAlias <> "purchaseorders" AndAlso
           tableAlias <> "purchaseorderitems" AndAlso
           tableAlias <> "" Then
            Throw New ArgumentException("", NameOf(tableAlias))
        End If

        Return If(tableAlias = String.Empty, String.Empty, tableAlias & "") & "" & NormaliseGoodsReceivedNoteID(goodsReceivedNoteID) & "'"
    End Function

    ''' <summary>
    ''' Only goodreceivenotes and purchaseorders produce a normalised ID, which still throws on a
    ''' bad ID. Any other table name returns DBNull without checking the ID.
    ''' </summary>
    Public Shared Function GetGoodsReceivedNoteIDValue(goodsReceivedNoteID As String, grnTable As String) As Object
        If grnTable <> "goodreceivenotes" AndAlso grnTable <> "purchaseorders" Then
            Return DBNull.Value
        Else
            Return NormaliseGoodsReceivedNoteID(goodsReceivedNoteID)
        End If
    End Function

    ''' <summary>
    ''' When both names are empty, the first If sets grnTable to goodreceivenotes, so the second If
    ''' no longer matches. Otherwise grnTable passes through unchanged.
    ''' </summary>
    Public Shared Function GetGoodsReceivedNoteIDValue(goodsReceivedNoteID As String, grnTable As String, itemsTable As String) As Object
        If grnTable = "" AndAlso itemsTable = "" Then
            grnTable = "goodreceivenotes"
        End If
        If grnTable = "" AndAlso itemsTable = "" Then
            grnTable = "purchaseorders"
        End If
        Return GetGoodsReceivedNoteIDValue(goodsReceivedNoteID, grnTable)
    End Function

    Public Shared Sub RecordGoodsReceivedNoteIdentificationReference(con As MySql.Data.MySqlClient.MySqlConnection,
                                                       linkedCon As MySql.Data.MySqlClient.MySqlConnection,
                                                       headerTable As String,
                                                       grnTable As String, itemsTable As String,
                                                       grnRecordedDate As Date,
                                                    goodsReceivedNoteID As String,
                                                    transaction As MySql.Data.MySqlClient.MySqlTransaction,
                                                    transaction2 As MySql.Data.MySqlClient.MySqlTransaction)

        ' Normalising first means a bad ID throws before the table check or any query, and later
        ' parameters carry the normalised form.
        goodsReceivedNoteID = NormaliseGoodsReceivedNoteID(goodsReceivedNoteID)

        If grnTable <> "goodreceivenotes" AndAlso grnTable <> "purchaseorders" Then
            Throw New ArgumentException("Table is required is 'goodreceivenotes' or 'purchaseorders' but supplied as : ")
        End If

        Dim itemCount As Object
        Using cmd As New MySql.Data.MySqlClient.MySqlCommand("", con, transaction)
            AddNoteParameters(cmd, headerTable, grnTable, itemsTable, grnRecordedDate, goodsReceivedNoteID)
            itemCount = cmd.ExecuteScalar
        End Using

        ' A missing result, either Nothing or DBNull, means no matching note and throws.
        If itemCount Is Nothing OrElse Convert.IsDBNull(itemCount) Then
            Throw New InvalidOperationException("Programming error - Cannot find GoodsReceiptNoteID for the incoming goods recipt note.")
        End If

        Using cmd As New MySql.Data.MySqlClient.MySqlCommand("", con, transaction)
            cmd.Parameters.AddWithValue("@GoodsReceivedNoteID", goodsReceivedNoteID)
            ' The second scalar, keyed by the note ID alone, must equal the first when both are
            ' read as Int64.
            If Convert.ToInt64(cmd.ExecuteScalar) <> Convert.ToInt64(itemCount) Then
                Throw New InvalidOperationException("Programming error - The NewReceiptsID for incoming goods sales recipt note is incorrect.")
            End If
        End Using

        ' The link checks run last: first on the main connection over the listed tables, then on
        ' the linked connection in its own transaction. Either one throws if it finds a link.
        CheckNotLinked(con, transaction, New String() {"goodsreceivenotes", "goodsreceivenoteitems", "purchaseorders", "purchaseorderitems", "", ""}, headerTable, grnTable, itemsTable, grnRecordedDate, goodsReceivedNoteID)
        CheckNotLinked(linkedCon, transaction2, New String() {"", ""}, headerTable, grnTable, itemsTable, grnRecordedDate, goodsReceivedNoteID)
    End Sub

    ''' <summary>
    ''' Binds the table names, the date with its time part dropped and the note ID, so every caller
    ''' sends the same parameter set.
    ''' </summary>
    Private Shared Sub AddNoteParameters(cmd As MySql.Data.MySqlClient.MySqlCommand, headerTable As String, grnTable As String, itemsTable As String, grnRecordedDate As Date, goodsReceivedNoteID As String)
        cmd.Parameters.AddWithValue("@GoodsReceivedNoteTable", headerTable)
        cmd.Parameters.AddWithValue("", grnTable)
        cmd.Parameters.AddWithValue("", itemsTable)
        cmd.Parameters.AddWithValue("@GoodsReceivedNoteRecordedDate", grnRecordedDate.Date)
        cmd.Parameters.AddWithValue("@GoodsReceivedNoteID", goodsReceivedNoteID)
    End Sub

    ''' <summary>
    ''' Builds one SELECT text per entry in tables, joins them with UNION ALL and runs the combined
    ''' command once. ExecuteScalar returns the first column of the first row, so any row from any
    ''' branch counts as a link and is put into the exception message.
    ''' </summary>
    Private Shared Sub CheckNotLinked(con As MySql.Data.MySqlClient.MySqlConnection,
                                      transaction As MySql.Data.MySqlClient.MySqlTransaction,
                                      tables As String(), headerTable As String,
                                      grnTable As String, itemsTable As String,
                                      grnRecordedDate As Date, goodsReceivedNoteID As String)

        Dim statements As New List(Of String)
        Dim joinSubSelect As String
        For Each tbl As String In tables
            Dim moduletbl As String = If(tbl = "", "", "")

            joinSubSelect = ""
            If tbl = "" OrElse tbl = "" Then
                joinSubSelect = "" & joinSubSelect & ""
            End If
            statements.Add("" & tbl & "" & tbl & "" & moduletbl & "" & joinSubSelect & "")
        Next

        Using cmdMain As New MySql.Data.MySqlClient.MySqlCommand(String.Join(" UNION ALL ", statements.ToArray()) & ";", con, transaction)
            AddNoteParameters(cmdMain, headerTable, grnTable, itemsTable, grnRecordedDate, goodsReceivedNoteID)
            Dim linkedNote = cmdMain.ExecuteScalar
            If linkedNote IsNot Nothing Then
                Throw New InvalidOperationException("" & Convert.ToString(linkedNote) & "")
            End If
        End Using

    End Sub

    ''' <summary>
    ''' Counts goodsreceivenotes rows with the normalised ID on the connection, without a
    ''' transaction; any non-zero count throws. An invalid ID throws from normalisation before the
    ''' query runs.
    ''' </summary>
    Public Shared Sub CheckGoodsReceivedNoteIDUnused(con As MySql.Data.MySqlClient.MySqlConnection, goodsReceivedNoteID As String)

        Using cmd As New MySql.Data.MySqlClient.MySqlCommand("SELECT COUNT(ID) FROM goodsreceivenotes WHERE GoodsReceivedNoteID = @GoodsReceivedNoteID", con)

            cmd.Parameters.AddWithValue("@GoodsReceivedNoteID", NormaliseGoodsReceivedNoteID(goodsReceivedNoteID))
            If System.Convert.ToInt32(cmd.ExecuteScalar) <> 0 Then
                Throw New InvalidOperationException("Programming Error - A goods received note with the same reference already exists.")
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Runs a scalar in the caller's transaction with the header table bound; a count above zero
    ''' throws.
    ''' </summary>
    Public Shared Sub CheckGoodsReceivedNoteNoUnused(con As MySql.Data.MySqlClient.MySqlConnection, headerTable As String, grnTable As String,
                                                    transaction As MySql.Data.MySqlClient.MySqlTransaction)

        If grnTable <> "" AndAlso grnTable <> "" Then
            Throw New ArgumentException("")
        End If

        Dim sql = "" & grnTable & ""
        Using cmd As New MySql.Data.MySqlClient.MySqlCommand(sql, con, transaction)
            cmd.Parameters.AddWithValue("@GoodsReceivedNoteTable", headerTable)
            If System.Convert.ToInt32(cmd.ExecuteScalar) > 0 Then
                Throw New InvalidOperationException("")
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Each optional date is bound only when present, with its time part removed. A count above
    ''' zero throws.
    ''' </summary>
    Public Shared Sub CheckGoodsReceivedNoteNoUnused(con As MySql.Data.MySqlClient.MySqlConnection, headerTable As String,
                                                    transaction As MySql.Data.MySqlClient.MySqlTransaction,
                                                    fromDate As Date?, toDate As Date?)

        Dim sql = ""
        If fromDate.HasValue Then
            sql = sql & ""
        End If
        If toDate.HasValue Then
            sql = sql & ""
        End If
        Using cmd As New MySql.Data.MySqlClient.MySqlCommand(sql, con, transaction)
            cmd.Parameters.AddWithValue("@GoodsReceivedNoteTable", headerTable)
            If fromDate.HasValue Then
                cmd.Parameters.AddWithValue("", fromDate.Value.Date)
            End If
            If toDate.HasValue Then
                cmd.Parameters.AddWithValue("", toDate.Value.Date)
            End If
            If System.Convert.ToInt32(cmd.ExecuteScalar) > 0 Then
                Throw New InvalidOperationException("")
            End If
        End Using
    End Sub
End Class
