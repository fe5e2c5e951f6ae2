''' <summary>
''' Prints the sales family's receipts, orders, lists and till reports as plain text: a heading, the sale's
''' document details and the rows of the grids handed in, sent to the printer through RawPrinterHelper. The first
''' argument of most calls is the printer kind set up for the job (SessionTextNNN); a call without a printer name
''' prints to the default printer (AppConfig.SettingText61). All return False when the text could not be sent.
''' </summary>
Public Class ReceiptPrinter

    ''' <summary>
    ''' Builds the whole job as text: the title, a timestamp, an optional journal line, then one
    ''' line for each visible, non-new row of each grid in argument order. Nothing entries in grids
    ''' are skipped, so callers may pass a missing grid.
    ''' </summary>
    Private Function Send(printerName As String, title As String, journal As SalesJournal, ParamArray grids() As DataGridView) As Boolean
        Try
            Dim sb As New Text.StringBuilder
            sb.AppendLine(title).AppendLine(Format(Now, "yyyy-MM-dd HH:mm:ss"))
            ' Trim only removes outer spaces, so empty fields at the ends vanish. For example,
            ' sale number "12" with the other three fields empty gives "12   ", which trims to
            ' "12".
            If journal IsNot Nothing Then sb.AppendLine(Trim(journal._saleNumber & " " & journal.DocumentNo & " " & journal.TerminalId & " " & journal.AccountCode))
            For Each g As DataGridView In grids
                If g Is Nothing Then Continue For
                For Each r As DataGridViewRow In g.Rows
                    If r.IsNewRow OrElse Not r.Visible Then Continue For
                    ' Hidden cells are dropped and Convert.ToString turns Nothing into an empty
                    ' string. For example, cells "Tea", "2" and "" join as "Tea  2  ", and TrimEnd
                    ' leaves "Tea  2".
                    sb.AppendLine(String.Join("  ", r.Cells.Cast(Of DataGridViewCell).Where(Function(c) c.Visible).Select(Function(c) Convert.ToString(c.Value)).ToArray()).TrimEnd())
                Next
            Next
            ' An empty or Nothing printerName falls back to SettingText61, and the extra blank
            ' line ends the job. The result is whatever SendStringToPrinter returns. Any exception
            ' shows a timed message and returns False instead.
            Return RawPrinterHelper.SendStringToPrinter(If(String.IsNullOrEmpty(printerName), AppConfig.SettingText61, printerName), sb.AppendLine().ToString())
        Catch ex As Exception
            TimedMessageBox.ShowTimedMessageBox(ex.Message, "Print", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Return False
        End Try
    End Function

    ''' <summary>The filled rows of a table the journal keeps (rows whose first cell is empty are left out).</summary>
    Private Function Table(a As String(,)) As DataGridView
        ' The column count comes from the array's second dimension. For example, a 3×2 array whose
        ' row 1 has an empty first cell yields grid rows only from array rows 0 and 2.
        Dim t As New DataGridView With {.ColumnCount = a.GetLength(1)}
        For i As Integer = 0 To a.GetUpperBound(0)
            If Not String.IsNullOrEmpty(a(i, 0)) Then t.Rows.Add(Enumerable.Range(0, a.GetLength(1)).Select(Function(k) a(i, k)).ToArray())
        Next
        Return t
    End Function

    ''' <summary>
    ''' The empty printer name makes Send use the default printer, and the title is the transaction
    ''' kind's name.
    ''' </summary>
    Public Function Print(kind As TransactionKind, journal As SalesJournal, grid As DataGridView) As Boolean
        Return Send("", kind.ToString(), journal, grid)
    End Function
    ''' <summary>
    ''' printerKind is not used; only printerName and the kind's name reach Send.
    ''' </summary>
    Public Function Print(printerKind As String, printerName As String, kind As TransactionKind, journal As SalesJournal, grid As DataGridView) As Boolean
        Return Send(printerName, kind.ToString(), journal, grid)
    End Function
    ''' <summary>A kitchen or bar order: only the lines of the item group itemCode.</summary>
    Public Function Print(printerKind As String, itemCode As String, journal As SalesJournal, grid As DataGridView, printerName As String, isTakeAway As Boolean) As Boolean
        ' A row is kept when any of its cells' text equals itemCode exactly, and all of that row's
        ' cells, hidden ones included, are joined into the single column.
        Dim lines As New DataGridView With {.ColumnCount = 1}
        For Each r As DataGridViewRow In grid.Rows
            If Not r.IsNewRow AndAlso r.Cells.Cast(Of DataGridViewCell).Any(Function(c) Convert.ToString(c.Value) = itemCode) Then
                lines.Rows.Add(String.Join("  ", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) Convert.ToString(c.Value)).ToArray()))
            End If
        Next
        ' For example, isTakeAway True with itemCode "BAR" gives the title "TAKE AWAY BAR".
        Return Send(printerName, If(isTakeAway, "TAKE AWAY ", "") & itemCode, journal, lines)
    End Function
    ''' <summary>
    ''' The title is printerKind, and kind is not used.
    ''' </summary>
    Public Function PrintTemplate(printerKind As String, printerName As String, kind As TransactionKind, journal As SalesJournal, grid As DataGridView) As Boolean
        Return Send(printerName, printerKind, journal, grid)
    End Function
    ''' <summary>
    ''' The title is lineCode rather than a transaction kind.
    ''' </summary>
    Public Function PrintTemplate(printerKind As String, printerName As String, journal As SalesJournal, grid As DataGridView, lineCode As String) As Boolean
        Return Send(printerName, lineCode, journal, grid)
    End Function
    Public Function PrintTextReceipt(printerKind As String, printerName As String, kind As TransactionKind, journal As SalesJournal, grid As DataGridView) As Boolean
        Return Send(printerName, kind.ToString(), journal, grid)
    End Function
    Public Function PrintReceipt(printerKind As String, printerName As String, kind As TransactionKind, journal As SalesJournal, grid As DataGridView) As Boolean
        Return Send(printerName, kind.ToString(), journal, grid)
    End Function
    ''' <summary>Prints to the default printer when printerName is empty and hands back the printer used.</summary>
    Public Function FindNewPrinter(printerKind As String, ByRef printerName As String, kind As TransactionKind, journal As SalesJournal, grid As DataGridView, ByRef status As Boolean) As Boolean
        ' printerName is ByRef so the caller learns which printer was used, and status always
        ' equals the return value.
        If String.IsNullOrEmpty(printerName) Then printerName = AppConfig.SettingText61
        status = Send(printerName, kind.ToString(), journal, grid)
        Return status
    End Function
    Public Function CustomOrderLoadedEx(printerKind As String, printerName As String, grid As DataGridView) As Boolean
        ' With no journal passed, the printout has no document-details line.
        Return Send(printerName, printerKind, Nothing, grid)
    End Function
    Public Function CheckPrinter(printerKind As String, printerName As String, sequenceNo As Single, currentNo As Single, tendered As Double, salesAmount As Double,
                                 lineItems As String(,), sundryGrid As DataGridView, salesGrid As DataGridView, journal As SalesJournal, balance As Double) As Boolean
        ' For example, sequenceNo 3, currentNo 5, salesAmount 12.5, tendered 20 and balance 7.5
        ' give the title "3/5  12.50  20.00  7.50". Line items, then sundry rows, then sales rows
        ' follow.
        Return Send(printerName, sequenceNo & "/" & currentNo & "  " & Format(salesAmount, "0.00") & "  " & Format(tendered, "0.00") & "  " & Format(balance, "0.00"), journal, Table(lineItems), sundryGrid, salesGrid)
    End Function
    Public Function PrintJournal(printerKind As String, printerName As String, journal As SalesJournal) As Boolean
        ' journal.LineItems is read before Send runs, so journal must not be Nothing here.
        Return Send(printerName, "JOURNAL", journal, Table(journal.LineItems))
    End Function
    Public Function PrintList(printerKind As String, printerName As String, journal As SalesJournal) As Boolean
        Return Send(printerName, "LIST", journal, Table(journal.LineItems))
    End Function
    Public Function PrintClerkList(printerKind As String, printerName As String, journal As SalesJournal, clerkName As String, clerkPin As String) As Boolean
        ' clerkPin is not printed; only the clerk name goes into the title.
        Return Send(printerName, "CLERK " & clerkName, journal, Table(journal.LineItems))
    End Function
    Public Function cashier_cashout(printerKind As String, printerName As String, journal As SalesJournal) As Boolean
        Return Send(printerName, "CASH OUT", journal, Table(journal.LineItems))
    End Function
    Public Function cashier_signout(printerKind As String, printerName As String, journal As SalesJournal) As Boolean
        Return Send(printerName, "SIGN OUT", journal, Table(journal.LineItems))
    End Function
    Public Function CreateReportTTXItems(printerKind As String, printerName As String, sale As SalesJournal) As Boolean
        Return Send(printerName, "ITEMS", sale, Table(sale.LineItems))
    End Function
    ''' <summary>The printer stand-in takes any named printer.</summary>
    Public Function IsPrinterReady(printerName As String) As Boolean
        ' Readiness depends only on a non-empty name; no printer device is queried.
        Return Not String.IsNullOrEmpty(printerName)
    End Function
    Public Function IsAllowed(printerName As String) As Boolean
        ' Allowed uses the same rule as readiness.
        Return IsPrinterReady(printerName)
    End Function
End Class
