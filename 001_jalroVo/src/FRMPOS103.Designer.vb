<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRMPOS103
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
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.grdStock = New System.Windows.Forms.DataGridView()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SELL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DNAME = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ONHAND = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DESCR2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnPrevious = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.btnSearchText = New System.Windows.Forms.Button()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.btnSearchDescr1 = New System.Windows.Forms.Button()
        Me.btnSearchStkCode = New System.Windows.Forms.Button()
        CType(Me.grdStock, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.Color.Crimson
        Me.btnClose.CausesValidation = False
        Me.btnClose.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.Black
        Me.btnClose.Location = New System.Drawing.Point(866, 629)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(125, 91)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "Close" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(ESC)"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnSelect
        '
        Me.btnSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelect.BackColor = System.Drawing.Color.SpringGreen
        Me.btnSelect.Enabled = False
        Me.btnSelect.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelect.ForeColor = System.Drawing.Color.Black
        Me.btnSelect.Location = New System.Drawing.Point(735, 630)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(125, 91)
        Me.btnSelect.TabIndex = 2
        Me.btnSelect.Text = "Select Item" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(F11)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.btnSelect.UseVisualStyleBackColor = False
        '
        'grdStock
        '
        Me.grdStock.AllowUserToAddRows = False
        Me.grdStock.AllowUserToDeleteRows = False
        Me.grdStock.AllowUserToOrderColumns = True
        Me.grdStock.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdStock.BackgroundColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdStock.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdStock.ColumnHeadersHeight = 40
        Me.grdStock.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdStock.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column2, Me.Column3, Me.SELL, Me.DNAME, Me.ONHAND, Me.DESCR2, Me.Column4})
        Me.grdStock.EnableHeadersVisualStyles = False
        Me.grdStock.Location = New System.Drawing.Point(9, 50)
        Me.grdStock.MultiSelect = False
        Me.grdStock.Name = "grdStock"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdStock.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.grdStock.RowHeadersVisible = False
        Me.grdStock.RowHeadersWidth = 10
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.SteelBlue
        Me.grdStock.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.grdStock.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdStock.RowTemplate.Height = 50
        Me.grdStock.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdStock.Size = New System.Drawing.Size(982, 521)
        Me.grdStock.StandardTab = True
        Me.grdStock.TabIndex = 1
        '
        'Column2
        '
        Me.Column2.DataPropertyName = "STCODE"
        Me.Column2.HeaderText = "Stock Code"
        Me.Column2.MinimumWidth = 170
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Width = 170
        '
        'Column3
        '
        Me.Column3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Column3.DataPropertyName = "DESCR1"
        Me.Column3.HeaderText = "Stock Description 1"
        Me.Column3.MinimumWidth = 360
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        '
        'SELL
        '
        Me.SELL.DataPropertyName = "SELL"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Format = "N2"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.SELL.DefaultCellStyle = DataGridViewCellStyle4
        Me.SELL.HeaderText = "Selling Incl."
        Me.SELL.MinimumWidth = 135
        Me.SELL.Name = "SELL"
        Me.SELL.ReadOnly = True
        Me.SELL.Width = 135
        '
        'DNAME
        '
        Me.DNAME.DataPropertyName = "DNAME"
        Me.DNAME.HeaderText = "Department"
        Me.DNAME.MinimumWidth = 155
        Me.DNAME.Name = "DNAME"
        Me.DNAME.ReadOnly = True
        Me.DNAME.Width = 155
        '
        'ONHAND
        '
        Me.ONHAND.DataPropertyName = "ONHAND"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "N2"
        DataGridViewCellStyle5.NullValue = Nothing
        Me.ONHAND.DefaultCellStyle = DataGridViewCellStyle5
        Me.ONHAND.HeaderText = "Onhand"
        Me.ONHAND.MinimumWidth = 110
        Me.ONHAND.Name = "ONHAND"
        Me.ONHAND.ReadOnly = True
        Me.ONHAND.Width = 110
        '
        'DESCR2
        '
        Me.DESCR2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DESCR2.DataPropertyName = "DESCR2"
        Me.DESCR2.HeaderText = "Stock Description 2"
        Me.DESCR2.MinimumWidth = 380
        Me.DESCR2.Name = "DESCR2"
        Me.DESCR2.ReadOnly = True
        '
        'Column4
        '
        Me.Column4.DataPropertyName = "FLGIND"
        Me.Column4.HeaderText = "FLAGIND"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        Me.Column4.Visible = False
        '
        'btnPrevious
        '
        Me.btnPrevious.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnPrevious.BackColor = System.Drawing.Color.Thistle
        Me.btnPrevious.Enabled = False
        Me.btnPrevious.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrevious.ForeColor = System.Drawing.Color.Black
        Me.btnPrevious.Location = New System.Drawing.Point(473, 630)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(125, 91)
        Me.btnPrevious.TabIndex = 4
        Me.btnPrevious.Text = "Prev. Line" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(UP)"
        Me.btnPrevious.UseVisualStyleBackColor = False
        '
        'btnNext
        '
        Me.btnNext.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnNext.BackColor = System.Drawing.Color.Thistle
        Me.btnNext.Enabled = False
        Me.btnNext.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNext.ForeColor = System.Drawing.Color.Black
        Me.btnNext.Location = New System.Drawing.Point(604, 630)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(125, 91)
        Me.btnNext.TabIndex = 5
        Me.btnNext.Text = "Next Line" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(DOWN)"
        Me.btnNext.UseVisualStyleBackColor = False
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.BackColor = System.Drawing.Color.White
        Me.txtSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearch.ForeColor = System.Drawing.Color.IndianRed
        Me.txtSearch.Location = New System.Drawing.Point(165, 578)
        Me.txtSearch.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(824, 44)
        Me.txtSearch.TabIndex = 0
        '
        'btnSearchText
        '
        Me.btnSearchText.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSearchText.BackColor = System.Drawing.Color.Thistle
        Me.btnSearchText.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSearchText.ForeColor = System.Drawing.Color.Black
        Me.btnSearchText.Location = New System.Drawing.Point(337, 629)
        Me.btnSearchText.Name = "btnSearchText"
        Me.btnSearchText.Size = New System.Drawing.Size(130, 91)
        Me.btnSearchText.TabIndex = 6
        Me.btnSearchText.Text = "Search All " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(F9)"
        Me.btnSearchText.UseVisualStyleBackColor = False
        '
        'lblSearch
        '
        Me.lblSearch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSearch.AutoSize = True
        Me.lblSearch.BackColor = System.Drawing.Color.Gainsboro
        Me.lblSearch.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSearch.Font = New System.Drawing.Font("Calibri", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSearch.Location = New System.Drawing.Point(3, 584)
        Me.lblSearch.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.Size = New System.Drawing.Size(155, 33)
        Me.lblSearch.TabIndex = 53
        Me.lblSearch.Text = "Text Search :"
        Me.lblSearch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHeader
        '
        Me.lblHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblHeader.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblHeader.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.ForeColor = System.Drawing.Color.SteelBlue
        Me.lblHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblHeader.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(989, 47)
        Me.lblHeader.TabIndex = 250
        Me.lblHeader.Text = "Stock Items Search"
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnSearchDescr1
        '
        Me.btnSearchDescr1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSearchDescr1.BackColor = System.Drawing.Color.Thistle
        Me.btnSearchDescr1.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSearchDescr1.ForeColor = System.Drawing.Color.Black
        Me.btnSearchDescr1.Location = New System.Drawing.Point(176, 630)
        Me.btnSearchDescr1.Name = "btnSearchDescr1"
        Me.btnSearchDescr1.Size = New System.Drawing.Size(155, 91)
        Me.btnSearchDescr1.TabIndex = 7
        Me.btnSearchDescr1.Text = "Descr. 1 Search" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(F8)"
        Me.btnSearchDescr1.UseVisualStyleBackColor = False
        '
        'btnSearchStkCode
        '
        Me.btnSearchStkCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSearchStkCode.BackColor = System.Drawing.Color.Thistle
        Me.btnSearchStkCode.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSearchStkCode.ForeColor = System.Drawing.Color.Black
        Me.btnSearchStkCode.Location = New System.Drawing.Point(5, 630)
        Me.btnSearchStkCode.Name = "btnSearchStkCode"
        Me.btnSearchStkCode.Size = New System.Drawing.Size(165, 90)
        Me.btnSearchStkCode.TabIndex = 8
        Me.btnSearchStkCode.Text = "Stk Code Search" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(F7)"
        Me.btnSearchStkCode.UseVisualStyleBackColor = False
        '
        'FRMPOS103
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(995, 723)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnSearchStkCode)
        Me.Controls.Add(Me.btnSearchDescr1)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.lblSearch)
        Me.Controls.Add(Me.btnSearchText)
        Me.Controls.Add(Me.txtSearch)
        Me.Controls.Add(Me.btnPrevious)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnSelect)
        Me.Controls.Add(Me.grdStock)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRMPOS103"
        Me.ShowInTaskbar = False
        Me.Text = "Galledex"
        Me.TopMost = True
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.grdStock, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnClose As Button
    Friend WithEvents btnSelect As Button
    Friend WithEvents grdStock As DataGridView
    Friend WithEvents btnPrevious As Button
    Friend WithEvents btnNext As Button
    Friend WithEvents txtSearch As TextBox
    Friend WithEvents btnSearchText As System.Windows.Forms.Button
    Friend WithEvents lblSearch As System.Windows.Forms.Label
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents btnSearchDescr1 As Button
    Friend WithEvents btnSearchStkCode As Button
    Friend WithEvents Column2 As DataGridViewTextBoxColumn
    Friend WithEvents Column3 As DataGridViewTextBoxColumn
    Friend WithEvents SELL As DataGridViewTextBoxColumn
    Friend WithEvents DNAME As DataGridViewTextBoxColumn
    Friend WithEvents ONHAND As DataGridViewTextBoxColumn
    Friend WithEvents DESCR2 As DataGridViewTextBoxColumn
    Friend WithEvents Column4 As DataGridViewTextBoxColumn
End Class
