<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRMPOS113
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
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle36 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle37 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle38 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle39 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle40 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle41 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle42 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.btnDebSalesOrderNew = New System.Windows.Forms.Button()
        Me.btnDebCashSale = New System.Windows.Forms.Button()
        Me.btnDebSalesOrderEdit = New System.Windows.Forms.Button()
        Me.PrintDialog = New System.Windows.Forms.PrintDialog()
        Me.grdSale = New System.Windows.Forms.DataGridView()
        Me.LINE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CODE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DESCR1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QTY = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UPRICE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DISCAMNT = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DISCVAL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DISCTYPE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TOTAL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VATVAL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.COSTEXCL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.COSTINCL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NETTSELLEXCL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NETTSELLINCL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MAXDISCPERCT = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PER = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UNITSPACK = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ONHAND = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AVAILABLE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TAXCODE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TAXPERCT = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SERVITEM = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SELLNEGOH = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MATRIX = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SIZEC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.COLC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SELLBELCOST = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ONPROMO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PROMOMAXQTY = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PROMOQTYSOLD = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PROMOFLGIND = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DEBPRICING = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DESCR2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DEPC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PIC1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.COSTCODE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QTYDEC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NONSTKITEM = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NONSTKCOSTC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NONSTKMINGP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.REPC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ORIGSPRICE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ORIGDISC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ITEMCOMM = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.REPN = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BACKORDSTATUS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BACKORDQTY = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SALESORDLINE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.STKWHOUSE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BOLD = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MINGP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RESERVEDQTY = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FCURRSPRICE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FCURRTOT = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TILEITEM = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SQMBOX = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BOXES = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.grdSalesOrders = New System.Windows.Forms.DataGridView()
        Me.TRANSNO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DBAME = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DELCODE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TEL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CELL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.STADDR1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DBACC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnPrevious = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnDebSalesOrderPrint = New System.Windows.Forms.Button()
        CType(Me.grdSale, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdSalesOrders, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.AliceBlue
        Me.btnCancel.CausesValidation = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.Black
        Me.btnCancel.Location = New System.Drawing.Point(12, 688)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(990, 72)
        Me.btnCancel.TabIndex = 37
        Me.btnCancel.Text = "Cancel" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(ESC)"
        Me.btnCancel.UseVisualStyleBackColor = False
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
        Me.lblHeader.Size = New System.Drawing.Size(990, 38)
        Me.lblHeader.TabIndex = 251
        Me.lblHeader.Text = "Telephonic Orders"
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnDebSalesOrderNew
        '
        Me.btnDebSalesOrderNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDebSalesOrderNew.AutoSize = True
        Me.btnDebSalesOrderNew.BackColor = System.Drawing.Color.Crimson
        Me.btnDebSalesOrderNew.CausesValidation = False
        Me.btnDebSalesOrderNew.Font = New System.Drawing.Font("Arial", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDebSalesOrderNew.ForeColor = System.Drawing.Color.Black
        Me.btnDebSalesOrderNew.Location = New System.Drawing.Point(12, 585)
        Me.btnDebSalesOrderNew.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDebSalesOrderNew.Name = "btnDebSalesOrderNew"
        Me.btnDebSalesOrderNew.Size = New System.Drawing.Size(160, 97)
        Me.btnDebSalesOrderNew.TabIndex = 254
        Me.btnDebSalesOrderNew.Text = "NEW" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "TELEPHONIC" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ORDER"
        Me.btnDebSalesOrderNew.UseVisualStyleBackColor = False
        '
        'btnDebCashSale
        '
        Me.btnDebCashSale.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDebCashSale.AutoSize = True
        Me.btnDebCashSale.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnDebCashSale.CausesValidation = False
        Me.btnDebCashSale.Font = New System.Drawing.Font("Arial", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDebCashSale.ForeColor = System.Drawing.Color.Black
        Me.btnDebCashSale.Location = New System.Drawing.Point(340, 584)
        Me.btnDebCashSale.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDebCashSale.Name = "btnDebCashSale"
        Me.btnDebCashSale.Size = New System.Drawing.Size(160, 98)
        Me.btnDebCashSale.TabIndex = 253
        Me.btnDebCashSale.Text = "CONVERT" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "TO INVOICE"
        Me.btnDebCashSale.UseVisualStyleBackColor = False
        '
        'btnDebSalesOrderEdit
        '
        Me.btnDebSalesOrderEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDebSalesOrderEdit.AutoSize = True
        Me.btnDebSalesOrderEdit.BackColor = System.Drawing.Color.LightGreen
        Me.btnDebSalesOrderEdit.CausesValidation = False
        Me.btnDebSalesOrderEdit.Font = New System.Drawing.Font("Arial", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDebSalesOrderEdit.ForeColor = System.Drawing.Color.Black
        Me.btnDebSalesOrderEdit.Location = New System.Drawing.Point(176, 585)
        Me.btnDebSalesOrderEdit.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDebSalesOrderEdit.Name = "btnDebSalesOrderEdit"
        Me.btnDebSalesOrderEdit.Size = New System.Drawing.Size(160, 97)
        Me.btnDebSalesOrderEdit.TabIndex = 252
        Me.btnDebSalesOrderEdit.Text = "AMEND" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "TELEPHONIC" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ORDER"
        Me.btnDebSalesOrderEdit.UseVisualStyleBackColor = False
        '
        'PrintDialog
        '
        Me.PrintDialog.UseEXDialog = True
        '
        'grdSale
        '
        Me.grdSale.AllowUserToAddRows = False
        Me.grdSale.AllowUserToDeleteRows = False
        Me.grdSale.AllowUserToResizeColumns = False
        Me.grdSale.AllowUserToResizeRows = False
        Me.grdSale.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdSale.BackgroundColor = System.Drawing.Color.Gainsboro
        Me.grdSale.CausesValidation = False
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle28.BackColor = System.Drawing.Color.Thistle
        DataGridViewCellStyle28.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle28.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle28.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle28.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle28.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdSale.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle28
        Me.grdSale.ColumnHeadersHeight = 30
        Me.grdSale.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdSale.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.LINE, Me.CODE, Me.DESCR1, Me.QTY, Me.UPRICE, Me.DISCAMNT, Me.DISCVAL, Me.DISCTYPE, Me.TOTAL, Me.VATVAL, Me.COSTEXCL, Me.COSTINCL, Me.NETTSELLEXCL, Me.NETTSELLINCL, Me.MAXDISCPERCT, Me.PER, Me.UNITSPACK, Me.ONHAND, Me.AVAILABLE, Me.TAXCODE, Me.TAXPERCT, Me.SERVITEM, Me.SELLNEGOH, Me.MATRIX, Me.SIZEC, Me.COLC, Me.SELLBELCOST, Me.ONPROMO, Me.PROMOMAXQTY, Me.PROMOQTYSOLD, Me.PROMOFLGIND, Me.DEBPRICING, Me.DESCR2, Me.DEPC, Me.PIC1, Me.COSTCODE, Me.QTYDEC, Me.NONSTKITEM, Me.NONSTKCOSTC, Me.NONSTKMINGP, Me.REPC, Me.ORIGSPRICE, Me.ORIGDISC, Me.ITEMCOMM, Me.REPN, Me.BACKORDSTATUS, Me.BACKORDQTY, Me.SALESORDLINE, Me.STKWHOUSE, Me.BOLD, Me.MINGP, Me.RESERVEDQTY, Me.FCURRSPRICE, Me.FCURRTOT, Me.TILEITEM, Me.SQMBOX, Me.BOXES})
        Me.grdSale.EnableHeadersVisualStyles = False
        Me.grdSale.Location = New System.Drawing.Point(-6, 687)
        Me.grdSale.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.grdSale.MultiSelect = False
        Me.grdSale.Name = "grdSale"
        Me.grdSale.ReadOnly = True
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle29.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle29.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle29.SelectionBackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle29.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle29.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdSale.RowHeadersDefaultCellStyle = DataGridViewCellStyle29
        Me.grdSale.RowHeadersVisible = False
        Me.grdSale.RowHeadersWidth = 10
        DataGridViewCellStyle30.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle30.SelectionBackColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle30.SelectionForeColor = System.Drawing.Color.Black
        Me.grdSale.RowsDefaultCellStyle = DataGridViewCellStyle30
        Me.grdSale.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdSale.RowTemplate.Height = 40
        Me.grdSale.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdSale.Size = New System.Drawing.Size(246, 73)
        Me.grdSale.StandardTab = True
        Me.grdSale.TabIndex = 257
        Me.grdSale.Visible = False
        '
        'LINE
        '
        Me.LINE.HeaderText = "Line"
        Me.LINE.MinimumWidth = 55
        Me.LINE.Name = "LINE"
        Me.LINE.ReadOnly = True
        Me.LINE.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.LINE.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.LINE.Width = 55
        '
        'CODE
        '
        Me.CODE.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.CODE.HeaderText = "Stock Code"
        Me.CODE.MinimumWidth = 150
        Me.CODE.Name = "CODE"
        Me.CODE.ReadOnly = True
        Me.CODE.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.CODE.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DESCR1
        '
        Me.DESCR1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DESCR1.HeaderText = "Stock Description 1"
        Me.DESCR1.MinimumWidth = 275
        Me.DESCR1.Name = "DESCR1"
        Me.DESCR1.ReadOnly = True
        Me.DESCR1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DESCR1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'QTY
        '
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle31.NullValue = Nothing
        Me.QTY.DefaultCellStyle = DataGridViewCellStyle31
        Me.QTY.HeaderText = "Qty"
        Me.QTY.MinimumWidth = 100
        Me.QTY.Name = "QTY"
        Me.QTY.ReadOnly = True
        Me.QTY.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.QTY.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'UPRICE
        '
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle32.Format = "N2"
        DataGridViewCellStyle32.NullValue = Nothing
        Me.UPRICE.DefaultCellStyle = DataGridViewCellStyle32
        Me.UPRICE.HeaderText = "Unit Price"
        Me.UPRICE.MinimumWidth = 110
        Me.UPRICE.Name = "UPRICE"
        Me.UPRICE.ReadOnly = True
        Me.UPRICE.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.UPRICE.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.UPRICE.Width = 110
        '
        'DISCAMNT
        '
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle33.Format = "N2"
        DataGridViewCellStyle33.NullValue = Nothing
        Me.DISCAMNT.DefaultCellStyle = DataGridViewCellStyle33
        Me.DISCAMNT.HeaderText = "Unit Disc"
        Me.DISCAMNT.MinimumWidth = 20
        Me.DISCAMNT.Name = "DISCAMNT"
        Me.DISCAMNT.ReadOnly = True
        Me.DISCAMNT.Visible = False
        '
        'DISCVAL
        '
        DataGridViewCellStyle34.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle34.Format = "N2"
        DataGridViewCellStyle34.NullValue = Nothing
        Me.DISCVAL.DefaultCellStyle = DataGridViewCellStyle34
        Me.DISCVAL.HeaderText = "Discount"
        Me.DISCVAL.MinimumWidth = 105
        Me.DISCVAL.Name = "DISCVAL"
        Me.DISCVAL.ReadOnly = True
        Me.DISCVAL.Width = 105
        '
        'DISCTYPE
        '
        DataGridViewCellStyle35.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DISCTYPE.DefaultCellStyle = DataGridViewCellStyle35
        Me.DISCTYPE.HeaderText = "DiscType"
        Me.DISCTYPE.MinimumWidth = 80
        Me.DISCTYPE.Name = "DISCTYPE"
        Me.DISCTYPE.ReadOnly = True
        Me.DISCTYPE.Width = 80
        '
        'TOTAL
        '
        DataGridViewCellStyle36.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle36.Format = "N2"
        DataGridViewCellStyle36.NullValue = Nothing
        Me.TOTAL.DefaultCellStyle = DataGridViewCellStyle36
        Me.TOTAL.HeaderText = "Total"
        Me.TOTAL.MinimumWidth = 130
        Me.TOTAL.Name = "TOTAL"
        Me.TOTAL.ReadOnly = True
        Me.TOTAL.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.TOTAL.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.TOTAL.Width = 130
        '
        'VATVAL
        '
        Me.VATVAL.HeaderText = "VATVAL"
        Me.VATVAL.Name = "VATVAL"
        Me.VATVAL.ReadOnly = True
        Me.VATVAL.Visible = False
        '
        'COSTEXCL
        '
        Me.COSTEXCL.HeaderText = "COSTEXCL"
        Me.COSTEXCL.Name = "COSTEXCL"
        Me.COSTEXCL.ReadOnly = True
        Me.COSTEXCL.Visible = False
        '
        'COSTINCL
        '
        Me.COSTINCL.HeaderText = "COSTINCL"
        Me.COSTINCL.Name = "COSTINCL"
        Me.COSTINCL.ReadOnly = True
        Me.COSTINCL.Visible = False
        '
        'NETTSELLEXCL
        '
        Me.NETTSELLEXCL.HeaderText = "NETTSELLEXCL"
        Me.NETTSELLEXCL.Name = "NETTSELLEXCL"
        Me.NETTSELLEXCL.ReadOnly = True
        Me.NETTSELLEXCL.Visible = False
        '
        'NETTSELLINCL
        '
        Me.NETTSELLINCL.HeaderText = "NETTSELLINCL"
        Me.NETTSELLINCL.Name = "NETTSELLINCL"
        Me.NETTSELLINCL.ReadOnly = True
        Me.NETTSELLINCL.Visible = False
        '
        'MAXDISCPERCT
        '
        Me.MAXDISCPERCT.HeaderText = "MAXDISCPERCT"
        Me.MAXDISCPERCT.Name = "MAXDISCPERCT"
        Me.MAXDISCPERCT.ReadOnly = True
        Me.MAXDISCPERCT.Visible = False
        '
        'PER
        '
        Me.PER.HeaderText = "PER"
        Me.PER.Name = "PER"
        Me.PER.ReadOnly = True
        Me.PER.Visible = False
        '
        'UNITSPACK
        '
        Me.UNITSPACK.HeaderText = "UNITSPACK"
        Me.UNITSPACK.Name = "UNITSPACK"
        Me.UNITSPACK.ReadOnly = True
        Me.UNITSPACK.Visible = False
        '
        'ONHAND
        '
        Me.ONHAND.HeaderText = "ONHAND"
        Me.ONHAND.Name = "ONHAND"
        Me.ONHAND.ReadOnly = True
        Me.ONHAND.Visible = False
        '
        'AVAILABLE
        '
        Me.AVAILABLE.HeaderText = "Available"
        Me.AVAILABLE.MinimumWidth = 100
        Me.AVAILABLE.Name = "AVAILABLE"
        Me.AVAILABLE.ReadOnly = True
        '
        'TAXCODE
        '
        Me.TAXCODE.HeaderText = "TAXCODE"
        Me.TAXCODE.Name = "TAXCODE"
        Me.TAXCODE.ReadOnly = True
        Me.TAXCODE.Visible = False
        '
        'TAXPERCT
        '
        Me.TAXPERCT.HeaderText = "TAXPERCT"
        Me.TAXPERCT.Name = "TAXPERCT"
        Me.TAXPERCT.ReadOnly = True
        Me.TAXPERCT.Visible = False
        '
        'SERVITEM
        '
        Me.SERVITEM.HeaderText = "SERVITEM"
        Me.SERVITEM.Name = "SERVITEM"
        Me.SERVITEM.ReadOnly = True
        Me.SERVITEM.Visible = False
        '
        'SELLNEGOH
        '
        Me.SELLNEGOH.HeaderText = "SELLNEGOH"
        Me.SELLNEGOH.Name = "SELLNEGOH"
        Me.SELLNEGOH.ReadOnly = True
        Me.SELLNEGOH.Visible = False
        '
        'MATRIX
        '
        Me.MATRIX.HeaderText = "MATRIX"
        Me.MATRIX.Name = "MATRIX"
        Me.MATRIX.ReadOnly = True
        Me.MATRIX.Visible = False
        '
        'SIZEC
        '
        Me.SIZEC.HeaderText = "SIZEC"
        Me.SIZEC.Name = "SIZEC"
        Me.SIZEC.ReadOnly = True
        Me.SIZEC.Visible = False
        '
        'COLC
        '
        Me.COLC.HeaderText = "COLC"
        Me.COLC.Name = "COLC"
        Me.COLC.ReadOnly = True
        Me.COLC.Visible = False
        '
        'SELLBELCOST
        '
        Me.SELLBELCOST.HeaderText = "SELLBELCOST"
        Me.SELLBELCOST.Name = "SELLBELCOST"
        Me.SELLBELCOST.ReadOnly = True
        Me.SELLBELCOST.Visible = False
        '
        'ONPROMO
        '
        Me.ONPROMO.HeaderText = "ONPROMO"
        Me.ONPROMO.Name = "ONPROMO"
        Me.ONPROMO.ReadOnly = True
        Me.ONPROMO.Visible = False
        '
        'PROMOMAXQTY
        '
        Me.PROMOMAXQTY.HeaderText = "PROMOMAXQTY"
        Me.PROMOMAXQTY.Name = "PROMOMAXQTY"
        Me.PROMOMAXQTY.ReadOnly = True
        Me.PROMOMAXQTY.Visible = False
        '
        'PROMOQTYSOLD
        '
        Me.PROMOQTYSOLD.HeaderText = "PROMOQTYSOLD"
        Me.PROMOQTYSOLD.Name = "PROMOQTYSOLD"
        Me.PROMOQTYSOLD.ReadOnly = True
        Me.PROMOQTYSOLD.Visible = False
        '
        'PROMOFLGIND
        '
        Me.PROMOFLGIND.HeaderText = "PROMOFLGIND"
        Me.PROMOFLGIND.Name = "PROMOFLGIND"
        Me.PROMOFLGIND.ReadOnly = True
        Me.PROMOFLGIND.Visible = False
        '
        'DEBPRICING
        '
        Me.DEBPRICING.HeaderText = "DEBPRICING"
        Me.DEBPRICING.Name = "DEBPRICING"
        Me.DEBPRICING.ReadOnly = True
        Me.DEBPRICING.Visible = False
        '
        'DESCR2
        '
        Me.DESCR2.HeaderText = "DESCR2"
        Me.DESCR2.Name = "DESCR2"
        Me.DESCR2.ReadOnly = True
        Me.DESCR2.Visible = False
        '
        'DEPC
        '
        Me.DEPC.HeaderText = "DEPC"
        Me.DEPC.Name = "DEPC"
        Me.DEPC.ReadOnly = True
        Me.DEPC.Visible = False
        '
        'PIC1
        '
        Me.PIC1.HeaderText = "PIC1"
        Me.PIC1.Name = "PIC1"
        Me.PIC1.ReadOnly = True
        Me.PIC1.Visible = False
        '
        'COSTCODE
        '
        Me.COSTCODE.HeaderText = "COSTCODE"
        Me.COSTCODE.Name = "COSTCODE"
        Me.COSTCODE.ReadOnly = True
        Me.COSTCODE.Visible = False
        '
        'QTYDEC
        '
        Me.QTYDEC.HeaderText = "QTYDEC"
        Me.QTYDEC.Name = "QTYDEC"
        Me.QTYDEC.ReadOnly = True
        Me.QTYDEC.Visible = False
        '
        'NONSTKITEM
        '
        Me.NONSTKITEM.HeaderText = "NONSTKITEM"
        Me.NONSTKITEM.Name = "NONSTKITEM"
        Me.NONSTKITEM.ReadOnly = True
        Me.NONSTKITEM.Visible = False
        '
        'NONSTKCOSTC
        '
        Me.NONSTKCOSTC.HeaderText = "NONSTKCOSTC"
        Me.NONSTKCOSTC.Name = "NONSTKCOSTC"
        Me.NONSTKCOSTC.ReadOnly = True
        Me.NONSTKCOSTC.Visible = False
        '
        'NONSTKMINGP
        '
        Me.NONSTKMINGP.HeaderText = "NONSTKMINGP"
        Me.NONSTKMINGP.Name = "NONSTKMINGP"
        Me.NONSTKMINGP.ReadOnly = True
        Me.NONSTKMINGP.Visible = False
        '
        'REPC
        '
        Me.REPC.HeaderText = "REPC"
        Me.REPC.Name = "REPC"
        Me.REPC.ReadOnly = True
        Me.REPC.Visible = False
        '
        'ORIGSPRICE
        '
        Me.ORIGSPRICE.HeaderText = "ORIGSPRICE"
        Me.ORIGSPRICE.Name = "ORIGSPRICE"
        Me.ORIGSPRICE.ReadOnly = True
        Me.ORIGSPRICE.Visible = False
        '
        'ORIGDISC
        '
        Me.ORIGDISC.HeaderText = "ORIGDISC"
        Me.ORIGDISC.Name = "ORIGDISC"
        Me.ORIGDISC.ReadOnly = True
        Me.ORIGDISC.Visible = False
        '
        'ITEMCOMM
        '
        Me.ITEMCOMM.HeaderText = "COMMITEM"
        Me.ITEMCOMM.Name = "ITEMCOMM"
        Me.ITEMCOMM.ReadOnly = True
        Me.ITEMCOMM.Visible = False
        '
        'REPN
        '
        Me.REPN.HeaderText = "REPN"
        Me.REPN.Name = "REPN"
        Me.REPN.ReadOnly = True
        Me.REPN.Visible = False
        '
        'BACKORDSTATUS
        '
        Me.BACKORDSTATUS.HeaderText = "BACKORDSTATUS"
        Me.BACKORDSTATUS.Name = "BACKORDSTATUS"
        Me.BACKORDSTATUS.ReadOnly = True
        Me.BACKORDSTATUS.Visible = False
        '
        'BACKORDQTY
        '
        Me.BACKORDQTY.HeaderText = "BACKORDQTY"
        Me.BACKORDQTY.Name = "BACKORDQTY"
        Me.BACKORDQTY.ReadOnly = True
        Me.BACKORDQTY.Visible = False
        '
        'SALESORDLINE
        '
        Me.SALESORDLINE.HeaderText = "SALESORDLINE"
        Me.SALESORDLINE.Name = "SALESORDLINE"
        Me.SALESORDLINE.ReadOnly = True
        Me.SALESORDLINE.Visible = False
        '
        'STKWHOUSE
        '
        Me.STKWHOUSE.HeaderText = "STKWHOUSE"
        Me.STKWHOUSE.Name = "STKWHOUSE"
        Me.STKWHOUSE.ReadOnly = True
        Me.STKWHOUSE.Visible = False
        '
        'BOLD
        '
        Me.BOLD.HeaderText = "BOLD"
        Me.BOLD.Name = "BOLD"
        Me.BOLD.ReadOnly = True
        Me.BOLD.Visible = False
        '
        'MINGP
        '
        Me.MINGP.HeaderText = "MINGP"
        Me.MINGP.Name = "MINGP"
        Me.MINGP.ReadOnly = True
        Me.MINGP.Visible = False
        '
        'RESERVEDQTY
        '
        Me.RESERVEDQTY.HeaderText = "RESERVEDQTY"
        Me.RESERVEDQTY.Name = "RESERVEDQTY"
        Me.RESERVEDQTY.ReadOnly = True
        Me.RESERVEDQTY.Visible = False
        '
        'FCURRSPRICE
        '
        DataGridViewCellStyle37.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle37.Format = "N2"
        DataGridViewCellStyle37.NullValue = Nothing
        Me.FCURRSPRICE.DefaultCellStyle = DataGridViewCellStyle37
        Me.FCURRSPRICE.HeaderText = "F Curr Price"
        Me.FCURRSPRICE.MinimumWidth = 105
        Me.FCURRSPRICE.Name = "FCURRSPRICE"
        Me.FCURRSPRICE.ReadOnly = True
        Me.FCURRSPRICE.Visible = False
        Me.FCURRSPRICE.Width = 105
        '
        'FCURRTOT
        '
        DataGridViewCellStyle38.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle38.Format = "N2"
        DataGridViewCellStyle38.NullValue = Nothing
        Me.FCURRTOT.DefaultCellStyle = DataGridViewCellStyle38
        Me.FCURRTOT.HeaderText = "F Curr Total"
        Me.FCURRTOT.MinimumWidth = 105
        Me.FCURRTOT.Name = "FCURRTOT"
        Me.FCURRTOT.ReadOnly = True
        Me.FCURRTOT.Visible = False
        Me.FCURRTOT.Width = 105
        '
        'TILEITEM
        '
        Me.TILEITEM.HeaderText = "TILEITEM"
        Me.TILEITEM.Name = "TILEITEM"
        Me.TILEITEM.ReadOnly = True
        Me.TILEITEM.Visible = False
        '
        'SQMBOX
        '
        Me.SQMBOX.HeaderText = "SQMBOX"
        Me.SQMBOX.Name = "SQMBOX"
        Me.SQMBOX.ReadOnly = True
        Me.SQMBOX.Visible = False
        '
        'BOXES
        '
        Me.BOXES.HeaderText = "BOXES"
        Me.BOXES.Name = "BOXES"
        Me.BOXES.ReadOnly = True
        Me.BOXES.Visible = False
        '
        'grdSalesOrders
        '
        Me.grdSalesOrders.AllowUserToAddRows = False
        Me.grdSalesOrders.AllowUserToDeleteRows = False
        Me.grdSalesOrders.AllowUserToOrderColumns = True
        Me.grdSalesOrders.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdSalesOrders.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.grdSalesOrders.BackgroundColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle39.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle39.BackColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle39.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle39.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle39.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle39.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle39.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdSalesOrders.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle39
        Me.grdSalesOrders.ColumnHeadersHeight = 40
        Me.grdSalesOrders.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdSalesOrders.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.TRANSNO, Me.Column3, Me.DBAME, Me.DELCODE, Me.TEL, Me.CELL, Me.STADDR1, Me.DBACC, Me.Column4})
        Me.grdSalesOrders.EnableHeadersVisualStyles = False
        Me.grdSalesOrders.Location = New System.Drawing.Point(12, 41)
        Me.grdSalesOrders.MultiSelect = False
        Me.grdSalesOrders.Name = "grdSalesOrders"
        Me.grdSalesOrders.ReadOnly = True
        DataGridViewCellStyle40.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle40.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle40.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle40.SelectionBackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle40.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle40.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdSalesOrders.RowHeadersDefaultCellStyle = DataGridViewCellStyle40
        Me.grdSalesOrders.RowHeadersVisible = False
        Me.grdSalesOrders.RowHeadersWidth = 10
        DataGridViewCellStyle41.SelectionBackColor = System.Drawing.Color.SteelBlue
        Me.grdSalesOrders.RowsDefaultCellStyle = DataGridViewCellStyle41
        Me.grdSalesOrders.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdSalesOrders.RowTemplate.Height = 50
        Me.grdSalesOrders.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdSalesOrders.Size = New System.Drawing.Size(991, 538)
        Me.grdSalesOrders.StandardTab = True
        Me.grdSalesOrders.TabIndex = 258
        '
        'TRANSNO
        '
        Me.TRANSNO.DataPropertyName = "TRANSNO"
        Me.TRANSNO.HeaderText = "Order Number"
        Me.TRANSNO.MinimumWidth = 130
        Me.TRANSNO.Name = "TRANSNO"
        Me.TRANSNO.ReadOnly = True
        '
        'Column3
        '
        Me.Column3.DataPropertyName = "DATE"
        Me.Column3.HeaderText = "Last Updated"
        Me.Column3.MinimumWidth = 100
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.Visible = False
        '
        'DBAME
        '
        Me.DBAME.DataPropertyName = "DBNAME"
        Me.DBAME.HeaderText = "Name"
        Me.DBAME.MinimumWidth = 220
        Me.DBAME.Name = "DBAME"
        Me.DBAME.ReadOnly = True
        '
        'DELCODE
        '
        Me.DELCODE.DataPropertyName = "DELCODE"
        Me.DELCODE.HeaderText = "Delivery"
        Me.DELCODE.MinimumWidth = 70
        Me.DELCODE.Name = "DELCODE"
        Me.DELCODE.ReadOnly = True
        '
        'TEL
        '
        Me.TEL.DataPropertyName = "TEL"
        Me.TEL.HeaderText = "Telephone"
        Me.TEL.MinimumWidth = 200
        Me.TEL.Name = "TEL"
        Me.TEL.ReadOnly = True
        '
        'CELL
        '
        Me.CELL.DataPropertyName = "CELL"
        DataGridViewCellStyle42.Format = "d"
        DataGridViewCellStyle42.NullValue = Nothing
        Me.CELL.DefaultCellStyle = DataGridViewCellStyle42
        Me.CELL.HeaderText = "Cell"
        Me.CELL.MinimumWidth = 200
        Me.CELL.Name = "CELL"
        Me.CELL.ReadOnly = True
        '
        'STADDR1
        '
        Me.STADDR1.DataPropertyName = "STADDR1"
        Me.STADDR1.HeaderText = "Address"
        Me.STADDR1.MinimumWidth = 250
        Me.STADDR1.Name = "STADDR1"
        Me.STADDR1.ReadOnly = True
        '
        'DBACC
        '
        Me.DBACC.DataPropertyName = "DBACC"
        Me.DBACC.HeaderText = "DBACC"
        Me.DBACC.Name = "DBACC"
        Me.DBACC.ReadOnly = True
        Me.DBACC.Visible = False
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
        Me.btnPrevious.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrevious.ForeColor = System.Drawing.Color.Black
        Me.btnPrevious.Location = New System.Drawing.Point(677, 584)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(160, 98)
        Me.btnPrevious.TabIndex = 259
        Me.btnPrevious.Text = "Previous Tel" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Order " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(UP)"
        Me.btnPrevious.UseVisualStyleBackColor = False
        '
        'btnNext
        '
        Me.btnNext.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnNext.BackColor = System.Drawing.Color.Thistle
        Me.btnNext.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNext.ForeColor = System.Drawing.Color.Black
        Me.btnNext.Location = New System.Drawing.Point(843, 584)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(160, 97)
        Me.btnNext.TabIndex = 260
        Me.btnNext.Text = "Next Tel" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Order" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(DOWN)"
        Me.btnNext.UseVisualStyleBackColor = False
        '
        'btnDebSalesOrderPrint
        '
        Me.btnDebSalesOrderPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDebSalesOrderPrint.AutoSize = True
        Me.btnDebSalesOrderPrint.BackColor = System.Drawing.Color.CadetBlue
        Me.btnDebSalesOrderPrint.CausesValidation = False
        Me.btnDebSalesOrderPrint.Font = New System.Drawing.Font("Arial", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDebSalesOrderPrint.ForeColor = System.Drawing.Color.Black
        Me.btnDebSalesOrderPrint.Location = New System.Drawing.Point(504, 583)
        Me.btnDebSalesOrderPrint.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDebSalesOrderPrint.Name = "btnDebSalesOrderPrint"
        Me.btnDebSalesOrderPrint.Size = New System.Drawing.Size(160, 98)
        Me.btnDebSalesOrderPrint.TabIndex = 261
        Me.btnDebSalesOrderPrint.Text = "PRINT" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "PROFORMA"
        Me.btnDebSalesOrderPrint.UseVisualStyleBackColor = False
        '
        'FRMPOS113
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Lavender
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(1015, 764)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnDebSalesOrderPrint)
        Me.Controls.Add(Me.btnPrevious)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.grdSalesOrders)
        Me.Controls.Add(Me.btnDebSalesOrderNew)
        Me.Controls.Add(Me.btnDebCashSale)
        Me.Controls.Add(Me.btnDebSalesOrderEdit)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.grdSale)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRMPOS113"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        CType(Me.grdSale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdSalesOrders, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents btnDebSalesOrderNew As System.Windows.Forms.Button
    Friend WithEvents btnDebCashSale As System.Windows.Forms.Button
    Friend WithEvents btnDebSalesOrderEdit As System.Windows.Forms.Button
    Friend WithEvents PrintDialog As System.Windows.Forms.PrintDialog
    Friend WithEvents grdSale As System.Windows.Forms.DataGridView
    Friend WithEvents LINE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CODE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DESCR1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QTY As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UPRICE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DISCAMNT As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DISCVAL As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DISCTYPE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TOTAL As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents VATVAL As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents COSTEXCL As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents COSTINCL As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NETTSELLEXCL As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NETTSELLINCL As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MAXDISCPERCT As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PER As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UNITSPACK As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ONHAND As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AVAILABLE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TAXCODE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TAXPERCT As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SERVITEM As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SELLNEGOH As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MATRIX As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SIZEC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents COLC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SELLBELCOST As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ONPROMO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PROMOMAXQTY As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PROMOQTYSOLD As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PROMOFLGIND As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DEBPRICING As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DESCR2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DEPC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PIC1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents COSTCODE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QTYDEC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NONSTKITEM As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NONSTKCOSTC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NONSTKMINGP As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents REPC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ORIGSPRICE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ORIGDISC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ITEMCOMM As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents REPN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BACKORDSTATUS As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BACKORDQTY As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SALESORDLINE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents STKWHOUSE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BOLD As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MINGP As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RESERVEDQTY As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FCURRSPRICE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FCURRTOT As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TILEITEM As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SQMBOX As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BOXES As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grdSalesOrders As System.Windows.Forms.DataGridView
    Friend WithEvents btnPrevious As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnDebSalesOrderPrint As System.Windows.Forms.Button
    Friend WithEvents TRANSNO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DBAME As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DELCODE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TEL As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CELL As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents STADDR1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DBACC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
