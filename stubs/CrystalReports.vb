' Stand-in for Crystal Reports (CrystalDecisions.CrystalReports.Engine and CrystalDecisions.Shared), a report renderer
' no registry here serves. No layout is rendered: Load needs the .rpt file to be there (a missing one throws, as the
' renderer does), and a report keeps what the code sets on it (formula fields, text objects, title, printer). Printing
' writes that as plain text to the printer stand-in (RawPrinterHelper), once per copy; Export writes it to the disk file.
Namespace CrystalDecisions.CrystalReports.Engine
    Public Class ReportDocument
        Inherits ComponentModel.Component
        Public FileName As String
        Public DataDefinition As New DataDefinition
        Public ReportDefinition As New ReportDefinition
        Public ReadOnly PrintOptions As New PrintOptions
        Public SummaryInfo As New SummaryInfo
        Public Sub Load(path As String)
            If Not IO.File.Exists(path) Then Throw New FileNotFoundException("Load report failed: " & path, path)
            Close()
            FileName = path
        End Sub
        Public Sub Close()
            FileName = Nothing : DataDefinition = New DataDefinition : ReportDefinition = New ReportDefinition : SummaryInfo = New SummaryInfo
        End Sub
        Public Overrides Function ToString() As String
            Dim s As String = "REPORT " & IO.Path.GetFileName(FileName) & vbLf
            If SummaryInfo.ReportTitle <> "" Then s &= "TITLE " & SummaryInfo.ReportTitle & vbLf
            For Each f In DataDefinition.FormulaFields
                s &= f.Key & " = " & f.Value.Text & vbLf
            Next
            For Each o In ReportDefinition.ReportObjects
                s &= o.Key & ":" & vbLf & o.Value.Text & vbLf
            Next
            Return s
        End Function
        Public Sub PrintToPrinter(copies As Integer, collated As Boolean, startPage As Integer, endPage As Integer)
            For i As Integer = 1 To Math.Max(copies, 1)
                Global.RawPrinterHelper.SendStringToPrinter(PrintOptions.PrinterName, ToString())
            Next
        End Sub
        Public Sub Export(options As CrystalDecisions.Shared.ExportOptions)
            IO.File.WriteAllText(options.ExportDestinationOptions.DiskFileName, "FORMAT " & options.ExportFormatType.ToString() & vbLf & ToString())
        End Sub
    End Class
    ''' <summary>Named parts of a report, made on first use.</summary>
    Public Class NamedItems(Of T As New)
        Inherits Dictionary(Of String, T)
        Default Public Overloads ReadOnly Property Item(name As String) As T
            Get
                If Not ContainsKey(name) Then Add(name, New T)
                Return MyBase.Item(name)
            End Get
        End Property
    End Class
    Public Class FormulaFieldDefinition
        Public Text As String
    End Class
    Public Class DataDefinition
        Public ReadOnly FormulaFields As New NamedItems(Of FormulaFieldDefinition)
    End Class
    Public Class TextObject
        Public Text As String
    End Class
    Public Class ReportDefinition
        Public ReadOnly ReportObjects As New NamedItems(Of TextObject)
    End Class
    Public Class PrintOptions
        Public PrinterName As String
        Public PaperSize As CrystalDecisions.Shared.PaperSize
    End Class
    Public Class SummaryInfo
        Public ReportTitle As String
    End Class
End Namespace
Namespace CrystalDecisions.Shared
    ''' <summary>Holds a printer paper kind number (System.Drawing.Printing.PaperKind); 0 is the printer's own.</summary>
    Public Enum PaperSize
        DefaultPaperSize
    End Enum
    Public Enum ExportDestinationType
        NoDestination
        DiskFile
    End Enum
    Public Enum ExportFormatType
        NoFormat
        PortableDocFormat
        Excel
    End Enum
    Public Class DiskFileDestinationOptions
        Public DiskFileName As String
    End Class
    Public Class PdfRtfWordFormatOptions
        Public UsePageRange As Boolean
    End Class
    Public Class ExcelFormatOptions
        Public UsePageRange As Boolean
    End Class
    Public Class ExportOptions
        Public ExportDestinationType As ExportDestinationType
        Public ExportFormatType As ExportFormatType
        Public ExportDestinationOptions As Object
        Public ExportFormatOptions As Object
        Public Shared Function CreatePdfFormatOptions() As PdfRtfWordFormatOptions
            Return New PdfRtfWordFormatOptions
        End Function
        Public Shared Function CreateExcelFormatOptions() As ExcelFormatOptions
            Return New ExcelFormatOptions
        End Function
    End Class
End Namespace
