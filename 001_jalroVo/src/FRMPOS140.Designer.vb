<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRMPOS140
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
        Me.components = New System.ComponentModel.Container()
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
        Me.btnBackSpace = New System.Windows.Forms.Button()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.tmrDate = New System.Windows.Forms.Timer(Me.components)
        Me.lblTotalPaid = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnContinue = New System.Windows.Forms.Button()
        Me.txtDrawAmnt = New System.Windows.Forms.TextBox()
        Me.lblDateTime = New System.Windows.Forms.Label()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lblTillNo = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PrintDialog = New System.Windows.Forms.PrintDialog()
        Me.txtExpDescr = New System.Windows.Forms.TextBox()
        Me.btnDrawDetails = New System.Windows.Forms.Button()
        Me.txtDrawDetails = New System.Windows.Forms.TextBox()
        Me.btnDrawAmnt = New System.Windows.Forms.Button()
        Me.Panel3.SuspendLayout()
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
        'btn9
        '
        Me.btn9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn9.AutoSize = True
        Me.btn9.BackColor = System.Drawing.Color.Azure
        Me.btn9.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn9.ForeColor = System.Drawing.Color.Black
        Me.btn9.Location = New System.Drawing.Point(789, 159)
        Me.btn9.Margin = New System.Windows.Forms.Padding(4)
        Me.btn9.Name = "btn9"
        Me.btn9.Size = New System.Drawing.Size(85, 84)
        Me.btn9.TabIndex = 16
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
        Me.btn8.Location = New System.Drawing.Point(696, 159)
        Me.btn8.Margin = New System.Windows.Forms.Padding(4)
        Me.btn8.Name = "btn8"
        Me.btn8.Size = New System.Drawing.Size(85, 84)
        Me.btn8.TabIndex = 15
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
        Me.btn7.Location = New System.Drawing.Point(606, 159)
        Me.btn7.Margin = New System.Windows.Forms.Padding(4)
        Me.btn7.Name = "btn7"
        Me.btn7.Size = New System.Drawing.Size(85, 84)
        Me.btn7.TabIndex = 14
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
        'btn3
        '
        Me.btn3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn3.AutoSize = True
        Me.btn3.BackColor = System.Drawing.Color.Azure
        Me.btn3.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn3.ForeColor = System.Drawing.Color.Black
        Me.btn3.Location = New System.Drawing.Point(789, 343)
        Me.btn3.Margin = New System.Windows.Forms.Padding(4)
        Me.btn3.Name = "btn3"
        Me.btn3.Size = New System.Drawing.Size(85, 84)
        Me.btn3.TabIndex = 10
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
        Me.btn2.Location = New System.Drawing.Point(696, 343)
        Me.btn2.Margin = New System.Windows.Forms.Padding(4)
        Me.btn2.Name = "btn2"
        Me.btn2.Size = New System.Drawing.Size(85, 84)
        Me.btn2.TabIndex = 9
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
        Me.btn1.Location = New System.Drawing.Point(606, 343)
        Me.btn1.Margin = New System.Windows.Forms.Padding(4)
        Me.btn1.Name = "btn1"
        Me.btn1.Size = New System.Drawing.Size(85, 84)
        Me.btn1.TabIndex = 8
        Me.btn1.Text = "1"
        Me.btn1.UseVisualStyleBackColor = False
        '
        'btnDot
        '
        Me.btnDot.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDot.AutoSize = True
        Me.btnDot.BackColor = System.Drawing.Color.Azure
        Me.btnDot.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDot.ForeColor = System.Drawing.Color.Black
        Me.btnDot.Location = New System.Drawing.Point(789, 434)
        Me.btnDot.Margin = New System.Windows.Forms.Padding(4)
        Me.btnDot.Name = "btnDot"
        Me.btnDot.Size = New System.Drawing.Size(85, 84)
        Me.btnDot.TabIndex = 7
        Me.btnDot.Text = "."
        Me.btnDot.UseVisualStyleBackColor = False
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
        Me.btnBackSpace.Text = "BACK " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SPACE"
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
        Me.btnClear.Text = "RESET " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "AMOUNT"
        Me.btnClear.UseVisualStyleBackColor = False
        '
        'tmrDate
        '
        Me.tmrDate.Enabled = True
        '
        'lblTotalPaid
        '
        Me.lblTotalPaid.AutoSize = True
        Me.lblTotalPaid.BackColor = System.Drawing.Color.Gainsboro
        Me.lblTotalPaid.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalPaid.Location = New System.Drawing.Point(6, 305)
        Me.lblTotalPaid.Name = "lblTotalPaid"
        Me.lblTotalPaid.Size = New System.Drawing.Size(226, 29)
        Me.lblTotalPaid.TabIndex = 89
        Me.lblTotalPaid.Text = "Drawings Expense :"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.AutoSize = True
        Me.btnClose.BackColor = System.Drawing.Color.AliceBlue
        Me.btnClose.CausesValidation = False
        Me.btnClose.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.Firebrick
        Me.btnClose.Location = New System.Drawing.Point(744, 641)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(130, 82)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "Cancel" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(ESC)"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnContinue
        '
        Me.btnContinue.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnContinue.AutoSize = True
        Me.btnContinue.BackColor = System.Drawing.Color.AliceBlue
        Me.btnContinue.Font = New System.Drawing.Font("Arial", 18.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnContinue.ForeColor = System.Drawing.Color.Firebrick
        Me.btnContinue.Location = New System.Drawing.Point(606, 641)
        Me.btnContinue.Name = "btnContinue"
        Me.btnContinue.Size = New System.Drawing.Size(132, 83)
        Me.btnContinue.TabIndex = 3
        Me.btnContinue.Text = "Continue" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(F11)"
        Me.btnContinue.UseVisualStyleBackColor = False
        '
        'txtDrawAmnt
        '
        Me.txtDrawAmnt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDrawAmnt.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txtDrawAmnt.Font = New System.Drawing.Font("Microsoft Sans Serif", 30.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDrawAmnt.ForeColor = System.Drawing.Color.Black
        Me.txtDrawAmnt.Location = New System.Drawing.Point(262, 159)
        Me.txtDrawAmnt.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDrawAmnt.MaxLength = 12
        Me.txtDrawAmnt.Name = "txtDrawAmnt"
        Me.txtDrawAmnt.Size = New System.Drawing.Size(331, 53)
        Me.txtDrawAmnt.TabIndex = 0
        Me.txtDrawAmnt.Tag = "VAL"
        Me.txtDrawAmnt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDateTime
        '
        Me.lblDateTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDateTime.AutoSize = True
        Me.lblDateTime.BackColor = System.Drawing.Color.White
        Me.lblDateTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDateTime.Font = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateTime.Location = New System.Drawing.Point(617, 66)
        Me.lblDateTime.Name = "lblDateTime"
        Me.lblDateTime.Size = New System.Drawing.Size(257, 27)
        Me.lblDateTime.TabIndex = 17
        Me.lblDateTime.Text = "15/08/2006 - 08:12:33"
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
        Me.lblHeader.Size = New System.Drawing.Size(926, 47)
        Me.lblHeader.TabIndex = 251
        Me.lblHeader.Text = "Till Drawings"
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.lblTillNo)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Location = New System.Drawing.Point(11, 66)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(91, 32)
        Me.Panel3.TabIndex = 252
        '
        'lblTillNo
        '
        Me.lblTillNo.AutoSize = True
        Me.lblTillNo.BackColor = System.Drawing.Color.Transparent
        Me.lblTillNo.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTillNo.Location = New System.Drawing.Point(52, 6)
        Me.lblTillNo.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTillNo.Name = "lblTillNo"
        Me.lblTillNo.Size = New System.Drawing.Size(14, 19)
        Me.lblTillNo.TabIndex = 19
        Me.lblTillNo.Text = "."
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(2, 6)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 19)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "Till :"
        '
        'PrintDialog
        '
        Me.PrintDialog.UseEXDialog = True
        '
        'txtExpDescr
        '
        Me.txtExpDescr.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtExpDescr.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txtExpDescr.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExpDescr.ForeColor = System.Drawing.Color.Black
        Me.txtExpDescr.Location = New System.Drawing.Point(112, 305)
        Me.txtExpDescr.Margin = New System.Windows.Forms.Padding(4)
        Me.txtExpDescr.MaxLength = 7
        Me.txtExpDescr.Name = "txtExpDescr"
        Me.txtExpDescr.ReadOnly = True
        Me.txtExpDescr.Size = New System.Drawing.Size(481, 29)
        Me.txtExpDescr.TabIndex = 255
        Me.txtExpDescr.Tag = ""
        '
        'btnDrawDetails
        '
        Me.btnDrawDetails.AutoSize = True
        Me.btnDrawDetails.BackColor = System.Drawing.Color.AliceBlue
        Me.btnDrawDetails.CausesValidation = False
        Me.btnDrawDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDrawDetails.ForeColor = System.Drawing.Color.Black
        Me.btnDrawDetails.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnDrawDetails.Location = New System.Drawing.Point(18, 220)
        Me.btnDrawDetails.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDrawDetails.Name = "btnDrawDetails"
        Me.btnDrawDetails.Size = New System.Drawing.Size(372, 53)
        Me.btnDrawDetails.TabIndex = 273
        Me.btnDrawDetails.Text = "(F3) Drawings Details :"
        Me.btnDrawDetails.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDrawDetails.UseVisualStyleBackColor = False
        '
        'txtDrawDetails
        '
        Me.txtDrawDetails.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDrawDetails.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txtDrawDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 30.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDrawDetails.ForeColor = System.Drawing.Color.Black
        Me.txtDrawDetails.Location = New System.Drawing.Point(262, 220)
        Me.txtDrawDetails.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDrawDetails.MaxLength = 12
        Me.txtDrawDetails.Name = "txtDrawDetails"
        Me.txtDrawDetails.Size = New System.Drawing.Size(331, 53)
        Me.txtDrawDetails.TabIndex = 1
        Me.txtDrawDetails.Tag = "VAL"
        Me.txtDrawDetails.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnDrawAmnt
        '
        Me.btnDrawAmnt.AutoSize = True
        Me.btnDrawAmnt.BackColor = System.Drawing.Color.AliceBlue
        Me.btnDrawAmnt.CausesValidation = False
        Me.btnDrawAmnt.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDrawAmnt.ForeColor = System.Drawing.Color.Black
        Me.btnDrawAmnt.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnDrawAmnt.Location = New System.Drawing.Point(18, 159)
        Me.btnDrawAmnt.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDrawAmnt.Name = "btnDrawAmnt"
        Me.btnDrawAmnt.Size = New System.Drawing.Size(372, 53)
        Me.btnDrawAmnt.TabIndex = 274
        Me.btnDrawAmnt.Text = "(F2) Drawings Amount :"
        Me.btnDrawAmnt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDrawAmnt.UseVisualStyleBackColor = False
        '
        'FRMPOS140
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(886, 730)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtExpDescr)
        Me.Controls.Add(Me.btnDrawAmnt)
        Me.Controls.Add(Me.btnDrawDetails)
        Me.Controls.Add(Me.txtDrawDetails)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.lblDateTime)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnContinue)
        Me.Controls.Add(Me.lblTotalPaid)
        Me.Controls.Add(Me.txtDrawAmnt)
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
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRMPOS140"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Galledex"
        Me.TopMost = True
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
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
    Friend WithEvents btnBackSpace As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents tmrDate As System.Windows.Forms.Timer
    Friend WithEvents lblTotalPaid As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnContinue As System.Windows.Forms.Button
    Friend WithEvents txtDrawAmnt As System.Windows.Forms.TextBox
    Friend WithEvents lblDateTime As System.Windows.Forms.Label
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lblTillNo As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PrintDialog As System.Windows.Forms.PrintDialog
    Friend WithEvents txtExpDescr As System.Windows.Forms.TextBox
    Friend WithEvents btnDrawDetails As System.Windows.Forms.Button
    Friend WithEvents txtDrawDetails As System.Windows.Forms.TextBox
    Friend WithEvents btnDrawAmnt As System.Windows.Forms.Button
End Class
