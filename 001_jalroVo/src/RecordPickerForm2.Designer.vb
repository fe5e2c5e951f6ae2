<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class RecordPickerForm2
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
        Dim dataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim dataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim dataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim dataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim dataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim dataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.ResultGrid = New System.Windows.Forms.DataGridView
        Me.ExitButton = New System.Windows.Forms.Button
        Me.TitleLabel = New System.Windows.Forms.Label
        Me.CodeColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AmountColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.QuantityColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.IdColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ResultGrid
        '
        Me.ResultGrid.AllowUserToAddRows = False
        Me.ResultGrid.AllowUserToDeleteRows = False
        Me.ResultGrid.AllowUserToOrderColumns = True
        Me.ResultGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.ResultGrid.BackgroundColor = System.Drawing.Color.Gainsboro
        Me.ResultGrid.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        dataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        dataGridViewCellStyle3.BackColor = System.Drawing.Color.Thistle
        dataGridViewCellStyle3.Font = New System.Drawing.Font(CallerInspector.us(-599124830), 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        dataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        dataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        dataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        dataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ResultGrid.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle3
        Me.ResultGrid.ColumnHeadersHeight = 25
        Me.ResultGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.ResultGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CodeColumn, Me.NameColumn, Me.AmountColumn, Me.QuantityColumn, Me.IdColumn})
        Me.ResultGrid.EnableHeadersVisualStyles = False
        Me.ResultGrid.Location = New System.Drawing.Point(3, 28)
        Me.ResultGrid.MultiSelect = False
        Me.ResultGrid.Name = CallerInspector.us(-599054600)
        Me.ResultGrid.ReadOnly = True
        Me.ResultGrid.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        dataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        dataGridViewCellStyle4.Font = New System.Drawing.Font(CallerInspector.us(-599124830), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        dataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        dataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        dataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        dataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ResultGrid.RowHeadersDefaultCellStyle = dataGridViewCellStyle4
        Me.ResultGrid.RowHeadersVisible = False
        Me.ResultGrid.RowHeadersWidth = 10
        Me.ResultGrid.RowTemplate.DefaultCellStyle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ResultGrid.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font(CallerInspector.us(-599124830), 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ResultGrid.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.LightSteelBlue
        Me.ResultGrid.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Black
        Me.ResultGrid.RowTemplate.Height = 50
        Me.ResultGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ResultGrid.Size = New System.Drawing.Size(738, 321)
        Me.ResultGrid.StandardTab = True
        Me.ResultGrid.TabIndex = 2
        '
        'ExitButton
        '
        Me.ExitButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ExitButton.BackColor = System.Drawing.Color.LightGray
        Me.ExitButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ExitButton.Font = New System.Drawing.Font(CallerInspector.us(-599124830), 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExitButton.ForeColor = System.Drawing.Color.Black
        Me.ExitButton.Location = New System.Drawing.Point(601, 355)
        Me.ExitButton.Name = CallerInspector.us(-599125000)
        Me.ExitButton.Size = New System.Drawing.Size(140, 50)
        Me.ExitButton.TabIndex = 11
        Me.ExitButton.Text = CallerInspector.us(-599054612)
        Me.ExitButton.UseVisualStyleBackColor = False
        '
        'TitleLabel
        '
        Me.TitleLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TitleLabel.BackColor = System.Drawing.Color.Transparent
        Me.TitleLabel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.TitleLabel.Font = New System.Drawing.Font(CallerInspector.us(-599123934), 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLabel.ForeColor = System.Drawing.Color.SteelBlue
        Me.TitleLabel.Location = New System.Drawing.Point(0, 0)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.TitleLabel.Name = CallerInspector.us(-599072166)
        Me.TitleLabel.Size = New System.Drawing.Size(744, 25)
        Me.TitleLabel.TabIndex = 101
        Me.TitleLabel.Text = CallerInspector.us(-599054639)
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CodeColumn
        '
        Me.CodeColumn.DataPropertyName = CallerInspector.us(-599054669)
        dataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.CodeColumn.DefaultCellStyle = dataGridViewCellStyle5
        Me.CodeColumn.HeaderText = CallerInspector.us(-599054673)
        Me.CodeColumn.MinimumWidth = 160
        Me.CodeColumn.Name = CallerInspector.us(-599054669)
        Me.CodeColumn.ReadOnly = True
        '
        'NameColumn
        '
        Me.NameColumn.DataPropertyName = CallerInspector.us(-599120019)
        dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        dataGridViewCellStyle1.NullValue = Nothing
        Me.NameColumn.DefaultCellStyle = dataGridViewCellStyle1
        Me.NameColumn.HeaderText = CallerInspector.us(-599054701)
        Me.NameColumn.MinimumWidth = 200
        Me.NameColumn.Name = CallerInspector.us(-599120019)
        Me.NameColumn.ReadOnly = True
        '
        'AmountColumn
        '
        Me.AmountColumn.DataPropertyName = CallerInspector.us(-599070547)
        dataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        dataGridViewCellStyle2.Format = CallerInspector.us(-599054713)
        dataGridViewCellStyle2.NullValue = Nothing
        Me.AmountColumn.DefaultCellStyle = dataGridViewCellStyle2
        Me.AmountColumn.HeaderText = CallerInspector.us(-599054978)
        Me.AmountColumn.MinimumWidth = 130
        Me.AmountColumn.Name = CallerInspector.us(-599070547)
        Me.AmountColumn.ReadOnly = True
        '
        'QuantityColumn
        '
        Me.QuantityColumn.DataPropertyName = CallerInspector.us(-599055006)
        dataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        dataGridViewCellStyle6.Format = CallerInspector.us(-599032845)
        dataGridViewCellStyle6.NullValue = Nothing
        Me.QuantityColumn.DefaultCellStyle = dataGridViewCellStyle6
        Me.QuantityColumn.HeaderText = CallerInspector.us(-599055017)
        Me.QuantityColumn.MinimumWidth = 100
        Me.QuantityColumn.Name = CallerInspector.us(-599055006)
        Me.QuantityColumn.ReadOnly = True
        '
        'IdColumn
        '
        Me.IdColumn.DataPropertyName = CallerInspector.us(-599122159)
        Me.IdColumn.HeaderText = CallerInspector.us(-599077524)
        Me.IdColumn.Name = CallerInspector.us(-599122159)
        Me.IdColumn.ReadOnly = True
        Me.IdColumn.Visible = False
        '
        'RecordPickerForm2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Lavender
        Me.CancelButton = Me.ExitButton
        Me.ClientSize = New System.Drawing.Size(746, 411)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.ExitButton)
        Me.Controls.Add(Me.ResultGrid)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Name = CallerInspector.us(-599055047)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = CallerInspector.us(-599054639)
        Me.TopMost = True
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ResultGrid As System.Windows.Forms.DataGridView
    Friend WithEvents ExitButton As System.Windows.Forms.Button
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents CodeColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AmountColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QuantityColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IdColumn As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
