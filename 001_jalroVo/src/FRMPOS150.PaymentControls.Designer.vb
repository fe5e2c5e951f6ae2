Partial Class FRMPOS150
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnContinue As System.Windows.Forms.Button
    Friend WithEvents btnPaymT1 As System.Windows.Forms.Button
    Friend WithEvents btnPaymT2 As System.Windows.Forms.Button
    Friend WithEvents txtPaymAmnt2User As System.Windows.Forms.TextBox
    Friend WithEvents txtPaymAmnt3User As System.Windows.Forms.TextBox
    Friend WithEvents btnPaymT3 As System.Windows.Forms.Button
    Friend WithEvents txtPaymAmnt4User As System.Windows.Forms.TextBox
    Friend WithEvents btnPaymT4 As System.Windows.Forms.Button
    Friend WithEvents txtPaymAmnt5User As System.Windows.Forms.TextBox
    Friend WithEvents btnPaymT5 As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents txtPaymAmnt1User As System.Windows.Forms.TextBox
    Friend WithEvents lblTotalUser As System.Windows.Forms.Label
    Friend WithEvents btnPaymT6 As System.Windows.Forms.Button
    Friend WithEvents txtPaymAmnt6User As System.Windows.Forms.TextBox
    Friend WithEvents btnPaymT7 As System.Windows.Forms.Button
    Friend WithEvents txtPaymAmnt7User As System.Windows.Forms.TextBox
    Friend WithEvents txtFloatUser As System.Windows.Forms.TextBox
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents lblInput As System.Windows.Forms.Label
    Friend WithEvents lblSys As System.Windows.Forms.Label
    Friend WithEvents txtFloatSys As System.Windows.Forms.TextBox
    Friend WithEvents txtPaymAmnt7Sys As System.Windows.Forms.TextBox
    Friend WithEvents txtPaymAmnt6Sys As System.Windows.Forms.TextBox
    Friend WithEvents txtPaymAmnt1Sys As System.Windows.Forms.TextBox
    Friend WithEvents txtPaymAmnt5Sys As System.Windows.Forms.TextBox
    Friend WithEvents txtPaymAmnt4Sys As System.Windows.Forms.TextBox
    Friend WithEvents txtPaymAmnt3Sys As System.Windows.Forms.TextBox
    Friend WithEvents txtPaymAmnt2Sys As System.Windows.Forms.TextBox
    Friend WithEvents txtFloatVar As System.Windows.Forms.TextBox
    Friend WithEvents txtPaymAmnt7Var As System.Windows.Forms.TextBox
    Friend WithEvents txtPaymAmnt6Var As System.Windows.Forms.TextBox
    Friend WithEvents txtPaymAmnt1Var As System.Windows.Forms.TextBox
    Friend WithEvents txtPaymAmnt5Var As System.Windows.Forms.TextBox
    Friend WithEvents txtPaymAmnt4Var As System.Windows.Forms.TextBox
    Friend WithEvents txtPaymAmnt3Var As System.Windows.Forms.TextBox
    Friend WithEvents txtPaymAmnt2Var As System.Windows.Forms.TextBox
    Friend WithEvents lblVar As System.Windows.Forms.Label
    Friend WithEvents lblTotalVar As System.Windows.Forms.Label
    Friend WithEvents lblTotals As System.Windows.Forms.Label
    Friend WithEvents lblVoids2 As System.Windows.Forms.Label
    Friend WithEvents btnFloat As System.Windows.Forms.Button
    Friend WithEvents lblTotalSys As System.Windows.Forms.Label
    Friend WithEvents lblVoids As System.Windows.Forms.Label
    Friend WithEvents rptTills As CrystalDecisions.CrystalReports.Engine.ReportDocument
    Friend WithEvents PrintDialog As System.Windows.Forms.PrintDialog
    Friend WithEvents btnEOD As System.Windows.Forms.Button
    Friend WithEvents btnOpenTill As System.Windows.Forms.Button

End Class
