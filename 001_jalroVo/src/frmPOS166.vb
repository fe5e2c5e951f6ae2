''' <summary>
''' Super user line change from FRMPOS164: iSuperUserOption 0 a line discount %, 1 a new selling
''' price for FRMPOS101's line iEditLineNo. The line is worked out as txtScanValidated does and
''' handed to FRMPOS101.UpdateLine with iAction = Edit (set by FRMPOS164).
''' </summary>
Public Class frmPOS166
    ''' <summary>
    ''' 0 edits the line discount percent; any other value is treated as a new selling price.
    ''' </summary>
    Public iSuperUserOption As Byte

    Private Sub frmPOS166_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub frmPOS166_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblHeader.Text = If(iSuperUserOption = 0, "LINE DISCOUNT % : ", "SELLING PRICE : ") & FRMPOS101.sStkCode
    End Sub

    Private Sub btnContinue_Click(sender As Object, e As EventArgs) Handles btnContinue.Click
        ' Rejects non-numbers, negatives and a discount over 100. A price has no upper limit.
        ' OrElse stops before CDbl when the text isn't numeric.
        If Not IsNumeric(txtValue.Text) OrElse CDbl(txtValue.Text) < 0 OrElse (iSuperUserOption = 0 And CDbl(txtValue.Text) > 100) Then
            clsTopMostMessageBox.Show("Value entered not a valid number !!!", "EDIT", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            txtValue.Focus()
            Exit Sub
        End If
        With FRMPOS101
            Dim r As DataGridViewRow = .grdSale.Rows(CInt(.iEditLineNo) - 1)
            .dEditTotal = CDbl(r.Cells("TOTAL").Value)
            .dEditQty = CDbl(r.Cells("QTY").Value)
            .dEditVAT = CDec(r.Cells("VATVAL").Value)
            ' The quantity is not edited: dQty and dAddQty both take the line's existing quantity.
            .dQty = .dEditQty
            .dAddQty = .dQty
            .dTaxPerct = CDbl(r.Cells("TAXPERCT").Value)
            .dSellPrice = CDbl(r.Cells("UPRICE").Value)
            .dDiscAmount = CDbl(r.Cells("DISCAMNT").Value)
            If iSuperUserOption = 0 Then
                .dDiscPerct = CDbl(txtValue.Text)
                ' The discount is per unit and rounded through Format. For example, price 50.00 at
                ' 10 % gives 5.00.
                .dDiscAmount = CDbl(Format(.dSellPrice * .dDiscPerct / 100, "0.00"))
            Else
                ' A new price drops any existing discount, so both the percent and the amount are
                ' reset to 0.
                .dSellPrice = CDbl(Format(CDbl(txtValue.Text), "0.00"))
                .dDiscPerct = 0
                .dDiscAmount = 0
            End If
            .LineTotals()
            ' With "I" the price includes VAT and the exclusive price is derived, e.g. 115.00 at
            ' 15 % gives 100.00. Otherwise the exclusive price comes first and is grossed up.
            If .POSTrans.sVATIndicator = "I" Then
                .dNettSellIncl = CDbl(Format(.dSellPrice - .dDiscAmount, "0.00"))
                .dNettSellExcl = CDbl(Format(.dNettSellIncl / (1 + .dTaxPerct / 100), "0.00"))
            Else
                .dNettSellExcl = CDbl(Format(.dSellPrice - .dDiscAmount, "0.00"))
                .dNettSellIncl = CDbl(Format(.dNettSellExcl * (1 + .dTaxPerct / 100), "0.00"))
            End If
            .UpdateLine()
        End With
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
