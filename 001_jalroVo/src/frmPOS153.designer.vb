<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRMPOS153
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.grdTrans = New System.Windows.Forms.DataGridView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblDateTime = New System.Windows.Forms.Label()
        Me.lblTrans = New System.Windows.Forms.Label()
        Me.tmrDate = New System.Windows.Forms.Timer(Me.components)
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnPrevious = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.LINE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CODE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DESCR1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LEFTOVER = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DAMAGED = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.COUNTED = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SHORTQTY = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ONHAND = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.COSTEXCL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.COSTINCL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SELLEXCL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SELLINCL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DESCR2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OBAL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IBT = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GRV = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GRN = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SOLD = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RET = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LASTSOLD = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.grdTrans, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdTrans
        '
        Me.grdTrans.AllowUserToAddRows = False
        Me.grdTrans.AllowUserToDeleteRows = False
        Me.grdTrans.AllowUserToResizeColumns = False
        Me.grdTrans.AllowUserToResizeRows = False
        Me.grdTrans.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdTrans.BackgroundColor = System.Drawing.Color.Gainsboro
        Me.grdTrans.CausesValidation = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Thistle
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdTrans.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdTrans.ColumnHeadersHeight = 50
        Me.grdTrans.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdTrans.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.LINE, Me.CODE, Me.DESCR1, Me.LEFTOVER, Me.DAMAGED, Me.COUNTED, Me.SHORTQTY, Me.ONHAND, Me.COSTEXCL, Me.COSTINCL, Me.SELLEXCL, Me.SELLINCL, Me.DESCR2, Me.OBAL, Me.IBT, Me.GRV, Me.GRN, Me.SOLD, Me.RET, Me.LASTSOLD})
        Me.grdTrans.EnableHeadersVisualStyles = False
        Me.grdTrans.Location = New System.Drawing.Point(6, 45)
        Me.grdTrans.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.grdTrans.MultiSelect = False
        Me.grdTrans.Name = "grdTrans"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdTrans.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.grdTrans.RowHeadersVisible = False
        Me.grdTrans.RowHeadersWidth = 10
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.Red
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Black
        Me.grdTrans.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.grdTrans.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AddHandler Me.grdTrans.RowsAdded, AddressOf OwnRowStyle
        Me.grdTrans.RowTemplate.Height = 40
        Me.grdTrans.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.grdTrans.Size = New System.Drawing.Size(1001, 605)
        Me.grdTrans.StandardTab = True
        Me.grdTrans.TabIndex = 14
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.lblDateTime)
        Me.Panel1.Location = New System.Drawing.Point(808, 7)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(199, 32)
        Me.Panel1.TabIndex = 20
        '
        'lblDateTime
        '
        Me.lblDateTime.AutoSize = True
        Me.lblDateTime.BackColor = System.Drawing.Color.Transparent
        Me.lblDateTime.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateTime.Location = New System.Drawing.Point(4, 7)
        Me.lblDateTime.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblDateTime.Name = "lblDateTime"
        Me.lblDateTime.Size = New System.Drawing.Size(190, 18)
        Me.lblDateTime.TabIndex = 17
        Me.lblDateTime.Text = "15/08/2006 - 08:12:33"
        '
        'lblTrans
        '
        Me.lblTrans.AutoSize = True
        Me.lblTrans.BackColor = System.Drawing.Color.Lavender
        Me.lblTrans.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTrans.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrans.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTrans.Location = New System.Drawing.Point(8, 13)
        Me.lblTrans.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTrans.Name = "lblTrans"
        Me.lblTrans.Size = New System.Drawing.Size(163, 26)
        Me.lblTrans.TabIndex = 18
        Me.lblTrans.Text = "Daily Stock Count"
        Me.lblTrans.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tmrDate
        '
        Me.tmrDate.Enabled = True
        '
        'btnUpdate
        '
        Me.btnUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUpdate.AutoSize = True
        Me.btnUpdate.BackColor = System.Drawing.Color.LightGray
        Me.btnUpdate.CausesValidation = False
        Me.btnUpdate.Enabled = False
        Me.btnUpdate.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUpdate.ForeColor = System.Drawing.Color.Black
        Me.btnUpdate.Location = New System.Drawing.Point(723, 656)
        Me.btnUpdate.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(140, 65)
        Me.btnUpdate.TabIndex = 3
        Me.btnUpdate.Text = "UPDATE" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(F11)"
        Me.btnUpdate.UseVisualStyleBackColor = False
        Me.btnUpdate.Visible = False
        '
        'btnNext
        '
        Me.btnNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNext.AutoSize = True
        Me.btnNext.BackColor = System.Drawing.Color.LightGray
        Me.btnNext.CausesValidation = False
        Me.btnNext.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNext.ForeColor = System.Drawing.Color.Black
        Me.btnNext.Location = New System.Drawing.Point(150, 657)
        Me.btnNext.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(140, 64)
        Me.btnNext.TabIndex = 6
        Me.btnNext.Text = "NEXT LINE" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(DOWN)"
        Me.btnNext.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button1.BackColor = System.Drawing.Color.Transparent
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Firebrick
        Me.Button1.Location = New System.Drawing.Point(196, 508)
        Me.Button1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(1, 1)
        Me.Button1.TabIndex = 1
        Me.Button1.UseVisualStyleBackColor = False
        '
        'btnPrevious
        '
        Me.btnPrevious.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPrevious.AutoSize = True
        Me.btnPrevious.BackColor = System.Drawing.Color.LightGray
        Me.btnPrevious.CausesValidation = False
        Me.btnPrevious.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrevious.ForeColor = System.Drawing.Color.Black
        Me.btnPrevious.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPrevious.Location = New System.Drawing.Point(6, 656)
        Me.btnPrevious.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(140, 65)
        Me.btnPrevious.TabIndex = 5
        Me.btnPrevious.Text = "PREVIOUS LINE" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(UP)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.btnPrevious.UseVisualStyleBackColor = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.Color.LightGray
        Me.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnClose.CausesValidation = False
        Me.btnClose.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.Black
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.Location = New System.Drawing.Point(867, 656)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(140, 65)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "CLOSE" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(ESC)"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(296, 691)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(194, 24)
        Me.Label3.TabIndex = 272
        Me.Label3.Text = "Find Stock Code  (F9)"
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.BackColor = System.Drawing.Color.Snow
        Me.txtSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearch.Location = New System.Drawing.Point(496, 689)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(222, 29)
        Me.txtSearch.TabIndex = 271
        '
        'LINE
        '
        Me.LINE.HeaderText = "Line"
        Me.LINE.MinimumWidth = 60
        Me.LINE.Name = "LINE"
        Me.LINE.ReadOnly = True
        Me.LINE.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.LINE.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.LINE.Width = 60
        '
        'CODE
        '
        Me.CODE.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.CODE.HeaderText = "Stock Code"
        Me.CODE.MinimumWidth = 160
        Me.CODE.Name = "CODE"
        Me.CODE.ReadOnly = True
        Me.CODE.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.CODE.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.CODE.Width = 160
        '
        'DESCR1
        '
        Me.DESCR1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DESCR1.HeaderText = "Stock Description 1"
        Me.DESCR1.MinimumWidth = 320
        Me.DESCR1.Name = "DESCR1"
        Me.DESCR1.ReadOnly = True
        Me.DESCR1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DESCR1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'LEFTOVER
        '
        Me.LEFTOVER.DataPropertyName = "LEFTOVER"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Format = "N0"
        DataGridViewCellStyle4.NullValue = "0"
        Me.LEFTOVER.DefaultCellStyle = DataGridViewCellStyle4
        Me.LEFTOVER.HeaderText = "LeftOver"
        Me.LEFTOVER.MinimumWidth = 90
        Me.LEFTOVER.Name = "LEFTOVER"
        Me.LEFTOVER.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.LEFTOVER.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.LEFTOVER.Width = 90
        '
        'DAMAGED
        '
        Me.DAMAGED.DataPropertyName = "DAMAGED"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "N0"
        DataGridViewCellStyle5.NullValue = "0"
        Me.DAMAGED.DefaultCellStyle = DataGridViewCellStyle5
        Me.DAMAGED.HeaderText = "Damaged"
        Me.DAMAGED.MinimumWidth = 90
        Me.DAMAGED.Name = "DAMAGED"
        Me.DAMAGED.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DAMAGED.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DAMAGED.Width = 90
        '
        'COUNTED
        '
        Me.COUNTED.DataPropertyName = "COUNTED"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Format = "N0"
        DataGridViewCellStyle6.NullValue = "0"
        Me.COUNTED.DefaultCellStyle = DataGridViewCellStyle6
        Me.COUNTED.HeaderText = "Bulk/Raw"
        Me.COUNTED.MinimumWidth = 90
        Me.COUNTED.Name = "COUNTED"
        Me.COUNTED.Width = 90
        '
        'SHORTQTY
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Format = "N0"
        DataGridViewCellStyle7.NullValue = "0"
        Me.SHORTQTY.DefaultCellStyle = DataGridViewCellStyle7
        Me.SHORTQTY.HeaderText = "Short (-) Over (+)"
        Me.SHORTQTY.MinimumWidth = 90
        Me.SHORTQTY.Name = "SHORTQTY"
        Me.SHORTQTY.ReadOnly = True
        Me.SHORTQTY.Width = 90
        '
        'ONHAND
        '
        Me.ONHAND.DataPropertyName = "ONHAND"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.Format = "N0"
        DataGridViewCellStyle8.NullValue = Nothing
        Me.ONHAND.DefaultCellStyle = DataGridViewCellStyle8
        Me.ONHAND.HeaderText = "Onhand"
        Me.ONHAND.MinimumWidth = 90
        Me.ONHAND.Name = "ONHAND"
        Me.ONHAND.ReadOnly = True
        Me.ONHAND.Width = 90
        '
        'COSTEXCL
        '
        Me.COSTEXCL.HeaderText = "COSTEXCL"
        Me.COSTEXCL.Name = "COSTEXCL"
        Me.COSTEXCL.Visible = False
        '
        'COSTINCL
        '
        Me.COSTINCL.HeaderText = "COSTINCL"
        Me.COSTINCL.Name = "COSTINCL"
        Me.COSTINCL.Visible = False
        '
        'SELLEXCL
        '
        Me.SELLEXCL.HeaderText = "SELLEXCL"
        Me.SELLEXCL.Name = "SELLEXCL"
        Me.SELLEXCL.Visible = False
        '
        'SELLINCL
        '
        Me.SELLINCL.HeaderText = "SELLINCL"
        Me.SELLINCL.Name = "SELLINCL"
        Me.SELLINCL.Visible = False
        '
        'DESCR2
        '
        Me.DESCR2.HeaderText = "DESCR2"
        Me.DESCR2.Name = "DESCR2"
        Me.DESCR2.Visible = False
        '
        'OBAL
        '
        Me.OBAL.HeaderText = "OBAL"
        Me.OBAL.Name = "OBAL"
        Me.OBAL.Visible = False
        '
        'IBT
        '
        Me.IBT.HeaderText = "IBT"
        Me.IBT.Name = "IBT"
        Me.IBT.Visible = False
        '
        'GRV
        '
        Me.GRV.HeaderText = "GRV"
        Me.GRV.Name = "GRV"
        Me.GRV.Visible = False
        '
        'GRN
        '
        Me.GRN.HeaderText = "GRN"
        Me.GRN.Name = "GRN"
        Me.GRN.Visible = False
        '
        'SOLD
        '
        Me.SOLD.HeaderText = "SOLD"
        Me.SOLD.Name = "SOLD"
        Me.SOLD.Visible = False
        '
        'RET
        '
        Me.RET.HeaderText = "RET"
        Me.RET.Name = "RET"
        Me.RET.Visible = False
        '
        'LASTSOLD
        '
        Me.LASTSOLD.HeaderText = "LASTSOLD"
        Me.LASTSOLD.Name = "LASTSOLD"
        Me.LASTSOLD.Visible = False
        '
        'FRMPOS153
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Lavender
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ClientSize = New System.Drawing.Size(1013, 724)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtSearch)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btnPrevious)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.lblTrans)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.grdTrans)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRMPOS153"
        Me.Text = "Galledex"
        Me.TopMost = True
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.grdTrans, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grdTrans As System.Windows.Forms.DataGridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblDateTime As System.Windows.Forms.Label
    Friend WithEvents lblTrans As System.Windows.Forms.Label
    Friend WithEvents tmrDate As System.Windows.Forms.Timer
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnPrevious As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents LINE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CODE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DESCR1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LEFTOVER As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DAMAGED As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents COUNTED As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SHORTQTY As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ONHAND As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents COSTEXCL As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents COSTINCL As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SELLEXCL As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SELLINCL As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DESCR2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OBAL As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IBT As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GRV As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GRN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SOLD As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RET As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LASTSOLD As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
