Imports System.Data
Imports System.Linq
Imports System.Runtime.CompilerServices
Imports System.Threading
Imports Microsoft.VisualBasic.CompilerServices

''' <summary>
''' Owns the database resources used by one transactional operation.
''' Disposing the owner rolls back owned transactions that were neither committed nor rolled
''' back, disposes them, and then closes and disposes every tracked connection. Transactions
''' adopted without ownership are neither rolled back nor disposed by the owner.
''' </summary>
Public NotInheritable Class AppTransactionResources
    Implements IDisposable

    ''' <summary>
    ''' Reads the active owner into Previous before installing this instance as the ambient owner,
    ''' so owners nest per async flow and this one never becomes its own predecessor. The caller
    ''' attributes fill Operation, SourceFile and SourceLine, which prefix outcome text and locate
    ''' captured diagnostics. Diagnostics receive a provider that reads CurrentOutcome each time it
    ''' is called.
    ''' </summary>
    Public Sub New(<CallerMemberName> Optional member As String = "",
                   <CallerFilePath> Optional file As String = "",
                   <CallerLineNumber> Optional line As Integer = 0)
        Previous = ActiveOwner
        Operation = member
        SourceFile = file
        SourceLine = line
        ' AsyncLocal makes this owner visible to code running later in the same flow and to work
        ' started from it, but a value set inside such child work does not flow back to the
        ' caller.
        Ambient.Value = Me
        AppErrorDiagnostics.TransactionOutcomeProvider =
            Function() CurrentOutcome
    End Sub

    ''' <summary>
    ''' Registers the connection with the innermost owner that has not completed. With no owner, or
    ''' with a null connection, it is returned untracked. The reference-identity check keeps
    ''' duplicates out, so Dispose closes each connection once. The argument is returned so a call
    ''' can wrap a constructor inline.
    ''' </summary>
    Public Shared Function TrackConnection(Of T As IDbConnection)(connection As T) As T
        Dim owner = ActiveOwner
        If owner IsNot Nothing AndAlso connection IsNot Nothing Then
            SyncLock owner.Connections
                If Not owner.Connections.Exists(Function(existing) ReferenceEquals(existing, connection)) Then
                    owner.Connections.Add(connection)
                End If
            End SyncLock
        End If
        Return connection
    End Function

    Public Shared Sub OpenConnection(connection As IDbConnection)
        ' Tracking happens before Open, so a connection whose Open throws is still closed and
        ' disposed by the owner.
        TrackConnection(connection)
        connection.Open()
    End Sub

    ''' <summary>
    ''' Goes through Entry with owned set to True, so an entry already adopted by Commit or Rollback
    ''' is upgraded to owned. Dispose then rolls it back if it is unfinished and disposes it.
    ''' </summary>
    Public Shared Function TrackTransaction(Of T As IDbTransaction)(transaction As T,
                                                                      Optional name As String = "transaction") As T
        Dim owner = ActiveOwner
        If owner IsNot Nothing AndAlso transaction IsNot Nothing Then
            owner.Entry(transaction, name, True)
        End If
        Return transaction
    End Function

    ''' <summary>
    ''' Commits the supplied transaction and records a successful outcome only after the
    ''' database commit returns. A commit failure gets the current outcome attached before it
    ''' is rethrown. An owned transaction that did not reach a committed outcome is rolled back
    ''' by the owner during cleanup.
    ''' </summary>
    Public Shared Sub Commit(transaction As IDbTransaction,
                             Optional name As String = "transaction")
        Dim owner = ActiveOwner
        ' An untracked transaction is adopted here without ownership. It appears in outcome text,
        ' but Dispose leaves it alone.
        Dim record = If(owner Is Nothing OrElse transaction Is Nothing, Nothing,
                        owner.Entry(transaction, name, False))
        ' The outcome is set before calling Commit. If Commit throws, the record stays
        ' "commit-attempted", which CurrentOutcome reports as a failure and later rollbacks keep.
        If record IsNot Nothing Then record.Outcome = "commit-attempted"

        Try
            transaction.Commit()
            If record IsNot Nothing Then record.Outcome = "committed"
        Catch ex As Exception
            AttachOutcome(ex)
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Attempts to roll back an unfinished transaction. A repeated owner rollback after a
    ''' recordable rollback outcome is a safe no-op. A failed rollback attempt is recorded and
    ''' rethrown so the caller does not continue as though the transaction was undone. A
    ''' committed transaction is never rolled back.
    ''' </summary>
    Public Shared Sub Rollback(transaction As IDbTransaction)
        If transaction Is Nothing Then Return

        Dim owner = ActiveOwner
        ' With no active owner, no record exists, so the rollback runs directly with no repeat
        ' protection.
        If owner Is Nothing Then
            transaction.Rollback()
            Return
        End If

        ' A transaction first seen here is adopted unowned and gets the name "rollback", because
        ' Entry keeps the name given at first registration.
        Dim record = owner.Entry(transaction, "rollback", False)
        If record.Outcome = "committed" OrElse record.Outcome = "rollback-attempted" Then Return

        Try
            transaction.Rollback()
            ' A "commit-attempted" outcome is kept after rollback, so outcome text still reports
            ' the uncertain commit.
            If Not record.Outcome.StartsWith("commit-attempted", StringComparison.Ordinal) Then
                record.Outcome = "rollback-attempted"
            End If
        Catch ex As Exception
            AttachOutcome(ex)
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Closes the connection, through the owner when one is active. After commit a failed
    ''' close is captured and remains silent; otherwise it is captured and rethrown.
    ''' </summary>
    Public Shared Sub CloseConnection(connection As IDbConnection)
        Dim owner = ActiveOwner
        If owner Is Nothing Then
            connection.Close()
        ElseIf Not connection Is Nothing Then
            ' The failure is rethrown unless CommittedCleanup holds, that is, unless at least one
            ' transaction committed and none are left open or commit-attempted.
            owner.Attempt(Sub() connection.Close(), "close connection",
                          Not owner.CommittedCleanup)
        End If
    End Sub

    ''' <summary>
    ''' Disposes a resource, through the owner when one is active. After commit any failure is
    ''' captured but never rethrown; otherwise it is captured and rethrown. Null references are
    ''' accepted for partially initialized code.
    ''' </summary>
    Public Shared Sub DisposeResource(resource As IDisposable)
        Dim owner = ActiveOwner
        If owner Is Nothing Then
            If resource IsNot Nothing Then resource.Dispose()
        ElseIf resource IsNot Nothing Then
            owner.Attempt(Sub() resource.Dispose(), "release tracked resource",
                          Not owner.CommittedCleanup)
        End If
    End Sub

    ''' <summary>
    ''' Walks from the active owner back through Previous, newest transaction first within each
    ''' owner, and skips "open" entries. Previous owners are visited even if they have completed.
    ''' Each part reads "Operation: name outcome". Only 12 parts are kept: with 14 reportable
    ''' entries, 12 are joined and "; 2 additional transaction outcome entries omitted" is appended.
    ''' Commit-attempted entries set hasFailure even when they fall past the cap.
    ''' </summary>
    Public Shared ReadOnly Property CurrentOutcome As String
        Get
            Dim owner = ActiveOwner
            If owner Is Nothing Then Return String.Empty

            Dim parts = New List(Of String)()
            Dim omitted = 0
            Dim hasFailure = False
            Do Until owner Is Nothing
                SyncLock owner.Transactions
                    For index = owner.Transactions.Count - 1 To 0 Step -1
                        Dim record = owner.Transactions(index)
                        If record.Outcome.StartsWith("commit-attempted", StringComparison.Ordinal) Then
                            hasFailure = True
                        End If
                        If record.Outcome = "open" Then Continue For

                        If parts.Count < 12 Then
                            parts.Add(owner.Operation & ": " & record.Name & " " & record.Outcome)
                        Else
                            omitted += 1
                        End If
                    Next
                End SyncLock

                owner = owner.Previous
            Loop
            If parts.Count = 0 Then Return String.Empty

            Dim result = String.Join("; ", parts.ToArray())
            If omitted > 0 Then
                result &= "; " & omitted.ToString(Globalization.CultureInfo.InvariantCulture) &
                    " additional transaction outcome entries omitted"
            End If
            If hasFailure Then
                result &= Environment.NewLine & "Treat the transaction as failed and verify its result."
            End If
            Return result
        End Get
    End Property

    ''' <summary>
    ''' Overwrites any outcome already stored under the key. An empty outcome leaves the exception
    ''' unchanged.
    ''' </summary>
    Public Shared Sub AttachOutcome(failure As Exception)
        Dim outcome = CurrentOutcome
        If failure Is Nothing OrElse outcome = String.Empty Then Return
        failure.Data(AppException.TransactionOutcomeDataKey) = outcome
    End Sub

    ''' <summary>
    ''' Records a failure raised by the caller's own database work against this owner's call site.
    ''' The outcome is attached first, so the capture sees it in the exception data.
    ''' </summary>
    Public Sub RecordFailure(failure As Exception)
        AttachOutcome(failure)
        AppErrorDiagnostics.Capture(failure, Operation, SourceFile, SourceLine, "database failure", String.Empty, String.Empty, -1L, False)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The exchange lets only the first Dispose call proceed, even when calls race. Every later
        ' call returns at once.
        If Interlocked.Exchange(Disposed, 1) <> 0 Then Return

        Try
            ' Roll back and dispose owned transactions before closing the connections.
            For index = Transactions.Count - 1 To 0 Step -1
                Dim record = Transactions(index)
                If record.Owned Then
                    If record.Outcome <> "committed" AndAlso record.Outcome <> "rollback-attempted" Then
                        Attempt(Sub()
                                    ' A transaction that reports no connection is not rolled back
                                    ' and keeps its outcome. It is still disposed below.
                                    If record.Resource.Connection IsNot Nothing Then
                                        record.Resource.Rollback()
                                        If Not record.Outcome.StartsWith("commit-attempted", StringComparison.Ordinal) Then
                                            record.Outcome = "rollback-attempted"
                                        End If
                                    End If
                                End Sub, "rollback " & record.Name, preserveFailure:=False)
                    End If
                    Attempt(Sub() record.Resource.Dispose(), "dispose " & record.Name, preserveFailure:=False)
                End If
            Next

            ' Connections are released newest first, after all owned transactions, so no rollback
            ' runs on a connection that is already closed.
            For index = Connections.Count - 1 To 0 Step -1
                Dim connection = Connections(index)
                Attempt(Sub()
                            If connection.State <> ConnectionState.Closed Then connection.Close()
                        End Sub, "close connection", preserveFailure:=False)
                Attempt(Sub() connection.Dispose(), "dispose connection", preserveFailure:=False)
            Next
        Finally
            ' Completed is set even if cleanup throws, so ActiveOwner skips this owner from then
            ' on. The ambient value is restored only when this owner is still current on the
            ' disposing flow. Elsewhere it is bypassed through Completed.
            Volatile.Write(Completed, 1)
            If ReferenceEquals(Ambient.Value, Me) Then Ambient.Value = Previous
        End Try
    End Sub

    Private ReadOnly Previous As AppTransactionResources
    Private ReadOnly Operation As String
    Private ReadOnly SourceFile As String
    Private ReadOnly SourceLine As Integer
    Private ReadOnly Connections As New List(Of IDbConnection)
    Private ReadOnly Transactions As New List(Of TransactionEntry)
    ''' <summary>
    ''' Keys compare by reference, so transactions that override Equals still get separate entries.
    ''' </summary>
    Private ReadOnly TransactionLookup As New Dictionary(Of IDbTransaction, TransactionEntry)(
        New TransactionIdentityComparer())
    Private Disposed As Integer
    Private Completed As Integer

    Private Shared ReadOnly Ambient As New AsyncLocal(Of AppTransactionResources)()

    Private Shared ReadOnly Property ActiveOwner As AppTransactionResources
        Get
            Dim owner = Ambient.Value
            ' Skips completed owners. With owner B nested in A, a flow still holding B resolves to
            ' A once B is disposed.
            Do While owner IsNot Nothing AndAlso Volatile.Read(owner.Completed) <> 0
                owner = owner.Previous
            Loop
            Return owner
        End Get
    End Property

    ''' <summary>
    ''' True when at least one tracked transaction committed and every tracked transaction was
    ''' either committed or rolled back.
    ''' </summary>
    Private ReadOnly Property CommittedCleanup As Boolean
        Get
            ' An empty list, or any entry still "open" or "commit-attempted", gives False.
            Dim hasCommitted = False
            SyncLock Transactions
                For Each record In Transactions
                    If record.Outcome = "committed" Then hasCommitted = True
                    If record.Outcome <> "committed" AndAlso record.Outcome <> "rollback-attempted" Then Return False
                Next
            End SyncLock
            Return hasCommitted
        End Get
    End Property

    ''' <summary>
    ''' Snapshots the Visual Basic Err state and restores it afterwards, so cleanup run inside an
    ''' error handler does not replace the error the caller is inspecting. An
    ''' ObjectDisposedException is ignored without capture, because the resource is already
    ''' released.
    ''' </summary>
    Private Sub Attempt(action As Action,
                        description As String,
                        Optional preserveFailure As Boolean = False)
        Dim errorState As ErrObject = Err()
        Dim previousException As Exception = errorState.GetException()
        Dim previousLine As Integer = Erl()
        Dim previousNumber As Integer = errorState.Number
        Dim previousSource As String = errorState.Source
        Dim previousDescription As String = errorState.Description
        Dim previousHelpFile As String = errorState.HelpFile
        Dim previousHelpContext As Integer = errorState.HelpContext

        Try
            action()
        Catch ignored As ObjectDisposedException
        Catch ex As Exception
            AttachOutcome(ex)
            AppErrorDiagnostics.Capture(ex, Operation, SourceFile, SourceLine, description, String.Empty, String.Empty, -1L, False)
            If preserveFailure Then Throw
        Finally
            If previousException IsNot Nothing Then
                ProjectData.SetProjectError(previousException, previousLine)
            Else
                ProjectData.ClearProjectError()
            End If
            errorState.Number = previousNumber
            errorState.Source = previousSource
            errorState.Description = previousDescription
            errorState.HelpFile = previousHelpFile
            errorState.HelpContext = previousHelpContext
        End Try
    End Sub

    ''' <summary>
    ''' Under the Transactions lock, the first registration fixes Name and the record instance.
    ''' Later calls return the same record, and ownership can only be raised, never cleared.
    ''' </summary>
    Private Function Entry(transaction As IDbTransaction,
                           name As String,
                           owned As Boolean) As TransactionEntry
        SyncLock Transactions
            Dim result As TransactionEntry = Nothing
            TransactionLookup.TryGetValue(transaction, result)
            If result Is Nothing Then
                result = New TransactionEntry With {
                    .Resource = transaction,
                    .Name = name,
                    .Owned = owned
                }
                Transactions.Add(result)
                TransactionLookup.Add(transaction, result)
            ElseIf owned Then
                result.Owned = True
            End If
            Return result
        End SyncLock
    End Function

    Private NotInheritable Class TransactionIdentityComparer
        Implements IEqualityComparer(Of IDbTransaction)

        Public Function Equals(left As IDbTransaction, right As IDbTransaction) As Boolean _
            Implements IEqualityComparer(Of IDbTransaction).Equals
            Return ReferenceEquals(left, right)
        End Function

        Public Function GetHashCode(value As IDbTransaction) As Integer _
            Implements IEqualityComparer(Of IDbTransaction).GetHashCode
            ' Uses the runtime identity hash to match ReferenceEquals, ignoring any GetHashCode
            ' override on the transaction type.
            Return RuntimeHelpers.GetHashCode(value)
        End Function
    End Class

    Private NotInheritable Class TransactionEntry
        Public Resource As IDbTransaction
        Public Name As String
        Public Owned As Boolean
        ''' <summary>
        ''' Values set in this class are "open", "commit-attempted", "committed" and
        ''' "rollback-attempted". "commit-attempted" stays once a commit has thrown.
        ''' </summary>
        Public Outcome As String = "open"
    End Class

End Class
