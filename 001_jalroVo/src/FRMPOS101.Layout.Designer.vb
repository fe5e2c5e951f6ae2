Partial Class FRMPOS101
    Inherits System.Windows.Forms.Form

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
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRMPOS101))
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
        Me.BOLD = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MINGP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TILEITEM = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SQMBOX = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BOXES = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.KITTYPE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.INITNETTSELLEXCL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.INITNETTSELLINCL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IDENTIFIER = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnProdSearch = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblDateTime = New System.Windows.Forms.Label()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.tmrDate = New System.Windows.Forms.Timer(Me.components)
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lblTillNo = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnDelLine = New System.Windows.Forms.Button()
        Me.btnTender = New System.Windows.Forms.Button()
        Me.LBLdUEnOW = New System.Windows.Forms.Label()
        Me.btnPettyCash = New System.Windows.Forms.Button()
        Me.btnSale = New System.Windows.Forms.Button()
        Me.btnCashUp = New System.Windows.Forms.Button()
        Me.lblGrandTotal = New System.Windows.Forms.Label()
        Me.lblQty = New System.Windows.Forms.Label()
        Me.tmrFlash = New System.Windows.Forms.Timer(Me.components)
        Me.rptTills = New CrystalDecisions.CrystalReports.Engine.ReportDocument()
        Me.btnTelOrders = New System.Windows.Forms.Button()
        Me.btnLogout = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblUser = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.picPictures = New System.Windows.Forms.PictureBox()
        Me.lblVAT2 = New System.Windows.Forms.Label()
        Me.lblVAT = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.lblCo = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PrintDialog = New System.Windows.Forms.PrintDialog()
        Me.btnDept1 = New System.Windows.Forms.Button()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.btnDept20 = New System.Windows.Forms.Button()
        Me.btnDept23 = New System.Windows.Forms.Button()
        Me.btnDept24 = New System.Windows.Forms.Button()
        Me.btnDept22 = New System.Windows.Forms.Button()
        Me.btnDept21 = New System.Windows.Forms.Button()
        Me.btnDept19 = New System.Windows.Forms.Button()
        Me.btnDept18 = New System.Windows.Forms.Button()
        Me.btnDept17 = New System.Windows.Forms.Button()
        Me.btnDept16 = New System.Windows.Forms.Button()
        Me.btnDept15 = New System.Windows.Forms.Button()
        Me.btnDept14 = New System.Windows.Forms.Button()
        Me.btnDept13 = New System.Windows.Forms.Button()
        Me.btnDept12 = New System.Windows.Forms.Button()
        Me.btnDept11 = New System.Windows.Forms.Button()
        Me.btnDept10 = New System.Windows.Forms.Button()
        Me.btnDept9 = New System.Windows.Forms.Button()
        Me.btnDept8 = New System.Windows.Forms.Button()
        Me.btnDept7 = New System.Windows.Forms.Button()
        Me.btnDept6 = New System.Windows.Forms.Button()
        Me.btnDept5 = New System.Windows.Forms.Button()
        Me.btnDept4 = New System.Windows.Forms.Button()
        Me.btnDept3 = New System.Windows.Forms.Button()
        Me.btnDept2 = New System.Windows.Forms.Button()
        Me.btnPrevious = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnNote = New System.Windows.Forms.Button()
        Me.btnTakeAway = New System.Windows.Forms.Button()
        Me.btnStaff = New System.Windows.Forms.Button()
        Me.btnTables = New System.Windows.Forms.Button()
        Me.btnQty = New System.Windows.Forms.Button()
        Me.btnCancelKitchenPrint = New System.Windows.Forms.Button()
        Me.btnScan = New System.Windows.Forms.Button()
        Me.txtScan = New System.Windows.Forms.TextBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.lblDocDisc = New System.Windows.Forms.Label()
        Me.lblDocDiscAmount = New System.Windows.Forms.Label()
        Me.btnDocDisc = New System.Windows.Forms.Button()
        Me.btnSuperUser = New System.Windows.Forms.Button()
        Me.btnParkSale = New System.Windows.Forms.Button()
        Me.btnParkSaleImport = New System.Windows.Forms.Button()
        Me.btnMinForm = New System.Windows.Forms.Button()
        Me.btnMaxForm = New System.Windows.Forms.Button()
        CType(Me.grdSale, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.picPictures, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'grdSale
        Me.grdSale.AllowUserToAddRows = False
        Me.grdSale.AllowUserToDeleteRows = False
        Me.grdSale.AllowUserToResizeColumns = False
        Me.grdSale.AllowUserToResizeRows = False
        Me.grdSale.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdSale.BackgroundColor = System.Drawing.Color.Gainsboro
        Me.grdSale.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.grdSale.CausesValidation = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.LemonChiffon
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdSale.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdSale.ColumnHeadersHeight = 30
        Me.grdSale.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdSale.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.LINE, Me.CODE, Me.DESCR1, Me.QTY, Me.UPRICE, Me.DISCAMNT, Me.DISCVAL, Me.DISCTYPE, Me.TOTAL, Me.VATVAL, Me.COSTEXCL, Me.COSTINCL, Me.NETTSELLEXCL, Me.NETTSELLINCL, Me.MAXDISCPERCT, Me.PER, Me.UNITSPACK, Me.ONHAND, Me.AVAILABLE, Me.TAXCODE, Me.TAXPERCT, Me.SERVITEM, Me.SELLNEGOH, Me.MATRIX, Me.SIZEC, Me.COLC, Me.SELLBELCOST, Me.ONPROMO, Me.PROMOMAXQTY, Me.PROMOQTYSOLD, Me.PROMOFLGIND, Me.DEBPRICING, Me.DESCR2, Me.DEPC, Me.PIC1, Me.COSTCODE, Me.QTYDEC, Me.NONSTKITEM, Me.NONSTKCOSTC, Me.NONSTKMINGP, Me.REPC, Me.ORIGSPRICE, Me.ORIGDISC, Me.ITEMCOMM, Me.REPN, Me.BACKORDSTATUS, Me.BACKORDQTY, Me.SALESORDLINE, Me.BOLD, Me.MINGP, Me.TILEITEM, Me.SQMBOX, Me.BOXES, Me.KITTYPE, Me.INITNETTSELLEXCL, Me.INITNETTSELLINCL, Me.IDENTIFIER})
        Me.grdSale.EnableHeadersVisualStyles = False
        Me.grdSale.Location = New System.Drawing.Point(452, 183)
        Me.grdSale.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.grdSale.MultiSelect = False
        Me.grdSale.Name = "grdSale"
        Me.grdSale.ReadOnly = True
        Me.grdSale.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.Transparent
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdSale.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.grdSale.RowHeadersVisible = False
        Me.grdSale.RowHeadersWidth = 10
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Black
        Me.grdSale.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.grdSale.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdSale.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.LightGreen
        AddHandler Me.grdSale.RowsAdded, AddressOf OwnRowStyle
        Me.grdSale.RowTemplate.Height = 29
        Me.grdSale.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdSale.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdSale.Size = New System.Drawing.Size(381, 326)
        Me.grdSale.StandardTab = True
        Me.grdSale.TabIndex = 40
        'LINE
        Me.LINE.HeaderText = "Line"
        Me.LINE.MinimumWidth = 55
        Me.LINE.Name = "LINE"
        Me.LINE.ReadOnly = True
        Me.LINE.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.LINE.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.LINE.Visible = False
        Me.LINE.Width = 55
        'CODE
        Me.CODE.HeaderText = "Stock Code"
        Me.CODE.MinimumWidth = 200
        Me.CODE.Name = "CODE"
        Me.CODE.ReadOnly = True
        Me.CODE.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.CODE.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.CODE.Visible = False
        Me.CODE.Width = 200
        'DESCR1
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DESCR1.DefaultCellStyle = DataGridViewCellStyle4
        Me.DESCR1.HeaderText = "  Item"
        Me.DESCR1.MinimumWidth = 190
        Me.DESCR1.Name = "DESCR1"
        Me.DESCR1.ReadOnly = True
        Me.DESCR1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DESCR1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DESCR1.Width = 190
        'QTY
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.NullValue = Nothing
        Me.QTY.DefaultCellStyle = DataGridViewCellStyle5
        Me.QTY.HeaderText = "Qty"
        Me.QTY.MinimumWidth = 70
        Me.QTY.Name = "QTY"
        Me.QTY.ReadOnly = True
        Me.QTY.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.QTY.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.QTY.Width = 70
        'UPRICE
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Format = "N2"
        DataGridViewCellStyle6.NullValue = Nothing
        Me.UPRICE.DefaultCellStyle = DataGridViewCellStyle6
        Me.UPRICE.HeaderText = "Unit Price"
        Me.UPRICE.MinimumWidth = 110
        Me.UPRICE.Name = "UPRICE"
        Me.UPRICE.ReadOnly = True
        Me.UPRICE.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.UPRICE.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.UPRICE.Visible = False
        Me.UPRICE.Width = 110
        'DISCAMNT
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Format = "N2"
        DataGridViewCellStyle7.NullValue = Nothing
        Me.DISCAMNT.DefaultCellStyle = DataGridViewCellStyle7
        Me.DISCAMNT.HeaderText = "Unit Disc"
        Me.DISCAMNT.MinimumWidth = 20
        Me.DISCAMNT.Name = "DISCAMNT"
        Me.DISCAMNT.ReadOnly = True
        Me.DISCAMNT.Visible = False
        'DISCVAL
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.Format = "N2"
        DataGridViewCellStyle8.NullValue = Nothing
        Me.DISCVAL.DefaultCellStyle = DataGridViewCellStyle8
        Me.DISCVAL.HeaderText = "Discount"
        Me.DISCVAL.MinimumWidth = 105
        Me.DISCVAL.Name = "DISCVAL"
        Me.DISCVAL.ReadOnly = True
        Me.DISCVAL.Visible = False
        Me.DISCVAL.Width = 105
        'DISCTYPE
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DISCTYPE.DefaultCellStyle = DataGridViewCellStyle9
        Me.DISCTYPE.HeaderText = "DiscType"
        Me.DISCTYPE.MinimumWidth = 80
        Me.DISCTYPE.Name = "DISCTYPE"
        Me.DISCTYPE.ReadOnly = True
        Me.DISCTYPE.Visible = False
        Me.DISCTYPE.Width = 80
        'TOTAL
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle10.Format = "N2"
        DataGridViewCellStyle10.NullValue = Nothing
        Me.TOTAL.DefaultCellStyle = DataGridViewCellStyle10
        Me.TOTAL.HeaderText = "Total"
        Me.TOTAL.MinimumWidth = 95
        Me.TOTAL.Name = "TOTAL"
        Me.TOTAL.ReadOnly = True
        Me.TOTAL.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.TOTAL.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.TOTAL.Width = 95
        'VATVAL
        Me.VATVAL.HeaderText = "VATVAL"
        Me.VATVAL.Name = "VATVAL"
        Me.VATVAL.ReadOnly = True
        Me.VATVAL.Visible = False
        'COSTEXCL
        Me.COSTEXCL.HeaderText = "COSTEXCL"
        Me.COSTEXCL.Name = "COSTEXCL"
        Me.COSTEXCL.ReadOnly = True
        Me.COSTEXCL.Visible = False
        'COSTINCL
        Me.COSTINCL.HeaderText = "COSTINCL"
        Me.COSTINCL.Name = "COSTINCL"
        Me.COSTINCL.ReadOnly = True
        Me.COSTINCL.Visible = False
        'NETTSELLEXCL
        Me.NETTSELLEXCL.HeaderText = "NETTSELLEXCL"
        Me.NETTSELLEXCL.Name = "NETTSELLEXCL"
        Me.NETTSELLEXCL.ReadOnly = True
        Me.NETTSELLEXCL.Visible = False
        'NETTSELLINCL
        Me.NETTSELLINCL.HeaderText = "NETTSELLINCL"
        Me.NETTSELLINCL.Name = "NETTSELLINCL"
        Me.NETTSELLINCL.ReadOnly = True
        Me.NETTSELLINCL.Visible = False
        'MAXDISCPERCT
        Me.MAXDISCPERCT.HeaderText = "MAXDISCPERCT"
        Me.MAXDISCPERCT.Name = "MAXDISCPERCT"
        Me.MAXDISCPERCT.ReadOnly = True
        Me.MAXDISCPERCT.Visible = False
        'PER
        Me.PER.HeaderText = "PER"
        Me.PER.Name = "PER"
        Me.PER.ReadOnly = True
        Me.PER.Visible = False
        'UNITSPACK
        Me.UNITSPACK.HeaderText = "UNITSPACK"
        Me.UNITSPACK.Name = "UNITSPACK"
        Me.UNITSPACK.ReadOnly = True
        Me.UNITSPACK.Visible = False
        'ONHAND
        Me.ONHAND.HeaderText = "ONHAND"
        Me.ONHAND.Name = "ONHAND"
        Me.ONHAND.ReadOnly = True
        Me.ONHAND.Visible = False
        'AVAILABLE
        Me.AVAILABLE.HeaderText = "Available"
        Me.AVAILABLE.MinimumWidth = 100
        Me.AVAILABLE.Name = "AVAILABLE"
        Me.AVAILABLE.ReadOnly = True
        Me.AVAILABLE.Visible = False
        'TAXCODE
        Me.TAXCODE.HeaderText = "TAXCODE"
        Me.TAXCODE.Name = "TAXCODE"
        Me.TAXCODE.ReadOnly = True
        Me.TAXCODE.Visible = False
        'TAXPERCT
        Me.TAXPERCT.HeaderText = "TAXPERCT"
        Me.TAXPERCT.Name = "TAXPERCT"
        Me.TAXPERCT.ReadOnly = True
        Me.TAXPERCT.Visible = False
        'SERVITEM
        Me.SERVITEM.HeaderText = "SERVITEM"
        Me.SERVITEM.Name = "SERVITEM"
        Me.SERVITEM.ReadOnly = True
        Me.SERVITEM.Visible = False
        'SELLNEGOH
        Me.SELLNEGOH.HeaderText = "SELLNEGOH"
        Me.SELLNEGOH.Name = "SELLNEGOH"
        Me.SELLNEGOH.ReadOnly = True
        Me.SELLNEGOH.Visible = False
        'MATRIX
        Me.MATRIX.HeaderText = "MATRIX"
        Me.MATRIX.Name = "MATRIX"
        Me.MATRIX.ReadOnly = True
        Me.MATRIX.Visible = False
        'SIZEC
        Me.SIZEC.HeaderText = "SIZEC"
        Me.SIZEC.Name = "SIZEC"
        Me.SIZEC.ReadOnly = True
        Me.SIZEC.Visible = False
        'COLC
        Me.COLC.HeaderText = "COLC"
        Me.COLC.Name = "COLC"
        Me.COLC.ReadOnly = True
        Me.COLC.Visible = False
        'SELLBELCOST
        Me.SELLBELCOST.HeaderText = "SELLBELCOST"
        Me.SELLBELCOST.Name = "SELLBELCOST"
        Me.SELLBELCOST.ReadOnly = True
        Me.SELLBELCOST.Visible = False
        'ONPROMO
        Me.ONPROMO.HeaderText = "ONPROMO"
        Me.ONPROMO.Name = "ONPROMO"
        Me.ONPROMO.ReadOnly = True
        Me.ONPROMO.Visible = False
        'PROMOMAXQTY
        Me.PROMOMAXQTY.HeaderText = "PROMOMAXQTY"
        Me.PROMOMAXQTY.Name = "PROMOMAXQTY"
        Me.PROMOMAXQTY.ReadOnly = True
        Me.PROMOMAXQTY.Visible = False
        'PROMOQTYSOLD
        Me.PROMOQTYSOLD.HeaderText = "PROMOQTYSOLD"
        Me.PROMOQTYSOLD.Name = "PROMOQTYSOLD"
        Me.PROMOQTYSOLD.ReadOnly = True
        Me.PROMOQTYSOLD.Visible = False
        'PROMOFLGIND
        Me.PROMOFLGIND.HeaderText = "PROMOFLGIND"
        Me.PROMOFLGIND.Name = "PROMOFLGIND"
        Me.PROMOFLGIND.ReadOnly = True
        Me.PROMOFLGIND.Visible = False
        'DEBPRICING
        Me.DEBPRICING.HeaderText = "DEBPRICING"
        Me.DEBPRICING.Name = "DEBPRICING"
        Me.DEBPRICING.ReadOnly = True
        Me.DEBPRICING.Visible = False
        'DESCR2
        Me.DESCR2.HeaderText = "DESCR2"
        Me.DESCR2.Name = "DESCR2"
        Me.DESCR2.ReadOnly = True
        Me.DESCR2.Visible = False
        'DEPC
        Me.DEPC.HeaderText = "DEPC"
        Me.DEPC.Name = "DEPC"
        Me.DEPC.ReadOnly = True
        Me.DEPC.Visible = False
        'PIC1
        Me.PIC1.HeaderText = "PIC1"
        Me.PIC1.Name = "PIC1"
        Me.PIC1.ReadOnly = True
        Me.PIC1.Visible = False
        'COSTCODE
        Me.COSTCODE.HeaderText = "COSTCODE"
        Me.COSTCODE.Name = "COSTCODE"
        Me.COSTCODE.ReadOnly = True
        Me.COSTCODE.Visible = False
        'QTYDEC
        Me.QTYDEC.HeaderText = "QTYDEC"
        Me.QTYDEC.Name = "QTYDEC"
        Me.QTYDEC.ReadOnly = True
        Me.QTYDEC.Visible = False
        'NONSTKITEM
        Me.NONSTKITEM.HeaderText = "NONSTKITEM"
        Me.NONSTKITEM.Name = "NONSTKITEM"
        Me.NONSTKITEM.ReadOnly = True
        Me.NONSTKITEM.Visible = False
        'NONSTKCOSTC
        Me.NONSTKCOSTC.HeaderText = "NONSTKCOSTC"
        Me.NONSTKCOSTC.Name = "NONSTKCOSTC"
        Me.NONSTKCOSTC.ReadOnly = True
        Me.NONSTKCOSTC.Visible = False
        'NONSTKMINGP
        Me.NONSTKMINGP.HeaderText = "NONSTKMINGP"
        Me.NONSTKMINGP.Name = "NONSTKMINGP"
        Me.NONSTKMINGP.ReadOnly = True
        Me.NONSTKMINGP.Visible = False
        'REPC
        Me.REPC.HeaderText = "REPC"
        Me.REPC.Name = "REPC"
        Me.REPC.ReadOnly = True
        Me.REPC.Visible = False
        'ORIGSPRICE
        Me.ORIGSPRICE.HeaderText = "ORIGSPRICE"
        Me.ORIGSPRICE.Name = "ORIGSPRICE"
        Me.ORIGSPRICE.ReadOnly = True
        Me.ORIGSPRICE.Visible = False
        'ORIGDISC
        Me.ORIGDISC.HeaderText = "ORIGDISC"
        Me.ORIGDISC.Name = "ORIGDISC"
        Me.ORIGDISC.ReadOnly = True
        Me.ORIGDISC.Visible = False
        'ITEMCOMM
        Me.ITEMCOMM.HeaderText = "COMMITEM"
        Me.ITEMCOMM.Name = "ITEMCOMM"
        Me.ITEMCOMM.ReadOnly = True
        Me.ITEMCOMM.Visible = False
        'REPN
        Me.REPN.HeaderText = "REPN"
        Me.REPN.Name = "REPN"
        Me.REPN.ReadOnly = True
        Me.REPN.Visible = False
        'BACKORDSTATUS
        Me.BACKORDSTATUS.HeaderText = "BACKORDSTATUS"
        Me.BACKORDSTATUS.Name = "BACKORDSTATUS"
        Me.BACKORDSTATUS.ReadOnly = True
        Me.BACKORDSTATUS.Visible = False
        'BACKORDQTY
        Me.BACKORDQTY.HeaderText = "BACKORDQTY"
        Me.BACKORDQTY.Name = "BACKORDQTY"
        Me.BACKORDQTY.ReadOnly = True
        Me.BACKORDQTY.Visible = False
        'SALESORDLINE
        Me.SALESORDLINE.HeaderText = "SALESORDLINE"
        Me.SALESORDLINE.Name = "SALESORDLINE"
        Me.SALESORDLINE.ReadOnly = True
        Me.SALESORDLINE.Visible = False
        'BOLD
        Me.BOLD.HeaderText = "BOLD"
        Me.BOLD.Name = "BOLD"
        Me.BOLD.ReadOnly = True
        Me.BOLD.Visible = False
        'MINGP
        Me.MINGP.HeaderText = "MINGP"
        Me.MINGP.Name = "MINGP"
        Me.MINGP.ReadOnly = True
        Me.MINGP.Visible = False
        'TILEITEM
        Me.TILEITEM.HeaderText = "TILEITEM"
        Me.TILEITEM.Name = "TILEITEM"
        Me.TILEITEM.ReadOnly = True
        Me.TILEITEM.Visible = False
        'SQMBOX
        Me.SQMBOX.HeaderText = "SQMBOX"
        Me.SQMBOX.Name = "SQMBOX"
        Me.SQMBOX.ReadOnly = True
        Me.SQMBOX.Visible = False
        'BOXES
        Me.BOXES.HeaderText = "BOXES"
        Me.BOXES.Name = "BOXES"
        Me.BOXES.ReadOnly = True
        Me.BOXES.Visible = False
        'KITTYPE
        Me.KITTYPE.HeaderText = "KITTYPE"
        Me.KITTYPE.Name = "KITTYPE"
        Me.KITTYPE.ReadOnly = True
        Me.KITTYPE.Visible = False
        'INITNETTSELLEXCL
        Me.INITNETTSELLEXCL.HeaderText = "ORIGNETTEXCL"
        Me.INITNETTSELLEXCL.Name = "INITNETTSELLEXCL"
        Me.INITNETTSELLEXCL.ReadOnly = True
        Me.INITNETTSELLEXCL.Visible = False
        'INITNETTSELLINCL
        Me.INITNETTSELLINCL.HeaderText = "ORIGNETTINCL"
        Me.INITNETTSELLINCL.Name = "INITNETTSELLINCL"
        Me.INITNETTSELLINCL.ReadOnly = True
        Me.INITNETTSELLINCL.Visible = False
        'IDENTIFIER
        Me.IDENTIFIER.HeaderText = "IDENTIFIER"
        Me.IDENTIFIER.Name = "IDENTIFIER"
        Me.IDENTIFIER.ReadOnly = True
        Me.IDENTIFIER.Visible = False
        'btnProdSearch
        Me.btnProdSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnProdSearch.AutoSize = True
        Me.btnProdSearch.BackColor = System.Drawing.Color.Transparent
        Me.btnProdSearch.BackgroundImage = CType(resources.GetObject("btnProdSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnProdSearch.CausesValidation = False
        Me.btnProdSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProdSearch.ForeColor = System.Drawing.Color.Black
        Me.btnProdSearch.Location = New System.Drawing.Point(639, 513)
        Me.btnProdSearch.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnProdSearch.Name = "btnProdSearch"
        Me.btnProdSearch.Size = New System.Drawing.Size(98, 58)
        Me.btnProdSearch.TabIndex = 49
        Me.btnProdSearch.Text = "Stk Search" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(F9)"
        Me.btnProdSearch.UseVisualStyleBackColor = False
        'Panel1
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.lblDateTime)
        Me.Panel1.Location = New System.Drawing.Point(6, 81)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(199, 32)
        Me.Panel1.TabIndex = 20
        'lblDateTime
        Me.lblDateTime.AutoSize = True
        Me.lblDateTime.BackColor = System.Drawing.Color.Transparent
        Me.lblDateTime.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateTime.Location = New System.Drawing.Point(4, 6)
        Me.lblDateTime.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblDateTime.Name = "lblDateTime"
        Me.lblDateTime.Size = New System.Drawing.Size(190, 18)
        Me.lblDateTime.TabIndex = 17
        Me.lblDateTime.Text = "15/08/2006 - 08:12:33"
        'lblHeader
        Me.lblHeader.AutoSize = True
        Me.lblHeader.BackColor = System.Drawing.Color.Gainsboro
        Me.lblHeader.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblHeader.Font = New System.Drawing.Font("Calibri", 45.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblHeader.Location = New System.Drawing.Point(11, 4)
        Me.lblHeader.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(338, 74)
        Me.lblHeader.TabIndex = 18
        Me.lblHeader.Text = "Cash Return"
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'tmrDate
        Me.tmrDate.Enabled = True
        'Panel3
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.lblTillNo)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Location = New System.Drawing.Point(6, 118)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(91, 29)
        Me.Panel3.TabIndex = 22
        'lblTillNo
        Me.lblTillNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTillNo.AutoSize = True
        Me.lblTillNo.BackColor = System.Drawing.Color.Transparent
        Me.lblTillNo.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTillNo.Location = New System.Drawing.Point(50, 4)
        Me.lblTillNo.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTillNo.Name = "lblTillNo"
        Me.lblTillNo.Size = New System.Drawing.Size(14, 19)
        Me.lblTillNo.TabIndex = 19
        Me.lblTillNo.Text = "."
        'Label3
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(2, 4)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 19)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "Till :"
        'btnDelLine
        Me.btnDelLine.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelLine.AutoSize = True
        Me.btnDelLine.BackColor = System.Drawing.Color.Crimson
        Me.btnDelLine.CausesValidation = False
        Me.btnDelLine.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelLine.ForeColor = System.Drawing.Color.Black
        Me.btnDelLine.Location = New System.Drawing.Point(741, 574)
        Me.btnDelLine.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDelLine.Name = "btnDelLine"
        Me.btnDelLine.Size = New System.Drawing.Size(100, 58)
        Me.btnDelLine.TabIndex = 50
        Me.btnDelLine.Text = "Delete Line" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(DEL)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.btnDelLine.UseVisualStyleBackColor = False
        'btnTender
        Me.btnTender.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTender.AutoSize = True
        Me.btnTender.BackColor = System.Drawing.Color.Transparent
        Me.btnTender.BackgroundImage = CType(resources.GetObject("btnTender.BackgroundImage"), System.Drawing.Image)
        Me.btnTender.CausesValidation = False
        Me.btnTender.Font = New System.Drawing.Font("Arial", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTender.ForeColor = System.Drawing.Color.Black
        Me.btnTender.Location = New System.Drawing.Point(701, 639)
        Me.btnTender.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnTender.Name = "btnTender"
        Me.btnTender.Size = New System.Drawing.Size(140, 82)
        Me.btnTender.TabIndex = 41
        Me.btnTender.Text = "TENDER" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(F11)"
        Me.btnTender.UseVisualStyleBackColor = False
        'LBLdUEnOW
        Me.LBLdUEnOW.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LBLdUEnOW.AutoSize = True
        Me.LBLdUEnOW.BackColor = System.Drawing.Color.Gainsboro
        Me.LBLdUEnOW.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBLdUEnOW.ForeColor = System.Drawing.Color.Firebrick
        Me.LBLdUEnOW.Location = New System.Drawing.Point(524, 95)
        Me.LBLdUEnOW.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LBLdUEnOW.Name = "LBLdUEnOW"
        Me.LBLdUEnOW.Size = New System.Drawing.Size(104, 23)
        Me.LBLdUEnOW.TabIndex = 39
        Me.LBLdUEnOW.Text = "Total Items"
        'btnPettyCash
        Me.btnPettyCash.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPettyCash.AutoSize = True
        Me.btnPettyCash.BackColor = System.Drawing.Color.Transparent
        Me.btnPettyCash.BackgroundImage = CType(resources.GetObject("btnPettyCash.BackgroundImage"), System.Drawing.Image)
        Me.btnPettyCash.CausesValidation = False
        Me.btnPettyCash.Font = New System.Drawing.Font("Arial", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPettyCash.ForeColor = System.Drawing.Color.Black
        Me.btnPettyCash.Location = New System.Drawing.Point(6, 638)
        Me.btnPettyCash.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnPettyCash.Name = "btnPettyCash"
        Me.btnPettyCash.Size = New System.Drawing.Size(140, 82)
        Me.btnPettyCash.TabIndex = 43
        Me.btnPettyCash.Text = "TILL" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "DRAWINGS" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(F2)"
        Me.btnPettyCash.UseVisualStyleBackColor = False
        'btnSale
        Me.btnSale.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSale.AutoSize = True
        Me.btnSale.BackColor = System.Drawing.Color.Transparent
        Me.btnSale.BackgroundImage = CType(resources.GetObject("btnSale.BackgroundImage"), System.Drawing.Image)
        Me.btnSale.CausesValidation = False
        Me.btnSale.Font = New System.Drawing.Font("Arial", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSale.ForeColor = System.Drawing.Color.Black
        Me.btnSale.Location = New System.Drawing.Point(150, 638)
        Me.btnSale.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnSale.Name = "btnSale"
        Me.btnSale.Size = New System.Drawing.Size(140, 82)
        Me.btnSale.TabIndex = 44
        Me.btnSale.Text = "CASH" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "RETURN" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(F4)"
        Me.btnSale.UseVisualStyleBackColor = False
        'btnCashUp
        Me.btnCashUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCashUp.AutoSize = True
        Me.btnCashUp.BackColor = System.Drawing.Color.Transparent
        Me.btnCashUp.BackgroundImage = CType(resources.GetObject("btnCashUp.BackgroundImage"), System.Drawing.Image)
        Me.btnCashUp.CausesValidation = False
        Me.btnCashUp.Font = New System.Drawing.Font("Arial", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCashUp.ForeColor = System.Drawing.Color.Black
        Me.btnCashUp.Location = New System.Drawing.Point(294, 639)
        Me.btnCashUp.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnCashUp.Name = "btnCashUp"
        Me.btnCashUp.Size = New System.Drawing.Size(140, 82)
        Me.btnCashUp.TabIndex = 45
        Me.btnCashUp.Text = "CASH-UP" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "END OF DAY" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(F5)"
        Me.btnCashUp.UseVisualStyleBackColor = False
        'lblGrandTotal
        Me.lblGrandTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblGrandTotal.BackColor = System.Drawing.Color.Gainsboro
        Me.lblGrandTotal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGrandTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 33.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGrandTotal.ForeColor = System.Drawing.Color.Firebrick
        Me.lblGrandTotal.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblGrandTotal.Location = New System.Drawing.Point(356, 9)
        Me.lblGrandTotal.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblGrandTotal.Name = "lblGrandTotal"
        Me.lblGrandTotal.Size = New System.Drawing.Size(477, 54)
        Me.lblGrandTotal.TabIndex = 44
        Me.lblGrandTotal.Text = "0.00"
        Me.lblGrandTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'lblQty
        Me.lblQty.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblQty.BackColor = System.Drawing.Color.Gainsboro
        Me.lblQty.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQty.ForeColor = System.Drawing.Color.IndianRed
        Me.lblQty.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblQty.Location = New System.Drawing.Point(666, 94)
        Me.lblQty.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblQty.Name = "lblQty"
        Me.lblQty.Size = New System.Drawing.Size(164, 25)
        Me.lblQty.TabIndex = 45
        Me.lblQty.Text = "0"
        Me.lblQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'tmrFlash
        Me.tmrFlash.Interval = 200
        'btnTelOrders
        Me.btnTelOrders.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnTelOrders.AutoSize = True
        Me.btnTelOrders.BackColor = System.Drawing.Color.Transparent
        Me.btnTelOrders.BackgroundImage = CType(resources.GetObject("btnTelOrders.BackgroundImage"), System.Drawing.Image)
        Me.btnTelOrders.CausesValidation = False
        Me.btnTelOrders.Font = New System.Drawing.Font("Arial", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTelOrders.ForeColor = System.Drawing.Color.Black
        Me.btnTelOrders.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnTelOrders.Location = New System.Drawing.Point(438, 638)
        Me.btnTelOrders.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnTelOrders.Name = "btnTelOrders"
        Me.btnTelOrders.Size = New System.Drawing.Size(147, 82)
        Me.btnTelOrders.TabIndex = 46
        Me.btnTelOrders.Text = "TELEPHONIC" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ORDERS" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(F6)"
        Me.btnTelOrders.UseVisualStyleBackColor = False
        'btnLogout
        Me.btnLogout.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLogout.BackColor = System.Drawing.Color.Transparent
        Me.btnLogout.BackgroundImage = CType(resources.GetObject("btnLogout.BackgroundImage"), System.Drawing.Image)
        Me.btnLogout.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnLogout.CausesValidation = False
        Me.btnLogout.Font = New System.Drawing.Font("Arial", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLogout.ForeColor = System.Drawing.Color.Black
        Me.btnLogout.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLogout.Location = New System.Drawing.Point(557, 638)
        Me.btnLogout.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnLogout.Name = "btnLogout"
        Me.btnLogout.Size = New System.Drawing.Size(140, 82)
        Me.btnLogout.TabIndex = 42
        Me.btnLogout.Text = "LOGOUT" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(ESC)"
        Me.btnLogout.UseVisualStyleBackColor = False
        'Panel2
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.lblUser)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Location = New System.Drawing.Point(101, 118)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(278, 29)
        Me.Panel2.TabIndex = 247
        'lblUser
        Me.lblUser.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblUser.AutoSize = True
        Me.lblUser.BackColor = System.Drawing.Color.Transparent
        Me.lblUser.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUser.Location = New System.Drawing.Point(91, 4)
        Me.lblUser.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(14, 19)
        Me.lblUser.TabIndex = 19
        Me.lblUser.Text = "."
        'Label2
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(2, 4)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 19)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "User :"
        'picPictures
        Me.picPictures.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.picPictures.Location = New System.Drawing.Point(380, 5)
        Me.picPictures.Name = "picPictures"
        Me.picPictures.Size = New System.Drawing.Size(140, 140)
        Me.picPictures.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picPictures.TabIndex = 49
        Me.picPictures.TabStop = False
        'lblVAT2
        Me.lblVAT2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblVAT2.AutoSize = True
        Me.lblVAT2.BackColor = System.Drawing.Color.Gainsboro
        Me.lblVAT2.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVAT2.ForeColor = System.Drawing.Color.Firebrick
        Me.lblVAT2.Location = New System.Drawing.Point(524, 69)
        Me.lblVAT2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblVAT2.Name = "lblVAT2"
        Me.lblVAT2.Size = New System.Drawing.Size(61, 23)
        Me.lblVAT2.TabIndex = 253
        Me.lblVAT2.Text = "V.A.T."
        Me.lblVAT2.Visible = False
        'lblVAT
        Me.lblVAT.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblVAT.BackColor = System.Drawing.Color.Gainsboro
        Me.lblVAT.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblVAT.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVAT.ForeColor = System.Drawing.Color.IndianRed
        Me.lblVAT.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblVAT.Location = New System.Drawing.Point(589, 68)
        Me.lblVAT.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblVAT.Name = "lblVAT"
        Me.lblVAT.Size = New System.Drawing.Size(241, 25)
        Me.lblVAT.TabIndex = 254
        Me.lblVAT.Text = "0"
        Me.lblVAT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblVAT.Visible = False
        'Panel4
        Me.Panel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel4.BackColor = System.Drawing.Color.White
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.lblCo)
        Me.Panel4.Controls.Add(Me.Label4)
        Me.Panel4.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel4.Location = New System.Drawing.Point(6, 151)
        Me.Panel4.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(521, 23)
        Me.Panel4.TabIndex = 260
        'lblCo
        Me.lblCo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCo.AutoSize = True
        Me.lblCo.BackColor = System.Drawing.Color.Transparent
        Me.lblCo.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCo.Location = New System.Drawing.Point(99, 0)
        Me.lblCo.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblCo.Name = "lblCo"
        Me.lblCo.Size = New System.Drawing.Size(14, 19)
        Me.lblCo.TabIndex = 19
        Me.lblCo.Text = "."
        Me.lblCo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblCo.UseMnemonic = False
        'Label4
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(0, 0)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(95, 19)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "Company :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'PrintDialog
        Me.PrintDialog.UseEXDialog = True
        'btnDept1
        Me.btnDept1.BackColor = System.Drawing.Color.MintCream
        Me.btnDept1.CausesValidation = False
        Me.btnDept1.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDept1.ForeColor = System.Drawing.Color.Black
        Me.btnDept1.Location = New System.Drawing.Point(5, 3)
        Me.btnDept1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDept1.Name = "btnDept1"
        Me.btnDept1.Size = New System.Drawing.Size(100, 100)
        Me.btnDept1.TabIndex = 1
        Me.btnDept1.Text = "1"
        Me.btnDept1.UseVisualStyleBackColor = False
        Me.btnDept1.Visible = False
        'Panel5
        Me.Panel5.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel5.Controls.Add(Me.btnDept20)
        Me.Panel5.Controls.Add(Me.btnDept23)
        Me.Panel5.Controls.Add(Me.btnDept24)
        Me.Panel5.Controls.Add(Me.btnDept22)
        Me.Panel5.Controls.Add(Me.btnDept21)
        Me.Panel5.Controls.Add(Me.btnDept19)
        Me.Panel5.Controls.Add(Me.btnDept18)
        Me.Panel5.Controls.Add(Me.btnDept17)
        Me.Panel5.Controls.Add(Me.btnDept16)
        Me.Panel5.Controls.Add(Me.btnDept15)
        Me.Panel5.Controls.Add(Me.btnDept14)
        Me.Panel5.Controls.Add(Me.btnDept13)
        Me.Panel5.Controls.Add(Me.btnDept12)
        Me.Panel5.Controls.Add(Me.btnDept11)
        Me.Panel5.Controls.Add(Me.btnDept10)
        Me.Panel5.Controls.Add(Me.btnDept9)
        Me.Panel5.Controls.Add(Me.btnDept8)
        Me.Panel5.Controls.Add(Me.btnDept7)
        Me.Panel5.Controls.Add(Me.btnDept6)
        Me.Panel5.Controls.Add(Me.btnDept5)
        Me.Panel5.Controls.Add(Me.btnDept4)
        Me.Panel5.Controls.Add(Me.btnDept3)
        Me.Panel5.Controls.Add(Me.btnDept2)
        Me.Panel5.Controls.Add(Me.btnDept1)
        Me.Panel5.Location = New System.Drawing.Point(6, 180)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(634, 424)
        Me.Panel5.TabIndex = 262
        'btnDept20
        Me.btnDept20.BackColor = System.Drawing.Color.MintCream
        Me.btnDept20.CausesValidation = False
        Me.btnDept20.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDept20.ForeColor = System.Drawing.Color.Black
        Me.btnDept20.Location = New System.Drawing.Point(109, 322)
        Me.btnDept20.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDept20.Name = "btnDept20"
        Me.btnDept20.Size = New System.Drawing.Size(100, 100)
        Me.btnDept20.TabIndex = 20
        Me.btnDept20.Text = "20"
        Me.btnDept20.UseVisualStyleBackColor = False
        Me.btnDept20.Visible = False
        'btnDept23
        Me.btnDept23.BackColor = System.Drawing.Color.MintCream
        Me.btnDept23.CausesValidation = False
        Me.btnDept23.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDept23.ForeColor = System.Drawing.Color.Black
        Me.btnDept23.Location = New System.Drawing.Point(421, 322)
        Me.btnDept23.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDept23.Name = "btnDept23"
        Me.btnDept23.Size = New System.Drawing.Size(100, 100)
        Me.btnDept23.TabIndex = 23
        Me.btnDept23.Text = "23"
        Me.btnDept23.UseVisualStyleBackColor = False
        Me.btnDept23.Visible = False
        'btnDept24
        Me.btnDept24.BackColor = System.Drawing.Color.MintCream
        Me.btnDept24.CausesValidation = False
        Me.btnDept24.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDept24.ForeColor = System.Drawing.Color.Black
        Me.btnDept24.Location = New System.Drawing.Point(525, 322)
        Me.btnDept24.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDept24.Name = "btnDept24"
        Me.btnDept24.Size = New System.Drawing.Size(100, 100)
        Me.btnDept24.TabIndex = 24
        Me.btnDept24.Text = "24"
        Me.btnDept24.UseVisualStyleBackColor = False
        Me.btnDept24.Visible = False
        'btnDept22
        Me.btnDept22.BackColor = System.Drawing.Color.MintCream
        Me.btnDept22.CausesValidation = False
        Me.btnDept22.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDept22.ForeColor = System.Drawing.Color.Black
        Me.btnDept22.Location = New System.Drawing.Point(317, 322)
        Me.btnDept22.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDept22.Name = "btnDept22"
        Me.btnDept22.Size = New System.Drawing.Size(100, 100)
        Me.btnDept22.TabIndex = 22
        Me.btnDept22.Text = "22"
        Me.btnDept22.UseVisualStyleBackColor = False
        Me.btnDept22.Visible = False
        'btnDept21
        Me.btnDept21.BackColor = System.Drawing.Color.MintCream
        Me.btnDept21.CausesValidation = False
        Me.btnDept21.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDept21.ForeColor = System.Drawing.Color.Black
        Me.btnDept21.Location = New System.Drawing.Point(213, 322)
        Me.btnDept21.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDept21.Name = "btnDept21"
        Me.btnDept21.Size = New System.Drawing.Size(100, 100)
        Me.btnDept21.TabIndex = 21
        Me.btnDept21.Text = "21"
        Me.btnDept21.UseVisualStyleBackColor = False
        Me.btnDept21.Visible = False
        'btnDept19
        Me.btnDept19.BackColor = System.Drawing.Color.MintCream
        Me.btnDept19.CausesValidation = False
        Me.btnDept19.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDept19.ForeColor = System.Drawing.Color.Black
        Me.btnDept19.Location = New System.Drawing.Point(5, 322)
        Me.btnDept19.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDept19.Name = "btnDept19"
        Me.btnDept19.Size = New System.Drawing.Size(100, 100)
        Me.btnDept19.TabIndex = 19
        Me.btnDept19.Text = "19"
        Me.btnDept19.UseVisualStyleBackColor = False
        Me.btnDept19.Visible = False
        'btnDept18
        Me.btnDept18.BackColor = System.Drawing.Color.MintCream
        Me.btnDept18.CausesValidation = False
        Me.btnDept18.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDept18.ForeColor = System.Drawing.Color.Black
        Me.btnDept18.Location = New System.Drawing.Point(525, 216)
        Me.btnDept18.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDept18.Name = "btnDept18"
        Me.btnDept18.Size = New System.Drawing.Size(100, 100)
        Me.btnDept18.TabIndex = 18
        Me.btnDept18.Text = "18"
        Me.btnDept18.UseVisualStyleBackColor = False
        Me.btnDept18.Visible = False
        'btnDept17
        Me.btnDept17.BackColor = System.Drawing.Color.MintCream
        Me.btnDept17.CausesValidation = False
        Me.btnDept17.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDept17.ForeColor = System.Drawing.Color.Black
        Me.btnDept17.Location = New System.Drawing.Point(421, 216)
        Me.btnDept17.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDept17.Name = "btnDept17"
        Me.btnDept17.Size = New System.Drawing.Size(100, 100)
        Me.btnDept17.TabIndex = 17
        Me.btnDept17.Text = "17"
        Me.btnDept17.UseVisualStyleBackColor = False
        Me.btnDept17.Visible = False
        'btnDept16
        Me.btnDept16.BackColor = System.Drawing.Color.MintCream
        Me.btnDept16.CausesValidation = False
        Me.btnDept16.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDept16.ForeColor = System.Drawing.Color.Black
        Me.btnDept16.Location = New System.Drawing.Point(317, 216)
        Me.btnDept16.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDept16.Name = "btnDept16"
        Me.btnDept16.Size = New System.Drawing.Size(100, 100)
        Me.btnDept16.TabIndex = 16
        Me.btnDept16.Text = "16"
        Me.btnDept16.UseVisualStyleBackColor = False
        Me.btnDept16.Visible = False
        'btnDept15
        Me.btnDept15.BackColor = System.Drawing.Color.MintCream
        Me.btnDept15.CausesValidation = False
        Me.btnDept15.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDept15.ForeColor = System.Drawing.Color.Black
        Me.btnDept15.Location = New System.Drawing.Point(213, 216)
        Me.btnDept15.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDept15.Name = "btnDept15"
        Me.btnDept15.Size = New System.Drawing.Size(100, 100)
        Me.btnDept15.TabIndex = 15
        Me.btnDept15.Text = "15"
        Me.btnDept15.UseVisualStyleBackColor = False
        Me.btnDept15.Visible = False
        'btnDept14
        Me.btnDept14.BackColor = System.Drawing.Color.MintCream
        Me.btnDept14.CausesValidation = False
        Me.btnDept14.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDept14.ForeColor = System.Drawing.Color.Black
        Me.btnDept14.Location = New System.Drawing.Point(109, 216)
        Me.btnDept14.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDept14.Name = "btnDept14"
        Me.btnDept14.Size = New System.Drawing.Size(100, 100)
        Me.btnDept14.TabIndex = 14
        Me.btnDept14.Text = "14"
        Me.btnDept14.UseVisualStyleBackColor = False
        Me.btnDept14.Visible = False
        'btnDept13
        Me.btnDept13.BackColor = System.Drawing.Color.MintCream
        Me.btnDept13.CausesValidation = False
        Me.btnDept13.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDept13.ForeColor = System.Drawing.Color.Black
        Me.btnDept13.Location = New System.Drawing.Point(5, 216)
        Me.btnDept13.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDept13.Name = "btnDept13"
        Me.btnDept13.Size = New System.Drawing.Size(100, 100)
        Me.btnDept13.TabIndex = 13
        Me.btnDept13.Text = "13"
        Me.btnDept13.UseVisualStyleBackColor = False
        Me.btnDept13.Visible = False
        'btnDept12
        Me.btnDept12.BackColor = System.Drawing.Color.MintCream
        Me.btnDept12.CausesValidation = False
        Me.btnDept12.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDept12.ForeColor = System.Drawing.Color.Black
        Me.btnDept12.Location = New System.Drawing.Point(525, 109)
        Me.btnDept12.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDept12.Name = "btnDept12"
        Me.btnDept12.Size = New System.Drawing.Size(100, 100)
        Me.btnDept12.TabIndex = 12
        Me.btnDept12.Text = "12"
        Me.btnDept12.UseVisualStyleBackColor = False
        Me.btnDept12.Visible = False
        'btnDept11
        Me.btnDept11.BackColor = System.Drawing.Color.MintCream
        Me.btnDept11.CausesValidation = False
        Me.btnDept11.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDept11.ForeColor = System.Drawing.Color.Black
        Me.btnDept11.Location = New System.Drawing.Point(421, 109)
        Me.btnDept11.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDept11.Name = "btnDept11"
        Me.btnDept11.Size = New System.Drawing.Size(100, 100)
        Me.btnDept11.TabIndex = 11
        Me.btnDept11.Text = "11"
        Me.btnDept11.UseVisualStyleBackColor = False
        Me.btnDept11.Visible = False
        'btnDept10
        Me.btnDept10.BackColor = System.Drawing.Color.MintCream
        Me.btnDept10.CausesValidation = False
        Me.btnDept10.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDept10.ForeColor = System.Drawing.Color.Black
        Me.btnDept10.Location = New System.Drawing.Point(317, 109)
        Me.btnDept10.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDept10.Name = "btnDept10"
        Me.btnDept10.Size = New System.Drawing.Size(100, 100)
        Me.btnDept10.TabIndex = 10
        Me.btnDept10.Text = "10"
        Me.btnDept10.UseVisualStyleBackColor = False
        Me.btnDept10.Visible = False
        'btnDept9
        Me.btnDept9.BackColor = System.Drawing.Color.MintCream
        Me.btnDept9.CausesValidation = False
        Me.btnDept9.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDept9.ForeColor = System.Drawing.Color.Black
        Me.btnDept9.Location = New System.Drawing.Point(213, 109)
        Me.btnDept9.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDept9.Name = "btnDept9"
        Me.btnDept9.Size = New System.Drawing.Size(100, 100)
        Me.btnDept9.TabIndex = 9
        Me.btnDept9.Text = "9"
        Me.btnDept9.UseVisualStyleBackColor = False
        Me.btnDept9.Visible = False
        'btnDept8
        Me.btnDept8.BackColor = System.Drawing.Color.MintCream
        Me.btnDept8.CausesValidation = False
        Me.btnDept8.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDept8.ForeColor = System.Drawing.Color.Black
        Me.btnDept8.Location = New System.Drawing.Point(109, 109)
        Me.btnDept8.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDept8.Name = "btnDept8"
        Me.btnDept8.Size = New System.Drawing.Size(100, 100)
        Me.btnDept8.TabIndex = 8
        Me.btnDept8.Text = "8"
        Me.btnDept8.UseVisualStyleBackColor = False
        Me.btnDept8.Visible = False
        'btnDept7
        Me.btnDept7.BackColor = System.Drawing.Color.MintCream
        Me.btnDept7.CausesValidation = False
        Me.btnDept7.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDept7.ForeColor = System.Drawing.Color.Black
        Me.btnDept7.Location = New System.Drawing.Point(5, 109)
        Me.btnDept7.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDept7.Name = "btnDept7"
        Me.btnDept7.Size = New System.Drawing.Size(100, 100)
        Me.btnDept7.TabIndex = 7
        Me.btnDept7.Text = "7"
        Me.btnDept7.UseVisualStyleBackColor = False
        Me.btnDept7.Visible = False
        'btnDept6
        Me.btnDept6.BackColor = System.Drawing.Color.MintCream
        Me.btnDept6.CausesValidation = False
        Me.btnDept6.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDept6.ForeColor = System.Drawing.Color.Black
        Me.btnDept6.Location = New System.Drawing.Point(525, 3)
        Me.btnDept6.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDept6.Name = "btnDept6"
        Me.btnDept6.Size = New System.Drawing.Size(100, 100)
        Me.btnDept6.TabIndex = 6
        Me.btnDept6.Text = "6"
        Me.btnDept6.UseVisualStyleBackColor = False
        Me.btnDept6.Visible = False
        'btnDept5
        Me.btnDept5.BackColor = System.Drawing.Color.MintCream
        Me.btnDept5.CausesValidation = False
        Me.btnDept5.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDept5.ForeColor = System.Drawing.Color.Black
        Me.btnDept5.Location = New System.Drawing.Point(421, 3)
        Me.btnDept5.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDept5.Name = "btnDept5"
        Me.btnDept5.Size = New System.Drawing.Size(100, 100)
        Me.btnDept5.TabIndex = 5
        Me.btnDept5.Text = "5"
        Me.btnDept5.UseVisualStyleBackColor = False
        Me.btnDept5.Visible = False
        'btnDept4
        Me.btnDept4.BackColor = System.Drawing.Color.MintCream
        Me.btnDept4.CausesValidation = False
        Me.btnDept4.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDept4.ForeColor = System.Drawing.Color.Black
        Me.btnDept4.Location = New System.Drawing.Point(317, 3)
        Me.btnDept4.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDept4.Name = "btnDept4"
        Me.btnDept4.Size = New System.Drawing.Size(100, 100)
        Me.btnDept4.TabIndex = 4
        Me.btnDept4.Text = "4"
        Me.btnDept4.UseVisualStyleBackColor = False
        Me.btnDept4.Visible = False
        'btnDept3
        Me.btnDept3.BackColor = System.Drawing.Color.MintCream
        Me.btnDept3.CausesValidation = False
        Me.btnDept3.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDept3.ForeColor = System.Drawing.Color.Black
        Me.btnDept3.Location = New System.Drawing.Point(213, 3)
        Me.btnDept3.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDept3.Name = "btnDept3"
        Me.btnDept3.Size = New System.Drawing.Size(100, 100)
        Me.btnDept3.TabIndex = 3
        Me.btnDept3.Text = "3"
        Me.btnDept3.UseVisualStyleBackColor = False
        Me.btnDept3.Visible = False
        'btnDept2
        Me.btnDept2.BackColor = System.Drawing.Color.MintCream
        Me.btnDept2.CausesValidation = False
        Me.btnDept2.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDept2.ForeColor = System.Drawing.Color.Black
        Me.btnDept2.Location = New System.Drawing.Point(109, 3)
        Me.btnDept2.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDept2.Name = "btnDept2"
        Me.btnDept2.Size = New System.Drawing.Size(100, 100)
        Me.btnDept2.TabIndex = 2
        Me.btnDept2.Text = "2"
        Me.btnDept2.UseVisualStyleBackColor = False
        Me.btnDept2.Visible = False
        'btnPrevious
        Me.btnPrevious.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrevious.AutoSize = True
        Me.btnPrevious.BackColor = System.Drawing.Color.Transparent
        Me.btnPrevious.BackgroundImage = CType(resources.GetObject("btnPrevious.BackgroundImage"), System.Drawing.Image)
        Me.btnPrevious.CausesValidation = False
        Me.btnPrevious.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrevious.ForeColor = System.Drawing.Color.Black
        Me.btnPrevious.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPrevious.Location = New System.Drawing.Point(452, 513)
        Me.btnPrevious.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(90, 58)
        Me.btnPrevious.TabIndex = 25
        Me.btnPrevious.Text = "Prev Line" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(UP)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.btnPrevious.UseVisualStyleBackColor = False
        'btnNext
        Me.btnNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNext.AutoSize = True
        Me.btnNext.BackColor = System.Drawing.Color.Transparent
        Me.btnNext.BackgroundImage = CType(resources.GetObject("btnNext.BackgroundImage"), System.Drawing.Image)
        Me.btnNext.CausesValidation = False
        Me.btnNext.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNext.ForeColor = System.Drawing.Color.Black
        Me.btnNext.Location = New System.Drawing.Point(548, 513)
        Me.btnNext.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(90, 58)
        Me.btnNext.TabIndex = 26
        Me.btnNext.Text = "Next Line" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(DOWN)"
        Me.btnNext.UseVisualStyleBackColor = False
        'btnNote
        Me.btnNote.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNote.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnNote.CausesValidation = False
        Me.btnNote.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNote.ForeColor = System.Drawing.Color.Black
        Me.btnNote.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnNote.Location = New System.Drawing.Point(548, 575)
        Me.btnNote.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnNote.Name = "btnNote"
        Me.btnNote.Size = New System.Drawing.Size(90, 58)
        Me.btnNote.TabIndex = 269
        Me.btnNote.Text = "Note" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Request"
        Me.btnNote.UseVisualStyleBackColor = False
        'btnTakeAway
        Me.btnTakeAway.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnTakeAway.BackColor = System.Drawing.Color.PaleTurquoise
        Me.btnTakeAway.CausesValidation = False
        Me.btnTakeAway.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTakeAway.Font = New System.Drawing.Font("Arial", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTakeAway.ForeColor = System.Drawing.Color.Black
        Me.btnTakeAway.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnTakeAway.Location = New System.Drawing.Point(6, 562)
        Me.btnTakeAway.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnTakeAway.Name = "btnTakeAway"
        Me.btnTakeAway.Size = New System.Drawing.Size(115, 70)
        Me.btnTakeAway.TabIndex = 48
        Me.btnTakeAway.Text = "TAKE" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "AWAY"
        Me.btnTakeAway.UseVisualStyleBackColor = False
        'btnStaff
        Me.btnStaff.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnStaff.BackColor = System.Drawing.Color.Orchid
        Me.btnStaff.CausesValidation = False
        Me.btnStaff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnStaff.Font = New System.Drawing.Font("Arial", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStaff.ForeColor = System.Drawing.Color.Black
        Me.btnStaff.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnStaff.Location = New System.Drawing.Point(125, 562)
        Me.btnStaff.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnStaff.Name = "btnStaff"
        Me.btnStaff.Size = New System.Drawing.Size(115, 70)
        Me.btnStaff.TabIndex = 264
        Me.btnStaff.Text = "STAFF"
        Me.btnStaff.UseVisualStyleBackColor = False
        'btnTables
        Me.btnTables.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnTables.BackColor = System.Drawing.Color.OrangeRed
        Me.btnTables.CausesValidation = False
        Me.btnTables.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTables.Font = New System.Drawing.Font("Arial", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTables.ForeColor = System.Drawing.Color.Black
        Me.btnTables.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnTables.Location = New System.Drawing.Point(244, 562)
        Me.btnTables.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnTables.Name = "btnTables"
        Me.btnTables.Size = New System.Drawing.Size(115, 70)
        Me.btnTables.TabIndex = 265
        Me.btnTables.Text = "TABLES"
        Me.btnTables.UseVisualStyleBackColor = False
        'btnQty
        Me.btnQty.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnQty.AutoSize = True
        Me.btnQty.BackColor = System.Drawing.Color.PaleVioletRed
        Me.btnQty.CausesValidation = False
        Me.btnQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQty.ForeColor = System.Drawing.Color.Black
        Me.btnQty.Location = New System.Drawing.Point(639, 575)
        Me.btnQty.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnQty.Name = "btnQty"
        Me.btnQty.Size = New System.Drawing.Size(101, 58)
        Me.btnQty.TabIndex = 266
        Me.btnQty.Text = "Multiple Qty" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(F8)"
        Me.btnQty.UseVisualStyleBackColor = False
        'btnCancelKitchenPrint
        Me.btnCancelKitchenPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelKitchenPrint.AutoSize = True
        Me.btnCancelKitchenPrint.BackColor = System.Drawing.Color.Wheat
        Me.btnCancelKitchenPrint.CausesValidation = False
        Me.btnCancelKitchenPrint.Font = New System.Drawing.Font("Arial", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelKitchenPrint.ForeColor = System.Drawing.Color.Black
        Me.btnCancelKitchenPrint.Location = New System.Drawing.Point(286, 640)
        Me.btnCancelKitchenPrint.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnCancelKitchenPrint.Name = "btnCancelKitchenPrint"
        Me.btnCancelKitchenPrint.Size = New System.Drawing.Size(269, 81)
        Me.btnCancelKitchenPrint.TabIndex = 267
        Me.btnCancelKitchenPrint.Text = "CANCEL LINE ITEM PRINT" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "TO KITCHEN PRINTER" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.btnCancelKitchenPrint.UseVisualStyleBackColor = False
        Me.btnCancelKitchenPrint.Visible = False
        'txtScan
        '
        Me.txtScan.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtScan.Location = New System.Drawing.Point(210, 81)
        Me.txtScan.Name = "txtScan"
        Me.txtScan.Size = New System.Drawing.Size(165, 31)
        Me.txtScan.TabIndex = 0
        '
        'btnScan
        Me.btnScan.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnScan.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnScan.CausesValidation = False
        Me.btnScan.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnScan.ForeColor = System.Drawing.Color.Black
        Me.btnScan.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnScan.Location = New System.Drawing.Point(455, 575)
        Me.btnScan.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnScan.Name = "btnScan"
        Me.btnScan.Size = New System.Drawing.Size(90, 58)
        Me.btnScan.TabIndex = 269
        Me.btnScan.Text = "Scan" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Barcode"
        Me.btnScan.UseVisualStyleBackColor = False
        'Panel6
        Me.Panel6.BackColor = System.Drawing.Color.White
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel6.Controls.Add(Me.lblVersion)
        Me.Panel6.Location = New System.Drawing.Point(209, 81)
        Me.Panel6.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(170, 32)
        Me.Panel6.TabIndex = 270
        'lblVersion
        Me.lblVersion.AutoSize = True
        Me.lblVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblVersion.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.Location = New System.Drawing.Point(4, 6)
        Me.lblVersion.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(64, 14)
        Me.lblVersion.TabIndex = 17
        Me.lblVersion.Text = "Version : "
        'picLogo
        Me.picLogo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.picLogo.Location = New System.Drawing.Point(526, 5)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(140, 140)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picLogo.TabIndex = 271
        Me.picLogo.TabStop = False
        'lblDocDisc
        Me.lblDocDisc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDocDisc.AutoSize = True
        Me.lblDocDisc.BackColor = System.Drawing.Color.Gainsboro
        Me.lblDocDisc.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDocDisc.ForeColor = System.Drawing.Color.Firebrick
        Me.lblDocDisc.Location = New System.Drawing.Point(546, 151)
        Me.lblDocDisc.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblDocDisc.Name = "lblDocDisc"
        Me.lblDocDisc.Size = New System.Drawing.Size(120, 23)
        Me.lblDocDisc.TabIndex = 273
        Me.lblDocDisc.Text = "Doc Discount"
        Me.lblDocDisc.Visible = False
        'lblDocDiscAmount
        Me.lblDocDiscAmount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDocDiscAmount.BackColor = System.Drawing.Color.Gainsboro
        Me.lblDocDiscAmount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDocDiscAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDocDiscAmount.ForeColor = System.Drawing.Color.IndianRed
        Me.lblDocDiscAmount.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblDocDiscAmount.Location = New System.Drawing.Point(671, 148)
        Me.lblDocDiscAmount.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblDocDiscAmount.Name = "lblDocDiscAmount"
        Me.lblDocDiscAmount.Size = New System.Drawing.Size(162, 25)
        Me.lblDocDiscAmount.TabIndex = 272
        Me.lblDocDiscAmount.Text = "0.00"
        Me.lblDocDiscAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblDocDiscAmount.Visible = False
        'btnDocDisc
        Me.btnDocDisc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDocDisc.AutoSize = True
        Me.btnDocDisc.BackColor = System.Drawing.Color.Gainsboro
        Me.btnDocDisc.CausesValidation = False
        Me.btnDocDisc.FlatAppearance.BorderSize = 0
        Me.btnDocDisc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDocDisc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDocDisc.ForeColor = System.Drawing.Color.Firebrick
        Me.btnDocDisc.Location = New System.Drawing.Point(605, 161)
        Me.btnDocDisc.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDocDisc.Name = "btnDocDisc"
        Me.btnDocDisc.Size = New System.Drawing.Size(10, 10)
        Me.btnDocDisc.TabIndex = 274
        Me.btnDocDisc.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnDocDisc.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.btnDocDisc.UseVisualStyleBackColor = False
        Me.btnDocDisc.Visible = False
        'btnSuperUser
        Me.btnSuperUser.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSuperUser.BackColor = System.Drawing.Color.Khaki
        Me.btnSuperUser.CausesValidation = False
        Me.btnSuperUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSuperUser.ForeColor = System.Drawing.Color.Black
        Me.btnSuperUser.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnSuperUser.Location = New System.Drawing.Point(741, 513)
        Me.btnSuperUser.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnSuperUser.Name = "btnSuperUser"
        Me.btnSuperUser.Size = New System.Drawing.Size(100, 58)
        Me.btnSuperUser.TabIndex = 270
        Me.btnSuperUser.Text = "Supervisor" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Access"
        Me.btnSuperUser.UseVisualStyleBackColor = False
        'btnParkSale
        Me.btnParkSale.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnParkSale.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnParkSale.CausesValidation = False
        Me.btnParkSale.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnParkSale.ForeColor = System.Drawing.Color.Black
        Me.btnParkSale.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnParkSale.Location = New System.Drawing.Point(362, 574)
        Me.btnParkSale.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnParkSale.Name = "btnParkSale"
        Me.btnParkSale.Size = New System.Drawing.Size(90, 58)
        Me.btnParkSale.TabIndex = 270
        Me.btnParkSale.Text = "Park" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Sale (F4)"
        Me.btnParkSale.UseVisualStyleBackColor = False
        Me.btnParkSale.Visible = False
        'btnParkSaleImport
        Me.btnParkSaleImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnParkSaleImport.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnParkSaleImport.CausesValidation = False
        Me.btnParkSaleImport.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnParkSaleImport.ForeColor = System.Drawing.Color.Black
        Me.btnParkSaleImport.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnParkSaleImport.Location = New System.Drawing.Point(362, 574)
        Me.btnParkSaleImport.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnParkSaleImport.Name = "btnParkSaleImport"
        Me.btnParkSaleImport.Size = New System.Drawing.Size(90, 58)
        Me.btnParkSaleImport.TabIndex = 275
        Me.btnParkSaleImport.Text = "Import Park" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Sale (F10)"
        Me.btnParkSaleImport.UseVisualStyleBackColor = False
        Me.btnParkSaleImport.Visible = False
        'btnMinForm
        Me.btnMinForm.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMinForm.AutoSize = True
        Me.btnMinForm.BackColor = System.Drawing.Color.Khaki
        Me.btnMinForm.CausesValidation = False
        Me.btnMinForm.Enabled = False
        Me.btnMinForm.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMinForm.ForeColor = System.Drawing.Color.Black
        Me.btnMinForm.Location = New System.Drawing.Point(721, 123)
        Me.btnMinForm.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnMinForm.Name = "btnMinForm"
        Me.btnMinForm.Size = New System.Drawing.Size(120, 24)
        Me.btnMinForm.TabIndex = 276
        Me.btnMinForm.Text = "Minimize Screen ([)"
        Me.btnMinForm.UseVisualStyleBackColor = False
        Me.btnMinForm.Visible = False
        'btnMaxForm
        Me.btnMaxForm.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnMaxForm.AutoSize = True
        Me.btnMaxForm.BackColor = System.Drawing.Color.Transparent
        Me.btnMaxForm.BackgroundImage = CType(resources.GetObject("btnMaxForm.BackgroundImage"), System.Drawing.Image)
        Me.btnMaxForm.CausesValidation = False
        Me.btnMaxForm.Enabled = False
        Me.btnMaxForm.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMaxForm.ForeColor = System.Drawing.Color.Black
        Me.btnMaxForm.Location = New System.Drawing.Point(742, 536)
        Me.btnMaxForm.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnMaxForm.Name = "btnMaxForm"
        Me.btnMaxForm.Size = New System.Drawing.Size(99, 19)
        Me.btnMaxForm.TabIndex = 277
        Me.btnMaxForm.Text = "Restore Screen  (])"
        Me.btnMaxForm.UseVisualStyleBackColor = False
        Me.btnMaxForm.Visible = False
        'FRMPOS101
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ClientSize = New System.Drawing.Size(844, 724)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnPrevious)
        Me.Controls.Add(Me.grdSale)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnMinForm)
        Me.Controls.Add(Me.btnParkSaleImport)
        Me.Controls.Add(Me.btnParkSale)
        Me.Controls.Add(Me.btnNote)
        Me.Controls.Add(Me.btnScan)
        Me.Controls.Add(Me.txtScan)
        Me.Controls.Add(Me.lblDocDisc)
        Me.Controls.Add(Me.btnDocDisc)
        Me.Controls.Add(Me.btnSuperUser)
        Me.Controls.Add(Me.lblDocDiscAmount)
        Me.Controls.Add(Me.picLogo)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.btnQty)
        Me.Controls.Add(Me.btnTables)
        Me.Controls.Add(Me.btnStaff)
        Me.Controls.Add(Me.btnTakeAway)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.lblVAT)
        Me.Controls.Add(Me.lblVAT2)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.btnLogout)
        Me.Controls.Add(Me.picPictures)
        Me.Controls.Add(Me.lblQty)
        Me.Controls.Add(Me.lblGrandTotal)
        Me.Controls.Add(Me.btnSale)
        Me.Controls.Add(Me.btnPettyCash)
        Me.Controls.Add(Me.LBLdUEnOW)
        Me.Controls.Add(Me.btnProdSearch)
        Me.Controls.Add(Me.btnDelLine)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnTender)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.btnTelOrders)
        Me.Controls.Add(Me.btnCashUp)
        Me.Controls.Add(Me.btnCancelKitchenPrint)
        Me.Controls.Add(Me.btnMaxForm)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRMPOS101"
        Me.TopMost = True
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.grdSale, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.picPictures, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
