<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ItemPickerForm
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SelectButton = New System.Windows.Forms.Button()
        Me.ItemsGrid = New System.Windows.Forms.DataGridView()
        Me.CodeColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PriceColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StockColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TotalColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescriptionColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IdColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MoveUpButton = New System.Windows.Forms.Button()
        Me.MoveDownButton = New System.Windows.Forms.Button()
        Me.SearchBox = New System.Windows.Forms.TextBox()
        Me.ModeZeroButton = New System.Windows.Forms.Button()
        Me.PromptLabel = New System.Windows.Forms.Label()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.ModeOneButton = New System.Windows.Forms.Button()
        Me.ModeTwoButton = New System.Windows.Forms.Button()
        CType(Me.ItemsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.BackColor = System.Drawing.Color.Crimson
        Me.CloseButton.CausesValidation = False
        Me.CloseButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CloseButton.ForeColor = System.Drawing.Color.Black
        Me.CloseButton.Location = New System.Drawing.Point(866, 629)
        Me.CloseButton.Name = "btnCancel"
        Me.CloseButton.Size = New System.Drawing.Size(125, 91)
        Me.CloseButton.TabIndex = 3
        Me.CloseButton.Text = "CANCEL" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[ESC]"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'SelectButton
        '
        Me.SelectButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SelectButton.BackColor = System.Drawing.Color.SpringGreen
        Me.SelectButton.Enabled = False
        Me.SelectButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelectButton.ForeColor = System.Drawing.Color.Black
        Me.SelectButton.Location = New System.Drawing.Point(735, 630)
        Me.SelectButton.Name = "btnOk"
        Me.SelectButton.Size = New System.Drawing.Size(125, 91)
        Me.SelectButton.TabIndex = 2
        Me.SelectButton.Text = "OK"
        Me.SelectButton.UseVisualStyleBackColor = False
        '
        'ItemsGrid
        '
        Me.ItemsGrid.AllowUserToAddRows = False
        Me.ItemsGrid.AllowUserToDeleteRows = False
        Me.ItemsGrid.AllowUserToOrderColumns = True
        Me.ItemsGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ItemsGrid.BackgroundColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ItemsGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.ItemsGrid.ColumnHeadersHeight = 40
        Me.ItemsGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.ItemsGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CodeColumn, Me.NameColumn, Me.PriceColumn, Me.StockColumn, Me.TotalColumn, Me.DescriptionColumn, Me.IdColumn})
        Me.ItemsGrid.EnableHeadersVisualStyles = False
        Me.ItemsGrid.Location = New System.Drawing.Point(9, 50)
        Me.ItemsGrid.MultiSelect = False
        Me.ItemsGrid.Name = "dgResults"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ItemsGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.ItemsGrid.RowHeadersVisible = False
        Me.ItemsGrid.RowHeadersWidth = 10
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.SteelBlue
        Me.ItemsGrid.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.ItemsGrid.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ItemsGrid.RowTemplate.Height = 50
        Me.ItemsGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ItemsGrid.Size = New System.Drawing.Size(982, 521)
        Me.ItemsGrid.StandardTab = True
        Me.ItemsGrid.TabIndex = 1
        '
        'CodeColumn
        '
        Me.CodeColumn.DataPropertyName = "acId"
        Me.CodeColumn.HeaderText = "Acc ID"
        Me.CodeColumn.MinimumWidth = 170
        Me.CodeColumn.Name = "colArcode"
        Me.CodeColumn.ReadOnly = True
        Me.CodeColumn.Width = 170
        '
        'NameColumn
        '
        Me.NameColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.NameColumn.DataPropertyName = "acName"
        Me.NameColumn.HeaderText = "Name"
        Me.NameColumn.MinimumWidth = 360
        Me.NameColumn.Name = "colAcName"
        Me.NameColumn.ReadOnly = True
        '
        'PriceColumn
        '
        Me.PriceColumn.DataPropertyName = "Balance"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.Format = "N2"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.PriceColumn.DefaultCellStyle = DataGridViewCellStyle3
        Me.PriceColumn.HeaderText = "Balance"
        Me.PriceColumn.MinimumWidth = 135
        Me.PriceColumn.Name = "Balance"
        Me.PriceColumn.ReadOnly = True
        Me.PriceColumn.Width = 135
        '
        'StockColumn
        '
        Me.StockColumn.DataPropertyName = "firstname"
        Me.StockColumn.HeaderText = "First Name"
        Me.StockColumn.MinimumWidth = 155
        Me.StockColumn.Name = "firstname"
        Me.StockColumn.ReadOnly = True
        Me.StockColumn.Width = 155
        '
        'TotalColumn
        '
        Me.TotalColumn.DataPropertyName = "CreditLimit"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "N2"
        DataGridViewCellStyle5.NullValue = Nothing
        Me.TotalColumn.DefaultCellStyle = DataGridViewCellStyle5
        Me.TotalColumn.HeaderText = "Limit"
        Me.TotalColumn.MinimumWidth = 110
        Me.TotalColumn.Name = "CreditLimit"
        Me.TotalColumn.ReadOnly = True
        Me.TotalColumn.Width = 110
        '
        'DescriptionColumn
        '
        Me.DescriptionColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DescriptionColumn.DataPropertyName = "Address"
        Me.DescriptionColumn.HeaderText = "Address"
        Me.DescriptionColumn.MinimumWidth = 380
        Me.DescriptionColumn.Name = "Address"
        Me.DescriptionColumn.ReadOnly = True
        '
        'IdColumn
        '
        Me.IdColumn.DataPropertyName = "IdSupplier"
        Me.IdColumn.HeaderText = "IdSupplier"
        Me.IdColumn.Name = "colIdSupplier"
        Me.IdColumn.ReadOnly = True
        Me.IdColumn.Visible = False
        '
        'MoveUpButton
        '
        Me.MoveUpButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.MoveUpButton.BackColor = System.Drawing.Color.Thistle
        Me.MoveUpButton.Enabled = False
        Me.MoveUpButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MoveUpButton.ForeColor = System.Drawing.Color.Black
        Me.MoveUpButton.Location = New System.Drawing.Point(473, 630)
        Me.MoveUpButton.Name = "btnUp"
        Me.MoveUpButton.Size = New System.Drawing.Size(125, 91)
        Me.MoveUpButton.TabIndex = 4
        Me.MoveUpButton.Text = "Page" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "UP"
        Me.MoveUpButton.UseVisualStyleBackColor = False
        '
        'MoveDownButton
        '
        Me.MoveDownButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.MoveDownButton.BackColor = System.Drawing.Color.Thistle
        Me.MoveDownButton.Enabled = False
        Me.MoveDownButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MoveDownButton.ForeColor = System.Drawing.Color.Black
        Me.MoveDownButton.Location = New System.Drawing.Point(604, 630)
        Me.MoveDownButton.Name = "btnDn"
        Me.MoveDownButton.Size = New System.Drawing.Size(125, 91)
        Me.MoveDownButton.TabIndex = 5
        Me.MoveDownButton.Text = "Page" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "DOWN"
        Me.MoveDownButton.UseVisualStyleBackColor = False
        '
        'SearchBox
        '
        Me.SearchBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SearchBox.BackColor = System.Drawing.Color.White
        Me.SearchBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SearchBox.ForeColor = System.Drawing.Color.IndianRed
        Me.SearchBox.Location = New System.Drawing.Point(165, 578)
        Me.SearchBox.Margin = New System.Windows.Forms.Padding(4)
        Me.SearchBox.Name = "txtFind"
        Me.SearchBox.Size = New System.Drawing.Size(824, 44)
        Me.SearchBox.TabIndex = 0
        '
        'ModeZeroButton
        '
        Me.ModeZeroButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ModeZeroButton.BackColor = System.Drawing.Color.Thistle
        Me.ModeZeroButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ModeZeroButton.ForeColor = System.Drawing.Color.Black
        Me.ModeZeroButton.Location = New System.Drawing.Point(337, 629)
        Me.ModeZeroButton.Name = "btnF4"
        Me.ModeZeroButton.Size = New System.Drawing.Size(130, 91)
        Me.ModeZeroButton.TabIndex = 6
        Me.ModeZeroButton.Text = "CLEAR" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[F9]"
        Me.ModeZeroButton.UseVisualStyleBackColor = False
        '
        'PromptLabel
        '
        Me.PromptLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PromptLabel.AutoSize = True
        Me.PromptLabel.BackColor = System.Drawing.Color.Gainsboro
        Me.PromptLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.PromptLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PromptLabel.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.PromptLabel.Location = New System.Drawing.Point(3, 584)
        Me.PromptLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.PromptLabel.Name = "Label1"
        Me.PromptLabel.Size = New System.Drawing.Size(155, 33)
        Me.PromptLabel.TabIndex = 53
        Me.PromptLabel.Text = "Find Item"
        Me.PromptLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TitleLabel
        '
        Me.TitleLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TitleLabel.BackColor = System.Drawing.Color.Transparent
        Me.TitleLabel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.TitleLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLabel.ForeColor = System.Drawing.Color.SteelBlue
        Me.TitleLabel.Location = New System.Drawing.Point(0, 0)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.TitleLabel.Name = "Label3"
        Me.TitleLabel.Size = New System.Drawing.Size(989, 47)
        Me.TitleLabel.TabIndex = 250
        Me.TitleLabel.Text = "OK SELECT THE LINE"
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ModeOneButton
        '
        Me.ModeOneButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ModeOneButton.BackColor = System.Drawing.Color.Thistle
        Me.ModeOneButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ModeOneButton.ForeColor = System.Drawing.Color.Black
        Me.ModeOneButton.Location = New System.Drawing.Point(176, 630)
        Me.ModeOneButton.Name = "btnF6"
        Me.ModeOneButton.Size = New System.Drawing.Size(155, 91)
        Me.ModeOneButton.TabIndex = 7
        Me.ModeOneButton.Text = "CONTAINS" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[F7]"
        Me.ModeOneButton.UseVisualStyleBackColor = False
        '
        'ModeTwoButton
        '
        Me.ModeTwoButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ModeTwoButton.BackColor = System.Drawing.Color.Thistle
        Me.ModeTwoButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ModeTwoButton.ForeColor = System.Drawing.Color.Black
        Me.ModeTwoButton.Location = New System.Drawing.Point(5, 630)
        Me.ModeTwoButton.Name = "btnF7"
        Me.ModeTwoButton.Size = New System.Drawing.Size(165, 90)
        Me.ModeTwoButton.TabIndex = 8
        Me.ModeTwoButton.Text = "ITEM NUMBER" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[F6]"
        Me.ModeTwoButton.UseVisualStyleBackColor = False
        '
        'ItemPickerForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(995, 723)
        Me.ControlBox = False
        Me.Controls.Add(Me.ModeTwoButton)
        Me.Controls.Add(Me.ModeOneButton)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.PromptLabel)
        Me.Controls.Add(Me.ModeZeroButton)
        Me.Controls.Add(Me.SearchBox)
        Me.Controls.Add(Me.MoveUpButton)
        Me.Controls.Add(Me.MoveDownButton)
        Me.Controls.Add(Me.SelectButton)
        Me.Controls.Add(Me.ItemsGrid)
        Me.Controls.Add(Me.CloseButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ItemPickerForm"
        Me.ShowInTaskbar = False
        Me.Text = "Search Records"
        Me.TopMost = True
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ItemsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents CloseButton As Button
    Friend WithEvents SelectButton As Button
    Friend WithEvents ItemsGrid As DataGridView
    Friend WithEvents MoveUpButton As Button
    Friend WithEvents MoveDownButton As Button
    Friend WithEvents SearchBox As TextBox
    Friend WithEvents ModeZeroButton As Button
    Friend WithEvents PromptLabel As Label
    Friend WithEvents TitleLabel As Label
    Friend WithEvents ModeOneButton As Button
    Friend WithEvents ModeTwoButton As Button
    Friend WithEvents CodeColumn As DataGridViewTextBoxColumn
    Friend WithEvents NameColumn As DataGridViewTextBoxColumn
    Friend WithEvents PriceColumn As DataGridViewTextBoxColumn
    Friend WithEvents StockColumn As DataGridViewTextBoxColumn
    Friend WithEvents TotalColumn As DataGridViewTextBoxColumn
    Friend WithEvents DescriptionColumn As DataGridViewTextBoxColumn
    Friend WithEvents IdColumn As DataGridViewTextBoxColumn
End Class
