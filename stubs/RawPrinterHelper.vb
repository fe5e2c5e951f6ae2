''' <summary>
''' Stands for the Windows raw printer spooler (winspool OpenPrinter/WritePrinter): what would be
''' sent to a printer is appended to the file "printer-output/&lt;printer name&gt;.txt" in the program's
''' folder, or to "&lt;printer name&gt;.txt" in the folder the JALROVO_PRINTER_DIR variable names.
''' </summary>
Public Class RawPrinterHelper

    Public Shared Function SendStringToPrinter(ByVal szPrinterName As String, ByVal szString As String) As Boolean
        Dim sDir As String = Environment.GetEnvironmentVariable("JALROVO_PRINTER_DIR")
        If String.IsNullOrEmpty(sDir) Then sDir = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "printer-output")
        Directory.CreateDirectory(sDir)
        Dim sName As String = If(szPrinterName, "")
        For Each c As Char In Path.GetInvalidFileNameChars()
            sName = sName.Replace(c, "_"c)
        Next
        File.AppendAllText(Path.Combine(sDir, sName & ".txt"), szString, Text.Encoding.GetEncoding(28591))
        Return True
    End Function

    ''' <summary>A bitmap is noted by its size only.</summary>
    Public Shared Function PrintImage(ByVal szPrinterName As String, ByVal img As Drawing.Image) As Boolean
        Return SendStringToPrinter(szPrinterName, "[image " & img.Width & "x" & img.Height & "]" & vbLf)
    End Function

End Class
