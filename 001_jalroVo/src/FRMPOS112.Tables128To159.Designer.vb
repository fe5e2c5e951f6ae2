Partial Class FRMPOS112
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnTable128 As System.Windows.Forms.Button
    Friend WithEvents btnTable129 As System.Windows.Forms.Button
    Friend WithEvents btnTable148 As System.Windows.Forms.Button
    Friend WithEvents btnTable130 As System.Windows.Forms.Button
    Friend WithEvents btnTable144 As System.Windows.Forms.Button
    Friend WithEvents btnTable143 As System.Windows.Forms.Button
    Friend WithEvents btnTable147 As System.Windows.Forms.Button
    Friend WithEvents btnTable142 As System.Windows.Forms.Button
    Friend WithEvents btnTable131 As System.Windows.Forms.Button
    Friend WithEvents btnTable146 As System.Windows.Forms.Button
    Friend WithEvents btnTable132 As System.Windows.Forms.Button
    Friend WithEvents btnTable145 As System.Windows.Forms.Button
    Friend WithEvents btnTable133 As System.Windows.Forms.Button
    Friend WithEvents btnTable134 As System.Windows.Forms.Button
    Friend WithEvents btnTable135 As System.Windows.Forms.Button
    Friend WithEvents btnTable136 As System.Windows.Forms.Button
    Friend WithEvents btnTable141 As System.Windows.Forms.Button
    Friend WithEvents btnTable137 As System.Windows.Forms.Button
    Friend WithEvents btnTable140 As System.Windows.Forms.Button
    Friend WithEvents btnTable138 As System.Windows.Forms.Button
    Friend WithEvents btnTable139 As System.Windows.Forms.Button
    Friend WithEvents tabProj6 As System.Windows.Forms.TabPage
    Friend WithEvents btnTable151 As System.Windows.Forms.Button
    Friend WithEvents btnTable152 As System.Windows.Forms.Button
    Friend WithEvents btnTable153 As System.Windows.Forms.Button
    Friend WithEvents btnTable154 As System.Windows.Forms.Button
    Friend WithEvents btnTable155 As System.Windows.Forms.Button
    Friend WithEvents btnTable156 As System.Windows.Forms.Button
    Friend WithEvents btnTable157 As System.Windows.Forms.Button
    Friend WithEvents btnTable179 As System.Windows.Forms.Button
    Friend WithEvents btnTable180 As System.Windows.Forms.Button
    Friend WithEvents btnTable158 As System.Windows.Forms.Button
    Friend WithEvents btnTable159 As System.Windows.Forms.Button
End Class
