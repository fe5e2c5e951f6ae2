<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRMPOS164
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
        Me.btnVoid = New System.Windows.Forms.Button()
        Me.btnDelLine = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.txtScan = New System.Windows.Forms.TextBox()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnCashReturn = New System.Windows.Forms.Button()
        Me.btnLogOut = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnDelTableOrder = New System.Windows.Forms.Button()
        Me.btnOverridePWD = New System.Windows.Forms.Button()
        Me.btnDelTelOrder = New System.Windows.Forms.Button()
        Me.btnFingerprintLogin = New System.Windows.Forms.Button()
        Me.btnLineDisc = New System.Windows.Forms.Button()
        Me.btnDocDisc = New System.Windows.Forms.Button()
        Me.btnTillDrawings = New System.Windows.Forms.Button()
        Me.btnSellPrice = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnVoid
        '
        Me.btnVoid.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnVoid.AutoSize = True
        Me.btnVoid.BackColor = System.Drawing.Color.DarkOrange
        Me.btnVoid.CausesValidation = False
        Me.btnVoid.Font = New System.Drawing.Font("Arial", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVoid.ForeColor = System.Drawing.Color.Black
        Me.btnVoid.Location = New System.Drawing.Point(99, 240)
        Me.btnVoid.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnVoid.Name = "btnVoid"
        Me.btnVoid.Size = New System.Drawing.Size(90, 90)
        Me.btnVoid.TabIndex = 4
        Me.btnVoid.Text = "VOID " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(F3)"
        Me.btnVoid.UseVisualStyleBackColor = False
        Me.btnVoid.Visible = False
        '
        'btnDelLine
        '
        Me.btnDelLine.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDelLine.AutoSize = True
        Me.btnDelLine.BackColor = System.Drawing.Color.DarkOrange
        Me.btnDelLine.CausesValidation = False
        Me.btnDelLine.Font = New System.Drawing.Font("Arial", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelLine.ForeColor = System.Drawing.Color.Black
        Me.btnDelLine.Location = New System.Drawing.Point(5, 241)
        Me.btnDelLine.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDelLine.Name = "btnDelLine"
        Me.btnDelLine.Size = New System.Drawing.Size(90, 90)
        Me.btnDelLine.TabIndex = 3
        Me.btnDelLine.Text = "DELETE" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "LINE" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(F2)"
        Me.btnDelLine.UseVisualStyleBackColor = False
        Me.btnDelLine.Visible = False
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.AutoSize = True
        Me.btnExit.BackColor = System.Drawing.Color.AliceBlue
        Me.btnExit.CausesValidation = False
        Me.btnExit.Font = New System.Drawing.Font("Arial", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExit.ForeColor = System.Drawing.Color.Black
        Me.btnExit.Location = New System.Drawing.Point(614, 221)
        Me.btnExit.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(110, 110)
        Me.btnExit.TabIndex = 2
        Me.btnExit.Text = "CLOSE" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(ESC)"
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'txtScan
        '
        Me.txtScan.BackColor = System.Drawing.Color.White
        Me.txtScan.Font = New System.Drawing.Font("Calibri", 24.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtScan.ForeColor = System.Drawing.Color.DarkGreen
        Me.txtScan.Location = New System.Drawing.Point(293, 51)
        Me.txtScan.Margin = New System.Windows.Forms.Padding(4)
        Me.txtScan.Name = "txtScan"
        Me.txtScan.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtScan.Size = New System.Drawing.Size(313, 48)
        Me.txtScan.TabIndex = 0
        Me.txtScan.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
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
        Me.lblHeader.Size = New System.Drawing.Size(736, 47)
        Me.lblHeader.TabIndex = 252
        Me.lblHeader.Text = "Tills Super User Functions"
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Thistle
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Font = New System.Drawing.Font("Calibri", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label1.Location = New System.Drawing.Point(11, 62)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(276, 33)
        Me.Label1.TabIndex = 253
        Me.Label1.Text = "Scan / Enter Password :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCashReturn
        '
        Me.btnCashReturn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCashReturn.AutoSize = True
        Me.btnCashReturn.BackColor = System.Drawing.Color.DarkOrange
        Me.btnCashReturn.CausesValidation = False
        Me.btnCashReturn.Font = New System.Drawing.Font("Arial", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCashReturn.ForeColor = System.Drawing.Color.Black
        Me.btnCashReturn.Location = New System.Drawing.Point(193, 240)
        Me.btnCashReturn.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnCashReturn.Name = "btnCashReturn"
        Me.btnCashReturn.Size = New System.Drawing.Size(90, 90)
        Me.btnCashReturn.TabIndex = 5
        Me.btnCashReturn.Text = "CASH" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "RETURN" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(F4)" & ""
        Me.btnCashReturn.UseVisualStyleBackColor = False
        Me.btnCashReturn.Visible = False
        '
        'btnLogOut
        '
        Me.btnLogOut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnLogOut.AutoSize = True
        Me.btnLogOut.BackColor = System.Drawing.Color.DarkOrange
        Me.btnLogOut.CausesValidation = False
        Me.btnLogOut.Font = New System.Drawing.Font("Arial", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLogOut.ForeColor = System.Drawing.Color.Black
        Me.btnLogOut.Location = New System.Drawing.Point(287, 240)
        Me.btnLogOut.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnLogOut.Name = "btnLogOut"
        Me.btnLogOut.Size = New System.Drawing.Size(90, 90)
        Me.btnLogOut.TabIndex = 6
        Me.btnLogOut.Text = "LOGOUT" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "TILLS" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(F5)"
        Me.btnLogOut.UseVisualStyleBackColor = False
        Me.btnLogOut.Visible = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Transparent
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Firebrick
        Me.Button1.Location = New System.Drawing.Point(498, 73)
        Me.Button1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(10, 10)
        Me.Button1.TabIndex = 1
        Me.Button1.UseVisualStyleBackColor = False
        '
        'btnDelTableOrder
        '
        Me.btnDelTableOrder.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDelTableOrder.AutoSize = True
        Me.btnDelTableOrder.BackColor = System.Drawing.Color.DarkOrange
        Me.btnDelTableOrder.CausesValidation = False
        Me.btnDelTableOrder.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelTableOrder.ForeColor = System.Drawing.Color.Black
        Me.btnDelTableOrder.Location = New System.Drawing.Point(381, 241)
        Me.btnDelTableOrder.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDelTableOrder.Name = "btnDelTableOrder"
        Me.btnDelTableOrder.Size = New System.Drawing.Size(96, 90)
        Me.btnDelTableOrder.TabIndex = 254
        Me.btnDelTableOrder.Text = "DELETE" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "TABLE ORDER" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(F6)"
        Me.btnDelTableOrder.UseVisualStyleBackColor = False
        Me.btnDelTableOrder.Visible = False
        '
        'btnOverridePWD
        '
        Me.btnOverridePWD.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOverridePWD.AutoSize = True
        Me.btnOverridePWD.BackColor = System.Drawing.Color.DarkOrange
        Me.btnOverridePWD.CausesValidation = False
        Me.btnOverridePWD.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOverridePWD.ForeColor = System.Drawing.Color.Black
        Me.btnOverridePWD.Location = New System.Drawing.Point(481, 242)
        Me.btnOverridePWD.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnOverridePWD.Name = "btnOverridePWD"
        Me.btnOverridePWD.Size = New System.Drawing.Size(90, 90)
        Me.btnOverridePWD.TabIndex = 255
        Me.btnOverridePWD.Text = "OVERRIDE" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "STAFF" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "PASSWORD" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(F7)"
        Me.btnOverridePWD.UseVisualStyleBackColor = False
        Me.btnOverridePWD.Visible = False
        '
        'btnDelTelOrder
        '
        Me.btnDelTelOrder.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDelTelOrder.AutoSize = True
        Me.btnDelTelOrder.BackColor = System.Drawing.Color.DarkOrange
        Me.btnDelTelOrder.CausesValidation = False
        Me.btnDelTelOrder.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelTelOrder.ForeColor = System.Drawing.Color.Black
        Me.btnDelTelOrder.Location = New System.Drawing.Point(4, 145)
        Me.btnDelTelOrder.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDelTelOrder.Name = "btnDelTelOrder"
        Me.btnDelTelOrder.Size = New System.Drawing.Size(91, 90)
        Me.btnDelTelOrder.TabIndex = 256
        Me.btnDelTelOrder.Text = "DELETE" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "TEL ORDER" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(F8)"
        Me.btnDelTelOrder.UseVisualStyleBackColor = False
        Me.btnDelTelOrder.Visible = False
        '
        'btnFingerprintLogin
        '
        Me.btnFingerprintLogin.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFingerprintLogin.BackColor = System.Drawing.Color.MediumSpringGreen
        Me.btnFingerprintLogin.CausesValidation = False
        Me.btnFingerprintLogin.Font = New System.Drawing.Font("Arial", 12.75!, System.Drawing.FontStyle.Bold)
        Me.btnFingerprintLogin.Location = New System.Drawing.Point(613, 50)
        Me.btnFingerprintLogin.Name = "btnFingerprintLogin"
        Me.btnFingerprintLogin.Size = New System.Drawing.Size(110, 110)
        Me.btnFingerprintLogin.TabIndex = 269
        Me.btnFingerprintLogin.Text = "Fingerprint" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Verification"
        Me.btnFingerprintLogin.UseVisualStyleBackColor = False
        '
        'btnLineDisc
        '
        Me.btnLineDisc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnLineDisc.AutoSize = True
        Me.btnLineDisc.BackColor = System.Drawing.Color.DarkOrange
        Me.btnLineDisc.CausesValidation = False
        Me.btnLineDisc.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLineDisc.ForeColor = System.Drawing.Color.Black
        Me.btnLineDisc.Location = New System.Drawing.Point(99, 145)
        Me.btnLineDisc.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnLineDisc.Name = "btnLineDisc"
        Me.btnLineDisc.Size = New System.Drawing.Size(90, 90)
        Me.btnLineDisc.TabIndex = 270
        Me.btnLineDisc.Text = "LINE" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "DISCOUNT" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(F9)"
        Me.btnLineDisc.UseVisualStyleBackColor = False
        Me.btnLineDisc.Visible = False
        '
        'btnDocDisc
        '
        Me.btnDocDisc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDocDisc.AutoSize = True
        Me.btnDocDisc.BackColor = System.Drawing.Color.DarkOrange
        Me.btnDocDisc.CausesValidation = False
        Me.btnDocDisc.Font = New System.Drawing.Font("Arial", 12.75!, System.Drawing.FontStyle.Bold)
        Me.btnDocDisc.ForeColor = System.Drawing.Color.Black
        Me.btnDocDisc.Location = New System.Drawing.Point(193, 145)
        Me.btnDocDisc.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDocDisc.Name = "btnDocDisc"
        Me.btnDocDisc.Size = New System.Drawing.Size(90, 90)
        Me.btnDocDisc.TabIndex = 271
        Me.btnDocDisc.Text = "DOC" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "DISC" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(F11)"
        Me.btnDocDisc.UseVisualStyleBackColor = False
        Me.btnDocDisc.Visible = False
        '
        'btnTillDrawings
        '
        Me.btnTillDrawings.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnTillDrawings.AutoSize = True
        Me.btnTillDrawings.BackColor = System.Drawing.Color.DarkOrange
        Me.btnTillDrawings.CausesValidation = False
        Me.btnTillDrawings.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTillDrawings.ForeColor = System.Drawing.Color.Black
        Me.btnTillDrawings.Location = New System.Drawing.Point(287, 145)
        Me.btnTillDrawings.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnTillDrawings.Name = "btnTillDrawings"
        Me.btnTillDrawings.Size = New System.Drawing.Size(90, 90)
        Me.btnTillDrawings.TabIndex = 272
        Me.btnTillDrawings.Text = "TILL" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "DRAWINGS" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(1)"
        Me.btnTillDrawings.UseVisualStyleBackColor = False
        Me.btnTillDrawings.Visible = False
        '
        'btnSellPrice
        '
        Me.btnSellPrice.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSellPrice.AutoSize = True
        Me.btnSellPrice.BackColor = System.Drawing.Color.DarkOrange
        Me.btnSellPrice.CausesValidation = False
        Me.btnSellPrice.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSellPrice.ForeColor = System.Drawing.Color.Black
        Me.btnSellPrice.Location = New System.Drawing.Point(381, 146)
        Me.btnSellPrice.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnSellPrice.Name = "btnSellPrice"
        Me.btnSellPrice.Size = New System.Drawing.Size(96, 90)
        Me.btnSellPrice.TabIndex = 273
        Me.btnSellPrice.Text = "SELLING" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "PRICE" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(2)"
        Me.btnSellPrice.UseVisualStyleBackColor = False
        Me.btnSellPrice.Visible = False
        '
        'FRMPOS164
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Thistle
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(735, 336)
        Me.Controls.Add(Me.btnSellPrice)
        Me.Controls.Add(Me.btnTillDrawings)
        Me.Controls.Add(Me.btnDocDisc)
        Me.Controls.Add(Me.btnLineDisc)
        Me.Controls.Add(Me.btnFingerprintLogin)
        Me.Controls.Add(Me.btnDelTelOrder)
        Me.Controls.Add(Me.btnOverridePWD)
        Me.Controls.Add(Me.btnDelTableOrder)
        Me.Controls.Add(Me.txtScan)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btnLogOut)
        Me.Controls.Add(Me.btnCashReturn)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnVoid)
        Me.Controls.Add(Me.btnDelLine)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.lblHeader)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "FRMPOS164"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnVoid As System.Windows.Forms.Button
    Friend WithEvents btnDelLine As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents txtScan As System.Windows.Forms.TextBox
    Friend WithEvents lblHeader As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents btnCashReturn As Button
    Friend WithEvents btnLogOut As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents btnDelTableOrder As Button
    Friend WithEvents btnOverridePWD As Button
    Friend WithEvents btnDelTelOrder As Button
    Friend WithEvents btnFingerprintLogin As Button
    Friend WithEvents btnLineDisc As Button
    Friend WithEvents btnDocDisc As Button
    Friend WithEvents btnTillDrawings As Button
    Friend WithEvents btnSellPrice As Button
End Class
