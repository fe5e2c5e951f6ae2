<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRMPOS104
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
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
        Me.btnDot = New System.Windows.Forms.Button()
        Me.btnContinue = New System.Windows.Forms.Button()
        Me.btnBackSpace = New System.Windows.Forms.Button()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.btnPaymT1 = New System.Windows.Forms.Button()
        Me.btnPaymT2 = New System.Windows.Forms.Button()
        Me.txtPaymAmnt2 = New System.Windows.Forms.TextBox()
        Me.txtPaymAmnt3 = New System.Windows.Forms.TextBox()
        Me.btnPaymT3 = New System.Windows.Forms.Button()
        Me.lblTotalPaid = New System.Windows.Forms.Label()
        Me.txtPaymAmnt4 = New System.Windows.Forms.TextBox()
        Me.btnPaymT4 = New System.Windows.Forms.Button()
        Me.txtPaymAmnt5 = New System.Windows.Forms.TextBox()
        Me.btnPaymT5 = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.txtPaymAmnt1 = New System.Windows.Forms.TextBox()
        Me.lblTotalDue = New System.Windows.Forms.Label()
        Me.lblTotalPaidVal = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.lblTotalBalVal = New System.Windows.Forms.Label()
        Me.lblTotalBal = New System.Windows.Forms.Label()
        Me.txtGratuity = New System.Windows.Forms.TextBox()
        Me.btnGratuity = New System.Windows.Forms.Button()
        Me.btnPaymT6 = New System.Windows.Forms.Button()
        Me.btnPaymT7 = New System.Windows.Forms.Button()
        Me.txtPaymAmnt6 = New System.Windows.Forms.TextBox()
        Me.txtPaymAmnt7 = New System.Windows.Forms.TextBox()
        Me.btnPaymT8 = New System.Windows.Forms.Button()
        Me.txtPaymAmnt8 = New System.Windows.Forms.TextBox()
        Me.txtHeadCount = New System.Windows.Forms.TextBox()
        Me.btnHeadCount = New System.Windows.Forms.Button()
        Me.btnExactAmount = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btn0
        '
        Me.btn0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn0.AutoSize = True
        Me.btn0.BackColor = System.Drawing.Color.Lavender
        Me.btn0.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0.ForeColor = System.Drawing.Color.Black
        Me.btn0.Location = New System.Drawing.Point(631, 378)
        Me.btn0.Margin = New System.Windows.Forms.Padding(4)
        Me.btn0.Name = "btn0"
        Me.btn0.Size = New System.Drawing.Size(175, 70)
        Me.btn0.TabIndex = 20
        Me.btn0.Text = "0"
        Me.btn0.UseVisualStyleBackColor = False
        '
        'btn9
        '
        Me.btn9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn9.AutoSize = True
        Me.btn9.BackColor = System.Drawing.Color.Lavender
        Me.btn9.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn9.ForeColor = System.Drawing.Color.Black
        Me.btn9.Location = New System.Drawing.Point(814, 105)
        Me.btn9.Margin = New System.Windows.Forms.Padding(4)
        Me.btn9.Name = "btn9"
        Me.btn9.Size = New System.Drawing.Size(85, 84)
        Me.btn9.TabIndex = 30
        Me.btn9.Text = "9"
        Me.btn9.UseVisualStyleBackColor = False
        '
        'btn8
        '
        Me.btn8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn8.AutoSize = True
        Me.btn8.BackColor = System.Drawing.Color.Lavender
        Me.btn8.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn8.ForeColor = System.Drawing.Color.Black
        Me.btn8.Location = New System.Drawing.Point(721, 105)
        Me.btn8.Margin = New System.Windows.Forms.Padding(4)
        Me.btn8.Name = "btn8"
        Me.btn8.Size = New System.Drawing.Size(85, 84)
        Me.btn8.TabIndex = 29
        Me.btn8.Text = "8"
        Me.btn8.UseVisualStyleBackColor = False
        '
        'btn7
        '
        Me.btn7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn7.AutoSize = True
        Me.btn7.BackColor = System.Drawing.Color.Lavender
        Me.btn7.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn7.ForeColor = System.Drawing.Color.Black
        Me.btn7.Location = New System.Drawing.Point(631, 105)
        Me.btn7.Margin = New System.Windows.Forms.Padding(4)
        Me.btn7.Name = "btn7"
        Me.btn7.Size = New System.Drawing.Size(85, 84)
        Me.btn7.TabIndex = 28
        Me.btn7.Text = "7"
        Me.btn7.UseVisualStyleBackColor = False
        '
        'btn6
        '
        Me.btn6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn6.AutoSize = True
        Me.btn6.BackColor = System.Drawing.Color.Lavender
        Me.btn6.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn6.ForeColor = System.Drawing.Color.Black
        Me.btn6.Location = New System.Drawing.Point(814, 194)
        Me.btn6.Margin = New System.Windows.Forms.Padding(4)
        Me.btn6.Name = "btn6"
        Me.btn6.Size = New System.Drawing.Size(85, 84)
        Me.btn6.TabIndex = 27
        Me.btn6.Text = "6"
        Me.btn6.UseVisualStyleBackColor = False
        '
        'btn5
        '
        Me.btn5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn5.AutoSize = True
        Me.btn5.BackColor = System.Drawing.Color.Lavender
        Me.btn5.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn5.ForeColor = System.Drawing.Color.Black
        Me.btn5.Location = New System.Drawing.Point(721, 194)
        Me.btn5.Margin = New System.Windows.Forms.Padding(4)
        Me.btn5.Name = "btn5"
        Me.btn5.Size = New System.Drawing.Size(85, 84)
        Me.btn5.TabIndex = 26
        Me.btn5.Text = "5"
        Me.btn5.UseVisualStyleBackColor = False
        '
        'btn4
        '
        Me.btn4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn4.AutoSize = True
        Me.btn4.BackColor = System.Drawing.Color.Lavender
        Me.btn4.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn4.ForeColor = System.Drawing.Color.Black
        Me.btn4.Location = New System.Drawing.Point(631, 194)
        Me.btn4.Margin = New System.Windows.Forms.Padding(4)
        Me.btn4.Name = "btn4"
        Me.btn4.Size = New System.Drawing.Size(85, 84)
        Me.btn4.TabIndex = 25
        Me.btn4.Text = "4"
        Me.btn4.UseVisualStyleBackColor = False
        '
        'btn3
        '
        Me.btn3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn3.AutoSize = True
        Me.btn3.BackColor = System.Drawing.Color.Lavender
        Me.btn3.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn3.ForeColor = System.Drawing.Color.Black
        Me.btn3.Location = New System.Drawing.Point(814, 286)
        Me.btn3.Margin = New System.Windows.Forms.Padding(4)
        Me.btn3.Name = "btn3"
        Me.btn3.Size = New System.Drawing.Size(85, 84)
        Me.btn3.TabIndex = 24
        Me.btn3.Text = "3"
        Me.btn3.UseVisualStyleBackColor = False
        '
        'btn2
        '
        Me.btn2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn2.AutoSize = True
        Me.btn2.BackColor = System.Drawing.Color.Lavender
        Me.btn2.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn2.ForeColor = System.Drawing.Color.Black
        Me.btn2.Location = New System.Drawing.Point(721, 286)
        Me.btn2.Margin = New System.Windows.Forms.Padding(4)
        Me.btn2.Name = "btn2"
        Me.btn2.Size = New System.Drawing.Size(85, 84)
        Me.btn2.TabIndex = 23
        Me.btn2.Text = "2"
        Me.btn2.UseVisualStyleBackColor = False
        '
        'btn1
        '
        Me.btn1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn1.AutoSize = True
        Me.btn1.BackColor = System.Drawing.Color.Lavender
        Me.btn1.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn1.ForeColor = System.Drawing.Color.Black
        Me.btn1.Location = New System.Drawing.Point(631, 286)
        Me.btn1.Margin = New System.Windows.Forms.Padding(4)
        Me.btn1.Name = "btn1"
        Me.btn1.Size = New System.Drawing.Size(85, 84)
        Me.btn1.TabIndex = 22
        Me.btn1.Text = "1"
        Me.btn1.UseVisualStyleBackColor = False
        '
        'btnDot
        '
        Me.btnDot.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDot.AutoSize = True
        Me.btnDot.BackColor = System.Drawing.Color.Lavender
        Me.btnDot.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDot.ForeColor = System.Drawing.Color.Black
        Me.btnDot.Location = New System.Drawing.Point(814, 377)
        Me.btnDot.Margin = New System.Windows.Forms.Padding(4)
        Me.btnDot.Name = "btnDot"
        Me.btnDot.Size = New System.Drawing.Size(85, 70)
        Me.btnDot.TabIndex = 21
        Me.btnDot.Text = "."
        Me.btnDot.UseVisualStyleBackColor = False
        '
        'btnContinue
        '
        Me.btnContinue.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnContinue.AutoSize = True
        Me.btnContinue.BackColor = System.Drawing.Color.SpringGreen
        Me.btnContinue.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnContinue.ForeColor = System.Drawing.Color.Black
        Me.btnContinue.Location = New System.Drawing.Point(611, 608)
        Me.btnContinue.Name = "btnContinue"
        Me.btnContinue.Size = New System.Drawing.Size(150, 82)
        Me.btnContinue.TabIndex = 11
        Me.btnContinue.Text = "Continue " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(F11)"
        Me.btnContinue.UseVisualStyleBackColor = False
        '
        'btnBackSpace
        '
        Me.btnBackSpace.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBackSpace.AutoSize = True
        Me.btnBackSpace.BackColor = System.Drawing.Color.Lavender
        Me.btnBackSpace.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBackSpace.ForeColor = System.Drawing.Color.Black
        Me.btnBackSpace.Location = New System.Drawing.Point(631, 455)
        Me.btnBackSpace.Margin = New System.Windows.Forms.Padding(4)
        Me.btnBackSpace.Name = "btnBackSpace"
        Me.btnBackSpace.Size = New System.Drawing.Size(130, 70)
        Me.btnBackSpace.TabIndex = 31
        Me.btnBackSpace.Text = "BACK" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SPACE"
        Me.btnBackSpace.UseVisualStyleBackColor = False
        '
        'btnClear
        '
        Me.btnClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClear.AutoSize = True
        Me.btnClear.BackColor = System.Drawing.Color.Lavender
        Me.btnClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClear.ForeColor = System.Drawing.Color.Black
        Me.btnClear.Location = New System.Drawing.Point(769, 455)
        Me.btnClear.Margin = New System.Windows.Forms.Padding(4)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(130, 70)
        Me.btnClear.TabIndex = 32
        Me.btnClear.Text = "RESET" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "AMOUNT"
        Me.btnClear.UseVisualStyleBackColor = False
        '
        'btnPaymT1
        '
        Me.btnPaymT1.AutoSize = True
        Me.btnPaymT1.BackColor = System.Drawing.Color.RosyBrown
        Me.btnPaymT1.CausesValidation = False
        Me.btnPaymT1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPaymT1.ForeColor = System.Drawing.Color.Black
        Me.btnPaymT1.Location = New System.Drawing.Point(5, 229)
        Me.btnPaymT1.Name = "btnPaymT1"
        Me.btnPaymT1.Size = New System.Drawing.Size(259, 40)
        Me.btnPaymT1.TabIndex = 41
        Me.btnPaymT1.Text = "1"
        Me.btnPaymT1.UseVisualStyleBackColor = False
        Me.btnPaymT1.Visible = False
        '
        'btnPaymT2
        '
        Me.btnPaymT2.AutoSize = True
        Me.btnPaymT2.BackColor = System.Drawing.Color.RosyBrown
        Me.btnPaymT2.CausesValidation = False
        Me.btnPaymT2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPaymT2.ForeColor = System.Drawing.Color.Black
        Me.btnPaymT2.Location = New System.Drawing.Point(5, 275)
        Me.btnPaymT2.Name = "btnPaymT2"
        Me.btnPaymT2.Size = New System.Drawing.Size(259, 40)
        Me.btnPaymT2.TabIndex = 42
        Me.btnPaymT2.Text = "2"
        Me.btnPaymT2.UseVisualStyleBackColor = False
        Me.btnPaymT2.Visible = False
        '
        'txtPaymAmnt2
        '
        Me.txtPaymAmnt2.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txtPaymAmnt2.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPaymAmnt2.ForeColor = System.Drawing.Color.Black
        Me.txtPaymAmnt2.Location = New System.Drawing.Point(278, 275)
        Me.txtPaymAmnt2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPaymAmnt2.MaxLength = 12
        Me.txtPaymAmnt2.Name = "txtPaymAmnt2"
        Me.txtPaymAmnt2.Size = New System.Drawing.Size(310, 39)
        Me.txtPaymAmnt2.TabIndex = 4
        Me.txtPaymAmnt2.Tag = "VAL"
        Me.txtPaymAmnt2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPaymAmnt2.Visible = False
        '
        'txtPaymAmnt3
        '
        Me.txtPaymAmnt3.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txtPaymAmnt3.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPaymAmnt3.ForeColor = System.Drawing.Color.Black
        Me.txtPaymAmnt3.Location = New System.Drawing.Point(278, 321)
        Me.txtPaymAmnt3.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPaymAmnt3.MaxLength = 12
        Me.txtPaymAmnt3.Name = "txtPaymAmnt3"
        Me.txtPaymAmnt3.Size = New System.Drawing.Size(310, 39)
        Me.txtPaymAmnt3.TabIndex = 5
        Me.txtPaymAmnt3.Tag = "VAL"
        Me.txtPaymAmnt3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPaymAmnt3.Visible = False
        '
        'btnPaymT3
        '
        Me.btnPaymT3.AutoSize = True
        Me.btnPaymT3.BackColor = System.Drawing.Color.RosyBrown
        Me.btnPaymT3.CausesValidation = False
        Me.btnPaymT3.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPaymT3.ForeColor = System.Drawing.Color.Black
        Me.btnPaymT3.Location = New System.Drawing.Point(5, 321)
        Me.btnPaymT3.Name = "btnPaymT3"
        Me.btnPaymT3.Size = New System.Drawing.Size(259, 40)
        Me.btnPaymT3.TabIndex = 43
        Me.btnPaymT3.Text = "3"
        Me.btnPaymT3.UseVisualStyleBackColor = False
        Me.btnPaymT3.Visible = False
        '
        'lblTotalPaid
        '
        Me.lblTotalPaid.AutoSize = True
        Me.lblTotalPaid.BackColor = System.Drawing.Color.Transparent
        Me.lblTotalPaid.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalPaid.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTotalPaid.Location = New System.Drawing.Point(12, 608)
        Me.lblTotalPaid.Name = "lblTotalPaid"
        Me.lblTotalPaid.Size = New System.Drawing.Size(213, 33)
        Me.lblTotalPaid.TabIndex = 79
        Me.lblTotalPaid.Text = "Total Refunded"
        Me.lblTotalPaid.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPaymAmnt4
        '
        Me.txtPaymAmnt4.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txtPaymAmnt4.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPaymAmnt4.ForeColor = System.Drawing.Color.Black
        Me.txtPaymAmnt4.Location = New System.Drawing.Point(278, 367)
        Me.txtPaymAmnt4.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPaymAmnt4.MaxLength = 12
        Me.txtPaymAmnt4.Name = "txtPaymAmnt4"
        Me.txtPaymAmnt4.Size = New System.Drawing.Size(310, 39)
        Me.txtPaymAmnt4.TabIndex = 6
        Me.txtPaymAmnt4.Tag = "VAL"
        Me.txtPaymAmnt4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPaymAmnt4.Visible = False
        '
        'btnPaymT4
        '
        Me.btnPaymT4.AutoSize = True
        Me.btnPaymT4.BackColor = System.Drawing.Color.RosyBrown
        Me.btnPaymT4.CausesValidation = False
        Me.btnPaymT4.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPaymT4.ForeColor = System.Drawing.Color.Black
        Me.btnPaymT4.Location = New System.Drawing.Point(5, 367)
        Me.btnPaymT4.Name = "btnPaymT4"
        Me.btnPaymT4.Size = New System.Drawing.Size(259, 40)
        Me.btnPaymT4.TabIndex = 44
        Me.btnPaymT4.Text = "4"
        Me.btnPaymT4.UseVisualStyleBackColor = False
        Me.btnPaymT4.Visible = False
        '
        'txtPaymAmnt5
        '
        Me.txtPaymAmnt5.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txtPaymAmnt5.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPaymAmnt5.ForeColor = System.Drawing.Color.Black
        Me.txtPaymAmnt5.Location = New System.Drawing.Point(278, 413)
        Me.txtPaymAmnt5.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPaymAmnt5.MaxLength = 12
        Me.txtPaymAmnt5.Name = "txtPaymAmnt5"
        Me.txtPaymAmnt5.Size = New System.Drawing.Size(310, 39)
        Me.txtPaymAmnt5.TabIndex = 7
        Me.txtPaymAmnt5.Tag = "VAL"
        Me.txtPaymAmnt5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPaymAmnt5.Visible = False
        '
        'btnPaymT5
        '
        Me.btnPaymT5.AutoSize = True
        Me.btnPaymT5.BackColor = System.Drawing.Color.RosyBrown
        Me.btnPaymT5.CausesValidation = False
        Me.btnPaymT5.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPaymT5.ForeColor = System.Drawing.Color.Black
        Me.btnPaymT5.Location = New System.Drawing.Point(5, 413)
        Me.btnPaymT5.Name = "btnPaymT5"
        Me.btnPaymT5.Size = New System.Drawing.Size(259, 40)
        Me.btnPaymT5.TabIndex = 45
        Me.btnPaymT5.Text = "5"
        Me.btnPaymT5.UseVisualStyleBackColor = False
        Me.btnPaymT5.Visible = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.AutoSize = True
        Me.btnClose.BackColor = System.Drawing.Color.Crimson
        Me.btnClose.CausesValidation = False
        Me.btnClose.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.Black
        Me.btnClose.Location = New System.Drawing.Point(769, 608)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(130, 82)
        Me.btnClose.TabIndex = 12
        Me.btnClose.TabStop = False
        Me.btnClose.Text = "Close" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(ESC)"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'lblTotal
        '
        Me.lblTotal.BackColor = System.Drawing.Color.Transparent
        Me.lblTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTotal.Location = New System.Drawing.Point(0, 35)
        Me.lblTotal.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(403, 49)
        Me.lblTotal.TabIndex = 91
        Me.lblTotal.Text = "Total Refund :"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPaymAmnt1
        '
        Me.txtPaymAmnt1.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txtPaymAmnt1.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPaymAmnt1.ForeColor = System.Drawing.Color.Black
        Me.txtPaymAmnt1.Location = New System.Drawing.Point(278, 229)
        Me.txtPaymAmnt1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPaymAmnt1.MaxLength = 12
        Me.txtPaymAmnt1.Name = "txtPaymAmnt1"
        Me.txtPaymAmnt1.Size = New System.Drawing.Size(310, 40)
        Me.txtPaymAmnt1.TabIndex = 3
        Me.txtPaymAmnt1.Tag = "VAL"
        Me.txtPaymAmnt1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPaymAmnt1.Visible = False
        '
        'lblTotalDue
        '
        Me.lblTotalDue.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotalDue.BackColor = System.Drawing.Color.LightGray
        Me.lblTotalDue.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTotalDue.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalDue.ForeColor = System.Drawing.Color.Firebrick
        Me.lblTotalDue.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTotalDue.Location = New System.Drawing.Point(399, 35)
        Me.lblTotalDue.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTotalDue.Name = "lblTotalDue"
        Me.lblTotalDue.Size = New System.Drawing.Size(500, 49)
        Me.lblTotalDue.TabIndex = 92
        Me.lblTotalDue.Text = "0.00"
        Me.lblTotalDue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotalPaidVal
        '
        Me.lblTotalPaidVal.BackColor = System.Drawing.Color.LightBlue
        Me.lblTotalPaidVal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTotalPaidVal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTotalPaidVal.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalPaidVal.ForeColor = System.Drawing.Color.DarkRed
        Me.lblTotalPaidVal.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTotalPaidVal.Location = New System.Drawing.Point(278, 605)
        Me.lblTotalPaidVal.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTotalPaidVal.Name = "lblTotalPaidVal"
        Me.lblTotalPaidVal.Size = New System.Drawing.Size(310, 39)
        Me.lblTotalPaidVal.TabIndex = 93
        Me.lblTotalPaidVal.Text = "0.00"
        Me.lblTotalPaidVal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label1.Location = New System.Drawing.Point(4, 197)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(581, 29)
        Me.Label1.TabIndex = 106
        Me.Label1.Text = "TENDERED VALUES"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblHeader
        '
        Me.lblHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblHeader.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblHeader.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.ForeColor = System.Drawing.Color.SteelBlue
        Me.lblHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblHeader.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(908, 31)
        Me.lblHeader.TabIndex = 250
        Me.lblHeader.Text = "Tender Screen"
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTotalBalVal
        '
        Me.lblTotalBalVal.BackColor = System.Drawing.Color.LightGreen
        Me.lblTotalBalVal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTotalBalVal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTotalBalVal.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalBalVal.ForeColor = System.Drawing.Color.DarkRed
        Me.lblTotalBalVal.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTotalBalVal.Location = New System.Drawing.Point(278, 654)
        Me.lblTotalBalVal.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTotalBalVal.Name = "lblTotalBalVal"
        Me.lblTotalBalVal.Size = New System.Drawing.Size(310, 39)
        Me.lblTotalBalVal.TabIndex = 251
        Me.lblTotalBalVal.Text = "0.00"
        Me.lblTotalBalVal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotalBal
        '
        Me.lblTotalBal.AutoSize = True
        Me.lblTotalBal.BackColor = System.Drawing.Color.Transparent
        Me.lblTotalBal.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalBal.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTotalBal.Location = New System.Drawing.Point(12, 657)
        Me.lblTotalBal.Name = "lblTotalBal"
        Me.lblTotalBal.Size = New System.Drawing.Size(203, 33)
        Me.lblTotalBal.TabIndex = 252
        Me.lblTotalBal.Text = "Total Variance"
        Me.lblTotalBal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtGratuity
        '
        Me.txtGratuity.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txtGratuity.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGratuity.ForeColor = System.Drawing.Color.Black
        Me.txtGratuity.Location = New System.Drawing.Point(278, 105)
        Me.txtGratuity.Margin = New System.Windows.Forms.Padding(4)
        Me.txtGratuity.MaxLength = 12
        Me.txtGratuity.Name = "txtGratuity"
        Me.txtGratuity.Size = New System.Drawing.Size(310, 40)
        Me.txtGratuity.TabIndex = 1
        Me.txtGratuity.Tag = "VAL"
        Me.txtGratuity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtGratuity.Visible = False
        '
        'btnGratuity
        '
        Me.btnGratuity.AutoSize = True
        Me.btnGratuity.BackColor = System.Drawing.Color.Coral
        Me.btnGratuity.CausesValidation = False
        Me.btnGratuity.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGratuity.ForeColor = System.Drawing.Color.Black
        Me.btnGratuity.Location = New System.Drawing.Point(5, 105)
        Me.btnGratuity.Name = "btnGratuity"
        Me.btnGratuity.Size = New System.Drawing.Size(259, 40)
        Me.btnGratuity.TabIndex = 254
        Me.btnGratuity.Tag = "GRATUITY"
        Me.btnGratuity.Text = "GRATUITY"
        Me.btnGratuity.UseVisualStyleBackColor = False
        Me.btnGratuity.Visible = False
        '
        'btnPaymT6
        '
        Me.btnPaymT6.AutoSize = True
        Me.btnPaymT6.BackColor = System.Drawing.Color.RosyBrown
        Me.btnPaymT6.CausesValidation = False
        Me.btnPaymT6.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPaymT6.ForeColor = System.Drawing.Color.Black
        Me.btnPaymT6.Location = New System.Drawing.Point(5, 459)
        Me.btnPaymT6.Name = "btnPaymT6"
        Me.btnPaymT6.Size = New System.Drawing.Size(259, 40)
        Me.btnPaymT6.TabIndex = 46
        Me.btnPaymT6.Text = "6"
        Me.btnPaymT6.UseVisualStyleBackColor = False
        Me.btnPaymT6.Visible = False
        '
        'btnPaymT7
        '
        Me.btnPaymT7.AutoSize = True
        Me.btnPaymT7.BackColor = System.Drawing.Color.RosyBrown
        Me.btnPaymT7.CausesValidation = False
        Me.btnPaymT7.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPaymT7.ForeColor = System.Drawing.Color.Black
        Me.btnPaymT7.Location = New System.Drawing.Point(5, 505)
        Me.btnPaymT7.Name = "btnPaymT7"
        Me.btnPaymT7.Size = New System.Drawing.Size(259, 40)
        Me.btnPaymT7.TabIndex = 47
        Me.btnPaymT7.Text = "7"
        Me.btnPaymT7.UseVisualStyleBackColor = False
        Me.btnPaymT7.Visible = False
        '
        'txtPaymAmnt6
        '
        Me.txtPaymAmnt6.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txtPaymAmnt6.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPaymAmnt6.ForeColor = System.Drawing.Color.Black
        Me.txtPaymAmnt6.Location = New System.Drawing.Point(278, 459)
        Me.txtPaymAmnt6.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPaymAmnt6.MaxLength = 12
        Me.txtPaymAmnt6.Name = "txtPaymAmnt6"
        Me.txtPaymAmnt6.Size = New System.Drawing.Size(310, 39)
        Me.txtPaymAmnt6.TabIndex = 8
        Me.txtPaymAmnt6.Tag = "VAL"
        Me.txtPaymAmnt6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPaymAmnt6.Visible = False
        '
        'txtPaymAmnt7
        '
        Me.txtPaymAmnt7.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txtPaymAmnt7.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPaymAmnt7.ForeColor = System.Drawing.Color.Black
        Me.txtPaymAmnt7.Location = New System.Drawing.Point(278, 505)
        Me.txtPaymAmnt7.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPaymAmnt7.MaxLength = 12
        Me.txtPaymAmnt7.Name = "txtPaymAmnt7"
        Me.txtPaymAmnt7.Size = New System.Drawing.Size(310, 39)
        Me.txtPaymAmnt7.TabIndex = 9
        Me.txtPaymAmnt7.Tag = "VAL"
        Me.txtPaymAmnt7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPaymAmnt7.Visible = False
        '
        'btnPaymT8
        '
        Me.btnPaymT8.AutoSize = True
        Me.btnPaymT8.BackColor = System.Drawing.Color.RosyBrown
        Me.btnPaymT8.CausesValidation = False
        Me.btnPaymT8.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPaymT8.ForeColor = System.Drawing.Color.Black
        Me.btnPaymT8.Location = New System.Drawing.Point(5, 551)
        Me.btnPaymT8.Name = "btnPaymT8"
        Me.btnPaymT8.Size = New System.Drawing.Size(259, 40)
        Me.btnPaymT8.TabIndex = 48
        Me.btnPaymT8.Text = "8"
        Me.btnPaymT8.UseVisualStyleBackColor = False
        Me.btnPaymT8.Visible = False
        '
        'txtPaymAmnt8
        '
        Me.txtPaymAmnt8.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txtPaymAmnt8.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPaymAmnt8.ForeColor = System.Drawing.Color.Black
        Me.txtPaymAmnt8.Location = New System.Drawing.Point(278, 552)
        Me.txtPaymAmnt8.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPaymAmnt8.MaxLength = 12
        Me.txtPaymAmnt8.Name = "txtPaymAmnt8"
        Me.txtPaymAmnt8.Size = New System.Drawing.Size(310, 39)
        Me.txtPaymAmnt8.TabIndex = 10
        Me.txtPaymAmnt8.Tag = "VAL"
        Me.txtPaymAmnt8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPaymAmnt8.Visible = False
        '
        'txtHeadCount
        '
        Me.txtHeadCount.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txtHeadCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHeadCount.ForeColor = System.Drawing.Color.Black
        Me.txtHeadCount.Location = New System.Drawing.Point(278, 153)
        Me.txtHeadCount.Margin = New System.Windows.Forms.Padding(4)
        Me.txtHeadCount.MaxLength = 12
        Me.txtHeadCount.Name = "txtHeadCount"
        Me.txtHeadCount.Size = New System.Drawing.Size(310, 40)
        Me.txtHeadCount.TabIndex = 2
        Me.txtHeadCount.Tag = "VAL"
        Me.txtHeadCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHeadCount.Visible = False
        '
        'btnHeadCount
        '
        Me.btnHeadCount.AutoSize = True
        Me.btnHeadCount.BackColor = System.Drawing.Color.Coral
        Me.btnHeadCount.CausesValidation = False
        Me.btnHeadCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHeadCount.ForeColor = System.Drawing.Color.Black
        Me.btnHeadCount.Location = New System.Drawing.Point(5, 153)
        Me.btnHeadCount.Name = "btnHeadCount"
        Me.btnHeadCount.Size = New System.Drawing.Size(259, 40)
        Me.btnHeadCount.TabIndex = 256
        Me.btnHeadCount.Tag = "HEADCOUNT"
        Me.btnHeadCount.Text = "HEAD COUNT"
        Me.btnHeadCount.UseVisualStyleBackColor = False
        Me.btnHeadCount.Visible = False
        '
        'btnExactAmount
        '
        Me.btnExactAmount.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExactAmount.AutoSize = True
        Me.btnExactAmount.BackColor = System.Drawing.Color.LemonChiffon
        Me.btnExactAmount.CausesValidation = False
        Me.btnExactAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExactAmount.ForeColor = System.Drawing.Color.Black
        Me.btnExactAmount.Location = New System.Drawing.Point(769, 532)
        Me.btnExactAmount.Name = "btnExactAmount"
        Me.btnExactAmount.Size = New System.Drawing.Size(129, 70)
        Me.btnExactAmount.TabIndex = 260
        Me.btnExactAmount.Text = "EXACT" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "AMOUNT" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(F7)"
        Me.btnExactAmount.UseVisualStyleBackColor = False
        '
        'FRMPOS104
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGray
        Me.ClientSize = New System.Drawing.Size(910, 698)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnExactAmount)
        Me.Controls.Add(Me.btnHeadCount)
        Me.Controls.Add(Me.txtHeadCount)
        Me.Controls.Add(Me.txtPaymAmnt8)
        Me.Controls.Add(Me.btnPaymT8)
        Me.Controls.Add(Me.txtPaymAmnt7)
        Me.Controls.Add(Me.txtPaymAmnt6)
        Me.Controls.Add(Me.btnPaymT7)
        Me.Controls.Add(Me.btnPaymT6)
        Me.Controls.Add(Me.btnGratuity)
        Me.Controls.Add(Me.txtGratuity)
        Me.Controls.Add(Me.lblTotalBal)
        Me.Controls.Add(Me.lblTotalBalVal)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblTotalPaidVal)
        Me.Controls.Add(Me.lblTotalDue)
        Me.Controls.Add(Me.txtPaymAmnt1)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnPaymT5)
        Me.Controls.Add(Me.txtPaymAmnt5)
        Me.Controls.Add(Me.txtPaymAmnt4)
        Me.Controls.Add(Me.btnPaymT4)
        Me.Controls.Add(Me.lblTotalPaid)
        Me.Controls.Add(Me.txtPaymAmnt3)
        Me.Controls.Add(Me.btnPaymT3)
        Me.Controls.Add(Me.txtPaymAmnt2)
        Me.Controls.Add(Me.btnPaymT2)
        Me.Controls.Add(Me.btnPaymT1)
        Me.Controls.Add(Me.btnBackSpace)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnContinue)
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
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(30, 20)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRMPOS104"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.TopMost = True
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btn0 As System.Windows.Forms.Button
    Friend WithEvents btn9 As System.Windows.Forms.Button
    Friend WithEvents btn8 As System.Windows.Forms.Button
    Friend WithEvents btn7 As System.Windows.Forms.Button
    Friend WithEvents btn6 As System.Windows.Forms.Button
    Friend WithEvents btn5 As System.Windows.Forms.Button
    Friend WithEvents btn4 As System.Windows.Forms.Button
    Friend WithEvents btn3 As System.Windows.Forms.Button
    Friend WithEvents btn2 As System.Windows.Forms.Button
    Friend WithEvents btn1 As System.Windows.Forms.Button
    Friend WithEvents btnDot As System.Windows.Forms.Button
    Friend WithEvents btnContinue As System.Windows.Forms.Button
    Friend WithEvents btnBackSpace As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnPaymT1 As System.Windows.Forms.Button
    Friend WithEvents btnPaymT2 As System.Windows.Forms.Button
    Friend WithEvents txtPaymAmnt2 As System.Windows.Forms.TextBox
    Friend WithEvents txtPaymAmnt3 As System.Windows.Forms.TextBox
    Friend WithEvents btnPaymT3 As System.Windows.Forms.Button
    Friend WithEvents lblTotalPaid As System.Windows.Forms.Label
    Friend WithEvents txtPaymAmnt4 As System.Windows.Forms.TextBox
    Friend WithEvents btnPaymT4 As System.Windows.Forms.Button
    Friend WithEvents txtPaymAmnt5 As System.Windows.Forms.TextBox
    Friend WithEvents btnPaymT5 As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents txtPaymAmnt1 As System.Windows.Forms.TextBox
    Friend WithEvents lblTotalDue As System.Windows.Forms.Label
    Friend WithEvents lblTotalPaidVal As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents lblTotalBalVal As System.Windows.Forms.Label
    Friend WithEvents lblTotalBal As System.Windows.Forms.Label
    Friend WithEvents txtGratuity As System.Windows.Forms.TextBox
    Friend WithEvents btnGratuity As System.Windows.Forms.Button
    Friend WithEvents btnPaymT6 As System.Windows.Forms.Button
    Friend WithEvents btnPaymT7 As System.Windows.Forms.Button
    Friend WithEvents txtPaymAmnt6 As System.Windows.Forms.TextBox
    Friend WithEvents txtPaymAmnt7 As System.Windows.Forms.TextBox
    Friend WithEvents btnPaymT8 As System.Windows.Forms.Button
    Friend WithEvents txtPaymAmnt8 As System.Windows.Forms.TextBox
    Friend WithEvents txtHeadCount As System.Windows.Forms.TextBox
    Friend WithEvents btnHeadCount As System.Windows.Forms.Button
    Friend WithEvents btnExactAmount As System.Windows.Forms.Button
End Class
