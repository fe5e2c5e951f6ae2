Imports MySql.Data.MySqlClient

''' <summary>
''' Hands out the next number of each document kind from the company's numbering row: POSNUMB for
''' till documents (the row POSNUMBResetCashSaleRetNo resets at end of day), DBNUMB for debtor
''' documents and STKNUMB for stock adjustments. Reads accounting period dates from ACCPERIODM.
''' </summary>
Public Class GlbFunct

    Public Function CashSaleNo(ByVal Co As String, ByRef No As String) As Boolean
        Return NextNo("POSNUMB", "CASHSALENO", Co, No)
    End Function
    Public Function CashReturnNo(ByVal Co As String, ByRef No As String) As Boolean
        Return NextNo("POSNUMB", "CASHRETNO", Co, No)
    End Function
    Public Function ParkSalesNo(ByVal Co As String, ByRef No As String) As Boolean
        Return NextNo("POSNUMB", "PARKSALENO", Co, No)
    End Function
    Public Function TillDrawingsNo(ByVal Co As String, ByRef No As String) As Boolean
        Return NextNo("POSNUMB", "TILLDRAWNO", Co, No)
    End Function
    Public Function CashUpNo(ByVal Co As String, ByRef No As Integer) As Boolean
        Return NextNo("POSNUMB", "CASHUPNO", Co, No)
    End Function
    Public Function DebtorsSaleNo(ByVal Co As String, ByRef No As String) As Boolean
        Return NextNo("DBNUMB", "SALENO", Co, No)
    End Function
    Public Function DebtorsReturnNo(ByVal Co As String, ByRef No As String) As Boolean
        Return NextNo("DBNUMB", "RETNO", Co, No)
    End Function
    Public Function DebtorsQuoteNo(ByVal Co As String, ByRef No As String) As Boolean
        Return NextNo("DBNUMB", "QUOTENO", Co, No)
    End Function
    Public Function DebtorsSaleOrderNo(ByVal Co As String, ByRef No As String) As Boolean
        Return NextNo("DBNUMB", "SALESORDNO", Co, No)
    End Function
    Public Function DebtorsPaymentNo(ByVal Co As String, ByRef No As String) As Boolean
        Return NextNo("DBNUMB", "PAYMNO", Co, No)
    End Function
    Public Function StkAdjNo(ByVal Co As String, ByRef No As String) As Boolean
        Return NextNo("STKNUMB", "ADJNO", Co, No)
    End Function

    ''' <summary>
    ''' Adds one to the counter in its own connection, so the number is taken even when the
    ''' caller's transaction later rolls back. A company without a row starts at 1. ROW_COUNT guards
    ''' against a pooled session's LAST_INSERT_ID left from earlier use.
    ''' </summary>
    Private Function NextNo(ByVal Table As String, ByVal Column As String, ByVal Co As String, ByRef No As Object) As Boolean
        Try
            Using conn As New MySqlConnection(gsmySQLConnectString)
                conn.Open()
                Dim cmd As New MySqlCommand("UPDATE " & Table & " SET " & Column & " = LAST_INSERT_ID(" & Column & " + 1) WHERE CO = @CO; SELECT IF(ROW_COUNT() > 0, LAST_INSERT_ID(), 0)", conn)
                cmd.Parameters.AddWithValue("@CO", Co)
                Dim n As Long = CLng(cmd.ExecuteScalar())
                If n = 0 Then
                    cmd.CommandText = "INSERT INTO " & Table & " (CO," & Column & ") VALUES(@CO,1)"
                    cmd.ExecuteNonQuery()
                    n = 1
                End If
                No = n
            End Using
            Return True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "DOCUMENT NUMBERING - " & Table, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try
        Return False
    End Function

    ''' <summary>Returns False when the period has no ACCPERIODM row for the company.</summary>
    Public Function GetCurrentPeriodDates(ByVal Co As String, ByVal Period As String, ByRef FromDate As Date, ByRef ToDate As Date) As Boolean
        Try
            Using conn As New MySqlConnection(gsmySQLConnectString)
                conn.Open()
                Dim cmd As New MySqlCommand("SELECT FROMDATE,TODATE FROM ACCPERIODM WHERE CO = @CO AND ACCPERIOD = @ACCPERIOD", conn)
                cmd.Parameters.AddWithValue("@CO", Co)
                cmd.Parameters.AddWithValue("@ACCPERIOD", Period)
                Using rd As MySqlDataReader = cmd.ExecuteReader()
                    If Not rd.Read() Then Return False
                    FromDate = rd("FROMDATE")
                    ToDate = rd("TODATE")
                End Using
            End Using
            Return True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "ACCOUNTING PERIOD DATES", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try
        Return False
    End Function

End Class
