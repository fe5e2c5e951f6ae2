Partial Class FRMPOS112
    Inherits System.Windows.Forms.Form


    Friend WithEvents btnTable65 As System.Windows.Forms.Button
    Friend WithEvents btnTable66 As System.Windows.Forms.Button
    Friend WithEvents btnTable67 As System.Windows.Forms.Button
    Friend WithEvents btnTable89 As System.Windows.Forms.Button
    Friend WithEvents btnTable90 As System.Windows.Forms.Button
    Friend WithEvents btnTable68 As System.Windows.Forms.Button
    Friend WithEvents btnTable69 As System.Windows.Forms.Button
    Friend WithEvents btnTable88 As System.Windows.Forms.Button
    Friend WithEvents btnTable70 As System.Windows.Forms.Button
    Friend WithEvents btnTable84 As System.Windows.Forms.Button
    Friend WithEvents btnTable83 As System.Windows.Forms.Button
    Friend WithEvents btnTable87 As System.Windows.Forms.Button
    Friend WithEvents btnTable82 As System.Windows.Forms.Button
    Friend WithEvents btnTable71 As System.Windows.Forms.Button
    Friend WithEvents btnTable86 As System.Windows.Forms.Button
    Friend WithEvents btnTable72 As System.Windows.Forms.Button
    Friend WithEvents btnTable85 As System.Windows.Forms.Button
    Friend WithEvents btnTable73 As System.Windows.Forms.Button
    Friend WithEvents btnTable74 As System.Windows.Forms.Button
    Friend WithEvents btnTable75 As System.Windows.Forms.Button
    Friend WithEvents btnTable76 As System.Windows.Forms.Button
    Friend WithEvents btnTable81 As System.Windows.Forms.Button
    Friend WithEvents btnTable77 As System.Windows.Forms.Button
    Friend WithEvents btnTable80 As System.Windows.Forms.Button
    Friend WithEvents btnTable78 As System.Windows.Forms.Button
    Friend WithEvents btnTable79 As System.Windows.Forms.Button
    Friend WithEvents tabProj4 As System.Windows.Forms.TabPage
    Friend WithEvents tabProj5 As System.Windows.Forms.TabPage
    Friend WithEvents btnTable91 As System.Windows.Forms.Button
    Friend WithEvents btnTable92 As System.Windows.Forms.Button
    Friend WithEvents btnTable93 As System.Windows.Forms.Button
    Friend WithEvents btnTable94 As System.Windows.Forms.Button
    Friend WithEvents btnTable95 As System.Windows.Forms.Button
    Friend WithEvents btnTable96 As System.Windows.Forms.Button
End Class
