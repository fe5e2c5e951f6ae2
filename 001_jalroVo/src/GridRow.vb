' Turns each populated row of a DataGridView into a GridRow, keeping the source row, five cell
' values converted to text or decimal, and a Key string. Rows are read in grid order because an
' in-range Code takes its Group from the row before it, and that carried Group feeds the Key.
Imports System.Text

''' <summary>
''' Parsed representation of a row of a bill grid.
''' </summary>
Public NotInheritable Class GridRow
    Public Row As DataGridViewRow
    Public Code As String
    Public Group As String
    Public Title As String
    Public Reference As String
    Public Amount As Decimal
    Public Key As String

    Public Shared Function FromGrid(ByVal grid As DataGridView) As List(Of GridRow)
        Dim rows As New List(Of GridRow)
        Dim previousGroup As String = String.Empty

        For Each gridRowItem As DataGridViewRow In grid.Rows
            If gridRowItem.IsNewRow Then Continue For

            Dim oItem As New GridRow()
            oItem.Row = gridRowItem
            oItem.Code = System.Convert.ToString(gridRowItem.Cells(CallerInspector.us(-599106642)).Value)
            oItem.Group = System.Convert.ToString(gridRowItem.Cells(CallerInspector.us(-599121795)).Value)
            oItem.Title = System.Convert.ToString(gridRowItem.Cells(CallerInspector.us(-599106661)).Value)
            oItem.Reference = System.Convert.ToString(gridRowItem.Cells(CallerInspector.us(-599107202)).Value)
            ' Convert.ToDecimal yields 0 for a Nothing cell, but throws on text that is not a
            ' number, which aborts building the whole list.
            oItem.Amount = System.Convert.ToDecimal(gridRowItem.Cells(CallerInspector.us(-599106666)).Value)

            ' Lines whose code falls in this range inherit the label of the previous line.
            If oItem.Code >= CallerInspector.us(-599107189) AndAlso oItem.Code <= CallerInspector.us(-599107194) AndAlso previousGroup <> String.Empty Then
                oItem.Group = previousGroup
            End If
            ' This is set after any inheritance, so a run of consecutive in-range rows all carry
            ' the Group of the last row before the run; an empty previous Group is never carried.
            previousGroup = oItem.Group

            Dim sb As New StringBuilder()
            Dim oColumns As String() = {
                CallerInspector.us(-599106642), CallerInspector.us(-599106661), CallerInspector.us(-599107202), CallerInspector.us(-599106666),
                CallerInspector.us(-599107267), CallerInspector.us(-599071098), CallerInspector.us(-599107040), CallerInspector.us(-599071337), CallerInspector.us(-599071357)
            }

            For Each columnName As String In oColumns
                If grid.Columns.Contains(columnName) Then
                    Dim value As String = System.Convert.ToString(gridRowItem.Cells(columnName).Value)
                    ' Prefixing each value with its length keeps the Key unambiguous: values "ab"
                    ' and "c" give "2:ab1:c", while "a" and "bc" give "1:a2:bc". Columns absent
                    ' from the grid add nothing.
                    sb.Append(value.Length).Append(":"c).Append(value)
                End If
            Next

            sb.Append(oItem.Group.Length).Append(":"c).Append(oItem.Group)
            oItem.Key = sb.ToString()
            rows.Add(oItem)
        Next

        Return rows
    End Function
End Class
