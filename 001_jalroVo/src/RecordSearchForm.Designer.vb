<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial NotInheritable Class RecordSearchForm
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
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SelectButton = New System.Windows.Forms.Button()
        Me.ResultsGrid = New System.Windows.Forms.DataGridView()
        Me.PreviousButton = New System.Windows.Forms.Button()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.SearchBox = New System.Windows.Forms.TextBox()
        Me.ClearButton = New System.Windows.Forms.Button()
        Me.SearchLabel = New System.Windows.Forms.Label()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.AddButton = New System.Windows.Forms.Button()
        Me.IdColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CodeColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StatusColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescriptionColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RowKeyColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.ResultsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.BackColor = System.Drawing.Color.AliceBlue
        Me.CloseButton.CausesValidation = False
        Me.CloseButton.Font = New System.Drawing.Font("Ubuntu Condensed", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CloseButton.ForeColor = System.Drawing.Color.Firebrick
        Me.CloseButton.Location = New System.Drawing.Point(836, 638)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(155, 82)
        Me.CloseButton.TabIndex = 3
        Me.CloseButton.Text = "Cancel && Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'SelectButton
        '
        Me.SelectButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SelectButton.BackColor = System.Drawing.Color.AliceBlue
        Me.SelectButton.Enabled = False
        Me.SelectButton.Font = New System.Drawing.Font("Ubuntu Condensed", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelectButton.ForeColor = System.Drawing.Color.Firebrick
        Me.SelectButton.Location = New System.Drawing.Point(670, 638)
        Me.SelectButton.Name = "SelectButton"
        Me.SelectButton.Size = New System.Drawing.Size(160, 83)
        Me.SelectButton.TabIndex = 2
        Me.SelectButton.Text = "Select"
        Me.SelectButton.UseVisualStyleBackColor = False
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
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Ubuntu Condensed", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ResultsGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.ResultsGrid.ColumnHeadersHeight = 40
        Me.ResultsGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.ResultsGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IdColumn, Me.NameColumn, Me.CodeColumn, Me.StatusColumn, Me.DescriptionColumn, Me.RowKeyColumn})
        Me.ResultsGrid.EnableHeadersVisualStyles = False
        Me.ResultsGrid.Location = New System.Drawing.Point(9, 50)
        Me.ResultsGrid.MultiSelect = False
        Me.ResultsGrid.Name = "ResultsGrid"
        Me.ResultsGrid.ReadOnly = True
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Ubuntu Condensed", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ResultsGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.ResultsGrid.RowHeadersVisible = False
        Me.ResultsGrid.RowHeadersWidth = 10
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.SteelBlue
        Me.ResultsGrid.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.ResultsGrid.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Ubuntu Condensed", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ResultsGrid.RowTemplate.Height = 50
        Me.ResultsGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ResultsGrid.Size = New System.Drawing.Size(982, 530)
        Me.ResultsGrid.StandardTab = True
        Me.ResultsGrid.TabIndex = 1
        '
        'PreviousButton
        '
        Me.PreviousButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.PreviousButton.BackColor = System.Drawing.Color.Thistle
        Me.PreviousButton.Font = New System.Drawing.Font("Ubuntu Condensed", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PreviousButton.ForeColor = System.Drawing.Color.Black
        Me.PreviousButton.Location = New System.Drawing.Point(333, 638)
        Me.PreviousButton.Name = "PreviousButton"
        Me.PreviousButton.Size = New System.Drawing.Size(165, 83)
        Me.PreviousButton.TabIndex = 4
        Me.PreviousButton.Text = "Seek Up"
        Me.PreviousButton.UseVisualStyleBackColor = False
        '
        'NextButton
        '
        Me.NextButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.NextButton.BackColor = System.Drawing.Color.Thistle
        Me.NextButton.Font = New System.Drawing.Font("Ubuntu Condensed", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NextButton.ForeColor = System.Drawing.Color.Black
        Me.NextButton.Location = New System.Drawing.Point(504, 638)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(160, 83)
        Me.NextButton.TabIndex = 5
        Me.NextButton.Text = "Seek Down"
        Me.NextButton.UseVisualStyleBackColor = False
        '
        'SearchBox
        '
        Me.SearchBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SearchBox.BackColor = System.Drawing.Color.White
        Me.SearchBox.Font = New System.Drawing.Font("Ubuntu Condensed", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SearchBox.ForeColor = System.Drawing.Color.IndianRed
        Me.SearchBox.Location = New System.Drawing.Point(238, 587)
        Me.SearchBox.Margin = New System.Windows.Forms.Padding(4)
        Me.SearchBox.Name = "SearchBox"
        Me.SearchBox.Size = New System.Drawing.Size(753, 44)
        Me.SearchBox.TabIndex = 0
        '
        'ClearButton
        '
        Me.ClearButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ClearButton.BackColor = System.Drawing.Color.Thistle
        Me.ClearButton.Font = New System.Drawing.Font("Ubuntu Condensed", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClearButton.ForeColor = System.Drawing.Color.Black
        Me.ClearButton.Location = New System.Drawing.Point(167, 638)
        Me.ClearButton.Name = "ClearButton"
        Me.ClearButton.Size = New System.Drawing.Size(160, 83)
        Me.ClearButton.TabIndex = 7
        Me.ClearButton.Text = "Clear Search"
        Me.ClearButton.UseVisualStyleBackColor = False
        '
        'SearchLabel
        '
        Me.SearchLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SearchLabel.AutoSize = True
        Me.SearchLabel.BackColor = System.Drawing.Color.Gainsboro
        Me.SearchLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.SearchLabel.Font = New System.Drawing.Font("Segoe UI", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SearchLabel.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.SearchLabel.Location = New System.Drawing.Point(11, 593)
        Me.SearchLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.SearchLabel.Name = "SearchLabel"
        Me.SearchLabel.Size = New System.Drawing.Size(221, 33)
        Me.SearchLabel.TabIndex = 53
        Me.SearchLabel.Text = "Search Criteria:"
        Me.SearchLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TitleLabel
        '
        Me.TitleLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TitleLabel.BackColor = System.Drawing.Color.Transparent
        Me.TitleLabel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.TitleLabel.Font = New System.Drawing.Font("Ubuntu", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLabel.ForeColor = System.Drawing.Color.SteelBlue
        Me.TitleLabel.Location = New System.Drawing.Point(0, 0)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(989, 47)
        Me.TitleLabel.TabIndex = 251
        Me.TitleLabel.Text = "Maintenance Forms: Search"
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AddButton
        '
        Me.AddButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.AddButton.BackColor = System.Drawing.Color.LightSteelBlue
        Me.AddButton.Enabled = False
        Me.AddButton.Font = New System.Drawing.Font("Ubuntu Condensed", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AddButton.ForeColor = System.Drawing.Color.Firebrick
        Me.AddButton.Location = New System.Drawing.Point(3, 638)
        Me.AddButton.Name = "AddButton"
        Me.AddButton.Size = New System.Drawing.Size(158, 83)
        Me.AddButton.TabIndex = 252
        Me.AddButton.Text = "Customers Screen Options"
        Me.AddButton.UseVisualStyleBackColor = False
        Me.AddButton.Visible = False
        '
        'IdColumn
        '
        Me.IdColumn.DataPropertyName = "cust_id"
        Me.IdColumn.HeaderText = "Accno"
        Me.IdColumn.MinimumWidth = 130
        Me.IdColumn.Name = "IdColumn"
        Me.IdColumn.ReadOnly = True
        Me.IdColumn.Visible = False
        '
        'NameColumn
        '
        Me.NameColumn.DataPropertyName = "cust_company"
        Me.NameColumn.HeaderText = "Name"
        Me.NameColumn.MinimumWidth = 350
        Me.NameColumn.Name = "NameColumn"
        Me.NameColumn.ReadOnly = True
        '
        'CodeColumn
        '
        Me.CodeColumn.DataPropertyName = "cust_iwellmchipno"
        Me.CodeColumn.HeaderText = "Card"
        Me.CodeColumn.MinimumWidth = 140
        Me.CodeColumn.Name = "CodeColumn"
        Me.CodeColumn.ReadOnly = True
        '
        'StatusColumn
        '
        Me.StatusColumn.DataPropertyName = "cust_cardpoints"
        Me.StatusColumn.HeaderText = "Points"
        Me.StatusColumn.MinimumWidth = 140
        Me.StatusColumn.Name = "StatusColumn"
        Me.StatusColumn.ReadOnly = True
        '
        'DescriptionColumn
        '
        Me.DescriptionColumn.DataPropertyName = "cust_phone"
        Me.DescriptionColumn.HeaderText = "Telephone No."
        Me.DescriptionColumn.MinimumWidth = 320
        Me.DescriptionColumn.Name = "cust_phone"
        Me.DescriptionColumn.ReadOnly = True
        '
        'RowKeyColumn
        '
        Me.RowKeyColumn.DataPropertyName = "pri_id"
        Me.RowKeyColumn.HeaderText = "Address"
        Me.RowKeyColumn.Name = "RowKeyColumn"
        Me.RowKeyColumn.ReadOnly = True
        Me.RowKeyColumn.Visible = False
        '
        'RecordSearchForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(995, 723)
        Me.ControlBox = False
        Me.Controls.Add(Me.AddButton)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.SearchLabel)
        Me.Controls.Add(Me.ClearButton)
        Me.Controls.Add(Me.SearchBox)
        Me.Controls.Add(Me.PreviousButton)
        Me.Controls.Add(Me.NextButton)
        Me.Controls.Add(Me.SelectButton)
        Me.Controls.Add(Me.ResultsGrid)
        Me.Controls.Add(Me.CloseButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RecordSearchForm"
        Me.ShowInTaskbar = False
        Me.Text = "norraTec FoodCourt: Search Customer"
        Me.TopMost = True
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ResultsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents CloseButton As Button
    Friend WithEvents SelectButton As Button
    Friend WithEvents ResultsGrid As DataGridView
    Friend WithEvents PreviousButton As Button
    Friend WithEvents NextButton As Button
    Friend WithEvents SearchBox As TextBox
    Friend WithEvents ClearButton As Button
    Friend WithEvents SearchLabel As Label
    Friend WithEvents TitleLabel As Label
    Friend WithEvents AddButton As Button
    Friend WithEvents IdColumn As DataGridViewTextBoxColumn
    Friend WithEvents NameColumn As DataGridViewTextBoxColumn
    Friend WithEvents CodeColumn As DataGridViewTextBoxColumn
    Friend WithEvents StatusColumn As DataGridViewTextBoxColumn
    Friend WithEvents DescriptionColumn As DataGridViewTextBoxColumn
    Friend WithEvents RowKeyColumn As DataGridViewTextBoxColumn
End Class
