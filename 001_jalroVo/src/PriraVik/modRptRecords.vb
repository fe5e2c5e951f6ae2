Imports jalroVo
Namespace Global.PriraVik
Module modRptRecords

    Public integer_mdiChildFormCount As Short
    Public customPaper As Boolean
    Public _printerSet As Boolean
    Public billPrintDpi As Integer
End Module
End Namespace
