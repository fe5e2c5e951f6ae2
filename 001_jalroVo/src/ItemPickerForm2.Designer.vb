<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ItemPickerForm2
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
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ItemsGrid = New System.Windows.Forms.DataGridView()
        Me.SummaryPanel = New System.Windows.Forms.Panel()
        Me.ClockLabel = New System.Windows.Forms.Label()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.ClockTimer = New System.Windows.Forms.Timer(Me.components)
        Me.FinishButton = New System.Windows.Forms.Button()
        Me.EnterButton = New System.Windows.Forms.Button()
        Me.HiddenButton = New System.Windows.Forms.Button()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.ConfirmButton = New System.Windows.Forms.Button()
        Me.SearchLabel = New System.Windows.Forms.Label()
        Me.SearchBox = New System.Windows.Forms.TextBox()
        Me.NumberColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CodeColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescriptionColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QuantityColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PriceColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TotalColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BalanceColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CreditColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ReferenceColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SupplierColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BranchColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UnitColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductIdColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CategoryColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VendorColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TypeColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StatusColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NoteColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DateColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.ItemsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SummaryPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ItemsGrid
        '
        Me.ItemsGrid.AllowUserToAddRows = False
        Me.ItemsGrid.AllowUserToDeleteRows = False
        Me.ItemsGrid.AllowUserToResizeColumns = False
        Me.ItemsGrid.AllowUserToResizeRows = False
        Me.ItemsGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ItemsGrid.BackgroundColor = System.Drawing.Color.Gainsboro
        Me.ItemsGrid.CausesValidation = False
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.Thistle
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ItemsGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.ItemsGrid.ColumnHeadersHeight = 50
        Me.ItemsGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.ItemsGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NumberColumn, Me.CodeColumn, Me.DescriptionColumn, Me.QuantityColumn, Me.PriceColumn, Me.TotalColumn, Me.BalanceColumn, Me.CreditColumn, Me.ReferenceColumn, Me.SupplierColumn, Me.BranchColumn, Me.UnitColumn, Me.ProductIdColumn, Me.CategoryColumn, Me.VendorColumn, Me.GroupColumn, Me.TypeColumn, Me.StatusColumn, Me.NoteColumn, Me.DateColumn})
        Me.ItemsGrid.EnableHeadersVisualStyles = False
        Me.ItemsGrid.Location = New System.Drawing.Point(6, 45)
        Me.ItemsGrid.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.ItemsGrid.MultiSelect = False
        Me.ItemsGrid.Name = "ProductsListTable"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ItemsGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.ItemsGrid.RowHeadersVisible = False
        Me.ItemsGrid.RowHeadersWidth = 10
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.Color.Red
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.Color.Black
        Me.ItemsGrid.RowsDefaultCellStyle = DataGridViewCellStyle8
        Me.ItemsGrid.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ItemsGrid.RowTemplate.Height = 40
        Me.ItemsGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.ItemsGrid.Size = New System.Drawing.Size(1001, 605)
        Me.ItemsGrid.StandardTab = True
        Me.ItemsGrid.TabIndex = 14
        '
        'SummaryPanel
        '
        Me.SummaryPanel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SummaryPanel.BackColor = System.Drawing.Color.White
        Me.SummaryPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SummaryPanel.Controls.Add(Me.ClockLabel)
        Me.SummaryPanel.Location = New System.Drawing.Point(808, 7)
        Me.SummaryPanel.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.SummaryPanel.Name = "Panel1"
        Me.SummaryPanel.Size = New System.Drawing.Size(199, 32)
        Me.SummaryPanel.TabIndex = 20
        '
        'ClockLabel
        '
        Me.ClockLabel.AutoSize = True
        Me.ClockLabel.BackColor = System.Drawing.Color.Transparent
        Me.ClockLabel.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClockLabel.Location = New System.Drawing.Point(4, 7)
        Me.ClockLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ClockLabel.Name = "Label1"
        Me.ClockLabel.Size = New System.Drawing.Size(190, 18)
        Me.ClockLabel.TabIndex = 17
        Me.ClockLabel.Text = "Date and Time : 99:99 99:99:99"
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.BackColor = System.Drawing.Color.Lavender
        Me.TitleLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.TitleLabel.Font = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLabel.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TitleLabel.Location = New System.Drawing.Point(8, 13)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.TitleLabel.Name = "DateTimeLbl"
        Me.TitleLabel.Size = New System.Drawing.Size(163, 26)
        Me.TitleLabel.TabIndex = 18
        Me.TitleLabel.Text = "Time on Screen"
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ClockTimer
        '
        Me.ClockTimer.Enabled = True
        '
        'FinishButton
        '
        Me.FinishButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FinishButton.AutoSize = True
        Me.FinishButton.BackColor = System.Drawing.Color.LightGray
        Me.FinishButton.CausesValidation = False
        Me.FinishButton.Enabled = False
        Me.FinishButton.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FinishButton.ForeColor = System.Drawing.Color.Black
        Me.FinishButton.Location = New System.Drawing.Point(723, 656)
        Me.FinishButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.FinishButton.Name = "Button3"
        Me.FinishButton.Size = New System.Drawing.Size(140, 65)
        Me.FinishButton.TabIndex = 3
        Me.FinishButton.Text = "OK (Return)"
        Me.FinishButton.UseVisualStyleBackColor = False
        Me.FinishButton.Visible = False
        '
        'EnterButton
        '
        Me.EnterButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.EnterButton.AutoSize = True
        Me.EnterButton.BackColor = System.Drawing.Color.LightGray
        Me.EnterButton.CausesValidation = False
        Me.EnterButton.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnterButton.ForeColor = System.Drawing.Color.Black
        Me.EnterButton.Location = New System.Drawing.Point(150, 657)
        Me.EnterButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.EnterButton.Name = "PrintBill"
        Me.EnterButton.Size = New System.Drawing.Size(140, 64)
        Me.EnterButton.TabIndex = 6
        Me.EnterButton.Text = "Apply Changes"
        Me.EnterButton.UseVisualStyleBackColor = False
        '
        'HiddenButton
        '
        Me.HiddenButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.HiddenButton.BackColor = System.Drawing.Color.Transparent
        Me.HiddenButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.HiddenButton.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HiddenButton.ForeColor = System.Drawing.Color.Firebrick
        Me.HiddenButton.Location = New System.Drawing.Point(196, 508)
        Me.HiddenButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.HiddenButton.Name = "NewBTN"
        Me.HiddenButton.Size = New System.Drawing.Size(1, 1)
        Me.HiddenButton.TabIndex = 1
        Me.HiddenButton.UseVisualStyleBackColor = False
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.NextButton.AutoSize = True
        Me.NextButton.BackColor = System.Drawing.Color.LightGray
        Me.NextButton.CausesValidation = False
        Me.NextButton.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NextButton.ForeColor = System.Drawing.Color.Black
        Me.NextButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.NextButton.Location = New System.Drawing.Point(6, 656)
        Me.NextButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.NextButton.Name = "AddBTN"
        Me.NextButton.Size = New System.Drawing.Size(140, 65)
        Me.NextButton.TabIndex = 5
        Me.NextButton.Text = "Find (F9)"
        Me.NextButton.UseVisualStyleBackColor = False
        '
        'ConfirmButton
        '
        Me.ConfirmButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ConfirmButton.BackColor = System.Drawing.Color.LightGray
        Me.ConfirmButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ConfirmButton.CausesValidation = False
        Me.ConfirmButton.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ConfirmButton.ForeColor = System.Drawing.Color.Black
        Me.ConfirmButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ConfirmButton.Location = New System.Drawing.Point(867, 656)
        Me.ConfirmButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.ConfirmButton.Name = "CloseBtn"
        Me.ConfirmButton.Size = New System.Drawing.Size(140, 65)
        Me.ConfirmButton.TabIndex = 4
        Me.ConfirmButton.Text = "Close (Esc)"
        Me.ConfirmButton.UseVisualStyleBackColor = False
        '
        'SearchLabel
        '
        Me.SearchLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SearchLabel.AutoSize = True
        Me.SearchLabel.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SearchLabel.Location = New System.Drawing.Point(296, 691)
        Me.SearchLabel.Name = "Label2"
        Me.SearchLabel.Size = New System.Drawing.Size(194, 24)
        Me.SearchLabel.TabIndex = 272
        Me.SearchLabel.Text = "Product Code To Find"
        '
        'SearchBox
        '
        Me.SearchBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SearchBox.BackColor = System.Drawing.Color.Snow
        Me.SearchBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SearchBox.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SearchBox.Location = New System.Drawing.Point(496, 689)
        Me.SearchBox.Name = "TextBox1"
        Me.SearchBox.Size = New System.Drawing.Size(222, 29)
        Me.SearchBox.TabIndex = 271
        '
        'NumberColumn
        '
        Me.NumberColumn.HeaderText = "Ref No"
        Me.NumberColumn.MinimumWidth = 60
        Me.NumberColumn.Name = "Column1"
        Me.NumberColumn.ReadOnly = True
        Me.NumberColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.NumberColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.NumberColumn.Width = 60
        '
        'CodeColumn
        '
        Me.CodeColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.CodeColumn.HeaderText = "Product Code"
        Me.CodeColumn.MinimumWidth = 160
        Me.CodeColumn.Name = "Column2"
        Me.CodeColumn.ReadOnly = True
        Me.CodeColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.CodeColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.CodeColumn.Width = 160
        '
        'DescriptionColumn
        '
        Me.DescriptionColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DescriptionColumn.HeaderText = "Product Name"
        Me.DescriptionColumn.MinimumWidth = 320
        Me.DescriptionColumn.Name = "Column3"
        Me.DescriptionColumn.ReadOnly = True
        Me.DescriptionColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DescriptionColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'QuantityColumn
        '
        Me.QuantityColumn.DataPropertyName = "SP1"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle10.Format = "N2"
        DataGridViewCellStyle10.NullValue = "0"
        Me.QuantityColumn.DefaultCellStyle = DataGridViewCellStyle10
        Me.QuantityColumn.HeaderText = "Normal Price"
        Me.QuantityColumn.MinimumWidth = 90
        Me.QuantityColumn.Name = "SP1"
        Me.QuantityColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.QuantityColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.QuantityColumn.Width = 90
        '
        'PriceColumn
        '
        Me.PriceColumn.DataPropertyName = "FastPrice"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle12.Format = "N2"
        DataGridViewCellStyle12.NullValue = "0"
        Me.PriceColumn.DefaultCellStyle = DataGridViewCellStyle12
        Me.PriceColumn.HeaderText = "My Price 1"
        Me.PriceColumn.MinimumWidth = 90
        Me.PriceColumn.Name = "FastPrice"
        Me.PriceColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.PriceColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.PriceColumn.Width = 90
        '
        'TotalColumn
        '
        Me.TotalColumn.DataPropertyName = "Z"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle13.Format = "N2"
        DataGridViewCellStyle13.NullValue = "0"
        Me.TotalColumn.DefaultCellStyle = DataGridViewCellStyle13
        Me.TotalColumn.HeaderText = "My Price 2"
        Me.TotalColumn.MinimumWidth = 90
        Me.TotalColumn.Name = "Z"
        Me.TotalColumn.Width = 90
        '
        'BalanceColumn
        '
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle14.Format = "N2"
        DataGridViewCellStyle14.NullValue = "0"
        Me.BalanceColumn.DefaultCellStyle = DataGridViewCellStyle14
        Me.BalanceColumn.HeaderText = "My Price 3"
        Me.BalanceColumn.MinimumWidth = 90
        Me.BalanceColumn.Name = "Column7"
        Me.BalanceColumn.ReadOnly = True
        Me.BalanceColumn.Width = 90
        '
        'CreditColumn
        '
        Me.CreditColumn.DataPropertyName = "Stock"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.Format = "N2"
        DataGridViewCellStyle9.NullValue = Nothing
        Me.CreditColumn.DefaultCellStyle = DataGridViewCellStyle9
        Me.CreditColumn.HeaderText = "In Stock"
        Me.CreditColumn.MinimumWidth = 90
        Me.CreditColumn.Name = "Stock"
        Me.CreditColumn.ReadOnly = True
        Me.CreditColumn.Width = 90
        '
        'ReferenceColumn
        '
        Me.ReferenceColumn.HeaderText = "PCode_PK"
        Me.ReferenceColumn.Name = "PCode_PK"
        Me.ReferenceColumn.Visible = False
        '
        'SupplierColumn
        '
        Me.SupplierColumn.HeaderText = "StaffID"
        Me.SupplierColumn.Name = "StaffID"
        Me.SupplierColumn.Visible = False
        '
        'BranchColumn
        '
        Me.BranchColumn.HeaderText = "Template"
        Me.BranchColumn.Name = "Template"
        Me.BranchColumn.Visible = False
        '
        'UnitColumn
        '
        Me.UnitColumn.HeaderText = "RefNo"
        Me.UnitColumn.Name = "RefNo"
        Me.UnitColumn.Visible = False
        '
        'ProductIdColumn
        '
        Me.ProductIdColumn.HeaderText = "TillLoc"
        Me.ProductIdColumn.Name = "TillLoc"
        Me.ProductIdColumn.Visible = False
        '
        'CategoryColumn
        '
        Me.CategoryColumn.HeaderText = "ComPort"
        Me.CategoryColumn.Name = "ComPort"
        Me.CategoryColumn.Visible = False
        '
        'VendorColumn
        '
        Me.VendorColumn.HeaderText = "Supplier Code"
        Me.VendorColumn.Name = "Supplier Code"
        Me.VendorColumn.Visible = False
        '
        'GroupColumn
        '
        Me.GroupColumn.HeaderText = "CatCode"
        Me.GroupColumn.Name = "CatCode"
        Me.GroupColumn.Visible = False
        '
        'TypeColumn
        '
        Me.TypeColumn.HeaderText = "SubCatCode"
        Me.TypeColumn.Name = "SubCatCode"
        Me.TypeColumn.Visible = False
        '
        'StatusColumn
        '
        Me.StatusColumn.HeaderText = "Pack"
        Me.StatusColumn.Name = "Pack"
        Me.StatusColumn.Visible = False
        '
        'NoteColumn
        '
        Me.NoteColumn.HeaderText = "Size"
        Me.NoteColumn.Name = "Size"
        Me.NoteColumn.Visible = False
        '
        'DateColumn
        '
        Me.DateColumn.HeaderText = "ColID"
        Me.DateColumn.Name = "ColID"
        Me.DateColumn.Visible = False
        '
        'ItemPickerForm2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Lavender
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ClientSize = New System.Drawing.Size(1013, 724)
        Me.ControlBox = False
        Me.Controls.Add(Me.SearchLabel)
        Me.Controls.Add(Me.SearchBox)
        Me.Controls.Add(Me.ConfirmButton)
        Me.Controls.Add(Me.HiddenButton)
        Me.Controls.Add(Me.NextButton)
        Me.Controls.Add(Me.EnterButton)
        Me.Controls.Add(Me.FinishButton)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.SummaryPanel)
        Me.Controls.Add(Me.ItemsGrid)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ProductsListForMaintenance"
        Me.Text = "Products List"
        Me.TopMost = True
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ItemsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SummaryPanel.ResumeLayout(False)
        Me.SummaryPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ItemsGrid As System.Windows.Forms.DataGridView
    Friend WithEvents SummaryPanel As System.Windows.Forms.Panel
    Friend WithEvents ClockLabel As System.Windows.Forms.Label
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents ClockTimer As System.Windows.Forms.Timer
    Friend WithEvents FinishButton As System.Windows.Forms.Button
    Friend WithEvents EnterButton As System.Windows.Forms.Button
    Friend WithEvents NextButton As System.Windows.Forms.Button
    Friend WithEvents HiddenButton As System.Windows.Forms.Button
    Friend WithEvents ConfirmButton As System.Windows.Forms.Button
    Friend WithEvents SearchLabel As System.Windows.Forms.Label
    Friend WithEvents SearchBox As System.Windows.Forms.TextBox
    Friend WithEvents NumberColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CodeColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DescriptionColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QuantityColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PriceColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotalColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BalanceColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CreditColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ReferenceColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SupplierColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BranchColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UnitColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProductIdColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CategoryColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents VendorColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GroupColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TypeColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StatusColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NoteColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DateColumn As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
