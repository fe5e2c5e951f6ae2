<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CheckoutForm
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
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2641 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3471 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.VoidItemButton = New System.Windows.Forms.Button()
        Me.ItemsGrid = New System.Windows.Forms.DataGridView()
        Me.IdColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CodeColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescriptionColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UnitPriceColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QuantityColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SubtotalColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RowKeyColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RecordIdColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ModifyItemButton = New System.Windows.Forms.Button()
        Me.RemoveItemButton = New System.Windows.Forms.Button()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.HeaderPanel = New System.Windows.Forms.Panel()
        Me.PanelPrefixLabel = New System.Windows.Forms.Label()
        Me.PanelNameLabel = New System.Windows.Forms.Label()
        Me.TotalCaptionLabel = New System.Windows.Forms.Label()
        Me.TotalAmountLabel = New System.Windows.Forms.Label()
        Me.PrinterDialog = New System.Windows.Forms.PrintDialog()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SpacerPanel = New System.Windows.Forms.Panel()
        Me.TenderedAmountBox = New System.Windows.Forms.NumericUpDown()
        Me.TenderedCaptionLabel = New System.Windows.Forms.Label()
        CType(Me.ItemsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.HeaderPanel.SuspendLayout()
        CType(Me.TenderedAmountBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CancelButton
        '
        Me.CancelButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelButton.BackColor = System.Drawing.Color.AliceBlue
        Me.CancelButton.CausesValidation = False
        Me.CancelButton.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CancelButton.ForeColor = System.Drawing.Color.Firebrick
        Me.CancelButton.Location = New System.Drawing.Point(841, 639)
        Me.CancelButton.Name = "btnNxtBill"
        Me.CancelButton.Size = New System.Drawing.Size(150, 82)
        Me.CancelButton.TabIndex = 3
        Me.CancelButton.Text = "NEXT BILL"
        Me.CancelButton.UseVisualStyleBackColor = False
        '
        'VoidItemButton
        '
        Me.VoidItemButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VoidItemButton.BackColor = System.Drawing.Color.AliceBlue
        Me.VoidItemButton.Enabled = False
        Me.VoidItemButton.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VoidItemButton.ForeColor = System.Drawing.Color.Firebrick
        Me.VoidItemButton.Location = New System.Drawing.Point(685, 639)
        Me.VoidItemButton.Name = "txtOtherId"
        Me.VoidItemButton.Size = New System.Drawing.Size(150, 82)
        Me.VoidItemButton.TabIndex = 2
        Me.VoidItemButton.Text = "OTHER ID"
        Me.VoidItemButton.UseVisualStyleBackColor = False
        Me.VoidItemButton.Visible = False
        '
        'ItemsGrid
        '
        Me.ItemsGrid.AllowUserToAddRows = False
        Me.ItemsGrid.AllowUserToDeleteRows = False
        Me.ItemsGrid.AllowUserToOrderColumns = True
        Me.ItemsGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ItemsGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.ItemsGrid.BackgroundColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ItemsGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.ItemsGrid.ColumnHeadersHeight = 40
        Me.ItemsGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.ItemsGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IdColumn, Me.CodeColumn, Me.DescriptionColumn, Me.UnitPriceColumn, Me.QuantityColumn, Me.SubtotalColumn, Me.RowKeyColumn, Me.RecordIdColumn})
        Me.ItemsGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.ItemsGrid.EnableHeadersVisualStyles = False
        Me.ItemsGrid.Location = New System.Drawing.Point(9, 50)
        Me.ItemsGrid.MultiSelect = False
        Me.ItemsGrid.Name = "DataGridViewData"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ItemsGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.ItemsGrid.RowHeadersVisible = False
        Me.ItemsGrid.RowHeadersWidth = 10
        DataGridViewCellStyle2641.SelectionBackColor = System.Drawing.Color.SteelBlue
        Me.ItemsGrid.RowsDefaultCellStyle = DataGridViewCellStyle2641
        Me.ItemsGrid.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ItemsGrid.RowTemplate.Height = 35
        Me.ItemsGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.ItemsGrid.Size = New System.Drawing.Size(982, 495)
        Me.ItemsGrid.StandardTab = True
        Me.ItemsGrid.TabIndex = 0
        '
        'IdColumn
        '
        Me.IdColumn.DataPropertyName = "id"
        Me.IdColumn.HeaderText = "id"
        Me.IdColumn.Name = "id"
        Me.IdColumn.ReadOnly = True
        Me.IdColumn.Visible = False
        '
        'CodeColumn
        '
        Me.CodeColumn.DataPropertyName = "name"
        Me.CodeColumn.HeaderText = "ITEM NAME"
        Me.CodeColumn.MinimumWidth = 130
        Me.CodeColumn.Name = "name"
        Me.CodeColumn.ReadOnly = True
        Me.CodeColumn.Visible = False
        '
        'DescriptionColumn
        '
        Me.DescriptionColumn.DataPropertyName = "item"
        DataGridViewCellStyle3471.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DescriptionColumn.DefaultCellStyle = DataGridViewCellStyle3471
        Me.DescriptionColumn.HeaderText = "ITEM NAME"
        Me.DescriptionColumn.MinimumWidth = 360
        Me.DescriptionColumn.Name = "item"
        Me.DescriptionColumn.ReadOnly = True
        '
        'UnitPriceColumn
        '
        Me.UnitPriceColumn.DataPropertyName = "itemNET"
        Me.UnitPriceColumn.HeaderText = "EAT IN NET"
        Me.UnitPriceColumn.MinimumWidth = 150
        Me.UnitPriceColumn.Name = "DataGridViewTextBoxColumn23itemLineNet"
        Me.UnitPriceColumn.ReadOnly = True
        Me.UnitPriceColumn.Visible = False
        '
        'QuantityColumn
        '
        Me.QuantityColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.QuantityColumn.DataPropertyName = "bill"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.Format = "N0"
        DataGridViewCellStyle4.NullValue = "0"
        Me.QuantityColumn.DefaultCellStyle = DataGridViewCellStyle4
        Me.QuantityColumn.HeaderText = "PRICE"
        Me.QuantityColumn.MinimumWidth = 200
        Me.QuantityColumn.Name = "bill"
        Me.QuantityColumn.Width = 200
        '
        'SubtotalColumn
        '
        Me.SubtotalColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "N2"
        DataGridViewCellStyle5.NullValue = "0.00"
        Me.SubtotalColumn.DefaultCellStyle = DataGridViewCellStyle5
        Me.SubtotalColumn.HeaderText = "Sub Total"
        Me.SubtotalColumn.MinimumWidth = 300
        Me.SubtotalColumn.Name = "DataGridViewTextBoxColumn23Value"
        Me.SubtotalColumn.ReadOnly = True
        Me.SubtotalColumn.Width = 300
        '
        'RowKeyColumn
        '
        Me.RowKeyColumn.DataPropertyName = "vattp"
        Me.RowKeyColumn.HeaderText = "vattp"
        Me.RowKeyColumn.Name = "vattp"
        Me.RowKeyColumn.Visible = False
        '
        'RecordIdColumn
        '
        Me.RecordIdColumn.DataPropertyName = "vatrt"
        Me.RecordIdColumn.HeaderText = "VAT"
        Me.RecordIdColumn.Name = "DataGridViewTextBoxColumn50c4vatrt"
        Me.RecordIdColumn.Visible = False
        '
        'ModifyItemButton
        '
        Me.ModifyItemButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ModifyItemButton.BackColor = System.Drawing.Color.Thistle
        Me.ModifyItemButton.Enabled = False
        Me.ModifyItemButton.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ModifyItemButton.ForeColor = System.Drawing.Color.Black
        Me.ModifyItemButton.Location = New System.Drawing.Point(9, 661)
        Me.ModifyItemButton.Name = "btnCndlUpSrl"
        Me.ModifyItemButton.Size = New System.Drawing.Size(165, 60)
        Me.ModifyItemButton.TabIndex = 4
        Me.ModifyItemButton.Text = "QTY +"
        Me.ModifyItemButton.UseVisualStyleBackColor = False
        '
        'RemoveItemButton
        '
        Me.RemoveItemButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.RemoveItemButton.BackColor = System.Drawing.Color.Thistle
        Me.RemoveItemButton.Enabled = False
        Me.RemoveItemButton.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RemoveItemButton.ForeColor = System.Drawing.Color.Black
        Me.RemoveItemButton.Location = New System.Drawing.Point(180, 661)
        Me.RemoveItemButton.Name = "btnCndlDnSrl"
        Me.RemoveItemButton.Size = New System.Drawing.Size(160, 60)
        Me.RemoveItemButton.TabIndex = 5
        Me.RemoveItemButton.Text = "QTY -"
        Me.RemoveItemButton.UseVisualStyleBackColor = False
        '
        'TitleLabel
        '
        Me.TitleLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TitleLabel.BackColor = System.Drawing.Color.Transparent
        Me.TitleLabel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.TitleLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLabel.ForeColor = System.Drawing.Color.SteelBlue
        Me.TitleLabel.Location = New System.Drawing.Point(106, 0)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.TitleLabel.Name = "Label33"
        Me.TitleLabel.Size = New System.Drawing.Size(883, 47)
        Me.TitleLabel.TabIndex = 251
        Me.TitleLabel.Text = "RESTAURANT"
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'HeaderPanel
        '
        Me.HeaderPanel.BackColor = System.Drawing.Color.White
        Me.HeaderPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.HeaderPanel.Controls.Add(Me.PanelPrefixLabel)
        Me.HeaderPanel.Controls.Add(Me.PanelNameLabel)
        Me.HeaderPanel.Location = New System.Drawing.Point(11, 12)
        Me.HeaderPanel.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.HeaderPanel.Name = "lblTotalNet"
        Me.HeaderPanel.Size = New System.Drawing.Size(91, 32)
        Me.HeaderPanel.TabIndex = 252
        '
        'PanelPrefixLabel
        '
        Me.PanelPrefixLabel.AutoSize = True
        Me.PanelPrefixLabel.BackColor = System.Drawing.Color.Transparent
        Me.PanelPrefixLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PanelPrefixLabel.Location = New System.Drawing.Point(52, 6)
        Me.PanelPrefixLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.PanelPrefixLabel.Name = "Label39"
        Me.PanelPrefixLabel.Size = New System.Drawing.Size(14, 19)
        Me.PanelPrefixLabel.TabIndex = 19
        Me.PanelPrefixLabel.Text = "å"
        '
        'PanelNameLabel
        '
        Me.PanelNameLabel.AutoSize = True
        Me.PanelNameLabel.BackColor = System.Drawing.Color.Transparent
        Me.PanelNameLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PanelNameLabel.Location = New System.Drawing.Point(2, 6)
        Me.PanelNameLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.PanelNameLabel.Name = "Label40"
        Me.PanelNameLabel.Size = New System.Drawing.Size(46, 19)
        Me.PanelNameLabel.TabIndex = 18
        Me.PanelNameLabel.Text = "NET"
        '
        'TotalCaptionLabel
        '
        Me.TotalCaptionLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TotalCaptionLabel.AutoSize = True
        Me.TotalCaptionLabel.BackColor = System.Drawing.Color.Gainsboro
        Me.TotalCaptionLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TotalCaptionLabel.ForeColor = System.Drawing.Color.Firebrick
        Me.TotalCaptionLabel.Location = New System.Drawing.Point(577, 553)
        Me.TotalCaptionLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.TotalCaptionLabel.Name = "Label41"
        Me.TotalCaptionLabel.Size = New System.Drawing.Size(80, 35)
        Me.TotalCaptionLabel.TabIndex = 269
        Me.TotalCaptionLabel.Text = "Sub Total"
        '
        'TotalAmountLabel
        '
        Me.TotalAmountLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TotalAmountLabel.BackColor = System.Drawing.Color.Gainsboro
        Me.TotalAmountLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.TotalAmountLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TotalAmountLabel.ForeColor = System.Drawing.Color.Firebrick
        Me.TotalAmountLabel.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TotalAmountLabel.Location = New System.Drawing.Point(673, 548)
        Me.TotalAmountLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.TotalAmountLabel.Name = "Label42"
        Me.TotalAmountLabel.Size = New System.Drawing.Size(318, 42)
        Me.TotalAmountLabel.TabIndex = 268
        Me.TotalAmountLabel.Text = "N2"
        Me.TotalAmountLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PrinterDialog
        '
        Me.PrinterDialog.UseEXDialog = True
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.BackColor = System.Drawing.Color.AliceBlue
        Me.CloseButton.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CloseButton.ForeColor = System.Drawing.Color.Firebrick
        Me.CloseButton.Location = New System.Drawing.Point(462, 638)
        Me.CloseButton.Name = "btnCndlAddItem"
        Me.CloseButton.Size = New System.Drawing.Size(217, 83)
        Me.CloseButton.TabIndex = 270
        Me.CloseButton.Text = "NEW ITEM"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'SpacerPanel
        '
        Me.SpacerPanel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SpacerPanel.Location = New System.Drawing.Point(990, 602)
        Me.SpacerPanel.Name = "Panel7"
        Me.SpacerPanel.Size = New System.Drawing.Size(20, 31)
        Me.SpacerPanel.TabIndex = 272
        '
        'TenderedAmountBox
        '
        Me.TenderedAmountBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TenderedAmountBox.BackColor = System.Drawing.Color.White
        Me.TenderedAmountBox.DecimalPlaces = 2
        Me.TenderedAmountBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TenderedAmountBox.InterceptArrowKeys = False
        Me.TenderedAmountBox.Location = New System.Drawing.Point(841, 594)
        Me.TenderedAmountBox.Maximum = New Decimal(New Integer() {1215752191, 23, 0, 131072})
        Me.TenderedAmountBox.Name = "txtbillno"
        Me.TenderedAmountBox.Size = New System.Drawing.Size(165, 40)
        Me.TenderedAmountBox.TabIndex = 1
        Me.TenderedAmountBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TenderedCaptionLabel
        '
        Me.TenderedCaptionLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TenderedCaptionLabel.AutoSize = True
        Me.TenderedCaptionLabel.BackColor = System.Drawing.Color.Gainsboro
        Me.TenderedCaptionLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TenderedCaptionLabel.ForeColor = System.Drawing.Color.Black
        Me.TenderedCaptionLabel.Location = New System.Drawing.Point(577, 593)
        Me.TenderedCaptionLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.TenderedCaptionLabel.Name = "Label12"
        Me.TenderedCaptionLabel.Size = New System.Drawing.Size(149, 35)
        Me.TenderedCaptionLabel.TabIndex = 273
        Me.TenderedCaptionLabel.Text = "Receipt No"
        '
        'CheckoutForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(995, 723)
        Me.ControlBox = False
        Me.Controls.Add(Me.TenderedCaptionLabel)
        Me.Controls.Add(Me.SpacerPanel)
        Me.Controls.Add(Me.TenderedAmountBox)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.TotalCaptionLabel)
        Me.Controls.Add(Me.TotalAmountLabel)
        Me.Controls.Add(Me.HeaderPanel)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.ModifyItemButton)
        Me.Controls.Add(Me.RemoveItemButton)
        Me.Controls.Add(Me.VoidItemButton)
        Me.Controls.Add(Me.ItemsGrid)
        Me.Controls.Add(Me.CancelButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RestaurantServicesForm"
        Me.ShowInTaskbar = False
        Me.Text = "RestaurantServicesForm"
        Me.TopMost = True
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ItemsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.HeaderPanel.ResumeLayout(False)
        Me.HeaderPanel.PerformLayout()
        CType(Me.TenderedAmountBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend Shadows WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents VoidItemButton As System.Windows.Forms.Button
    Friend WithEvents ItemsGrid As System.Windows.Forms.DataGridView
    Friend WithEvents ModifyItemButton As System.Windows.Forms.Button
    Friend WithEvents RemoveItemButton As System.Windows.Forms.Button
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents HeaderPanel As System.Windows.Forms.Panel
    Friend WithEvents PanelPrefixLabel As System.Windows.Forms.Label
    Friend WithEvents PanelNameLabel As System.Windows.Forms.Label
    Friend WithEvents TotalCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents TotalAmountLabel As System.Windows.Forms.Label
    Friend WithEvents PrinterDialog As System.Windows.Forms.PrintDialog
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents IdColumn As DataGridViewTextBoxColumn
    Friend WithEvents CodeColumn As DataGridViewTextBoxColumn
    Friend WithEvents DescriptionColumn As DataGridViewTextBoxColumn
    Friend WithEvents UnitPriceColumn As DataGridViewTextBoxColumn
    Friend WithEvents QuantityColumn As DataGridViewTextBoxColumn
    Friend WithEvents SubtotalColumn As DataGridViewTextBoxColumn
    Friend WithEvents RowKeyColumn As DataGridViewTextBoxColumn
    Friend WithEvents RecordIdColumn As DataGridViewTextBoxColumn
    Friend WithEvents SpacerPanel As System.Windows.Forms.Panel
    Friend WithEvents TenderedAmountBox As System.Windows.Forms.NumericUpDown
    Friend WithEvents TenderedCaptionLabel As Label
End Class
