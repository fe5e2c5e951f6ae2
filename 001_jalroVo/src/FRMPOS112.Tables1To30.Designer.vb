Partial Class FRMPOS112
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnTable1 As System.Windows.Forms.Button
    Friend WithEvents btnTable2 As System.Windows.Forms.Button
    Friend WithEvents btnTable3 As System.Windows.Forms.Button
    Friend WithEvents btnTable4 As System.Windows.Forms.Button
    Friend WithEvents btnTable5 As System.Windows.Forms.Button
    Friend WithEvents btnTable6 As System.Windows.Forms.Button
    Friend WithEvents btnTable12 As System.Windows.Forms.Button
    Friend WithEvents btnTable11 As System.Windows.Forms.Button
    Friend WithEvents btnTable10 As System.Windows.Forms.Button
    Friend WithEvents btnTable9 As System.Windows.Forms.Button
    Friend WithEvents btnTable8 As System.Windows.Forms.Button
    Friend WithEvents btnTable7 As System.Windows.Forms.Button
    Friend WithEvents btnTable18 As System.Windows.Forms.Button
    Friend WithEvents btnTable17 As System.Windows.Forms.Button
    Friend WithEvents btnTable16 As System.Windows.Forms.Button
    Friend WithEvents btnTable15 As System.Windows.Forms.Button
    Friend WithEvents btnTable14 As System.Windows.Forms.Button
    Friend WithEvents btnTable13 As System.Windows.Forms.Button
    Friend WithEvents btnTable24 As System.Windows.Forms.Button
    Friend WithEvents btnTable23 As System.Windows.Forms.Button
    Friend WithEvents btnTable22 As System.Windows.Forms.Button
    Friend WithEvents btnTable21 As System.Windows.Forms.Button
    Friend WithEvents btnTable20 As System.Windows.Forms.Button
    Friend WithEvents btnTable19 As System.Windows.Forms.Button
    Friend WithEvents btnTable30 As System.Windows.Forms.Button
    Friend WithEvents btnTable29 As System.Windows.Forms.Button
    Friend WithEvents btnTable28 As System.Windows.Forms.Button
    Friend WithEvents btnTable27 As System.Windows.Forms.Button
    Friend WithEvents btnTable26 As System.Windows.Forms.Button
    Friend WithEvents btnTable25 As System.Windows.Forms.Button
    Friend WithEvents btnDebSalesOrderNew As System.Windows.Forms.Button
    Friend WithEvents btnDebCashSale As System.Windows.Forms.Button
    Friend WithEvents btnDebSalesOrderEdit As System.Windows.Forms.Button
End Class
