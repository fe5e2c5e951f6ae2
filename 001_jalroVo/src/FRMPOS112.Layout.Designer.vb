Partial Class FRMPOS112
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnTable1 = New System.Windows.Forms.Button
        Me.btnTable2 = New System.Windows.Forms.Button
        Me.btnTable3 = New System.Windows.Forms.Button
        Me.btnTable4 = New System.Windows.Forms.Button
        Me.btnTable5 = New System.Windows.Forms.Button
        Me.btnTable6 = New System.Windows.Forms.Button
        Me.btnTable12 = New System.Windows.Forms.Button
        Me.btnTable11 = New System.Windows.Forms.Button
        Me.btnTable10 = New System.Windows.Forms.Button
        Me.btnTable9 = New System.Windows.Forms.Button
        Me.btnTable8 = New System.Windows.Forms.Button
        Me.btnTable7 = New System.Windows.Forms.Button
        Me.btnTable18 = New System.Windows.Forms.Button
        Me.btnTable17 = New System.Windows.Forms.Button
        Me.btnTable16 = New System.Windows.Forms.Button
        Me.btnTable15 = New System.Windows.Forms.Button
        Me.btnTable14 = New System.Windows.Forms.Button
        Me.btnTable13 = New System.Windows.Forms.Button
        Me.btnTable24 = New System.Windows.Forms.Button
        Me.btnTable23 = New System.Windows.Forms.Button
        Me.btnTable22 = New System.Windows.Forms.Button
        Me.btnTable21 = New System.Windows.Forms.Button
        Me.btnTable20 = New System.Windows.Forms.Button
        Me.btnTable19 = New System.Windows.Forms.Button
        Me.btnTable30 = New System.Windows.Forms.Button
        Me.btnTable29 = New System.Windows.Forms.Button
        Me.btnTable28 = New System.Windows.Forms.Button
        Me.btnTable27 = New System.Windows.Forms.Button
        Me.btnTable26 = New System.Windows.Forms.Button
        Me.btnTable25 = New System.Windows.Forms.Button
        Me.btnDebSalesOrderNew = New System.Windows.Forms.Button
        Me.btnDebCashSale = New System.Windows.Forms.Button
        Me.btnDebSalesOrderEdit = New System.Windows.Forms.Button
        Me.btnClean = New System.Windows.Forms.Button
        Me.btnDebSalesOrderPrint = New System.Windows.Forms.Button
        Me.PrintDialog = New System.Windows.Forms.PrintDialog
        Me.grdSale = New System.Windows.Forms.DataGridView
        Me.LINE = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CODE = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DESCR1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.QTY = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.UPRICE = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DISCAMNT = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DISCVAL = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DISCTYPE = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TOTAL = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.VATVAL = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.COSTEXCL = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.COSTINCL = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NETTSELLEXCL = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NETTSELLINCL = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.MAXDISCPERCT = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PER = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.UNITSPACK = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ONHAND = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AVAILABLE = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TAXCODE = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TAXPERCT = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SERVITEM = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SELLNEGOH = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.MATRIX = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SIZEC = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.COLC = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SELLBELCOST = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ONPROMO = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PROMOMAXQTY = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PROMOQTYSOLD = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PROMOFLGIND = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DEBPRICING = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DESCR2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DEPC = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PIC1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.COSTCODE = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.QTYDEC = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NONSTKITEM = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NONSTKCOSTC = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NONSTKMINGP = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.REPC = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ORIGSPRICE = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ORIGDISC = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ITEMCOMM = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.REPN = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BACKORDSTATUS = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BACKORDQTY = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SALESORDLINE = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.STKWHOUSE = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BOLD = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.MINGP = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.RESERVEDQTY = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FCURRSPRICE = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FCURRTOT = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TILEITEM = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SQMBOX = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BOXES = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.btnDebSalesOrderSplit = New System.Windows.Forms.Button
        Me.tabCtrl = New System.Windows.Forms.TabControl
        Me.tabProj1 = New System.Windows.Forms.TabPage
        Me.tabProj2 = New System.Windows.Forms.TabPage
        Me.btnTable31 = New System.Windows.Forms.Button
        Me.btnTable32 = New System.Windows.Forms.Button
        Me.btnTable33 = New System.Windows.Forms.Button
        Me.btnTable34 = New System.Windows.Forms.Button
        Me.btnTable35 = New System.Windows.Forms.Button
        Me.btnTable36 = New System.Windows.Forms.Button
        Me.btnTable37 = New System.Windows.Forms.Button
        Me.btnTable59 = New System.Windows.Forms.Button
        Me.btnTable60 = New System.Windows.Forms.Button
        Me.btnTable38 = New System.Windows.Forms.Button
        Me.btnTable39 = New System.Windows.Forms.Button
        Me.btnTable58 = New System.Windows.Forms.Button
        Me.btnTable40 = New System.Windows.Forms.Button
        Me.btnTable54 = New System.Windows.Forms.Button
        Me.btnTable53 = New System.Windows.Forms.Button
        Me.btnTable57 = New System.Windows.Forms.Button
        Me.btnTable52 = New System.Windows.Forms.Button
        Me.btnTable41 = New System.Windows.Forms.Button
        Me.btnTable56 = New System.Windows.Forms.Button
        Me.btnTable42 = New System.Windows.Forms.Button
        Me.btnTable55 = New System.Windows.Forms.Button
        Me.btnTable43 = New System.Windows.Forms.Button
        Me.btnTable44 = New System.Windows.Forms.Button
        Me.btnTable45 = New System.Windows.Forms.Button
        Me.btnTable46 = New System.Windows.Forms.Button
        Me.btnTable51 = New System.Windows.Forms.Button
        Me.btnTable47 = New System.Windows.Forms.Button
        Me.btnTable50 = New System.Windows.Forms.Button
        Me.btnTable48 = New System.Windows.Forms.Button
        Me.btnTable49 = New System.Windows.Forms.Button
        Me.tabProj3 = New System.Windows.Forms.TabPage
        Me.btnTable61 = New System.Windows.Forms.Button
        Me.btnTable62 = New System.Windows.Forms.Button
        Me.btnTable63 = New System.Windows.Forms.Button
        Me.btnTable64 = New System.Windows.Forms.Button
        Me.btnTable65 = New System.Windows.Forms.Button
        Me.btnTable66 = New System.Windows.Forms.Button
        Me.btnTable67 = New System.Windows.Forms.Button
        Me.btnTable89 = New System.Windows.Forms.Button
        Me.btnTable90 = New System.Windows.Forms.Button
        Me.btnTable68 = New System.Windows.Forms.Button
        Me.btnTable69 = New System.Windows.Forms.Button
        Me.btnTable88 = New System.Windows.Forms.Button
        Me.btnTable70 = New System.Windows.Forms.Button
        Me.btnTable84 = New System.Windows.Forms.Button
        Me.btnTable83 = New System.Windows.Forms.Button
        Me.btnTable87 = New System.Windows.Forms.Button
        Me.btnTable82 = New System.Windows.Forms.Button
        Me.btnTable71 = New System.Windows.Forms.Button
        Me.btnTable86 = New System.Windows.Forms.Button
        Me.btnTable72 = New System.Windows.Forms.Button
        Me.btnTable85 = New System.Windows.Forms.Button
        Me.btnTable73 = New System.Windows.Forms.Button
        Me.btnTable74 = New System.Windows.Forms.Button
        Me.btnTable75 = New System.Windows.Forms.Button
        Me.btnTable76 = New System.Windows.Forms.Button
        Me.btnTable81 = New System.Windows.Forms.Button
        Me.btnTable77 = New System.Windows.Forms.Button
        Me.btnTable80 = New System.Windows.Forms.Button
        Me.btnTable78 = New System.Windows.Forms.Button
        Me.btnTable79 = New System.Windows.Forms.Button
        Me.tabProj4 = New System.Windows.Forms.TabPage
        Me.btnTable91 = New System.Windows.Forms.Button
        Me.btnTable92 = New System.Windows.Forms.Button
        Me.btnTable93 = New System.Windows.Forms.Button
        Me.btnTable94 = New System.Windows.Forms.Button
        Me.btnTable95 = New System.Windows.Forms.Button
        Me.btnTable96 = New System.Windows.Forms.Button
        Me.btnTable97 = New System.Windows.Forms.Button
        Me.btnTable119 = New System.Windows.Forms.Button
        Me.btnTable120 = New System.Windows.Forms.Button
        Me.btnTable98 = New System.Windows.Forms.Button
        Me.btnTable99 = New System.Windows.Forms.Button
        Me.btnTable118 = New System.Windows.Forms.Button
        Me.btnTable100 = New System.Windows.Forms.Button
        Me.btnTable114 = New System.Windows.Forms.Button
        Me.btnTable113 = New System.Windows.Forms.Button
        Me.btnTable117 = New System.Windows.Forms.Button
        Me.btnTable112 = New System.Windows.Forms.Button
        Me.btnTable101 = New System.Windows.Forms.Button
        Me.btnTable116 = New System.Windows.Forms.Button
        Me.btnTable102 = New System.Windows.Forms.Button
        Me.btnTable115 = New System.Windows.Forms.Button
        Me.btnTable103 = New System.Windows.Forms.Button
        Me.btnTable104 = New System.Windows.Forms.Button
        Me.btnTable105 = New System.Windows.Forms.Button
        Me.btnTable106 = New System.Windows.Forms.Button
        Me.btnTable111 = New System.Windows.Forms.Button
        Me.btnTable107 = New System.Windows.Forms.Button
        Me.btnTable110 = New System.Windows.Forms.Button
        Me.btnTable108 = New System.Windows.Forms.Button
        Me.btnTable109 = New System.Windows.Forms.Button
        Me.tabProj5 = New System.Windows.Forms.TabPage
        Me.btnTable121 = New System.Windows.Forms.Button
        Me.btnTable122 = New System.Windows.Forms.Button
        Me.btnTable123 = New System.Windows.Forms.Button
        Me.btnTable124 = New System.Windows.Forms.Button
        Me.btnTable125 = New System.Windows.Forms.Button
        Me.btnTable126 = New System.Windows.Forms.Button
        Me.btnTable127 = New System.Windows.Forms.Button
        Me.btnTable149 = New System.Windows.Forms.Button
        Me.btnTable150 = New System.Windows.Forms.Button
        Me.btnTable128 = New System.Windows.Forms.Button
        Me.btnTable129 = New System.Windows.Forms.Button
        Me.btnTable148 = New System.Windows.Forms.Button
        Me.btnTable130 = New System.Windows.Forms.Button
        Me.btnTable144 = New System.Windows.Forms.Button
        Me.btnTable143 = New System.Windows.Forms.Button
        Me.btnTable147 = New System.Windows.Forms.Button
        Me.btnTable142 = New System.Windows.Forms.Button
        Me.btnTable131 = New System.Windows.Forms.Button
        Me.btnTable146 = New System.Windows.Forms.Button
        Me.btnTable132 = New System.Windows.Forms.Button
        Me.btnTable145 = New System.Windows.Forms.Button
        Me.btnTable133 = New System.Windows.Forms.Button
        Me.btnTable134 = New System.Windows.Forms.Button
        Me.btnTable135 = New System.Windows.Forms.Button
        Me.btnTable136 = New System.Windows.Forms.Button
        Me.btnTable141 = New System.Windows.Forms.Button
        Me.btnTable137 = New System.Windows.Forms.Button
        Me.btnTable140 = New System.Windows.Forms.Button
        Me.btnTable138 = New System.Windows.Forms.Button
        Me.btnTable139 = New System.Windows.Forms.Button
        Me.tabProj6 = New System.Windows.Forms.TabPage
        Me.btnTable151 = New System.Windows.Forms.Button
        Me.btnTable152 = New System.Windows.Forms.Button
        Me.btnTable153 = New System.Windows.Forms.Button
        Me.btnTable154 = New System.Windows.Forms.Button
        Me.btnTable155 = New System.Windows.Forms.Button
        Me.btnTable156 = New System.Windows.Forms.Button
        Me.btnTable157 = New System.Windows.Forms.Button
        Me.btnTable179 = New System.Windows.Forms.Button
        Me.btnTable180 = New System.Windows.Forms.Button
        Me.btnTable158 = New System.Windows.Forms.Button
        Me.btnTable159 = New System.Windows.Forms.Button
        Me.btnTable178 = New System.Windows.Forms.Button
        Me.btnTable160 = New System.Windows.Forms.Button
        Me.btnTable174 = New System.Windows.Forms.Button
        Me.btnTable173 = New System.Windows.Forms.Button
        Me.btnTable177 = New System.Windows.Forms.Button
        Me.btnTable172 = New System.Windows.Forms.Button
        Me.btnTable161 = New System.Windows.Forms.Button
        Me.btnTable176 = New System.Windows.Forms.Button
        Me.btnTable162 = New System.Windows.Forms.Button
        Me.btnTable175 = New System.Windows.Forms.Button
        Me.btnTable163 = New System.Windows.Forms.Button
        Me.btnTable164 = New System.Windows.Forms.Button
        Me.btnTable165 = New System.Windows.Forms.Button
        Me.btnTable166 = New System.Windows.Forms.Button
        Me.btnTable171 = New System.Windows.Forms.Button
        Me.btnTable167 = New System.Windows.Forms.Button
        Me.btnTable170 = New System.Windows.Forms.Button
        Me.btnTable168 = New System.Windows.Forms.Button
        Me.btnTable169 = New System.Windows.Forms.Button
        CType(Me.grdSale, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabCtrl.SuspendLayout()
        Me.tabProj1.SuspendLayout()
        Me.tabProj2.SuspendLayout()
        Me.tabProj3.SuspendLayout()
        Me.tabProj4.SuspendLayout()
        Me.tabProj5.SuspendLayout()
        Me.tabProj6.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.AliceBlue
        Me.btnCancel.CausesValidation = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.Black
        Me.btnCancel.Location = New System.Drawing.Point(12, 690)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(990, 70)
        Me.btnCancel.TabIndex = 37
        Me.btnCancel.Text = "Cancel" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(ESC)"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnTable1
        '
        Me.btnTable1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnTable1.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable1.CausesValidation = False
        Me.btnTable1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable1.ForeColor = System.Drawing.Color.Black
        Me.btnTable1.Location = New System.Drawing.Point(4, 10)
        Me.btnTable1.Name = "btnTable1"
        Me.btnTable1.Size = New System.Drawing.Size(160, 100)
        Me.btnTable1.TabIndex = 0
        Me.btnTable1.Text = "1"
        Me.btnTable1.UseMnemonic = False
        Me.btnTable1.UseVisualStyleBackColor = False
        Me.btnTable1.Visible = False
        '
        'btnTable2
        '
        Me.btnTable2.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable2.CausesValidation = False
        Me.btnTable2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable2.ForeColor = System.Drawing.Color.Black
        Me.btnTable2.Location = New System.Drawing.Point(169, 10)
        Me.btnTable2.Name = "btnTable2"
        Me.btnTable2.Size = New System.Drawing.Size(160, 100)
        Me.btnTable2.TabIndex = 1
        Me.btnTable2.Text = "2"
        Me.btnTable2.UseMnemonic = False
        Me.btnTable2.UseVisualStyleBackColor = False
        Me.btnTable2.Visible = False
        '
        'btnTable3
        '
        Me.btnTable3.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable3.CausesValidation = False
        Me.btnTable3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable3.ForeColor = System.Drawing.Color.Black
        Me.btnTable3.Location = New System.Drawing.Point(335, 10)
        Me.btnTable3.Name = "btnTable3"
        Me.btnTable3.Size = New System.Drawing.Size(160, 100)
        Me.btnTable3.TabIndex = 2
        Me.btnTable3.Text = "3"
        Me.btnTable3.UseMnemonic = False
        Me.btnTable3.UseVisualStyleBackColor = False
        Me.btnTable3.Visible = False
        '
        'btnTable4
        '
        Me.btnTable4.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable4.CausesValidation = False
        Me.btnTable4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable4.ForeColor = System.Drawing.Color.Black
        Me.btnTable4.Location = New System.Drawing.Point(501, 10)
        Me.btnTable4.Name = "btnTable4"
        Me.btnTable4.Size = New System.Drawing.Size(160, 100)
        Me.btnTable4.TabIndex = 3
        Me.btnTable4.Text = "4"
        Me.btnTable4.UseMnemonic = False
        Me.btnTable4.UseVisualStyleBackColor = False
        Me.btnTable4.Visible = False
        '
        'btnTable5
        '
        Me.btnTable5.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable5.CausesValidation = False
        Me.btnTable5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable5.ForeColor = System.Drawing.Color.Black
        Me.btnTable5.Location = New System.Drawing.Point(667, 10)
        Me.btnTable5.Name = "btnTable5"
        Me.btnTable5.Size = New System.Drawing.Size(160, 100)
        Me.btnTable5.TabIndex = 4
        Me.btnTable5.Text = "5"
        Me.btnTable5.UseMnemonic = False
        Me.btnTable5.UseVisualStyleBackColor = False
        Me.btnTable5.Visible = False
        '
        'btnTable6
        '
        Me.btnTable6.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable6.CausesValidation = False
        Me.btnTable6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable6.ForeColor = System.Drawing.Color.Black
        Me.btnTable6.Location = New System.Drawing.Point(833, 10)
        Me.btnTable6.Name = "btnTable6"
        Me.btnTable6.Size = New System.Drawing.Size(160, 100)
        Me.btnTable6.TabIndex = 5
        Me.btnTable6.Text = "6"
        Me.btnTable6.UseMnemonic = False
        Me.btnTable6.UseVisualStyleBackColor = False
        Me.btnTable6.Visible = False
        '
        'btnTable12
        '
        Me.btnTable12.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable12.CausesValidation = False
        Me.btnTable12.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable12.ForeColor = System.Drawing.Color.Black
        Me.btnTable12.Location = New System.Drawing.Point(833, 116)
        Me.btnTable12.Name = "btnTable12"
        Me.btnTable12.Size = New System.Drawing.Size(160, 100)
        Me.btnTable12.TabIndex = 11
        Me.btnTable12.Text = "12"
        Me.btnTable12.UseMnemonic = False
        Me.btnTable12.UseVisualStyleBackColor = False
        Me.btnTable12.Visible = False
        '
        'btnTable11
        '
        Me.btnTable11.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable11.CausesValidation = False
        Me.btnTable11.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable11.ForeColor = System.Drawing.Color.Black
        Me.btnTable11.Location = New System.Drawing.Point(667, 116)
        Me.btnTable11.Name = "btnTable11"
        Me.btnTable11.Size = New System.Drawing.Size(160, 100)
        Me.btnTable11.TabIndex = 10
        Me.btnTable11.Text = "11"
        Me.btnTable11.UseMnemonic = False
        Me.btnTable11.UseVisualStyleBackColor = False
        Me.btnTable11.Visible = False
        '
        'btnTable10
        '
        Me.btnTable10.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable10.CausesValidation = False
        Me.btnTable10.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable10.ForeColor = System.Drawing.Color.Black
        Me.btnTable10.Location = New System.Drawing.Point(501, 116)
        Me.btnTable10.Name = "btnTable10"
        Me.btnTable10.Size = New System.Drawing.Size(160, 100)
        Me.btnTable10.TabIndex = 9
        Me.btnTable10.Text = "10"
        Me.btnTable10.UseMnemonic = False
        Me.btnTable10.UseVisualStyleBackColor = False
        Me.btnTable10.Visible = False
        '
        'btnTable9
        '
        Me.btnTable9.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable9.CausesValidation = False
        Me.btnTable9.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable9.ForeColor = System.Drawing.Color.Black
        Me.btnTable9.Location = New System.Drawing.Point(335, 116)
        Me.btnTable9.Name = "btnTable9"
        Me.btnTable9.Size = New System.Drawing.Size(160, 100)
        Me.btnTable9.TabIndex = 8
        Me.btnTable9.Text = "9"
        Me.btnTable9.UseMnemonic = False
        Me.btnTable9.UseVisualStyleBackColor = False
        Me.btnTable9.Visible = False
        '
        'btnTable8
        '
        Me.btnTable8.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable8.CausesValidation = False
        Me.btnTable8.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable8.ForeColor = System.Drawing.Color.Black
        Me.btnTable8.Location = New System.Drawing.Point(169, 116)
        Me.btnTable8.Name = "btnTable8"
        Me.btnTable8.Size = New System.Drawing.Size(160, 100)
        Me.btnTable8.TabIndex = 7
        Me.btnTable8.Text = "8"
        Me.btnTable8.UseMnemonic = False
        Me.btnTable8.UseVisualStyleBackColor = False
        Me.btnTable8.Visible = False
        '
        'btnTable7
        '
        Me.btnTable7.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnTable7.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable7.CausesValidation = False
        Me.btnTable7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable7.ForeColor = System.Drawing.Color.Black
        Me.btnTable7.Location = New System.Drawing.Point(4, 116)
        Me.btnTable7.Name = "btnTable7"
        Me.btnTable7.Size = New System.Drawing.Size(160, 100)
        Me.btnTable7.TabIndex = 6
        Me.btnTable7.Text = "7"
        Me.btnTable7.UseMnemonic = False
        Me.btnTable7.UseVisualStyleBackColor = False
        Me.btnTable7.Visible = False
        '
        'btnTable18
        '
        Me.btnTable18.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable18.CausesValidation = False
        Me.btnTable18.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable18.ForeColor = System.Drawing.Color.Black
        Me.btnTable18.Location = New System.Drawing.Point(833, 222)
        Me.btnTable18.Name = "btnTable18"
        Me.btnTable18.Size = New System.Drawing.Size(160, 100)
        Me.btnTable18.TabIndex = 17
        Me.btnTable18.Text = "18"
        Me.btnTable18.UseMnemonic = False
        Me.btnTable18.UseVisualStyleBackColor = False
        Me.btnTable18.Visible = False
        '
        'btnTable17
        '
        Me.btnTable17.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable17.CausesValidation = False
        Me.btnTable17.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable17.ForeColor = System.Drawing.Color.Black
        Me.btnTable17.Location = New System.Drawing.Point(667, 222)
        Me.btnTable17.Name = "btnTable17"
        Me.btnTable17.Size = New System.Drawing.Size(160, 100)
        Me.btnTable17.TabIndex = 16
        Me.btnTable17.Text = "17"
        Me.btnTable17.UseMnemonic = False
        Me.btnTable17.UseVisualStyleBackColor = False
        Me.btnTable17.Visible = False
        '
        'btnTable16
        '
        Me.btnTable16.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable16.CausesValidation = False
        Me.btnTable16.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable16.ForeColor = System.Drawing.Color.Black
        Me.btnTable16.Location = New System.Drawing.Point(501, 222)
        Me.btnTable16.Name = "btnTable16"
        Me.btnTable16.Size = New System.Drawing.Size(160, 100)
        Me.btnTable16.TabIndex = 15
        Me.btnTable16.Text = "16"
        Me.btnTable16.UseMnemonic = False
        Me.btnTable16.UseVisualStyleBackColor = False
        Me.btnTable16.Visible = False
        '
        'btnTable15
        '
        Me.btnTable15.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable15.CausesValidation = False
        Me.btnTable15.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable15.ForeColor = System.Drawing.Color.Black
        Me.btnTable15.Location = New System.Drawing.Point(335, 222)
        Me.btnTable15.Name = "btnTable15"
        Me.btnTable15.Size = New System.Drawing.Size(160, 100)
        Me.btnTable15.TabIndex = 14
        Me.btnTable15.Text = "15"
        Me.btnTable15.UseMnemonic = False
        Me.btnTable15.UseVisualStyleBackColor = False
        Me.btnTable15.Visible = False
        '
        'btnTable14
        '
        Me.btnTable14.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable14.CausesValidation = False
        Me.btnTable14.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable14.ForeColor = System.Drawing.Color.Black
        Me.btnTable14.Location = New System.Drawing.Point(169, 222)
        Me.btnTable14.Name = "btnTable14"
        Me.btnTable14.Size = New System.Drawing.Size(160, 100)
        Me.btnTable14.TabIndex = 13
        Me.btnTable14.Text = "14"
        Me.btnTable14.UseMnemonic = False
        Me.btnTable14.UseVisualStyleBackColor = False
        Me.btnTable14.Visible = False
        '
        'btnTable13
        '
        Me.btnTable13.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnTable13.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable13.CausesValidation = False
        Me.btnTable13.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable13.ForeColor = System.Drawing.Color.Black
        Me.btnTable13.Location = New System.Drawing.Point(4, 222)
        Me.btnTable13.Name = "btnTable13"
        Me.btnTable13.Size = New System.Drawing.Size(160, 100)
        Me.btnTable13.TabIndex = 12
        Me.btnTable13.Text = "13"
        Me.btnTable13.UseMnemonic = False
        Me.btnTable13.UseVisualStyleBackColor = False
        Me.btnTable13.Visible = False
        '
        'btnTable24
        '
        Me.btnTable24.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable24.CausesValidation = False
        Me.btnTable24.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable24.ForeColor = System.Drawing.Color.Black
        Me.btnTable24.Location = New System.Drawing.Point(833, 328)
        Me.btnTable24.Name = "btnTable24"
        Me.btnTable24.Size = New System.Drawing.Size(160, 100)
        Me.btnTable24.TabIndex = 23
        Me.btnTable24.Text = "24"
        Me.btnTable24.UseMnemonic = False
        Me.btnTable24.UseVisualStyleBackColor = False
        Me.btnTable24.Visible = False
        '
        'btnTable23
        '
        Me.btnTable23.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable23.CausesValidation = False
        Me.btnTable23.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable23.ForeColor = System.Drawing.Color.Black
        Me.btnTable23.Location = New System.Drawing.Point(667, 328)
        Me.btnTable23.Name = "btnTable23"
        Me.btnTable23.Size = New System.Drawing.Size(160, 100)
        Me.btnTable23.TabIndex = 22
        Me.btnTable23.Text = "23"
        Me.btnTable23.UseMnemonic = False
        Me.btnTable23.UseVisualStyleBackColor = False
        Me.btnTable23.Visible = False
        '
        'btnTable22
        '
        Me.btnTable22.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable22.CausesValidation = False
        Me.btnTable22.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable22.ForeColor = System.Drawing.Color.Black
        Me.btnTable22.Location = New System.Drawing.Point(501, 328)
        Me.btnTable22.Name = "btnTable22"
        Me.btnTable22.Size = New System.Drawing.Size(160, 100)
        Me.btnTable22.TabIndex = 21
        Me.btnTable22.Text = "22"
        Me.btnTable22.UseMnemonic = False
        Me.btnTable22.UseVisualStyleBackColor = False
        Me.btnTable22.Visible = False
        '
        'btnTable21
        '
        Me.btnTable21.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable21.CausesValidation = False
        Me.btnTable21.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable21.ForeColor = System.Drawing.Color.Black
        Me.btnTable21.Location = New System.Drawing.Point(335, 328)
        Me.btnTable21.Name = "btnTable21"
        Me.btnTable21.Size = New System.Drawing.Size(160, 100)
        Me.btnTable21.TabIndex = 20
        Me.btnTable21.Text = "21"
        Me.btnTable21.UseMnemonic = False
        Me.btnTable21.UseVisualStyleBackColor = False
        Me.btnTable21.Visible = False
        '
        'btnTable20
        '
        Me.btnTable20.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable20.CausesValidation = False
        Me.btnTable20.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable20.ForeColor = System.Drawing.Color.Black
        Me.btnTable20.Location = New System.Drawing.Point(169, 328)
        Me.btnTable20.Name = "btnTable20"
        Me.btnTable20.Size = New System.Drawing.Size(160, 100)
        Me.btnTable20.TabIndex = 19
        Me.btnTable20.Text = "20"
        Me.btnTable20.UseMnemonic = False
        Me.btnTable20.UseVisualStyleBackColor = False
        Me.btnTable20.Visible = False
        '
        'btnTable19
        '
        Me.btnTable19.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnTable19.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable19.CausesValidation = False
        Me.btnTable19.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable19.ForeColor = System.Drawing.Color.Black
        Me.btnTable19.Location = New System.Drawing.Point(4, 328)
        Me.btnTable19.Name = "btnTable19"
        Me.btnTable19.Size = New System.Drawing.Size(160, 100)
        Me.btnTable19.TabIndex = 18
        Me.btnTable19.Text = "19"
        Me.btnTable19.UseMnemonic = False
        Me.btnTable19.UseVisualStyleBackColor = False
        Me.btnTable19.Visible = False
        '
        'btnTable30
        '
        Me.btnTable30.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable30.CausesValidation = False
        Me.btnTable30.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable30.ForeColor = System.Drawing.Color.Black
        Me.btnTable30.Location = New System.Drawing.Point(833, 434)
        Me.btnTable30.Name = "btnTable30"
        Me.btnTable30.Size = New System.Drawing.Size(160, 100)
        Me.btnTable30.TabIndex = 29
        Me.btnTable30.Text = "30"
        Me.btnTable30.UseMnemonic = False
        Me.btnTable30.UseVisualStyleBackColor = False
        Me.btnTable30.Visible = False
        '
        'btnTable29
        '
        Me.btnTable29.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable29.CausesValidation = False
        Me.btnTable29.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable29.ForeColor = System.Drawing.Color.Black
        Me.btnTable29.Location = New System.Drawing.Point(669, 434)
        Me.btnTable29.Name = "btnTable29"
        Me.btnTable29.Size = New System.Drawing.Size(160, 100)
        Me.btnTable29.TabIndex = 28
        Me.btnTable29.Text = "29"
        Me.btnTable29.UseMnemonic = False
        Me.btnTable29.UseVisualStyleBackColor = False
        Me.btnTable29.Visible = False
        '
        'btnTable28
        '
        Me.btnTable28.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable28.CausesValidation = False
        Me.btnTable28.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable28.ForeColor = System.Drawing.Color.Black
        Me.btnTable28.Location = New System.Drawing.Point(501, 434)
        Me.btnTable28.Name = "btnTable28"
        Me.btnTable28.Size = New System.Drawing.Size(160, 100)
        Me.btnTable28.TabIndex = 27
        Me.btnTable28.Text = "28"
        Me.btnTable28.UseMnemonic = False
        Me.btnTable28.UseVisualStyleBackColor = False
        Me.btnTable28.Visible = False
        '
        'btnTable27
        '
        Me.btnTable27.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable27.CausesValidation = False
        Me.btnTable27.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable27.ForeColor = System.Drawing.Color.Black
        Me.btnTable27.Location = New System.Drawing.Point(335, 434)
        Me.btnTable27.Name = "btnTable27"
        Me.btnTable27.Size = New System.Drawing.Size(160, 100)
        Me.btnTable27.TabIndex = 26
        Me.btnTable27.Text = "27"
        Me.btnTable27.UseMnemonic = False
        Me.btnTable27.UseVisualStyleBackColor = False
        Me.btnTable27.Visible = False
        '
        'btnTable26
        '
        Me.btnTable26.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable26.CausesValidation = False
        Me.btnTable26.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable26.ForeColor = System.Drawing.Color.Black
        Me.btnTable26.Location = New System.Drawing.Point(169, 434)
        Me.btnTable26.Name = "btnTable26"
        Me.btnTable26.Size = New System.Drawing.Size(160, 100)
        Me.btnTable26.TabIndex = 25
        Me.btnTable26.Text = "26"
        Me.btnTable26.UseMnemonic = False
        Me.btnTable26.UseVisualStyleBackColor = False
        Me.btnTable26.Visible = False
        '
        'btnTable25
        '
        Me.btnTable25.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnTable25.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable25.CausesValidation = False
        Me.btnTable25.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable25.ForeColor = System.Drawing.Color.Black
        Me.btnTable25.Location = New System.Drawing.Point(4, 434)
        Me.btnTable25.Name = "btnTable25"
        Me.btnTable25.Size = New System.Drawing.Size(160, 100)
        Me.btnTable25.TabIndex = 24
        Me.btnTable25.Text = "25"
        Me.btnTable25.UseMnemonic = False
        Me.btnTable25.UseVisualStyleBackColor = False
        Me.btnTable25.Visible = False
        '
        'btnDebSalesOrderNew
        '
        Me.btnDebSalesOrderNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDebSalesOrderNew.AutoSize = True
        Me.btnDebSalesOrderNew.BackColor = System.Drawing.Color.Crimson
        Me.btnDebSalesOrderNew.CausesValidation = False
        Me.btnDebSalesOrderNew.Font = New System.Drawing.Font("Arial", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDebSalesOrderNew.ForeColor = System.Drawing.Color.Black
        Me.btnDebSalesOrderNew.Location = New System.Drawing.Point(12, 599)
        Me.btnDebSalesOrderNew.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDebSalesOrderNew.Name = "btnDebSalesOrderNew"
        Me.btnDebSalesOrderNew.Size = New System.Drawing.Size(160, 85)
        Me.btnDebSalesOrderNew.TabIndex = 254
        Me.btnDebSalesOrderNew.Text = "ALLOCATE" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "TABLE TO" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "CUSTOMER"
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
        Me.btnDebCashSale.Location = New System.Drawing.Point(510, 599)
        Me.btnDebCashSale.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDebCashSale.Name = "btnDebCashSale"
        Me.btnDebCashSale.Size = New System.Drawing.Size(160, 85)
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
        Me.btnDebSalesOrderEdit.Location = New System.Drawing.Point(180, 599)
        Me.btnDebSalesOrderEdit.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDebSalesOrderEdit.Name = "btnDebSalesOrderEdit"
        Me.btnDebSalesOrderEdit.Size = New System.Drawing.Size(160, 85)
        Me.btnDebSalesOrderEdit.TabIndex = 252
        Me.btnDebSalesOrderEdit.Text = "AMEND TABLE" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ORDER"
        Me.btnDebSalesOrderEdit.UseVisualStyleBackColor = False
        '
        'btnClean
        '
        Me.btnClean.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnClean.AutoSize = True
        Me.btnClean.BackColor = System.Drawing.Color.BurlyWood
        Me.btnClean.CausesValidation = False
        Me.btnClean.Font = New System.Drawing.Font("Arial", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClean.ForeColor = System.Drawing.Color.Black
        Me.btnClean.Location = New System.Drawing.Point(842, 599)
        Me.btnClean.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnClean.Name = "btnClean"
        Me.btnClean.Size = New System.Drawing.Size(160, 85)
        Me.btnClean.TabIndex = 255
        Me.btnClean.Text = "FLAG CLEANED" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "TABLE " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "AS AVAILABLE"
        Me.btnClean.UseVisualStyleBackColor = False
        '
        'btnDebSalesOrderPrint
        '
        Me.btnDebSalesOrderPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDebSalesOrderPrint.AutoSize = True
        Me.btnDebSalesOrderPrint.BackColor = System.Drawing.Color.CadetBlue
        Me.btnDebSalesOrderPrint.CausesValidation = False
        Me.btnDebSalesOrderPrint.Font = New System.Drawing.Font("Arial", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDebSalesOrderPrint.ForeColor = System.Drawing.Color.Black
        Me.btnDebSalesOrderPrint.Location = New System.Drawing.Point(346, 599)
        Me.btnDebSalesOrderPrint.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDebSalesOrderPrint.Name = "btnDebSalesOrderPrint"
        Me.btnDebSalesOrderPrint.Size = New System.Drawing.Size(160, 85)
        Me.btnDebSalesOrderPrint.TabIndex = 256
        Me.btnDebSalesOrderPrint.Text = "PRINT" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "PROFORMA"
        Me.btnDebSalesOrderPrint.UseVisualStyleBackColor = False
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
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.Thistle
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdSale.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grdSale.ColumnHeadersHeight = 30
        Me.grdSale.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdSale.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.LINE, Me.CODE, Me.DESCR1, Me.QTY, Me.UPRICE, Me.DISCAMNT, Me.DISCVAL, Me.DISCTYPE, Me.TOTAL, Me.VATVAL, Me.COSTEXCL, Me.COSTINCL, Me.NETTSELLEXCL, Me.NETTSELLINCL, Me.MAXDISCPERCT, Me.PER, Me.UNITSPACK, Me.ONHAND, Me.AVAILABLE, Me.TAXCODE, Me.TAXPERCT, Me.SERVITEM, Me.SELLNEGOH, Me.MATRIX, Me.SIZEC, Me.COLC, Me.SELLBELCOST, Me.ONPROMO, Me.PROMOMAXQTY, Me.PROMOQTYSOLD, Me.PROMOFLGIND, Me.DEBPRICING, Me.DESCR2, Me.DEPC, Me.PIC1, Me.COSTCODE, Me.QTYDEC, Me.NONSTKITEM, Me.NONSTKCOSTC, Me.NONSTKMINGP, Me.REPC, Me.ORIGSPRICE, Me.ORIGDISC, Me.ITEMCOMM, Me.REPN, Me.BACKORDSTATUS, Me.BACKORDQTY, Me.SALESORDLINE, Me.STKWHOUSE, Me.BOLD, Me.MINGP, Me.RESERVEDQTY, Me.FCURRSPRICE, Me.FCURRTOT, Me.TILEITEM, Me.SQMBOX, Me.BOXES})
        Me.grdSale.EnableHeadersVisualStyles = False
        Me.grdSale.Location = New System.Drawing.Point(-6, 687)
        Me.grdSale.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.grdSale.MultiSelect = False
        Me.grdSale.Name = "grdSale"
        Me.grdSale.ReadOnly = True
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdSale.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grdSale.RowHeadersVisible = False
        Me.grdSale.RowHeadersWidth = 10
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.Black
        Me.grdSale.RowsDefaultCellStyle = DataGridViewCellStyle5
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
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.NullValue = Nothing
        Me.QTY.DefaultCellStyle = DataGridViewCellStyle6
        Me.QTY.HeaderText = "Qty"
        Me.QTY.MinimumWidth = 100
        Me.QTY.Name = "QTY"
        Me.QTY.ReadOnly = True
        Me.QTY.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.QTY.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'UPRICE
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.Format = "N2"
        DataGridViewCellStyle8.NullValue = Nothing
        Me.UPRICE.DefaultCellStyle = DataGridViewCellStyle8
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
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.Format = "N2"
        DataGridViewCellStyle9.NullValue = Nothing
        Me.DISCAMNT.DefaultCellStyle = DataGridViewCellStyle9
        Me.DISCAMNT.HeaderText = "Unit Disc"
        Me.DISCAMNT.MinimumWidth = 20
        Me.DISCAMNT.Name = "DISCAMNT"
        Me.DISCAMNT.ReadOnly = True
        Me.DISCAMNT.Visible = False
        '
        'DISCVAL
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle10.Format = "N2"
        DataGridViewCellStyle10.NullValue = Nothing
        Me.DISCVAL.DefaultCellStyle = DataGridViewCellStyle10
        Me.DISCVAL.HeaderText = "Discount"
        Me.DISCVAL.MinimumWidth = 105
        Me.DISCVAL.Name = "DISCVAL"
        Me.DISCVAL.ReadOnly = True
        Me.DISCVAL.Width = 105
        '
        'DISCTYPE
        '
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DISCTYPE.DefaultCellStyle = DataGridViewCellStyle11
        Me.DISCTYPE.HeaderText = "DiscType"
        Me.DISCTYPE.MinimumWidth = 80
        Me.DISCTYPE.Name = "DISCTYPE"
        Me.DISCTYPE.ReadOnly = True
        Me.DISCTYPE.Width = 80
        '
        'TOTAL
        '
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle12.Format = "N2"
        DataGridViewCellStyle12.NullValue = Nothing
        Me.TOTAL.DefaultCellStyle = DataGridViewCellStyle12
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
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle13.Format = "N2"
        DataGridViewCellStyle13.NullValue = Nothing
        Me.FCURRSPRICE.DefaultCellStyle = DataGridViewCellStyle13
        Me.FCURRSPRICE.HeaderText = "F Curr Price"
        Me.FCURRSPRICE.MinimumWidth = 105
        Me.FCURRSPRICE.Name = "FCURRSPRICE"
        Me.FCURRSPRICE.ReadOnly = True
        Me.FCURRSPRICE.Visible = False
        Me.FCURRSPRICE.Width = 105
        '
        'FCURRTOT
        '
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle14.Format = "N2"
        DataGridViewCellStyle14.NullValue = Nothing
        Me.FCURRTOT.DefaultCellStyle = DataGridViewCellStyle14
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
        'btnDebSalesOrderSplit
        '
        Me.btnDebSalesOrderSplit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDebSalesOrderSplit.AutoSize = True
        Me.btnDebSalesOrderSplit.BackColor = System.Drawing.Color.LightGreen
        Me.btnDebSalesOrderSplit.CausesValidation = False
        Me.btnDebSalesOrderSplit.Font = New System.Drawing.Font("Arial", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDebSalesOrderSplit.ForeColor = System.Drawing.Color.Black
        Me.btnDebSalesOrderSplit.Location = New System.Drawing.Point(678, 599)
        Me.btnDebSalesOrderSplit.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDebSalesOrderSplit.Name = "btnDebSalesOrderSplit"
        Me.btnDebSalesOrderSplit.Size = New System.Drawing.Size(160, 85)
        Me.btnDebSalesOrderSplit.TabIndex = 258
        Me.btnDebSalesOrderSplit.Text = "SPLIT TABLE" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ORDER"
        Me.btnDebSalesOrderSplit.UseVisualStyleBackColor = False
        '
        'tabCtrl
        '
        Me.tabCtrl.Controls.Add(Me.tabProj1)
        Me.tabCtrl.Controls.Add(Me.tabProj2)
        Me.tabCtrl.Controls.Add(Me.tabProj3)
        Me.tabCtrl.Controls.Add(Me.tabProj4)
        Me.tabCtrl.Controls.Add(Me.tabProj5)
        Me.tabCtrl.Controls.Add(Me.tabProj6)
        Me.tabCtrl.HotTrack = True
        Me.tabCtrl.ItemSize = New System.Drawing.Size(100, 40)
        Me.tabCtrl.Location = New System.Drawing.Point(5, 0)
        Me.tabCtrl.Name = "tabCtrl"
        Me.tabCtrl.SelectedIndex = 0
        Me.tabCtrl.Size = New System.Drawing.Size(1007, 593)
        Me.tabCtrl.TabIndex = 259
        '
        'tabProj1
        '
        Me.tabProj1.BackColor = System.Drawing.Color.Transparent
        Me.tabProj1.Controls.Add(Me.btnTable1)
        Me.tabProj1.Controls.Add(Me.btnTable2)
        Me.tabProj1.Controls.Add(Me.btnTable3)
        Me.tabProj1.Controls.Add(Me.btnTable4)
        Me.tabProj1.Controls.Add(Me.btnTable5)
        Me.tabProj1.Controls.Add(Me.btnTable6)
        Me.tabProj1.Controls.Add(Me.btnTable7)
        Me.tabProj1.Controls.Add(Me.btnTable29)
        Me.tabProj1.Controls.Add(Me.btnTable30)
        Me.tabProj1.Controls.Add(Me.btnTable8)
        Me.tabProj1.Controls.Add(Me.btnTable9)
        Me.tabProj1.Controls.Add(Me.btnTable28)
        Me.tabProj1.Controls.Add(Me.btnTable10)
        Me.tabProj1.Controls.Add(Me.btnTable24)
        Me.tabProj1.Controls.Add(Me.btnTable23)
        Me.tabProj1.Controls.Add(Me.btnTable27)
        Me.tabProj1.Controls.Add(Me.btnTable22)
        Me.tabProj1.Controls.Add(Me.btnTable11)
        Me.tabProj1.Controls.Add(Me.btnTable26)
        Me.tabProj1.Controls.Add(Me.btnTable12)
        Me.tabProj1.Controls.Add(Me.btnTable25)
        Me.tabProj1.Controls.Add(Me.btnTable13)
        Me.tabProj1.Controls.Add(Me.btnTable14)
        Me.tabProj1.Controls.Add(Me.btnTable15)
        Me.tabProj1.Controls.Add(Me.btnTable16)
        Me.tabProj1.Controls.Add(Me.btnTable21)
        Me.tabProj1.Controls.Add(Me.btnTable17)
        Me.tabProj1.Controls.Add(Me.btnTable20)
        Me.tabProj1.Controls.Add(Me.btnTable18)
        Me.tabProj1.Controls.Add(Me.btnTable19)
        Me.tabProj1.Location = New System.Drawing.Point(4, 44)
        Me.tabProj1.Name = "tabProj1"
        Me.tabProj1.Size = New System.Drawing.Size(999, 545)
        Me.tabProj1.TabIndex = 3
        Me.tabProj1.Text = "Tables 1 -30"
        '
        'tabProj2
        '
        Me.tabProj2.BackColor = System.Drawing.Color.Transparent
        Me.tabProj2.Controls.Add(Me.btnTable31)
        Me.tabProj2.Controls.Add(Me.btnTable32)
        Me.tabProj2.Controls.Add(Me.btnTable33)
        Me.tabProj2.Controls.Add(Me.btnTable34)
        Me.tabProj2.Controls.Add(Me.btnTable35)
        Me.tabProj2.Controls.Add(Me.btnTable36)
        Me.tabProj2.Controls.Add(Me.btnTable37)
        Me.tabProj2.Controls.Add(Me.btnTable59)
        Me.tabProj2.Controls.Add(Me.btnTable60)
        Me.tabProj2.Controls.Add(Me.btnTable38)
        Me.tabProj2.Controls.Add(Me.btnTable39)
        Me.tabProj2.Controls.Add(Me.btnTable58)
        Me.tabProj2.Controls.Add(Me.btnTable40)
        Me.tabProj2.Controls.Add(Me.btnTable54)
        Me.tabProj2.Controls.Add(Me.btnTable53)
        Me.tabProj2.Controls.Add(Me.btnTable57)
        Me.tabProj2.Controls.Add(Me.btnTable52)
        Me.tabProj2.Controls.Add(Me.btnTable41)
        Me.tabProj2.Controls.Add(Me.btnTable56)
        Me.tabProj2.Controls.Add(Me.btnTable42)
        Me.tabProj2.Controls.Add(Me.btnTable55)
        Me.tabProj2.Controls.Add(Me.btnTable43)
        Me.tabProj2.Controls.Add(Me.btnTable44)
        Me.tabProj2.Controls.Add(Me.btnTable45)
        Me.tabProj2.Controls.Add(Me.btnTable46)
        Me.tabProj2.Controls.Add(Me.btnTable51)
        Me.tabProj2.Controls.Add(Me.btnTable47)
        Me.tabProj2.Controls.Add(Me.btnTable50)
        Me.tabProj2.Controls.Add(Me.btnTable48)
        Me.tabProj2.Controls.Add(Me.btnTable49)
        Me.tabProj2.Location = New System.Drawing.Point(4, 44)
        Me.tabProj2.Name = "tabProj2"
        Me.tabProj2.Size = New System.Drawing.Size(999, 545)
        Me.tabProj2.TabIndex = 4
        Me.tabProj2.Text = "Tables 31 - 60"
        '
        'btnTable31
        '
        Me.btnTable31.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnTable31.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable31.CausesValidation = False
        Me.btnTable31.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable31.ForeColor = System.Drawing.Color.Black
        Me.btnTable31.Location = New System.Drawing.Point(4, 10)
        Me.btnTable31.Name = "btnTable31"
        Me.btnTable31.Size = New System.Drawing.Size(160, 100)
        Me.btnTable31.TabIndex = 30
        Me.btnTable31.Text = "31"
        Me.btnTable31.UseMnemonic = False
        Me.btnTable31.UseVisualStyleBackColor = False
        Me.btnTable31.Visible = False
        '
        'btnTable32
        '
        Me.btnTable32.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable32.CausesValidation = False
        Me.btnTable32.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable32.ForeColor = System.Drawing.Color.Black
        Me.btnTable32.Location = New System.Drawing.Point(170, 10)
        Me.btnTable32.Name = "btnTable32"
        Me.btnTable32.Size = New System.Drawing.Size(160, 100)
        Me.btnTable32.TabIndex = 31
        Me.btnTable32.Text = "32"
        Me.btnTable32.UseMnemonic = False
        Me.btnTable32.UseVisualStyleBackColor = False
        Me.btnTable32.Visible = False
        '
        'btnTable33
        '
        Me.btnTable33.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable33.CausesValidation = False
        Me.btnTable33.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable33.ForeColor = System.Drawing.Color.Black
        Me.btnTable33.Location = New System.Drawing.Point(336, 10)
        Me.btnTable33.Name = "btnTable33"
        Me.btnTable33.Size = New System.Drawing.Size(160, 100)
        Me.btnTable33.TabIndex = 32
        Me.btnTable33.Text = "33"
        Me.btnTable33.UseMnemonic = False
        Me.btnTable33.UseVisualStyleBackColor = False
        Me.btnTable33.Visible = False
        '
        'btnTable34
        '
        Me.btnTable34.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable34.CausesValidation = False
        Me.btnTable34.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable34.ForeColor = System.Drawing.Color.Black
        Me.btnTable34.Location = New System.Drawing.Point(502, 10)
        Me.btnTable34.Name = "btnTable34"
        Me.btnTable34.Size = New System.Drawing.Size(160, 100)
        Me.btnTable34.TabIndex = 33
        Me.btnTable34.Text = "34"
        Me.btnTable34.UseMnemonic = False
        Me.btnTable34.UseVisualStyleBackColor = False
        Me.btnTable34.Visible = False
        '
        'btnTable35
        '
        Me.btnTable35.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable35.CausesValidation = False
        Me.btnTable35.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable35.ForeColor = System.Drawing.Color.Black
        Me.btnTable35.Location = New System.Drawing.Point(668, 10)
        Me.btnTable35.Name = "btnTable35"
        Me.btnTable35.Size = New System.Drawing.Size(160, 100)
        Me.btnTable35.TabIndex = 34
        Me.btnTable35.Text = "35"
        Me.btnTable35.UseMnemonic = False
        Me.btnTable35.UseVisualStyleBackColor = False
        Me.btnTable35.Visible = False
        '
        'btnTable36
        '
        Me.btnTable36.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable36.CausesValidation = False
        Me.btnTable36.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable36.ForeColor = System.Drawing.Color.Black
        Me.btnTable36.Location = New System.Drawing.Point(834, 10)
        Me.btnTable36.Name = "btnTable36"
        Me.btnTable36.Size = New System.Drawing.Size(160, 100)
        Me.btnTable36.TabIndex = 35
        Me.btnTable36.Text = "36"
        Me.btnTable36.UseMnemonic = False
        Me.btnTable36.UseVisualStyleBackColor = False
        Me.btnTable36.Visible = False
        '
        'btnTable37
        '
        Me.btnTable37.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnTable37.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable37.CausesValidation = False
        Me.btnTable37.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable37.ForeColor = System.Drawing.Color.Black
        Me.btnTable37.Location = New System.Drawing.Point(4, 116)
        Me.btnTable37.Name = "btnTable37"
        Me.btnTable37.Size = New System.Drawing.Size(160, 100)
        Me.btnTable37.TabIndex = 36
        Me.btnTable37.Text = "37"
        Me.btnTable37.UseMnemonic = False
        Me.btnTable37.UseVisualStyleBackColor = False
        Me.btnTable37.Visible = False
        '
        'btnTable59
        '
        Me.btnTable59.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable59.CausesValidation = False
        Me.btnTable59.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable59.ForeColor = System.Drawing.Color.Black
        Me.btnTable59.Location = New System.Drawing.Point(670, 434)
        Me.btnTable59.Name = "btnTable59"
        Me.btnTable59.Size = New System.Drawing.Size(160, 100)
        Me.btnTable59.TabIndex = 58
        Me.btnTable59.Text = "59"
        Me.btnTable59.UseMnemonic = False
        Me.btnTable59.UseVisualStyleBackColor = False
        Me.btnTable59.Visible = False
        '
        'btnTable60
        '
        Me.btnTable60.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable60.CausesValidation = False
        Me.btnTable60.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable60.ForeColor = System.Drawing.Color.Black
        Me.btnTable60.Location = New System.Drawing.Point(834, 434)
        Me.btnTable60.Name = "btnTable60"
        Me.btnTable60.Size = New System.Drawing.Size(160, 100)
        Me.btnTable60.TabIndex = 59
        Me.btnTable60.Text = "60"
        Me.btnTable60.UseMnemonic = False
        Me.btnTable60.UseVisualStyleBackColor = False
        Me.btnTable60.Visible = False
        '
        'btnTable38
        '
        Me.btnTable38.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable38.CausesValidation = False
        Me.btnTable38.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable38.ForeColor = System.Drawing.Color.Black
        Me.btnTable38.Location = New System.Drawing.Point(170, 116)
        Me.btnTable38.Name = "btnTable38"
        Me.btnTable38.Size = New System.Drawing.Size(160, 100)
        Me.btnTable38.TabIndex = 37
        Me.btnTable38.Text = "38"
        Me.btnTable38.UseMnemonic = False
        Me.btnTable38.UseVisualStyleBackColor = False
        Me.btnTable38.Visible = False
        '
        'btnTable39
        '
        Me.btnTable39.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable39.CausesValidation = False
        Me.btnTable39.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable39.ForeColor = System.Drawing.Color.Black
        Me.btnTable39.Location = New System.Drawing.Point(336, 116)
        Me.btnTable39.Name = "btnTable39"
        Me.btnTable39.Size = New System.Drawing.Size(160, 100)
        Me.btnTable39.TabIndex = 38
        Me.btnTable39.Text = "39"
        Me.btnTable39.UseMnemonic = False
        Me.btnTable39.UseVisualStyleBackColor = False
        Me.btnTable39.Visible = False
        '
        'btnTable58
        '
        Me.btnTable58.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable58.CausesValidation = False
        Me.btnTable58.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable58.ForeColor = System.Drawing.Color.Black
        Me.btnTable58.Location = New System.Drawing.Point(502, 434)
        Me.btnTable58.Name = "btnTable58"
        Me.btnTable58.Size = New System.Drawing.Size(160, 100)
        Me.btnTable58.TabIndex = 57
        Me.btnTable58.Text = "58"
        Me.btnTable58.UseMnemonic = False
        Me.btnTable58.UseVisualStyleBackColor = False
        Me.btnTable58.Visible = False
        '
        'btnTable40
        '
        Me.btnTable40.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable40.CausesValidation = False
        Me.btnTable40.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable40.ForeColor = System.Drawing.Color.Black
        Me.btnTable40.Location = New System.Drawing.Point(502, 116)
        Me.btnTable40.Name = "btnTable40"
        Me.btnTable40.Size = New System.Drawing.Size(160, 100)
        Me.btnTable40.TabIndex = 39
        Me.btnTable40.Text = "40"
        Me.btnTable40.UseMnemonic = False
        Me.btnTable40.UseVisualStyleBackColor = False
        Me.btnTable40.Visible = False
        '
        'btnTable54
        '
        Me.btnTable54.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable54.CausesValidation = False
        Me.btnTable54.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable54.ForeColor = System.Drawing.Color.Black
        Me.btnTable54.Location = New System.Drawing.Point(834, 328)
        Me.btnTable54.Name = "btnTable54"
        Me.btnTable54.Size = New System.Drawing.Size(160, 100)
        Me.btnTable54.TabIndex = 53
        Me.btnTable54.Text = "54"
        Me.btnTable54.UseMnemonic = False
        Me.btnTable54.UseVisualStyleBackColor = False
        Me.btnTable54.Visible = False
        '
        'btnTable53
        '
        Me.btnTable53.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable53.CausesValidation = False
        Me.btnTable53.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable53.ForeColor = System.Drawing.Color.Black
        Me.btnTable53.Location = New System.Drawing.Point(668, 328)
        Me.btnTable53.Name = "btnTable53"
        Me.btnTable53.Size = New System.Drawing.Size(160, 100)
        Me.btnTable53.TabIndex = 52
        Me.btnTable53.Text = "53"
        Me.btnTable53.UseMnemonic = False
        Me.btnTable53.UseVisualStyleBackColor = False
        Me.btnTable53.Visible = False
        '
        'btnTable57
        '
        Me.btnTable57.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable57.CausesValidation = False
        Me.btnTable57.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable57.ForeColor = System.Drawing.Color.Black
        Me.btnTable57.Location = New System.Drawing.Point(336, 434)
        Me.btnTable57.Name = "btnTable57"
        Me.btnTable57.Size = New System.Drawing.Size(160, 100)
        Me.btnTable57.TabIndex = 56
        Me.btnTable57.Text = "57"
        Me.btnTable57.UseMnemonic = False
        Me.btnTable57.UseVisualStyleBackColor = False
        Me.btnTable57.Visible = False
        '
        'btnTable52
        '
        Me.btnTable52.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable52.CausesValidation = False
        Me.btnTable52.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable52.ForeColor = System.Drawing.Color.Black
        Me.btnTable52.Location = New System.Drawing.Point(502, 328)
        Me.btnTable52.Name = "btnTable52"
        Me.btnTable52.Size = New System.Drawing.Size(160, 100)
        Me.btnTable52.TabIndex = 51
        Me.btnTable52.Text = "52"
        Me.btnTable52.UseMnemonic = False
        Me.btnTable52.UseVisualStyleBackColor = False
        Me.btnTable52.Visible = False
        '
        'btnTable41
        '
        Me.btnTable41.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable41.CausesValidation = False
        Me.btnTable41.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable41.ForeColor = System.Drawing.Color.Black
        Me.btnTable41.Location = New System.Drawing.Point(668, 116)
        Me.btnTable41.Name = "btnTable41"
        Me.btnTable41.Size = New System.Drawing.Size(160, 100)
        Me.btnTable41.TabIndex = 40
        Me.btnTable41.Text = "41"
        Me.btnTable41.UseMnemonic = False
        Me.btnTable41.UseVisualStyleBackColor = False
        Me.btnTable41.Visible = False
        '
        'btnTable56
        '
        Me.btnTable56.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable56.CausesValidation = False
        Me.btnTable56.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable56.ForeColor = System.Drawing.Color.Black
        Me.btnTable56.Location = New System.Drawing.Point(170, 434)
        Me.btnTable56.Name = "btnTable56"
        Me.btnTable56.Size = New System.Drawing.Size(160, 100)
        Me.btnTable56.TabIndex = 55
        Me.btnTable56.Text = "56"
        Me.btnTable56.UseMnemonic = False
        Me.btnTable56.UseVisualStyleBackColor = False
        Me.btnTable56.Visible = False
        '
        'btnTable42
        '
        Me.btnTable42.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable42.CausesValidation = False
        Me.btnTable42.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable42.ForeColor = System.Drawing.Color.Black
        Me.btnTable42.Location = New System.Drawing.Point(834, 116)
        Me.btnTable42.Name = "btnTable42"
        Me.btnTable42.Size = New System.Drawing.Size(160, 100)
        Me.btnTable42.TabIndex = 41
        Me.btnTable42.Text = "42"
        Me.btnTable42.UseMnemonic = False
        Me.btnTable42.UseVisualStyleBackColor = False
        Me.btnTable42.Visible = False
        '
        'btnTable55
        '
        Me.btnTable55.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnTable55.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable55.CausesValidation = False
        Me.btnTable55.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable55.ForeColor = System.Drawing.Color.Black
        Me.btnTable55.Location = New System.Drawing.Point(4, 434)
        Me.btnTable55.Name = "btnTable55"
        Me.btnTable55.Size = New System.Drawing.Size(160, 100)
        Me.btnTable55.TabIndex = 54
        Me.btnTable55.Text = "55"
        Me.btnTable55.UseMnemonic = False
        Me.btnTable55.UseVisualStyleBackColor = False
        Me.btnTable55.Visible = False
        '
        'btnTable43
        '
        Me.btnTable43.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnTable43.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable43.CausesValidation = False
        Me.btnTable43.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable43.ForeColor = System.Drawing.Color.Black
        Me.btnTable43.Location = New System.Drawing.Point(4, 222)
        Me.btnTable43.Name = "btnTable43"
        Me.btnTable43.Size = New System.Drawing.Size(160, 100)
        Me.btnTable43.TabIndex = 42
        Me.btnTable43.Text = "43"
        Me.btnTable43.UseMnemonic = False
        Me.btnTable43.UseVisualStyleBackColor = False
        Me.btnTable43.Visible = False
        '
        'btnTable44
        '
        Me.btnTable44.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable44.CausesValidation = False
        Me.btnTable44.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable44.ForeColor = System.Drawing.Color.Black
        Me.btnTable44.Location = New System.Drawing.Point(170, 222)
        Me.btnTable44.Name = "btnTable44"
        Me.btnTable44.Size = New System.Drawing.Size(160, 100)
        Me.btnTable44.TabIndex = 43
        Me.btnTable44.Text = "44"
        Me.btnTable44.UseMnemonic = False
        Me.btnTable44.UseVisualStyleBackColor = False
        Me.btnTable44.Visible = False
        '
        'btnTable45
        '
        Me.btnTable45.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable45.CausesValidation = False
        Me.btnTable45.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable45.ForeColor = System.Drawing.Color.Black
        Me.btnTable45.Location = New System.Drawing.Point(336, 222)
        Me.btnTable45.Name = "btnTable45"
        Me.btnTable45.Size = New System.Drawing.Size(160, 100)
        Me.btnTable45.TabIndex = 44
        Me.btnTable45.Text = "45"
        Me.btnTable45.UseMnemonic = False
        Me.btnTable45.UseVisualStyleBackColor = False
        Me.btnTable45.Visible = False
        '
        'btnTable46
        '
        Me.btnTable46.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable46.CausesValidation = False
        Me.btnTable46.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable46.ForeColor = System.Drawing.Color.Black
        Me.btnTable46.Location = New System.Drawing.Point(502, 222)
        Me.btnTable46.Name = "btnTable46"
        Me.btnTable46.Size = New System.Drawing.Size(160, 100)
        Me.btnTable46.TabIndex = 45
        Me.btnTable46.Text = "46"
        Me.btnTable46.UseMnemonic = False
        Me.btnTable46.UseVisualStyleBackColor = False
        Me.btnTable46.Visible = False
        '
        'btnTable51
        '
        Me.btnTable51.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable51.CausesValidation = False
        Me.btnTable51.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable51.ForeColor = System.Drawing.Color.Black
        Me.btnTable51.Location = New System.Drawing.Point(336, 328)
        Me.btnTable51.Name = "btnTable51"
        Me.btnTable51.Size = New System.Drawing.Size(160, 100)
        Me.btnTable51.TabIndex = 50
        Me.btnTable51.Text = "51"
        Me.btnTable51.UseMnemonic = False
        Me.btnTable51.UseVisualStyleBackColor = False
        Me.btnTable51.Visible = False
        '
        'btnTable47
        '
        Me.btnTable47.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable47.CausesValidation = False
        Me.btnTable47.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable47.ForeColor = System.Drawing.Color.Black
        Me.btnTable47.Location = New System.Drawing.Point(668, 222)
        Me.btnTable47.Name = "btnTable47"
        Me.btnTable47.Size = New System.Drawing.Size(160, 100)
        Me.btnTable47.TabIndex = 46
        Me.btnTable47.Text = "47"
        Me.btnTable47.UseMnemonic = False
        Me.btnTable47.UseVisualStyleBackColor = False
        Me.btnTable47.Visible = False
        '
        'btnTable50
        '
        Me.btnTable50.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable50.CausesValidation = False
        Me.btnTable50.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable50.ForeColor = System.Drawing.Color.Black
        Me.btnTable50.Location = New System.Drawing.Point(170, 328)
        Me.btnTable50.Name = "btnTable50"
        Me.btnTable50.Size = New System.Drawing.Size(160, 100)
        Me.btnTable50.TabIndex = 49
        Me.btnTable50.Text = "50"
        Me.btnTable50.UseMnemonic = False
        Me.btnTable50.UseVisualStyleBackColor = False
        Me.btnTable50.Visible = False
        '
        'btnTable48
        '
        Me.btnTable48.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable48.CausesValidation = False
        Me.btnTable48.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable48.ForeColor = System.Drawing.Color.Black
        Me.btnTable48.Location = New System.Drawing.Point(834, 222)
        Me.btnTable48.Name = "btnTable48"
        Me.btnTable48.Size = New System.Drawing.Size(160, 100)
        Me.btnTable48.TabIndex = 47
        Me.btnTable48.Text = "48"
        Me.btnTable48.UseMnemonic = False
        Me.btnTable48.UseVisualStyleBackColor = False
        Me.btnTable48.Visible = False
        '
        'btnTable49
        '
        Me.btnTable49.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnTable49.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable49.CausesValidation = False
        Me.btnTable49.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable49.ForeColor = System.Drawing.Color.Black
        Me.btnTable49.Location = New System.Drawing.Point(4, 328)
        Me.btnTable49.Name = "btnTable49"
        Me.btnTable49.Size = New System.Drawing.Size(160, 100)
        Me.btnTable49.TabIndex = 48
        Me.btnTable49.Text = "49"
        Me.btnTable49.UseMnemonic = False
        Me.btnTable49.UseVisualStyleBackColor = False
        Me.btnTable49.Visible = False
        '
        'tabProj3
        '
        Me.tabProj3.Controls.Add(Me.btnTable61)
        Me.tabProj3.Controls.Add(Me.btnTable62)
        Me.tabProj3.Controls.Add(Me.btnTable63)
        Me.tabProj3.Controls.Add(Me.btnTable64)
        Me.tabProj3.Controls.Add(Me.btnTable65)
        Me.tabProj3.Controls.Add(Me.btnTable66)
        Me.tabProj3.Controls.Add(Me.btnTable67)
        Me.tabProj3.Controls.Add(Me.btnTable89)
        Me.tabProj3.Controls.Add(Me.btnTable90)
        Me.tabProj3.Controls.Add(Me.btnTable68)
        Me.tabProj3.Controls.Add(Me.btnTable69)
        Me.tabProj3.Controls.Add(Me.btnTable88)
        Me.tabProj3.Controls.Add(Me.btnTable70)
        Me.tabProj3.Controls.Add(Me.btnTable84)
        Me.tabProj3.Controls.Add(Me.btnTable83)
        Me.tabProj3.Controls.Add(Me.btnTable87)
        Me.tabProj3.Controls.Add(Me.btnTable82)
        Me.tabProj3.Controls.Add(Me.btnTable71)
        Me.tabProj3.Controls.Add(Me.btnTable86)
        Me.tabProj3.Controls.Add(Me.btnTable72)
        Me.tabProj3.Controls.Add(Me.btnTable85)
        Me.tabProj3.Controls.Add(Me.btnTable73)
        Me.tabProj3.Controls.Add(Me.btnTable74)
        Me.tabProj3.Controls.Add(Me.btnTable75)
        Me.tabProj3.Controls.Add(Me.btnTable76)
        Me.tabProj3.Controls.Add(Me.btnTable81)
        Me.tabProj3.Controls.Add(Me.btnTable77)
        Me.tabProj3.Controls.Add(Me.btnTable80)
        Me.tabProj3.Controls.Add(Me.btnTable78)
        Me.tabProj3.Controls.Add(Me.btnTable79)
        Me.tabProj3.Location = New System.Drawing.Point(4, 44)
        Me.tabProj3.Name = "tabProj3"
        Me.tabProj3.Padding = New System.Windows.Forms.Padding(3)
        Me.tabProj3.Size = New System.Drawing.Size(999, 545)
        Me.tabProj3.TabIndex = 5
        Me.tabProj3.Text = "Tables 61 - 90"
        Me.tabProj3.UseVisualStyleBackColor = True
        '
        'btnTable61
        '
        Me.btnTable61.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnTable61.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable61.CausesValidation = False
        Me.btnTable61.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable61.ForeColor = System.Drawing.Color.Black
        Me.btnTable61.Location = New System.Drawing.Point(4, 10)
        Me.btnTable61.Name = "btnTable61"
        Me.btnTable61.Size = New System.Drawing.Size(160, 100)
        Me.btnTable61.TabIndex = 60
        Me.btnTable61.Text = "61"
        Me.btnTable61.UseMnemonic = False
        Me.btnTable61.UseVisualStyleBackColor = False
        Me.btnTable61.Visible = False
        '
        'btnTable62
        '
        Me.btnTable62.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable62.CausesValidation = False
        Me.btnTable62.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable62.ForeColor = System.Drawing.Color.Black
        Me.btnTable62.Location = New System.Drawing.Point(170, 10)
        Me.btnTable62.Name = "btnTable62"
        Me.btnTable62.Size = New System.Drawing.Size(160, 100)
        Me.btnTable62.TabIndex = 61
        Me.btnTable62.Text = "62"
        Me.btnTable62.UseMnemonic = False
        Me.btnTable62.UseVisualStyleBackColor = False
        Me.btnTable62.Visible = False
        '
        'btnTable63
        '
        Me.btnTable63.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable63.CausesValidation = False
        Me.btnTable63.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable63.ForeColor = System.Drawing.Color.Black
        Me.btnTable63.Location = New System.Drawing.Point(336, 10)
        Me.btnTable63.Name = "btnTable63"
        Me.btnTable63.Size = New System.Drawing.Size(160, 100)
        Me.btnTable63.TabIndex = 62
        Me.btnTable63.Text = "63"
        Me.btnTable63.UseMnemonic = False
        Me.btnTable63.UseVisualStyleBackColor = False
        Me.btnTable63.Visible = False
        '
        'btnTable64
        '
        Me.btnTable64.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable64.CausesValidation = False
        Me.btnTable64.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable64.ForeColor = System.Drawing.Color.Black
        Me.btnTable64.Location = New System.Drawing.Point(502, 10)
        Me.btnTable64.Name = "btnTable64"
        Me.btnTable64.Size = New System.Drawing.Size(160, 100)
        Me.btnTable64.TabIndex = 63
        Me.btnTable64.Text = "64"
        Me.btnTable64.UseMnemonic = False
        Me.btnTable64.UseVisualStyleBackColor = False
        Me.btnTable64.Visible = False
        '
        'btnTable65
        '
        Me.btnTable65.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable65.CausesValidation = False
        Me.btnTable65.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable65.ForeColor = System.Drawing.Color.Black
        Me.btnTable65.Location = New System.Drawing.Point(668, 10)
        Me.btnTable65.Name = "btnTable65"
        Me.btnTable65.Size = New System.Drawing.Size(160, 100)
        Me.btnTable65.TabIndex = 64
        Me.btnTable65.Text = "65"
        Me.btnTable65.UseMnemonic = False
        Me.btnTable65.UseVisualStyleBackColor = False
        Me.btnTable65.Visible = False
        '
        'btnTable66
        '
        Me.btnTable66.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable66.CausesValidation = False
        Me.btnTable66.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable66.ForeColor = System.Drawing.Color.Black
        Me.btnTable66.Location = New System.Drawing.Point(834, 10)
        Me.btnTable66.Name = "btnTable66"
        Me.btnTable66.Size = New System.Drawing.Size(160, 100)
        Me.btnTable66.TabIndex = 65
        Me.btnTable66.Text = "66"
        Me.btnTable66.UseMnemonic = False
        Me.btnTable66.UseVisualStyleBackColor = False
        Me.btnTable66.Visible = False
        '
        'btnTable67
        '
        Me.btnTable67.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnTable67.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable67.CausesValidation = False
        Me.btnTable67.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable67.ForeColor = System.Drawing.Color.Black
        Me.btnTable67.Location = New System.Drawing.Point(4, 116)
        Me.btnTable67.Name = "btnTable67"
        Me.btnTable67.Size = New System.Drawing.Size(160, 100)
        Me.btnTable67.TabIndex = 66
        Me.btnTable67.Text = "67"
        Me.btnTable67.UseMnemonic = False
        Me.btnTable67.UseVisualStyleBackColor = False
        Me.btnTable67.Visible = False
        '
        'btnTable89
        '
        Me.btnTable89.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable89.CausesValidation = False
        Me.btnTable89.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable89.ForeColor = System.Drawing.Color.Black
        Me.btnTable89.Location = New System.Drawing.Point(670, 434)
        Me.btnTable89.Name = "btnTable89"
        Me.btnTable89.Size = New System.Drawing.Size(160, 100)
        Me.btnTable89.TabIndex = 88
        Me.btnTable89.Text = "89"
        Me.btnTable89.UseMnemonic = False
        Me.btnTable89.UseVisualStyleBackColor = False
        Me.btnTable89.Visible = False
        '
        'btnTable90
        '
        Me.btnTable90.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable90.CausesValidation = False
        Me.btnTable90.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable90.ForeColor = System.Drawing.Color.Black
        Me.btnTable90.Location = New System.Drawing.Point(834, 434)
        Me.btnTable90.Name = "btnTable90"
        Me.btnTable90.Size = New System.Drawing.Size(160, 100)
        Me.btnTable90.TabIndex = 89
        Me.btnTable90.Text = "90"
        Me.btnTable90.UseMnemonic = False
        Me.btnTable90.UseVisualStyleBackColor = False
        Me.btnTable90.Visible = False
        '
        'btnTable68
        '
        Me.btnTable68.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable68.CausesValidation = False
        Me.btnTable68.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable68.ForeColor = System.Drawing.Color.Black
        Me.btnTable68.Location = New System.Drawing.Point(170, 116)
        Me.btnTable68.Name = "btnTable68"
        Me.btnTable68.Size = New System.Drawing.Size(160, 100)
        Me.btnTable68.TabIndex = 67
        Me.btnTable68.Text = "68"
        Me.btnTable68.UseMnemonic = False
        Me.btnTable68.UseVisualStyleBackColor = False
        Me.btnTable68.Visible = False
        '
        'btnTable69
        '
        Me.btnTable69.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable69.CausesValidation = False
        Me.btnTable69.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable69.ForeColor = System.Drawing.Color.Black
        Me.btnTable69.Location = New System.Drawing.Point(336, 116)
        Me.btnTable69.Name = "btnTable69"
        Me.btnTable69.Size = New System.Drawing.Size(160, 100)
        Me.btnTable69.TabIndex = 68
        Me.btnTable69.Text = "69"
        Me.btnTable69.UseMnemonic = False
        Me.btnTable69.UseVisualStyleBackColor = False
        Me.btnTable69.Visible = False
        '
        'btnTable88
        '
        Me.btnTable88.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable88.CausesValidation = False
        Me.btnTable88.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable88.ForeColor = System.Drawing.Color.Black
        Me.btnTable88.Location = New System.Drawing.Point(502, 434)
        Me.btnTable88.Name = "btnTable88"
        Me.btnTable88.Size = New System.Drawing.Size(160, 100)
        Me.btnTable88.TabIndex = 87
        Me.btnTable88.Text = "88"
        Me.btnTable88.UseMnemonic = False
        Me.btnTable88.UseVisualStyleBackColor = False
        Me.btnTable88.Visible = False
        '
        'btnTable70
        '
        Me.btnTable70.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable70.CausesValidation = False
        Me.btnTable70.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable70.ForeColor = System.Drawing.Color.Black
        Me.btnTable70.Location = New System.Drawing.Point(502, 116)
        Me.btnTable70.Name = "btnTable70"
        Me.btnTable70.Size = New System.Drawing.Size(160, 100)
        Me.btnTable70.TabIndex = 69
        Me.btnTable70.Text = "70"
        Me.btnTable70.UseMnemonic = False
        Me.btnTable70.UseVisualStyleBackColor = False
        Me.btnTable70.Visible = False
        '
        'btnTable84
        '
        Me.btnTable84.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable84.CausesValidation = False
        Me.btnTable84.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable84.ForeColor = System.Drawing.Color.Black
        Me.btnTable84.Location = New System.Drawing.Point(834, 328)
        Me.btnTable84.Name = "btnTable84"
        Me.btnTable84.Size = New System.Drawing.Size(160, 100)
        Me.btnTable84.TabIndex = 83
        Me.btnTable84.Text = "84"
        Me.btnTable84.UseMnemonic = False
        Me.btnTable84.UseVisualStyleBackColor = False
        Me.btnTable84.Visible = False
        '
        'btnTable83
        '
        Me.btnTable83.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable83.CausesValidation = False
        Me.btnTable83.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable83.ForeColor = System.Drawing.Color.Black
        Me.btnTable83.Location = New System.Drawing.Point(668, 328)
        Me.btnTable83.Name = "btnTable83"
        Me.btnTable83.Size = New System.Drawing.Size(160, 100)
        Me.btnTable83.TabIndex = 82
        Me.btnTable83.Text = "83"
        Me.btnTable83.UseMnemonic = False
        Me.btnTable83.UseVisualStyleBackColor = False
        Me.btnTable83.Visible = False
        '
        'btnTable87
        '
        Me.btnTable87.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable87.CausesValidation = False
        Me.btnTable87.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable87.ForeColor = System.Drawing.Color.Black
        Me.btnTable87.Location = New System.Drawing.Point(336, 434)
        Me.btnTable87.Name = "btnTable87"
        Me.btnTable87.Size = New System.Drawing.Size(160, 100)
        Me.btnTable87.TabIndex = 86
        Me.btnTable87.Text = "87"
        Me.btnTable87.UseMnemonic = False
        Me.btnTable87.UseVisualStyleBackColor = False
        Me.btnTable87.Visible = False
        '
        'btnTable82
        '
        Me.btnTable82.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable82.CausesValidation = False
        Me.btnTable82.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable82.ForeColor = System.Drawing.Color.Black
        Me.btnTable82.Location = New System.Drawing.Point(502, 328)
        Me.btnTable82.Name = "btnTable82"
        Me.btnTable82.Size = New System.Drawing.Size(160, 100)
        Me.btnTable82.TabIndex = 81
        Me.btnTable82.Text = "82"
        Me.btnTable82.UseMnemonic = False
        Me.btnTable82.UseVisualStyleBackColor = False
        Me.btnTable82.Visible = False
        '
        'btnTable71
        '
        Me.btnTable71.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable71.CausesValidation = False
        Me.btnTable71.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable71.ForeColor = System.Drawing.Color.Black
        Me.btnTable71.Location = New System.Drawing.Point(668, 116)
        Me.btnTable71.Name = "btnTable71"
        Me.btnTable71.Size = New System.Drawing.Size(160, 100)
        Me.btnTable71.TabIndex = 70
        Me.btnTable71.Text = "71"
        Me.btnTable71.UseMnemonic = False
        Me.btnTable71.UseVisualStyleBackColor = False
        Me.btnTable71.Visible = False
        '
        'btnTable86
        '
        Me.btnTable86.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable86.CausesValidation = False
        Me.btnTable86.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable86.ForeColor = System.Drawing.Color.Black
        Me.btnTable86.Location = New System.Drawing.Point(170, 434)
        Me.btnTable86.Name = "btnTable86"
        Me.btnTable86.Size = New System.Drawing.Size(160, 100)
        Me.btnTable86.TabIndex = 85
        Me.btnTable86.Text = "86"
        Me.btnTable86.UseMnemonic = False
        Me.btnTable86.UseVisualStyleBackColor = False
        Me.btnTable86.Visible = False
        '
        'btnTable72
        '
        Me.btnTable72.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable72.CausesValidation = False
        Me.btnTable72.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable72.ForeColor = System.Drawing.Color.Black
        Me.btnTable72.Location = New System.Drawing.Point(834, 116)
        Me.btnTable72.Name = "btnTable72"
        Me.btnTable72.Size = New System.Drawing.Size(160, 100)
        Me.btnTable72.TabIndex = 71
        Me.btnTable72.Text = "72"
        Me.btnTable72.UseMnemonic = False
        Me.btnTable72.UseVisualStyleBackColor = False
        Me.btnTable72.Visible = False
        '
        'btnTable85
        '
        Me.btnTable85.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnTable85.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable85.CausesValidation = False
        Me.btnTable85.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable85.ForeColor = System.Drawing.Color.Black
        Me.btnTable85.Location = New System.Drawing.Point(4, 434)
        Me.btnTable85.Name = "btnTable85"
        Me.btnTable85.Size = New System.Drawing.Size(160, 100)
        Me.btnTable85.TabIndex = 84
        Me.btnTable85.Text = "85"
        Me.btnTable85.UseMnemonic = False
        Me.btnTable85.UseVisualStyleBackColor = False
        Me.btnTable85.Visible = False
        '
        'btnTable73
        '
        Me.btnTable73.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnTable73.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable73.CausesValidation = False
        Me.btnTable73.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable73.ForeColor = System.Drawing.Color.Black
        Me.btnTable73.Location = New System.Drawing.Point(4, 222)
        Me.btnTable73.Name = "btnTable73"
        Me.btnTable73.Size = New System.Drawing.Size(160, 100)
        Me.btnTable73.TabIndex = 72
        Me.btnTable73.Text = "73"
        Me.btnTable73.UseMnemonic = False
        Me.btnTable73.UseVisualStyleBackColor = False
        Me.btnTable73.Visible = False
        '
        'btnTable74
        '
        Me.btnTable74.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable74.CausesValidation = False
        Me.btnTable74.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable74.ForeColor = System.Drawing.Color.Black
        Me.btnTable74.Location = New System.Drawing.Point(170, 222)
        Me.btnTable74.Name = "btnTable74"
        Me.btnTable74.Size = New System.Drawing.Size(160, 100)
        Me.btnTable74.TabIndex = 73
        Me.btnTable74.Text = "74"
        Me.btnTable74.UseMnemonic = False
        Me.btnTable74.UseVisualStyleBackColor = False
        Me.btnTable74.Visible = False
        '
        'btnTable75
        '
        Me.btnTable75.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable75.CausesValidation = False
        Me.btnTable75.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable75.ForeColor = System.Drawing.Color.Black
        Me.btnTable75.Location = New System.Drawing.Point(336, 222)
        Me.btnTable75.Name = "btnTable75"
        Me.btnTable75.Size = New System.Drawing.Size(160, 100)
        Me.btnTable75.TabIndex = 74
        Me.btnTable75.Text = "75"
        Me.btnTable75.UseMnemonic = False
        Me.btnTable75.UseVisualStyleBackColor = False
        Me.btnTable75.Visible = False
        '
        'btnTable76
        '
        Me.btnTable76.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable76.CausesValidation = False
        Me.btnTable76.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable76.ForeColor = System.Drawing.Color.Black
        Me.btnTable76.Location = New System.Drawing.Point(502, 222)
        Me.btnTable76.Name = "btnTable76"
        Me.btnTable76.Size = New System.Drawing.Size(160, 100)
        Me.btnTable76.TabIndex = 75
        Me.btnTable76.Text = "76"
        Me.btnTable76.UseMnemonic = False
        Me.btnTable76.UseVisualStyleBackColor = False
        Me.btnTable76.Visible = False
        '
        'btnTable81
        '
        Me.btnTable81.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable81.CausesValidation = False
        Me.btnTable81.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable81.ForeColor = System.Drawing.Color.Black
        Me.btnTable81.Location = New System.Drawing.Point(336, 328)
        Me.btnTable81.Name = "btnTable81"
        Me.btnTable81.Size = New System.Drawing.Size(160, 100)
        Me.btnTable81.TabIndex = 80
        Me.btnTable81.Text = "81"
        Me.btnTable81.UseMnemonic = False
        Me.btnTable81.UseVisualStyleBackColor = False
        Me.btnTable81.Visible = False
        '
        'btnTable77
        '
        Me.btnTable77.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable77.CausesValidation = False
        Me.btnTable77.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable77.ForeColor = System.Drawing.Color.Black
        Me.btnTable77.Location = New System.Drawing.Point(668, 222)
        Me.btnTable77.Name = "btnTable77"
        Me.btnTable77.Size = New System.Drawing.Size(160, 100)
        Me.btnTable77.TabIndex = 76
        Me.btnTable77.Text = "77"
        Me.btnTable77.UseMnemonic = False
        Me.btnTable77.UseVisualStyleBackColor = False
        Me.btnTable77.Visible = False
        '
        'btnTable80
        '
        Me.btnTable80.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable80.CausesValidation = False
        Me.btnTable80.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable80.ForeColor = System.Drawing.Color.Black
        Me.btnTable80.Location = New System.Drawing.Point(170, 328)
        Me.btnTable80.Name = "btnTable80"
        Me.btnTable80.Size = New System.Drawing.Size(160, 100)
        Me.btnTable80.TabIndex = 79
        Me.btnTable80.Text = "80"
        Me.btnTable80.UseMnemonic = False
        Me.btnTable80.UseVisualStyleBackColor = False
        Me.btnTable80.Visible = False
        '
        'btnTable78
        '
        Me.btnTable78.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable78.CausesValidation = False
        Me.btnTable78.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable78.ForeColor = System.Drawing.Color.Black
        Me.btnTable78.Location = New System.Drawing.Point(834, 222)
        Me.btnTable78.Name = "btnTable78"
        Me.btnTable78.Size = New System.Drawing.Size(160, 100)
        Me.btnTable78.TabIndex = 77
        Me.btnTable78.Text = "78"
        Me.btnTable78.UseMnemonic = False
        Me.btnTable78.UseVisualStyleBackColor = False
        Me.btnTable78.Visible = False
        '
        'btnTable79
        '
        Me.btnTable79.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnTable79.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable79.CausesValidation = False
        Me.btnTable79.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable79.ForeColor = System.Drawing.Color.Black
        Me.btnTable79.Location = New System.Drawing.Point(4, 328)
        Me.btnTable79.Name = "btnTable79"
        Me.btnTable79.Size = New System.Drawing.Size(160, 100)
        Me.btnTable79.TabIndex = 78
        Me.btnTable79.Text = "79"
        Me.btnTable79.UseMnemonic = False
        Me.btnTable79.UseVisualStyleBackColor = False
        Me.btnTable79.Visible = False
        '
        'tabProj4
        '
        Me.tabProj4.Controls.Add(Me.btnTable91)
        Me.tabProj4.Controls.Add(Me.btnTable92)
        Me.tabProj4.Controls.Add(Me.btnTable93)
        Me.tabProj4.Controls.Add(Me.btnTable94)
        Me.tabProj4.Controls.Add(Me.btnTable95)
        Me.tabProj4.Controls.Add(Me.btnTable96)
        Me.tabProj4.Controls.Add(Me.btnTable97)
        Me.tabProj4.Controls.Add(Me.btnTable119)
        Me.tabProj4.Controls.Add(Me.btnTable120)
        Me.tabProj4.Controls.Add(Me.btnTable98)
        Me.tabProj4.Controls.Add(Me.btnTable99)
        Me.tabProj4.Controls.Add(Me.btnTable118)
        Me.tabProj4.Controls.Add(Me.btnTable100)
        Me.tabProj4.Controls.Add(Me.btnTable114)
        Me.tabProj4.Controls.Add(Me.btnTable113)
        Me.tabProj4.Controls.Add(Me.btnTable117)
        Me.tabProj4.Controls.Add(Me.btnTable112)
        Me.tabProj4.Controls.Add(Me.btnTable101)
        Me.tabProj4.Controls.Add(Me.btnTable116)
        Me.tabProj4.Controls.Add(Me.btnTable102)
        Me.tabProj4.Controls.Add(Me.btnTable115)
        Me.tabProj4.Controls.Add(Me.btnTable103)
        Me.tabProj4.Controls.Add(Me.btnTable104)
        Me.tabProj4.Controls.Add(Me.btnTable105)
        Me.tabProj4.Controls.Add(Me.btnTable106)
        Me.tabProj4.Controls.Add(Me.btnTable111)
        Me.tabProj4.Controls.Add(Me.btnTable107)
        Me.tabProj4.Controls.Add(Me.btnTable110)
        Me.tabProj4.Controls.Add(Me.btnTable108)
        Me.tabProj4.Controls.Add(Me.btnTable109)
        Me.tabProj4.Location = New System.Drawing.Point(4, 44)
        Me.tabProj4.Name = "tabProj4"
        Me.tabProj4.Padding = New System.Windows.Forms.Padding(3)
        Me.tabProj4.Size = New System.Drawing.Size(999, 545)
        Me.tabProj4.TabIndex = 6
        Me.tabProj4.Text = "Tables 91 - 120"
        Me.tabProj4.UseVisualStyleBackColor = True
        '
        'btnTable91
        '
        Me.btnTable91.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnTable91.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable91.CausesValidation = False
        Me.btnTable91.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable91.ForeColor = System.Drawing.Color.Black
        Me.btnTable91.Location = New System.Drawing.Point(4, 10)
        Me.btnTable91.Name = "btnTable91"
        Me.btnTable91.Size = New System.Drawing.Size(160, 100)
        Me.btnTable91.TabIndex = 60
        Me.btnTable91.Text = "91"
        Me.btnTable91.UseMnemonic = False
        Me.btnTable91.UseVisualStyleBackColor = False
        Me.btnTable91.Visible = False
        '
        'btnTable92
        '
        Me.btnTable92.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable92.CausesValidation = False
        Me.btnTable92.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable92.ForeColor = System.Drawing.Color.Black
        Me.btnTable92.Location = New System.Drawing.Point(170, 10)
        Me.btnTable92.Name = "btnTable92"
        Me.btnTable92.Size = New System.Drawing.Size(160, 100)
        Me.btnTable92.TabIndex = 61
        Me.btnTable92.Text = "92"
        Me.btnTable92.UseMnemonic = False
        Me.btnTable92.UseVisualStyleBackColor = False
        Me.btnTable92.Visible = False
        '
        'btnTable93
        '
        Me.btnTable93.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable93.CausesValidation = False
        Me.btnTable93.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable93.ForeColor = System.Drawing.Color.Black
        Me.btnTable93.Location = New System.Drawing.Point(336, 10)
        Me.btnTable93.Name = "btnTable93"
        Me.btnTable93.Size = New System.Drawing.Size(160, 100)
        Me.btnTable93.TabIndex = 62
        Me.btnTable93.Text = "93"
        Me.btnTable93.UseMnemonic = False
        Me.btnTable93.UseVisualStyleBackColor = False
        Me.btnTable93.Visible = False
        '
        'btnTable94
        '
        Me.btnTable94.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable94.CausesValidation = False
        Me.btnTable94.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable94.ForeColor = System.Drawing.Color.Black
        Me.btnTable94.Location = New System.Drawing.Point(502, 10)
        Me.btnTable94.Name = "btnTable94"
        Me.btnTable94.Size = New System.Drawing.Size(160, 100)
        Me.btnTable94.TabIndex = 63
        Me.btnTable94.Text = "94"
        Me.btnTable94.UseMnemonic = False
        Me.btnTable94.UseVisualStyleBackColor = False
        Me.btnTable94.Visible = False
        '
        'btnTable95
        '
        Me.btnTable95.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable95.CausesValidation = False
        Me.btnTable95.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable95.ForeColor = System.Drawing.Color.Black
        Me.btnTable95.Location = New System.Drawing.Point(668, 10)
        Me.btnTable95.Name = "btnTable95"
        Me.btnTable95.Size = New System.Drawing.Size(160, 100)
        Me.btnTable95.TabIndex = 64
        Me.btnTable95.Text = "95"
        Me.btnTable95.UseMnemonic = False
        Me.btnTable95.UseVisualStyleBackColor = False
        Me.btnTable95.Visible = False
        '
        'btnTable96
        '
        Me.btnTable96.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable96.CausesValidation = False
        Me.btnTable96.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable96.ForeColor = System.Drawing.Color.Black
        Me.btnTable96.Location = New System.Drawing.Point(834, 10)
        Me.btnTable96.Name = "btnTable96"
        Me.btnTable96.Size = New System.Drawing.Size(160, 100)
        Me.btnTable96.TabIndex = 65
        Me.btnTable96.Text = "96"
        Me.btnTable96.UseMnemonic = False
        Me.btnTable96.UseVisualStyleBackColor = False
        Me.btnTable96.Visible = False
        '
        'btnTable97
        '
        Me.btnTable97.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnTable97.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable97.CausesValidation = False
        Me.btnTable97.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable97.ForeColor = System.Drawing.Color.Black
        Me.btnTable97.Location = New System.Drawing.Point(4, 116)
        Me.btnTable97.Name = "btnTable97"
        Me.btnTable97.Size = New System.Drawing.Size(160, 100)
        Me.btnTable97.TabIndex = 66
        Me.btnTable97.Text = "97"
        Me.btnTable97.UseMnemonic = False
        Me.btnTable97.UseVisualStyleBackColor = False
        Me.btnTable97.Visible = False
        '
        'btnTable119
        '
        Me.btnTable119.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable119.CausesValidation = False
        Me.btnTable119.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable119.ForeColor = System.Drawing.Color.Black
        Me.btnTable119.Location = New System.Drawing.Point(670, 434)
        Me.btnTable119.Name = "btnTable119"
        Me.btnTable119.Size = New System.Drawing.Size(160, 100)
        Me.btnTable119.TabIndex = 88
        Me.btnTable119.Text = "119"
        Me.btnTable119.UseMnemonic = False
        Me.btnTable119.UseVisualStyleBackColor = False
        Me.btnTable119.Visible = False
        '
        'btnTable120
        '
        Me.btnTable120.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable120.CausesValidation = False
        Me.btnTable120.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable120.ForeColor = System.Drawing.Color.Black
        Me.btnTable120.Location = New System.Drawing.Point(834, 434)
        Me.btnTable120.Name = "btnTable120"
        Me.btnTable120.Size = New System.Drawing.Size(160, 100)
        Me.btnTable120.TabIndex = 89
        Me.btnTable120.Text = "120"
        Me.btnTable120.UseMnemonic = False
        Me.btnTable120.UseVisualStyleBackColor = False
        Me.btnTable120.Visible = False
        '
        'btnTable98
        '
        Me.btnTable98.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable98.CausesValidation = False
        Me.btnTable98.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable98.ForeColor = System.Drawing.Color.Black
        Me.btnTable98.Location = New System.Drawing.Point(170, 116)
        Me.btnTable98.Name = "btnTable98"
        Me.btnTable98.Size = New System.Drawing.Size(160, 100)
        Me.btnTable98.TabIndex = 67
        Me.btnTable98.Text = "98"
        Me.btnTable98.UseMnemonic = False
        Me.btnTable98.UseVisualStyleBackColor = False
        Me.btnTable98.Visible = False
        '
        'btnTable99
        '
        Me.btnTable99.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable99.CausesValidation = False
        Me.btnTable99.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable99.ForeColor = System.Drawing.Color.Black
        Me.btnTable99.Location = New System.Drawing.Point(336, 116)
        Me.btnTable99.Name = "btnTable99"
        Me.btnTable99.Size = New System.Drawing.Size(160, 100)
        Me.btnTable99.TabIndex = 68
        Me.btnTable99.Text = "99"
        Me.btnTable99.UseMnemonic = False
        Me.btnTable99.UseVisualStyleBackColor = False
        Me.btnTable99.Visible = False
        '
        'btnTable118
        '
        Me.btnTable118.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable118.CausesValidation = False
        Me.btnTable118.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable118.ForeColor = System.Drawing.Color.Black
        Me.btnTable118.Location = New System.Drawing.Point(502, 434)
        Me.btnTable118.Name = "btnTable118"
        Me.btnTable118.Size = New System.Drawing.Size(160, 100)
        Me.btnTable118.TabIndex = 87
        Me.btnTable118.Text = "118"
        Me.btnTable118.UseMnemonic = False
        Me.btnTable118.UseVisualStyleBackColor = False
        Me.btnTable118.Visible = False
        '
        'btnTable100
        '
        Me.btnTable100.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable100.CausesValidation = False
        Me.btnTable100.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable100.ForeColor = System.Drawing.Color.Black
        Me.btnTable100.Location = New System.Drawing.Point(502, 116)
        Me.btnTable100.Name = "btnTable100"
        Me.btnTable100.Size = New System.Drawing.Size(160, 100)
        Me.btnTable100.TabIndex = 69
        Me.btnTable100.Text = "100"
        Me.btnTable100.UseMnemonic = False
        Me.btnTable100.UseVisualStyleBackColor = False
        Me.btnTable100.Visible = False
        '
        'btnTable114
        '
        Me.btnTable114.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable114.CausesValidation = False
        Me.btnTable114.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable114.ForeColor = System.Drawing.Color.Black
        Me.btnTable114.Location = New System.Drawing.Point(834, 328)
        Me.btnTable114.Name = "btnTable114"
        Me.btnTable114.Size = New System.Drawing.Size(160, 100)
        Me.btnTable114.TabIndex = 83
        Me.btnTable114.Text = "114"
        Me.btnTable114.UseMnemonic = False
        Me.btnTable114.UseVisualStyleBackColor = False
        Me.btnTable114.Visible = False
        '
        'btnTable113
        '
        Me.btnTable113.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable113.CausesValidation = False
        Me.btnTable113.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable113.ForeColor = System.Drawing.Color.Black
        Me.btnTable113.Location = New System.Drawing.Point(668, 328)
        Me.btnTable113.Name = "btnTable113"
        Me.btnTable113.Size = New System.Drawing.Size(160, 100)
        Me.btnTable113.TabIndex = 82
        Me.btnTable113.Text = "113"
        Me.btnTable113.UseMnemonic = False
        Me.btnTable113.UseVisualStyleBackColor = False
        Me.btnTable113.Visible = False
        '
        'btnTable117
        '
        Me.btnTable117.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable117.CausesValidation = False
        Me.btnTable117.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable117.ForeColor = System.Drawing.Color.Black
        Me.btnTable117.Location = New System.Drawing.Point(336, 434)
        Me.btnTable117.Name = "btnTable117"
        Me.btnTable117.Size = New System.Drawing.Size(160, 100)
        Me.btnTable117.TabIndex = 86
        Me.btnTable117.Text = "117"
        Me.btnTable117.UseMnemonic = False
        Me.btnTable117.UseVisualStyleBackColor = False
        Me.btnTable117.Visible = False
        '
        'btnTable112
        '
        Me.btnTable112.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable112.CausesValidation = False
        Me.btnTable112.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable112.ForeColor = System.Drawing.Color.Black
        Me.btnTable112.Location = New System.Drawing.Point(502, 328)
        Me.btnTable112.Name = "btnTable112"
        Me.btnTable112.Size = New System.Drawing.Size(160, 100)
        Me.btnTable112.TabIndex = 81
        Me.btnTable112.Text = "112"
        Me.btnTable112.UseMnemonic = False
        Me.btnTable112.UseVisualStyleBackColor = False
        Me.btnTable112.Visible = False
        '
        'btnTable101
        '
        Me.btnTable101.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable101.CausesValidation = False
        Me.btnTable101.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable101.ForeColor = System.Drawing.Color.Black
        Me.btnTable101.Location = New System.Drawing.Point(668, 116)
        Me.btnTable101.Name = "btnTable101"
        Me.btnTable101.Size = New System.Drawing.Size(160, 100)
        Me.btnTable101.TabIndex = 70
        Me.btnTable101.Text = "101"
        Me.btnTable101.UseMnemonic = False
        Me.btnTable101.UseVisualStyleBackColor = False
        Me.btnTable101.Visible = False
        '
        'btnTable116
        '
        Me.btnTable116.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable116.CausesValidation = False
        Me.btnTable116.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable116.ForeColor = System.Drawing.Color.Black
        Me.btnTable116.Location = New System.Drawing.Point(170, 434)
        Me.btnTable116.Name = "btnTable116"
        Me.btnTable116.Size = New System.Drawing.Size(160, 100)
        Me.btnTable116.TabIndex = 85
        Me.btnTable116.Text = "116"
        Me.btnTable116.UseMnemonic = False
        Me.btnTable116.UseVisualStyleBackColor = False
        Me.btnTable116.Visible = False
        '
        'btnTable102
        '
        Me.btnTable102.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable102.CausesValidation = False
        Me.btnTable102.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable102.ForeColor = System.Drawing.Color.Black
        Me.btnTable102.Location = New System.Drawing.Point(834, 116)
        Me.btnTable102.Name = "btnTable102"
        Me.btnTable102.Size = New System.Drawing.Size(160, 100)
        Me.btnTable102.TabIndex = 71
        Me.btnTable102.Text = "102"
        Me.btnTable102.UseMnemonic = False
        Me.btnTable102.UseVisualStyleBackColor = False
        Me.btnTable102.Visible = False
        '
        'btnTable115
        '
        Me.btnTable115.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnTable115.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable115.CausesValidation = False
        Me.btnTable115.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable115.ForeColor = System.Drawing.Color.Black
        Me.btnTable115.Location = New System.Drawing.Point(4, 434)
        Me.btnTable115.Name = "btnTable115"
        Me.btnTable115.Size = New System.Drawing.Size(160, 100)
        Me.btnTable115.TabIndex = 84
        Me.btnTable115.Text = "115"
        Me.btnTable115.UseMnemonic = False
        Me.btnTable115.UseVisualStyleBackColor = False
        Me.btnTable115.Visible = False
        '
        'btnTable103
        '
        Me.btnTable103.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnTable103.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable103.CausesValidation = False
        Me.btnTable103.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable103.ForeColor = System.Drawing.Color.Black
        Me.btnTable103.Location = New System.Drawing.Point(4, 222)
        Me.btnTable103.Name = "btnTable103"
        Me.btnTable103.Size = New System.Drawing.Size(160, 100)
        Me.btnTable103.TabIndex = 72
        Me.btnTable103.Text = "103"
        Me.btnTable103.UseMnemonic = False
        Me.btnTable103.UseVisualStyleBackColor = False
        Me.btnTable103.Visible = False
        '
        'btnTable104
        '
        Me.btnTable104.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable104.CausesValidation = False
        Me.btnTable104.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable104.ForeColor = System.Drawing.Color.Black
        Me.btnTable104.Location = New System.Drawing.Point(170, 222)
        Me.btnTable104.Name = "btnTable104"
        Me.btnTable104.Size = New System.Drawing.Size(160, 100)
        Me.btnTable104.TabIndex = 73
        Me.btnTable104.Text = "104"
        Me.btnTable104.UseMnemonic = False
        Me.btnTable104.UseVisualStyleBackColor = False
        Me.btnTable104.Visible = False
        '
        'btnTable105
        '
        Me.btnTable105.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable105.CausesValidation = False
        Me.btnTable105.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable105.ForeColor = System.Drawing.Color.Black
        Me.btnTable105.Location = New System.Drawing.Point(336, 222)
        Me.btnTable105.Name = "btnTable105"
        Me.btnTable105.Size = New System.Drawing.Size(160, 100)
        Me.btnTable105.TabIndex = 74
        Me.btnTable105.Text = "105"
        Me.btnTable105.UseMnemonic = False
        Me.btnTable105.UseVisualStyleBackColor = False
        Me.btnTable105.Visible = False
        '
        'btnTable106
        '
        Me.btnTable106.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable106.CausesValidation = False
        Me.btnTable106.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable106.ForeColor = System.Drawing.Color.Black
        Me.btnTable106.Location = New System.Drawing.Point(502, 222)
        Me.btnTable106.Name = "btnTable106"
        Me.btnTable106.Size = New System.Drawing.Size(160, 100)
        Me.btnTable106.TabIndex = 75
        Me.btnTable106.Text = "106"
        Me.btnTable106.UseMnemonic = False
        Me.btnTable106.UseVisualStyleBackColor = False
        Me.btnTable106.Visible = False
        '
        'btnTable111
        '
        Me.btnTable111.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable111.CausesValidation = False
        Me.btnTable111.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable111.ForeColor = System.Drawing.Color.Black
        Me.btnTable111.Location = New System.Drawing.Point(336, 328)
        Me.btnTable111.Name = "btnTable111"
        Me.btnTable111.Size = New System.Drawing.Size(160, 100)
        Me.btnTable111.TabIndex = 80
        Me.btnTable111.Text = "111"
        Me.btnTable111.UseMnemonic = False
        Me.btnTable111.UseVisualStyleBackColor = False
        Me.btnTable111.Visible = False
        '
        'btnTable107
        '
        Me.btnTable107.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable107.CausesValidation = False
        Me.btnTable107.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable107.ForeColor = System.Drawing.Color.Black
        Me.btnTable107.Location = New System.Drawing.Point(668, 222)
        Me.btnTable107.Name = "btnTable107"
        Me.btnTable107.Size = New System.Drawing.Size(160, 100)
        Me.btnTable107.TabIndex = 76
        Me.btnTable107.Text = "107"
        Me.btnTable107.UseMnemonic = False
        Me.btnTable107.UseVisualStyleBackColor = False
        Me.btnTable107.Visible = False
        '
        'btnTable110
        '
        Me.btnTable110.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable110.CausesValidation = False
        Me.btnTable110.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable110.ForeColor = System.Drawing.Color.Black
        Me.btnTable110.Location = New System.Drawing.Point(170, 328)
        Me.btnTable110.Name = "btnTable110"
        Me.btnTable110.Size = New System.Drawing.Size(160, 100)
        Me.btnTable110.TabIndex = 79
        Me.btnTable110.Text = "110"
        Me.btnTable110.UseMnemonic = False
        Me.btnTable110.UseVisualStyleBackColor = False
        Me.btnTable110.Visible = False
        '
        'btnTable108
        '
        Me.btnTable108.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable108.CausesValidation = False
        Me.btnTable108.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable108.ForeColor = System.Drawing.Color.Black
        Me.btnTable108.Location = New System.Drawing.Point(834, 222)
        Me.btnTable108.Name = "btnTable108"
        Me.btnTable108.Size = New System.Drawing.Size(160, 100)
        Me.btnTable108.TabIndex = 77
        Me.btnTable108.Text = "108"
        Me.btnTable108.UseMnemonic = False
        Me.btnTable108.UseVisualStyleBackColor = False
        Me.btnTable108.Visible = False
        '
        'btnTable109
        '
        Me.btnTable109.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnTable109.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable109.CausesValidation = False
        Me.btnTable109.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable109.ForeColor = System.Drawing.Color.Black
        Me.btnTable109.Location = New System.Drawing.Point(4, 328)
        Me.btnTable109.Name = "btnTable109"
        Me.btnTable109.Size = New System.Drawing.Size(160, 100)
        Me.btnTable109.TabIndex = 78
        Me.btnTable109.Text = "109"
        Me.btnTable109.UseMnemonic = False
        Me.btnTable109.UseVisualStyleBackColor = False
        Me.btnTable109.Visible = False
        '
        'tabProj5
        '
        Me.tabProj5.Controls.Add(Me.btnTable121)
        Me.tabProj5.Controls.Add(Me.btnTable122)
        Me.tabProj5.Controls.Add(Me.btnTable123)
        Me.tabProj5.Controls.Add(Me.btnTable124)
        Me.tabProj5.Controls.Add(Me.btnTable125)
        Me.tabProj5.Controls.Add(Me.btnTable126)
        Me.tabProj5.Controls.Add(Me.btnTable127)
        Me.tabProj5.Controls.Add(Me.btnTable149)
        Me.tabProj5.Controls.Add(Me.btnTable150)
        Me.tabProj5.Controls.Add(Me.btnTable128)
        Me.tabProj5.Controls.Add(Me.btnTable129)
        Me.tabProj5.Controls.Add(Me.btnTable148)
        Me.tabProj5.Controls.Add(Me.btnTable130)
        Me.tabProj5.Controls.Add(Me.btnTable144)
        Me.tabProj5.Controls.Add(Me.btnTable143)
        Me.tabProj5.Controls.Add(Me.btnTable147)
        Me.tabProj5.Controls.Add(Me.btnTable142)
        Me.tabProj5.Controls.Add(Me.btnTable131)
        Me.tabProj5.Controls.Add(Me.btnTable146)
        Me.tabProj5.Controls.Add(Me.btnTable132)
        Me.tabProj5.Controls.Add(Me.btnTable145)
        Me.tabProj5.Controls.Add(Me.btnTable133)
        Me.tabProj5.Controls.Add(Me.btnTable134)
        Me.tabProj5.Controls.Add(Me.btnTable135)
        Me.tabProj5.Controls.Add(Me.btnTable136)
        Me.tabProj5.Controls.Add(Me.btnTable141)
        Me.tabProj5.Controls.Add(Me.btnTable137)
        Me.tabProj5.Controls.Add(Me.btnTable140)
        Me.tabProj5.Controls.Add(Me.btnTable138)
        Me.tabProj5.Controls.Add(Me.btnTable139)
        Me.tabProj5.Location = New System.Drawing.Point(4, 44)
        Me.tabProj5.Name = "tabProj5"
        Me.tabProj5.Padding = New System.Windows.Forms.Padding(3)
        Me.tabProj5.Size = New System.Drawing.Size(999, 545)
        Me.tabProj5.TabIndex = 7
        Me.tabProj5.Text = "Tables 121 - 150"
        Me.tabProj5.UseVisualStyleBackColor = True
        '
        'btnTable121
        '
        Me.btnTable121.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnTable121.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable121.CausesValidation = False
        Me.btnTable121.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable121.ForeColor = System.Drawing.Color.Black
        Me.btnTable121.Location = New System.Drawing.Point(4, 10)
        Me.btnTable121.Name = "btnTable121"
        Me.btnTable121.Size = New System.Drawing.Size(160, 100)
        Me.btnTable121.TabIndex = 60
        Me.btnTable121.Text = "121"
        Me.btnTable121.UseMnemonic = False
        Me.btnTable121.UseVisualStyleBackColor = False
        Me.btnTable121.Visible = False
        '
        'btnTable122
        '
        Me.btnTable122.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable122.CausesValidation = False
        Me.btnTable122.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable122.ForeColor = System.Drawing.Color.Black
        Me.btnTable122.Location = New System.Drawing.Point(170, 10)
        Me.btnTable122.Name = "btnTable122"
        Me.btnTable122.Size = New System.Drawing.Size(160, 100)
        Me.btnTable122.TabIndex = 61
        Me.btnTable122.Text = "122"
        Me.btnTable122.UseMnemonic = False
        Me.btnTable122.UseVisualStyleBackColor = False
        Me.btnTable122.Visible = False
        '
        'btnTable123
        '
        Me.btnTable123.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable123.CausesValidation = False
        Me.btnTable123.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable123.ForeColor = System.Drawing.Color.Black
        Me.btnTable123.Location = New System.Drawing.Point(336, 10)
        Me.btnTable123.Name = "btnTable123"
        Me.btnTable123.Size = New System.Drawing.Size(160, 100)
        Me.btnTable123.TabIndex = 62
        Me.btnTable123.Text = "123"
        Me.btnTable123.UseMnemonic = False
        Me.btnTable123.UseVisualStyleBackColor = False
        Me.btnTable123.Visible = False
        '
        'btnTable124
        '
        Me.btnTable124.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable124.CausesValidation = False
        Me.btnTable124.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable124.ForeColor = System.Drawing.Color.Black
        Me.btnTable124.Location = New System.Drawing.Point(502, 10)
        Me.btnTable124.Name = "btnTable124"
        Me.btnTable124.Size = New System.Drawing.Size(160, 100)
        Me.btnTable124.TabIndex = 63
        Me.btnTable124.Text = "124"
        Me.btnTable124.UseMnemonic = False
        Me.btnTable124.UseVisualStyleBackColor = False
        Me.btnTable124.Visible = False
        '
        'btnTable125
        '
        Me.btnTable125.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable125.CausesValidation = False
        Me.btnTable125.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable125.ForeColor = System.Drawing.Color.Black
        Me.btnTable125.Location = New System.Drawing.Point(668, 10)
        Me.btnTable125.Name = "btnTable125"
        Me.btnTable125.Size = New System.Drawing.Size(160, 100)
        Me.btnTable125.TabIndex = 64
        Me.btnTable125.Text = "125"
        Me.btnTable125.UseMnemonic = False
        Me.btnTable125.UseVisualStyleBackColor = False
        Me.btnTable125.Visible = False
        '
        'btnTable126
        '
        Me.btnTable126.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable126.CausesValidation = False
        Me.btnTable126.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable126.ForeColor = System.Drawing.Color.Black
        Me.btnTable126.Location = New System.Drawing.Point(834, 10)
        Me.btnTable126.Name = "btnTable126"
        Me.btnTable126.Size = New System.Drawing.Size(160, 100)
        Me.btnTable126.TabIndex = 65
        Me.btnTable126.Text = "126"
        Me.btnTable126.UseMnemonic = False
        Me.btnTable126.UseVisualStyleBackColor = False
        Me.btnTable126.Visible = False
        '
        'btnTable127
        '
        Me.btnTable127.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnTable127.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable127.CausesValidation = False
        Me.btnTable127.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable127.ForeColor = System.Drawing.Color.Black
        Me.btnTable127.Location = New System.Drawing.Point(4, 116)
        Me.btnTable127.Name = "btnTable127"
        Me.btnTable127.Size = New System.Drawing.Size(160, 100)
        Me.btnTable127.TabIndex = 66
        Me.btnTable127.Text = "127"
        Me.btnTable127.UseMnemonic = False
        Me.btnTable127.UseVisualStyleBackColor = False
        Me.btnTable127.Visible = False
        '
        'btnTable149
        '
        Me.btnTable149.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable149.CausesValidation = False
        Me.btnTable149.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable149.ForeColor = System.Drawing.Color.Black
        Me.btnTable149.Location = New System.Drawing.Point(670, 434)
        Me.btnTable149.Name = "btnTable149"
        Me.btnTable149.Size = New System.Drawing.Size(160, 100)
        Me.btnTable149.TabIndex = 88
        Me.btnTable149.Text = "149"
        Me.btnTable149.UseMnemonic = False
        Me.btnTable149.UseVisualStyleBackColor = False
        Me.btnTable149.Visible = False
        '
        'btnTable150
        '
        Me.btnTable150.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable150.CausesValidation = False
        Me.btnTable150.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable150.ForeColor = System.Drawing.Color.Black
        Me.btnTable150.Location = New System.Drawing.Point(834, 434)
        Me.btnTable150.Name = "btnTable150"
        Me.btnTable150.Size = New System.Drawing.Size(160, 100)
        Me.btnTable150.TabIndex = 89
        Me.btnTable150.Text = "150"
        Me.btnTable150.UseMnemonic = False
        Me.btnTable150.UseVisualStyleBackColor = False
        Me.btnTable150.Visible = False
        '
        'btnTable128
        '
        Me.btnTable128.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable128.CausesValidation = False
        Me.btnTable128.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable128.ForeColor = System.Drawing.Color.Black
        Me.btnTable128.Location = New System.Drawing.Point(170, 116)
        Me.btnTable128.Name = "btnTable128"
        Me.btnTable128.Size = New System.Drawing.Size(160, 100)
        Me.btnTable128.TabIndex = 67
        Me.btnTable128.Text = "128"
        Me.btnTable128.UseMnemonic = False
        Me.btnTable128.UseVisualStyleBackColor = False
        Me.btnTable128.Visible = False
        '
        'btnTable129
        '
        Me.btnTable129.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable129.CausesValidation = False
        Me.btnTable129.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable129.ForeColor = System.Drawing.Color.Black
        Me.btnTable129.Location = New System.Drawing.Point(336, 116)
        Me.btnTable129.Name = "btnTable129"
        Me.btnTable129.Size = New System.Drawing.Size(160, 100)
        Me.btnTable129.TabIndex = 68
        Me.btnTable129.Text = "129"
        Me.btnTable129.UseMnemonic = False
        Me.btnTable129.UseVisualStyleBackColor = False
        Me.btnTable129.Visible = False
        '
        'btnTable148
        '
        Me.btnTable148.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable148.CausesValidation = False
        Me.btnTable148.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable148.ForeColor = System.Drawing.Color.Black
        Me.btnTable148.Location = New System.Drawing.Point(502, 434)
        Me.btnTable148.Name = "btnTable148"
        Me.btnTable148.Size = New System.Drawing.Size(160, 100)
        Me.btnTable148.TabIndex = 87
        Me.btnTable148.Text = "148"
        Me.btnTable148.UseMnemonic = False
        Me.btnTable148.UseVisualStyleBackColor = False
        Me.btnTable148.Visible = False
        '
        'btnTable130
        '
        Me.btnTable130.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable130.CausesValidation = False
        Me.btnTable130.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable130.ForeColor = System.Drawing.Color.Black
        Me.btnTable130.Location = New System.Drawing.Point(502, 116)
        Me.btnTable130.Name = "btnTable130"
        Me.btnTable130.Size = New System.Drawing.Size(160, 100)
        Me.btnTable130.TabIndex = 69
        Me.btnTable130.Text = "130"
        Me.btnTable130.UseMnemonic = False
        Me.btnTable130.UseVisualStyleBackColor = False
        Me.btnTable130.Visible = False
        '
        'btnTable144
        '
        Me.btnTable144.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable144.CausesValidation = False
        Me.btnTable144.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable144.ForeColor = System.Drawing.Color.Black
        Me.btnTable144.Location = New System.Drawing.Point(834, 328)
        Me.btnTable144.Name = "btnTable144"
        Me.btnTable144.Size = New System.Drawing.Size(160, 100)
        Me.btnTable144.TabIndex = 83
        Me.btnTable144.Text = "144"
        Me.btnTable144.UseMnemonic = False
        Me.btnTable144.UseVisualStyleBackColor = False
        Me.btnTable144.Visible = False
        '
        'btnTable143
        '
        Me.btnTable143.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable143.CausesValidation = False
        Me.btnTable143.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable143.ForeColor = System.Drawing.Color.Black
        Me.btnTable143.Location = New System.Drawing.Point(668, 328)
        Me.btnTable143.Name = "btnTable143"
        Me.btnTable143.Size = New System.Drawing.Size(160, 100)
        Me.btnTable143.TabIndex = 82
        Me.btnTable143.Text = "143"
        Me.btnTable143.UseMnemonic = False
        Me.btnTable143.UseVisualStyleBackColor = False
        Me.btnTable143.Visible = False
        '
        'btnTable147
        '
        Me.btnTable147.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable147.CausesValidation = False
        Me.btnTable147.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable147.ForeColor = System.Drawing.Color.Black
        Me.btnTable147.Location = New System.Drawing.Point(336, 434)
        Me.btnTable147.Name = "btnTable147"
        Me.btnTable147.Size = New System.Drawing.Size(160, 100)
        Me.btnTable147.TabIndex = 86
        Me.btnTable147.Text = "147"
        Me.btnTable147.UseMnemonic = False
        Me.btnTable147.UseVisualStyleBackColor = False
        Me.btnTable147.Visible = False
        '
        'btnTable142
        '
        Me.btnTable142.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable142.CausesValidation = False
        Me.btnTable142.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable142.ForeColor = System.Drawing.Color.Black
        Me.btnTable142.Location = New System.Drawing.Point(502, 328)
        Me.btnTable142.Name = "btnTable142"
        Me.btnTable142.Size = New System.Drawing.Size(160, 100)
        Me.btnTable142.TabIndex = 81
        Me.btnTable142.Text = "142"
        Me.btnTable142.UseMnemonic = False
        Me.btnTable142.UseVisualStyleBackColor = False
        Me.btnTable142.Visible = False
        '
        'btnTable131
        '
        Me.btnTable131.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable131.CausesValidation = False
        Me.btnTable131.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable131.ForeColor = System.Drawing.Color.Black
        Me.btnTable131.Location = New System.Drawing.Point(668, 116)
        Me.btnTable131.Name = "btnTable131"
        Me.btnTable131.Size = New System.Drawing.Size(160, 100)
        Me.btnTable131.TabIndex = 70
        Me.btnTable131.Text = "131"
        Me.btnTable131.UseMnemonic = False
        Me.btnTable131.UseVisualStyleBackColor = False
        Me.btnTable131.Visible = False
        '
        'btnTable146
        '
        Me.btnTable146.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable146.CausesValidation = False
        Me.btnTable146.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable146.ForeColor = System.Drawing.Color.Black
        Me.btnTable146.Location = New System.Drawing.Point(170, 434)
        Me.btnTable146.Name = "btnTable146"
        Me.btnTable146.Size = New System.Drawing.Size(160, 100)
        Me.btnTable146.TabIndex = 85
        Me.btnTable146.Text = "146"
        Me.btnTable146.UseMnemonic = False
        Me.btnTable146.UseVisualStyleBackColor = False
        Me.btnTable146.Visible = False
        '
        'btnTable132
        '
        Me.btnTable132.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable132.CausesValidation = False
        Me.btnTable132.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable132.ForeColor = System.Drawing.Color.Black
        Me.btnTable132.Location = New System.Drawing.Point(834, 116)
        Me.btnTable132.Name = "btnTable132"
        Me.btnTable132.Size = New System.Drawing.Size(160, 100)
        Me.btnTable132.TabIndex = 71
        Me.btnTable132.Text = "132"
        Me.btnTable132.UseMnemonic = False
        Me.btnTable132.UseVisualStyleBackColor = False
        Me.btnTable132.Visible = False
        '
        'btnTable145
        '
        Me.btnTable145.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnTable145.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable145.CausesValidation = False
        Me.btnTable145.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable145.ForeColor = System.Drawing.Color.Black
        Me.btnTable145.Location = New System.Drawing.Point(4, 434)
        Me.btnTable145.Name = "btnTable145"
        Me.btnTable145.Size = New System.Drawing.Size(160, 100)
        Me.btnTable145.TabIndex = 84
        Me.btnTable145.Text = "145"
        Me.btnTable145.UseMnemonic = False
        Me.btnTable145.UseVisualStyleBackColor = False
        Me.btnTable145.Visible = False
        '
        'btnTable133
        '
        Me.btnTable133.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnTable133.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable133.CausesValidation = False
        Me.btnTable133.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable133.ForeColor = System.Drawing.Color.Black
        Me.btnTable133.Location = New System.Drawing.Point(4, 222)
        Me.btnTable133.Name = "btnTable133"
        Me.btnTable133.Size = New System.Drawing.Size(160, 100)
        Me.btnTable133.TabIndex = 72
        Me.btnTable133.Text = "133"
        Me.btnTable133.UseMnemonic = False
        Me.btnTable133.UseVisualStyleBackColor = False
        Me.btnTable133.Visible = False
        '
        'btnTable134
        '
        Me.btnTable134.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable134.CausesValidation = False
        Me.btnTable134.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable134.ForeColor = System.Drawing.Color.Black
        Me.btnTable134.Location = New System.Drawing.Point(170, 222)
        Me.btnTable134.Name = "btnTable134"
        Me.btnTable134.Size = New System.Drawing.Size(160, 100)
        Me.btnTable134.TabIndex = 73
        Me.btnTable134.Text = "134"
        Me.btnTable134.UseMnemonic = False
        Me.btnTable134.UseVisualStyleBackColor = False
        Me.btnTable134.Visible = False
        '
        'btnTable135
        '
        Me.btnTable135.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable135.CausesValidation = False
        Me.btnTable135.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable135.ForeColor = System.Drawing.Color.Black
        Me.btnTable135.Location = New System.Drawing.Point(336, 222)
        Me.btnTable135.Name = "btnTable135"
        Me.btnTable135.Size = New System.Drawing.Size(160, 100)
        Me.btnTable135.TabIndex = 74
        Me.btnTable135.Text = "135"
        Me.btnTable135.UseMnemonic = False
        Me.btnTable135.UseVisualStyleBackColor = False
        Me.btnTable135.Visible = False
        '
        'btnTable136
        '
        Me.btnTable136.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable136.CausesValidation = False
        Me.btnTable136.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable136.ForeColor = System.Drawing.Color.Black
        Me.btnTable136.Location = New System.Drawing.Point(502, 222)
        Me.btnTable136.Name = "btnTable136"
        Me.btnTable136.Size = New System.Drawing.Size(160, 100)
        Me.btnTable136.TabIndex = 75
        Me.btnTable136.Text = "136"
        Me.btnTable136.UseMnemonic = False
        Me.btnTable136.UseVisualStyleBackColor = False
        Me.btnTable136.Visible = False
        '
        'btnTable141
        '
        Me.btnTable141.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable141.CausesValidation = False
        Me.btnTable141.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable141.ForeColor = System.Drawing.Color.Black
        Me.btnTable141.Location = New System.Drawing.Point(336, 328)
        Me.btnTable141.Name = "btnTable141"
        Me.btnTable141.Size = New System.Drawing.Size(160, 100)
        Me.btnTable141.TabIndex = 80
        Me.btnTable141.Text = "141"
        Me.btnTable141.UseMnemonic = False
        Me.btnTable141.UseVisualStyleBackColor = False
        Me.btnTable141.Visible = False
        '
        'btnTable137
        '
        Me.btnTable137.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable137.CausesValidation = False
        Me.btnTable137.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable137.ForeColor = System.Drawing.Color.Black
        Me.btnTable137.Location = New System.Drawing.Point(668, 222)
        Me.btnTable137.Name = "btnTable137"
        Me.btnTable137.Size = New System.Drawing.Size(160, 100)
        Me.btnTable137.TabIndex = 76
        Me.btnTable137.Text = "137"
        Me.btnTable137.UseMnemonic = False
        Me.btnTable137.UseVisualStyleBackColor = False
        Me.btnTable137.Visible = False
        '
        'btnTable140
        '
        Me.btnTable140.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable140.CausesValidation = False
        Me.btnTable140.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable140.ForeColor = System.Drawing.Color.Black
        Me.btnTable140.Location = New System.Drawing.Point(170, 328)
        Me.btnTable140.Name = "btnTable140"
        Me.btnTable140.Size = New System.Drawing.Size(160, 100)
        Me.btnTable140.TabIndex = 79
        Me.btnTable140.Text = "140"
        Me.btnTable140.UseMnemonic = False
        Me.btnTable140.UseVisualStyleBackColor = False
        Me.btnTable140.Visible = False
        '
        'btnTable138
        '
        Me.btnTable138.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable138.CausesValidation = False
        Me.btnTable138.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable138.ForeColor = System.Drawing.Color.Black
        Me.btnTable138.Location = New System.Drawing.Point(834, 222)
        Me.btnTable138.Name = "btnTable138"
        Me.btnTable138.Size = New System.Drawing.Size(160, 100)
        Me.btnTable138.TabIndex = 77
        Me.btnTable138.Text = "138"
        Me.btnTable138.UseMnemonic = False
        Me.btnTable138.UseVisualStyleBackColor = False
        Me.btnTable138.Visible = False
        '
        'btnTable139
        '
        Me.btnTable139.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnTable139.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable139.CausesValidation = False
        Me.btnTable139.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable139.ForeColor = System.Drawing.Color.Black
        Me.btnTable139.Location = New System.Drawing.Point(4, 328)
        Me.btnTable139.Name = "btnTable139"
        Me.btnTable139.Size = New System.Drawing.Size(160, 100)
        Me.btnTable139.TabIndex = 78
        Me.btnTable139.Text = "139"
        Me.btnTable139.UseMnemonic = False
        Me.btnTable139.UseVisualStyleBackColor = False
        Me.btnTable139.Visible = False
        '
        'tabProj6
        '
        Me.tabProj6.Controls.Add(Me.btnTable151)
        Me.tabProj6.Controls.Add(Me.btnTable152)
        Me.tabProj6.Controls.Add(Me.btnTable153)
        Me.tabProj6.Controls.Add(Me.btnTable154)
        Me.tabProj6.Controls.Add(Me.btnTable155)
        Me.tabProj6.Controls.Add(Me.btnTable156)
        Me.tabProj6.Controls.Add(Me.btnTable157)
        Me.tabProj6.Controls.Add(Me.btnTable179)
        Me.tabProj6.Controls.Add(Me.btnTable180)
        Me.tabProj6.Controls.Add(Me.btnTable158)
        Me.tabProj6.Controls.Add(Me.btnTable159)
        Me.tabProj6.Controls.Add(Me.btnTable178)
        Me.tabProj6.Controls.Add(Me.btnTable160)
        Me.tabProj6.Controls.Add(Me.btnTable174)
        Me.tabProj6.Controls.Add(Me.btnTable173)
        Me.tabProj6.Controls.Add(Me.btnTable177)
        Me.tabProj6.Controls.Add(Me.btnTable172)
        Me.tabProj6.Controls.Add(Me.btnTable161)
        Me.tabProj6.Controls.Add(Me.btnTable176)
        Me.tabProj6.Controls.Add(Me.btnTable162)
        Me.tabProj6.Controls.Add(Me.btnTable175)
        Me.tabProj6.Controls.Add(Me.btnTable163)
        Me.tabProj6.Controls.Add(Me.btnTable164)
        Me.tabProj6.Controls.Add(Me.btnTable165)
        Me.tabProj6.Controls.Add(Me.btnTable166)
        Me.tabProj6.Controls.Add(Me.btnTable171)
        Me.tabProj6.Controls.Add(Me.btnTable167)
        Me.tabProj6.Controls.Add(Me.btnTable170)
        Me.tabProj6.Controls.Add(Me.btnTable168)
        Me.tabProj6.Controls.Add(Me.btnTable169)
        Me.tabProj6.Location = New System.Drawing.Point(4, 44)
        Me.tabProj6.Name = "tabProj6"
        Me.tabProj6.Padding = New System.Windows.Forms.Padding(3)
        Me.tabProj6.Size = New System.Drawing.Size(999, 545)
        Me.tabProj6.TabIndex = 8
        Me.tabProj6.Text = "Tables 151 - 180"
        Me.tabProj6.UseVisualStyleBackColor = True
        '
        'btnTable151
        '
        Me.btnTable151.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnTable151.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable151.CausesValidation = False
        Me.btnTable151.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable151.ForeColor = System.Drawing.Color.Black
        Me.btnTable151.Location = New System.Drawing.Point(4, 10)
        Me.btnTable151.Name = "btnTable151"
        Me.btnTable151.Size = New System.Drawing.Size(160, 100)
        Me.btnTable151.TabIndex = 60
        Me.btnTable151.Text = "151"
        Me.btnTable151.UseMnemonic = False
        Me.btnTable151.UseVisualStyleBackColor = False
        Me.btnTable151.Visible = False
        '
        'btnTable152
        '
        Me.btnTable152.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable152.CausesValidation = False
        Me.btnTable152.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable152.ForeColor = System.Drawing.Color.Black
        Me.btnTable152.Location = New System.Drawing.Point(170, 10)
        Me.btnTable152.Name = "btnTable152"
        Me.btnTable152.Size = New System.Drawing.Size(160, 100)
        Me.btnTable152.TabIndex = 61
        Me.btnTable152.Text = "152"
        Me.btnTable152.UseMnemonic = False
        Me.btnTable152.UseVisualStyleBackColor = False
        Me.btnTable152.Visible = False
        '
        'btnTable153
        '
        Me.btnTable153.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable153.CausesValidation = False
        Me.btnTable153.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable153.ForeColor = System.Drawing.Color.Black
        Me.btnTable153.Location = New System.Drawing.Point(336, 10)
        Me.btnTable153.Name = "btnTable153"
        Me.btnTable153.Size = New System.Drawing.Size(160, 100)
        Me.btnTable153.TabIndex = 62
        Me.btnTable153.Text = "153"
        Me.btnTable153.UseMnemonic = False
        Me.btnTable153.UseVisualStyleBackColor = False
        Me.btnTable153.Visible = False
        '
        'btnTable154
        '
        Me.btnTable154.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable154.CausesValidation = False
        Me.btnTable154.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable154.ForeColor = System.Drawing.Color.Black
        Me.btnTable154.Location = New System.Drawing.Point(502, 10)
        Me.btnTable154.Name = "btnTable154"
        Me.btnTable154.Size = New System.Drawing.Size(160, 100)
        Me.btnTable154.TabIndex = 63
        Me.btnTable154.Text = "154"
        Me.btnTable154.UseMnemonic = False
        Me.btnTable154.UseVisualStyleBackColor = False
        Me.btnTable154.Visible = False
        '
        'btnTable155
        '
        Me.btnTable155.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable155.CausesValidation = False
        Me.btnTable155.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable155.ForeColor = System.Drawing.Color.Black
        Me.btnTable155.Location = New System.Drawing.Point(668, 10)
        Me.btnTable155.Name = "btnTable155"
        Me.btnTable155.Size = New System.Drawing.Size(160, 100)
        Me.btnTable155.TabIndex = 64
        Me.btnTable155.Text = "155"
        Me.btnTable155.UseMnemonic = False
        Me.btnTable155.UseVisualStyleBackColor = False
        Me.btnTable155.Visible = False
        '
        'btnTable156
        '
        Me.btnTable156.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable156.CausesValidation = False
        Me.btnTable156.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable156.ForeColor = System.Drawing.Color.Black
        Me.btnTable156.Location = New System.Drawing.Point(834, 10)
        Me.btnTable156.Name = "btnTable156"
        Me.btnTable156.Size = New System.Drawing.Size(160, 100)
        Me.btnTable156.TabIndex = 65
        Me.btnTable156.Text = "156"
        Me.btnTable156.UseMnemonic = False
        Me.btnTable156.UseVisualStyleBackColor = False
        Me.btnTable156.Visible = False
        '
        'btnTable157
        '
        Me.btnTable157.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnTable157.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable157.CausesValidation = False
        Me.btnTable157.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable157.ForeColor = System.Drawing.Color.Black
        Me.btnTable157.Location = New System.Drawing.Point(4, 116)
        Me.btnTable157.Name = "btnTable157"
        Me.btnTable157.Size = New System.Drawing.Size(160, 100)
        Me.btnTable157.TabIndex = 66
        Me.btnTable157.Text = "157"
        Me.btnTable157.UseMnemonic = False
        Me.btnTable157.UseVisualStyleBackColor = False
        Me.btnTable157.Visible = False
        '
        'btnTable179
        '
        Me.btnTable179.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable179.CausesValidation = False
        Me.btnTable179.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable179.ForeColor = System.Drawing.Color.Black
        Me.btnTable179.Location = New System.Drawing.Point(670, 434)
        Me.btnTable179.Name = "btnTable179"
        Me.btnTable179.Size = New System.Drawing.Size(160, 100)
        Me.btnTable179.TabIndex = 88
        Me.btnTable179.Text = "179"
        Me.btnTable179.UseMnemonic = False
        Me.btnTable179.UseVisualStyleBackColor = False
        Me.btnTable179.Visible = False
        '
        'btnTable180
        '
        Me.btnTable180.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable180.CausesValidation = False
        Me.btnTable180.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable180.ForeColor = System.Drawing.Color.Black
        Me.btnTable180.Location = New System.Drawing.Point(834, 434)
        Me.btnTable180.Name = "btnTable180"
        Me.btnTable180.Size = New System.Drawing.Size(160, 100)
        Me.btnTable180.TabIndex = 89
        Me.btnTable180.Text = "180"
        Me.btnTable180.UseMnemonic = False
        Me.btnTable180.UseVisualStyleBackColor = False
        Me.btnTable180.Visible = False
        '
        'btnTable158
        '
        Me.btnTable158.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable158.CausesValidation = False
        Me.btnTable158.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable158.ForeColor = System.Drawing.Color.Black
        Me.btnTable158.Location = New System.Drawing.Point(170, 116)
        Me.btnTable158.Name = "btnTable158"
        Me.btnTable158.Size = New System.Drawing.Size(160, 100)
        Me.btnTable158.TabIndex = 67
        Me.btnTable158.Text = "158"
        Me.btnTable158.UseMnemonic = False
        Me.btnTable158.UseVisualStyleBackColor = False
        Me.btnTable158.Visible = False
        '
        'btnTable159
        '
        Me.btnTable159.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable159.CausesValidation = False
        Me.btnTable159.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable159.ForeColor = System.Drawing.Color.Black
        Me.btnTable159.Location = New System.Drawing.Point(336, 116)
        Me.btnTable159.Name = "btnTable159"
        Me.btnTable159.Size = New System.Drawing.Size(160, 100)
        Me.btnTable159.TabIndex = 68
        Me.btnTable159.Text = "159"
        Me.btnTable159.UseMnemonic = False
        Me.btnTable159.UseVisualStyleBackColor = False
        Me.btnTable159.Visible = False
        '
        'btnTable178
        '
        Me.btnTable178.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable178.CausesValidation = False
        Me.btnTable178.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable178.ForeColor = System.Drawing.Color.Black
        Me.btnTable178.Location = New System.Drawing.Point(502, 434)
        Me.btnTable178.Name = "btnTable178"
        Me.btnTable178.Size = New System.Drawing.Size(160, 100)
        Me.btnTable178.TabIndex = 87
        Me.btnTable178.Text = "178"
        Me.btnTable178.UseMnemonic = False
        Me.btnTable178.UseVisualStyleBackColor = False
        Me.btnTable178.Visible = False
        '
        'btnTable160
        '
        Me.btnTable160.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable160.CausesValidation = False
        Me.btnTable160.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable160.ForeColor = System.Drawing.Color.Black
        Me.btnTable160.Location = New System.Drawing.Point(502, 116)
        Me.btnTable160.Name = "btnTable160"
        Me.btnTable160.Size = New System.Drawing.Size(160, 100)
        Me.btnTable160.TabIndex = 69
        Me.btnTable160.Text = "160"
        Me.btnTable160.UseMnemonic = False
        Me.btnTable160.UseVisualStyleBackColor = False
        Me.btnTable160.Visible = False
        '
        'btnTable174
        '
        Me.btnTable174.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable174.CausesValidation = False
        Me.btnTable174.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable174.ForeColor = System.Drawing.Color.Black
        Me.btnTable174.Location = New System.Drawing.Point(834, 328)
        Me.btnTable174.Name = "btnTable174"
        Me.btnTable174.Size = New System.Drawing.Size(160, 100)
        Me.btnTable174.TabIndex = 83
        Me.btnTable174.Text = "174"
        Me.btnTable174.UseMnemonic = False
        Me.btnTable174.UseVisualStyleBackColor = False
        Me.btnTable174.Visible = False
        '
        'btnTable173
        '
        Me.btnTable173.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable173.CausesValidation = False
        Me.btnTable173.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable173.ForeColor = System.Drawing.Color.Black
        Me.btnTable173.Location = New System.Drawing.Point(668, 328)
        Me.btnTable173.Name = "btnTable173"
        Me.btnTable173.Size = New System.Drawing.Size(160, 100)
        Me.btnTable173.TabIndex = 82
        Me.btnTable173.Text = "173"
        Me.btnTable173.UseMnemonic = False
        Me.btnTable173.UseVisualStyleBackColor = False
        Me.btnTable173.Visible = False
        '
        'btnTable177
        '
        Me.btnTable177.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable177.CausesValidation = False
        Me.btnTable177.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable177.ForeColor = System.Drawing.Color.Black
        Me.btnTable177.Location = New System.Drawing.Point(336, 434)
        Me.btnTable177.Name = "btnTable177"
        Me.btnTable177.Size = New System.Drawing.Size(160, 100)
        Me.btnTable177.TabIndex = 86
        Me.btnTable177.Text = "177"
        Me.btnTable177.UseMnemonic = False
        Me.btnTable177.UseVisualStyleBackColor = False
        Me.btnTable177.Visible = False
        '
        'btnTable172
        '
        Me.btnTable172.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable172.CausesValidation = False
        Me.btnTable172.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable172.ForeColor = System.Drawing.Color.Black
        Me.btnTable172.Location = New System.Drawing.Point(502, 328)
        Me.btnTable172.Name = "btnTable172"
        Me.btnTable172.Size = New System.Drawing.Size(160, 100)
        Me.btnTable172.TabIndex = 81
        Me.btnTable172.Text = "172"
        Me.btnTable172.UseMnemonic = False
        Me.btnTable172.UseVisualStyleBackColor = False
        Me.btnTable172.Visible = False
        '
        'btnTable161
        '
        Me.btnTable161.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable161.CausesValidation = False
        Me.btnTable161.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable161.ForeColor = System.Drawing.Color.Black
        Me.btnTable161.Location = New System.Drawing.Point(668, 116)
        Me.btnTable161.Name = "btnTable161"
        Me.btnTable161.Size = New System.Drawing.Size(160, 100)
        Me.btnTable161.TabIndex = 70
        Me.btnTable161.Text = "161"
        Me.btnTable161.UseMnemonic = False
        Me.btnTable161.UseVisualStyleBackColor = False
        Me.btnTable161.Visible = False
        '
        'btnTable176
        '
        Me.btnTable176.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable176.CausesValidation = False
        Me.btnTable176.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable176.ForeColor = System.Drawing.Color.Black
        Me.btnTable176.Location = New System.Drawing.Point(170, 434)
        Me.btnTable176.Name = "btnTable176"
        Me.btnTable176.Size = New System.Drawing.Size(160, 100)
        Me.btnTable176.TabIndex = 85
        Me.btnTable176.Text = "176"
        Me.btnTable176.UseMnemonic = False
        Me.btnTable176.UseVisualStyleBackColor = False
        Me.btnTable176.Visible = False
        '
        'btnTable162
        '
        Me.btnTable162.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable162.CausesValidation = False
        Me.btnTable162.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable162.ForeColor = System.Drawing.Color.Black
        Me.btnTable162.Location = New System.Drawing.Point(834, 116)
        Me.btnTable162.Name = "btnTable162"
        Me.btnTable162.Size = New System.Drawing.Size(160, 100)
        Me.btnTable162.TabIndex = 71
        Me.btnTable162.Text = "162"
        Me.btnTable162.UseMnemonic = False
        Me.btnTable162.UseVisualStyleBackColor = False
        Me.btnTable162.Visible = False
        '
        'btnTable175
        '
        Me.btnTable175.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnTable175.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable175.CausesValidation = False
        Me.btnTable175.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable175.ForeColor = System.Drawing.Color.Black
        Me.btnTable175.Location = New System.Drawing.Point(4, 434)
        Me.btnTable175.Name = "btnTable175"
        Me.btnTable175.Size = New System.Drawing.Size(160, 100)
        Me.btnTable175.TabIndex = 84
        Me.btnTable175.Text = "175"
        Me.btnTable175.UseMnemonic = False
        Me.btnTable175.UseVisualStyleBackColor = False
        Me.btnTable175.Visible = False
        '
        'btnTable163
        '
        Me.btnTable163.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnTable163.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable163.CausesValidation = False
        Me.btnTable163.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable163.ForeColor = System.Drawing.Color.Black
        Me.btnTable163.Location = New System.Drawing.Point(4, 222)
        Me.btnTable163.Name = "btnTable163"
        Me.btnTable163.Size = New System.Drawing.Size(160, 100)
        Me.btnTable163.TabIndex = 72
        Me.btnTable163.Text = "163"
        Me.btnTable163.UseMnemonic = False
        Me.btnTable163.UseVisualStyleBackColor = False
        Me.btnTable163.Visible = False
        '
        'btnTable164
        '
        Me.btnTable164.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable164.CausesValidation = False
        Me.btnTable164.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable164.ForeColor = System.Drawing.Color.Black
        Me.btnTable164.Location = New System.Drawing.Point(170, 222)
        Me.btnTable164.Name = "btnTable164"
        Me.btnTable164.Size = New System.Drawing.Size(160, 100)
        Me.btnTable164.TabIndex = 73
        Me.btnTable164.Text = "164"
        Me.btnTable164.UseMnemonic = False
        Me.btnTable164.UseVisualStyleBackColor = False
        Me.btnTable164.Visible = False
        '
        'btnTable165
        '
        Me.btnTable165.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable165.CausesValidation = False
        Me.btnTable165.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable165.ForeColor = System.Drawing.Color.Black
        Me.btnTable165.Location = New System.Drawing.Point(336, 222)
        Me.btnTable165.Name = "btnTable165"
        Me.btnTable165.Size = New System.Drawing.Size(160, 100)
        Me.btnTable165.TabIndex = 74
        Me.btnTable165.Text = "165"
        Me.btnTable165.UseMnemonic = False
        Me.btnTable165.UseVisualStyleBackColor = False
        Me.btnTable165.Visible = False
        '
        'btnTable166
        '
        Me.btnTable166.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable166.CausesValidation = False
        Me.btnTable166.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable166.ForeColor = System.Drawing.Color.Black
        Me.btnTable166.Location = New System.Drawing.Point(502, 222)
        Me.btnTable166.Name = "btnTable166"
        Me.btnTable166.Size = New System.Drawing.Size(160, 100)
        Me.btnTable166.TabIndex = 75
        Me.btnTable166.Text = "166"
        Me.btnTable166.UseMnemonic = False
        Me.btnTable166.UseVisualStyleBackColor = False
        Me.btnTable166.Visible = False
        '
        'btnTable171
        '
        Me.btnTable171.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable171.CausesValidation = False
        Me.btnTable171.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable171.ForeColor = System.Drawing.Color.Black
        Me.btnTable171.Location = New System.Drawing.Point(336, 328)
        Me.btnTable171.Name = "btnTable171"
        Me.btnTable171.Size = New System.Drawing.Size(160, 100)
        Me.btnTable171.TabIndex = 80
        Me.btnTable171.Text = "171"
        Me.btnTable171.UseMnemonic = False
        Me.btnTable171.UseVisualStyleBackColor = False
        Me.btnTable171.Visible = False
        '
        'btnTable167
        '
        Me.btnTable167.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable167.CausesValidation = False
        Me.btnTable167.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable167.ForeColor = System.Drawing.Color.Black
        Me.btnTable167.Location = New System.Drawing.Point(668, 222)
        Me.btnTable167.Name = "btnTable167"
        Me.btnTable167.Size = New System.Drawing.Size(160, 100)
        Me.btnTable167.TabIndex = 76
        Me.btnTable167.Text = "167"
        Me.btnTable167.UseMnemonic = False
        Me.btnTable167.UseVisualStyleBackColor = False
        Me.btnTable167.Visible = False
        '
        'btnTable170
        '
        Me.btnTable170.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable170.CausesValidation = False
        Me.btnTable170.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable170.ForeColor = System.Drawing.Color.Black
        Me.btnTable170.Location = New System.Drawing.Point(170, 328)
        Me.btnTable170.Name = "btnTable170"
        Me.btnTable170.Size = New System.Drawing.Size(160, 100)
        Me.btnTable170.TabIndex = 79
        Me.btnTable170.Text = "170"
        Me.btnTable170.UseMnemonic = False
        Me.btnTable170.UseVisualStyleBackColor = False
        Me.btnTable170.Visible = False
        '
        'btnTable168
        '
        Me.btnTable168.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable168.CausesValidation = False
        Me.btnTable168.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable168.ForeColor = System.Drawing.Color.Black
        Me.btnTable168.Location = New System.Drawing.Point(834, 222)
        Me.btnTable168.Name = "btnTable168"
        Me.btnTable168.Size = New System.Drawing.Size(160, 100)
        Me.btnTable168.TabIndex = 77
        Me.btnTable168.Text = "168"
        Me.btnTable168.UseMnemonic = False
        Me.btnTable168.UseVisualStyleBackColor = False
        Me.btnTable168.Visible = False
        '
        'btnTable169
        '
        Me.btnTable169.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnTable169.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTable169.CausesValidation = False
        Me.btnTable169.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable169.ForeColor = System.Drawing.Color.Black
        Me.btnTable169.Location = New System.Drawing.Point(4, 328)
        Me.btnTable169.Name = "btnTable169"
        Me.btnTable169.Size = New System.Drawing.Size(160, 100)
        Me.btnTable169.TabIndex = 78
        Me.btnTable169.Text = "169"
        Me.btnTable169.UseMnemonic = False
        Me.btnTable169.UseVisualStyleBackColor = False
        Me.btnTable169.Visible = False
        '
        'FRMPOS112
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Lavender
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(1015, 764)
        Me.ControlBox = False
        Me.Controls.Add(Me.tabCtrl)
        Me.Controls.Add(Me.btnDebSalesOrderSplit)
        Me.Controls.Add(Me.btnDebSalesOrderPrint)
        Me.Controls.Add(Me.btnClean)
        Me.Controls.Add(Me.btnDebSalesOrderNew)
        Me.Controls.Add(Me.btnDebCashSale)
        Me.Controls.Add(Me.btnDebSalesOrderEdit)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.grdSale)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRMPOS112"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        CType(Me.grdSale, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabCtrl.ResumeLayout(False)
        Me.tabProj1.ResumeLayout(False)
        Me.tabProj2.ResumeLayout(False)
        Me.tabProj3.ResumeLayout(False)
        Me.tabProj4.ResumeLayout(False)
        Me.tabProj5.ResumeLayout(False)
        Me.tabProj6.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
