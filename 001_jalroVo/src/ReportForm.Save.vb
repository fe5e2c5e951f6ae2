' Handles the save button: it checks the form's visible text boxes for numeric amounts, writes
' each amount into column 2 of the matching Grid.LineItems row, and then either opens the cash
' denomination dialog or asks for confirmation before saving. On confirmation it copies up to 30
' order rows from the order form's ItemsGrid into Grid.Groups, calls Grid.SaveSale, prints, and
' shows the summary form. The order matters: amounts and Groups must be in Grid before SaveSale
' reads them, and a failed save or print closes the form before later steps run. The handler
' shares the _rowIndex field as its loop counter and reads IsLocked, IsAudited, IsArchived,
' NextStep and AppContext settings.
Partial Public NotInheritable Class ReportForm
    Inherits Form

#Region "Declarations"
#End Region

#Region "Others"
    ''' <summary>
    ''' Nothing happens unless ActionButton1 is enabled, so a disabled button blocks every later
    ''' step.
    ''' </summary>
    Private Sub OnSaveClick(sender As Object, e As EventArgs) Handles ActionButton1.Click
        Dim amount As Double
        If Me.ActionButton1.Enabled Then
            ' Only direct child controls of the form are scanned. Hidden boxes and blank or
            ' whitespace-only boxes are skipped, and the first visible non-numeric box ends the
            ' whole save.
            For Each oControl As Control In Me.Controls
                If TypeOf oControl Is TextBox Then
                    If oControl.Visible And oControl.Text.Trim <> String.Empty Then
                        If Not IsNumeric(oControl.Text) Then
                            TimedMessageBox.ShowTimedMessageBox("Amount to Paid must be a numeric value.", "Pay Now Invalid Paid Amount", MessageBoxButtons.OK, MessageBoxIcon.Error, 0.0F)
                            ' The bad box is kept in FocusedBox and emptied so the user can type
                            ' again.
                            FocusedBox = oControl
                            FocusedBox.Clear()
                            ' Each case calls the enter or select handler tied to that box,
                            ' passing its button as sender. A box not listed here is cleared but
                            ' gets no handler call.
                            Select Case oControl.Name
                                Case Me.InputBox12.Name
                                    OnItem1Enter(Me.ActionButton2, Nothing)
                                Case Me.InputBox4.Name
                                    OnItem2Enter(Me.ActionButton3, Nothing)
                                Case Me.InputBox5.Name
                                    OnItem3Enter(Me.ActionButton6, Nothing)
                                Case Me.InputBox7.Name
                                    SelectFirstField(Me.ActionButton8, Nothing)
                                Case Me.InputBox9.Name
                                    SelectSecondField(Me.ActionButton10, Nothing)
                                Case Me.InputBox15.Name
                                    SelectThirdField(Me.ActionButton14, Nothing)
                                Case Me.InputBox17.Name
                                    SelectFourthField(Me.ActionButton16, Nothing)
                                Case Me.InputBox18.Name
                                    InitializeRowColors(Me.ActionButton42, Nothing)
                            End Select
                            Exit Sub
                        End If
                    End If
                End If
            Next
            With Grid
                _rowIndex = 0
                ' Column 2 of every row is zeroed first, so any row whose box is hidden or
                ' non-numeric ends up as 0 rather than keeping an old amount.
                For _rowIndex = 0 To .LineItems.GetUpperBound(0)
                    .LineItems(_rowIndex, 2) = 0
                Next _rowIndex
                If Me.InputBox12.Visible And IsNumeric(Me.InputBox12.Text.Trim) Then
                    ' Format produces a two-decimal string that is converted back into the Double,
                    ' which rounds the value: 1234.567 is stored as 1234.57 and shown as
                    ' "1,234.57".
                    amount = Format(CDbl(Me.InputBox12.Text), "#,##0.00")
                    Me.InputBox12.Text = Format(amount, "#,##0.00")
                    Me.InputBox12.Refresh()
                    _rowIndex = 0
                    For _rowIndex = 0 To .LineItems.GetUpperBound(0)
                        ' The row is found by comparing column 0 with the paired button's Tag.
                        ' Only the first match is set, and if no row matches the amount is not
                        ' stored anywhere.
                        If .LineItems(_rowIndex, 0) = Me.ActionButton2.Tag Then
                            .LineItems(_rowIndex, 2) = amount
                            Exit For
                        End If
                    Next _rowIndex
                End If
                If Me.InputBox4.Visible And IsNumeric(Me.InputBox4.Text.Trim) Then
                    amount = Format(CDbl(Me.InputBox4.Text), "#,##0.00")
                    Me.InputBox4.Text = Format(amount, "#,##0.00")
                    Me.InputBox4.Refresh()
                    _rowIndex = 0
                    For _rowIndex = 0 To .LineItems.GetUpperBound(0)
                        If .LineItems(_rowIndex, 0) = Me.ActionButton3.Tag Then
                            .LineItems(_rowIndex, 2) = amount
                            Exit For
                        End If
                    Next _rowIndex
                End If
                If Me.InputBox5.Visible And IsNumeric(Me.InputBox5.Text.Trim) Then
                    amount = Format(CDbl(Me.InputBox5.Text), "#,##0.00")
                    Me.InputBox5.Text = Format(amount, "#,##0.00")
                    Me.InputBox5.Refresh()
                    _rowIndex = 0
                    For _rowIndex = 0 To .LineItems.GetUpperBound(0)
                        If .LineItems(_rowIndex, 0) = Me.ActionButton6.Tag Then
                            .LineItems(_rowIndex, 2) = amount
                            Exit For
                        End If
                    Next _rowIndex
                End If
                If Me.InputBox7.Visible And IsNumeric(Me.InputBox7.Text.Trim) Then
                    amount = Format(CDbl(Me.InputBox7.Text), "#,##0.00")
                    Me.InputBox7.Text = Format(amount, "#,##0.00")
                    Me.InputBox7.Refresh()
                    _rowIndex = 0
                    For _rowIndex = 0 To .LineItems.GetUpperBound(0)
                        If .LineItems(_rowIndex, 0) = Me.ActionButton8.Tag Then
                            .LineItems(_rowIndex, 2) = amount
                            Exit For
                        End If
                    Next _rowIndex
                End If
                If Me.InputBox9.Visible And IsNumeric(Me.InputBox9.Text.Trim) Then
                    amount = Format(CDbl(Me.InputBox9.Text), "#,##0.00")
                    Me.InputBox9.Text = Format(amount, "#,##0.00")
                    Me.InputBox9.Refresh()
                    _rowIndex = 0
                    For _rowIndex = 0 To .LineItems.GetUpperBound(0)
                        If .LineItems(_rowIndex, 0) = Me.ActionButton10.Tag Then
                            .LineItems(_rowIndex, 2) = amount
                            Exit For
                        End If
                    Next _rowIndex
                End If
                If Me.InputBox15.Visible And IsNumeric(Me.InputBox15.Text.Trim) Then
                    amount = Format(CDbl(Me.InputBox15.Text), "#,##0.00")
                    Me.InputBox15.Text = Format(amount, "#,##0.00")
                    Me.InputBox15.Refresh()
                    _rowIndex = 0
                    For _rowIndex = 0 To .LineItems.GetUpperBound(0)
                        If .LineItems(_rowIndex, 0) = Me.ActionButton14.Tag Then
                            .LineItems(_rowIndex, 2) = amount
                            Exit For
                        End If
                    Next _rowIndex
                End If
                If Me.InputBox17.Visible And IsNumeric(Me.InputBox17.Text.Trim) Then
                    amount = Format(CDbl(Me.InputBox17.Text), "#,##0.00")
                    Me.InputBox17.Text = Format(amount, "#,##0.00")
                    Me.InputBox17.Refresh()
                    _rowIndex = 0
                    For _rowIndex = 0 To .LineItems.GetUpperBound(0)
                        If .LineItems(_rowIndex, 0) = Me.ActionButton16.Tag Then
                            .LineItems(_rowIndex, 2) = amount
                            Exit For
                        End If
                    Next _rowIndex
                End If
            End With
            ' In Cash payment mode while not locked, the denomination dialog is shown and the
            ' balance label is refreshed, then the handler returns without saving. The user has to
            ' press save again.
            If AppContext.Current.Settings.PaymentMode = "Cash" And Not IsLocked Then
                TimedMessageBox.ShowTimedMessageBox("Please close the cash drawer and enter the correct amount.", "Pay Now Open Cash Denomination", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 0.0F)
                AppContext.Current.CashDenominationForm.ShowDialog()
                Me.GetCountLabel.Text = Format(Me.Balance, "#,##0.00")
                Exit Sub
            End If
            ' Answering No stops here. The LineItems amounts written above stay in Grid.
            If TimedMessageBox.ShowTimedMessageBox("Do you want to proceed?", "Pay Now Open Cash Denomination", MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0.0F) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            With Grid
                _rowIndex = 0
                ' Groups is cleared in every row, with empty names and zero quantity and price, so
                ' rows from an earlier sale cannot remain.
                For _rowIndex = 0 To .Groups.GetUpperBound(0)
                    .Groups(_rowIndex, 0) = String.Empty
                    .Groups(_rowIndex, 1) = 0
                    .Groups(_rowIndex, 2) = 0
                Next _rowIndex
                _rowIndex = 0
                If AppContext.Current.OrderForm.ItemsGrid.RowCount <> 0 Then
                    For _rowIndex = 0 To AppContext.Current.OrderForm.ItemsGrid.RowCount - 1
                        ' At most 30 order rows, indices 0 through 29, are copied, so this relies
                        ' on Groups having at least 30 rows. Any further ItemsGrid rows are not
                        ' passed to SaveSale.
                        If _rowIndex > 29 Then Exit For
                        .Groups(_rowIndex, 0) = AppContext.Current.OrderForm.ItemsGrid.Item("Item_Name", _rowIndex).Value
                        .Groups(_rowIndex, 1) = AppContext.Current.OrderForm.ItemsGrid.Item("Item_Quantity", _rowIndex).Value
                        .Groups(_rowIndex, 2) = AppContext.Current.OrderForm.ItemsGrid.Item("Item_UnitPrice", _rowIndex).Value
                    Next _rowIndex
                End If
            End With
            ' InputBox18 and InputBox22 are converted with CDbl and passed along with the flags
            ' and the denomination grid. If SaveSale returns False, the form closes without
            ' printing.
            If Not Grid.SaveSale(CDbl(Me.InputBox18.Text), CDbl(Me.InputBox22.Text), IsLocked, IsAudited, IsArchived, AppContext.Current.CashDenominationForm.DenominationGrid) Then
                Me.Close()
                Exit Sub
            End If
            ' A failed print closes the form without showing the summary, even though the sale has
            ' already been saved.
            If Not PrintReport() Then
                Me.Close()
                Exit Sub
            End If
            AppContext.Current.SummaryForm.ShowDialog()
            ' After the summary dialog, a NextStep value of 10 leads to closing the form in
            ' Multiple transaction mode and to ExitButtonClick in any other mode. Every other
            ' NextStep value just closes the form.
            If NextStep = 10 Then
                If AppContext.Current.Settings.TransactionMode = "Multiple" Then
                    Me.Close()
                Else
                    ExitButtonClick(Me.ActionButton47, Nothing)
                End If
            Else
                Me.Close()
            End If
        End If

    End Sub
#End Region
End Class
