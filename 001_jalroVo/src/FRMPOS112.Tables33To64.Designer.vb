Partial Class FRMPOS112
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnTable33 As System.Windows.Forms.Button
    Friend WithEvents btnTable34 As System.Windows.Forms.Button
    Friend WithEvents btnTable35 As System.Windows.Forms.Button
    Friend WithEvents btnTable36 As System.Windows.Forms.Button
    Friend WithEvents btnTable37 As System.Windows.Forms.Button
    Friend WithEvents btnTable59 As System.Windows.Forms.Button
    Friend WithEvents btnTable60 As System.Windows.Forms.Button
    Friend WithEvents btnTable38 As System.Windows.Forms.Button
    Friend WithEvents btnTable39 As System.Windows.Forms.Button
    Friend WithEvents btnTable58 As System.Windows.Forms.Button
    Friend WithEvents btnTable40 As System.Windows.Forms.Button
    Friend WithEvents btnTable54 As System.Windows.Forms.Button
    Friend WithEvents btnTable53 As System.Windows.Forms.Button
    Friend WithEvents btnTable57 As System.Windows.Forms.Button
    Friend WithEvents btnTable52 As System.Windows.Forms.Button
    Friend WithEvents btnTable41 As System.Windows.Forms.Button
    Friend WithEvents btnTable56 As System.Windows.Forms.Button
    Friend WithEvents btnTable42 As System.Windows.Forms.Button
    Friend WithEvents btnTable55 As System.Windows.Forms.Button
    Friend WithEvents btnTable43 As System.Windows.Forms.Button
    Friend WithEvents btnTable44 As System.Windows.Forms.Button
    Friend WithEvents btnTable45 As System.Windows.Forms.Button
    Friend WithEvents btnTable46 As System.Windows.Forms.Button
    Friend WithEvents btnTable51 As System.Windows.Forms.Button
    Friend WithEvents btnTable47 As System.Windows.Forms.Button
    Friend WithEvents btnTable50 As System.Windows.Forms.Button
    Friend WithEvents btnTable48 As System.Windows.Forms.Button
    Friend WithEvents btnTable49 As System.Windows.Forms.Button
    Friend WithEvents tabProj3 As System.Windows.Forms.TabPage
    Friend WithEvents btnTable61 As System.Windows.Forms.Button
    Friend WithEvents btnTable62 As System.Windows.Forms.Button
    Friend WithEvents btnTable63 As System.Windows.Forms.Button
    Friend WithEvents btnTable64 As System.Windows.Forms.Button

End Class
