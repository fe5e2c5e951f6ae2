<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PinEntryForm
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
        Me.FirstOptionButton = New System.Windows.Forms.Button()
        Me.SecondOptionButton = New System.Windows.Forms.Button()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.PinTextBox = New System.Windows.Forms.TextBox()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.SubtitleLabel = New System.Windows.Forms.Label()
        Me.FourthOptionButton = New System.Windows.Forms.Button()
        Me.FifthOptionButton = New System.Windows.Forms.Button()
        Me.CloseMarkButton = New System.Windows.Forms.Button()
        Me.SixthOptionButton = New System.Windows.Forms.Button()
        Me.SeventhOptionButton = New System.Windows.Forms.Button()
        Me.EighthOptionButton = New System.Windows.Forms.Button()
        Me.ExtraButton = New System.Windows.Forms.Button()
        Me.NinthOptionButton = New System.Windows.Forms.Button()
        Me.EleventhOptionButton = New System.Windows.Forms.Button()
        Me.DigitOneButton = New System.Windows.Forms.Button()
        Me.DigitTwoButton = New System.Windows.Forms.Button()
        Me.DigitThreeButton = New System.Windows.Forms.Button()
        Me.DigitFourButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'FirstOptionButton
        '
        Me.FirstOptionButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FirstOptionButton.AutoSize = True
        Me.FirstOptionButton.BackColor = System.Drawing.Color.DarkOrange
        Me.FirstOptionButton.CausesValidation = False
        Me.FirstOptionButton.Font = New System.Drawing.Font("Sitka Text", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FirstOptionButton.ForeColor = System.Drawing.Color.Black
        Me.FirstOptionButton.Location = New System.Drawing.Point(99, 330)
        Me.FirstOptionButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.FirstOptionButton.Name = "btnQty"
        Me.FirstOptionButton.Size = New System.Drawing.Size(90, 90)
        Me.FirstOptionButton.TabIndex = 4
        Me.FirstOptionButton.Text = "Qty" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Change"
        Me.FirstOptionButton.UseVisualStyleBackColor = False
        Me.FirstOptionButton.Visible = False
        '
        'SecondOptionButton
        '
        Me.SecondOptionButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SecondOptionButton.AutoSize = True
        Me.SecondOptionButton.BackColor = System.Drawing.Color.DarkOrange
        Me.SecondOptionButton.CausesValidation = False
        Me.SecondOptionButton.Font = New System.Drawing.Font("Sitka Text", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SecondOptionButton.ForeColor = System.Drawing.Color.Black
        Me.SecondOptionButton.Location = New System.Drawing.Point(5, 331)
        Me.SecondOptionButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.SecondOptionButton.Name = "btnDel"
        Me.SecondOptionButton.Size = New System.Drawing.Size(90, 90)
        Me.SecondOptionButton.TabIndex = 3
        Me.SecondOptionButton.Text = "Del"
        Me.SecondOptionButton.UseVisualStyleBackColor = False
        Me.SecondOptionButton.Visible = False
        '
        'CancelButton
        '
        Me.CancelButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelButton.AutoSize = True
        Me.CancelButton.BackColor = System.Drawing.Color.AliceBlue
        Me.CancelButton.CausesValidation = False
        Me.CancelButton.Font = New System.Drawing.Font("Sitka Text", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CancelButton.ForeColor = System.Drawing.Color.Black
        Me.CancelButton.Location = New System.Drawing.Point(614, 311)
        Me.CancelButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.CancelButton.Name = "btnCan"
        Me.CancelButton.Size = New System.Drawing.Size(110, 110)
        Me.CancelButton.TabIndex = 2
        Me.CancelButton.Text = "Cancel"
        Me.CancelButton.UseVisualStyleBackColor = False
        '
        'PinTextBox
        '
        Me.PinTextBox.BackColor = System.Drawing.Color.White
        Me.PinTextBox.Font = New System.Drawing.Font("Sitka Text", 24.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PinTextBox.ForeColor = System.Drawing.Color.DarkGreen
        Me.PinTextBox.Location = New System.Drawing.Point(293, 51)
        Me.PinTextBox.Margin = New System.Windows.Forms.Padding(4)
        Me.PinTextBox.Name = "txtAuth"
        Me.PinTextBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.PinTextBox.Size = New System.Drawing.Size(313, 48)
        Me.PinTextBox.TabIndex = 0
        Me.PinTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TitleLabel
        '
        Me.TitleLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TitleLabel.BackColor = System.Drawing.Color.Transparent
        Me.TitleLabel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.TitleLabel.Font = New System.Drawing.Font("Lucida Sans", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLabel.ForeColor = System.Drawing.Color.SteelBlue
        Me.TitleLabel.Location = New System.Drawing.Point(0, 0)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.TitleLabel.Name = "lblSup"
        Me.TitleLabel.Size = New System.Drawing.Size(736, 47)
        Me.TitleLabel.TabIndex = 252
        Me.TitleLabel.Text = "Supervisor Password"
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SubtitleLabel
        '
        Me.SubtitleLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SubtitleLabel.AutoSize = True
        Me.SubtitleLabel.BackColor = System.Drawing.Color.Thistle
        Me.SubtitleLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.SubtitleLabel.Font = New System.Drawing.Font("Sitka Text", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SubtitleLabel.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.SubtitleLabel.Location = New System.Drawing.Point(11, 62)
        Me.SubtitleLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.SubtitleLabel.Name = "lblTime"
        Me.SubtitleLabel.Size = New System.Drawing.Size(276, 33)
        Me.SubtitleLabel.TabIndex = 253
        Me.SubtitleLabel.Text = "Receipt Preview"
        Me.SubtitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FourthOptionButton
        '
        Me.FourthOptionButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FourthOptionButton.AutoSize = True
        Me.FourthOptionButton.BackColor = System.Drawing.Color.DarkOrange
        Me.FourthOptionButton.CausesValidation = False
        Me.FourthOptionButton.Font = New System.Drawing.Font("Sitka Text", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FourthOptionButton.ForeColor = System.Drawing.Color.Black
        Me.FourthOptionButton.Location = New System.Drawing.Point(193, 330)
        Me.FourthOptionButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.FourthOptionButton.Name = "btnVoidReceipt"
        Me.FourthOptionButton.Size = New System.Drawing.Size(90, 90)
        Me.FourthOptionButton.TabIndex = 5
        Me.FourthOptionButton.Text = "Void" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Receipt"
        Me.FourthOptionButton.UseVisualStyleBackColor = False
        Me.FourthOptionButton.Visible = False
        '
        'FifthOptionButton
        '
        Me.FifthOptionButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FifthOptionButton.AutoSize = True
        Me.FifthOptionButton.BackColor = System.Drawing.Color.DarkOrange
        Me.FifthOptionButton.CausesValidation = False
        Me.FifthOptionButton.Font = New System.Drawing.Font("Sitka Text", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FifthOptionButton.ForeColor = System.Drawing.Color.Black
        Me.FifthOptionButton.Location = New System.Drawing.Point(287, 330)
        Me.FifthOptionButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.FifthOptionButton.Name = "btnTransfer"
        Me.FifthOptionButton.Size = New System.Drawing.Size(90, 90)
        Me.FifthOptionButton.TabIndex = 6
        Me.FifthOptionButton.Text = "Table" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Transfer"
        Me.FifthOptionButton.UseVisualStyleBackColor = False
        Me.FifthOptionButton.Visible = False
        '
        'CloseMarkButton
        '
        Me.CloseMarkButton.BackColor = System.Drawing.Color.Transparent
        Me.CloseMarkButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CloseMarkButton.Font = New System.Drawing.Font("Sitka Text", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CloseMarkButton.ForeColor = System.Drawing.Color.Firebrick
        Me.CloseMarkButton.Location = New System.Drawing.Point(498, 73)
        Me.CloseMarkButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.CloseMarkButton.Name = "btnMisc"
        Me.CloseMarkButton.Size = New System.Drawing.Size(10, 10)
        Me.CloseMarkButton.TabIndex = 1
        Me.CloseMarkButton.UseVisualStyleBackColor = False
        '
        'SixthOptionButton
        '
        Me.SixthOptionButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SixthOptionButton.AutoSize = True
        Me.SixthOptionButton.BackColor = System.Drawing.Color.DarkOrange
        Me.SixthOptionButton.CausesValidation = False
        Me.SixthOptionButton.Font = New System.Drawing.Font("Sitka Text", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SixthOptionButton.ForeColor = System.Drawing.Color.Black
        Me.SixthOptionButton.Location = New System.Drawing.Point(381, 331)
        Me.SixthOptionButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.SixthOptionButton.Name = "btnKitchen"
        Me.SixthOptionButton.Size = New System.Drawing.Size(96, 90)
        Me.SixthOptionButton.TabIndex = 254
        Me.SixthOptionButton.Text = "Kitchen Staff"
        Me.SixthOptionButton.UseVisualStyleBackColor = False
        Me.SixthOptionButton.Visible = False
        '
        'SeventhOptionButton
        '
        Me.SeventhOptionButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SeventhOptionButton.AutoSize = True
        Me.SeventhOptionButton.BackColor = System.Drawing.Color.DarkOrange
        Me.SeventhOptionButton.CausesValidation = False
        Me.SeventhOptionButton.Font = New System.Drawing.Font("Sitka Text", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SeventhOptionButton.ForeColor = System.Drawing.Color.Black
        Me.SeventhOptionButton.Location = New System.Drawing.Point(481, 332)
        Me.SeventhOptionButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.SeventhOptionButton.Name = "btnDr"
        Me.SeventhOptionButton.Size = New System.Drawing.Size(90, 90)
        Me.SeventhOptionButton.TabIndex = 255
        Me.SeventhOptionButton.Text = "Drivers"
        Me.SeventhOptionButton.UseVisualStyleBackColor = False
        Me.SeventhOptionButton.Visible = False
        '
        'EighthOptionButton
        '
        Me.EighthOptionButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.EighthOptionButton.AutoSize = True
        Me.EighthOptionButton.BackColor = System.Drawing.Color.DarkOrange
        Me.EighthOptionButton.CausesValidation = False
        Me.EighthOptionButton.Font = New System.Drawing.Font("Sitka Text", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EighthOptionButton.ForeColor = System.Drawing.Color.Black
        Me.EighthOptionButton.Location = New System.Drawing.Point(4, 235)
        Me.EighthOptionButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.EighthOptionButton.Name = "btnAgeV"
        Me.EighthOptionButton.Size = New System.Drawing.Size(91, 90)
        Me.EighthOptionButton.TabIndex = 256
        Me.EighthOptionButton.Text = "Age" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Verification"
        Me.EighthOptionButton.UseVisualStyleBackColor = False
        Me.EighthOptionButton.Visible = False
        '
        'ExtraButton
        '
        Me.ExtraButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ExtraButton.BackColor = System.Drawing.Color.MediumSpringGreen
        Me.ExtraButton.CausesValidation = False
        Me.ExtraButton.Font = New System.Drawing.Font("Sitka Text", 12.75!, System.Drawing.FontStyle.Bold)
        Me.ExtraButton.Location = New System.Drawing.Point(613, 50)
        Me.ExtraButton.Name = "btnNS"
        Me.ExtraButton.Size = New System.Drawing.Size(110, 110)
        Me.ExtraButton.TabIndex = 269
        Me.ExtraButton.Text = "No Sale"
        Me.ExtraButton.UseVisualStyleBackColor = False
        '
        'NinthOptionButton
        '
        Me.NinthOptionButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.NinthOptionButton.AutoSize = True
        Me.NinthOptionButton.BackColor = System.Drawing.Color.DarkOrange
        Me.NinthOptionButton.CausesValidation = False
        Me.NinthOptionButton.Font = New System.Drawing.Font("Sitka Text", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NinthOptionButton.ForeColor = System.Drawing.Color.Black
        Me.NinthOptionButton.Location = New System.Drawing.Point(99, 235)
        Me.NinthOptionButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.NinthOptionButton.Name = "btnAgeR"
        Me.NinthOptionButton.Size = New System.Drawing.Size(90, 90)
        Me.NinthOptionButton.TabIndex = 270
        Me.NinthOptionButton.Text = "Age" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Verify"
        Me.NinthOptionButton.UseVisualStyleBackColor = False
        Me.NinthOptionButton.Visible = False
        '
        'EleventhOptionButton
        '
        Me.EleventhOptionButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.EleventhOptionButton.AutoSize = True
        Me.EleventhOptionButton.BackColor = System.Drawing.Color.DarkOrange
        Me.EleventhOptionButton.CausesValidation = False
        Me.EleventhOptionButton.Font = New System.Drawing.Font("Sitka Text", 12.75!, System.Drawing.FontStyle.Bold)
        Me.EleventhOptionButton.ForeColor = System.Drawing.Color.Black
        Me.EleventhOptionButton.Location = New System.Drawing.Point(193, 235)
        Me.EleventhOptionButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.EleventhOptionButton.Name = "btnDiscP"
        Me.EleventhOptionButton.Size = New System.Drawing.Size(90, 90)
        Me.EleventhOptionButton.TabIndex = 271
        Me.EleventhOptionButton.Text = "Disc %"
        Me.EleventhOptionButton.UseVisualStyleBackColor = False
        Me.EleventhOptionButton.Visible = False
        '
        'DigitOneButton
        '
        Me.DigitOneButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DigitOneButton.AutoSize = True
        Me.DigitOneButton.BackColor = System.Drawing.Color.DarkOrange
        Me.DigitOneButton.CausesValidation = False
        Me.DigitOneButton.Font = New System.Drawing.Font("Sitka Text", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DigitOneButton.ForeColor = System.Drawing.Color.Black
        Me.DigitOneButton.Location = New System.Drawing.Point(287, 235)
        Me.DigitOneButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.DigitOneButton.Name = "btnDiscA"
        Me.DigitOneButton.Size = New System.Drawing.Size(90, 90)
        Me.DigitOneButton.TabIndex = 272
        Me.DigitOneButton.Text = "Disc £"
        Me.DigitOneButton.UseVisualStyleBackColor = False
        Me.DigitOneButton.Visible = False
        '
        'DigitTwoButton
        '
        Me.DigitTwoButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DigitTwoButton.AutoSize = True
        Me.DigitTwoButton.BackColor = System.Drawing.Color.DarkOrange
        Me.DigitTwoButton.CausesValidation = False
        Me.DigitTwoButton.Font = New System.Drawing.Font("Sitka Text", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DigitTwoButton.ForeColor = System.Drawing.Color.Black
        Me.DigitTwoButton.Location = New System.Drawing.Point(381, 236)
        Me.DigitTwoButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.DigitTwoButton.Name = "btnDon"
        Me.DigitTwoButton.Size = New System.Drawing.Size(96, 90)
        Me.DigitTwoButton.TabIndex = 273
        Me.DigitTwoButton.Text = "Donation"
        Me.DigitTwoButton.UseVisualStyleBackColor = False
        Me.DigitTwoButton.Visible = False
        '
        'DigitThreeButton
        '
        Me.DigitThreeButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DigitThreeButton.AutoSize = True
        Me.DigitThreeButton.BackColor = System.Drawing.Color.DarkOrange
        Me.DigitThreeButton.CausesValidation = False
        Me.DigitThreeButton.Font = New System.Drawing.Font("Sitka Text", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DigitThreeButton.ForeColor = System.Drawing.Color.Black
        Me.DigitThreeButton.Location = New System.Drawing.Point(481, 236)
        Me.DigitThreeButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.DigitThreeButton.Name = "btnBq"
        Me.DigitThreeButton.Size = New System.Drawing.Size(90, 90)
        Me.DigitThreeButton.TabIndex = 274
        Me.DigitThreeButton.Text = "Bq Serve"
        Me.DigitThreeButton.UseVisualStyleBackColor = False
        Me.DigitThreeButton.Visible = False
        '
        'DigitFourButton
        '
        Me.DigitFourButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DigitFourButton.AutoSize = True
        Me.DigitFourButton.BackColor = System.Drawing.Color.DarkOrange
        Me.DigitFourButton.CausesValidation = False
        Me.DigitFourButton.Font = New System.Drawing.Font("Sitka Text", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DigitFourButton.ForeColor = System.Drawing.Color.Black
        Me.DigitFourButton.Location = New System.Drawing.Point(5, 139)
        Me.DigitFourButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.DigitFourButton.Name = "btnCR"
        Me.DigitFourButton.Size = New System.Drawing.Size(90, 90)
        Me.DigitFourButton.TabIndex = 275
        Me.DigitFourButton.Text = "Cash" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Refund"
        Me.DigitFourButton.UseVisualStyleBackColor = False
        Me.DigitFourButton.Visible = False
        '
        'PinEntryForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Thistle
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(735, 426)
        Me.Controls.Add(Me.DigitFourButton)
        Me.Controls.Add(Me.DigitThreeButton)
        Me.Controls.Add(Me.DigitTwoButton)
        Me.Controls.Add(Me.DigitOneButton)
        Me.Controls.Add(Me.EleventhOptionButton)
        Me.Controls.Add(Me.NinthOptionButton)
        Me.Controls.Add(Me.ExtraButton)
        Me.Controls.Add(Me.EighthOptionButton)
        Me.Controls.Add(Me.SeventhOptionButton)
        Me.Controls.Add(Me.SixthOptionButton)
        Me.Controls.Add(Me.PinTextBox)
        Me.Controls.Add(Me.CloseMarkButton)
        Me.Controls.Add(Me.FifthOptionButton)
        Me.Controls.Add(Me.FourthOptionButton)
        Me.Controls.Add(Me.SubtitleLabel)
        Me.Controls.Add(Me.FirstOptionButton)
        Me.Controls.Add(Me.SecondOptionButton)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.TitleLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "PinEntryForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents FirstOptionButton As System.Windows.Forms.Button
    Friend WithEvents SecondOptionButton As System.Windows.Forms.Button
    Friend Shadows WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents PinTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents SubtitleLabel As System.Windows.Forms.Label
    Friend WithEvents FourthOptionButton As System.Windows.Forms.Button
    Friend WithEvents FifthOptionButton As System.Windows.Forms.Button
    Friend WithEvents CloseMarkButton As System.Windows.Forms.Button
    Friend WithEvents SixthOptionButton As System.Windows.Forms.Button
    Friend WithEvents SeventhOptionButton As System.Windows.Forms.Button
    Friend WithEvents EighthOptionButton As System.Windows.Forms.Button
    Friend WithEvents ExtraButton As System.Windows.Forms.Button
    Friend WithEvents NinthOptionButton As System.Windows.Forms.Button
    Friend WithEvents EleventhOptionButton As System.Windows.Forms.Button
    Friend WithEvents DigitOneButton As System.Windows.Forms.Button
    Friend WithEvents DigitTwoButton As System.Windows.Forms.Button
    Friend WithEvents DigitThreeButton As System.Windows.Forms.Button
    Friend WithEvents DigitFourButton As System.Windows.Forms.Button
End Class
