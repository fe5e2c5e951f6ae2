<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PriceEntryForm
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
        Me.OkButton = New System.Windows.Forms.Button()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.PriceInput = New System.Windows.Forms.NumericUpDown()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.DiscountInput = New System.Windows.Forms.NumericUpDown()
        Me.UnitPriceInput = New System.Windows.Forms.NumericUpDown()
        Me.TypeCombo = New System.Windows.Forms.ComboBox()
        Me.NameInput = New System.Windows.Forms.TextBox()
        Me.CodeInput = New System.Windows.Forms.TextBox()
        Me.NameLabel = New System.Windows.Forms.Label()
        Me.PriceLabel = New System.Windows.Forms.Label()
        Me.TotalLabel = New System.Windows.Forms.Label()
        Me.TypeLabel = New System.Windows.Forms.Label()
        Me.DiscountLabel = New System.Windows.Forms.Label()
        Me.PriceSuffixPanel = New System.Windows.Forms.Panel()
        Me.TotalSuffixPanel = New System.Windows.Forms.Panel()
        Me.DiscountSuffixPanel = New System.Windows.Forms.Panel()
        Me.LowerSuffixPanel = New System.Windows.Forms.Panel()
        Me.BottomSuffixPanel = New System.Windows.Forms.Panel()
        CType(Me.PriceInput, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DiscountInput, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UnitPriceInput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OkButton
        '
        Me.OkButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OkButton.BackColor = System.Drawing.Color.Lime
        Me.OkButton.Font = New System.Drawing.Font(Global.jalroVo.My.Resources.Resources.Font, 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OkButton.ForeColor = System.Drawing.Color.Black
        Me.OkButton.Location = New System.Drawing.Point(592, 119)
        Me.OkButton.Name = "OkButton"
        Me.OkButton.Size = New System.Drawing.Size(140, 100)
        Me.OkButton.TabIndex = 10
        Me.OkButton.Text = "DONE"
        Me.OkButton.UseVisualStyleBackColor = False
        '
        'CancelButton
        '
        Me.CancelButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelButton.BackColor = System.Drawing.Color.Red
        Me.CancelButton.CausesValidation = False
        Me.CancelButton.Font = New System.Drawing.Font(Global.jalroVo.My.Resources.Resources.Font, 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CancelButton.ForeColor = System.Drawing.Color.Black
        Me.CancelButton.Location = New System.Drawing.Point(592, 6)
        Me.CancelButton.Name = "CancelButton"
        Me.CancelButton.Size = New System.Drawing.Size(140, 100)
        Me.CancelButton.TabIndex = 11
        Me.CancelButton.Text = "CANCEL"
        Me.CancelButton.UseVisualStyleBackColor = False
        '
        'PriceInput
        '
        Me.PriceInput.BackColor = System.Drawing.Color.White
        Me.PriceInput.DecimalPlaces = 2
        Me.PriceInput.Enabled = False
        Me.PriceInput.Font = New System.Drawing.Font(Global.jalroVo.My.Resources.Resources.Font, 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PriceInput.InterceptArrowKeys = False
        Me.PriceInput.Location = New System.Drawing.Point(131, 82)
        Me.PriceInput.Maximum = New Decimal(New Integer() {1215752191, 23, 0, 131072})
        Me.PriceInput.Name = "PriceInput"
        Me.PriceInput.Size = New System.Drawing.Size(165, 31)
        Me.PriceInput.TabIndex = 1
        Me.PriceInput.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Font = New System.Drawing.Font(Global.jalroVo.My.Resources.Resources.Font, 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLabel.Location = New System.Drawing.Point(3, 6)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(97, 23)
        Me.TitleLabel.TabIndex = 178
        Me.TitleLabel.Text = "Item Qty :"
        '
        'DiscountInput
        '
        Me.DiscountInput.BackColor = System.Drawing.Color.White
        Me.DiscountInput.DecimalPlaces = 2
        Me.DiscountInput.Enabled = False
        Me.DiscountInput.Font = New System.Drawing.Font(Global.jalroVo.My.Resources.Resources.Font, 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DiscountInput.InterceptArrowKeys = False
        Me.DiscountInput.Location = New System.Drawing.Point(131, 193)
        Me.DiscountInput.Maximum = New Decimal(New Integer() {1215752191, 23, 0, 131072})
        Me.DiscountInput.Name = "DiscountInput"
        Me.DiscountInput.Size = New System.Drawing.Size(165, 31)
        Me.DiscountInput.TabIndex = 4
        Me.DiscountInput.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'UnitPriceInput
        '
        Me.UnitPriceInput.BackColor = System.Drawing.Color.White
        Me.UnitPriceInput.DecimalPlaces = 2
        Me.UnitPriceInput.Enabled = False
        Me.UnitPriceInput.Font = New System.Drawing.Font(Global.jalroVo.My.Resources.Resources.Font, 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitPriceInput.InterceptArrowKeys = False
        Me.UnitPriceInput.Location = New System.Drawing.Point(131, 119)
        Me.UnitPriceInput.Maximum = New Decimal(New Integer() {1215752191, 23, 0, 131072})
        Me.UnitPriceInput.Name = "UnitPriceInput"
        Me.UnitPriceInput.Size = New System.Drawing.Size(165, 31)
        Me.UnitPriceInput.TabIndex = 2
        Me.UnitPriceInput.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TypeCombo
        '
        Me.TypeCombo.BackColor = System.Drawing.Color.LightYellow
        Me.TypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TypeCombo.Enabled = False
        Me.TypeCombo.Font = New System.Drawing.Font(Global.jalroVo.My.Resources.Resources.Font, 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TypeCombo.FormattingEnabled = True
        Me.TypeCombo.Items.AddRange(New Object() {"Incl", "Excl"})
        Me.TypeCombo.Location = New System.Drawing.Point(131, 156)
        Me.TypeCombo.Name = "TypeCombo"
        Me.TypeCombo.Size = New System.Drawing.Size(150, 31)
        Me.TypeCombo.TabIndex = 0
        '
        'NameInput
        '
        Me.NameInput.BackColor = System.Drawing.Color.White
        Me.NameInput.Enabled = False
        Me.NameInput.Font = New System.Drawing.Font(Global.jalroVo.My.Resources.Resources.Font, 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NameInput.ForeColor = System.Drawing.Color.Black
        Me.NameInput.Location = New System.Drawing.Point(131, 44)
        Me.NameInput.Margin = New System.Windows.Forms.Padding(4)
        Me.NameInput.MaxLength = 40
        Me.NameInput.Name = "NameInput"
        Me.NameInput.Size = New System.Drawing.Size(422, 31)
        Me.NameInput.TabIndex = 0
        '
        'CodeInput
        '
        Me.CodeInput.BackColor = System.Drawing.Color.White
        Me.CodeInput.Enabled = False
        Me.CodeInput.Font = New System.Drawing.Font(Global.jalroVo.My.Resources.Resources.Font, 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CodeInput.ForeColor = System.Drawing.Color.Black
        Me.CodeInput.Location = New System.Drawing.Point(131, 5)
        Me.CodeInput.Margin = New System.Windows.Forms.Padding(4)
        Me.CodeInput.MaxLength = 20
        Me.CodeInput.Name = "CodeInput"
        Me.CodeInput.Size = New System.Drawing.Size(291, 31)
        Me.CodeInput.TabIndex = 239
        '
        'NameLabel
        '
        Me.NameLabel.AutoSize = True
        Me.NameLabel.Font = New System.Drawing.Font(Global.jalroVo.My.Resources.Resources.Font, 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NameLabel.Location = New System.Drawing.Point(3, 45)
        Me.NameLabel.Name = "NameLabel"
        Me.NameLabel.Size = New System.Drawing.Size(115, 23)
        Me.NameLabel.TabIndex = 240
        Me.NameLabel.Text = "Menu Name :"
        '
        'PriceLabel
        '
        Me.PriceLabel.AutoSize = True
        Me.PriceLabel.Font = New System.Drawing.Font(Global.jalroVo.My.Resources.Resources.Font, 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PriceLabel.Location = New System.Drawing.Point(3, 82)
        Me.PriceLabel.Name = "PriceLabel"
        Me.PriceLabel.Size = New System.Drawing.Size(79, 23)
        Me.PriceLabel.TabIndex = 241
        Me.PriceLabel.Text = "Price ($) :"
        '
        'TotalLabel
        '
        Me.TotalLabel.AutoSize = True
        Me.TotalLabel.Font = New System.Drawing.Font(Global.jalroVo.My.Resources.Resources.Font, 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TotalLabel.Location = New System.Drawing.Point(3, 119)
        Me.TotalLabel.Name = "TotalLabel"
        Me.TotalLabel.Size = New System.Drawing.Size(50, 23)
        Me.TotalLabel.TabIndex = 242
        Me.TotalLabel.Text = "Total"
        '
        'TypeLabel
        '
        Me.TypeLabel.AutoSize = True
        Me.TypeLabel.Font = New System.Drawing.Font(Global.jalroVo.My.Resources.Resources.Font, 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TypeLabel.Location = New System.Drawing.Point(3, 159)
        Me.TypeLabel.Name = "TypeLabel"
        Me.TypeLabel.Size = New System.Drawing.Size(121, 23)
        Me.TypeLabel.TabIndex = 243
        Me.TypeLabel.Text = "Tax Inc / Excl"
        '
        'DiscountLabel
        '
        Me.DiscountLabel.AutoSize = True
        Me.DiscountLabel.Font = New System.Drawing.Font(Global.jalroVo.My.Resources.Resources.Font, 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DiscountLabel.Location = New System.Drawing.Point(3, 195)
        Me.DiscountLabel.Name = "DiscountLabel"
        Me.DiscountLabel.Size = New System.Drawing.Size(128, 23)
        Me.DiscountLabel.TabIndex = 244
        Me.DiscountLabel.Text = "Discount :"
        '
        'PriceSuffixPanel
        '
        Me.PriceSuffixPanel.Location = New System.Drawing.Point(281, 82)
        Me.PriceSuffixPanel.Name = "PriceSuffixPanel"
        Me.PriceSuffixPanel.Size = New System.Drawing.Size(20, 31)
        Me.PriceSuffixPanel.TabIndex = 245
        '
        'TotalSuffixPanel
        '
        Me.TotalSuffixPanel.Location = New System.Drawing.Point(281, 119)
        Me.TotalSuffixPanel.Name = "TotalSuffixPanel"
        Me.TotalSuffixPanel.Size = New System.Drawing.Size(20, 31)
        Me.TotalSuffixPanel.TabIndex = 246
        '
        'DiscountSuffixPanel
        '
        Me.DiscountSuffixPanel.Location = New System.Drawing.Point(281, 193)
        Me.DiscountSuffixPanel.Name = "DiscountSuffixPanel"
        Me.DiscountSuffixPanel.Size = New System.Drawing.Size(20, 31)
        Me.DiscountSuffixPanel.TabIndex = 247
        '
        'LowerSuffixPanel
        '
        Me.LowerSuffixPanel.Location = New System.Drawing.Point(281, 230)
        Me.LowerSuffixPanel.Name = "LowerSuffixPanel"
        Me.LowerSuffixPanel.Size = New System.Drawing.Size(20, 31)
        Me.LowerSuffixPanel.TabIndex = 255
        '
        'BottomSuffixPanel
        '
        Me.BottomSuffixPanel.Location = New System.Drawing.Point(281, 266)
        Me.BottomSuffixPanel.Name = "BottomSuffixPanel"
        Me.BottomSuffixPanel.Size = New System.Drawing.Size(20, 31)
        Me.BottomSuffixPanel.TabIndex = 262
        '
        'PriceEntryForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.Lavender
        Me.ClientSize = New System.Drawing.Size(735, 230)
        Me.ControlBox = False
        Me.Controls.Add(Me.BottomSuffixPanel)
        Me.Controls.Add(Me.LowerSuffixPanel)
        Me.Controls.Add(Me.DiscountSuffixPanel)
        Me.Controls.Add(Me.TotalSuffixPanel)
        Me.Controls.Add(Me.PriceSuffixPanel)
        Me.Controls.Add(Me.DiscountLabel)
        Me.Controls.Add(Me.TypeLabel)
        Me.Controls.Add(Me.TotalLabel)
        Me.Controls.Add(Me.PriceLabel)
        Me.Controls.Add(Me.NameLabel)
        Me.Controls.Add(Me.CodeInput)
        Me.Controls.Add(Me.NameInput)
        Me.Controls.Add(Me.TypeCombo)
        Me.Controls.Add(Me.PriceInput)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.DiscountInput)
        Me.Controls.Add(Me.UnitPriceInput)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.OkButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PriceEntryForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Add/Edit Item"
        Me.TopMost = True
        CType(Me.PriceInput, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DiscountInput, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UnitPriceInput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OkButton As Button
    Friend Shadows WithEvents CancelButton As Button
    Friend WithEvents PriceInput As NumericUpDown
    Friend WithEvents TitleLabel As Label
    Friend WithEvents DiscountInput As NumericUpDown
    Friend WithEvents UnitPriceInput As NumericUpDown
    Friend WithEvents TypeCombo As ComboBox
    Friend WithEvents NameInput As TextBox
    Friend WithEvents CodeInput As TextBox
    Friend WithEvents NameLabel As Label
    Friend WithEvents PriceLabel As Label
    Friend WithEvents TotalLabel As Label
    Friend WithEvents TypeLabel As Label
    Friend WithEvents DiscountLabel As Label
    Friend WithEvents PriceSuffixPanel As Panel
    Friend WithEvents TotalSuffixPanel As Panel
    Friend WithEvents DiscountSuffixPanel As Panel
    Friend WithEvents LowerSuffixPanel As Panel
    Friend WithEvents BottomSuffixPanel As Panel
End Class
