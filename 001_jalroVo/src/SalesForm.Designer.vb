<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial NotInheritable Class SalesForm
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
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ExitButton = New System.Windows.Forms.Button()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.LookupButton = New System.Windows.Forms.Button()
        Me.ExchangeButton = New System.Windows.Forms.Button()
        Me.PaymentButton = New System.Windows.Forms.Button()
        Me.printDialog = New System.Windows.Forms.PrintDialog()
        Me.lineItemsGrid = New System.Windows.Forms.DataGridView()
        Me.FieldID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FieldDescription = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Details = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Date_Begin = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Amount_Cash = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Type_Cash = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PaperUser = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Tables_Member_ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StartingFC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CounterSaleCash = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Robbery = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Spending = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CounterSaleOther = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CounterSaleVoid = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CounterSaleRefund = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Burger = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Chips = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Sandwich = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HotDogs = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Pattie = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Nuggets = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Sosatie = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Wings = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CartonMeatPieces = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Meat = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Rolls = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CookedChicken = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Boerie = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Chutney = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Samoosa = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Patty = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Gravy = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CooldrinkNewDrinkFountainODK = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CooldrinkNewDrinkBottledODK = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Water = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ComboMeal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CZtable = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PappsAndVetkoek = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Salads = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CountedCash = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VoucherPettyCash = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Petty_Cash = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BankCounterSale = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CHU_Payable = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CounterSaleQTY = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StartingFCA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CounterSaleCashA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PettyCashA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RobberyA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SpendingA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CounterSaleOtherA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CounterSaleVoidA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CounterSaleRefundA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BurgerA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ChipsA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SandwichA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.resultsGrid = New System.Windows.Forms.DataGridView()
        Me.ItemIdColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ItemCodeColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PluColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QuantityColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UnitPriceColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BalanceColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NotesColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.KeyColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DateColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codeSearchButton = New System.Windows.Forms.Button()
        Me.nameSearchButton = New System.Windows.Forms.Button()
        Me.printResultsButton = New System.Windows.Forms.Button()
        CType(Me.lineItemsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.resultsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ExitButton
        '
        Me.ExitButton.BackColor = System.Drawing.Color.AliceBlue
        Me.ExitButton.CausesValidation = False
        Me.ExitButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ExitButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExitButton.ForeColor = System.Drawing.Color.Black
        Me.ExitButton.Location = New System.Drawing.Point(12, 688)
        Me.ExitButton.Name = "ExitButton"
        Me.ExitButton.Size = New System.Drawing.Size(990, 72)
        Me.ExitButton.TabIndex = 37
        Me.ExitButton.Text = "Close Window"
        Me.ExitButton.UseVisualStyleBackColor = False
        '
        'TitleLabel
        '
        Me.TitleLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TitleLabel.BackColor = System.Drawing.Color.Transparent
        Me.TitleLabel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.TitleLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLabel.ForeColor = System.Drawing.Color.SteelBlue
        Me.TitleLabel.Location = New System.Drawing.Point(0, 0)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(990, 38)
        Me.TitleLabel.TabIndex = 251
        Me.TitleLabel.Text = "STOCK REPORT"
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LookupButton
        '
        Me.LookupButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LookupButton.AutoSize = True
        Me.LookupButton.BackColor = System.Drawing.Color.Crimson
        Me.LookupButton.CausesValidation = False
        Me.LookupButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LookupButton.ForeColor = System.Drawing.Color.Black
        Me.LookupButton.Location = New System.Drawing.Point(12, 585)
        Me.LookupButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.LookupButton.Name = "LookupButton"
        Me.LookupButton.Size = New System.Drawing.Size(160, 97)
        Me.LookupButton.TabIndex = 254
        Me.LookupButton.Text = "Print Report"
        Me.LookupButton.UseVisualStyleBackColor = False
        '
        'ExchangeButton
        '
        Me.ExchangeButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ExchangeButton.AutoSize = True
        Me.ExchangeButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ExchangeButton.CausesValidation = False
        Me.ExchangeButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExchangeButton.ForeColor = System.Drawing.Color.Black
        Me.ExchangeButton.Location = New System.Drawing.Point(340, 584)
        Me.ExchangeButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.ExchangeButton.Name = "ExchangeButton"
        Me.ExchangeButton.Size = New System.Drawing.Size(160, 98)
        Me.ExchangeButton.TabIndex = 253
        Me.ExchangeButton.Text = "View Till 2"
        Me.ExchangeButton.UseVisualStyleBackColor = False
        '
        'PaymentButton
        '
        Me.PaymentButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PaymentButton.AutoSize = True
        Me.PaymentButton.BackColor = System.Drawing.Color.LightGreen
        Me.PaymentButton.CausesValidation = False
        Me.PaymentButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PaymentButton.ForeColor = System.Drawing.Color.Black
        Me.PaymentButton.Location = New System.Drawing.Point(176, 585)
        Me.PaymentButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.PaymentButton.Name = "PaymentButton"
        Me.PaymentButton.Size = New System.Drawing.Size(160, 97)
        Me.PaymentButton.TabIndex = 252
        Me.PaymentButton.Text = "View Till 1"
        Me.PaymentButton.UseVisualStyleBackColor = False
        '
        'printDialog
        '
        Me.printDialog.UseEXDialog = True
        '
        'lineItemsGrid
        '
        Me.lineItemsGrid.AllowUserToAddRows = False
        Me.lineItemsGrid.AllowUserToDeleteRows = False
        Me.lineItemsGrid.AllowUserToResizeColumns = False
        Me.lineItemsGrid.AllowUserToResizeRows = False
        Me.lineItemsGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lineItemsGrid.BackgroundColor = System.Drawing.Color.Gainsboro
        Me.lineItemsGrid.CausesValidation = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Thistle
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.lineItemsGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.lineItemsGrid.ColumnHeadersHeight = 30
        Me.lineItemsGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.lineItemsGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.FieldID, Me.FieldDescription, Me.Details, Me.Date_Begin, Me.Amount_Cash, Me.Column1, Me.Type_Cash, Me.PaperUser, Me.Tables_Member_ID, Me.StartingFC, Me.CounterSaleCash, Me.Robbery, Me.Spending, Me.CounterSaleOther, Me.CounterSaleVoid, Me.CounterSaleRefund, Me.Burger, Me.Chips, Me.Sandwich, Me.HotDogs, Me.Pattie, Me.Nuggets, Me.Sosatie, Me.Wings, Me.CartonMeatPieces, Me.Meat, Me.Rolls, Me.CookedChicken, Me.Boerie, Me.Chutney, Me.Samoosa, Me.Patty, Me.Gravy, Me.CooldrinkNewDrinkFountainODK, Me.CooldrinkNewDrinkBottledODK, Me.Water, Me.ComboMeal, Me.CZtable, Me.PappsAndVetkoek, Me.Salads, Me.CountedCash, Me.VoucherPettyCash, Me.Petty_Cash, Me.BankCounterSale, Me.CHU_Payable, Me.CounterSaleQTY, Me.StartingFCA, Me.CounterSaleCashA, Me.PettyCashA, Me.RobberyA, Me.SpendingA, Me.CounterSaleOtherA, Me.CounterSaleVoidA, Me.CounterSaleRefundA, Me.BurgerA, Me.ChipsA, Me.SandwichA})
        Me.lineItemsGrid.EnableHeadersVisualStyles = False
        Me.lineItemsGrid.Location = New System.Drawing.Point(-6, 687)
        Me.lineItemsGrid.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.lineItemsGrid.MultiSelect = False
        Me.lineItemsGrid.Name = "lineItemsGrid"
        Me.lineItemsGrid.ReadOnly = True
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.lineItemsGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.lineItemsGrid.RowHeadersVisible = False
        Me.lineItemsGrid.RowHeadersWidth = 10
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Black
        Me.lineItemsGrid.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.lineItemsGrid.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lineItemsGrid.RowTemplate.Height = 40
        Me.lineItemsGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.lineItemsGrid.Size = New System.Drawing.Size(246, 73)
        Me.lineItemsGrid.StandardTab = True
        Me.lineItemsGrid.TabIndex = 257
        Me.lineItemsGrid.Visible = False
        '
        'FieldID
        '
        Me.FieldID.HeaderText = "FieldID"
        Me.FieldID.MinimumWidth = 55
        Me.FieldID.Name = "FieldID"
        Me.FieldID.ReadOnly = True
        Me.FieldID.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.FieldID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.FieldID.Width = 55
        '
        'FieldDescription
        '
        Me.FieldDescription.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.FieldDescription.HeaderText = "Field Description"
        Me.FieldDescription.MinimumWidth = 150
        Me.FieldDescription.Name = "FieldDescription"
        Me.FieldDescription.ReadOnly = True
        Me.FieldDescription.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.FieldDescription.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Details
        '
        Me.Details.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Details.HeaderText = "Details"
        Me.Details.MinimumWidth = 275
        Me.Details.Name = "Details"
        Me.Details.ReadOnly = True
        Me.Details.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Details.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Date_Begin
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.NullValue = Nothing
        Me.Date_Begin.DefaultCellStyle = DataGridViewCellStyle4
        Me.Date_Begin.HeaderText = "Date Begin"
        Me.Date_Begin.MinimumWidth = 100
        Me.Date_Begin.Name = "Date_Begin"
        Me.Date_Begin.ReadOnly = True
        Me.Date_Begin.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Date_Begin.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Amount_Cash
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "F2"
        DataGridViewCellStyle5.NullValue = Nothing
        Me.Amount_Cash.DefaultCellStyle = DataGridViewCellStyle5
        Me.Amount_Cash.HeaderText = "Amount Cash"
        Me.Amount_Cash.MinimumWidth = 110
        Me.Amount_Cash.Name = "Amount_Cash"
        Me.Amount_Cash.ReadOnly = True
        Me.Amount_Cash.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Amount_Cash.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Amount_Cash.Width = 110
        '
        'Column1
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Format = "F2"
        DataGridViewCellStyle6.NullValue = Nothing
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle6
        Me.Column1.HeaderText = "Amount Other"
        Me.Column1.MinimumWidth = 20
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Visible = False
        '
        'Type_Cash
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Format = "F2"
        DataGridViewCellStyle7.NullValue = Nothing
        Me.Type_Cash.DefaultCellStyle = DataGridViewCellStyle7
        Me.Type_Cash.HeaderText = "Amount Vouchers"
        Me.Type_Cash.MinimumWidth = 105
        Me.Type_Cash.Name = "Type_Cash"
        Me.Type_Cash.ReadOnly = True
        Me.Type_Cash.Width = 105
        '
        'PaperUser
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.PaperUser.DefaultCellStyle = DataGridViewCellStyle8
        Me.PaperUser.HeaderText = "Paper User"
        Me.PaperUser.MinimumWidth = 80
        Me.PaperUser.Name = "PaperUser"
        Me.PaperUser.ReadOnly = True
        Me.PaperUser.Width = 80
        '
        'Tables_Member_ID
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.Format = "F2"
        DataGridViewCellStyle9.NullValue = Nothing
        Me.Tables_Member_ID.DefaultCellStyle = DataGridViewCellStyle9
        Me.Tables_Member_ID.HeaderText = "Counter-Tot"
        Me.Tables_Member_ID.MinimumWidth = 130
        Me.Tables_Member_ID.Name = "Tables_Member_ID"
        Me.Tables_Member_ID.ReadOnly = True
        Me.Tables_Member_ID.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Tables_Member_ID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Tables_Member_ID.Width = 130
        '
        'StartingFC
        '
        Me.StartingFC.HeaderText = "StartingFC"
        Me.StartingFC.Name = "StartingFC"
        Me.StartingFC.ReadOnly = True
        Me.StartingFC.Visible = False
        '
        'CounterSaleCash
        '
        Me.CounterSaleCash.HeaderText = "CounterSaleCash"
        Me.CounterSaleCash.Name = "CounterSaleCash"
        Me.CounterSaleCash.ReadOnly = True
        Me.CounterSaleCash.Visible = False
        '
        'Robbery
        '
        Me.Robbery.HeaderText = "Robbery"
        Me.Robbery.Name = "Robbery"
        Me.Robbery.ReadOnly = True
        Me.Robbery.Visible = False
        '
        'Spending
        '
        Me.Spending.HeaderText = "Spending"
        Me.Spending.Name = "Spending"
        Me.Spending.ReadOnly = True
        Me.Spending.Visible = False
        '
        'CounterSaleOther
        '
        Me.CounterSaleOther.HeaderText = "CounterSaleOther"
        Me.CounterSaleOther.Name = "CounterSaleOther"
        Me.CounterSaleOther.ReadOnly = True
        Me.CounterSaleOther.Visible = False
        '
        'CounterSaleVoid
        '
        Me.CounterSaleVoid.HeaderText = "CounterSaleVoid"
        Me.CounterSaleVoid.Name = "CounterSaleVoid"
        Me.CounterSaleVoid.ReadOnly = True
        Me.CounterSaleVoid.Visible = False
        '
        'CounterSaleRefund
        '
        Me.CounterSaleRefund.HeaderText = "CounterSaleRefund"
        Me.CounterSaleRefund.Name = "CounterSaleRefund"
        Me.CounterSaleRefund.ReadOnly = True
        Me.CounterSaleRefund.Visible = False
        '
        'Burger
        '
        Me.Burger.HeaderText = "Burger"
        Me.Burger.Name = "Burger"
        Me.Burger.ReadOnly = True
        Me.Burger.Visible = False
        '
        'Chips
        '
        Me.Chips.HeaderText = "Chips"
        Me.Chips.Name = "Chips"
        Me.Chips.ReadOnly = True
        Me.Chips.Visible = False
        '
        'Sandwich
        '
        Me.Sandwich.HeaderText = "Burger"
        Me.Sandwich.MinimumWidth = 100
        Me.Sandwich.Name = "Sandwich"
        Me.Sandwich.ReadOnly = True
        '
        'HotDogs
        '
        Me.HotDogs.HeaderText = "HotDogs"
        Me.HotDogs.Name = "HotDogs"
        Me.HotDogs.ReadOnly = True
        Me.HotDogs.Visible = False
        '
        'Pattie
        '
        Me.Pattie.HeaderText = "Pattie"
        Me.Pattie.Name = "Pattie"
        Me.Pattie.ReadOnly = True
        Me.Pattie.Visible = False
        '
        'Nuggets
        '
        Me.Nuggets.HeaderText = "Nuggets"
        Me.Nuggets.Name = "Nuggets"
        Me.Nuggets.ReadOnly = True
        Me.Nuggets.Visible = False
        '
        'Sosatie
        '
        Me.Sosatie.HeaderText = "Sosatie"
        Me.Sosatie.Name = "Sosatie"
        Me.Sosatie.ReadOnly = True
        Me.Sosatie.Visible = False
        '
        'Wings
        '
        Me.Wings.HeaderText = "Wings"
        Me.Wings.Name = "Wings"
        Me.Wings.ReadOnly = True
        Me.Wings.Visible = False
        '
        'CartonMeatPieces
        '
        Me.CartonMeatPieces.HeaderText = "CartonMeatPieces"
        Me.CartonMeatPieces.Name = "CartonMeatPieces"
        Me.CartonMeatPieces.ReadOnly = True
        Me.CartonMeatPieces.Visible = False
        '
        'Meat
        '
        Me.Meat.HeaderText = "Meat"
        Me.Meat.Name = "Meat"
        Me.Meat.ReadOnly = True
        Me.Meat.Visible = False
        '
        'Rolls
        '
        Me.Rolls.HeaderText = "Rolls"
        Me.Rolls.Name = "Rolls"
        Me.Rolls.ReadOnly = True
        Me.Rolls.Visible = False
        '
        'CookedChicken
        '
        Me.CookedChicken.HeaderText = "CookedChicken"
        Me.CookedChicken.Name = "CookedChicken"
        Me.CookedChicken.ReadOnly = True
        Me.CookedChicken.Visible = False
        '
        'Boerie
        '
        Me.Boerie.HeaderText = "Boerie"
        Me.Boerie.Name = "Boerie"
        Me.Boerie.ReadOnly = True
        Me.Boerie.Visible = False
        '
        'Chutney
        '
        Me.Chutney.HeaderText = "Chutney"
        Me.Chutney.Name = "Chutney"
        Me.Chutney.ReadOnly = True
        Me.Chutney.Visible = False
        '
        'Samoosa
        '
        Me.Samoosa.HeaderText = "Samoosa"
        Me.Samoosa.Name = "Samoosa"
        Me.Samoosa.ReadOnly = True
        Me.Samoosa.Visible = False
        '
        'Patty
        '
        Me.Patty.HeaderText = "Patty"
        Me.Patty.Name = "Patty"
        Me.Patty.ReadOnly = True
        Me.Patty.Visible = False
        '
        'Gravy
        '
        Me.Gravy.HeaderText = "Gravy"
        Me.Gravy.Name = "Gravy"
        Me.Gravy.ReadOnly = True
        Me.Gravy.Visible = False
        '
        'CooldrinkNewDrinkFountainODK
        '
        Me.CooldrinkNewDrinkFountainODK.HeaderText = "CooldrinkNewDrinkFountainODK"
        Me.CooldrinkNewDrinkFountainODK.Name = "CooldrinkNewDrinkFountainODK"
        Me.CooldrinkNewDrinkFountainODK.ReadOnly = True
        Me.CooldrinkNewDrinkFountainODK.Visible = False
        '
        'CooldrinkNewDrinkBottledODK
        '
        Me.CooldrinkNewDrinkBottledODK.HeaderText = "CooldrinkNewDrinkBottledODK"
        Me.CooldrinkNewDrinkBottledODK.Name = "CooldrinkNewDrinkBottledODK"
        Me.CooldrinkNewDrinkBottledODK.ReadOnly = True
        Me.CooldrinkNewDrinkBottledODK.Visible = False
        '
        'Water
        '
        Me.Water.HeaderText = "Water"
        Me.Water.Name = "Water"
        Me.Water.ReadOnly = True
        Me.Water.Visible = False
        '
        'ComboMeal
        '
        Me.ComboMeal.HeaderText = "ComboMeal"
        Me.ComboMeal.Name = "ComboMeal"
        Me.ComboMeal.ReadOnly = True
        Me.ComboMeal.Visible = False
        '
        'CZtable
        '
        Me.CZtable.HeaderText = "CZtable"
        Me.CZtable.Name = "CZtable"
        Me.CZtable.ReadOnly = True
        Me.CZtable.Visible = False
        '
        'PappsAndVetkoek
        '
        Me.PappsAndVetkoek.HeaderText = "PappsAndVetkoek"
        Me.PappsAndVetkoek.Name = "PappsAndVetkoek"
        Me.PappsAndVetkoek.ReadOnly = True
        Me.PappsAndVetkoek.Visible = False
        '
        'Salads
        '
        Me.Salads.HeaderText = "Salads"
        Me.Salads.Name = "Salads"
        Me.Salads.ReadOnly = True
        Me.Salads.Visible = False
        '
        'CountedCash
        '
        Me.CountedCash.HeaderText = "CountedCash"
        Me.CountedCash.Name = "CountedCash"
        Me.CountedCash.ReadOnly = True
        Me.CountedCash.Visible = False
        '
        'VoucherPettyCash
        '
        Me.VoucherPettyCash.HeaderText = "VoucherPettyCash"
        Me.VoucherPettyCash.Name = "VoucherPettyCash"
        Me.VoucherPettyCash.ReadOnly = True
        Me.VoucherPettyCash.Visible = False
        '
        'Petty_Cash
        '
        Me.Petty_Cash.HeaderText = "Petty_Cash"
        Me.Petty_Cash.Name = "Petty_Cash"
        Me.Petty_Cash.ReadOnly = True
        Me.Petty_Cash.Visible = False
        '
        'BankCounterSale
        '
        Me.BankCounterSale.HeaderText = "Banking SaleOld"
        Me.BankCounterSale.Name = "BankCounterSale"
        Me.BankCounterSale.ReadOnly = True
        Me.BankCounterSale.Visible = False
        '
        'CHU_Payable
        '
        Me.CHU_Payable.HeaderText = "CHU_Payable"
        Me.CHU_Payable.Name = "CHU_Payable"
        Me.CHU_Payable.ReadOnly = True
        Me.CHU_Payable.Visible = False
        '
        'CounterSaleQTY
        '
        Me.CounterSaleQTY.HeaderText = "CounterSaleQTY"
        Me.CounterSaleQTY.Name = "CounterSaleQTY"
        Me.CounterSaleQTY.ReadOnly = True
        Me.CounterSaleQTY.Visible = False
        '
        'StartingFCA
        '
        Me.StartingFCA.HeaderText = "StartingFCA"
        Me.StartingFCA.Name = "StartingFCA"
        Me.StartingFCA.ReadOnly = True
        Me.StartingFCA.Visible = False
        '
        'CounterSaleCashA
        '
        Me.CounterSaleCashA.HeaderText = "CounterSaleCashA"
        Me.CounterSaleCashA.Name = "CounterSaleCashA"
        Me.CounterSaleCashA.ReadOnly = True
        Me.CounterSaleCashA.Visible = False
        '
        'PettyCashA
        '
        Me.PettyCashA.HeaderText = "PettyCashA"
        Me.PettyCashA.Name = "PettyCashA"
        Me.PettyCashA.ReadOnly = True
        Me.PettyCashA.Visible = False
        '
        'RobberyA
        '
        Me.RobberyA.HeaderText = "RobberyA"
        Me.RobberyA.Name = "RobberyA"
        Me.RobberyA.ReadOnly = True
        Me.RobberyA.Visible = False
        '
        'SpendingA
        '
        Me.SpendingA.HeaderText = "SpendingA"
        Me.SpendingA.Name = "SpendingA"
        Me.SpendingA.ReadOnly = True
        Me.SpendingA.Visible = False
        '
        'CounterSaleOtherA
        '
        Me.CounterSaleOtherA.HeaderText = "CounterSaleOtherA"
        Me.CounterSaleOtherA.Name = "CounterSaleOtherA"
        Me.CounterSaleOtherA.ReadOnly = True
        Me.CounterSaleOtherA.Visible = False
        '
        'CounterSaleVoidA
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle10.Format = "F2"
        DataGridViewCellStyle10.NullValue = Nothing
        Me.CounterSaleVoidA.DefaultCellStyle = DataGridViewCellStyle10
        Me.CounterSaleVoidA.HeaderText = "CounterSaleVoidAfter"
        Me.CounterSaleVoidA.MinimumWidth = 105
        Me.CounterSaleVoidA.Name = "CounterSaleVoidA"
        Me.CounterSaleVoidA.ReadOnly = True
        Me.CounterSaleVoidA.Visible = False
        Me.CounterSaleVoidA.Width = 105
        '
        'CounterSaleRefundA
        '
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle11.Format = "F2"
        DataGridViewCellStyle11.NullValue = Nothing
        Me.CounterSaleRefundA.DefaultCellStyle = DataGridViewCellStyle11
        Me.CounterSaleRefundA.HeaderText = "CounterSaleRefundAfter"
        Me.CounterSaleRefundA.MinimumWidth = 105
        Me.CounterSaleRefundA.Name = "CounterSaleRefundA"
        Me.CounterSaleRefundA.ReadOnly = True
        Me.CounterSaleRefundA.Visible = False
        Me.CounterSaleRefundA.Width = 105
        '
        'BurgerA
        '
        Me.BurgerA.HeaderText = "BurgerA"
        Me.BurgerA.Name = "BurgerA"
        Me.BurgerA.ReadOnly = True
        Me.BurgerA.Visible = False
        '
        'ChipsA
        '
        Me.ChipsA.HeaderText = "ChipsA"
        Me.ChipsA.Name = "ChipsA"
        Me.ChipsA.ReadOnly = True
        Me.ChipsA.Visible = False
        '
        'SandwichA
        '
        Me.SandwichA.HeaderText = "SandwichA"
        Me.SandwichA.Name = "SandwichA"
        Me.SandwichA.ReadOnly = True
        Me.SandwichA.Visible = False
        '
        'resultsGrid
        '
        Me.resultsGrid.AllowUserToAddRows = False
        Me.resultsGrid.AllowUserToDeleteRows = False
        Me.resultsGrid.AllowUserToOrderColumns = True
        Me.resultsGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.resultsGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.resultsGrid.BackgroundColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.resultsGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.resultsGrid.ColumnHeadersHeight = 40
        Me.resultsGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.resultsGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ItemIdColumn, Me.ItemCodeColumn, Me.PluColumn, Me.QuantityColumn, Me.UnitPriceColumn, Me.BalanceColumn, Me.NotesColumn, Me.KeyColumn, Me.DateColumn})
        Me.resultsGrid.EnableHeadersVisualStyles = False
        Me.resultsGrid.Location = New System.Drawing.Point(12, 41)
        Me.resultsGrid.MultiSelect = False
        Me.resultsGrid.Name = "resultsGrid"
        Me.resultsGrid.ReadOnly = True
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.resultsGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.resultsGrid.RowHeadersVisible = False
        Me.resultsGrid.RowHeadersWidth = 10
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.Color.SteelBlue
        Me.resultsGrid.RowsDefaultCellStyle = DataGridViewCellStyle14
        Me.resultsGrid.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.resultsGrid.RowTemplate.Height = 50
        Me.resultsGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.resultsGrid.Size = New System.Drawing.Size(991, 538)
        Me.resultsGrid.StandardTab = True
        Me.resultsGrid.TabIndex = 258
        '
        'ItemIdColumn
        '
        Me.ItemIdColumn.DataPropertyName = "Field_Description"
        Me.ItemIdColumn.HeaderText = "Description"
        Me.ItemIdColumn.MinimumWidth = 130
        Me.ItemIdColumn.Name = "Field_Description"
        Me.ItemIdColumn.ReadOnly = True
        '
        'ItemCodeColumn
        '
        Me.ItemCodeColumn.DataPropertyName = "Tables_ID"
        Me.ItemCodeColumn.HeaderText = "Qty"
        Me.ItemCodeColumn.MinimumWidth = 100
        Me.ItemCodeColumn.Name = "ItemCodeColumn"
        Me.ItemCodeColumn.ReadOnly = True
        Me.ItemCodeColumn.Visible = False
        '
        'PluColumn
        '
        Me.PluColumn.DataPropertyName = "FieldName"
        Me.PluColumn.HeaderText = "PLU"
        Me.PluColumn.MinimumWidth = 220
        Me.PluColumn.Name = "PluColumn"
        Me.PluColumn.ReadOnly = True
        '
        'QuantityColumn
        '
        Me.QuantityColumn.DataPropertyName = "LastTripKM"
        Me.QuantityColumn.HeaderText = "QTY"
        Me.QuantityColumn.MinimumWidth = 70
        Me.QuantityColumn.Name = "LastTripKM"
        Me.QuantityColumn.ReadOnly = True
        '
        'UnitPriceColumn
        '
        Me.UnitPriceColumn.DataPropertyName = "DATETIME"
        Me.UnitPriceColumn.HeaderText = "Date|Time"
        Me.UnitPriceColumn.MinimumWidth = 200
        Me.UnitPriceColumn.Name = "DATETIME"
        Me.UnitPriceColumn.ReadOnly = True
        '
        'BalanceColumn
        '
        Me.BalanceColumn.DataPropertyName = "BALANCE"
        DataGridViewCellStyle15.Format = "F2"
        DataGridViewCellStyle15.NullValue = Nothing
        Me.BalanceColumn.DefaultCellStyle = DataGridViewCellStyle15
        Me.BalanceColumn.HeaderText = "Price Each"
        Me.BalanceColumn.MinimumWidth = 200
        Me.BalanceColumn.Name = "BALANCE"
        Me.BalanceColumn.ReadOnly = True
        '
        'NotesColumn
        '
        Me.NotesColumn.DataPropertyName = "FieldDateEnd"
        Me.NotesColumn.HeaderText = "ItemState"
        Me.NotesColumn.MinimumWidth = 250
        Me.NotesColumn.Name = "FieldDateEnd"
        Me.NotesColumn.ReadOnly = True
        '
        'KeyColumn
        '
        Me.KeyColumn.DataPropertyName = "FieldDateBegin"
        Me.KeyColumn.HeaderText = "FieldDateBegin"
        Me.KeyColumn.Name = "FieldDateBegin"
        Me.KeyColumn.ReadOnly = True
        Me.KeyColumn.Visible = False
        '
        'DateColumn
        '
        Me.DateColumn.DataPropertyName = "FieldID"
        Me.DateColumn.HeaderText = "UNITPRICE"
        Me.DateColumn.Name = "DateColumn"
        Me.DateColumn.ReadOnly = True
        Me.DateColumn.Visible = False
        '
        'codeSearchButton
        '
        Me.codeSearchButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.codeSearchButton.BackColor = System.Drawing.Color.Thistle
        Me.codeSearchButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.codeSearchButton.ForeColor = System.Drawing.Color.Black
        Me.codeSearchButton.Location = New System.Drawing.Point(677, 584)
        Me.codeSearchButton.Name = "codeSearchButton"
        Me.codeSearchButton.Size = New System.Drawing.Size(160, 98)
        Me.codeSearchButton.TabIndex = 259
        Me.codeSearchButton.Text = "Bank Deposit"
        Me.codeSearchButton.UseVisualStyleBackColor = False
        '
        'nameSearchButton
        '
        Me.nameSearchButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.nameSearchButton.BackColor = System.Drawing.Color.Thistle
        Me.nameSearchButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nameSearchButton.ForeColor = System.Drawing.Color.Black
        Me.nameSearchButton.Location = New System.Drawing.Point(843, 584)
        Me.nameSearchButton.Name = "nameSearchButton"
        Me.nameSearchButton.Size = New System.Drawing.Size(160, 97)
        Me.nameSearchButton.TabIndex = 260
        Me.nameSearchButton.Text = "Counted Cash"
        Me.nameSearchButton.UseVisualStyleBackColor = False
        '
        'printResultsButton
        '
        Me.printResultsButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.printResultsButton.AutoSize = True
        Me.printResultsButton.BackColor = System.Drawing.Color.CadetBlue
        Me.printResultsButton.CausesValidation = False
        Me.printResultsButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.printResultsButton.ForeColor = System.Drawing.Color.Black
        Me.printResultsButton.Location = New System.Drawing.Point(504, 583)
        Me.printResultsButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.printResultsButton.Name = "printResultsButton"
        Me.printResultsButton.Size = New System.Drawing.Size(160, 98)
        Me.printResultsButton.TabIndex = 261
        Me.printResultsButton.Text = "Health Sheet"
        Me.printResultsButton.UseVisualStyleBackColor = False
        '
        'SalesForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Lavender
        Me.CancelButton = Me.ExitButton
        Me.ClientSize = New System.Drawing.Size(1015, 764)
        Me.ControlBox = False
        Me.Controls.Add(Me.printResultsButton)
        Me.Controls.Add(Me.codeSearchButton)
        Me.Controls.Add(Me.nameSearchButton)
        Me.Controls.Add(Me.resultsGrid)
        Me.Controls.Add(Me.LookupButton)
        Me.Controls.Add(Me.ExchangeButton)
        Me.Controls.Add(Me.PaymentButton)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.ExitButton)
        Me.Controls.Add(Me.lineItemsGrid)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SalesForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        CType(Me.lineItemsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.resultsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ExitButton As System.Windows.Forms.Button
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents LookupButton As System.Windows.Forms.Button
    Friend WithEvents ExchangeButton As System.Windows.Forms.Button
    Friend WithEvents PaymentButton As System.Windows.Forms.Button
    Friend WithEvents printDialog As System.Windows.Forms.PrintDialog
    Friend WithEvents lineItemsGrid As System.Windows.Forms.DataGridView
    Friend WithEvents FieldID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FieldDescription As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Details As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Date_Begin As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Amount_Cash As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Type_Cash As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PaperUser As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Tables_Member_ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StartingFC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CounterSaleCash As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Robbery As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Spending As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CounterSaleOther As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CounterSaleVoid As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CounterSaleRefund As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Burger As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Chips As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Sandwich As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HotDogs As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Pattie As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Nuggets As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Sosatie As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Wings As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CartonMeatPieces As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Meat As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Rolls As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CookedChicken As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Boerie As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Chutney As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Samoosa As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Patty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Gravy As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CooldrinkNewDrinkFountainODK As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CooldrinkNewDrinkBottledODK As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Water As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ComboMeal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CZtable As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PappsAndVetkoek As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Salads As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CountedCash As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents VoucherPettyCash As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Petty_Cash As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BankCounterSale As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CHU_Payable As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CounterSaleQTY As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StartingFCA As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CounterSaleCashA As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PettyCashA As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RobberyA As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SpendingA As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CounterSaleOtherA As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CounterSaleVoidA As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CounterSaleRefundA As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BurgerA As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ChipsA As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SandwichA As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents resultsGrid As System.Windows.Forms.DataGridView
    Friend WithEvents codeSearchButton As System.Windows.Forms.Button
    Friend WithEvents nameSearchButton As System.Windows.Forms.Button
    Friend WithEvents printResultsButton As System.Windows.Forms.Button
    Friend WithEvents ItemIdColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ItemCodeColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PluColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QuantityColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UnitPriceColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BalanceColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NotesColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KeyColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DateColumn As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
