' Records application failures as diagnostic reports: each report is a short sanitized message for
' the user and a fuller record appended to a rotating log file. Database helpers wrap opening a
' connection and running a reader; when either fails they call Capture with connection details,
' then rethrow. Capture restores the Visual Basic Err state afterwards and remembers each
' exception, so reporting the same exception twice returns the first report and writes the log
' only once. BuildReport gathers the details, Sanitize strips source paths and passwords, and
' WriteLog rotates and appends under the shared Gate lock.
Imports System.ComponentModel
Imports System.Globalization
Imports System.IO
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Threading
Imports Microsoft.VisualBasic.CompilerServices
Imports MySql.Data.MySqlClient

''' <summary>
''' Static helpers only; the private constructor prevents instances, and all state is shared across
''' the process.
''' </summary>
Public NotInheritable Class AppErrorDiagnostics

    ''' <summary>
    ''' Result of one capture: Message is the text to show the user, Reference identifies the log
    ''' entry, and LogPath is set only when Saved is true.
    ''' </summary>
    Public NotInheritable Class ErrorReport
        Public Property Reference As String
        Public Property Message As String
        Public Property LogPath As String
        Public Property Saved As Boolean
    End Class

    ''' <summary>
    ''' 10 × 1048576 bytes; the current log is rotated once it reaches this size.
    ''' </summary>
    Private Const MaximumLogBytes As Long = 10485760
    Private Shared ReadOnly Gate As New Object
    ''' <summary>
    ''' Maps an exception object to its report without keeping the exception alive, so repeated
    ''' captures of one failure reuse the same reference.
    ''' </summary>
    Private Shared ReadOnly Reports As New ConditionalWeakTable(Of Exception, ErrorReport)
    ''' <summary>
    ''' Log paths whose existing files have already been scrubbed of source paths this run; it is
    ''' only touched from WriteLog, which runs inside the Gate lock.
    ''' </summary>
    Private Shared ReadOnly CleanedLogPaths As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
    Private Shared ReadOnly ApplicationName As String = GetType(AppErrorDiagnostics).Assembly.GetName().Name
    ''' <summary>
    ''' Set to 1 once the global handlers are attached; read and written only through Interlocked.
    ''' </summary>
    Private Shared GlobalHandlersInstalled As Integer

    ' Business code may attach a concise outcome for rollback and committed-transaction context.
    Friend Shared TransactionOutcomeProvider As Func(Of String)

    ''' <summary>
    ''' Returns the count of GUI objects for a process; the flag chooses GDI objects (0) or user
    ''' objects (1).
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="GetGuiResources")>
    Private Shared Function GetGuiResources(processHandle As IntPtr, flags As UInteger) As UInteger
    End Function

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Named after the assembly, so an assembly called Sales writes to Sales_ErrorDiagnostics.log.
    ''' </summary>
    Private Shared ReadOnly Property LogFileName As String
        Get
            Return ApplicationName & "_ErrorDiagnostics.log"
        End Get
    End Property

    ''' <summary>
    ''' Interlocked.Exchange returns the old value, so only the first call, even among concurrent
    ''' callers, attaches the handlers; later calls change nothing and the method always returns
    ''' True.
    ''' </summary>
    Public Shared Function Initialize() As Boolean
        If Interlocked.Exchange(GlobalHandlersInstalled, 1) = 0 Then
            AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf DomainUnhandledException
            AddHandler TaskScheduler.UnobservedTaskException, AddressOf UnobservedTaskException
        End If

        Return True
    End Function

    Private Shared Sub DomainUnhandledException(sender As Object, args As UnhandledExceptionEventArgs)
        ' ExceptionObject can be a non-Exception object; those are ignored, not reported.
        Dim failure As Exception = TryCast(args.ExceptionObject, Exception)
        If failure IsNot Nothing Then
            Capture(failure, "AppDomain.UnhandledException", "PriraVik", 47, "unhandled fatal exception")
        End If
    End Sub

    Private Shared Sub UnobservedTaskException(sender As Object, args As UnobservedTaskExceptionEventArgs)
        Capture(args.Exception, "TaskScheduler.UnobservedTaskException", "PriraVik", 52, "unobserved background task exception")
    End Sub

    ''' <summary>
    ''' When set to anything other than blank text, this replaces the default log folder.
    ''' </summary>
    Friend Shared LogDirectoryOverride As String

    Public Shared ReadOnly Property LogDirectory As String
        Get
            If Not String.IsNullOrWhiteSpace(LogDirectoryOverride) Then
                Return LogDirectoryOverride
            End If
            ' Default is a LogFiles folder under the application base directory, not the current
            ' working directory.
            Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "LogFiles")
        End Get
    End Property

    ''' <summary>
    ''' Wraps Open so a failure is logged with the server, port, database and pool settings and the
    ''' time spent, then rethrown unchanged to the caller.
    ''' </summary>
    Public Shared Sub OpenConnection(connection As MySqlConnection, role As String, Optional context As String = "", <CallerMemberName> Optional member As String = "", <CallerFilePath> Optional file As String = "", <CallerLineNumber> Optional line As Integer = 0)
        Dim elapsedTimer As Stopwatch = Stopwatch.StartNew()

        Try
            connection.Open()
        Catch failure As Exception
            ' connectionCall is True, so the summary labels the caller position "Database call:"
            ' instead of "Location:".
            Capture(failure, member, file, line, "open " & role & " database connection", DescribeConnection(connection), context, elapsedTimer.ElapsedMilliseconds, True)
            ' The bare Throw keeps the original stack; Capture has already stored the report
            ' against this exception, so a later Describe on it reuses the same reference.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as OpenConnection, but passes -1 for elapsed time, so no Elapsed line is
    ''' written.
    ''' </summary>
    Public Shared Function ExecuteReader(command As MySqlCommand, operation As String, Optional context As String = "", <CallerMemberName> Optional member As String = "", <CallerFilePath> Optional file As String = "", <CallerLineNumber> Optional line As Integer = 0) As MySqlDataReader
        Try
            Return command.ExecuteReader()
        Catch failure As Exception
            Capture(failure, member, file, line, operation, DescribeConnection(command.Connection), context, -1, False)
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Caller attributes fill member, file and line, so a plain Capture(ex) records where it was
    ''' called from; every other argument only adds optional lines to the report.
    ''' </summary>
    Public Shared Function Capture(failure As Exception, <CallerMemberName> Optional member As String = "", <CallerFilePath> Optional file As String = "", <CallerLineNumber> Optional line As Integer = 0, Optional operation As String = "", Optional endpoint As String = "", Optional context As String = "", Optional elapsedMilliseconds As Long = -1, Optional connectionCall As Boolean = False) As ErrorReport
        ' Snapshot the Err object before any work, because reading and building the report can
        ' disturb it; the Finally block puts every value back so callers using On Error still see
        ' their own error.
        Dim errorState As ErrObject = Err()
        Dim sourceException As Exception = errorState.GetException()
        Dim sourceErrorLine As Integer = Erl()
        Dim sourceNumber As Integer = errorState.Number
        Dim sourceSource As String = errorState.Source
        Dim sourceDescription As String = errorState.Description
        Dim sourceHelpFile As String = errorState.HelpFile
        Dim sourceHelpContext As Integer = errorState.HelpContext

        Try
            ' A missing exception is replaced so the dictionary key and the report text are never
            ' null.
            If failure Is Nothing Then
                failure = New InvalidOperationException("Unknown fault")
            End If

            SyncLock Gate
                Dim existing As ErrorReport = Nothing
                ' A duplicate capture of the same exception object returns the stored report, so
                ' there is no second log entry and the reference stays the same.
                If Reports.TryGetValue(failure, existing) Then Return existing

                Dim report As ErrorReport = BuildReport(failure, member, file, line, operation, endpoint, context, elapsedMilliseconds, connectionCall)
                Reports.Add(failure, report)
                Return report
            End SyncLock
        Catch
            ' Reached only if building the report throws; this fallback is not stored, so a later
            ' capture of the same exception tries again.
            Return New ErrorReport() With {
                .Reference = "REFERENCE UNAVAILABLE",
                .Saved = False,
                .Message = "The error was handled, but the diagnostic record could not be completed." & Environment.NewLine & "Location: " & Location(member, file, line)
            }
        Finally
            ' Restore the project error exactly as found: clear it if there was none, otherwise
            ' reinstate the exception with its Erl line.
            If sourceException Is Nothing Then
                ProjectData.ClearProjectError()
            Else
                ProjectData.SetProjectError(sourceException, sourceErrorLine)
            End If
            errorState.Number = sourceNumber
            errorState.Source = sourceSource
            errorState.Description = sourceDescription
            errorState.HelpFile = sourceHelpFile
            errorState.HelpContext = sourceHelpContext
        End Try
    End Function

    ''' <summary>
    ''' For failures that have no exception; the Data marker tells BuildReport to print a generic
    ''' category instead of the synthetic exception's type and HRESULT.
    ''' </summary>
    Public Shared Function CaptureFailure(message As String, operation As String, <CallerMemberName> Optional member As String = "", <CallerFilePath> Optional file As String = "", <CallerLineNumber> Optional line As Integer = 0) As ErrorReport
        Dim failure As New InvalidOperationException(message)
        failure.Data("AppErrorLogged") = True

        Return Capture(failure, member, file, line, operation)
    End Function

    ''' <summary>
    ''' Returns the caller's message, a blank line, then the report message, all sanitized, ready
    ''' for display.
    ''' </summary>
    Public Shared Function Describe(failure As Exception, message As String, <CallerMemberName> Optional member As String = "", <CallerFilePath> Optional file As String = "", <CallerLineNumber> Optional line As Integer = 0) As String
        Dim report = Capture(failure, member, file, line)
        Return Sanitize(message) & Environment.NewLine & Environment.NewLine & report.Message
    End Function

    ''' <summary>
    ''' Builds two texts: summary, which becomes the user message, and compact, the log record,
    ''' which is an environment header followed by the summary and the full exception text.
    ''' </summary>
    Private Shared Function BuildReport(failure As Exception, member As String, file As String, line As Integer, operation As String, endpoint As String, context As String, elapsedMilliseconds As Long, connectionCall As Boolean) As ErrorReport
        Dim timestamp = DateTimeOffset.Now
        ' Time plus two spaces, "REF", and the first 8 hex digits of a new GUID without dashes;
        ' the same text heads the log entry so the user can quote it.
        Dim reference = (timestamp.ToString("yyyy-MM-dd HH:mm:ss zzz", CultureInfo.InvariantCulture) & "  REF " & Guid.NewGuid().ToString("N").Substring(0, 8))
        Dim report = New ErrorReport() With {.Reference = reference}
        Dim summary As New StringBuilder
        summary.AppendLine("What was being attempted: " & ShortText(failure.Message, 400))

        If failure.Data.Contains("AppErrorLogged") Then
            summary.AppendLine("Technical category: Application operation failed.")
        Else
            summary.AppendLine("Technical category: " & failure.GetType().FullName & ", HRESULT 0x" & failure.HResult.ToString("X8", CultureInfo.InvariantCulture))
        End If

        ' Optional parts are added only when the caller supplied them, each flattened to one line
        ' and shortened by ShortText.
        If operation <> String.Empty Then
            summary.AppendLine("Operation: " & ShortText(operation, 180))
        End If

        If context <> String.Empty Then
            summary.AppendLine(ShortText(context, 180))
        End If

        If endpoint <> String.Empty Then
            summary.AppendLine("Endpoint: " & ShortText(endpoint, 400))
        End If

        ' A rollback or committed state belongs in the diagnostic record at the source.
        Dim outcomeProvider = TransactionOutcomeProvider
        If outcomeProvider IsNot Nothing Then
            ' The provider is asked on every report, and a non-empty answer overwrites any outcome
            ' already in the exception's Data; an outcome placed in Data earlier is printed even
            ' when no provider is set.
            Dim transactionOutcome As String = outcomeProvider.Invoke()
            If transactionOutcome <> String.Empty Then
                failure.Data("TransactionOutcome") = transactionOutcome
            End If
        End If

        If failure.Data.Contains("TransactionOutcome") Then
            summary.AppendLine("Transaction outcome: " & Convert.ToString(failure.Data("TransactionOutcome"), CultureInfo.InvariantCulture))
        End If

        Dim codes = ExceptionCodes(failure)
        If codes <> String.Empty Then summary.AppendLine(codes)

        ' Preserve the innermost useful cause beneath any wrapper exceptions.
        Dim root = failure.GetBaseException()
        If Not ReferenceEquals(root, failure) Then
            summary.AppendLine("Root cause: " & ShortText(root.Message, 300))
        End If

        Dim locationText = FailureLocation(failure)
        If locationText <> String.Empty Then summary.AppendLine("Failure location: " & locationText)
        ' Two positions may appear: the failing frame in this assembly, taken from the stack
        ' trace, and the caller position, taken from the caller attributes.
        summary.AppendLine((If(connectionCall, "Database call: ", "Location: ")) & Location(member, file, line))
        summary.AppendLine("Reference: " & reference)

        Dim compact = New StringBuilder
        compact.AppendLine("=== " & ApplicationName & " Error " & reference & " ===")
        compact.AppendLine("Time: " & timestamp.ToString("yyyy-MM-dd HH:mm:ss zzz", CultureInfo.InvariantCulture))
        Dim currentAssembly = GetType(AppErrorDiagnostics).Assembly
        compact.AppendLine("Assembly: " & currentAssembly.GetName().FullName)
        compact.AppendLine("Assembly version: " & currentAssembly.ManifestModule.ModuleVersionId.ToString())
        compact.AppendLine("Assembly location: " & currentAssembly.Location)
        compact.AppendLine("MySQL connector: " & GetType(MySqlConnection).Assembly.GetName().FullName)
        compact.AppendLine("Machine: " & Environment.MachineName)
        compact.AppendLine("User: " & Environment.UserDomainName & "\" & Environment.UserName)
        compact.AppendLine(ProcessResourceSnapshot())
        ' These values are read at report time and formatted with the invariant culture.
        compact.AppendLine("Receipt counters: reserved=" & Convert.ToString(AppConfig.SettingText02, CultureInfo.InvariantCulture) & " released=" & Convert.ToString(AppConfig.SettingText17, CultureInfo.InvariantCulture) & " transaction=" & Convert.ToString(AppConfig.SettingNumber01, CultureInfo.InvariantCulture))
        compact.AppendLine("Source: " & Location(member, file, line))
        If elapsedMilliseconds >= 0 Then compact.AppendLine("Elapsed: " & elapsedMilliseconds.ToString(CultureInfo.InvariantCulture))
        ' The summary is copied into the log before the save-status sentence is added, so that
        ' sentence appears only in the user message.
        compact.Append(summary.ToString())
        compact.AppendLine()
        compact.AppendLine(failure.ToString())
        compact.AppendLine()

        ' Persist the redacted technical record in the compact log.
        report.Saved = WriteLog(reference, Sanitize(compact.ToString()), report.LogPath)

        If report.Saved Then
            summary.Append("A technical report has been saved on this computer: " & report.LogPath)
        Else
            summary.Append("A technical report could not be saved. Please include the reference above in the support request.")
        End If

        report.Message = Sanitize(summary.ToString())
        Return report
    End Function

    ''' <summary>
    ''' Any failure here, including the native call, gives a fixed line so the report still builds.
    ''' </summary>
    Private Shared Function ProcessResourceSnapshot() As String
        Try
            Using currentProcess As Process = Process.GetCurrentProcess()
                ' Sizes use integer division by 1048576, so 1572864 private bytes shows as 1 MB.
                Return "Process resources: gdi=" & GetGuiResources(currentProcess.Handle, 0).ToString(CultureInfo.InvariantCulture) & ", user=" & GetGuiResources(currentProcess.Handle, 1).ToString(CultureInfo.InvariantCulture) & ", handles=" & currentProcess.HandleCount.ToString(CultureInfo.InvariantCulture) & ", private MB=" & (currentProcess.PrivateMemorySize64 \ 1048576).ToString(CultureInfo.InvariantCulture) & ", runtime MB=" & (GC.GetTotalMemory(False) \ 1048576).ToString(CultureInfo.InvariantCulture)
            End Using
        Catch
            Return "Process resources: unavailable"
        End Try
    End Function

    ''' <summary>
    ''' Breadth-first walk over the exception and its inner exceptions, collecting MySQL numbers,
    ''' socket codes and Win32 codes joined by " / "; it returns an empty string when none are
    ''' found.
    ''' </summary>
    Private Shared Function ExceptionCodes(failure As Exception) As String
        Dim details As New List(Of String)
        Dim pending As New Queue(Of Exception)
        Dim visited As New HashSet(Of Exception)
        pending.Enqueue(failure)

        ' The visited set stops loops from shared inner exceptions, and the 32 limit bounds very
        ' deep or wide trees.
        While pending.Count > 0 AndAlso visited.Count < 32
            Dim current = pending.Dequeue()
            If Not visited.Add(current) Then Continue While

            Dim mysqlFailure = TryCast(current, MySqlException)
            If mysqlFailure IsNot Nothing Then details.Add("MySQL number: " & mysqlFailure.Number.ToString(CultureInfo.InvariantCulture))

            Dim socketFailure = TryCast(current, SocketException)
            If socketFailure IsNot Nothing Then details.Add("Socket: " & socketFailure.NativeErrorCode.ToString(CultureInfo.InvariantCulture) & " (" & socketFailure.SocketErrorCode.ToString() & ")")

            Dim win32Failure = TryCast(current, Win32Exception)
            ' SocketException derives from Win32Exception, so this check stops a socket error from
            ' also printing as a Win32 line.
            If win32Failure IsNot Nothing AndAlso socketFailure Is Nothing Then details.Add("Win32: " & win32Failure.NativeErrorCode.ToString(CultureInfo.InvariantCulture))

            Dim aggregateFailure = TryCast(current, AggregateException)
            ' For an aggregate, every inner exception is queued; the single InnerException is
            ' skipped because it is one of them and would only repeat.
            If aggregateFailure IsNot Nothing Then
                For Each nested In aggregateFailure.InnerExceptions
                    pending.Enqueue(nested)
                Next
            ElseIf current.InnerException IsNot Nothing Then
                pending.Enqueue(current.InnerException)
            End If
        End While

        Return String.Join(" / ", details.ToArray())
    End Function

    ''' <summary>
    ''' Returns the first frame in this assembly, outside this class, that has a line number;
    ''' without file and line information in the trace it returns empty.
    ''' </summary>
    Private Shared Function FailureLocation(failure As Exception) As String
        Dim frames As StackFrame() = New StackTrace(failure, True).GetFrames()
        If frames Is Nothing Then Return String.Empty

        For Each frame In frames
            Dim method As MethodBase = frame.GetMethod()
            If method IsNot Nothing AndAlso method.DeclaringType IsNot Nothing AndAlso method.DeclaringType IsNot GetType(AppErrorDiagnostics) AndAlso method.DeclaringType.Assembly Is GetType(AppErrorDiagnostics).Assembly AndAlso frame.GetFileLineNumber() > 0 Then
                Return Location(method.Name, frame.GetFileName(), frame.GetFileLineNumber())
            End If
        Next

        Return String.Empty
    End Function

    Private Shared Function Location(member As String, file As String, line As Integer) As String
        Dim name = If(String.IsNullOrEmpty(file), "unknown file", Path.GetFileName(file))
        Return name & If(line > 0, ", line " & line.ToString(CultureInfo.InvariantCulture), String.Empty) & " (" & member & ")"
    End Function

    ''' <summary>
    ''' Rebuilds the connection string to report only the target and pool settings, for example
    ''' "db1:3306/shop, timeout=15s, pooling=True, max pool=100", never the credentials; a parse
    ''' failure gives a generic line.
    ''' </summary>
    Private Shared Function DescribeConnection(connection As MySqlConnection) As String
        Try
            Dim builder = New MySqlConnectionStringBuilder(connection.ConnectionString)
            Return "Database target: " & builder.Server & ":" & builder.Port.ToString(CultureInfo.InvariantCulture) & "/" & builder.Database & ", timeout=" & builder.ConnectionTimeout.ToString(CultureInfo.InvariantCulture) & "s, pooling=" & builder.Pooling.ToString() & ", max pool=" & builder.MaximumPoolSize.ToString(CultureInfo.InvariantCulture)
        Catch
            Return "Database target: configured MySQL endpoint"
        End Try
    End Function

    ''' <summary>
    ''' Sanitizes and turns CR and LF into spaces so each field stays on one line; a 450-character
    ''' value at a limit of 400 comes back as its first 400 characters plus "...".
    ''' </summary>
    Private Shared Function ShortText(value As String, maximum As Integer) As String
        Dim cleaned = Sanitize(If(value, String.Empty)).Replace(ControlChars.Cr, " "c).Replace(ControlChars.Lf, " "c)
        If cleaned.Length <= maximum Then Return cleaned
        Return cleaned.Substring(0, maximum) & "..."
    End Function

    ''' <summary>
    ''' Source paths are stripped first, then text longer than 131072 characters is cut, then
    ''' passwords are masked; if a regex times out, the whole value is replaced.
    ''' </summary>
    Friend Shared Function Sanitize(value As String) As String
        Try
            Dim result As String = RemoveSourcePaths(If(value, String.Empty))
            If result.Length > 131072 Then result = result.Substring(0, 131072) & Environment.NewLine & "[technical details trimmed]"
            ' "password=secret;" becomes "password=[redacted];"; the match stops at the next
            ' semicolon.
            Dim mysqlPassword As New Regex("(?i)(password\s*=\s*)([^;]*)", RegexOptions.None, TimeSpan.FromSeconds(1))
            result = mysqlPassword.Replace(result, "$1[redacted]")
            ' Also masks the YES or NO in messages such as "using password: YES".
            Dim userPassword As New Regex("(?i)(\busing password:\s*)(YES|NO)\b", RegexOptions.None, TimeSpan.FromSeconds(1))
            Return userPassword.Replace(result, "$1[redacted]")
        Catch
            Return "[technical details redacted]"
        End Try
    End Function

    ''' <summary>
    ''' A drive-letter path is reduced to its file name when it is followed by an optional ", line
    ''' N" and then "in", or by an apostrophe, so "C:\work\app\Report.vb'" becomes "Report.vb'"; a
    ''' third pattern does the same for Unix-style paths under the listed root folders.
    ''' </summary>
    Friend Shared Function RemoveSourcePaths(value As String) As String
        Dim result As String = Regex.Replace(If(value, String.Empty), "\b[A-Za-z]:\\(?:[^\\\r\n]+\\)+([^\\\r\n]+?\.[A-Za-z]{2,10})(?=(?:,\s*line\s+\d+)?\s+in\s)", "$1", RegexOptions.None, TimeSpan.FromSeconds(1))
        result = Regex.Replace(result, "\b[A-Za-z]:\\(?:[^\\\r\n]+\\)+([^\\\r\n]+?\.[A-Za-z]{2,10})(?=')", "$1", RegexOptions.None, TimeSpan.FromSeconds(1))
        Return Regex.Replace(result, "(?i)(?<![A-Za-z0-9_/])(?:/(?:Users|home|root|var|tmp|opt|usr|etc|mnt|media|private)/[^\r\n:<>|*?""]+)+/([^/\r\n:<>|*?""]+\.[A-Za-z]{2,10})\b", "$1", RegexOptions.None, TimeSpan.FromSeconds(1))
    End Function

    ''' <summary>
    ''' Scrubs source paths from the current log and its archives .1 to .4 once per path per run;
    ''' the path is recorded only after every file succeeds, so a failure means it is tried again on
    ''' the next write.
    ''' </summary>
    Private Shared Sub CleanExistingLogPaths(path As String)
        If CleanedLogPaths.Contains(path) Then Return

        Try
            For index = 0 To 4
                Dim candidate As String = path & If(index = 0, String.Empty, "." & index.ToString(CultureInfo.InvariantCulture))
                If Not File.Exists(candidate) Then Continue For

                Dim original As String = File.ReadAllText(candidate)
                Dim cleaned As String = RemoveSourcePaths(original)
                ' Files with no change are not rewritten.
                If String.Equals(original, cleaned, StringComparison.Ordinal) Then Continue For

                ' Writes to a uniquely named temporary file and swaps it in with File.Replace, so
                ' the log is never left half-written; the Finally removes the temporary file if
                ' the swap did not happen.
                Dim temporaryPath = candidate & "." & Guid.NewGuid().ToString("N") & ".tmp"
                Try
                    File.WriteAllText(temporaryPath, cleaned, New UTF8Encoding(False))
                    File.Replace(temporaryPath, candidate, Nothing)
                Finally
                    If File.Exists(temporaryPath) Then File.Delete(temporaryPath)
                End Try
            Next

            CleanedLogPaths.Add(path)
        Catch
            ' Cleanup must not interfere with writing a fresh diagnostic record.
        End Try
    End Sub

    ''' <summary>
    ''' Returns True and sets savedPath only after the append succeeds; any error gives False and an
    ''' empty path, and BuildReport then asks the user to quote the reference.
    ''' </summary>
    Private Shared Function WriteLog(reference As String, text As String, ByRef savedPath As String) As Boolean
        Try
            Dim directoryPath As String = LogDirectory
            Directory.CreateDirectory(directoryPath)
            Dim logPath As String = Path.Combine(directoryPath, LogFileName)
            CleanExistingLogPaths(logPath)

            ' Rotation happens before the append, so one entry can take the current file past the
            ' limit; the next write rotates it.
            If File.Exists(logPath) AndAlso New FileInfo(logPath).Length >= MaximumLogBytes Then
                ' Shifts archives up from the oldest: .3 goes to .4, replacing the old .4, then .2
                ' to .3 and .1 to .2, and finally the current file becomes .1, so at most four
                ' archives are kept.
                For index As Integer = 3 To 1 Step -1
                    Dim source As String = logPath & "." & index.ToString(CultureInfo.InvariantCulture)
                    Dim target As String = logPath & "." & (index + 1).ToString(CultureInfo.InvariantCulture)
                    If File.Exists(source) Then
                        If File.Exists(target) Then File.Delete(target)
                        File.Move(source, target)
                    End If
                Next

                Dim firstArchive As String = logPath & ".1"
                If File.Exists(firstArchive) Then File.Delete(firstArchive)
                File.Move(logPath, firstArchive)
            End If

            ' AppendAllText creates the file if it is missing; UTF8Encoding(False) writes no
            ' byte-order mark.
            File.AppendAllText(logPath, text, New UTF8Encoding(False))
            savedPath = logPath
            Return True
        Catch
            savedPath = String.Empty
            Return False
        End Try
    End Function
End Class
