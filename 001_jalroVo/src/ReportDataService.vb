Imports MySql.Data.MySqlClient
Imports CrystalDecisions.CrystalReports.Engine
''' <summary>
''' Builds Crystal Reports documents from MySQL data. Each Load method runs a fixed series of
''' queries on the connection C and fills each result into the shared DataSet ds as a named table.
''' It then writes ds, schema included, to an XML file and empties its rows. Next it loads a report
''' file, picked by str_ReportType from under AppConfig.SettingText57, into the caller's
''' ReportDocument and sets formula fields and the title text object. Several methods first read one
''' number with a data reader and splice it into a totals query; because cmd, sda, ds and dir are
''' instance fields, calls on one instance must not overlap. GetPaperKindByName stands apart and
''' maps a printer's paper name to its paper kind number.
''' </summary>
Public NotInheritable Class ReportDataService
    ''' <summary>
    ''' Replaced with a new command for every query, so it only ever holds the most recent one.
    ''' </summary>
    Dim cmd As New MySqlCommand
    ''' <summary>
    ''' One adapter serves every fill; its SelectCommand is reassigned just before each Fill call.
    ''' </summary>
    Dim sda As New MySqlDataAdapter
    ''' <summary>
    ''' Collects every table the Load methods fill. ds.Clear removes rows but keeps tables and
    ''' columns, so a table created by one method stays in the set, empty, and is also written into
    ''' the XML file of later calls on this instance.
    ''' </summary>
    Dim ds As New DataSet
    ''' <summary>
    ''' Set by each Load method to the folder it makes sure exists before any query runs.
    ''' </summary>
    Dim dir As System.IO.DirectoryInfo
