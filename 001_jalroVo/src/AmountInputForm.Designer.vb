<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AmountInputForm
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
        Me.AmountInput = New System.Windows.Forms.NumericUpDown()
        Me.UnitSelector = New System.Windows.Forms.ComboBox()
        Me.UnitLabel = New System.Windows.Forms.Label()
        Me.AmountLabel = New System.Windows.Forms.Label()
        Me.SpacerPanel = New System.Windows.Forms.Panel()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.ConfirmButton = New System.Windows.Forms.Button()
        Me.CurrentValueLabel = New System.Windows.Forms.Label()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.HeaderLabel = New System.Windows.Forms.Label()
        CType(Me.AmountInput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'AmountInput
        '
        Me.AmountInput.BackColor = System.Drawing.Color.White
        Me.AmountInput.DecimalPlaces = 2
        Me.AmountInput.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AmountInput.InterceptArrowKeys = False
        Me.AmountInput.Location = New System.Drawing.Point(143, 159)
        Me.AmountInput.Maximum = New Decimal(New Integer() {1215752191, 23, 0, 131072})
        Me.AmountInput.Name = "NumericUpDownTextBoxOnly1"
        Me.AmountInput.Size = New System.Drawing.Size(165, 31)
        Me.AmountInput.TabIndex = 1
        Me.AmountInput.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'UnitSelector
        '
        Me.UnitSelector.BackColor = System.Drawing.Color.LightYellow
        Me.UnitSelector.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.UnitSelector.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitSelector.FormattingEnabled = True
        Me.UnitSelector.Items.AddRange(New Object() {"%", ""})
        Me.UnitSelector.Location = New System.Drawing.Point(143, 122)
        Me.UnitSelector.Name = "ComboBox2"
        Me.UnitSelector.Size = New System.Drawing.Size(149, 31)
        Me.UnitSelector.TabIndex = 0
        '
        'UnitLabel
        '
        Me.UnitLabel.AutoSize = True
        Me.UnitLabel.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitLabel.Location = New System.Drawing.Point(9, 125)
        Me.UnitLabel.Name = "Label2"
        Me.UnitLabel.Size = New System.Drawing.Size(121, 23)
        Me.UnitLabel.TabIndex = 243
        Me.UnitLabel.Text = "Discount Type"
        '
        'AmountLabel
        '
        Me.AmountLabel.AutoSize = True
        Me.AmountLabel.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AmountLabel.Location = New System.Drawing.Point(9, 161)
        Me.AmountLabel.Name = "Label3"
        Me.AmountLabel.Size = New System.Drawing.Size(128, 23)
        Me.AmountLabel.TabIndex = 244
        Me.AmountLabel.Text = "Discount Value"
        '
        'SpacerPanel
        '
        Me.SpacerPanel.Location = New System.Drawing.Point(292, 159)
        Me.SpacerPanel.Name = "Panel2"
        Me.SpacerPanel.Size = New System.Drawing.Size(20, 31)
        Me.SpacerPanel.TabIndex = 245
        '
        'CancelButton
        '
        Me.CancelButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelButton.AutoSize = True
        Me.CancelButton.BackColor = System.Drawing.Color.AliceBlue
        Me.CancelButton.CausesValidation = False
        Me.CancelButton.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CancelButton.ForeColor = System.Drawing.Color.Firebrick
        Me.CancelButton.Location = New System.Drawing.Point(749, 249)
        Me.CancelButton.Name = "btnCancel"
        Me.CancelButton.Size = New System.Drawing.Size(150, 82)
        Me.CancelButton.TabIndex = 3
        Me.CancelButton.Text = "CANCEL"
        Me.CancelButton.UseVisualStyleBackColor = False
        '
        'ConfirmButton
        '
        Me.ConfirmButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ConfirmButton.AutoSize = True
        Me.ConfirmButton.BackColor = System.Drawing.Color.AliceBlue
        Me.ConfirmButton.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ConfirmButton.ForeColor = System.Drawing.Color.Firebrick
        Me.ConfirmButton.Location = New System.Drawing.Point(593, 249)
        Me.ConfirmButton.Name = "Button4"
        Me.ConfirmButton.Size = New System.Drawing.Size(150, 82)
        Me.ConfirmButton.TabIndex = 2
        Me.ConfirmButton.Text = "ENTER"
        Me.ConfirmButton.UseVisualStyleBackColor = False
        '
        'CurrentValueLabel
        '
        Me.CurrentValueLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CurrentValueLabel.BackColor = System.Drawing.Color.Lavender
        Me.CurrentValueLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CurrentValueLabel.Font = New System.Drawing.Font("Tahoma", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CurrentValueLabel.ForeColor = System.Drawing.Color.Firebrick
        Me.CurrentValueLabel.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CurrentValueLabel.Location = New System.Drawing.Point(399, 57)
        Me.CurrentValueLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.CurrentValueLabel.Name = "Label89"
        Me.CurrentValueLabel.Size = New System.Drawing.Size(500, 35)
        Me.CurrentValueLabel.TabIndex = 267
        Me.CurrentValueLabel.Text = "0.00"
        Me.CurrentValueLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TitleLabel
        '
        Me.TitleLabel.BackColor = System.Drawing.Color.Transparent
        Me.TitleLabel.Font = New System.Drawing.Font("Tahoma", 24.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLabel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.TitleLabel.Location = New System.Drawing.Point(2, 57)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.TitleLabel.Name = "Label93"
        Me.TitleLabel.Size = New System.Drawing.Size(393, 35)
        Me.TitleLabel.TabIndex = 266
        Me.TitleLabel.Text = "Amount"
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'HeaderLabel
        '
        Me.HeaderLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HeaderLabel.BackColor = System.Drawing.Color.Transparent
        Me.HeaderLabel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.HeaderLabel.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HeaderLabel.ForeColor = System.Drawing.Color.SteelBlue
        Me.HeaderLabel.Location = New System.Drawing.Point(0, 0)
        Me.HeaderLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.HeaderLabel.Name = "Label95"
        Me.HeaderLabel.Size = New System.Drawing.Size(899, 47)
        Me.HeaderLabel.TabIndex = 268
        Me.HeaderLabel.Text = "Key In Discount Value"
        Me.HeaderLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AmountInputForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.Lavender
        Me.ClientSize = New System.Drawing.Size(906, 334)
        Me.ControlBox = False
        Me.Controls.Add(Me.HeaderLabel)
        Me.Controls.Add(Me.CurrentValueLabel)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.ConfirmButton)
        Me.Controls.Add(Me.SpacerPanel)
        Me.Controls.Add(Me.AmountLabel)
        Me.Controls.Add(Me.UnitLabel)
        Me.Controls.Add(Me.UnitSelector)
        Me.Controls.Add(Me.AmountInput)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AmountInputForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Discount"
        Me.TopMost = True
        CType(Me.AmountInput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents AmountInput As NumericUpDown
    Friend WithEvents UnitSelector As ComboBox
    Friend WithEvents UnitLabel As Label
    Friend WithEvents AmountLabel As Label
    Friend WithEvents SpacerPanel As Panel
    Friend Shadows WithEvents CancelButton As Button
    Friend WithEvents ConfirmButton As Button
    Friend WithEvents CurrentValueLabel As Label
    Friend WithEvents TitleLabel As Label
    Friend WithEvents HeaderLabel As Label
End Class
