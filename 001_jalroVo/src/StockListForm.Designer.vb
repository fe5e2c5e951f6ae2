<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class StockListForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ItemsGrid = New System.Windows.Forms.DataGridView()
        Me.HeaderPanel = New System.Windows.Forms.Panel()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.DateLabel = New System.Windows.Forms.Label()
        Me.ClockTimer = New System.Windows.Forms.Timer(Me.components)
        Me.ExitButton = New System.Windows.Forms.Button()
        Me.FindButton = New System.Windows.Forms.Button()
        Me.HotkeyButton = New System.Windows.Forms.Button()
        Me.DeleteButton = New System.Windows.Forms.Button()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.HintLabel = New System.Windows.Forms.Label()
        Me.SearchBox = New System.Windows.Forms.TextBox()
        Me.CodeColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PriceColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StockColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TotalColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.ItemsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.HeaderPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ItemsGrid
        '
        Me.ItemsGrid.AllowUserToAddRows = False
        Me.ItemsGrid.AllowUserToDeleteRows = False
        Me.ItemsGrid.AllowUserToResizeColumns = False
        Me.ItemsGrid.AllowUserToResizeRows = False
        Me.ItemsGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ItemsGrid.BackgroundColor = System.Drawing.Color.Gainsboro
        Me.ItemsGrid.CausesValidation = False
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.Thistle
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ItemsGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.ItemsGrid.ColumnHeadersHeight = 50
        Me.ItemsGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.ItemsGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CodeColumn, Me.NameColumn, Me.PriceColumn, Me.StockColumn, Me.TotalColumn})
        Me.ItemsGrid.EnableHeadersVisualStyles = False
        Me.ItemsGrid.Location = New System.Drawing.Point(6, 45)
        Me.ItemsGrid.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.ItemsGrid.MultiSelect = False
        Me.ItemsGrid.Name = "ItemsGrid"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ItemsGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.ItemsGrid.RowHeadersVisible = False
        Me.ItemsGrid.RowHeadersWidth = 10
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.Red
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.Black
        Me.ItemsGrid.RowsDefaultCellStyle = DataGridViewCellStyle1
        Me.ItemsGrid.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ItemsGrid.RowTemplate.Height = 40
        Me.ItemsGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.ItemsGrid.Size = New System.Drawing.Size(1001, 605)
        Me.ItemsGrid.StandardTab = True
        Me.ItemsGrid.TabIndex = 14
        '
        'HeaderPanel
        '
        Me.HeaderPanel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HeaderPanel.BackColor = System.Drawing.Color.White
        Me.HeaderPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.HeaderPanel.Controls.Add(Me.TitleLabel)
        Me.HeaderPanel.Location = New System.Drawing.Point(808, 7)
        Me.HeaderPanel.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.HeaderPanel.Name = "HeaderPanel"
        Me.HeaderPanel.Size = New System.Drawing.Size(199, 32)
        Me.HeaderPanel.TabIndex = 20
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.BackColor = System.Drawing.Color.Transparent
        Me.TitleLabel.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLabel.Location = New System.Drawing.Point(4, 7)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(190, 18)
        Me.TitleLabel.TabIndex = 17
        Me.TitleLabel.Text = "Filter Record With Code"
        '
        'DateLabel
        '
        Me.DateLabel.AutoSize = True
        Me.DateLabel.BackColor = System.Drawing.Color.Lavender
        Me.DateLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.DateLabel.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateLabel.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.DateLabel.Location = New System.Drawing.Point(8, 13)
        Me.DateLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.DateLabel.Name = "DateLabel"
        Me.DateLabel.Size = New System.Drawing.Size(163, 26)
        Me.DateLabel.TabIndex = 18
        Me.DateLabel.Text = "View Transaction"
        Me.DateLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ClockTimer
        '
        Me.ClockTimer.Enabled = True
        '
        'ExitButton
        '
        Me.ExitButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ExitButton.AutoSize = True
        Me.ExitButton.BackColor = System.Drawing.Color.LightGray
        Me.ExitButton.CausesValidation = False
        Me.ExitButton.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExitButton.ForeColor = System.Drawing.Color.Black
        Me.ExitButton.Location = New System.Drawing.Point(835, 657)
        Me.ExitButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.ExitButton.Name = "ExitButton"
        Me.ExitButton.Size = New System.Drawing.Size(172, 65)
        Me.ExitButton.TabIndex = 3
        Me.ExitButton.Text = "OK"
        Me.ExitButton.UseVisualStyleBackColor = False
        '
        'FindButton
        '
        Me.FindButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FindButton.AutoSize = True
        Me.FindButton.BackColor = System.Drawing.Color.LightGray
        Me.FindButton.CausesValidation = False
        Me.FindButton.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FindButton.ForeColor = System.Drawing.Color.Black
        Me.FindButton.Location = New System.Drawing.Point(150, 657)
        Me.FindButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.FindButton.Name = "FindButton"
        Me.FindButton.Size = New System.Drawing.Size(140, 64)
        Me.FindButton.TabIndex = 6
        Me.FindButton.Text = "F9 Print"
        Me.FindButton.UseVisualStyleBackColor = False
        '
        'HotkeyButton
        '
        Me.HotkeyButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.HotkeyButton.BackColor = System.Drawing.Color.Transparent
        Me.HotkeyButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.HotkeyButton.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HotkeyButton.ForeColor = System.Drawing.Color.Firebrick
        Me.HotkeyButton.Location = New System.Drawing.Point(196, 508)
        Me.HotkeyButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.HotkeyButton.Name = "HotkeyButton"
        Me.HotkeyButton.Size = New System.Drawing.Size(1, 1)
        Me.HotkeyButton.TabIndex = 1
        Me.HotkeyButton.UseVisualStyleBackColor = False
        '
        'DeleteButton
        '
        Me.DeleteButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DeleteButton.AutoSize = True
        Me.DeleteButton.BackColor = System.Drawing.Color.LightGray
        Me.DeleteButton.CausesValidation = False
        Me.DeleteButton.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DeleteButton.ForeColor = System.Drawing.Color.Black
        Me.DeleteButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.DeleteButton.Location = New System.Drawing.Point(6, 656)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.DeleteButton.Name = "DeleteButton"
        Me.DeleteButton.Size = New System.Drawing.Size(140, 65)
        Me.DeleteButton.TabIndex = 5
        Me.DeleteButton.Text = "F8 Delete"
        Me.DeleteButton.UseVisualStyleBackColor = False
        '
        'CancelButton
        '
        Me.CancelButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelButton.BackColor = System.Drawing.Color.LightGray
        Me.CancelButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.CancelButton.CausesValidation = False
        Me.CancelButton.Enabled = False
        Me.CancelButton.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CancelButton.ForeColor = System.Drawing.Color.Black
        Me.CancelButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CancelButton.Location = New System.Drawing.Point(867, 656)
        Me.CancelButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.CancelButton.Name = "CancelButton"
        Me.CancelButton.Size = New System.Drawing.Size(140, 65)
        Me.CancelButton.TabIndex = 4
        Me.CancelButton.Text = "Esc Exit"
        Me.CancelButton.UseVisualStyleBackColor = False
        Me.CancelButton.Visible = False
        '
        'HintLabel
        '
        Me.HintLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.HintLabel.AutoSize = True
        Me.HintLabel.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HintLabel.Location = New System.Drawing.Point(296, 691)
        Me.HintLabel.Name = "HintLabel"
        Me.HintLabel.Size = New System.Drawing.Size(194, 24)
        Me.HintLabel.TabIndex = 272
        Me.HintLabel.Text = "Filter Record With Title"
        '
        'SearchBox
        '
        Me.SearchBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SearchBox.BackColor = System.Drawing.Color.Snow
        Me.SearchBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SearchBox.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SearchBox.Location = New System.Drawing.Point(496, 689)
        Me.SearchBox.Name = "SearchBox"
        Me.SearchBox.Size = New System.Drawing.Size(222, 29)
        Me.SearchBox.TabIndex = 271
        '
        'CodeColumn
        '
        Me.CodeColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.CodeColumn.DataPropertyName = "row_guid"
        Me.CodeColumn.HeaderText = "Code"
        Me.CodeColumn.MinimumWidth = 160
        Me.CodeColumn.Name = "row_guid"
        Me.CodeColumn.ReadOnly = True
        Me.CodeColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.CodeColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.CodeColumn.Width = 160
        '
        'NameColumn
        '
        Me.NameColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.NameColumn.DataPropertyName = "gsttitle"
        Me.NameColumn.HeaderText = "Title"
        Me.NameColumn.MinimumWidth = 320
        Me.NameColumn.Name = "gsttitle"
        Me.NameColumn.ReadOnly = True
        Me.NameColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.NameColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'PriceColumn
        '
        Me.PriceColumn.DataPropertyName = "gstper"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Format = "0.00"
        DataGridViewCellStyle4.NullValue = "0.00"
        Me.PriceColumn.DefaultCellStyle = DataGridViewCellStyle4
        Me.PriceColumn.HeaderText = "Tax%"
        Me.PriceColumn.MinimumWidth = 90
        Me.PriceColumn.Name = "gstper"
        Me.PriceColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.PriceColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.PriceColumn.Width = 90
        '
        'StockColumn
        '
        Me.StockColumn.DataPropertyName = "totamount"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "0.00"
        DataGridViewCellStyle5.NullValue = "0.00"
        Me.StockColumn.DefaultCellStyle = DataGridViewCellStyle5
        Me.StockColumn.HeaderText = "Amount"
        Me.StockColumn.MinimumWidth = 90
        Me.StockColumn.Name = "totamount"
        Me.StockColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.StockColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.StockColumn.Width = 90
        '
        'TotalColumn
        '
        Me.TotalColumn.DataPropertyName = "recstatus"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Format = "0.00"
        DataGridViewCellStyle6.NullValue = Nothing
        Me.TotalColumn.DefaultCellStyle = DataGridViewCellStyle6
        Me.TotalColumn.HeaderText = "Rec Status"
        Me.TotalColumn.MinimumWidth = 90
        Me.TotalColumn.Name = "recstatus"
        Me.TotalColumn.ReadOnly = True
        Me.TotalColumn.Width = 90
        '
        'StockListForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Lavender
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ClientSize = New System.Drawing.Size(1013, 724)
        Me.ControlBox = False
        Me.Controls.Add(Me.HintLabel)
        Me.Controls.Add(Me.SearchBox)
        Me.Controls.Add(Me.HotkeyButton)
        Me.Controls.Add(Me.DeleteButton)
        Me.Controls.Add(Me.FindButton)
        Me.Controls.Add(Me.DateLabel)
        Me.Controls.Add(Me.HeaderPanel)
        Me.Controls.Add(Me.ItemsGrid)
        Me.Controls.Add(Me.ExitButton)
        Me.Controls.Add(Me.CancelButton)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "StockListForm"
        Me.Text = "Tax Setup"
        Me.TopMost = True
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ItemsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.HeaderPanel.ResumeLayout(False)
        Me.HeaderPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ItemsGrid As DataGridView
    Friend WithEvents HeaderPanel As Panel
    Friend WithEvents TitleLabel As Label
    Friend WithEvents DateLabel As Label
    Friend WithEvents ClockTimer As Timer
    Friend WithEvents ExitButton As Button
    Friend WithEvents FindButton As Button
    Friend WithEvents HotkeyButton As Button
    Friend WithEvents DeleteButton As Button
    Friend WithEvents CancelButton As Button
    Friend WithEvents HintLabel As Label
    Friend WithEvents SearchBox As TextBox
    Friend WithEvents CodeColumn As DataGridViewTextBoxColumn
    Friend WithEvents NameColumn As DataGridViewTextBoxColumn
    Friend WithEvents PriceColumn As DataGridViewTextBoxColumn
    Friend WithEvents StockColumn As DataGridViewTextBoxColumn
    Friend WithEvents TotalColumn As DataGridViewTextBoxColumn
End Class
