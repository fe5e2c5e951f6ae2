Partial Class FRMPOS150
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnContinue = New System.Windows.Forms.Button()
        Me.btnPaymT1 = New System.Windows.Forms.Button()
        Me.btnPaymT2 = New System.Windows.Forms.Button()
        Me.txtPaymAmnt2User = New System.Windows.Forms.TextBox()
        Me.txtPaymAmnt3User = New System.Windows.Forms.TextBox()
        Me.btnPaymT3 = New System.Windows.Forms.Button()
        Me.txtPaymAmnt4User = New System.Windows.Forms.TextBox()
        Me.btnPaymT4 = New System.Windows.Forms.Button()
        Me.txtPaymAmnt5User = New System.Windows.Forms.TextBox()
        Me.btnPaymT5 = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.txtPaymAmnt1User = New System.Windows.Forms.TextBox()
        Me.lblTotalUser = New System.Windows.Forms.Label()
        Me.btnPaymT6 = New System.Windows.Forms.Button()
        Me.txtPaymAmnt6User = New System.Windows.Forms.TextBox()
        Me.btnPaymT7 = New System.Windows.Forms.Button()
        Me.txtPaymAmnt7User = New System.Windows.Forms.TextBox()
        Me.txtFloatUser = New System.Windows.Forms.TextBox()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.lblInput = New System.Windows.Forms.Label()
        Me.lblSys = New System.Windows.Forms.Label()
        Me.txtFloatSys = New System.Windows.Forms.TextBox()
        Me.txtPaymAmnt7Sys = New System.Windows.Forms.TextBox()
        Me.txtPaymAmnt6Sys = New System.Windows.Forms.TextBox()
        Me.txtPaymAmnt1Sys = New System.Windows.Forms.TextBox()
        Me.txtPaymAmnt5Sys = New System.Windows.Forms.TextBox()
        Me.txtPaymAmnt4Sys = New System.Windows.Forms.TextBox()
        Me.txtPaymAmnt3Sys = New System.Windows.Forms.TextBox()
        Me.txtPaymAmnt2Sys = New System.Windows.Forms.TextBox()
        Me.txtFloatVar = New System.Windows.Forms.TextBox()
        Me.txtPaymAmnt7Var = New System.Windows.Forms.TextBox()
        Me.txtPaymAmnt6Var = New System.Windows.Forms.TextBox()
        Me.txtPaymAmnt1Var = New System.Windows.Forms.TextBox()
        Me.txtPaymAmnt5Var = New System.Windows.Forms.TextBox()
        Me.txtPaymAmnt4Var = New System.Windows.Forms.TextBox()
        Me.txtPaymAmnt3Var = New System.Windows.Forms.TextBox()
        Me.txtPaymAmnt2Var = New System.Windows.Forms.TextBox()
        Me.lblVar = New System.Windows.Forms.Label()
        Me.lblTotalVar = New System.Windows.Forms.Label()
        Me.lblTotals = New System.Windows.Forms.Label()
        Me.lblVoids2 = New System.Windows.Forms.Label()
        Me.btnFloat = New System.Windows.Forms.Button()
        Me.lblTotalSys = New System.Windows.Forms.Label()
        Me.lblVoids = New System.Windows.Forms.Label()
        Me.rptTills = New CrystalDecisions.CrystalReports.Engine.ReportDocument()
        Me.PrintDialog = New System.Windows.Forms.PrintDialog()
        Me.btnEOD = New System.Windows.Forms.Button()
        Me.btnOpenTill = New System.Windows.Forms.Button()
        Me.btnCoinageCalculator = New System.Windows.Forms.Button()
        Me.btnItemsSold = New System.Windows.Forms.Button()
        Me.btnAllStaffCashup = New System.Windows.Forms.Button()
        Me.btnSelectStaffCashup = New System.Windows.Forms.Button()
        Me.btnBackSpace = New System.Windows.Forms.Button()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.btnDot = New System.Windows.Forms.Button()
        Me.btn0 = New System.Windows.Forms.Button()
        Me.btn9 = New System.Windows.Forms.Button()
        Me.btn8 = New System.Windows.Forms.Button()
        Me.btn7 = New System.Windows.Forms.Button()
        Me.btn6 = New System.Windows.Forms.Button()
        Me.btn5 = New System.Windows.Forms.Button()
        Me.btn4 = New System.Windows.Forms.Button()
        Me.btn3 = New System.Windows.Forms.Button()
        Me.btn2 = New System.Windows.Forms.Button()
        Me.btn1 = New System.Windows.Forms.Button()
        Me.btnItemsSoldClass = New System.Windows.Forms.Button()
        Me.btnStockCount = New System.Windows.Forms.Button()
        Me.lblStockShort = New System.Windows.Forms.Label()
        Me.lblStockShort2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnContinue
        '
        Me.btnContinue.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnContinue.AutoSize = True
        Me.btnContinue.BackColor = System.Drawing.Color.LightCyan
        Me.btnContinue.Font = New System.Drawing.Font("Arial", 17.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnContinue.ForeColor = System.Drawing.Color.Firebrick
        Me.btnContinue.Location = New System.Drawing.Point(591, 563)
        Me.btnContinue.Name = "btnContinue"
        Me.btnContinue.Size = New System.Drawing.Size(118, 65)
        Me.btnContinue.TabIndex = 10
        Me.btnContinue.Text = "Continue " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(F11)"
        Me.btnContinue.UseVisualStyleBackColor = False
        '
        'btnPaymT1
        '
        Me.btnPaymT1.AutoSize = True
        Me.btnPaymT1.BackColor = System.Drawing.Color.AliceBlue
        Me.btnPaymT1.CausesValidation = False
        Me.btnPaymT1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPaymT1.ForeColor = System.Drawing.Color.Firebrick
        Me.btnPaymT1.Location = New System.Drawing.Point(6, 120)
        Me.btnPaymT1.Name = "btnPaymT1"
        Me.btnPaymT1.Size = New System.Drawing.Size(160, 35)
        Me.btnPaymT1.TabIndex = 41
        Me.btnPaymT1.Text = "1"
        Me.btnPaymT1.UseVisualStyleBackColor = False
        Me.btnPaymT1.Visible = False
        '
        'btnPaymT2
        '
        Me.btnPaymT2.AutoSize = True
        Me.btnPaymT2.BackColor = System.Drawing.Color.AliceBlue
        Me.btnPaymT2.CausesValidation = False
        Me.btnPaymT2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPaymT2.ForeColor = System.Drawing.Color.Firebrick
        Me.btnPaymT2.Location = New System.Drawing.Point(6, 163)
        Me.btnPaymT2.Name = "btnPaymT2"
        Me.btnPaymT2.Size = New System.Drawing.Size(160, 35)
        Me.btnPaymT2.TabIndex = 42
        Me.btnPaymT2.Text = "2"
        Me.btnPaymT2.UseVisualStyleBackColor = False
        Me.btnPaymT2.Visible = False
        '
        'txtPaymAmnt2User
        '
        Me.txtPaymAmnt2User.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txtPaymAmnt2User.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPaymAmnt2User.ForeColor = System.Drawing.Color.Black
        Me.txtPaymAmnt2User.Location = New System.Drawing.Point(173, 164)
        Me.txtPaymAmnt2User.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPaymAmnt2User.MaxLength = 12
        Me.txtPaymAmnt2User.Name = "txtPaymAmnt2User"
        Me.txtPaymAmnt2User.Size = New System.Drawing.Size(151, 31)
        Me.txtPaymAmnt2User.TabIndex = 2
        Me.txtPaymAmnt2User.Tag = "VAL"
        Me.txtPaymAmnt2User.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPaymAmnt2User.Visible = False
        '
        'txtPaymAmnt3User
        '
        Me.txtPaymAmnt3User.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txtPaymAmnt3User.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPaymAmnt3User.ForeColor = System.Drawing.Color.Black
        Me.txtPaymAmnt3User.Location = New System.Drawing.Point(173, 207)
        Me.txtPaymAmnt3User.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPaymAmnt3User.MaxLength = 12
        Me.txtPaymAmnt3User.Name = "txtPaymAmnt3User"
        Me.txtPaymAmnt3User.Size = New System.Drawing.Size(151, 31)
        Me.txtPaymAmnt3User.TabIndex = 3
        Me.txtPaymAmnt3User.Tag = "VAL"
        Me.txtPaymAmnt3User.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPaymAmnt3User.Visible = False
        '
        'btnPaymT3
        '
        Me.btnPaymT3.AutoSize = True
        Me.btnPaymT3.BackColor = System.Drawing.Color.AliceBlue
        Me.btnPaymT3.CausesValidation = False
        Me.btnPaymT3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPaymT3.ForeColor = System.Drawing.Color.Firebrick
        Me.btnPaymT3.Location = New System.Drawing.Point(6, 206)
        Me.btnPaymT3.Name = "btnPaymT3"
        Me.btnPaymT3.Size = New System.Drawing.Size(160, 35)
        Me.btnPaymT3.TabIndex = 43
        Me.btnPaymT3.Text = "3"
        Me.btnPaymT3.UseVisualStyleBackColor = False
        Me.btnPaymT3.Visible = False
        '
        'txtPaymAmnt4User
        '
        Me.txtPaymAmnt4User.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txtPaymAmnt4User.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPaymAmnt4User.ForeColor = System.Drawing.Color.Black
        Me.txtPaymAmnt4User.Location = New System.Drawing.Point(173, 251)
        Me.txtPaymAmnt4User.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPaymAmnt4User.MaxLength = 12
        Me.txtPaymAmnt4User.Name = "txtPaymAmnt4User"
        Me.txtPaymAmnt4User.Size = New System.Drawing.Size(150, 31)
        Me.txtPaymAmnt4User.TabIndex = 4
        Me.txtPaymAmnt4User.Tag = "VAL"
        Me.txtPaymAmnt4User.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPaymAmnt4User.Visible = False
        '
        'btnPaymT4
        '
        Me.btnPaymT4.AutoSize = True
        Me.btnPaymT4.BackColor = System.Drawing.Color.AliceBlue
        Me.btnPaymT4.CausesValidation = False
        Me.btnPaymT4.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPaymT4.ForeColor = System.Drawing.Color.Firebrick
        Me.btnPaymT4.Location = New System.Drawing.Point(6, 250)
        Me.btnPaymT4.Name = "btnPaymT4"
        Me.btnPaymT4.Size = New System.Drawing.Size(160, 35)
        Me.btnPaymT4.TabIndex = 44
        Me.btnPaymT4.Text = "4"
        Me.btnPaymT4.UseVisualStyleBackColor = False
        Me.btnPaymT4.Visible = False
        '
        'txtPaymAmnt5User
        '
        Me.txtPaymAmnt5User.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txtPaymAmnt5User.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPaymAmnt5User.ForeColor = System.Drawing.Color.Black
        Me.txtPaymAmnt5User.Location = New System.Drawing.Point(173, 293)
        Me.txtPaymAmnt5User.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPaymAmnt5User.MaxLength = 12
        Me.txtPaymAmnt5User.Name = "txtPaymAmnt5User"
        Me.txtPaymAmnt5User.Size = New System.Drawing.Size(150, 31)
        Me.txtPaymAmnt5User.TabIndex = 5
        Me.txtPaymAmnt5User.Tag = "VAL"
        Me.txtPaymAmnt5User.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPaymAmnt5User.Visible = False
        '
        'btnPaymT5
        '
        Me.btnPaymT5.AutoSize = True
        Me.btnPaymT5.BackColor = System.Drawing.Color.AliceBlue
        Me.btnPaymT5.CausesValidation = False
        Me.btnPaymT5.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPaymT5.ForeColor = System.Drawing.Color.Firebrick
        Me.btnPaymT5.Location = New System.Drawing.Point(6, 292)
        Me.btnPaymT5.Name = "btnPaymT5"
        Me.btnPaymT5.Size = New System.Drawing.Size(160, 35)
        Me.btnPaymT5.TabIndex = 45
        Me.btnPaymT5.Text = "5"
        Me.btnPaymT5.UseVisualStyleBackColor = False
        Me.btnPaymT5.Visible = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.AutoSize = True
        Me.btnClose.BackColor = System.Drawing.Color.MistyRose
        Me.btnClose.CausesValidation = False
        Me.btnClose.Font = New System.Drawing.Font("Arial", 17.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.Firebrick
        Me.btnClose.Location = New System.Drawing.Point(714, 563)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(120, 65)
        Me.btnClose.TabIndex = 12
        Me.btnClose.TabStop = False
        Me.btnClose.Text = "Close" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(ESC)"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'txtPaymAmnt1User
        '
        Me.txtPaymAmnt1User.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txtPaymAmnt1User.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPaymAmnt1User.ForeColor = System.Drawing.Color.Black
        Me.txtPaymAmnt1User.Location = New System.Drawing.Point(173, 121)
        Me.txtPaymAmnt1User.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPaymAmnt1User.MaxLength = 12
        Me.txtPaymAmnt1User.Name = "txtPaymAmnt1User"
        Me.txtPaymAmnt1User.Size = New System.Drawing.Size(151, 31)
        Me.txtPaymAmnt1User.TabIndex = 1
        Me.txtPaymAmnt1User.Tag = "VAL"
        Me.txtPaymAmnt1User.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPaymAmnt1User.Visible = False
        '
        'lblTotalUser
        '
        Me.lblTotalUser.BackColor = System.Drawing.Color.Orange
        Me.lblTotalUser.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTotalUser.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTotalUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalUser.ForeColor = System.Drawing.Color.Black
        Me.lblTotalUser.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTotalUser.Location = New System.Drawing.Point(172, 429)
        Me.lblTotalUser.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTotalUser.Name = "lblTotalUser"
        Me.lblTotalUser.Size = New System.Drawing.Size(151, 35)
        Me.lblTotalUser.TabIndex = 93
        Me.lblTotalUser.Text = "0.00"
        Me.lblTotalUser.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnPaymT6
        '
        Me.btnPaymT6.AutoSize = True
        Me.btnPaymT6.BackColor = System.Drawing.Color.AliceBlue
        Me.btnPaymT6.CausesValidation = False
        Me.btnPaymT6.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPaymT6.ForeColor = System.Drawing.Color.Firebrick
        Me.btnPaymT6.Location = New System.Drawing.Point(6, 335)
        Me.btnPaymT6.Name = "btnPaymT6"
        Me.btnPaymT6.Size = New System.Drawing.Size(160, 35)
        Me.btnPaymT6.TabIndex = 46
        Me.btnPaymT6.Text = "6"
        Me.btnPaymT6.UseVisualStyleBackColor = False
        Me.btnPaymT6.Visible = False
        '
        'txtPaymAmnt6User
        '
        Me.txtPaymAmnt6User.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txtPaymAmnt6User.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPaymAmnt6User.ForeColor = System.Drawing.Color.Black
        Me.txtPaymAmnt6User.Location = New System.Drawing.Point(173, 336)
        Me.txtPaymAmnt6User.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPaymAmnt6User.MaxLength = 12
        Me.txtPaymAmnt6User.Name = "txtPaymAmnt6User"
        Me.txtPaymAmnt6User.Size = New System.Drawing.Size(150, 31)
        Me.txtPaymAmnt6User.TabIndex = 6
        Me.txtPaymAmnt6User.Tag = "VAL"
        Me.txtPaymAmnt6User.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPaymAmnt6User.Visible = False
        '
        'btnPaymT7
        '
        Me.btnPaymT7.AutoSize = True
        Me.btnPaymT7.BackColor = System.Drawing.Color.AliceBlue
        Me.btnPaymT7.CausesValidation = False
        Me.btnPaymT7.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPaymT7.ForeColor = System.Drawing.Color.Firebrick
        Me.btnPaymT7.Location = New System.Drawing.Point(6, 378)
        Me.btnPaymT7.Name = "btnPaymT7"
        Me.btnPaymT7.Size = New System.Drawing.Size(159, 35)
        Me.btnPaymT7.TabIndex = 47
        Me.btnPaymT7.Text = "7"
        Me.btnPaymT7.UseVisualStyleBackColor = False
        Me.btnPaymT7.Visible = False
        '
        'txtPaymAmnt7User
        '
        Me.txtPaymAmnt7User.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txtPaymAmnt7User.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPaymAmnt7User.ForeColor = System.Drawing.Color.Black
        Me.txtPaymAmnt7User.Location = New System.Drawing.Point(173, 379)
        Me.txtPaymAmnt7User.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPaymAmnt7User.MaxLength = 12
        Me.txtPaymAmnt7User.Name = "txtPaymAmnt7User"
        Me.txtPaymAmnt7User.Size = New System.Drawing.Size(150, 31)
        Me.txtPaymAmnt7User.TabIndex = 7
        Me.txtPaymAmnt7User.Tag = "VAL"
        Me.txtPaymAmnt7User.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPaymAmnt7User.Visible = False
        '
        'txtFloatUser
        '
        Me.txtFloatUser.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txtFloatUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFloatUser.ForeColor = System.Drawing.Color.Black
        Me.txtFloatUser.Location = New System.Drawing.Point(172, 78)
        Me.txtFloatUser.Margin = New System.Windows.Forms.Padding(4)
        Me.txtFloatUser.MaxLength = 12
        Me.txtFloatUser.Name = "txtFloatUser"
        Me.txtFloatUser.Size = New System.Drawing.Size(151, 31)
        Me.txtFloatUser.TabIndex = 0
        Me.txtFloatUser.Tag = "VAL"
        Me.txtFloatUser.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFloatUser.Visible = False
        '
        'lblHeader
        '
        Me.lblHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblHeader.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblHeader.Font = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.ForeColor = System.Drawing.Color.SteelBlue
        Me.lblHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblHeader.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(216, 25)
        Me.lblHeader.TabIndex = 103
        Me.lblHeader.Text = "Till Cash-Up"
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblInput
        '
        Me.lblInput.AutoSize = True
        Me.lblInput.Font = New System.Drawing.Font("Calibri", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInput.Location = New System.Drawing.Point(167, 43)
        Me.lblInput.Name = "lblInput"
        Me.lblInput.Size = New System.Drawing.Size(130, 29)
        Me.lblInput.TabIndex = 301
        Me.lblInput.Text = "Input Totals"
        Me.lblInput.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSys
        '
        Me.lblSys.AutoSize = True
        Me.lblSys.Font = New System.Drawing.Font("Calibri", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSys.Location = New System.Drawing.Point(326, 43)
        Me.lblSys.Name = "lblSys"
        Me.lblSys.Size = New System.Drawing.Size(149, 29)
        Me.lblSys.TabIndex = 302
        Me.lblSys.Text = "System Totals"
        Me.lblSys.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtFloatSys
        '
        Me.txtFloatSys.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txtFloatSys.Enabled = False
        Me.txtFloatSys.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFloatSys.ForeColor = System.Drawing.Color.Black
        Me.txtFloatSys.Location = New System.Drawing.Point(331, 78)
        Me.txtFloatSys.Margin = New System.Windows.Forms.Padding(4)
        Me.txtFloatSys.MaxLength = 12
        Me.txtFloatSys.Name = "txtFloatSys"
        Me.txtFloatSys.Size = New System.Drawing.Size(150, 31)
        Me.txtFloatSys.TabIndex = 303
        Me.txtFloatSys.Tag = "VAL"
        Me.txtFloatSys.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFloatSys.Visible = False
        '
        'txtPaymAmnt7Sys
        '
        Me.txtPaymAmnt7Sys.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txtPaymAmnt7Sys.Enabled = False
        Me.txtPaymAmnt7Sys.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPaymAmnt7Sys.ForeColor = System.Drawing.Color.Black
        Me.txtPaymAmnt7Sys.Location = New System.Drawing.Point(331, 379)
        Me.txtPaymAmnt7Sys.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPaymAmnt7Sys.MaxLength = 12
        Me.txtPaymAmnt7Sys.Name = "txtPaymAmnt7Sys"
        Me.txtPaymAmnt7Sys.Size = New System.Drawing.Size(150, 31)
        Me.txtPaymAmnt7Sys.TabIndex = 310
        Me.txtPaymAmnt7Sys.Tag = "VAL"
        Me.txtPaymAmnt7Sys.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPaymAmnt7Sys.Visible = False
        '
        'txtPaymAmnt6Sys
        '
        Me.txtPaymAmnt6Sys.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txtPaymAmnt6Sys.Enabled = False
        Me.txtPaymAmnt6Sys.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPaymAmnt6Sys.ForeColor = System.Drawing.Color.Black
        Me.txtPaymAmnt6Sys.Location = New System.Drawing.Point(331, 336)
        Me.txtPaymAmnt6Sys.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPaymAmnt6Sys.MaxLength = 12
        Me.txtPaymAmnt6Sys.Name = "txtPaymAmnt6Sys"
        Me.txtPaymAmnt6Sys.Size = New System.Drawing.Size(150, 31)
        Me.txtPaymAmnt6Sys.TabIndex = 309
        Me.txtPaymAmnt6Sys.Tag = "VAL"
        Me.txtPaymAmnt6Sys.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPaymAmnt6Sys.Visible = False
        '
        'txtPaymAmnt1Sys
        '
        Me.txtPaymAmnt1Sys.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txtPaymAmnt1Sys.Enabled = False
        Me.txtPaymAmnt1Sys.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPaymAmnt1Sys.ForeColor = System.Drawing.Color.Black
        Me.txtPaymAmnt1Sys.Location = New System.Drawing.Point(331, 121)
        Me.txtPaymAmnt1Sys.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPaymAmnt1Sys.MaxLength = 12
        Me.txtPaymAmnt1Sys.Name = "txtPaymAmnt1Sys"
        Me.txtPaymAmnt1Sys.Size = New System.Drawing.Size(150, 31)
        Me.txtPaymAmnt1Sys.TabIndex = 304
        Me.txtPaymAmnt1Sys.Tag = "VAL"
        Me.txtPaymAmnt1Sys.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPaymAmnt1Sys.Visible = False
        '
        'txtPaymAmnt5Sys
        '
        Me.txtPaymAmnt5Sys.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txtPaymAmnt5Sys.Enabled = False
        Me.txtPaymAmnt5Sys.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPaymAmnt5Sys.ForeColor = System.Drawing.Color.Black
        Me.txtPaymAmnt5Sys.Location = New System.Drawing.Point(331, 293)
        Me.txtPaymAmnt5Sys.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPaymAmnt5Sys.MaxLength = 12
        Me.txtPaymAmnt5Sys.Name = "txtPaymAmnt5Sys"
        Me.txtPaymAmnt5Sys.Size = New System.Drawing.Size(150, 31)
        Me.txtPaymAmnt5Sys.TabIndex = 308
        Me.txtPaymAmnt5Sys.Tag = "VAL"
        Me.txtPaymAmnt5Sys.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPaymAmnt5Sys.Visible = False
        '
        'txtPaymAmnt4Sys
        '
        Me.txtPaymAmnt4Sys.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txtPaymAmnt4Sys.Enabled = False
        Me.txtPaymAmnt4Sys.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPaymAmnt4Sys.ForeColor = System.Drawing.Color.Black
        Me.txtPaymAmnt4Sys.Location = New System.Drawing.Point(331, 251)
        Me.txtPaymAmnt4Sys.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPaymAmnt4Sys.MaxLength = 12
        Me.txtPaymAmnt4Sys.Name = "txtPaymAmnt4Sys"
        Me.txtPaymAmnt4Sys.Size = New System.Drawing.Size(150, 31)
        Me.txtPaymAmnt4Sys.TabIndex = 307
        Me.txtPaymAmnt4Sys.Tag = "VAL"
        Me.txtPaymAmnt4Sys.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPaymAmnt4Sys.Visible = False
        '
        'txtPaymAmnt3Sys
        '
        Me.txtPaymAmnt3Sys.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txtPaymAmnt3Sys.Enabled = False
        Me.txtPaymAmnt3Sys.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPaymAmnt3Sys.ForeColor = System.Drawing.Color.Black
        Me.txtPaymAmnt3Sys.Location = New System.Drawing.Point(331, 207)
        Me.txtPaymAmnt3Sys.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPaymAmnt3Sys.MaxLength = 12
        Me.txtPaymAmnt3Sys.Name = "txtPaymAmnt3Sys"
        Me.txtPaymAmnt3Sys.Size = New System.Drawing.Size(150, 31)
        Me.txtPaymAmnt3Sys.TabIndex = 306
        Me.txtPaymAmnt3Sys.Tag = "VAL"
        Me.txtPaymAmnt3Sys.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPaymAmnt3Sys.Visible = False
        '
        'txtPaymAmnt2Sys
        '
        Me.txtPaymAmnt2Sys.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txtPaymAmnt2Sys.Enabled = False
        Me.txtPaymAmnt2Sys.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPaymAmnt2Sys.ForeColor = System.Drawing.Color.Black
        Me.txtPaymAmnt2Sys.Location = New System.Drawing.Point(331, 164)
        Me.txtPaymAmnt2Sys.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPaymAmnt2Sys.MaxLength = 12
        Me.txtPaymAmnt2Sys.Name = "txtPaymAmnt2Sys"
        Me.txtPaymAmnt2Sys.Size = New System.Drawing.Size(150, 31)
        Me.txtPaymAmnt2Sys.TabIndex = 305
        Me.txtPaymAmnt2Sys.Tag = "VAL"
        Me.txtPaymAmnt2Sys.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPaymAmnt2Sys.Visible = False
        '
        'txtFloatVar
        '
        Me.txtFloatVar.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txtFloatVar.Enabled = False
        Me.txtFloatVar.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFloatVar.ForeColor = System.Drawing.Color.Black
        Me.txtFloatVar.Location = New System.Drawing.Point(489, 78)
        Me.txtFloatVar.Margin = New System.Windows.Forms.Padding(4)
        Me.txtFloatVar.MaxLength = 12
        Me.txtFloatVar.Name = "txtFloatVar"
        Me.txtFloatVar.Size = New System.Drawing.Size(151, 31)
        Me.txtFloatVar.TabIndex = 311
        Me.txtFloatVar.Tag = "VAL"
        Me.txtFloatVar.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFloatVar.Visible = False
        '
        'txtPaymAmnt7Var
        '
        Me.txtPaymAmnt7Var.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txtPaymAmnt7Var.Enabled = False
        Me.txtPaymAmnt7Var.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPaymAmnt7Var.ForeColor = System.Drawing.Color.Black
        Me.txtPaymAmnt7Var.Location = New System.Drawing.Point(490, 379)
        Me.txtPaymAmnt7Var.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPaymAmnt7Var.MaxLength = 12
        Me.txtPaymAmnt7Var.Name = "txtPaymAmnt7Var"
        Me.txtPaymAmnt7Var.Size = New System.Drawing.Size(150, 31)
        Me.txtPaymAmnt7Var.TabIndex = 318
        Me.txtPaymAmnt7Var.Tag = "VAL"
        Me.txtPaymAmnt7Var.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPaymAmnt7Var.Visible = False
        '
        'txtPaymAmnt6Var
        '
        Me.txtPaymAmnt6Var.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txtPaymAmnt6Var.Enabled = False
        Me.txtPaymAmnt6Var.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPaymAmnt6Var.ForeColor = System.Drawing.Color.Black
        Me.txtPaymAmnt6Var.Location = New System.Drawing.Point(490, 336)
        Me.txtPaymAmnt6Var.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPaymAmnt6Var.MaxLength = 12
        Me.txtPaymAmnt6Var.Name = "txtPaymAmnt6Var"
        Me.txtPaymAmnt6Var.Size = New System.Drawing.Size(150, 31)
        Me.txtPaymAmnt6Var.TabIndex = 317
        Me.txtPaymAmnt6Var.Tag = "VAL"
        Me.txtPaymAmnt6Var.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPaymAmnt6Var.Visible = False
        '
        'txtPaymAmnt1Var
        '
        Me.txtPaymAmnt1Var.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txtPaymAmnt1Var.Enabled = False
        Me.txtPaymAmnt1Var.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPaymAmnt1Var.ForeColor = System.Drawing.Color.Black
        Me.txtPaymAmnt1Var.Location = New System.Drawing.Point(490, 121)
        Me.txtPaymAmnt1Var.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPaymAmnt1Var.MaxLength = 12
        Me.txtPaymAmnt1Var.Name = "txtPaymAmnt1Var"
        Me.txtPaymAmnt1Var.Size = New System.Drawing.Size(151, 31)
        Me.txtPaymAmnt1Var.TabIndex = 312
        Me.txtPaymAmnt1Var.Tag = "VAL"
        Me.txtPaymAmnt1Var.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPaymAmnt1Var.Visible = False
        '
        'txtPaymAmnt5Var
        '
        Me.txtPaymAmnt5Var.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txtPaymAmnt5Var.Enabled = False
        Me.txtPaymAmnt5Var.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPaymAmnt5Var.ForeColor = System.Drawing.Color.Black
        Me.txtPaymAmnt5Var.Location = New System.Drawing.Point(490, 293)
        Me.txtPaymAmnt5Var.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPaymAmnt5Var.MaxLength = 12
        Me.txtPaymAmnt5Var.Name = "txtPaymAmnt5Var"
        Me.txtPaymAmnt5Var.Size = New System.Drawing.Size(150, 31)
        Me.txtPaymAmnt5Var.TabIndex = 316
        Me.txtPaymAmnt5Var.Tag = "VAL"
        Me.txtPaymAmnt5Var.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPaymAmnt5Var.Visible = False
        '
        'txtPaymAmnt4Var
        '
        Me.txtPaymAmnt4Var.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txtPaymAmnt4Var.Enabled = False
        Me.txtPaymAmnt4Var.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPaymAmnt4Var.ForeColor = System.Drawing.Color.Black
        Me.txtPaymAmnt4Var.Location = New System.Drawing.Point(490, 251)
        Me.txtPaymAmnt4Var.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPaymAmnt4Var.MaxLength = 12
        Me.txtPaymAmnt4Var.Name = "txtPaymAmnt4Var"
        Me.txtPaymAmnt4Var.Size = New System.Drawing.Size(150, 31)
        Me.txtPaymAmnt4Var.TabIndex = 315
        Me.txtPaymAmnt4Var.Tag = "VAL"
        Me.txtPaymAmnt4Var.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPaymAmnt4Var.Visible = False
        '
        'txtPaymAmnt3Var
        '
        Me.txtPaymAmnt3Var.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txtPaymAmnt3Var.Enabled = False
        Me.txtPaymAmnt3Var.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPaymAmnt3Var.ForeColor = System.Drawing.Color.Black
        Me.txtPaymAmnt3Var.Location = New System.Drawing.Point(490, 207)
        Me.txtPaymAmnt3Var.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPaymAmnt3Var.MaxLength = 12
        Me.txtPaymAmnt3Var.Name = "txtPaymAmnt3Var"
        Me.txtPaymAmnt3Var.Size = New System.Drawing.Size(151, 31)
        Me.txtPaymAmnt3Var.TabIndex = 314
        Me.txtPaymAmnt3Var.Tag = "VAL"
        Me.txtPaymAmnt3Var.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPaymAmnt3Var.Visible = False
        '
        'txtPaymAmnt2Var
        '
        Me.txtPaymAmnt2Var.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txtPaymAmnt2Var.Enabled = False
        Me.txtPaymAmnt2Var.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPaymAmnt2Var.ForeColor = System.Drawing.Color.Black
        Me.txtPaymAmnt2Var.Location = New System.Drawing.Point(490, 164)
        Me.txtPaymAmnt2Var.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPaymAmnt2Var.MaxLength = 12
        Me.txtPaymAmnt2Var.Name = "txtPaymAmnt2Var"
        Me.txtPaymAmnt2Var.Size = New System.Drawing.Size(151, 31)
        Me.txtPaymAmnt2Var.TabIndex = 313
        Me.txtPaymAmnt2Var.Tag = "VAL"
        Me.txtPaymAmnt2Var.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPaymAmnt2Var.Visible = False
        '
        'lblVar
        '
        Me.lblVar.AutoSize = True
        Me.lblVar.Font = New System.Drawing.Font("Calibri", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVar.Location = New System.Drawing.Point(485, 43)
        Me.lblVar.Name = "lblVar"
        Me.lblVar.Size = New System.Drawing.Size(125, 29)
        Me.lblVar.TabIndex = 319
        Me.lblVar.Text = "Short/Over"
        Me.lblVar.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTotalVar
        '
        Me.lblTotalVar.BackColor = System.Drawing.Color.LightBlue
        Me.lblTotalVar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTotalVar.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTotalVar.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalVar.ForeColor = System.Drawing.Color.Black
        Me.lblTotalVar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTotalVar.Location = New System.Drawing.Point(489, 429)
        Me.lblTotalVar.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTotalVar.Name = "lblTotalVar"
        Me.lblTotalVar.Size = New System.Drawing.Size(151, 35)
        Me.lblTotalVar.TabIndex = 324
        Me.lblTotalVar.Text = "0.00"
        Me.lblTotalVar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotals
        '
        Me.lblTotals.AutoSize = True
        Me.lblTotals.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotals.Location = New System.Drawing.Point(0, 430)
        Me.lblTotals.Name = "lblTotals"
        Me.lblTotals.Size = New System.Drawing.Size(95, 31)
        Me.lblTotals.TabIndex = 327
        Me.lblTotals.Text = "Totals"
        '
        'lblVoids2
        '
        Me.lblVoids2.AutoSize = True
        Me.lblVoids2.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVoids2.Location = New System.Drawing.Point(0, 478)
        Me.lblVoids2.Name = "lblVoids2"
        Me.lblVoids2.Size = New System.Drawing.Size(87, 31)
        Me.lblVoids2.TabIndex = 329
        Me.lblVoids2.Text = "Voids"
        Me.lblVoids2.Visible = False
        '
        'btnFloat
        '
        Me.btnFloat.AutoSize = True
        Me.btnFloat.BackColor = System.Drawing.Color.AliceBlue
        Me.btnFloat.CausesValidation = False
        Me.btnFloat.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFloat.ForeColor = System.Drawing.Color.Firebrick
        Me.btnFloat.Location = New System.Drawing.Point(5, 77)
        Me.btnFloat.Name = "btnFloat"
        Me.btnFloat.Size = New System.Drawing.Size(160, 35)
        Me.btnFloat.TabIndex = 330
        Me.btnFloat.Text = "FLOAT"
        Me.btnFloat.UseVisualStyleBackColor = False
        Me.btnFloat.Visible = False
        '
        'lblTotalSys
        '
        Me.lblTotalSys.BackColor = System.Drawing.Color.PaleGreen
        Me.lblTotalSys.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTotalSys.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTotalSys.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalSys.ForeColor = System.Drawing.Color.Black
        Me.lblTotalSys.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTotalSys.Location = New System.Drawing.Point(331, 429)
        Me.lblTotalSys.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTotalSys.Name = "lblTotalSys"
        Me.lblTotalSys.Size = New System.Drawing.Size(150, 35)
        Me.lblTotalSys.TabIndex = 331
        Me.lblTotalSys.Text = "0.00"
        Me.lblTotalSys.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblVoids
        '
        Me.lblVoids.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblVoids.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblVoids.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblVoids.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVoids.ForeColor = System.Drawing.Color.Black
        Me.lblVoids.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblVoids.Location = New System.Drawing.Point(172, 478)
        Me.lblVoids.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblVoids.Name = "lblVoids"
        Me.lblVoids.Size = New System.Drawing.Size(152, 35)
        Me.lblVoids.TabIndex = 332
        Me.lblVoids.Text = "0"
        Me.lblVoids.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblVoids.Visible = False
        '
        'PrintDialog
        '
        Me.PrintDialog.UseEXDialog = True
        '
        'btnEOD
        '
        Me.btnEOD.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEOD.BackColor = System.Drawing.Color.LightCyan
        Me.btnEOD.CausesValidation = False
        Me.btnEOD.Font = New System.Drawing.Font("Arial", 17.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEOD.ForeColor = System.Drawing.Color.Black
        Me.btnEOD.Location = New System.Drawing.Point(714, 492)
        Me.btnEOD.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnEOD.Name = "btnEOD"
        Me.btnEOD.Size = New System.Drawing.Size(120, 65)
        Me.btnEOD.TabIndex = 333
        Me.btnEOD.Text = "End Of " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Day (F5)"
        Me.btnEOD.UseVisualStyleBackColor = False
        '
        'btnOpenTill
        '
        Me.btnOpenTill.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpenTill.AutoSize = True
        Me.btnOpenTill.BackColor = System.Drawing.Color.Thistle
        Me.btnOpenTill.CausesValidation = False
        Me.btnOpenTill.Font = New System.Drawing.Font("Arial", 17.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOpenTill.ForeColor = System.Drawing.Color.Black
        Me.btnOpenTill.Location = New System.Drawing.Point(463, 492)
        Me.btnOpenTill.Name = "btnOpenTill"
        Me.btnOpenTill.Size = New System.Drawing.Size(120, 65)
        Me.btnOpenTill.TabIndex = 334
        Me.btnOpenTill.Text = "Open Till" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(F8)"
        Me.btnOpenTill.UseVisualStyleBackColor = False
        '
        'btnCoinageCalculator
        '
        Me.btnCoinageCalculator.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCoinageCalculator.AutoSize = True
        Me.btnCoinageCalculator.BackColor = System.Drawing.Color.Thistle
        Me.btnCoinageCalculator.CausesValidation = False
        Me.btnCoinageCalculator.Font = New System.Drawing.Font("Arial", 17.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCoinageCalculator.ForeColor = System.Drawing.Color.Black
        Me.btnCoinageCalculator.Location = New System.Drawing.Point(589, 492)
        Me.btnCoinageCalculator.Name = "btnCoinageCalculator"
        Me.btnCoinageCalculator.Size = New System.Drawing.Size(120, 65)
        Me.btnCoinageCalculator.TabIndex = 335
        Me.btnCoinageCalculator.Text = "Coinage" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(F9)"
        Me.btnCoinageCalculator.UseVisualStyleBackColor = False
        '
        'btnItemsSold
        '
        Me.btnItemsSold.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnItemsSold.AutoSize = True
        Me.btnItemsSold.BackColor = System.Drawing.Color.IndianRed
        Me.btnItemsSold.CausesValidation = False
        Me.btnItemsSold.Font = New System.Drawing.Font("Arial", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnItemsSold.ForeColor = System.Drawing.Color.Black
        Me.btnItemsSold.Location = New System.Drawing.Point(180, 576)
        Me.btnItemsSold.Name = "btnItemsSold"
        Me.btnItemsSold.Size = New System.Drawing.Size(110, 53)
        Me.btnItemsSold.TabIndex = 336
        Me.btnItemsSold.Text = "Print Items" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Sold"
        Me.btnItemsSold.UseVisualStyleBackColor = False
        '
        'btnAllStaffCashup
        '
        Me.btnAllStaffCashup.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAllStaffCashup.AutoSize = True
        Me.btnAllStaffCashup.BackColor = System.Drawing.Color.PaleGreen
        Me.btnAllStaffCashup.CausesValidation = False
        Me.btnAllStaffCashup.Font = New System.Drawing.Font("Arial", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAllStaffCashup.ForeColor = System.Drawing.Color.Black
        Me.btnAllStaffCashup.Location = New System.Drawing.Point(5, 576)
        Me.btnAllStaffCashup.Name = "btnAllStaffCashup"
        Me.btnAllStaffCashup.Size = New System.Drawing.Size(169, 53)
        Me.btnAllStaffCashup.TabIndex = 337
        Me.btnAllStaffCashup.Text = "Print All Staff " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Cash-Up Slip"
        Me.btnAllStaffCashup.UseVisualStyleBackColor = False
        '
        'btnSelectStaffCashup
        '
        Me.btnSelectStaffCashup.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSelectStaffCashup.BackColor = System.Drawing.Color.Orange
        Me.btnSelectStaffCashup.CausesValidation = False
        Me.btnSelectStaffCashup.Font = New System.Drawing.Font("Arial", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectStaffCashup.ForeColor = System.Drawing.Color.Black
        Me.btnSelectStaffCashup.Location = New System.Drawing.Point(296, 576)
        Me.btnSelectStaffCashup.Name = "btnSelectStaffCashup"
        Me.btnSelectStaffCashup.Size = New System.Drawing.Size(201, 52)
        Me.btnSelectStaffCashup.TabIndex = 338
        Me.btnSelectStaffCashup.Text = "Print Selected Staff" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Cash-Up Slip"
        Me.btnSelectStaffCashup.UseVisualStyleBackColor = False
        '
        'btnBackSpace
        '
        Me.btnBackSpace.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBackSpace.AutoSize = True
        Me.btnBackSpace.BackColor = System.Drawing.Color.Azure
        Me.btnBackSpace.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBackSpace.ForeColor = System.Drawing.Color.Black
        Me.btnBackSpace.Location = New System.Drawing.Point(645, 362)
        Me.btnBackSpace.Margin = New System.Windows.Forms.Padding(4)
        Me.btnBackSpace.Name = "btnBackSpace"
        Me.btnBackSpace.Size = New System.Drawing.Size(100, 60)
        Me.btnBackSpace.TabIndex = 350
        Me.btnBackSpace.Text = "BACK" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SPACE"
        Me.btnBackSpace.UseVisualStyleBackColor = False
        '
        'btnClear
        '
        Me.btnClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClear.AutoSize = True
        Me.btnClear.BackColor = System.Drawing.Color.Azure
        Me.btnClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClear.ForeColor = System.Drawing.Color.Black
        Me.btnClear.Location = New System.Drawing.Point(747, 362)
        Me.btnClear.Margin = New System.Windows.Forms.Padding(4)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(87, 60)
        Me.btnClear.TabIndex = 351
        Me.btnClear.Text = "RESET" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "AMOUNT"
        Me.btnClear.UseVisualStyleBackColor = False
        '
        'btnDot
        '
        Me.btnDot.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDot.AutoSize = True
        Me.btnDot.BackColor = System.Drawing.Color.Azure
        Me.btnDot.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDot.ForeColor = System.Drawing.Color.Black
        Me.btnDot.Location = New System.Drawing.Point(749, 292)
        Me.btnDot.Margin = New System.Windows.Forms.Padding(4)
        Me.btnDot.Name = "btnDot"
        Me.btnDot.Size = New System.Drawing.Size(85, 65)
        Me.btnDot.TabIndex = 340
        Me.btnDot.Text = "."
        Me.btnDot.UseVisualStyleBackColor = False
        '
        'btn0
        '
        Me.btn0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn0.AutoSize = True
        Me.btn0.BackColor = System.Drawing.Color.Azure
        Me.btn0.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0.ForeColor = System.Drawing.Color.Black
        Me.btn0.Location = New System.Drawing.Point(645, 292)
        Me.btn0.Margin = New System.Windows.Forms.Padding(4)
        Me.btn0.Name = "btn0"
        Me.btn0.Size = New System.Drawing.Size(102, 65)
        Me.btn0.TabIndex = 339
        Me.btn0.Text = "0"
        Me.btn0.UseVisualStyleBackColor = False
        '
        'btn9
        '
        Me.btn9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn9.AutoSize = True
        Me.btn9.BackColor = System.Drawing.Color.Azure
        Me.btn9.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn9.ForeColor = System.Drawing.Color.Black
        Me.btn9.Location = New System.Drawing.Point(773, 76)
        Me.btn9.Margin = New System.Windows.Forms.Padding(4)
        Me.btn9.Name = "btn9"
        Me.btn9.Size = New System.Drawing.Size(61, 65)
        Me.btn9.TabIndex = 349
        Me.btn9.Text = "9"
        Me.btn9.UseVisualStyleBackColor = False
        '
        'btn8
        '
        Me.btn8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn8.AutoSize = True
        Me.btn8.BackColor = System.Drawing.Color.Azure
        Me.btn8.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn8.ForeColor = System.Drawing.Color.Black
        Me.btn8.Location = New System.Drawing.Point(710, 76)
        Me.btn8.Margin = New System.Windows.Forms.Padding(4)
        Me.btn8.Name = "btn8"
        Me.btn8.Size = New System.Drawing.Size(61, 65)
        Me.btn8.TabIndex = 348
        Me.btn8.Text = "8"
        Me.btn8.UseVisualStyleBackColor = False
        '
        'btn7
        '
        Me.btn7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn7.AutoSize = True
        Me.btn7.BackColor = System.Drawing.Color.Azure
        Me.btn7.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn7.ForeColor = System.Drawing.Color.Black
        Me.btn7.Location = New System.Drawing.Point(645, 76)
        Me.btn7.Margin = New System.Windows.Forms.Padding(4)
        Me.btn7.Name = "btn7"
        Me.btn7.Size = New System.Drawing.Size(61, 65)
        Me.btn7.TabIndex = 347
        Me.btn7.Text = "7"
        Me.btn7.UseVisualStyleBackColor = False
        '
        'btn6
        '
        Me.btn6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn6.AutoSize = True
        Me.btn6.BackColor = System.Drawing.Color.Azure
        Me.btn6.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn6.ForeColor = System.Drawing.Color.Black
        Me.btn6.Location = New System.Drawing.Point(773, 149)
        Me.btn6.Margin = New System.Windows.Forms.Padding(4)
        Me.btn6.Name = "btn6"
        Me.btn6.Size = New System.Drawing.Size(61, 65)
        Me.btn6.TabIndex = 346
        Me.btn6.Text = "6"
        Me.btn6.UseVisualStyleBackColor = False
        '
        'btn5
        '
        Me.btn5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn5.AutoSize = True
        Me.btn5.BackColor = System.Drawing.Color.Azure
        Me.btn5.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn5.ForeColor = System.Drawing.Color.Black
        Me.btn5.Location = New System.Drawing.Point(710, 149)
        Me.btn5.Margin = New System.Windows.Forms.Padding(4)
        Me.btn5.Name = "btn5"
        Me.btn5.Size = New System.Drawing.Size(61, 65)
        Me.btn5.TabIndex = 345
        Me.btn5.Text = "5"
        Me.btn5.UseVisualStyleBackColor = False
        '
        'btn4
        '
        Me.btn4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn4.AutoSize = True
        Me.btn4.BackColor = System.Drawing.Color.Azure
        Me.btn4.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn4.ForeColor = System.Drawing.Color.Black
        Me.btn4.Location = New System.Drawing.Point(645, 149)
        Me.btn4.Margin = New System.Windows.Forms.Padding(4)
        Me.btn4.Name = "btn4"
        Me.btn4.Size = New System.Drawing.Size(61, 65)
        Me.btn4.TabIndex = 344
        Me.btn4.Text = "4"
        Me.btn4.UseVisualStyleBackColor = False
        '
        'btn3
        '
        Me.btn3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn3.AutoSize = True
        Me.btn3.BackColor = System.Drawing.Color.Azure
        Me.btn3.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn3.ForeColor = System.Drawing.Color.Black
        Me.btn3.Location = New System.Drawing.Point(773, 222)
        Me.btn3.Margin = New System.Windows.Forms.Padding(4)
        Me.btn3.Name = "btn3"
        Me.btn3.Size = New System.Drawing.Size(61, 65)
        Me.btn3.TabIndex = 343
        Me.btn3.Text = "3"
        Me.btn3.UseVisualStyleBackColor = False
        '
        'btn2
        '
        Me.btn2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn2.AutoSize = True
        Me.btn2.BackColor = System.Drawing.Color.Azure
        Me.btn2.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn2.ForeColor = System.Drawing.Color.Black
        Me.btn2.Location = New System.Drawing.Point(710, 222)
        Me.btn2.Margin = New System.Windows.Forms.Padding(4)
        Me.btn2.Name = "btn2"
        Me.btn2.Size = New System.Drawing.Size(61, 65)
        Me.btn2.TabIndex = 342
        Me.btn2.Text = "2"
        Me.btn2.UseVisualStyleBackColor = False
        '
        'btn1
        '
        Me.btn1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn1.AutoSize = True
        Me.btn1.BackColor = System.Drawing.Color.Azure
        Me.btn1.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn1.ForeColor = System.Drawing.Color.Black
        Me.btn1.Location = New System.Drawing.Point(645, 222)
        Me.btn1.Margin = New System.Windows.Forms.Padding(4)
        Me.btn1.Name = "btn1"
        Me.btn1.Size = New System.Drawing.Size(61, 65)
        Me.btn1.TabIndex = 341
        Me.btn1.Text = "1"
        Me.btn1.UseVisualStyleBackColor = False
        '
        'btnItemsSoldClass
        '
        Me.btnItemsSoldClass.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnItemsSoldClass.AutoSize = True
        Me.btnItemsSoldClass.BackColor = System.Drawing.Color.LemonChiffon
        Me.btnItemsSoldClass.CausesValidation = False
        Me.btnItemsSoldClass.Font = New System.Drawing.Font("Arial", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnItemsSoldClass.ForeColor = System.Drawing.Color.Black
        Me.btnItemsSoldClass.Location = New System.Drawing.Point(6, 522)
        Me.btnItemsSoldClass.Name = "btnItemsSoldClass"
        Me.btnItemsSoldClass.Size = New System.Drawing.Size(169, 48)
        Me.btnItemsSoldClass.TabIndex = 352
        Me.btnItemsSoldClass.Text = "Print Classification 2" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Sales Summary"
        Me.btnItemsSoldClass.UseVisualStyleBackColor = False
        '
        'btnStockCount
        '
        Me.btnStockCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStockCount.AutoSize = True
        Me.btnStockCount.BackColor = System.Drawing.Color.LightSkyBlue
        Me.btnStockCount.CausesValidation = False
        Me.btnStockCount.Enabled = False
        Me.btnStockCount.Font = New System.Drawing.Font("Arial", 17.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStockCount.ForeColor = System.Drawing.Color.Black
        Me.btnStockCount.Location = New System.Drawing.Point(329, 492)
        Me.btnStockCount.Name = "btnStockCount"
        Me.btnStockCount.Size = New System.Drawing.Size(131, 65)
        Me.btnStockCount.TabIndex = 353
        Me.btnStockCount.Text = "Stock " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Count (F7)"
        Me.btnStockCount.UseVisualStyleBackColor = False
        Me.btnStockCount.Visible = False
        '
        'lblStockShort
        '
        Me.lblStockShort.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStockShort.AutoSize = True
        Me.lblStockShort.BackColor = System.Drawing.Color.LightGray
        Me.lblStockShort.Font = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStockShort.ForeColor = System.Drawing.Color.Firebrick
        Me.lblStockShort.Location = New System.Drawing.Point(309, 0)
        Me.lblStockShort.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblStockShort.Name = "lblStockShort"
        Me.lblStockShort.Size = New System.Drawing.Size(353, 25)
        Me.lblStockShort.TabIndex = 355
        Me.lblStockShort.Text = "Stock Count Short (-) / Over (+)"
        Me.lblStockShort.Visible = False
        '
        'lblStockShort2
        '
        Me.lblStockShort2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStockShort2.BackColor = System.Drawing.Color.LightGray
        Me.lblStockShort2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblStockShort2.Font = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStockShort2.ForeColor = System.Drawing.Color.Firebrick
        Me.lblStockShort2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblStockShort2.Location = New System.Drawing.Point(666, 0)
        Me.lblStockShort2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblStockShort2.Name = "lblStockShort2"
        Me.lblStockShort2.Size = New System.Drawing.Size(162, 25)
        Me.lblStockShort2.TabIndex = 354
        Me.lblStockShort2.Text = "0.00"
        Me.lblStockShort2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblStockShort2.Visible = False
        '
        'FRMPOS150
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGray
        Me.ClientSize = New System.Drawing.Size(835, 631)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblStockShort)
        Me.Controls.Add(Me.lblStockShort2)
        Me.Controls.Add(Me.btnStockCount)
        Me.Controls.Add(Me.btnItemsSoldClass)
        Me.Controls.Add(Me.btnBackSpace)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnDot)
        Me.Controls.Add(Me.btn0)
        Me.Controls.Add(Me.btn9)
        Me.Controls.Add(Me.btn8)
        Me.Controls.Add(Me.btn7)
        Me.Controls.Add(Me.btn6)
        Me.Controls.Add(Me.btn5)
        Me.Controls.Add(Me.btn4)
        Me.Controls.Add(Me.btn3)
        Me.Controls.Add(Me.btn2)
        Me.Controls.Add(Me.btn1)
        Me.Controls.Add(Me.btnSelectStaffCashup)
        Me.Controls.Add(Me.btnAllStaffCashup)
        Me.Controls.Add(Me.btnItemsSold)
        Me.Controls.Add(Me.btnCoinageCalculator)
        Me.Controls.Add(Me.btnOpenTill)
        Me.Controls.Add(Me.btnEOD)
        Me.Controls.Add(Me.lblVoids)
        Me.Controls.Add(Me.lblTotalSys)
        Me.Controls.Add(Me.btnFloat)
        Me.Controls.Add(Me.lblVoids2)
        Me.Controls.Add(Me.lblTotals)
        Me.Controls.Add(Me.lblTotalVar)
        Me.Controls.Add(Me.lblVar)
        Me.Controls.Add(Me.txtFloatVar)
        Me.Controls.Add(Me.txtPaymAmnt7Var)
        Me.Controls.Add(Me.txtPaymAmnt6Var)
        Me.Controls.Add(Me.txtPaymAmnt1Var)
        Me.Controls.Add(Me.txtPaymAmnt5Var)
        Me.Controls.Add(Me.txtPaymAmnt4Var)
        Me.Controls.Add(Me.txtPaymAmnt3Var)
        Me.Controls.Add(Me.txtPaymAmnt2Var)
        Me.Controls.Add(Me.txtFloatSys)
        Me.Controls.Add(Me.txtPaymAmnt7Sys)
        Me.Controls.Add(Me.txtPaymAmnt6Sys)
        Me.Controls.Add(Me.txtPaymAmnt1Sys)
        Me.Controls.Add(Me.txtPaymAmnt5Sys)
        Me.Controls.Add(Me.txtPaymAmnt4Sys)
        Me.Controls.Add(Me.txtPaymAmnt3Sys)
        Me.Controls.Add(Me.txtPaymAmnt2Sys)
        Me.Controls.Add(Me.lblSys)
        Me.Controls.Add(Me.lblInput)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.txtFloatUser)
        Me.Controls.Add(Me.btnPaymT7)
        Me.Controls.Add(Me.txtPaymAmnt7User)
        Me.Controls.Add(Me.btnPaymT6)
        Me.Controls.Add(Me.txtPaymAmnt6User)
        Me.Controls.Add(Me.lblTotalUser)
        Me.Controls.Add(Me.txtPaymAmnt1User)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnPaymT5)
        Me.Controls.Add(Me.txtPaymAmnt5User)
        Me.Controls.Add(Me.txtPaymAmnt4User)
        Me.Controls.Add(Me.btnPaymT4)
        Me.Controls.Add(Me.txtPaymAmnt3User)
        Me.Controls.Add(Me.btnPaymT3)
        Me.Controls.Add(Me.txtPaymAmnt2User)
        Me.Controls.Add(Me.btnPaymT2)
        Me.Controls.Add(Me.btnPaymT1)
        Me.Controls.Add(Me.btnContinue)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(30, 20)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRMPOS150"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Till Cash-Up"
        Me.TopMost = True
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
