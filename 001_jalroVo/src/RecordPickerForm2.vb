' Lists rows from a MySQL query in a grid and lets the user pick one for the sales form returned
' by AppContext.Current.SalesForm2(). Form_Load fills a DataSet through the adapter and binds its
' first table to ResultGrid via a BindingSource, so Reload can refill the same DataSet without
' rebinding. A load or reload error sets loadFailed, which Form_Shown checks to close the form.
' Picking a row, by double-click or Enter, copies its values into that form's Session, marks it
' IsClosed and closes this form.
Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports DPUruNet
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports System.Math

Partial Public NotInheritable Class RecordPickerForm2

    Dim recordSet As DataSet = New DataSet
    Dim recordAdapter As MySqlDataAdapter = New MySqlDataAdapter
    ''' <summary>
    ''' Set only by failures in Form_Load or Reload; Form_Shown closes the form when it is true.
    ''' </summary>
    Private loadFailed As Boolean
    Private recordSource As BindingSource = New BindingSource
    ''' <summary>
    ''' Key that Reload searches for to restore the grid position after a refill.
    ''' </summary>
    Dim selectedId As Integer


    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        ' Runs on each activation, so CurrentUser is reassigned whenever focus returns to this
        ' form.
        AppConfig.CurrentUser = AppContext.Current.SalesForm2()
    End Sub


    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Me.Dispose()
        Exit Sub

    End Sub

    Private Sub Form_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.OemQuotes And e.Shift = False Then
            e.SuppressKeyPress = True
            SendKeys.Send(CallerInspector.us(-599123120))
        End If

        ' Enter on the grid acts as a pick; the handler never reads its event args, so passing
        ' Nothing works.
        If e.KeyCode = Keys.Enter And Me.ActiveControl Is ResultGrid Then
            ResultGrid_CellMouseDoubleClick(ResultGrid, Nothing)
            Exit Sub
        ElseIf e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            SendKeys.Send(CallerInspector.us(-599123128))
        End If

        If e.KeyCode = Keys.Escape Then 'esc
            ExitButton_Click(ExitButton, Nothing)
        End If
    End Sub

    Private Sub Form_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try

            ' Reuses the sales form's connection rather than opening one here.
            recordAdapter.SelectCommand = New MySqlCommand(CallerInspector.us(-599055063), AppContext.Current.SalesForm2().Connection)
            recordAdapter.Fill(recordSet)
            recordSource.DataSource = recordSet.Tables(0)
            ' Columns come from the designer; turning off auto-generation keeps the table's other
            ' fields out of the grid.
            ResultGrid.AutoGenerateColumns = False
            ResultGrid.DataSource = recordSource
            ' True skips the refill, since the DataSet was just filled.
            Reload(True)


        Catch myerror As Exception
            Try
                loadFailed = True
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(myerror, CallerInspector.us(-599054888), CallerInspector.us(-599054897), 56, String.Empty, String.Empty, String.Empty, -1L, False).Message, CallerInspector.us(-599108233) + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                jalroVo.AppErrorDiagnostics.Capture(myerror, CallerInspector.us(-599054888), CallerInspector.us(-599054897), 58, String.Empty, String.Empty, String.Empty, -1L, False)

            End Try

        End Try

    End Sub


    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        ' Load runs before Shown, so a failed load closes the form as soon as it appears.
        If loadFailed = True Then Me.Close()
        ResultGrid.Focus()

    End Sub

    Private Sub ExitButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExitButton.Click

        If ExitButton.Enabled = True Then Me.Close()
    End Sub

    Public Sub Reload(ByVal initialLoad As Boolean)

        Dim rowCount As Integer

        Try
            If initialLoad = False Then

                ' Clearing first means the table holds only the fresh query result.
                recordSet.Clear()
                recordAdapter.Fill(recordSet)
                ' Looks up selectedId in one column of the refilled table so the same record
                ' becomes current again.
                recordSource.Position = recordSource.Find(CallerInspector.us(-599122159), selectedId)

            End If

            rowCount = ResultGrid.RowCount

        Catch myerror As Exception
            Try
                loadFailed = True
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(myerror, CallerInspector.us(-599068252), CallerInspector.us(-599054897), 102, String.Empty, String.Empty, String.Empty, -1L, False).Message, CallerInspector.us(-599108233) + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                jalroVo.AppErrorDiagnostics.Capture(myerror, CallerInspector.us(-599068252), CallerInspector.us(-599054897), 104, String.Empty, String.Empty, String.Empty, -1L, False)

            End Try

        End Try


    End Sub

    Private Sub ResultGrid_CellMouseDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles ResultGrid.CellMouseDoubleClick

        ' With no rows there is no current cell to read from, so nothing is picked.
        If ResultGrid.RowCount = 0 Then Exit Sub

        With AppContext.Current.SalesForm2().Session


            .Remarks = ResultGrid(CallerInspector.us(-599054669), ResultGrid.CurrentCell.RowIndex).Value
            .Deposit = ResultGrid(CallerInspector.us(-599070547), ResultGrid.CurrentCell.RowIndex).Value

            ' When this column is positive, Deposit is replaced by its reciprocal, e.g. 4 gives
            ' 0.25; zero or negative keeps the value read just above.
            If ResultGrid(CallerInspector.us(-599055006), ResultGrid.CurrentCell.RowIndex).Value > 0 Then
                .Deposit = 1 / ResultGrid(CallerInspector.us(-599055006), ResultGrid.CurrentCell.RowIndex).Value
            End If

            ' Tells the sales form a pick was made before this form closes.
            AppContext.Current.SalesForm2().IsClosed = True

        End With

        Me.Close()

    End Sub

End Class
