<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ItemEditForm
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
        Me.CodeLabel = New System.Windows.Forms.Label()
        Me.CodeInput = New System.Windows.Forms.TextBox()
        Me.NameInput = New System.Windows.Forms.TextBox()
        Me.NameLabel = New System.Windows.Forms.Label()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.Field3Label = New System.Windows.Forms.Label()
        Me.Field3Input = New System.Windows.Forms.TextBox()
        Me.Field4Label = New System.Windows.Forms.Label()
        Me.Field4Input = New System.Windows.Forms.TextBox()
        Me.Field6Input = New System.Windows.Forms.TextBox()
        Me.Field7Input = New System.Windows.Forms.TextBox()
        Me.Field8Input = New System.Windows.Forms.TextBox()
        Me.Field9Input = New System.Windows.Forms.TextBox()
        Me.Field6Label = New System.Windows.Forms.Label()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.Field5Input = New System.Windows.Forms.TextBox()
        Me.Field5Label = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'CodeLabel
        '
        Me.CodeLabel.AutoSize = True
        Me.CodeLabel.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CodeLabel.Location = New System.Drawing.Point(13, 54)
        Me.CodeLabel.Name = "Label2"
        Me.CodeLabel.Size = New System.Drawing.Size(112, 19)
        Me.CodeLabel.TabIndex = 178
        Me.CodeLabel.Text = "COURT CODE"
        '
        'CodeInput
        '
        Me.CodeInput.BackColor = System.Drawing.Color.White
        Me.CodeInput.Enabled = False
        Me.CodeInput.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CodeInput.ForeColor = System.Drawing.Color.Black
        Me.CodeInput.Location = New System.Drawing.Point(218, 51)
        Me.CodeInput.Margin = New System.Windows.Forms.Padding(4)
        Me.CodeInput.MaxLength = 20
        Me.CodeInput.Name = "txtEditUsername"
        Me.CodeInput.Size = New System.Drawing.Size(240, 27)
        Me.CodeInput.TabIndex = 0
        '
        'NameInput
        '
        Me.NameInput.BackColor = System.Drawing.Color.White
        Me.NameInput.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NameInput.ForeColor = System.Drawing.Color.Black
        Me.NameInput.Location = New System.Drawing.Point(218, 86)
        Me.NameInput.Margin = New System.Windows.Forms.Padding(4)
        Me.NameInput.MaxLength = 50
        Me.NameInput.Name = "txtEditFullName"
        Me.NameInput.Size = New System.Drawing.Size(700, 27)
        Me.NameInput.TabIndex = 1
        Me.NameInput.Tag = ""
        '
        'NameLabel
        '
        Me.NameLabel.AutoSize = True
        Me.NameLabel.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NameLabel.Location = New System.Drawing.Point(13, 89)
        Me.NameLabel.Name = "Label3"
        Me.NameLabel.Size = New System.Drawing.Size(118, 19)
        Me.NameLabel.TabIndex = 240
        Me.NameLabel.Text = "COURT NAME"
        '
        'CancelButton
        '
        Me.CancelButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelButton.AutoSize = True
        Me.CancelButton.BackColor = System.Drawing.Color.AliceBlue
        Me.CancelButton.CausesValidation = False
        Me.CancelButton.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CancelButton.ForeColor = System.Drawing.Color.Firebrick
        Me.CancelButton.Location = New System.Drawing.Point(797, 603)
        Me.CancelButton.Name = "cmdEditCancel"
        Me.CancelButton.Size = New System.Drawing.Size(150, 82)
        Me.CancelButton.TabIndex = 21
        Me.CancelButton.Text = "Cancel"
        Me.CancelButton.UseVisualStyleBackColor = False
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.AutoSize = True
        Me.SaveButton.BackColor = System.Drawing.Color.AliceBlue
        Me.SaveButton.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SaveButton.ForeColor = System.Drawing.Color.Firebrick
        Me.SaveButton.Location = New System.Drawing.Point(641, 603)
        Me.SaveButton.Name = "cmdEditSave"
        Me.SaveButton.Size = New System.Drawing.Size(150, 82)
        Me.SaveButton.TabIndex = 20
        Me.SaveButton.Text = "Save"
        Me.SaveButton.UseVisualStyleBackColor = False
        '
        'Field3Label
        '
        Me.Field3Label.AutoSize = True
        Me.Field3Label.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Field3Label.Location = New System.Drawing.Point(13, 124)
        Me.Field3Label.Name = "Label9"
        Me.Field3Label.Size = New System.Drawing.Size(93, 19)
        Me.Field3Label.TabIndex = 245
        Me.Field3Label.Text = "COURT I.C."
        '
        'Field3Input
        '
        Me.Field3Input.BackColor = System.Drawing.Color.White
        Me.Field3Input.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Field3Input.ForeColor = System.Drawing.Color.Black
        Me.Field3Input.Location = New System.Drawing.Point(218, 121)
        Me.Field3Input.Margin = New System.Windows.Forms.Padding(4)
        Me.Field3Input.MaxLength = 30
        Me.Field3Input.Name = "txtEditCode"
        Me.Field3Input.Size = New System.Drawing.Size(400, 27)
        Me.Field3Input.TabIndex = 2
        '
        'Field4Label
        '
        Me.Field4Label.AutoSize = True
        Me.Field4Label.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Field4Label.Location = New System.Drawing.Point(13, 159)
        Me.Field4Label.Name = "Label11"
        Me.Field4Label.Size = New System.Drawing.Size(88, 19)
        Me.Field4Label.TabIndex = 247
        Me.Field4Label.Text = "TELEPHONE"
        '
        'Field4Input
        '
        Me.Field4Input.BackColor = System.Drawing.Color.White
        Me.Field4Input.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Field4Input.ForeColor = System.Drawing.Color.Black
        Me.Field4Input.Location = New System.Drawing.Point(218, 156)
        Me.Field4Input.Margin = New System.Windows.Forms.Padding(4)
        Me.Field4Input.MaxLength = 30
        Me.Field4Input.Name = "txtEditPassword"
        Me.Field4Input.Size = New System.Drawing.Size(400, 27)
        Me.Field4Input.TabIndex = 3
        '
        'Field6Input
        '
        Me.Field6Input.BackColor = System.Drawing.Color.White
        Me.Field6Input.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Field6Input.ForeColor = System.Drawing.Color.Black
        Me.Field6Input.Location = New System.Drawing.Point(218, 226)
        Me.Field6Input.Margin = New System.Windows.Forms.Padding(4)
        Me.Field6Input.MaxLength = 45
        Me.Field6Input.Name = "txtEditAddress"
        Me.Field6Input.Size = New System.Drawing.Size(650, 27)
        Me.Field6Input.TabIndex = 6
        '
        'Field7Input
        '
        Me.Field7Input.BackColor = System.Drawing.Color.White
        Me.Field7Input.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Field7Input.ForeColor = System.Drawing.Color.Black
        Me.Field7Input.Location = New System.Drawing.Point(218, 261)
        Me.Field7Input.Margin = New System.Windows.Forms.Padding(4)
        Me.Field7Input.MaxLength = 45
        Me.Field7Input.Name = "txtEditCity"
        Me.Field7Input.Size = New System.Drawing.Size(650, 27)
        Me.Field7Input.TabIndex = 7
        '
        'Field8Input
        '
        Me.Field8Input.BackColor = System.Drawing.Color.White
        Me.Field8Input.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Field8Input.ForeColor = System.Drawing.Color.Black
        Me.Field8Input.Location = New System.Drawing.Point(218, 296)
        Me.Field8Input.Margin = New System.Windows.Forms.Padding(4)
        Me.Field8Input.MaxLength = 45
        Me.Field8Input.Name = "txtEditPostcode"
        Me.Field8Input.Size = New System.Drawing.Size(650, 27)
        Me.Field8Input.TabIndex = 8
        '
        'Field9Input
        '
        Me.Field9Input.BackColor = System.Drawing.Color.White
        Me.Field9Input.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Field9Input.ForeColor = System.Drawing.Color.Black
        Me.Field9Input.Location = New System.Drawing.Point(218, 331)
        Me.Field9Input.Margin = New System.Windows.Forms.Padding(4)
        Me.Field9Input.MaxLength = 45
        Me.Field9Input.Name = "txtEditState"
        Me.Field9Input.Size = New System.Drawing.Size(650, 27)
        Me.Field9Input.TabIndex = 9
        '
        'Field6Label
        '
        Me.Field6Label.AutoSize = True
        Me.Field6Label.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Field6Label.Location = New System.Drawing.Point(13, 229)
        Me.Field6Label.Name = "Label14"
        Me.Field6Label.Size = New System.Drawing.Size(122, 19)
        Me.Field6Label.TabIndex = 255
        Me.Field6Label.Text = "COURT ADDRESS"
        '
        'TitleLabel
        '
        Me.TitleLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TitleLabel.BackColor = System.Drawing.Color.Transparent
        Me.TitleLabel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.TitleLabel.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLabel.ForeColor = System.Drawing.Color.SteelBlue
        Me.TitleLabel.Location = New System.Drawing.Point(0, 0)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.TitleLabel.Name = "Label15"
        Me.TitleLabel.Size = New System.Drawing.Size(959, 47)
        Me.TitleLabel.TabIndex = 270
        Me.TitleLabel.Text = "Edit Food Court"
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Field5Input
        '
        Me.Field5Input.BackColor = System.Drawing.Color.White
        Me.Field5Input.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Field5Input.ForeColor = System.Drawing.Color.Black
        Me.Field5Input.Location = New System.Drawing.Point(218, 191)
        Me.Field5Input.Margin = New System.Windows.Forms.Padding(4)
        Me.Field5Input.MaxLength = 45
        Me.Field5Input.Name = "txtEditEmail"
        Me.Field5Input.Size = New System.Drawing.Size(650, 27)
        Me.Field5Input.TabIndex = 5
        '
        'Field5Label
        '
        Me.Field5Label.AutoSize = True
        Me.Field5Label.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Field5Label.Location = New System.Drawing.Point(13, 194)
        Me.Field5Label.Name = "Label16"
        Me.Field5Label.Size = New System.Drawing.Size(104, 19)
        Me.Field5Label.TabIndex = 272
        Me.Field5Label.Text = "COURT EMAIL"
        '
        'ItemEditForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.LightGray
        Me.ClientSize = New System.Drawing.Size(957, 690)
        Me.ControlBox = False
        Me.Controls.Add(Me.Field5Label)
        Me.Controls.Add(Me.Field5Input)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.Field6Label)
        Me.Controls.Add(Me.Field9Input)
        Me.Controls.Add(Me.Field8Input)
        Me.Controls.Add(Me.Field7Input)
        Me.Controls.Add(Me.Field6Input)
        Me.Controls.Add(Me.Field4Input)
        Me.Controls.Add(Me.Field4Label)
        Me.Controls.Add(Me.Field3Input)
        Me.Controls.Add(Me.Field3Label)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.NameLabel)
        Me.Controls.Add(Me.NameInput)
        Me.Controls.Add(Me.CodeInput)
        Me.Controls.Add(Me.CodeLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ItemEditForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Edit Food Court"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CodeLabel As System.Windows.Forms.Label
    Friend WithEvents CodeInput As System.Windows.Forms.TextBox
    Friend WithEvents NameInput As System.Windows.Forms.TextBox
    Friend WithEvents NameLabel As System.Windows.Forms.Label
    Friend WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents Field3Label As System.Windows.Forms.Label
    Friend WithEvents Field3Input As System.Windows.Forms.TextBox
    Friend WithEvents Field4Label As System.Windows.Forms.Label
    Friend WithEvents Field4Input As System.Windows.Forms.TextBox
    Friend WithEvents Field6Input As System.Windows.Forms.TextBox
    Friend WithEvents Field7Input As System.Windows.Forms.TextBox
    Friend WithEvents Field8Input As System.Windows.Forms.TextBox
    Friend WithEvents Field9Input As System.Windows.Forms.TextBox
    Friend WithEvents Field6Label As System.Windows.Forms.Label
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents Field5Input As System.Windows.Forms.TextBox
    Friend WithEvents Field5Label As System.Windows.Forms.Label
End Class
