<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class RecordPickerForm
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle3 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle6 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle5 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle7 = New System.Windows.Forms.DataGridViewCellStyle
        Me.CloseButton = New System.Windows.Forms.Button
        Me.ResultsGrid = New System.Windows.Forms.DataGridView
        Me.GridUpButton = New System.Windows.Forms.Button
        Me.GridDownButton = New System.Windows.Forms.Button
        Me.SearchBox = New System.Windows.Forms.TextBox
        Me.ClearSearchButton = New System.Windows.Forms.Button
        Me.StatusLabel = New System.Windows.Forms.Label
        Me.TitleLabel = New System.Windows.Forms.Label
        Me.SelectButton = New System.Windows.Forms.Button
        Me.ConfirmButton = New System.Windows.Forms.Button
        Me.SelectColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DateColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CodeColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AmountColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TotalColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PriceColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DescriptionColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.IdColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.KeyColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        CType(Me.ResultsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.BackColor = System.Drawing.Color.AliceBlue
        Me.CloseButton.CausesValidation = False
        Me.CloseButton.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CloseButton.ForeColor = System.Drawing.Color.Firebrick
        Me.CloseButton.Location = New System.Drawing.Point(836, 660)
        Me.CloseButton.Name = "btcancel"
        Me.CloseButton.Size = New System.Drawing.Size(155, 60)
        Me.CloseButton.TabIndex = 5
        Me.CloseButton.Text = "*Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'ResultsGrid
        '
        Me.ResultsGrid.AllowUserToAddRows = False
        Me.ResultsGrid.AllowUserToDeleteRows = False
        Me.ResultsGrid.AllowUserToOrderColumns = True
        Me.ResultsGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResultsGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.ResultsGrid.BackgroundColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ResultsGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.ResultsGrid.ColumnHeadersHeight = 40
        Me.ResultsGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.ResultsGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SelectColumn, Me.DateColumn, Me.CodeColumn, Me.AmountColumn, Me.TotalColumn, Me.PriceColumn, Me.DescriptionColumn, Me.IdColumn, Me.KeyColumn})
        Me.ResultsGrid.EnableHeadersVisualStyles = False
        Me.ResultsGrid.Location = New System.Drawing.Point(9, 50)
        Me.ResultsGrid.MultiSelect = False
        Me.ResultsGrid.Name = "mygrid"
        Me.ResultsGrid.ReadOnly = True
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ResultsGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.ResultsGrid.RowHeadersVisible = False
        Me.ResultsGrid.RowHeadersWidth = 10
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.SteelBlue
        Me.ResultsGrid.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.ResultsGrid.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ResultsGrid.RowTemplate.Height = 50
        Me.ResultsGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ResultsGrid.Size = New System.Drawing.Size(982, 553)
        Me.ResultsGrid.StandardTab = True
        Me.ResultsGrid.TabIndex = 1
        '
        'GridUpButton
        '
        Me.GridUpButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.GridUpButton.BackColor = System.Drawing.Color.Thistle
        Me.GridUpButton.Enabled = False
        Me.GridUpButton.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridUpButton.ForeColor = System.Drawing.Color.Black
        Me.GridUpButton.Location = New System.Drawing.Point(333, 661)
        Me.GridUpButton.Name = "btbclr"
        Me.GridUpButton.Size = New System.Drawing.Size(165, 60)
        Me.GridUpButton.TabIndex = 6
        Me.GridUpButton.Text = "*Clear"
        Me.GridUpButton.UseVisualStyleBackColor = False
        '
        'GridDownButton
        '
        Me.GridDownButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.GridDownButton.BackColor = System.Drawing.Color.Thistle
        Me.GridDownButton.Enabled = False
        Me.GridDownButton.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridDownButton.ForeColor = System.Drawing.Color.Black
        Me.GridDownButton.Location = New System.Drawing.Point(504, 661)
        Me.GridDownButton.Name = "btbres"
        Me.GridDownButton.Size = New System.Drawing.Size(160, 60)
        Me.GridDownButton.TabIndex = 7
        Me.GridDownButton.Text = "*Reset"
        Me.GridDownButton.UseVisualStyleBackColor = False
        '
        'SearchBox
        '
        Me.SearchBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SearchBox.BackColor = System.Drawing.Color.White
        Me.SearchBox.Font = New System.Drawing.Font("Calibri", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SearchBox.ForeColor = System.Drawing.Color.IndianRed
        Me.SearchBox.Location = New System.Drawing.Point(238, 610)
        Me.SearchBox.Margin = New System.Windows.Forms.Padding(4)
        Me.SearchBox.Name = "TextBox1"
        Me.SearchBox.Size = New System.Drawing.Size(753, 44)
        Me.SearchBox.TabIndex = 0
        '
        'ClearSearchButton
        '
        Me.ClearSearchButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ClearSearchButton.BackColor = System.Drawing.Color.Thistle
        Me.ClearSearchButton.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClearSearchButton.ForeColor = System.Drawing.Color.Black
        Me.ClearSearchButton.Location = New System.Drawing.Point(167, 661)
        Me.ClearSearchButton.Name = "btbsrch"
        Me.ClearSearchButton.Size = New System.Drawing.Size(160, 60)
        Me.ClearSearchButton.TabIndex = 9
        Me.ClearSearchButton.Text = "*Search"
        Me.ClearSearchButton.UseVisualStyleBackColor = False
        '
        'StatusLabel
        '
        Me.StatusLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StatusLabel.AutoSize = True
        Me.StatusLabel.BackColor = System.Drawing.Color.Gainsboro
        Me.StatusLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.StatusLabel.Font = New System.Drawing.Font("Calibri", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusLabel.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.StatusLabel.Location = New System.Drawing.Point(11, 616)
        Me.StatusLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.StatusLabel.Name = "lblsrch"
        Me.StatusLabel.Size = New System.Drawing.Size(221, 33)
        Me.StatusLabel.TabIndex = 53
        Me.StatusLabel.Text = "*Search"
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TitleLabel
        '
        Me.TitleLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TitleLabel.BackColor = System.Drawing.Color.Transparent
        Me.TitleLabel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.TitleLabel.Font = New System.Drawing.Font("Calibri", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLabel.ForeColor = System.Drawing.Color.SteelBlue
        Me.TitleLabel.Location = New System.Drawing.Point(0, 0)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.TitleLabel.Name = "msg1"
        Me.TitleLabel.Size = New System.Drawing.Size(989, 47)
        Me.TitleLabel.TabIndex = 251
        Me.TitleLabel.Text = "Remember to define CONFIRM with ICONS and BARS OR you'll not be able to add Item" & _
            "s to the Sale"
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SelectButton
        '
        Me.SelectButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SelectButton.BackColor = System.Drawing.Color.AliceBlue
        Me.SelectButton.Enabled = False
        Me.SelectButton.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelectButton.ForeColor = System.Drawing.Color.Firebrick
        Me.SelectButton.Location = New System.Drawing.Point(670, 661)
        Me.SelectButton.Name = "btrx"
        Me.SelectButton.Size = New System.Drawing.Size(160, 60)
        Me.SelectButton.TabIndex = 252
        Me.SelectButton.Text = "*Get"
        Me.SelectButton.UseVisualStyleBackColor = False
        '
        'ConfirmButton
        '
        Me.ConfirmButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ConfirmButton.BackColor = System.Drawing.Color.Thistle
        Me.ConfirmButton.Font = New System.Drawing.Font("Calibri", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ConfirmButton.ForeColor = System.Drawing.Color.Black
        Me.ConfirmButton.Location = New System.Drawing.Point(1, 660)
        Me.ConfirmButton.Name = "btdl"
        Me.ConfirmButton.Size = New System.Drawing.Size(160, 60)
        Me.ConfirmButton.TabIndex = 8
        Me.ConfirmButton.Text = "*Confirm"
        Me.ConfirmButton.UseVisualStyleBackColor = False
        '
        'SelectColumn
        '
        Me.SelectColumn.HeaderText = "ITEM ID"
        Me.SelectColumn.MinimumWidth = 80
        Me.SelectColumn.Name = "sel"
        Me.SelectColumn.ReadOnly = True
        '
        'DateColumn
        '
        Me.DateColumn.DataPropertyName = "sel"
        DataGridViewCellStyle3.Format = "N0"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.DateColumn.DefaultCellStyle = DataGridViewCellStyle3
        Me.DateColumn.HeaderText = "SELECT"
        Me.DateColumn.MinimumWidth = 120
        Me.DateColumn.Name = "sel"
        Me.DateColumn.ReadOnly = True
        '
        'CodeColumn
        '
        Me.CodeColumn.DataPropertyName = "dtitmName"
        Me.CodeColumn.HeaderText = "ITEM NAME"
        Me.CodeColumn.MinimumWidth = 150
        Me.CodeColumn.Name = "dtitmName"
        Me.CodeColumn.ReadOnly = True
        '
        'AmountColumn
        '
        Me.AmountColumn.DataPropertyName = "dtUoM"
        DataGridViewCellStyle6.Format = "N0"
        DataGridViewCellStyle6.NullValue = Nothing
        Me.AmountColumn.DefaultCellStyle = DataGridViewCellStyle6
        Me.AmountColumn.HeaderText = "IN STOCK"
        Me.AmountColumn.MinimumWidth = 100
        Me.AmountColumn.Name = "dtUoM"
        Me.AmountColumn.ReadOnly = True
        '
        'TotalColumn
        '
        Me.TotalColumn.DataPropertyName = "dtCurGen"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.TotalColumn.DefaultCellStyle = DataGridViewCellStyle5
        Me.TotalColumn.HeaderText = "TOTAL LAB"
        Me.TotalColumn.MinimumWidth = 100
        Me.TotalColumn.Name = "dtCurGen"
        Me.TotalColumn.ReadOnly = True
        '
        'PriceColumn
        '
        Me.PriceColumn.DataPropertyName = "dtUnPx"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Format = "N0"
        DataGridViewCellStyle7.NullValue = Nothing
        Me.PriceColumn.DefaultCellStyle = DataGridViewCellStyle7
        Me.PriceColumn.HeaderText = "UNIT PRICE"
        Me.PriceColumn.MinimumWidth = 110
        Me.PriceColumn.Name = "unpx"
        Me.PriceColumn.ReadOnly = True
        '
        'DescriptionColumn
        '
        Me.DescriptionColumn.DataPropertyName = "dtDateUpdated"
        Me.DescriptionColumn.HeaderText = "DATE UPDATED"
        Me.DescriptionColumn.MinimumWidth = 130
        Me.DescriptionColumn.Name = "dtDateUpdated"
        Me.DescriptionColumn.ReadOnly = True
        '
        'IdColumn
        '
        Me.IdColumn.DataPropertyName = "dtdtUpdatedTick"
        Me.IdColumn.HeaderText = "dtdtUpdatedTick"
        Me.IdColumn.Name = "dtdtUpdatedTick"
        Me.IdColumn.ReadOnly = True
        Me.IdColumn.Visible = False
        '
        'KeyColumn
        '
        Me.KeyColumn.DataPropertyName = "dtCUID"
        Me.KeyColumn.HeaderText = "FSN"
        Me.KeyColumn.Name = "ixcat"
        Me.KeyColumn.ReadOnly = True
        Me.KeyColumn.Visible = False
        '
        'RecordPickerForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(995, 723)
        Me.ControlBox = False
        Me.Controls.Add(Me.SelectButton)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.ClearSearchButton)
        Me.Controls.Add(Me.SearchBox)
        Me.Controls.Add(Me.GridUpButton)
        Me.Controls.Add(Me.GridDownButton)
        Me.Controls.Add(Me.ConfirmButton)
        Me.Controls.Add(Me.ResultsGrid)
        Me.Controls.Add(Me.CloseButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RecordPickerForm"
        Me.ShowInTaskbar = False
        Me.Text = "*Items Look Up"
        Me.TopMost = True
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ResultsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents ResultsGrid As System.Windows.Forms.DataGridView
    Friend WithEvents GridUpButton As System.Windows.Forms.Button
    Friend WithEvents GridDownButton As System.Windows.Forms.Button
    Friend WithEvents SearchBox As System.Windows.Forms.TextBox
    Friend WithEvents ClearSearchButton As System.Windows.Forms.Button
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents SelectButton As System.Windows.Forms.Button
    Friend WithEvents ConfirmButton As System.Windows.Forms.Button
    Friend WithEvents SelectColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DateColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CodeColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AmountColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotalColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PriceColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DescriptionColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IdColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KeyColumn As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
