''' <summary>
''' Settings of the sales/journal family: loaded at start-up (MainForm2, PinEntryForm2) and read everywhere.
''' </summary>
Public Module AppConfig
    ''' <summary>
    ''' Both start as Nothing and hold whatever is assigned later; as module fields they are shared
    ''' by every form, so one assignment serves all readers.
    ''' </summary>
    Public ConnectionString, ConnectionString2 As String
    ''' <summary>
    ''' Every SettingText field starts as Nothing, not an empty string; a comparison with = treats
    ''' Nothing as equal to an empty string, but calling a method such as Trim on it throws.
    ''' </summary>
    Public SettingText01, SettingText02, SettingText03, SettingText04, SettingText05, SettingText06, SettingText07, SettingText08 As String
    Public SettingText09, SettingText10, SettingText11, SettingText12, SettingText13, SettingText14, SettingText15, SettingText16 As String
    Public SettingText17, SettingText18, SettingText19, SettingText20, SettingText21, SettingText22, SettingText23, SettingText25 As String
    Public SettingText26, SettingText27, SettingText28, SettingText29, SettingText30, SettingText31, SettingText32, SettingText33 As String
    Public SettingText34, SettingText35, SettingText36, SettingText37, SettingText38, SettingText39, SettingText40, SettingText41 As String
    Public SettingText42, SettingText43, SettingText44, SettingText45, SettingText46, SettingText47, SettingText48, SettingText49 As String
    Public SettingText50, SettingText53, SettingText56, SettingText57, SettingText58, SettingText59, SettingText60, SettingText61 As String
    Public SettingText62, SettingText63, SettingText64, SettingText65, SettingText66 As String
    ''' <summary>
    ''' Unassigned, these read 0, which a reader cannot tell apart from a loaded 0.
    ''' </summary>
    Public SettingNumber01, SettingNumber02, SettingNumber03, SettingNumber04, SettingNumber05, SettingNumber06 As Integer
    ''' <summary>
    ''' A Byte holds only 0 to 255, so converting a larger value into one throws OverflowException
    ''' under Visual Basic's default overflow checks.
    ''' </summary>
    Public SettingByte01, SettingByte02, SettingByte03, SettingByte04, SettingByte05 As Byte
    ''' <summary>
    ''' Date is a value type, so until assigned both hold Date.MinValue rather than Nothing.
    ''' </summary>
    Public SettingDate01, SettingDate02 As Date
    Public SettingRatio01, SettingRatio02 As Double
    ''' <summary>
    ''' Single keeps about seven significant digits, so a factor parsed from text may not come back
    ''' exactly.
    ''' </summary>
    Public SettingFactor01 As Single
    ''' <summary>
    ''' False until set, so a flag that is never loaded acts as switched off.
    ''' </summary>
    Public SettingFlag01, SettingFlag02 As Boolean
    ''' <summary>The form activated last (each form sets it in its Activated handler).</summary>
    Public CurrentUser, ParentForm As Form
    ' The values of these texts, formats, column names and codes are hidden in the given code; they stay empty.
    Public ReadOnly AmountFormat As String = "", BalanceColumn As String = "", CheckItemsSource As String = "", ddc As String = "", ddh As String = ""
    ''' <summary>
    ''' ReadOnly module fields can be assigned only by these initialisers, so every reader sees the
    ''' same value for the whole run and no loading step can change them.
    ''' </summary>
    Public ReadOnly dfs As String = "", dhm As String = "", dhn As String = "", dhs As String = "", dhx As String = "", dhy As String = "", DiscountLabel As String = ""
    Public ReadOnly doc As String = "", dod As String = "", dog As String = "", doh As String = "", ErrorContext As String = "", ErrorModule As String = ""
    Public ReadOnly ErrorTitle As String = "", FormulaQuote As String = "", GroupPaymentsHeader As String = "", GroupReceiptReportName As String = ""
    Public ReadOnly ItemReportPrefix As String = "", LineType1 As String = "", LineType2 As String = "", LineType3 As String = "", LineType4 As String = ""
    Public ReadOnly ne As String = "", ni44 As String = "", ni60 As String = "", nj00 As String = "", NoneText As String = "", OffsetLabel As String = ""
    Public ReadOnly OriginalCopyText As String = "", PaymentLabel2 As String = "", PaymentLabel3 As String = "", PaymentLabel4 As String = ""
    Public ReadOnly PaymentName1 As String = "", PaymentName2 As String = "", PaymentName3 As String = "", PaymentName4 As String = "", PaymentsFormulaField As String = ""
    Public ReadOnly PriceRuleColumn As String = "", PrintAskPrefix As String = "", PrintAskSuffix As String = "", PrintAskTitle As String = ""
    Public ReadOnly PrintInvoiceSource As String = "", PrintModeAsk As String = "", PrintModeAuto As String = "", PrintModeChoose As String = ""
    Public ReadOnly PrintReceiptSource As String = "", ReceiptPaymentsHeader As String = "", ReceiptReportName As String = "", RemovedColumn As String = ""
    Public ReadOnly ReportArgument1 As String = "", ReportArgument2 As String = "", ReportPrefix As String = "", ReprintQuestion As String = ""
    Public ReadOnly ReprintTitle As String = "", TemplatePrefix As String = "", TypeColumn As String = "", UnitPriceColumn As String = "", YesText As String = ""

    ''' <summary>Stands for the Windows call of the same name: no default printer can be set here, so it answers whether the printer exists.</summary>
    Public Function SetDefaultPrinterA(ByVal printerName As String) As Boolean
        ' InstalledPrinters is a non-generic StringCollection, so Cast(Of String) is needed before
        ' LINQ's Contains; the match is exact and case-sensitive, so a name differing only in case
        ' returns False, and no printer setting is changed.
        Return Drawing.Printing.PrinterSettings.InstalledPrinters.Cast(Of String).Contains(printerName)
    End Function
End Module
