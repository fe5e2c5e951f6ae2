''' <summary>
''' Shows one DataGridView that fills the whole window, reached through DenominationGrid.
''' </summary>
Public Class CashDenominationForm : Inherits Form
    Friend DenominationGrid As New DataGridView With {.Dock = DockStyle.Fill}
    Public Sub New()
        Controls.Add(DenominationGrid)
    End Sub
End Class
