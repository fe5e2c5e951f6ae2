<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TillEntryForm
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.btn0 = New System.Windows.Forms.Button()
        Me.btn3 = New System.Windows.Forms.Button()
        Me.btn2 = New System.Windows.Forms.Button()
        Me.btn1 = New System.Windows.Forms.Button()
        Me.btn6 = New System.Windows.Forms.Button()
        Me.btn5 = New System.Windows.Forms.Button()
        Me.btn4 = New System.Windows.Forms.Button()
        Me.btn9 = New System.Windows.Forms.Button()
        Me.btn8 = New System.Windows.Forms.Button()
        Me.btn7 = New System.Windows.Forms.Button()
        Me.btnPoint = New System.Windows.Forms.Button()
        Me.btnBackSpace = New System.Windows.Forms.Button()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.tmrSysDateTimer = New System.Windows.Forms.Timer(Me.components)
        Me.lblWelcome = New System.Windows.Forms.Label()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.txtReportOption = New System.Windows.Forms.TextBox()
        Me.lblActionTitle = New System.Windows.Forms.Label()
        Me.lblSection = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblStoreNo = New System.Windows.Forms.Label()
        Me.lblWelcomeTitle = New System.Windows.Forms.Label()
        Me.prdReportSetup = New System.Windows.Forms.PrintDialog()
        Me.txtDateSelected = New System.Windows.Forms.TextBox()
        Me.btnDHTSO = New System.Windows.Forms.Button()
        Me.txtWorker = New System.Windows.Forms.TextBox()
        Me.btnWA = New System.Windows.Forms.Button()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn0
        '
        Me.btn0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn0.AutoSize = True
        Me.btn0.BackColor = System.Drawing.Color.Azure
        Me.btn0.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0.ForeColor = System.Drawing.Color.Black
        Me.btn0.Location = New System.Drawing.Point(606, 435)
        Me.btn0.Margin = New System.Windows.Forms.Padding(4)
        Me.btn0.Name = "btn0"
        Me.btn0.Size = New System.Drawing.Size(175, 84)
        Me.btn0.TabIndex = 6
        Me.btn0.Text = "0"
        Me.btn0.UseVisualStyleBackColor = False
        '
        'btn3
        '
        Me.btn3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn3.AutoSize = True
        Me.btn3.BackColor = System.Drawing.Color.Azure
        Me.btn3.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn3.ForeColor = System.Drawing.Color.Black
        Me.btn3.Location = New System.Drawing.Point(789, 159)
        Me.btn3.Margin = New System.Windows.Forms.Padding(4)
        Me.btn3.Name = "btn3"
        Me.btn3.Size = New System.Drawing.Size(85, 84)
        Me.btn3.TabIndex = 16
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
        Me.btn2.Location = New System.Drawing.Point(696, 159)
        Me.btn2.Margin = New System.Windows.Forms.Padding(4)
        Me.btn2.Name = "btn2"
        Me.btn2.Size = New System.Drawing.Size(85, 84)
        Me.btn2.TabIndex = 15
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
        Me.btn1.Location = New System.Drawing.Point(606, 159)
        Me.btn1.Margin = New System.Windows.Forms.Padding(4)
        Me.btn1.Name = "btn1"
        Me.btn1.Size = New System.Drawing.Size(85, 84)
        Me.btn1.TabIndex = 14
        Me.btn1.Text = "1"
        Me.btn1.UseVisualStyleBackColor = False
        '
        'btn6
        '
        Me.btn6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn6.AutoSize = True
        Me.btn6.BackColor = System.Drawing.Color.Azure
        Me.btn6.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn6.ForeColor = System.Drawing.Color.Black
        Me.btn6.Location = New System.Drawing.Point(789, 251)
        Me.btn6.Margin = New System.Windows.Forms.Padding(4)
        Me.btn6.Name = "btn6"
        Me.btn6.Size = New System.Drawing.Size(85, 84)
        Me.btn6.TabIndex = 13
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
        Me.btn5.Location = New System.Drawing.Point(696, 251)
        Me.btn5.Margin = New System.Windows.Forms.Padding(4)
        Me.btn5.Name = "btn5"
        Me.btn5.Size = New System.Drawing.Size(85, 84)
        Me.btn5.TabIndex = 12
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
        Me.btn4.Location = New System.Drawing.Point(606, 251)
        Me.btn4.Margin = New System.Windows.Forms.Padding(4)
        Me.btn4.Name = "btn4"
        Me.btn4.Size = New System.Drawing.Size(85, 84)
        Me.btn4.TabIndex = 11
        Me.btn4.Text = "4"
        Me.btn4.UseVisualStyleBackColor = False
        '
        'btn9
        '
        Me.btn9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn9.AutoSize = True
        Me.btn9.BackColor = System.Drawing.Color.Azure
        Me.btn9.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn9.ForeColor = System.Drawing.Color.Black
        Me.btn9.Location = New System.Drawing.Point(789, 343)
        Me.btn9.Margin = New System.Windows.Forms.Padding(4)
        Me.btn9.Name = "btn9"
        Me.btn9.Size = New System.Drawing.Size(85, 84)
        Me.btn9.TabIndex = 10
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
        Me.btn8.Location = New System.Drawing.Point(696, 343)
        Me.btn8.Margin = New System.Windows.Forms.Padding(4)
        Me.btn8.Name = "btn8"
        Me.btn8.Size = New System.Drawing.Size(85, 84)
        Me.btn8.TabIndex = 9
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
        Me.btn7.Location = New System.Drawing.Point(606, 343)
        Me.btn7.Margin = New System.Windows.Forms.Padding(4)
        Me.btn7.Name = "btn7"
        Me.btn7.Size = New System.Drawing.Size(85, 84)
        Me.btn7.TabIndex = 8
        Me.btn7.Text = "7"
        Me.btn7.UseVisualStyleBackColor = False
        '
        'btnPoint
        '
        Me.btnPoint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPoint.AutoSize = True
        Me.btnPoint.BackColor = System.Drawing.Color.Azure
        Me.btnPoint.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPoint.ForeColor = System.Drawing.Color.Black
        Me.btnPoint.Location = New System.Drawing.Point(789, 434)
        Me.btnPoint.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPoint.Name = "btnPoint"
        Me.btnPoint.Size = New System.Drawing.Size(85, 84)
        Me.btnPoint.TabIndex = 7
        Me.btnPoint.Text = "."
        Me.btnPoint.UseVisualStyleBackColor = False
        '
        'btnBackSpace
        '
        Me.btnBackSpace.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBackSpace.AutoSize = True
        Me.btnBackSpace.BackColor = System.Drawing.Color.Azure
        Me.btnBackSpace.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBackSpace.ForeColor = System.Drawing.Color.Black
        Me.btnBackSpace.Location = New System.Drawing.Point(606, 527)
        Me.btnBackSpace.Margin = New System.Windows.Forms.Padding(4)
        Me.btnBackSpace.Name = "btnBackSpace"
        Me.btnBackSpace.Size = New System.Drawing.Size(130, 84)
        Me.btnBackSpace.TabIndex = 17
        Me.btnBackSpace.Text = "BACK"
        Me.btnBackSpace.UseVisualStyleBackColor = False
        '
        'btnClear
        '
        Me.btnClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClear.AutoSize = True
        Me.btnClear.BackColor = System.Drawing.Color.Azure
        Me.btnClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClear.ForeColor = System.Drawing.Color.Black
        Me.btnClear.Location = New System.Drawing.Point(744, 527)
        Me.btnClear.Margin = New System.Windows.Forms.Padding(4)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(130, 84)
        Me.btnClear.TabIndex = 18
        Me.btnClear.Text = "CLEAR"
        Me.btnClear.UseVisualStyleBackColor = False
        '
        'tmrSysDateTimer
        '
        Me.tmrSysDateTimer.Enabled = True
        '
        'lblWelcome
        '
        Me.lblWelcome.AutoSize = True
        Me.lblWelcome.BackColor = System.Drawing.Color.Gainsboro
        Me.lblWelcome.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWelcome.Location = New System.Drawing.Point(6, 305)
        Me.lblWelcome.Name = "lblWelcome"
        Me.lblWelcome.Size = New System.Drawing.Size(226, 29)
        Me.lblWelcome.TabIndex = 89
        Me.lblWelcome.Text = "Selected"
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.AutoSize = True
        Me.btnExit.BackColor = System.Drawing.Color.AliceBlue
        Me.btnExit.CausesValidation = False
        Me.btnExit.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExit.ForeColor = System.Drawing.Color.Firebrick
        Me.btnExit.Location = New System.Drawing.Point(744, 641)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(130, 82)
        Me.btnExit.TabIndex = 4
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.AutoSize = True
        Me.btnOK.BackColor = System.Drawing.Color.AliceBlue
        Me.btnOK.Font = New System.Drawing.Font("Arial", 18.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.ForeColor = System.Drawing.Color.Firebrick
        Me.btnOK.Location = New System.Drawing.Point(606, 641)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(132, 83)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'txtReportOption
        '
        Me.txtReportOption.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtReportOption.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txtReportOption.Font = New System.Drawing.Font("Microsoft Sans Serif", 30.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReportOption.ForeColor = System.Drawing.Color.Black
        Me.txtReportOption.Location = New System.Drawing.Point(262, 159)
        Me.txtReportOption.Margin = New System.Windows.Forms.Padding(4)
        Me.txtReportOption.MaxLength = 12
        Me.txtReportOption.Name = "txtReportOption"
        Me.txtReportOption.Size = New System.Drawing.Size(331, 53)
        Me.txtReportOption.TabIndex = 0
        Me.txtReportOption.Tag = "N"
        Me.txtReportOption.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblActionTitle
        '
        Me.lblActionTitle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblActionTitle.AutoSize = True
        Me.lblActionTitle.BackColor = System.Drawing.Color.White
        Me.lblActionTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblActionTitle.Font = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActionTitle.Location = New System.Drawing.Point(617, 66)
        Me.lblActionTitle.Name = "lblActionTitle"
        Me.lblActionTitle.Size = New System.Drawing.Size(257, 27)
        Me.lblActionTitle.TabIndex = 17
        Me.lblActionTitle.Text = "Date and Time"
        '
        'lblSection
        '
        Me.lblSection.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSection.BackColor = System.Drawing.Color.Transparent
        Me.lblSection.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblSection.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSection.ForeColor = System.Drawing.Color.SteelBlue
        Me.lblSection.Location = New System.Drawing.Point(0, 0)
        Me.lblSection.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblSection.Name = "lblSection"
        Me.lblSection.Size = New System.Drawing.Size(926, 47)
        Me.lblSection.TabIndex = 251
        Me.lblSection.Text = "TILL ENTRY"
        Me.lblSection.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.lblStoreNo)
        Me.Panel2.Controls.Add(Me.lblWelcomeTitle)
        Me.Panel2.Location = New System.Drawing.Point(11, 66)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(91, 32)
        Me.Panel2.TabIndex = 252
        '
        'lblStoreNo
        '
        Me.lblStoreNo.AutoSize = True
        Me.lblStoreNo.BackColor = System.Drawing.Color.Transparent
        Me.lblStoreNo.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStoreNo.Location = New System.Drawing.Point(52, 6)
        Me.lblStoreNo.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblStoreNo.Name = "lblStoreNo"
        Me.lblStoreNo.Size = New System.Drawing.Size(14, 19)
        Me.lblStoreNo.TabIndex = 19
        Me.lblStoreNo.Text = "."
        '
        'lblWelcomeTitle
        '
        Me.lblWelcomeTitle.AutoSize = True
        Me.lblWelcomeTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblWelcomeTitle.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWelcomeTitle.Location = New System.Drawing.Point(2, 6)
        Me.lblWelcomeTitle.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblWelcomeTitle.Name = "lblWelcomeTitle"
        Me.lblWelcomeTitle.Size = New System.Drawing.Size(46, 19)
        Me.lblWelcomeTitle.TabIndex = 18
        Me.lblWelcomeTitle.Text = "Store"
        '
        'prdReportSetup
        '
        Me.prdReportSetup.UseEXDialog = True
        '
        'txtDateSelected
        '
        Me.txtDateSelected.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDateSelected.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txtDateSelected.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateSelected.ForeColor = System.Drawing.Color.Black
        Me.txtDateSelected.Location = New System.Drawing.Point(112, 305)
        Me.txtDateSelected.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDateSelected.MaxLength = 7
        Me.txtDateSelected.Name = "txtDateSelected"
        Me.txtDateSelected.ReadOnly = True
        Me.txtDateSelected.Size = New System.Drawing.Size(481, 29)
        Me.txtDateSelected.TabIndex = 255
        Me.txtDateSelected.Tag = ""
        '
        'btnDHTSO
        '
        Me.btnDHTSO.AutoSize = True
        Me.btnDHTSO.BackColor = System.Drawing.Color.AliceBlue
        Me.btnDHTSO.CausesValidation = False
        Me.btnDHTSO.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDHTSO.ForeColor = System.Drawing.Color.Black
        Me.btnDHTSO.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnDHTSO.Location = New System.Drawing.Point(18, 220)
        Me.btnDHTSO.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDHTSO.Name = "btnDHTSO"
        Me.btnDHTSO.Size = New System.Drawing.Size(372, 53)
        Me.btnDHTSO.TabIndex = 273
        Me.btnDHTSO.Text = "Worker"
        Me.btnDHTSO.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDHTSO.UseVisualStyleBackColor = False
        '
        'txtWorker
        '
        Me.txtWorker.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWorker.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txtWorker.Font = New System.Drawing.Font("Microsoft Sans Serif", 30.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWorker.ForeColor = System.Drawing.Color.Black
        Me.txtWorker.Location = New System.Drawing.Point(262, 220)
        Me.txtWorker.Margin = New System.Windows.Forms.Padding(4)
        Me.txtWorker.MaxLength = 12
        Me.txtWorker.Name = "txtWorker"
        Me.txtWorker.Size = New System.Drawing.Size(331, 53)
        Me.txtWorker.TabIndex = 1
        Me.txtWorker.Tag = "N"
        Me.txtWorker.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnWA
        '
        Me.btnWA.AutoSize = True
        Me.btnWA.BackColor = System.Drawing.Color.AliceBlue
        Me.btnWA.CausesValidation = False
        Me.btnWA.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnWA.ForeColor = System.Drawing.Color.Black
        Me.btnWA.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnWA.Location = New System.Drawing.Point(18, 159)
        Me.btnWA.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnWA.Name = "btnWA"
        Me.btnWA.Size = New System.Drawing.Size(372, 53)
        Me.btnWA.TabIndex = 274
        Me.btnWA.Text = "Amount"
        Me.btnWA.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnWA.UseVisualStyleBackColor = False
        '
        'TillEntryForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(886, 730)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtDateSelected)
        Me.Controls.Add(Me.btnWA)
        Me.Controls.Add(Me.btnDHTSO)
        Me.Controls.Add(Me.txtWorker)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.lblSection)
        Me.Controls.Add(Me.lblActionTitle)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblWelcome)
        Me.Controls.Add(Me.txtReportOption)
        Me.Controls.Add(Me.btnBackSpace)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnPoint)
        Me.Controls.Add(Me.btn0)
        Me.Controls.Add(Me.btn3)
        Me.Controls.Add(Me.btn2)
        Me.Controls.Add(Me.btn1)
        Me.Controls.Add(Me.btn6)
        Me.Controls.Add(Me.btn5)
        Me.Controls.Add(Me.btn4)
        Me.Controls.Add(Me.btn9)
        Me.Controls.Add(Me.btn8)
        Me.Controls.Add(Me.btn7)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TillEntryForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Till Entry"
        Me.TopMost = True
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btn0 As System.Windows.Forms.Button
    Friend WithEvents btn3 As System.Windows.Forms.Button
    Friend WithEvents btn2 As System.Windows.Forms.Button
    Friend WithEvents btn1 As System.Windows.Forms.Button
    Friend WithEvents btn6 As System.Windows.Forms.Button
    Friend WithEvents btn5 As System.Windows.Forms.Button
    Friend WithEvents btn4 As System.Windows.Forms.Button
    Friend WithEvents btn9 As System.Windows.Forms.Button
    Friend WithEvents btn8 As System.Windows.Forms.Button
    Friend WithEvents btn7 As System.Windows.Forms.Button
    Friend WithEvents btnPoint As System.Windows.Forms.Button
    Friend WithEvents btnBackSpace As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents tmrSysDateTimer As System.Windows.Forms.Timer
    Friend WithEvents lblWelcome As System.Windows.Forms.Label
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtReportOption As System.Windows.Forms.TextBox
    Friend WithEvents lblActionTitle As System.Windows.Forms.Label
    Friend WithEvents lblSection As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblStoreNo As System.Windows.Forms.Label
    Friend WithEvents lblWelcomeTitle As System.Windows.Forms.Label
    Friend WithEvents prdReportSetup As System.Windows.Forms.PrintDialog
    Friend WithEvents txtDateSelected As System.Windows.Forms.TextBox
    Friend WithEvents btnDHTSO As System.Windows.Forms.Button
    Friend WithEvents txtWorker As System.Windows.Forms.TextBox
    Friend WithEvents btnWA As System.Windows.Forms.Button

End Class
