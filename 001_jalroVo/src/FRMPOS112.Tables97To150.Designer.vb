Partial Class FRMPOS112
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnTable97 As System.Windows.Forms.Button
    Friend WithEvents btnTable119 As System.Windows.Forms.Button
    Friend WithEvents btnTable120 As System.Windows.Forms.Button
    Friend WithEvents btnTable98 As System.Windows.Forms.Button
    Friend WithEvents btnTable99 As System.Windows.Forms.Button
    Friend WithEvents btnTable118 As System.Windows.Forms.Button
    Friend WithEvents btnTable100 As System.Windows.Forms.Button
    Friend WithEvents btnTable114 As System.Windows.Forms.Button
    Friend WithEvents btnTable113 As System.Windows.Forms.Button
    Friend WithEvents btnTable117 As System.Windows.Forms.Button
    Friend WithEvents btnTable112 As System.Windows.Forms.Button
    Friend WithEvents btnTable101 As System.Windows.Forms.Button
    Friend WithEvents btnTable116 As System.Windows.Forms.Button
    Friend WithEvents btnTable102 As System.Windows.Forms.Button
    Friend WithEvents btnTable115 As System.Windows.Forms.Button
    Friend WithEvents btnTable103 As System.Windows.Forms.Button
    Friend WithEvents btnTable104 As System.Windows.Forms.Button
    Friend WithEvents btnTable105 As System.Windows.Forms.Button
    Friend WithEvents btnTable106 As System.Windows.Forms.Button
    Friend WithEvents btnTable111 As System.Windows.Forms.Button
    Friend WithEvents btnTable107 As System.Windows.Forms.Button
    Friend WithEvents btnTable110 As System.Windows.Forms.Button
    Friend WithEvents btnTable108 As System.Windows.Forms.Button
    Friend WithEvents btnTable109 As System.Windows.Forms.Button
    Friend WithEvents btnTable121 As System.Windows.Forms.Button
    Friend WithEvents btnTable122 As System.Windows.Forms.Button
    Friend WithEvents btnTable123 As System.Windows.Forms.Button
    Friend WithEvents btnTable124 As System.Windows.Forms.Button
    Friend WithEvents btnTable125 As System.Windows.Forms.Button
    Friend WithEvents btnTable126 As System.Windows.Forms.Button
    Friend WithEvents btnTable127 As System.Windows.Forms.Button
    Friend WithEvents btnTable149 As System.Windows.Forms.Button
    Friend WithEvents btnTable150 As System.Windows.Forms.Button
End Class