#Region "Functions/Sub"
    ''' <summary>
    ''' Searches the named printer's paper sizes for an exact name match and returns the stored kind
    ''' number of the first match.
    ''' </summary>
    Function GetPaperKindByName(ByVal PrinterName As String, ByVal PaperName As String) As Integer

        Dim pd As New System.Drawing.Printing.PrintDocument()
        Dim nPaperKind As Integer = 0
        Dim cPaperName As String = ""
        ' Setting PrinterName makes PaperSizes list the sizes of that printer rather than of the
        ' default printer.
        pd.PrinterSettings.PrinterName = PrinterName 'Printer Name
        For i As Int32 = 0 To pd.PrinterSettings.PaperSizes.Count - 1
            cPaperName = PaperName
            ' The first size whose name equals PaperName wins, and the loop stops there.
            If pd.PrinterSettings.PaperSizes(i).PaperName = cPaperName Then
                ' Reads the non-public instance field named kind by reflection rather than through
                ' a public property. GetValue returns an Object that is converted to Integer. If
                ' no such field exists, GetField returns Nothing and the GetValue call throws
                ' NullReferenceException.
                nPaperKind = pd.PrinterSettings.PaperSizes(i).GetType().GetField("kind", Reflection.BindingFlags.Instance _
                                                                                Or Reflection.BindingFlags.NonPublic).GetValue(pd.PrinterSettings.PaperSizes(i))
                Exit For
            End If
        Next
        ' Stays 0 when nothing matched, including when the printer reports no paper sizes.
        Return nPaperKind

    End Function
    ''' <summary>
    ''' Fills items, a detail table, totals and two setup tables into ds. The totals query depends
    ''' on a number read from the detail query. The method then writes the XML file, loads one of
    ''' seven report files or a fallback, and sets five formula fields and the title.
    ''' </summary>
    Public Function LoadDetailedReport(ByVal C As MySqlConnection, ByVal str_Key As String, ByVal str_INo As String, ByVal str_Any As String, ByVal str_Value As String, ByVal str_ReportType As String, ByVal str_Title As String, ByVal str_Field As String, ByVal str_Table As String, ByVal str_Caption As String, ByRef ob_rptDoc As ReportDocument) As Boolean
        Dim oValue As Double
        ' DirectoryInfo captures Exists when it is built, and Create also makes any missing parent
        ' folders.
        dir = New System.IO.DirectoryInfo(CallerInspector.GetString(-599098208))
        If dir.Exists = False Then dir.Create()

        'For ITEMS
        cmd = New MySqlCommand(CallerInspector.GetString(-599098218) & SqlHelper.EscapeSqlValue(str_INo) & CallerInspector.GetString(-599098582) & SqlHelper.EscapeSqlValue(str_Any) & CallerInspector.GetString(-599098608), C)
        sda.SelectCommand = cmd
        sda.Fill(ds, CallerInspector.GetString(-599098624))

        Dim dredit As MySqlDataReader
        ' str_Field and str_Key are joined in as they are, so callers must pass text that is valid
        ' SQL at that point of the query.
        cmd = New MySqlCommand(CallerInspector.GetString(-599098369) & str_Field & CallerInspector.GetString(-599098866) & SqlHelper.EscapeSqlValue(str_INo) & CallerInspector.GetString(-599098638) & SqlHelper.EscapeSqlValue(str_Value) & CallerInspector.GetString(-599098662) & str_Key & CallerInspector.GetString(-599098582) & SqlHelper.EscapeSqlValue(str_Any) & CallerInspector.GetString(-599098608), C)
        ' Unlike Fill, which opens and recloses a closed connection itself, ExecuteReader needs C
        ' already open, so callers must open it before this method.
        dredit = cmd.ExecuteReader
        ' Each row overwrites oValue, so the last row's value is kept, and no rows leaves it at 0.
        ' A DBNull in that column throws InvalidCastException on the implicit conversion to
        ' Double.
        While dredit.Read
            oValue = dredit.Item(CallerInspector.GetString(-599099610))
        End While
        ' The reader must be closed first, because the MySQL connector allows one open reader per
        ' connection and the Fill below would fail otherwise.
        dredit.Close()
        ' The same command runs a second time through the adapter, so its rows also reach ds as a
        ' table.
        sda.SelectCommand = cmd
        sda.Fill(ds, CallerInspector.GetString(-599098688))

        'For TOTALS
        cmd = New MySqlCommand(CallerInspector.GetString(-599098690) & str_Table & CallerInspector.GetString(-599098708) & str_Table & CallerInspector.GetString(-599098727) & str_Table & CallerInspector.GetString(-599098743) & str_Table & CallerInspector.GetString(-599098745) & str_Table & CallerInspector.GetString(-599099019) & str_Table & CallerInspector.GetString(-599099038) & str_Table & CallerInspector.GetString(-599099053) & str_Table & CallerInspector.GetString(-599099072) & str_Table & CallerInspector.GetString(-599099076) & str_Table & CallerInspector.GetString(-599099091) & str_Table & CallerInspector.GetString(-599099108) & str_Table & CallerInspector.GetString(-599099126) & str_Table & CallerInspector.GetString(-599098885) & str_Table & CallerInspector.GetString(-599098901) & str_Table & CallerInspector.GetString(-599098906) & str_Table & CallerInspector.GetString(-599098923) & str_Table & CallerInspector.GetString(-599098937) & str_Table & CallerInspector.GetString(-599098954) & str_Table & CallerInspector.GetString(-599098998) & str_Table & CallerInspector.GetString(-599099329) & str_Table & CallerInspector.GetString(-599099371) & str_Table & CallerInspector.GetString(-599099143) & str_Table & CallerInspector.GetString(-599099160) & str_Table & CallerInspector.GetString(-599099215) & str_Table & CallerInspector.GetString(-599099259) & str_Table & CallerInspector.GetString(-599111835) & str_Table & CallerInspector.GetString(-599111852) & SqlHelper.EscapeSqlValue(str_INo) & CallerInspector.GetString(-599111870) & str_Table & CallerInspector.GetString(-599111887) & SqlHelper.EscapeSqlValue(str_Value) & CallerInspector.GetString(-599111870) & str_Table & CallerInspector.GetString(-599111902) & str_Key & CallerInspector.GetString(-599111870) & str_Table & CallerInspector.GetString(-599111915) & SqlHelper.EscapeSqlValue(str_Any) & CallerInspector.GetString(-599111932) & oValue.ToString(Globalization.CultureInfo.InvariantCulture), C)
        sda.SelectCommand = cmd
        sda.Fill(ds, CallerInspector.GetString(-599111691))

        'For COMPANY Setup
        cmd = New MySqlCommand(CallerInspector.GetString(-599111709), C)
        sda.SelectCommand = cmd
        sda.Fill(ds, CallerInspector.GetString(-599111729))
        cmd = New MySqlCommand(CallerInspector.GetString(-599111750), C)
        sda.SelectCommand = cmd
        sda.Fill(ds, CallerInspector.GetString(-599111800))

        ' WriteSchema stores column types with the rows so the file can be reread with the same
        ' structure. Every table in ds is written, including empty ones left by earlier calls.
        ds.WriteXml(CallerInspector.GetString(-599111802), XmlWriteMode.WriteSchema)
        ' Empties rows so the next call's Fill does not append to them. If any earlier step threw,
        ' this line is not reached and those rows are written along with the next call's data.
        ds.Clear()
        ' Only the report file differs between cases. Case Else loads the same file as the first
        ' case, so an unknown type gets that layout.
        Select Case str_ReportType
            Case CallerInspector.GetString(-599112099)
                ob_rptDoc.Load(AppConfig.SettingText57 & CallerInspector.GetString(-599112021))
            Case CallerInspector.GetString(-599112123)
                ob_rptDoc.Load(AppConfig.SettingText57 & CallerInspector.GetString(-599112055))
            Case CallerInspector.GetString(-599112149)
                ob_rptDoc.Load(AppConfig.SettingText57 & CallerInspector.GetString(-599112330))
            Case CallerInspector.GetString(-599112175)
                ob_rptDoc.Load(AppConfig.SettingText57 & CallerInspector.GetString(-599112361))
            Case CallerInspector.GetString(-599112185)
                ob_rptDoc.Load(AppConfig.SettingText57 & CallerInspector.GetString(-599112396))
            Case CallerInspector.GetString(-599111955)
                ob_rptDoc.Load(AppConfig.SettingText57 & CallerInspector.GetString(-599112427))
            Case CallerInspector.GetString(-599111987)
                ob_rptDoc.Load(AppConfig.SettingText57 & CallerInspector.GetString(-599112211))
            Case Else
                ob_rptDoc.Load(AppConfig.SettingText57 & CallerInspector.GetString(-599112021))
        End Select
        ' Formula fields are set after Load because Load replaces the report definition. Each
        ' value is enclosed by the same string on both sides, and every named field must exist in
        ' the loaded report.
        ob_rptDoc.DataDefinition.FormulaFields(CallerInspector.GetString(-599112253)).Text = CallerInspector.GetString(-599100291) & AppConfig.SettingText43 & CallerInspector.GetString(-599100291)
        ob_rptDoc.DataDefinition.FormulaFields(CallerInspector.GetString(-599112272)).Text = CallerInspector.GetString(-599100291) & AppConfig.SettingText41 & CallerInspector.GetString(-599100291)
        ob_rptDoc.DataDefinition.FormulaFields(CallerInspector.GetString(-599112296)).Text = CallerInspector.GetString(-599100291) & AppConfig.SettingText42 & CallerInspector.GetString(-599100291)
        ob_rptDoc.DataDefinition.FormulaFields(CallerInspector.GetString(-599112308)).Text = CallerInspector.GetString(-599100291) & str_Caption & CallerInspector.GetString(-599100291)
        ob_rptDoc.DataDefinition.FormulaFields(CallerInspector.GetString(-599112579)).Text = CallerInspector.GetString(-599100291) & AppConfig.SettingText46 & CallerInspector.GetString(-599100291)
        ' The named report object is cast to TextObject, so a report where that name is some other
        ' kind of object throws InvalidCastException.
        CType(ob_rptDoc.ReportDefinition.ReportObjects(CallerInspector.GetString(-599112607)), TextObject).Text = str_Title
        ' The method returns True whenever it returns at all; any failure surfaces as an exception
        ' instead.
        Return True
    End Function
    ''' <summary>
    ''' Runs the same sequence as LoadDetailedReport, but every query prefix is fixed, so no field
    ''' or table names are passed in. The read and totals tables, the XML file and the report files
    ''' differ, and no caption formula is set.
    ''' </summary>
    Public Function LoadSummaryReport(ByVal C As MySqlConnection, ByVal str_INo As String, ByVal str_Any As String, ByVal str_Value As String, ByVal str_ReportType As String, ByVal str_Title As String, ByRef ob_rptDoc As ReportDocument) As Boolean
        Dim oValue As Double
        dir = New System.IO.DirectoryInfo(CallerInspector.GetString(-599098208))
        If dir.Exists = False Then dir.Create()

        'For ITEMS
        cmd = New MySqlCommand(CallerInspector.GetString(-599112611) & SqlHelper.EscapeSqlValue(str_INo) & CallerInspector.GetString(-599098582) & SqlHelper.EscapeSqlValue(str_Any) & CallerInspector.GetString(-599098608), C)
        sda.SelectCommand = cmd
        sda.Fill(ds, CallerInspector.GetString(-599098624))

        Dim dredit As MySqlDataReader
        ' Only escaped values are joined into this query; the number it yields feeds the totals
        ' query below.
        cmd = New MySqlCommand(CallerInspector.GetString(-599112698) & SqlHelper.EscapeSqlValue(str_INo) & CallerInspector.GetString(-599098638) & SqlHelper.EscapeSqlValue(str_Value) & CallerInspector.GetString(-599112707) & SqlHelper.EscapeSqlValue(str_Any) & CallerInspector.GetString(-599098608), C)
        dredit = cmd.ExecuteReader
        While dredit.Read
            ' As in the other methods, the last row's value is kept and no rows leave 0.
            oValue = dredit.Item(CallerInspector.GetString(-599112747))
        End While
        dredit.Close()
        sda.SelectCommand = cmd
        ' The command that was just read is run again here to fill its table into ds.
        sda.Fill(ds, CallerInspector.GetString(-599112766))

        'For TOTALS
        cmd = New MySqlCommand(CallerInspector.GetString(-599112777) & SqlHelper.EscapeSqlValue(str_INo) & CallerInspector.GetString(-599113447) & SqlHelper.EscapeSqlValue(str_Value) & CallerInspector.GetString(-599113220) & SqlHelper.EscapeSqlValue(str_Any) & CallerInspector.GetString(-599111932) & oValue.ToString(Globalization.CultureInfo.InvariantCulture), C)
        sda.SelectCommand = cmd
        sda.Fill(ds, CallerInspector.GetString(-599113282))

        'For COMPANY Setup
        cmd = New MySqlCommand(CallerInspector.GetString(-599111709), C)
        sda.SelectCommand = cmd
        sda.Fill(ds, CallerInspector.GetString(-599111729))
        cmd = New MySqlCommand(CallerInspector.GetString(-599111750), C)
        sda.SelectCommand = cmd
        sda.Fill(ds, CallerInspector.GetString(-599111800))

        ' Writes to a file path of its own, separate from the other methods' XML files.
        ds.WriteXml(CallerInspector.GetString(-599113309), XmlWriteMode.WriteSchema)
        ds.Clear()
        ' The four cases use the same key values as four of LoadDetailedReport's cases; anything
        ' else falls back to the first file.
        Select Case str_ReportType
            Case CallerInspector.GetString(-599112099)
                ob_rptDoc.Load(AppConfig.SettingText57 & CallerInspector.GetString(-599113607))
            Case CallerInspector.GetString(-599112123)
                ob_rptDoc.Load(AppConfig.SettingText57 & CallerInspector.GetString(-599113626))
            Case CallerInspector.GetString(-599112175)
                ob_rptDoc.Load(AppConfig.SettingText57 & CallerInspector.GetString(-599113658))
            Case CallerInspector.GetString(-599112185)
                ob_rptDoc.Load(AppConfig.SettingText57 & CallerInspector.GetString(-599113690))
            Case Else
                ob_rptDoc.Load(AppConfig.SettingText57 & CallerInspector.GetString(-599113607))
        End Select
        ' Three of LoadDetailedReport's formula fields are set here, with the same settings; the
        ' two others are left as they are in the loaded report.
        ob_rptDoc.DataDefinition.FormulaFields(CallerInspector.GetString(-599112253)).Text = CallerInspector.GetString(-599100291) & AppConfig.SettingText43 & CallerInspector.GetString(-599100291)
        ob_rptDoc.DataDefinition.FormulaFields(CallerInspector.GetString(-599112296)).Text = CallerInspector.GetString(-599100291) & AppConfig.SettingText42 & CallerInspector.GetString(-599100291)
        ob_rptDoc.DataDefinition.FormulaFields(CallerInspector.GetString(-599112579)).Text = CallerInspector.GetString(-599100291) & AppConfig.SettingText46 & CallerInspector.GetString(-599100291)
        CType(ob_rptDoc.ReportDefinition.ReportObjects(CallerInspector.GetString(-599112607)), TextObject).Text = str_Title
        Return True
    End Function
    ''' <summary>
    ''' Mirrors LoadSummaryReport step for step with its own read and totals queries, table names,
    ''' XML file and report files. The items query is the same one LoadSummaryReport uses.
    ''' </summary>
    Public Function LoadAlternateSummaryReport(ByVal C As MySqlConnection, ByVal str_INo As String, ByVal str_Any As String, ByVal str_Value As String, ByVal str_ReportType As String, ByVal str_Title As String, ByRef ob_rptDoc As ReportDocument) As Boolean
        Dim oValue As Double
        dir = New System.IO.DirectoryInfo(CallerInspector.GetString(-599098208))
        If dir.Exists = False Then dir.Create()

        'For ITEMS
        cmd = New MySqlCommand(CallerInspector.GetString(-599112611) & SqlHelper.EscapeSqlValue(str_INo) & CallerInspector.GetString(-599098582) & SqlHelper.EscapeSqlValue(str_Any) & CallerInspector.GetString(-599098608), C)
        sda.SelectCommand = cmd
        sda.Fill(ds, CallerInspector.GetString(-599098624))

        Dim dredit As MySqlDataReader
        ' Only the fixed fragments differ from LoadSummaryReport's read query; the parameters go
        ' in at the same places.
        cmd = New MySqlCommand(CallerInspector.GetString(-599113722) & SqlHelper.EscapeSqlValue(str_INo) & CallerInspector.GetString(-599098638) & SqlHelper.EscapeSqlValue(str_Value) & CallerInspector.GetString(-599109640) & SqlHelper.EscapeSqlValue(str_Any) & CallerInspector.GetString(-599098608), C)
        dredit = cmd.ExecuteReader
        While dredit.Read
            ' Reads its own column name, and the last row wins as elsewhere.
            oValue = dredit.Item(CallerInspector.GetString(-599109680))
        End While
        dredit.Close()
        sda.SelectCommand = cmd
        sda.Fill(ds, CallerInspector.GetString(-599109695))

        'For TOTALS
        cmd = New MySqlCommand(CallerInspector.GetString(-599109711) & SqlHelper.EscapeSqlValue(str_INo) & CallerInspector.GetString(-599110357) & SqlHelper.EscapeSqlValue(str_Value) & CallerInspector.GetString(-599110387) & SqlHelper.EscapeSqlValue(str_Any) & CallerInspector.GetString(-599111932) & oValue.ToString(Globalization.CultureInfo.InvariantCulture), C)
        sda.SelectCommand = cmd
        sda.Fill(ds, CallerInspector.GetString(-599110199))

        'For COMPANY Setup
        cmd = New MySqlCommand(CallerInspector.GetString(-599111709), C)
        sda.SelectCommand = cmd
        sda.Fill(ds, CallerInspector.GetString(-599111729))
        cmd = New MySqlCommand(CallerInspector.GetString(-599111750), C)
        sda.SelectCommand = cmd
        sda.Fill(ds, CallerInspector.GetString(-599111800))

        ' Its own XML path, so running this method does not overwrite the summary method's file.
        ds.WriteXml(CallerInspector.GetString(-599110215), XmlWriteMode.WriteSchema)
        ds.Clear()
        ' The case keys match LoadSummaryReport's, but they select this method's own report files;
        ' an unmatched type falls back to the first one.
        Select Case str_ReportType
            Case CallerInspector.GetString(-599112099)
                ob_rptDoc.Load(AppConfig.SettingText57 & CallerInspector.GetString(-599110246))
            Case CallerInspector.GetString(-599112123)
                ob_rptDoc.Load(AppConfig.SettingText57 & CallerInspector.GetString(-599110266))
            Case CallerInspector.GetString(-599112175)
                ob_rptDoc.Load(AppConfig.SettingText57 & CallerInspector.GetString(-599110555))
            Case CallerInspector.GetString(-599112185)
                ob_rptDoc.Load(AppConfig.SettingText57 & CallerInspector.GetString(-599110592))
            Case Else
                ob_rptDoc.Load(AppConfig.SettingText57 & CallerInspector.GetString(-599110246))
        End Select
        ' Sets the same three formula fields with the same settings as LoadSummaryReport.
        ob_rptDoc.DataDefinition.FormulaFields(CallerInspector.GetString(-599112253)).Text = CallerInspector.GetString(-599100291) & AppConfig.SettingText43 & CallerInspector.GetString(-599100291)
        ob_rptDoc.DataDefinition.FormulaFields(CallerInspector.GetString(-599112296)).Text = CallerInspector.GetString(-599100291) & AppConfig.SettingText42 & CallerInspector.GetString(-599100291)
        ob_rptDoc.DataDefinition.FormulaFields(CallerInspector.GetString(-599112579)).Text = CallerInspector.GetString(-599100291) & AppConfig.SettingText46 & CallerInspector.GetString(-599100291)
        CType(ob_rptDoc.ReportDefinition.ReportObjects(CallerInspector.GetString(-599112607)), TextObject).Text = str_Title
        Return True
    End Function
    ''' <summary>
    ''' Fills only the items table, one detail table and the first setup table. There is no reader
    ''' and no totals step, so no number is spliced in.
    ''' </summary>
    Public Function LoadBasicReport(ByVal C As MySqlConnection, ByVal str_Key As String, ByVal str_INo As String, ByVal str_Any As String, ByVal str_Value As String, ByVal str_ReportType As String, ByVal str_Title As String, ByRef ob_rptDoc As ReportDocument) As Boolean
        dir = New System.IO.DirectoryInfo(CallerInspector.GetString(-599098208))
        If dir.Exists = False Then dir.Create()

        'For ITEMS
        cmd = New MySqlCommand(CallerInspector.GetString(-599110609) & SqlHelper.EscapeSqlValue(str_INo) & CallerInspector.GetString(-599098582) & SqlHelper.EscapeSqlValue(str_Any) & CallerInspector.GetString(-599098608), C)
        sda.SelectCommand = cmd
        sda.Fill(ds, CallerInspector.GetString(-599098624))
        ' str_Key is joined in as it is, while the two values are escaped.
        cmd = New MySqlCommand(CallerInspector.GetString(-599110798) & SqlHelper.EscapeSqlValue(str_INo) & CallerInspector.GetString(-599098638) & SqlHelper.EscapeSqlValue(str_Value) & CallerInspector.GetString(-599098662) & str_Key & CallerInspector.GetString(-599098582) & SqlHelper.EscapeSqlValue(str_Any) & CallerInspector.GetString(-599100291), C)
        sda.SelectCommand = cmd
        sda.Fill(ds, CallerInspector.GetString(-599110902))

        'For COMPANY Setup
        cmd = New MySqlCommand(CallerInspector.GetString(-599111709), C)
        sda.SelectCommand = cmd
        sda.Fill(ds, CallerInspector.GetString(-599111729))

        ' Every table in ds is written here, including empty ones other methods left on this
        ' instance.
        ds.WriteXml(CallerInspector.GetString(-599110664), XmlWriteMode.WriteSchema)
        ds.Clear()
        ' Both branches load the same file, so str_ReportType does not change which report is
        ' used.
        Select Case str_ReportType
            Case CallerInspector.GetString(-599112099)
                ob_rptDoc.Load(AppConfig.SettingText57 & CallerInspector.GetString(-599110689))
            Case Else
                ob_rptDoc.Load(AppConfig.SettingText57 & CallerInspector.GetString(-599110689))
        End Select
        ' Only the title text object is set; this report gets no formula fields from here.
        CType(ob_rptDoc.ReportDefinition.ReportObjects(CallerInspector.GetString(-599112607)), TextObject).Text = str_Title
        Return True
    End Function
    ''' <summary>
    ''' Follows LoadDetailedReport but picks the read query's prefix by str_Field and the totals
    ''' query's fragments by str_Table. Both choices fill fixed table names, so the report sees one
    ''' table for each step.
    ''' </summary>
    Public Function LoadExtendedReport(ByVal C As MySqlConnection, ByVal str_Key As String, ByVal str_INo As String, ByVal str_Any As String, ByVal str_Value As String, ByVal str_ReportType As String, ByVal str_Title As String, ByVal str_Field As String, ByVal str_Table As String, ByVal str_Caption As String, ByRef ob_rptDoc As ReportDocument) As Boolean
        dir = New System.IO.DirectoryInfo(CallerInspector.GetString(-599098208))
        If dir.Exists = False Then dir.Create()

        'For ITEMS
        cmd = New MySqlCommand(CallerInspector.GetString(-599098218) & SqlHelper.EscapeSqlValue(str_INo) & CallerInspector.GetString(-599098582) & SqlHelper.EscapeSqlValue(str_Any) & CallerInspector.GetString(-599098608), C)
        sda.SelectCommand = cmd
        sda.Fill(ds, CallerInspector.GetString(-599098624))

        Dim dredit As MySqlDataReader
        ' One specific str_Field value gets its own prefix; every other value uses the general
        ' prefix. The fragments after the prefix are the same in both branches.
        Select Case str_Field
            Case CallerInspector.GetString(-599110723)
                cmd = New MySqlCommand(CallerInspector.GetString(-599110738) & str_Field & CallerInspector.GetString(-599098866) & SqlHelper.EscapeSqlValue(str_INo) & CallerInspector.GetString(-599098638) & SqlHelper.EscapeSqlValue(str_Value) & CallerInspector.GetString(-599098662) & str_Key & CallerInspector.GetString(-599098582) & SqlHelper.EscapeSqlValue(str_Any) & CallerInspector.GetString(-599098608), C)
            Case Else
                cmd = New MySqlCommand(CallerInspector.GetString(-599111165) & str_Field & CallerInspector.GetString(-599098866) & SqlHelper.EscapeSqlValue(str_INo) & CallerInspector.GetString(-599098638) & SqlHelper.EscapeSqlValue(str_Value) & CallerInspector.GetString(-599098662) & str_Key & CallerInspector.GetString(-599098582) & SqlHelper.EscapeSqlValue(str_Any) & CallerInspector.GetString(-599098608), C)
        End Select
        ' Needs C open, as in LoadDetailedReport, because ExecuteReader does not open the
        ' connection itself.
        dredit = cmd.ExecuteReader
        Dim oValue As Double
        ' The last row's value is kept; no rows leave oValue at 0, which then goes into the totals
        ' text.
        While dredit.Read
            oValue = dredit.Item(CallerInspector.GetString(-599099610))
        End While
        dredit.Close()
        ' The chosen command runs again through the adapter so its rows land in ds.
        sda.SelectCommand = cmd
        sda.Fill(ds, CallerInspector.GetString(-599111320))

        'For TOTALS
        Select Case str_Table
            Case CallerInspector.GetString(-599111334)
                ' For this one str_Table value, a different set of fragments builds the totals
                ' query, again ending with the read number in invariant form.
                cmd = New MySqlCommand(CallerInspector.GetString(-599098690) & str_Table & CallerInspector.GetString(-599098708) & str_Table & CallerInspector.GetString(-599098727) & str_Table & CallerInspector.GetString(-599098743) & str_Table & CallerInspector.GetString(-599098745) & str_Table & CallerInspector.GetString(-599099019) & str_Table & CallerInspector.GetString(-599099038) & str_Table & CallerInspector.GetString(-599099053) & str_Table & CallerInspector.GetString(-599111345) & str_Table & CallerInspector.GetString(-599098923) & str_Table & CallerInspector.GetString(-599111371) & str_Table & CallerInspector.GetString(-599111403) & str_Table & CallerInspector.GetString(-599111237) & str_Table & CallerInspector.GetString(-599099215) & str_Table & CallerInspector.GetString(-599099259) & str_Table & CallerInspector.GetString(-599111835) & str_Table & CallerInspector.GetString(-599111852) & SqlHelper.EscapeSqlValue(str_INo) & CallerInspector.GetString(-599111870) & str_Table & CallerInspector.GetString(-599111887) & SqlHelper.EscapeSqlValue(str_Value) & CallerInspector.GetString(-599111870) & str_Table & CallerInspector.GetString(-599111902) & str_Key & CallerInspector.GetString(-599111870) & str_Table & CallerInspector.GetString(-599111915) & SqlHelper.EscapeSqlValue(str_Any) & CallerInspector.GetString(-599111870) & str_Table & CallerInspector.GetString(-599111571) & oValue.ToString(Globalization.CultureInfo.InvariantCulture), C)
                sda.SelectCommand = cmd
                sda.Fill(ds, CallerInspector.GetString(-599111593))
            Case Else
                ' Every other table name uses the general fragment set; it fills the same table
                ' name as the branch above.
                cmd = New MySqlCommand(CallerInspector.GetString(-599098690) & str_Table & CallerInspector.GetString(-599098708) & str_Table & CallerInspector.GetString(-599098727) & str_Table & CallerInspector.GetString(-599098743) & str_Table & CallerInspector.GetString(-599098745) & str_Table & CallerInspector.GetString(-599099019) & str_Table & CallerInspector.GetString(-599099038) & str_Table & CallerInspector.GetString(-599099053) & str_Table & CallerInspector.GetString(-599099072) & str_Table & CallerInspector.GetString(-599098923) & str_Table & CallerInspector.GetString(-599111371) & str_Table & CallerInspector.GetString(-599098998) & str_Table & CallerInspector.GetString(-599111623) & str_Table & CallerInspector.GetString(-599099215) & str_Table & CallerInspector.GetString(-599099259) & str_Table & CallerInspector.GetString(-599111835) & str_Table & CallerInspector.GetString(-599111852) & SqlHelper.EscapeSqlValue(str_INo) & CallerInspector.GetString(-599111870) & str_Table & CallerInspector.GetString(-599111887) & SqlHelper.EscapeSqlValue(str_Value) & CallerInspector.GetString(-599111870) & str_Table & CallerInspector.GetString(-599111902) & str_Key & CallerInspector.GetString(-599111870) & str_Table & CallerInspector.GetString(-599111915) & SqlHelper.EscapeSqlValue(str_Any) & CallerInspector.GetString(-599111870) & str_Table & CallerInspector.GetString(-599111434) & oValue.ToString(Globalization.CultureInfo.InvariantCulture), C)
                sda.SelectCommand = cmd
                sda.Fill(ds, CallerInspector.GetString(-599111593))
        End Select

        'For COMPANY Setup
        cmd = New MySqlCommand(CallerInspector.GetString(-599111709), C)
        sda.SelectCommand = cmd
        sda.Fill(ds, CallerInspector.GetString(-599111729))
        cmd = New MySqlCommand(CallerInspector.GetString(-599111750), C)
        sda.SelectCommand = cmd
        sda.Fill(ds, CallerInspector.GetString(-599111800))

        ' Writes to this method's own XML path before clearing the rows.
        ds.WriteXml(CallerInspector.GetString(-599111457), XmlWriteMode.WriteSchema)
        ds.Clear()
        ' Only the key that also picks LoadDetailedReport's sixth file selects a distinct file
        ' here; every other type loads the fallback.
        Select Case str_ReportType
            Case CallerInspector.GetString(-599111955)
                ob_rptDoc.Load(AppConfig.SettingText57 & CallerInspector.GetString(-599111510))
            Case Else
                ob_rptDoc.Load(AppConfig.SettingText57 & CallerInspector.GetString(-599107719))
        End Select
        ' Formula values are set after Load, and the caption goes into a formula field with a
        ' different name from LoadDetailedReport's caption field.
        ob_rptDoc.DataDefinition.FormulaFields(CallerInspector.GetString(-599112296)).Text = CallerInspector.GetString(-599100291) & AppConfig.SettingText42 & CallerInspector.GetString(-599100291)
        ob_rptDoc.DataDefinition.FormulaFields(CallerInspector.GetString(-599107745)).Text = CallerInspector.GetString(-599100291) & str_Caption & CallerInspector.GetString(-599100291)
        ob_rptDoc.DataDefinition.FormulaFields(CallerInspector.GetString(-599112579)).Text = CallerInspector.GetString(-599100291) & AppConfig.SettingText46 & CallerInspector.GetString(-599100291)
        CType(ob_rptDoc.ReportDefinition.ReportObjects(CallerInspector.GetString(-599112607)), TextObject).Text = str_Title
        Return True
    End Function
    ''' <summary>
    ''' Like LoadDetailedReport without the reader and totals steps: items, a detail table and both
    ''' setup tables are filled, then one fixed report file is loaded.
    ''' </summary>
    Public Function LoadSimpleReport(ByVal C As MySqlConnection, ByVal str_Key As String, ByVal str_INo As String, ByVal str_Any As String, ByVal str_Value As String, ByVal str_ReportType As String, ByVal str_Title As String, ByVal str_Field As String, ByVal str_Table As String, ByVal str_Caption As String, ByRef ob_rptDoc As ReportDocument) As Boolean
        dir = New System.IO.DirectoryInfo(CallerInspector.GetString(-599098208))
        If dir.Exists = False Then dir.Create()

        'For ITEMS
        cmd = New MySqlCommand(CallerInspector.GetString(-599098218) & SqlHelper.EscapeSqlValue(str_INo) & CallerInspector.GetString(-599098582) & SqlHelper.EscapeSqlValue(str_Any) & CallerInspector.GetString(-599098608), C)
        sda.SelectCommand = cmd
        sda.Fill(ds, CallerInspector.GetString(-599098624))
        ' str_Field and str_Key are joined in as they are; the detail rows fill ds directly
        ' without any number being read first.
        cmd = New MySqlCommand(CallerInspector.GetString(-599107768) & str_Field & CallerInspector.GetString(-599098866) & SqlHelper.EscapeSqlValue(str_INo) & CallerInspector.GetString(-599098638) & SqlHelper.EscapeSqlValue(str_Value) & CallerInspector.GetString(-599098662) & str_Key & CallerInspector.GetString(-599098582) & SqlHelper.EscapeSqlValue(str_Any) & CallerInspector.GetString(-599098608), C)
        sda.SelectCommand = cmd
        sda.Fill(ds, CallerInspector.GetString(-599098688))

        'For COMPANY Setup
        cmd = New MySqlCommand(CallerInspector.GetString(-599111709), C)
        sda.SelectCommand = cmd
        sda.Fill(ds, CallerInspector.GetString(-599111729))
        cmd = New MySqlCommand(CallerInspector.GetString(-599111750), C)
        sda.SelectCommand = cmd
        sda.Fill(ds, CallerInspector.GetString(-599111800))

        ' Writes to its own XML path; every table in ds goes into the file.
        ds.WriteXml(CallerInspector.GetString(-599108000), XmlWriteMode.WriteSchema)
        ds.Clear()
        ' Both branches load the same file, so str_ReportType does not change which report is
        ' used.
        Select Case str_ReportType
            Case CallerInspector.GetString(-599112099)
                ob_rptDoc.Load(AppConfig.SettingText57 & CallerInspector.GetString(-599108035))
            Case Else
                ob_rptDoc.Load(AppConfig.SettingText57 & CallerInspector.GetString(-599108035))
        End Select
        ' Sets two of LoadDetailedReport's formula fields, again after Load, using the same
        ' enclosing string.
        ob_rptDoc.DataDefinition.FormulaFields(CallerInspector.GetString(-599112272)).Text = CallerInspector.GetString(-599100291) & AppConfig.SettingText41 & CallerInspector.GetString(-599100291)
        ob_rptDoc.DataDefinition.FormulaFields(CallerInspector.GetString(-599112296)).Text = CallerInspector.GetString(-599100291) & AppConfig.SettingText42 & CallerInspector.GetString(-599100291)
        ' The title text comes from AppConfig.SettingText49 instead of from a parameter.
        CType(ob_rptDoc.ReportDefinition.ReportObjects(CallerInspector.GetString(-599112607)), TextObject).Text = AppConfig.SettingText49
        Return True
    End Function
#End Region
End Class
