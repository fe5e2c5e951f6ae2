Partial NotInheritable Class ButtonGridForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents ActionButton01 As Button
    Friend WithEvents ActionButton02 As Button
    Friend WithEvents ActionButton03 As Button
    Friend WithEvents ActionButton04 As Button
    Friend WithEvents ActionButton05 As Button
    Friend WithEvents ActionButton06 As Button
    Friend WithEvents ActionButton07 As Button
    Friend WithEvents ActionButton08 As Button
    Friend WithEvents ActionButton09 As Button
    Friend WithEvents ActionButton10 As Button
    Friend WithEvents ActionButton11 As Button
    Friend WithEvents ActionButton12 As Button
    Friend WithEvents ActionButton13 As Button
    Friend WithEvents ActionButton14 As Button
    Friend WithEvents ActionButton15 As Button
    Friend WithEvents ActionButton16 As Button
    Friend WithEvents ActionButton17 As Button
    Friend WithEvents ActionButton18 As Button
    Friend WithEvents ActionButton19 As Button
    Friend WithEvents ActionButton20 As Button
    Friend WithEvents ActionButton21 As Button
    Friend WithEvents ActionButton22 As Button
    Friend WithEvents ActionButton23 As Button
    Friend WithEvents ActionButton24 As Button
    Friend WithEvents ActionButton25 As Button
    Friend WithEvents ActionButton26 As Button
    Friend WithEvents ActionButton27 As Button
    Friend WithEvents ActionButton28 As Button
    Friend WithEvents ActionButton29 As Button
    Friend WithEvents ActionButton30 As Button
    Friend WithEvents ActionButton31 As Button
    Friend WithEvents ActionButton32 As Button
    Friend WithEvents ActionButton33 As Button
    Friend WithEvents ActionButton34 As Button
    Friend WithEvents ActionButton35 As Button
    Friend WithEvents ActionButton36 As Button
    Friend WithEvents PrintSetupDialog As PrintDialog
    Friend WithEvents ResultsGrid As DataGridView
    Friend WithEvents ResultsColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents ResultsColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents ResultsColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents ResultsColumn4 As DataGridViewTextBoxColumn
End Class
