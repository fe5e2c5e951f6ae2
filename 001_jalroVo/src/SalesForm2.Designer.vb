Imports CrystalDecisions.CrystalReports.Engine

Partial Public NotInheritable Class SalesForm2
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
      Me._components = New System.ComponentModel.Container()
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SalesForm2))
      Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
      Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
      Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
      Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
      Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
      Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
      Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
      Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
      Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
      Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
      Me.ResultsGrid = New System.Windows.Forms.DataGridView()
      Me.GridColumn01 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn02 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn03 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn04 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn05 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn06 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn07 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn08 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn09 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn19 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn22 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn23 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn24 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn25 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn26 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn27 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn28 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn29 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn30 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn31 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn32 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn33 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn34 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn35 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn36 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn37 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn38 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn39 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn40 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn41 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn42 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn43 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn44 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn45 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn46 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn47 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn48 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn49 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn50 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn51 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn52 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn53 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn54 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn55 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn56 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.GridColumn57 = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.ExecuteButton = New System.Windows.Forms.Button()
      Me.HeaderPanel = New System.Windows.Forms.Panel()
      Me.TitleLabel = New System.Windows.Forms.Label()
      Me.HeadingLabel = New System.Windows.Forms.Label()
      Me.RefreshTimer = New System.Windows.Forms.Timer(Me._components)
      Me.FooterPanel = New System.Windows.Forms.Panel()
      Me.CountLabel = New System.Windows.Forms.Label()
      Me.SubtitleLabel = New System.Windows.Forms.Label()
      Me.SaveButton = New System.Windows.Forms.Button()
      Me.ExportButton = New System.Windows.Forms.Button()
      Me.DateLabel = New System.Windows.Forms.Label()
      Me.NextButton = New System.Windows.Forms.Button()
      Me.PreviousButton = New System.Windows.Forms.Button()
      Me.FirstPageButton = New System.Windows.Forms.Button()
      Me.PageLabel = New System.Windows.Forms.Label()
      Me.TotalLabel = New System.Windows.Forms.Label()
      Me.AutoRefreshTimer = New System.Windows.Forms.Timer(Me._components)
      Me.ReportSource = New CrystalDecisions.CrystalReports.Engine.ReportDocument()
      Me.CashButton = New System.Windows.Forms.Button()
      Me.PrintButton = New System.Windows.Forms.Button()
      Me.ToolbarPanel = New System.Windows.Forms.Panel()
      Me.ParameterLabel = New System.Windows.Forms.Label()
      Me.StartDateLabel = New System.Windows.Forms.Label()
      Me.LogoPictureBox = New System.Windows.Forms.PictureBox()
      Me.EndDateLabel = New System.Windows.Forms.Label()
      Me.CardNameLabel = New System.Windows.Forms.Label()
      Me.FilterPanel = New System.Windows.Forms.Panel()
      Me.FilterLabel = New System.Windows.Forms.Label()
      Me.SummaryLabel = New System.Windows.Forms.Label()
      Me.PrintSettingsDialog = New System.Windows.Forms.PrintDialog()
      Me.RefreshButton = New System.Windows.Forms.Button()
      Me.DetailPanel = New System.Windows.Forms.Panel()
      Me.ToolButton5 = New System.Windows.Forms.Button()
      Me.ToolButton3 = New System.Windows.Forms.Button()
      Me.ToolButton2 = New System.Windows.Forms.Button()
      Me.ToolButton4 = New System.Windows.Forms.Button()
      Me.ToolButton19 = New System.Windows.Forms.Button()
      Me.ToolButton6 = New System.Windows.Forms.Button()
      Me.ToolButton7 = New System.Windows.Forms.Button()
      Me.ToolButton8 = New System.Windows.Forms.Button()
      Me.ToolButton9 = New System.Windows.Forms.Button()
      Me.ToolButton10 = New System.Windows.Forms.Button()
      Me.ToolButton11 = New System.Windows.Forms.Button()
      Me.ToolButton12 = New System.Windows.Forms.Button()
      Me.ToolButton13 = New System.Windows.Forms.Button()
      Me.ToolButton14 = New System.Windows.Forms.Button()
      Me.ToolButton15 = New System.Windows.Forms.Button()
      Me.ToolButton16 = New System.Windows.Forms.Button()
      Me.ToolButton17 = New System.Windows.Forms.Button()
      Me.ToolButton18 = New System.Windows.Forms.Button()
      Me.ToolButton1 = New System.Windows.Forms.Button()
      Me.ZoomInButton = New System.Windows.Forms.Button()
      Me.ZoomOutButton = New System.Windows.Forms.Button()
      Me.FitWidthButton = New System.Windows.Forms.Button()
      Me.FitPageButton = New System.Windows.Forms.Button()
      Me.SearchButton = New System.Windows.Forms.Button()
      Me.FilterButton = New System.Windows.Forms.Button()
      Me.BackspaceButton = New System.Windows.Forms.Button()
      Me.ToolButton20 = New System.Windows.Forms.Button()
      Me.ToolButton21 = New System.Windows.Forms.Button()
      Me.ToolButton22 = New System.Windows.Forms.Button()
      Me.ToolButton23 = New System.Windows.Forms.Button()
      Me.ToolButton24 = New System.Windows.Forms.Button()
      Me.ToolButton25 = New System.Windows.Forms.Button()
      Me.ContentPanel = New System.Windows.Forms.Panel()
      Me.ContentTitleLabel = New System.Windows.Forms.Label()
      Me.BannerPictureBox = New System.Windows.Forms.PictureBox()
      Me.StatusLabel = New System.Windows.Forms.Label()
      Me.StatusCountLabel = New System.Windows.Forms.Label()
      Me.ToolButton26 = New System.Windows.Forms.Button()
      Me.ResetButton = New System.Windows.Forms.Button()
      Me.ToolButton27 = New System.Windows.Forms.Button()
      Me.ManualRefreshButton = New System.Windows.Forms.Button()
      Me.CloseButton = New System.Windows.Forms.Button()
      Me.HelpInfoButton = New System.Windows.Forms.Button()
      CType(Me.ResultsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.HeaderPanel.SuspendLayout()
      Me.FooterPanel.SuspendLayout()
      Me.ToolbarPanel.SuspendLayout()
      CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.FilterPanel.SuspendLayout()
      Me.DetailPanel.SuspendLayout()
      Me.ContentPanel.SuspendLayout()
      CType(Me.BannerPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.SuspendLayout()
      '
      'ResultsGrid
      '
      Me.ResultsGrid.AllowUserToAddRows = False
      Me.ResultsGrid.AllowUserToDeleteRows = False
      Me.ResultsGrid.AllowUserToResizeColumns = False
      Me.ResultsGrid.AllowUserToResizeRows = False
      Me.ResultsGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                  Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.ResultsGrid.BackgroundColor = System.Drawing.Color.Gainsboro
      Me.ResultsGrid.BorderStyle = System.Windows.Forms.BorderStyle.None
      Me.ResultsGrid.CausesValidation = False
      DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
      DataGridViewCellStyle2.BackColor = System.Drawing.Color.LemonChiffon
      DataGridViewCellStyle2.Font = New System.Drawing.Font(CallerInspector.GetString(-599071230), 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
      DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
      DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
      DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
      Me.ResultsGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
      Me.ResultsGrid.ColumnHeadersHeight = 30
      Me.ResultsGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
      Me.ResultsGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.GridColumn01, Me.GridColumn02, Me.GridColumn03, Me.GridColumn04, Me.GridColumn05, Me.GridColumn06, Me.GridColumn07, Me.GridColumn08, Me.GridColumn09, Me.GridColumn10, Me.GridColumn11, Me.GridColumn12, Me.GridColumn13, Me.GridColumn14, Me.GridColumn15, Me.GridColumn16, Me.GridColumn17, Me.GridColumn18, Me.GridColumn19, Me.GridColumn20, Me.GridColumn21, Me.GridColumn22, Me.GridColumn23, Me.GridColumn24, Me.GridColumn25, Me.GridColumn26, Me.GridColumn27, Me.GridColumn28, Me.GridColumn29, Me.GridColumn30, Me.GridColumn31, Me.GridColumn32, Me.GridColumn33, Me.GridColumn34, Me.GridColumn35, Me.GridColumn36, Me.GridColumn37, Me.GridColumn38, Me.GridColumn39, Me.GridColumn40, Me.GridColumn41, Me.GridColumn42, Me.GridColumn43, Me.GridColumn44, Me.GridColumn45, Me.GridColumn46, Me.GridColumn47, Me.GridColumn48, Me.GridColumn49, Me.GridColumn50, Me.GridColumn51, Me.GridColumn52, Me.GridColumn53, Me.GridColumn54, Me.GridColumn55, Me.GridColumn56, Me.GridColumn57})
      Me.ResultsGrid.EnableHeadersVisualStyles = False
      Me.ResultsGrid.Location = New System.Drawing.Point(452, 183)
      Me.ResultsGrid.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.ResultsGrid.MultiSelect = False
      Me.ResultsGrid.Name = "dgvItem"
      Me.ResultsGrid.ReadOnly = True
      Me.ResultsGrid.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
      DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
      DataGridViewCellStyle3.Font = New System.Drawing.Font(CallerInspector.GetString(-599124830), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
      DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.Transparent
      DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
      DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
      Me.ResultsGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
      Me.ResultsGrid.RowHeadersVisible = False
      Me.ResultsGrid.RowHeadersWidth = 10
      DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
      DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.LightSteelBlue
      DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.Black
      Me.ResultsGrid.RowsDefaultCellStyle = DataGridViewCellStyle4
      Me.ResultsGrid.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font(CallerInspector.GetString(-599071230), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ResultsGrid.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.LightGreen
      Me.ResultsGrid.RowTemplate.Height = 29
      Me.ResultsGrid.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
      Me.ResultsGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
      Me.ResultsGrid.Size = New System.Drawing.Size(381, 326)
      Me.ResultsGrid.StandardTab = True
      Me.ResultsGrid.TabIndex = 40
      '
      'GridColumn01
      '
      Me.GridColumn01.HeaderText = CallerInspector.GetString(-599070994)
      Me.GridColumn01.MinimumWidth = 55
      Me.GridColumn01.Name = CallerInspector.GetString(-599071013)
      Me.GridColumn01.ReadOnly = True
      Me.GridColumn01.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
      Me.GridColumn01.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
      Me.GridColumn01.Visible = False
      Me.GridColumn01.Width = 55
      '
      'GridColumn02
      '
      Me.GridColumn02.HeaderText = CallerInspector.GetString(-599071020)
      Me.GridColumn02.MinimumWidth = 200
      Me.GridColumn02.Name = CallerInspector.GetString(-599106642)
      Me.GridColumn02.ReadOnly = True
      Me.GridColumn02.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
      Me.GridColumn02.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
      Me.GridColumn02.Visible = False
      Me.GridColumn02.Width = 200
      '
      'GridColumn03
      '
      DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
      Me.GridColumn03.DefaultCellStyle = DataGridViewCellStyle7
      Me.GridColumn03.HeaderText = CallerInspector.GetString(-599071033)
      Me.GridColumn03.MinimumWidth = 190
      Me.GridColumn03.Name = CallerInspector.GetString(-599106661)
      Me.GridColumn03.ReadOnly = True
      Me.GridColumn03.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
      Me.GridColumn03.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
      Me.GridColumn03.Width = 190
      '
      'GridColumn04
      '
      DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
      DataGridViewCellStyle5.NullValue = Nothing
      Me.GridColumn04.DefaultCellStyle = DataGridViewCellStyle5
      Me.GridColumn04.HeaderText = CallerInspector.GetString(-599071054)
      Me.GridColumn04.MinimumWidth = 70
      Me.GridColumn04.Name = CallerInspector.GetString(-599106666)
      Me.GridColumn04.ReadOnly = True
      Me.GridColumn04.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
      Me.GridColumn04.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
      Me.GridColumn04.Width = 70
      '
      'GridColumn05
      '
      DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
      DataGridViewCellStyle6.Format = CallerInspector.GetString(-599071060)
      DataGridViewCellStyle6.NullValue = Nothing
      Me.GridColumn05.DefaultCellStyle = DataGridViewCellStyle6
      Me.GridColumn05.HeaderText = CallerInspector.GetString(-599071065)
      Me.GridColumn05.MinimumWidth = 110
      Me.GridColumn05.Name = CallerInspector.GetString(-599107267)
      Me.GridColumn05.ReadOnly = True
      Me.GridColumn05.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
      Me.GridColumn05.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
      Me.GridColumn05.Visible = False
      Me.GridColumn05.Width = 110
      '
      'GridColumn06
      '
      DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
      DataGridViewCellStyle8.Format = CallerInspector.GetString(-599071060)
      DataGridViewCellStyle8.NullValue = Nothing
      Me.GridColumn06.DefaultCellStyle = DataGridViewCellStyle8
      Me.GridColumn06.HeaderText = CallerInspector.GetString(-599071082)
      Me.GridColumn06.MinimumWidth = 20
      Me.GridColumn06.Name = CallerInspector.GetString(-599071098)
      Me.GridColumn06.ReadOnly = True
      Me.GridColumn06.Visible = False
      '
      'GridColumn07
      '
      DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
      DataGridViewCellStyle1.Format = CallerInspector.GetString(-599071060)
      DataGridViewCellStyle1.NullValue = Nothing
      Me.GridColumn07.DefaultCellStyle = DataGridViewCellStyle1
      Me.GridColumn07.HeaderText = CallerInspector.GetString(-599071369)
      Me.GridColumn07.MinimumWidth = 105
      Me.GridColumn07.Name = CallerInspector.GetString(-599107303)
      Me.GridColumn07.ReadOnly = True
      Me.GridColumn07.Visible = False
      Me.GridColumn07.Width = 105
      '
      'GridColumn08
      '
      DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
      Me.GridColumn08.DefaultCellStyle = DataGridViewCellStyle9
      Me.GridColumn08.HeaderText = CallerInspector.GetString(-599071388)
      Me.GridColumn08.MinimumWidth = 80
      Me.GridColumn08.Name = CallerInspector.GetString(-599107288)
      Me.GridColumn08.ReadOnly = True
      Me.GridColumn08.Visible = False
      Me.GridColumn08.Width = 80
      '
      'GridColumn09
      '
      DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
      DataGridViewCellStyle10.Format = CallerInspector.GetString(-599071060)
      DataGridViewCellStyle10.NullValue = Nothing
      Me.GridColumn09.DefaultCellStyle = DataGridViewCellStyle10
      Me.GridColumn09.HeaderText = CallerInspector.GetString(-599071403)
      Me.GridColumn09.MinimumWidth = 95
      Me.GridColumn09.Name = CallerInspector.GetString(-599107040)
      Me.GridColumn09.ReadOnly = True
      Me.GridColumn09.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
      Me.GridColumn09.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
      Me.GridColumn09.Width = 95
      '
      'GridColumn10
      '
      Me.GridColumn10.HeaderText = CallerInspector.GetString(-599071423)
      Me.GridColumn10.Name = CallerInspector.GetString(-599071423)
      Me.GridColumn10.ReadOnly = True
      Me.GridColumn10.Visible = False
      '
      'GridColumn11
      '
      Me.GridColumn11.HeaderText = CallerInspector.GetString(-599071428)
      Me.GridColumn11.Name = CallerInspector.GetString(-599071428)
      Me.GridColumn11.ReadOnly = True
      Me.GridColumn11.Visible = False
      '
      'GridColumn12
      '
      Me.GridColumn12.HeaderText = CallerInspector.GetString(-599071443)
      Me.GridColumn12.Name = CallerInspector.GetString(-599071443)
      Me.GridColumn12.ReadOnly = True
      Me.GridColumn12.Visible = False
      '
      'GridColumn13
      '
      Me.GridColumn13.HeaderText = CallerInspector.GetString(-599071462)
      Me.GridColumn13.Name = CallerInspector.GetString(-599071462)
      Me.GridColumn13.ReadOnly = True
      Me.GridColumn13.Visible = False
      '
      'GridColumn14
      '
      Me.GridColumn14.HeaderText = CallerInspector.GetString(-599124602)
      Me.GridColumn14.Name = CallerInspector.GetString(-599124602)
      Me.GridColumn14.ReadOnly = True
      Me.GridColumn14.Visible = False
      '
      'GridColumn15
      '
      Me.GridColumn15.HeaderText = CallerInspector.GetString(-599071473)
      Me.GridColumn15.Name = CallerInspector.GetString(-599071473)
      Me.GridColumn15.ReadOnly = True
      Me.GridColumn15.Visible = False
      '
      'GridColumn16
      '
      Me.GridColumn16.HeaderText = CallerInspector.GetString(-599071248)
      Me.GridColumn16.Name = CallerInspector.GetString(-599071248)
      Me.GridColumn16.ReadOnly = True
      Me.GridColumn16.Visible = False
      '
      'GridColumn17
      '
      Me.GridColumn17.HeaderText = CallerInspector.GetString(-599071254)
      Me.GridColumn17.Name = CallerInspector.GetString(-599071254)
      Me.GridColumn17.ReadOnly = True
      Me.GridColumn17.Visible = False
      '
      'GridColumn18
      '
      Me.GridColumn18.HeaderText = CallerInspector.GetString(-599071270)
      Me.GridColumn18.Name = CallerInspector.GetString(-599071270)
      Me.GridColumn18.ReadOnly = True
      Me.GridColumn18.Visible = False
      '
      'GridColumn19
      '
      Me.GridColumn19.HeaderText = CallerInspector.GetString(-599071287)
      Me.GridColumn19.MinimumWidth = 100
      Me.GridColumn19.Name = CallerInspector.GetString(-599071303)
      Me.GridColumn19.ReadOnly = True
      Me.GridColumn19.Visible = False
      '
      'GridColumn20
      '
      Me.GridColumn20.HeaderText = CallerInspector.GetString(-599071319)
      Me.GridColumn20.Name = CallerInspector.GetString(-599071319)
      Me.GridColumn20.ReadOnly = True
      Me.GridColumn20.Visible = False
      '
      'GridColumn21
      '
      Me.GridColumn21.HeaderText = CallerInspector.GetString(-599107044)
      Me.GridColumn21.Name = CallerInspector.GetString(-599107044)
      Me.GridColumn21.ReadOnly = True
      Me.GridColumn21.Visible = False
      '
      'GridColumn22
      '
      Me.GridColumn22.HeaderText = CallerInspector.GetString(-599106688)
      Me.GridColumn22.Name = CallerInspector.GetString(-599106688)
      Me.GridColumn22.ReadOnly = True
      Me.GridColumn22.Visible = False
      '
      'GridColumn23
      '
      Me.GridColumn23.HeaderText = CallerInspector.GetString(-599071321)
      Me.GridColumn23.Name = CallerInspector.GetString(-599071321)
      Me.GridColumn23.ReadOnly = True
      Me.GridColumn23.Visible = False
      '
      'GridColumn24
      '
      Me.GridColumn24.HeaderText = CallerInspector.GetString(-599106868)
      Me.GridColumn24.Name = CallerInspector.GetString(-599106868)
      Me.GridColumn24.ReadOnly = True
      Me.GridColumn24.Visible = False
      '
      'GridColumn25
      '
      Me.GridColumn25.HeaderText = CallerInspector.GetString(-599071337)
      Me.GridColumn25.Name = CallerInspector.GetString(-599071337)
      Me.GridColumn25.ReadOnly = True
      Me.GridColumn25.Visible = False
      '
      'GridColumn26
      '
      Me.GridColumn26.HeaderText = CallerInspector.GetString(-599071357)
      Me.GridColumn26.Name = CallerInspector.GetString(-599071357)
      Me.GridColumn26.ReadOnly = True
      Me.GridColumn26.Visible = False
      '
      'GridColumn27
      '
      Me.GridColumn27.HeaderText = CallerInspector.GetString(-599071620)
      Me.GridColumn27.Name = CallerInspector.GetString(-599071620)
      Me.GridColumn27.ReadOnly = True
      Me.GridColumn27.Visible = False
      '
      'GridColumn28
      '
      Me.GridColumn28.HeaderText = CallerInspector.GetString(-599071634)
      Me.GridColumn28.Name = CallerInspector.GetString(-599071634)
      Me.GridColumn28.ReadOnly = True
      Me.GridColumn28.Visible = False
      '
      'GridColumn29
      '
      Me.GridColumn29.HeaderText = CallerInspector.GetString(-599071652)
      Me.GridColumn29.Name = CallerInspector.GetString(-599071652)
      Me.GridColumn29.ReadOnly = True
      Me.GridColumn29.Visible = False
      '
      'GridColumn30
      '
      Me.GridColumn30.HeaderText = CallerInspector.GetString(-599071666)
      Me.GridColumn30.Name = CallerInspector.GetString(-599071666)
      Me.GridColumn30.ReadOnly = True
      Me.GridColumn30.Visible = False
      '
      'GridColumn31
      '
      Me.GridColumn31.HeaderText = CallerInspector.GetString(-599071693)
      Me.GridColumn31.Name = CallerInspector.GetString(-599071693)
      Me.GridColumn31.ReadOnly = True
      Me.GridColumn31.Visible = False
      '
      'GridColumn32
      '
      Me.GridColumn32.HeaderText = CallerInspector.GetString(-599071707)
      Me.GridColumn32.Name = CallerInspector.GetString(-599071707)
      Me.GridColumn32.ReadOnly = True
      Me.GridColumn32.Visible = False
      '
      'GridColumn33
      '
      Me.GridColumn33.HeaderText = CallerInspector.GetString(-599107202)
      Me.GridColumn33.Name = CallerInspector.GetString(-599107202)
      Me.GridColumn33.ReadOnly = True
      Me.GridColumn33.Visible = False
      '
      'GridColumn34
      '
      Me.GridColumn34.HeaderText = CallerInspector.GetString(-599121795)
      Me.GridColumn34.Name = CallerInspector.GetString(-599121795)
      Me.GridColumn34.ReadOnly = True
      Me.GridColumn34.Visible = False
      '
      'GridColumn35
      '
      Me.GridColumn35.HeaderText = CallerInspector.GetString(-599071724)
      Me.GridColumn35.Name = CallerInspector.GetString(-599071724)
      Me.GridColumn35.ReadOnly = True
      Me.GridColumn35.Visible = False
      '
      'GridColumn36
      '
      Me.GridColumn36.HeaderText = CallerInspector.GetString(-599071743)
      Me.GridColumn36.Name = CallerInspector.GetString(-599071743)
      Me.GridColumn36.ReadOnly = True
      Me.GridColumn36.Visible = False
      '
      'GridColumn37
      '
      Me.GridColumn37.HeaderText = CallerInspector.GetString(-599071490)
      Me.GridColumn37.Name = CallerInspector.GetString(-599071490)
      Me.GridColumn37.ReadOnly = True
      Me.GridColumn37.Visible = False
      '
      'GridColumn38
      '
      Me.GridColumn38.HeaderText = CallerInspector.GetString(-599071507)
      Me.GridColumn38.Name = CallerInspector.GetString(-599071507)
      Me.GridColumn38.ReadOnly = True
      Me.GridColumn38.Visible = False
      '
      'GridColumn39
      '
      Me.GridColumn39.HeaderText = CallerInspector.GetString(-599071524)
      Me.GridColumn39.Name = CallerInspector.GetString(-599071524)
      Me.GridColumn39.ReadOnly = True
      Me.GridColumn39.Visible = False
      '
      'GridColumn40
      '
      Me.GridColumn40.HeaderText = CallerInspector.GetString(-599071538)
      Me.GridColumn40.Name = CallerInspector.GetString(-599071538)
      Me.GridColumn40.ReadOnly = True
      Me.GridColumn40.Visible = False
      '
      'GridColumn41
      '
      Me.GridColumn41.HeaderText = CallerInspector.GetString(-599106842)
      Me.GridColumn41.Name = CallerInspector.GetString(-599106842)
      Me.GridColumn41.ReadOnly = True
      Me.GridColumn41.Visible = False
      '
      'GridColumn42
      '
      Me.GridColumn42.HeaderText = CallerInspector.GetString(-599071568)
      Me.GridColumn42.Name = CallerInspector.GetString(-599071568)
      Me.GridColumn42.ReadOnly = True
      Me.GridColumn42.Visible = False
      '
      'GridColumn43
      '
      Me.GridColumn43.HeaderText = CallerInspector.GetString(-599071581)
      Me.GridColumn43.Name = CallerInspector.GetString(-599071581)
      Me.GridColumn43.ReadOnly = True
      Me.GridColumn43.Visible = False
      '
      'GridColumn44
      '
      Me.GridColumn44.HeaderText = CallerInspector.GetString(-599071600)
      Me.GridColumn44.Name = CallerInspector.GetString(-599071615)
      Me.GridColumn44.ReadOnly = True
      Me.GridColumn44.Visible = False
      '
      'GridColumn45
      '
      Me.GridColumn45.HeaderText = CallerInspector.GetString(-599106861)
      Me.GridColumn45.Name = CallerInspector.GetString(-599106861)
      Me.GridColumn45.ReadOnly = True
      Me.GridColumn45.Visible = False
      '
      'GridColumn46
      '
      Me.GridColumn46.HeaderText = CallerInspector.GetString(-599071874)
      Me.GridColumn46.Name = CallerInspector.GetString(-599071874)
      Me.GridColumn46.ReadOnly = True
      Me.GridColumn46.Visible = False
      '
      'GridColumn47
      '
      Me.GridColumn47.HeaderText = CallerInspector.GetString(-599071902)
      Me.GridColumn47.Name = CallerInspector.GetString(-599071902)
      Me.GridColumn47.ReadOnly = True
      Me.GridColumn47.Visible = False
      '
      'GridColumn48
      '
      Me.GridColumn48.HeaderText = CallerInspector.GetString(-599071915)
      Me.GridColumn48.Name = CallerInspector.GetString(-599071915)
      Me.GridColumn48.ReadOnly = True
      Me.GridColumn48.Visible = False
      '
      'GridColumn49
      '
      Me.GridColumn49.HeaderText = CallerInspector.GetString(-599071930)
      Me.GridColumn49.Name = CallerInspector.GetString(-599071930)
      Me.GridColumn49.ReadOnly = True
      Me.GridColumn49.Visible = False
      '
      'GridColumn50
      '
      Me.GridColumn50.HeaderText = CallerInspector.GetString(-599071949)
      Me.GridColumn50.Name = CallerInspector.GetString(-599071949)
      Me.GridColumn50.ReadOnly = True
      Me.GridColumn50.Visible = False
      '
      'GridColumn51
      '
      Me.GridColumn51.HeaderText = CallerInspector.GetString(-599071953)
      Me.GridColumn51.Name = CallerInspector.GetString(-599071953)
      Me.GridColumn51.ReadOnly = True
      Me.GridColumn51.Visible = False
      '
      'GridColumn52
      '
      Me.GridColumn52.HeaderText = CallerInspector.GetString(-599071972)
      Me.GridColumn52.Name = CallerInspector.GetString(-599071972)
      Me.GridColumn52.ReadOnly = True
      Me.GridColumn52.Visible = False
      '
      'GridColumn53
      '
      Me.GridColumn53.HeaderText = CallerInspector.GetString(-599107263)
      Me.GridColumn53.Name = CallerInspector.GetString(-599107263)
      Me.GridColumn53.ReadOnly = True
      Me.GridColumn53.Visible = False
      '
      'GridColumn54
      '
      Me.GridColumn54.HeaderText = CallerInspector.GetString(-599071989)
      Me.GridColumn54.Name = CallerInspector.GetString(-599071989)
      Me.GridColumn54.ReadOnly = True
      Me.GridColumn54.Visible = False
      '
      'GridColumn55
      '
      Me.GridColumn55.HeaderText = CallerInspector.GetString(-599071751)
      Me.GridColumn55.Name = CallerInspector.GetString(-599071766)
      Me.GridColumn55.ReadOnly = True
      Me.GridColumn55.Visible = False
      '
      'GridColumn56
      '
      Me.GridColumn56.HeaderText = CallerInspector.GetString(-599071789)
      Me.GridColumn56.Name = CallerInspector.GetString(-599071804)
      Me.GridColumn56.ReadOnly = True
      Me.GridColumn56.Visible = False
      '
      'GridColumn57
      '
      Me.GridColumn57.HeaderText = CallerInspector.GetString(-599106962)
      Me.GridColumn57.Name = CallerInspector.GetString(-599106962)
      Me.GridColumn57.ReadOnly = True
      Me.GridColumn57.Visible = False
      '
      'ExecuteButton
      '
      Me.ExecuteButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.ExecuteButton.AutoSize = True
      Me.ExecuteButton.BackColor = System.Drawing.Color.Transparent
      Me.ExecuteButton.BackgroundImage = CType(resources.GetObject(CallerInspector.GetString(-599071827)), System.Drawing.Image)
      Me.ExecuteButton.CausesValidation = False
      Me.ExecuteButton.Font = New System.Drawing.Font(CallerInspector.GetString(-599124830), 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ExecuteButton.ForeColor = System.Drawing.Color.Black
      Me.ExecuteButton.Location = New System.Drawing.Point(639, 513)
      Me.ExecuteButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.ExecuteButton.Name = CallerInspector.GetString(-599071871)
      Me.ExecuteButton.Size = New System.Drawing.Size(98, 58)
      Me.ExecuteButton.TabIndex = 49
      Me.ExecuteButton.Text = CallerInspector.GetString(-599072139)
      Me.ExecuteButton.UseVisualStyleBackColor = False
      '
      'HeaderPanel
      '
      Me.HeaderPanel.BackColor = System.Drawing.Color.White
      Me.HeaderPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
      Me.HeaderPanel.Controls.Add(Me.TitleLabel)
      Me.HeaderPanel.Location = New System.Drawing.Point(6, 81)
      Me.HeaderPanel.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.HeaderPanel.Name = CallerInspector.GetString(-599123715)
      Me.HeaderPanel.Size = New System.Drawing.Size(199, 32)
      Me.HeaderPanel.TabIndex = 20
      '
      'TitleLabel
      '
      Me.TitleLabel.AutoSize = True
      Me.TitleLabel.BackColor = System.Drawing.Color.Transparent
      Me.TitleLabel.Font = New System.Drawing.Font(CallerInspector.GetString(-599123934), 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.TitleLabel.Location = New System.Drawing.Point(4, 6)
      Me.TitleLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
      Me.TitleLabel.Name = CallerInspector.GetString(-599123784)
      Me.TitleLabel.Size = New System.Drawing.Size(190, 18)
      Me.TitleLabel.TabIndex = 17
      Me.TitleLabel.Text = CallerInspector.GetString(-599123798)
      '
      'HeadingLabel
      '
      Me.HeadingLabel.AutoSize = True
      Me.HeadingLabel.BackColor = System.Drawing.Color.Gainsboro
      Me.HeadingLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.HeadingLabel.Font = New System.Drawing.Font(CallerInspector.GetString(-599071230), 45.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.HeadingLabel.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
      Me.HeadingLabel.Location = New System.Drawing.Point(11, 4)
      Me.HeadingLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
      Me.HeadingLabel.Name = CallerInspector.GetString(-599072166)
      Me.HeadingLabel.Size = New System.Drawing.Size(338, 74)
      Me.HeadingLabel.TabIndex = 18
      Me.HeadingLabel.Text = CallerInspector.GetString(-599072182)
      Me.HeadingLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
      '
      'RefreshTimer
      '
      Me.RefreshTimer.Enabled = True
      '
      'FooterPanel
      '
      Me.FooterPanel.BackColor = System.Drawing.Color.White
      Me.FooterPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
      Me.FooterPanel.Controls.Add(Me.CountLabel)
      Me.FooterPanel.Controls.Add(Me.SubtitleLabel)
      Me.FooterPanel.Location = New System.Drawing.Point(6, 118)
      Me.FooterPanel.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.FooterPanel.Name = CallerInspector.GetString(-599072196)
      Me.FooterPanel.Size = New System.Drawing.Size(91, 29)
      Me.FooterPanel.TabIndex = 22
      '
      'CountLabel
      '
      Me.CountLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.CountLabel.AutoSize = True
      Me.CountLabel.BackColor = System.Drawing.Color.Transparent
      Me.CountLabel.Font = New System.Drawing.Font(CallerInspector.GetString(-599123934), 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.CountLabel.Location = New System.Drawing.Point(50, 4)
      Me.CountLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
      Me.CountLabel.Name = CallerInspector.GetString(-599072213)
      Me.CountLabel.Size = New System.Drawing.Size(14, 19)
      Me.CountLabel.TabIndex = 19
      Me.CountLabel.Text = "::"
      '
      'SubtitleLabel
      '
      Me.SubtitleLabel.AutoSize = True
      Me.SubtitleLabel.BackColor = System.Drawing.Color.Transparent
      Me.SubtitleLabel.Font = New System.Drawing.Font(CallerInspector.GetString(-599123934), 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.SubtitleLabel.Location = New System.Drawing.Point(2, 4)
      Me.SubtitleLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
      Me.SubtitleLabel.Name = CallerInspector.GetString(-599123759)
      Me.SubtitleLabel.Size = New System.Drawing.Size(46, 19)
      Me.SubtitleLabel.TabIndex = 18
      Me.SubtitleLabel.Text = CallerInspector.GetString(-599072229)
      '
      'SaveButton
      '
      Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.SaveButton.AutoSize = True
      Me.SaveButton.BackColor = System.Drawing.Color.Crimson
      Me.SaveButton.CausesValidation = False
      Me.SaveButton.Font = New System.Drawing.Font(CallerInspector.GetString(-599124830), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.SaveButton.ForeColor = System.Drawing.Color.Black
      Me.SaveButton.Location = New System.Drawing.Point(741, 574)
      Me.SaveButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.SaveButton.Name = CallerInspector.GetString(-599072234)
      Me.SaveButton.Size = New System.Drawing.Size(100, 58)
      Me.SaveButton.TabIndex = 50
      Me.SaveButton.Text = CallerInspector.GetString(-599072007)
      Me.SaveButton.UseVisualStyleBackColor = False
      '
      'ExportButton
      '
      Me.ExportButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.ExportButton.AutoSize = True
      Me.ExportButton.BackColor = System.Drawing.Color.Transparent
      Me.ExportButton.BackgroundImage = CType(resources.GetObject("btnPrint.BackgroundImage"), System.Drawing.Image)
      Me.ExportButton.CausesValidation = False
      Me.ExportButton.Font = New System.Drawing.Font(CallerInspector.GetString(-599125223), 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ExportButton.ForeColor = System.Drawing.Color.Black
      Me.ExportButton.Location = New System.Drawing.Point(701, 639)
      Me.ExportButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.ExportButton.Name = "btnPrint"
      Me.ExportButton.Size = New System.Drawing.Size(140, 82)
      Me.ExportButton.TabIndex = 41
      Me.ExportButton.Text = "PRINT BILL"
      Me.ExportButton.UseVisualStyleBackColor = False
      '
      'DateLabel
      '
      Me.DateLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.DateLabel.AutoSize = True
      Me.DateLabel.BackColor = System.Drawing.Color.Gainsboro
      Me.DateLabel.Font = New System.Drawing.Font(CallerInspector.GetString(-599123934), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.DateLabel.ForeColor = System.Drawing.Color.Firebrick
      Me.DateLabel.Location = New System.Drawing.Point(524, 95)
      Me.DateLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
      Me.DateLabel.Name = "Panel1"
      Me.DateLabel.Size = New System.Drawing.Size(104, 23)
      Me.DateLabel.TabIndex = 39
      Me.DateLabel.Text = "ITEM NO.#"
      '
      'NextButton
      '
      Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
      Me.NextButton.AutoSize = True
      Me.NextButton.BackColor = System.Drawing.Color.Transparent
      Me.NextButton.BackgroundImage = CType(resources.GetObject("lblPoint.BackgroundImage"), System.Drawing.Image)
      Me.NextButton.CausesValidation = False
      Me.NextButton.Font = New System.Drawing.Font(CallerInspector.GetString(-599125223), 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.NextButton.ForeColor = System.Drawing.Color.Black
      Me.NextButton.Location = New System.Drawing.Point(6, 638)
      Me.NextButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.NextButton.Name = "lblPoint"
      Me.NextButton.Size = New System.Drawing.Size(140, 82)
      Me.NextButton.TabIndex = 43
      Me.NextButton.Text = "POINTS"
      Me.NextButton.UseVisualStyleBackColor = False
      '
      'PreviousButton
      '
      Me.PreviousButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
      Me.PreviousButton.AutoSize = True
      Me.PreviousButton.BackColor = System.Drawing.Color.Transparent
      Me.PreviousButton.BackgroundImage = CType(resources.GetObject(CallerInspector.GetString(-599072467)), System.Drawing.Image)
      Me.PreviousButton.CausesValidation = False
      Me.PreviousButton.Font = New System.Drawing.Font(CallerInspector.GetString(-599125223), 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.PreviousButton.ForeColor = System.Drawing.Color.Black
      Me.PreviousButton.Location = New System.Drawing.Point(150, 638)
      Me.PreviousButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.PreviousButton.Name = CallerInspector.GetString(-599072501)
      Me.PreviousButton.Size = New System.Drawing.Size(140, 82)
      Me.PreviousButton.TabIndex = 44
      Me.PreviousButton.Text = CallerInspector.GetString(-599072263)
      Me.PreviousButton.UseVisualStyleBackColor = False
      '
      'FirstPageButton
      '
      Me.FirstPageButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
      Me.FirstPageButton.AutoSize = True
      Me.FirstPageButton.BackColor = System.Drawing.Color.Transparent
      Me.FirstPageButton.BackgroundImage = CType(resources.GetObject(CallerInspector.GetString(-599072288)), System.Drawing.Image)
      Me.FirstPageButton.CausesValidation = False
      Me.FirstPageButton.Font = New System.Drawing.Font(CallerInspector.GetString(-599125223), 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.FirstPageButton.ForeColor = System.Drawing.Color.Black
      Me.FirstPageButton.Location = New System.Drawing.Point(294, 639)
      Me.FirstPageButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.FirstPageButton.Name = CallerInspector.GetString(-599072320)
      Me.FirstPageButton.Size = New System.Drawing.Size(140, 82)
      Me.FirstPageButton.TabIndex = 45
      Me.FirstPageButton.Text = CallerInspector.GetString(-599072336)
      Me.FirstPageButton.UseVisualStyleBackColor = False
      '
      'PageLabel
      '
      Me.PageLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.PageLabel.BackColor = System.Drawing.Color.Gainsboro
      Me.PageLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.PageLabel.Font = New System.Drawing.Font(CallerInspector.GetString(-599124830), 33.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.PageLabel.ForeColor = System.Drawing.Color.Firebrick
      Me.PageLabel.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
      Me.PageLabel.Location = New System.Drawing.Point(356, 9)
      Me.PageLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
      Me.PageLabel.Name = "Label16"
      Me.PageLabel.Size = New System.Drawing.Size(477, 54)
      Me.PageLabel.TabIndex = 44
      Me.PageLabel.Text = CallerInspector.GetString(-599106999)
      Me.PageLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      '
      'TotalLabel
      '
      Me.TotalLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.TotalLabel.BackColor = System.Drawing.Color.Gainsboro
      Me.TotalLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.TotalLabel.Font = New System.Drawing.Font(CallerInspector.GetString(-599124830), 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.TotalLabel.ForeColor = System.Drawing.Color.IndianRed
      Me.TotalLabel.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
      Me.TotalLabel.Location = New System.Drawing.Point(666, 94)
      Me.TotalLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
      Me.TotalLabel.Name = CallerInspector.GetString(-599072380)
      Me.TotalLabel.Size = New System.Drawing.Size(164, 25)
      Me.TotalLabel.TabIndex = 45
      Me.TotalLabel.Text = CallerInspector.GetString(-599107006)
      Me.TotalLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      '
      'AutoRefreshTimer
      '
      Me.AutoRefreshTimer.Interval = 200
      '
      'CashButton
      '
      Me.CashButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
      Me.CashButton.AutoSize = True
      Me.CashButton.BackColor = System.Drawing.Color.Transparent
      Me.CashButton.BackgroundImage = CType(resources.GetObject("Panel2.BackgroundImage"), System.Drawing.Image)
      Me.CashButton.CausesValidation = False
      Me.CashButton.Font = New System.Drawing.Font(CallerInspector.GetString(-599125223), 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.CashButton.ForeColor = System.Drawing.Color.Black
      Me.CashButton.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
      Me.CashButton.Location = New System.Drawing.Point(438, 638)
      Me.CashButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.CashButton.Name = "Panel2"
      Me.CashButton.Size = New System.Drawing.Size(147, 82)
      Me.CashButton.TabIndex = 46
      Me.CashButton.Text = "BY CASH"
      Me.CashButton.UseVisualStyleBackColor = False
      '
      'PrintButton
      '
      Me.PrintButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.PrintButton.BackColor = System.Drawing.Color.Transparent
      Me.PrintButton.BackgroundImage = CType(resources.GetObject("lblVatType.BackgroundImage"), System.Drawing.Image)
      Me.PrintButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
      Me.PrintButton.CausesValidation = False
      Me.PrintButton.Font = New System.Drawing.Font(CallerInspector.GetString(-599125223), 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.PrintButton.ForeColor = System.Drawing.Color.Black
      Me.PrintButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
      Me.PrintButton.Location = New System.Drawing.Point(557, 638)
      Me.PrintButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.PrintButton.Name = "lblVatType"
      Me.PrintButton.Size = New System.Drawing.Size(140, 82)
      Me.PrintButton.TabIndex = 42
      Me.PrintButton.Text = "VAT Type"
      Me.PrintButton.UseVisualStyleBackColor = False
      '
      'ToolbarPanel
      '
      Me.ToolbarPanel.BackColor = System.Drawing.Color.White
      Me.ToolbarPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
      Me.ToolbarPanel.Controls.Add(Me.ParameterLabel)
      Me.ToolbarPanel.Controls.Add(Me.StartDateLabel)
      Me.ToolbarPanel.Location = New System.Drawing.Point(101, 118)
      Me.ToolbarPanel.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.ToolbarPanel.Name = "Panel3"
      Me.ToolbarPanel.Size = New System.Drawing.Size(278, 29)
      Me.ToolbarPanel.TabIndex = 247
      '
      'ParameterLabel
      '
      Me.ParameterLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.ParameterLabel.AutoSize = True
      Me.ParameterLabel.BackColor = System.Drawing.Color.Transparent
      Me.ParameterLabel.Font = New System.Drawing.Font(CallerInspector.GetString(-599123934), 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ParameterLabel.Location = New System.Drawing.Point(91, 4)
      Me.ParameterLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
      Me.ParameterLabel.Name = "lblType"
      Me.ParameterLabel.Size = New System.Drawing.Size(14, 19)
      Me.ParameterLabel.TabIndex = 19
      Me.ParameterLabel.Text = "::"
      '
      'StartDateLabel
      '
      Me.StartDateLabel.AutoSize = True
      Me.StartDateLabel.BackColor = System.Drawing.Color.Transparent
      Me.StartDateLabel.Font = New System.Drawing.Font(CallerInspector.GetString(-599123934), 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.StartDateLabel.Location = New System.Drawing.Point(2, 4)
      Me.StartDateLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
      Me.StartDateLabel.Name = "Label1"
      Me.StartDateLabel.Size = New System.Drawing.Size(57, 19)
      Me.StartDateLabel.TabIndex = 18
      Me.StartDateLabel.Text = "TYPE "
      '
      'LogoPictureBox
      '
      Me.LogoPictureBox.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
      Me.LogoPictureBox.Location = New System.Drawing.Point(380, 5)
      Me.LogoPictureBox.Name = "btnExit"
      Me.LogoPictureBox.Size = New System.Drawing.Size(140, 140)
      Me.LogoPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
      Me.LogoPictureBox.TabIndex = 49
      Me.LogoPictureBox.TabStop = False
      '
      'EndDateLabel
      '
      Me.EndDateLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.EndDateLabel.AutoSize = True
      Me.EndDateLabel.BackColor = System.Drawing.Color.Gainsboro
      Me.EndDateLabel.Font = New System.Drawing.Font(CallerInspector.GetString(-599123934), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.EndDateLabel.ForeColor = System.Drawing.Color.Firebrick
      Me.EndDateLabel.Location = New System.Drawing.Point(524, 69)
      Me.EndDateLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
      Me.EndDateLabel.Name = "btnEndShift"
      Me.EndDateLabel.Size = New System.Drawing.Size(61, 23)
      Me.EndDateLabel.TabIndex = 253
      Me.EndDateLabel.Text = CallerInspector.GetString(-599072572)
      Me.EndDateLabel.Visible = False
      '
      'CardNameLabel
      '
      Me.CardNameLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.CardNameLabel.BackColor = System.Drawing.Color.Gainsboro
      Me.CardNameLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.CardNameLabel.Font = New System.Drawing.Font(CallerInspector.GetString(-599124830), 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.CardNameLabel.ForeColor = System.Drawing.Color.IndianRed
      Me.CardNameLabel.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
      Me.CardNameLabel.Location = New System.Drawing.Point(589, 68)
      Me.CardNameLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
      Me.CardNameLabel.Name = "lblCardName"
      Me.CardNameLabel.Size = New System.Drawing.Size(241, 25)
      Me.CardNameLabel.TabIndex = 254
      Me.CardNameLabel.Text = CallerInspector.GetString(-599107006)
      Me.CardNameLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      Me.CardNameLabel.Visible = False
      '
      'FilterPanel
      '
      Me.FilterPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                  Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.FilterPanel.BackColor = System.Drawing.Color.White
      Me.FilterPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
      Me.FilterPanel.Controls.Add(Me.FilterLabel)
      Me.FilterPanel.Controls.Add(Me.SummaryLabel)
      Me.FilterPanel.Font = New System.Drawing.Font(CallerInspector.GetString(-599123934), 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.FilterPanel.Location = New System.Drawing.Point(6, 151)
      Me.FilterPanel.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.FilterPanel.Name = "Panel5"
      Me.FilterPanel.Size = New System.Drawing.Size(521, 23)
      Me.FilterPanel.TabIndex = 260
      '
      'FilterLabel
      '
      Me.FilterLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                  Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.FilterLabel.AutoSize = True
      Me.FilterLabel.BackColor = System.Drawing.Color.Transparent
      Me.FilterLabel.Font = New System.Drawing.Font(CallerInspector.GetString(-599123934), 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.FilterLabel.Location = New System.Drawing.Point(99, 0)
      Me.FilterLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
      Me.FilterLabel.Name = "Label11"
      Me.FilterLabel.Size = New System.Drawing.Size(14, 19)
      Me.FilterLabel.TabIndex = 19
      Me.FilterLabel.Text = "::"
      Me.FilterLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
      Me.FilterLabel.UseMnemonic = False
      '
      'SummaryLabel
      '
      Me.SummaryLabel.AutoSize = True
      Me.SummaryLabel.BackColor = System.Drawing.Color.Transparent
      Me.SummaryLabel.Font = New System.Drawing.Font(CallerInspector.GetString(-599123934), 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.SummaryLabel.Location = New System.Drawing.Point(0, 0)
      Me.SummaryLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
      Me.SummaryLabel.Name = "Label3"
      Me.SummaryLabel.Size = New System.Drawing.Size(95, 19)
      Me.SummaryLabel.TabIndex = 18
      Me.SummaryLabel.Text = "VOID TYPE"
      Me.SummaryLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
      '
      'PrintSettingsDialog
      '
      Me.PrintSettingsDialog.UseEXDialog = True
      '
      'RefreshButton
      '
      Me.RefreshButton.BackColor = System.Drawing.Color.MintCream
      Me.RefreshButton.CausesValidation = False
      Me.RefreshButton.Font = New System.Drawing.Font(CallerInspector.GetString(-599125223), 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.RefreshButton.ForeColor = System.Drawing.Color.Black
      Me.RefreshButton.Location = New System.Drawing.Point(5, 3)
      Me.RefreshButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.RefreshButton.Name = "btnCardTypeOK"
      Me.RefreshButton.Size = New System.Drawing.Size(100, 100)
      Me.RefreshButton.TabIndex = 1
      Me.RefreshButton.Text = CallerInspector.GetString(-599125475)
      Me.RefreshButton.UseVisualStyleBackColor = False
      Me.RefreshButton.Visible = False
      '
      'DetailPanel
      '
      Me.DetailPanel.BackColor = System.Drawing.Color.Gainsboro
      Me.DetailPanel.Controls.Add(Me.ToolButton5)
      Me.DetailPanel.Controls.Add(Me.ToolButton3)
      Me.DetailPanel.Controls.Add(Me.ToolButton2)
      Me.DetailPanel.Controls.Add(Me.ToolButton4)
      Me.DetailPanel.Controls.Add(Me.ToolButton19)
      Me.DetailPanel.Controls.Add(Me.ToolButton6)
      Me.DetailPanel.Controls.Add(Me.ToolButton7)
      Me.DetailPanel.Controls.Add(Me.ToolButton8)
      Me.DetailPanel.Controls.Add(Me.ToolButton9)
      Me.DetailPanel.Controls.Add(Me.ToolButton10)
      Me.DetailPanel.Controls.Add(Me.ToolButton11)
      Me.DetailPanel.Controls.Add(Me.ToolButton12)
      Me.DetailPanel.Controls.Add(Me.ToolButton13)
      Me.DetailPanel.Controls.Add(Me.ToolButton14)
      Me.DetailPanel.Controls.Add(Me.ToolButton15)
      Me.DetailPanel.Controls.Add(Me.ToolButton16)
      Me.DetailPanel.Controls.Add(Me.ToolButton17)
      Me.DetailPanel.Controls.Add(Me.ToolButton18)
      Me.DetailPanel.Controls.Add(Me.ToolButton1)
      Me.DetailPanel.Controls.Add(Me.ZoomInButton)
      Me.DetailPanel.Controls.Add(Me.ZoomOutButton)
      Me.DetailPanel.Controls.Add(Me.FitWidthButton)
      Me.DetailPanel.Controls.Add(Me.FitPageButton)
      Me.DetailPanel.Controls.Add(Me.RefreshButton)
      Me.DetailPanel.Location = New System.Drawing.Point(6, 180)
      Me.DetailPanel.Name = "Panel8"
      Me.DetailPanel.Size = New System.Drawing.Size(634, 424)
      Me.DetailPanel.TabIndex = 262
      '
      'ToolButton5
      '
      Me.ToolButton5.BackColor = System.Drawing.Color.MintCream
      Me.ToolButton5.CausesValidation = False
      Me.ToolButton5.Font = New System.Drawing.Font(CallerInspector.GetString(-599125223), 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ToolButton5.ForeColor = System.Drawing.Color.Black
      Me.ToolButton5.Location = New System.Drawing.Point(109, 322)
      Me.ToolButton5.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.ToolButton5.Name = "btnCardType21"
      Me.ToolButton5.Size = New System.Drawing.Size(100, 100)
      Me.ToolButton5.TabIndex = 20
      Me.ToolButton5.Text = CallerInspector.GetString(-599068844)
      Me.ToolButton5.UseVisualStyleBackColor = False
      Me.ToolButton5.Visible = False
      '
      'ToolButton3
      '
      Me.ToolButton3.BackColor = System.Drawing.Color.MintCream
      Me.ToolButton3.CausesValidation = False
      Me.ToolButton3.Font = New System.Drawing.Font(CallerInspector.GetString(-599125223), 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ToolButton3.ForeColor = System.Drawing.Color.Black
      Me.ToolButton3.Location = New System.Drawing.Point(421, 322)
      Me.ToolButton3.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.ToolButton3.Name = "btnCardType20"
      Me.ToolButton3.Size = New System.Drawing.Size(100, 100)
      Me.ToolButton3.TabIndex = 23
      Me.ToolButton3.Text = CallerInspector.GetString(-599068865)
      Me.ToolButton3.UseVisualStyleBackColor = False
      Me.ToolButton3.Visible = False
      '
      'ToolButton2
      '
      Me.ToolButton2.BackColor = System.Drawing.Color.MintCream
      Me.ToolButton2.CausesValidation = False
      Me.ToolButton2.Font = New System.Drawing.Font(CallerInspector.GetString(-599125223), 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ToolButton2.ForeColor = System.Drawing.Color.Black
      Me.ToolButton2.Location = New System.Drawing.Point(525, 322)
      Me.ToolButton2.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.ToolButton2.Name = "btnCardType19"
      Me.ToolButton2.Size = New System.Drawing.Size(100, 100)
      Me.ToolButton2.TabIndex = 24
      Me.ToolButton2.Text = CallerInspector.GetString(-599068890)
      Me.ToolButton2.UseVisualStyleBackColor = False
      Me.ToolButton2.Visible = False
      '
      'ToolButton4
      '
      Me.ToolButton4.BackColor = System.Drawing.Color.MintCream
      Me.ToolButton4.CausesValidation = False
      Me.ToolButton4.Font = New System.Drawing.Font(CallerInspector.GetString(-599125223), 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ToolButton4.ForeColor = System.Drawing.Color.Black
      Me.ToolButton4.Location = New System.Drawing.Point(317, 322)
      Me.ToolButton4.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.ToolButton4.Name = "btnCardType18"
      Me.ToolButton4.Size = New System.Drawing.Size(100, 100)
      Me.ToolButton4.TabIndex = 22
      Me.ToolButton4.Text = CallerInspector.GetString(-599068927)
      Me.ToolButton4.UseVisualStyleBackColor = False
      Me.ToolButton4.Visible = False
      '
      'ToolButton19
      '
      Me.ToolButton19.BackColor = System.Drawing.Color.MintCream
      Me.ToolButton19.CausesValidation = False
      Me.ToolButton19.Font = New System.Drawing.Font(CallerInspector.GetString(-599125223), 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ToolButton19.ForeColor = System.Drawing.Color.Black
      Me.ToolButton19.Location = New System.Drawing.Point(213, 322)
      Me.ToolButton19.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.ToolButton19.Name = CallerInspector.GetString(-599068680)
      Me.ToolButton19.Size = New System.Drawing.Size(100, 100)
      Me.ToolButton19.TabIndex = 21
      Me.ToolButton19.Text = CallerInspector.GetString(-599068696)
      Me.ToolButton19.UseVisualStyleBackColor = False
      Me.ToolButton19.Visible = False
      '
      'ToolButton6
      '
      Me.ToolButton6.BackColor = System.Drawing.Color.MintCream
      Me.ToolButton6.CausesValidation = False
      Me.ToolButton6.Font = New System.Drawing.Font(CallerInspector.GetString(-599125223), 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ToolButton6.ForeColor = System.Drawing.Color.Black
      Me.ToolButton6.Location = New System.Drawing.Point(5, 322)
      Me.ToolButton6.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.ToolButton6.Name = CallerInspector.GetString(-599068701)
      Me.ToolButton6.Size = New System.Drawing.Size(100, 100)
      Me.ToolButton6.TabIndex = 19
      Me.ToolButton6.Text = CallerInspector.GetString(-599068717)
      Me.ToolButton6.UseVisualStyleBackColor = False
      Me.ToolButton6.Visible = False
      '
      'ToolButton7
      '
      Me.ToolButton7.BackColor = System.Drawing.Color.MintCream
      Me.ToolButton7.CausesValidation = False
      Me.ToolButton7.Font = New System.Drawing.Font(CallerInspector.GetString(-599125223), 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ToolButton7.ForeColor = System.Drawing.Color.Black
      Me.ToolButton7.Location = New System.Drawing.Point(525, 216)
      Me.ToolButton7.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.ToolButton7.Name = CallerInspector.GetString(-599068726)
      Me.ToolButton7.Size = New System.Drawing.Size(100, 100)
      Me.ToolButton7.TabIndex = 18
      Me.ToolButton7.Text = CallerInspector.GetString(-599068742)
      Me.ToolButton7.UseVisualStyleBackColor = False
      Me.ToolButton7.Visible = False
      '
      'ToolButton8
      '
      Me.ToolButton8.BackColor = System.Drawing.Color.MintCream
      Me.ToolButton8.CausesValidation = False
      Me.ToolButton8.Font = New System.Drawing.Font(CallerInspector.GetString(-599125223), 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ToolButton8.ForeColor = System.Drawing.Color.Black
      Me.ToolButton8.Location = New System.Drawing.Point(421, 216)
      Me.ToolButton8.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.ToolButton8.Name = CallerInspector.GetString(-599068747)
      Me.ToolButton8.Size = New System.Drawing.Size(100, 100)
      Me.ToolButton8.TabIndex = 17
      Me.ToolButton8.Text = CallerInspector.GetString(-599068763)
      Me.ToolButton8.UseVisualStyleBackColor = False
      Me.ToolButton8.Visible = False
      '
      'ToolButton9
      '
      Me.ToolButton9.BackColor = System.Drawing.Color.MintCream
      Me.ToolButton9.CausesValidation = False
      Me.ToolButton9.Font = New System.Drawing.Font(CallerInspector.GetString(-599125223), 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ToolButton9.ForeColor = System.Drawing.Color.Black
      Me.ToolButton9.Location = New System.Drawing.Point(317, 216)
      Me.ToolButton9.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.ToolButton9.Name = "btnCardType5"
      Me.ToolButton9.Size = New System.Drawing.Size(100, 100)
      Me.ToolButton9.TabIndex = 16
      Me.ToolButton9.Text = CallerInspector.GetString(-599068788)
      Me.ToolButton9.UseVisualStyleBackColor = False
      Me.ToolButton9.Visible = False
      '
      'ToolButton10
      '
      Me.ToolButton10.BackColor = System.Drawing.Color.MintCream
      Me.ToolButton10.CausesValidation = False
      Me.ToolButton10.Font = New System.Drawing.Font(CallerInspector.GetString(-599125223), 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ToolButton10.ForeColor = System.Drawing.Color.Black
      Me.ToolButton10.Location = New System.Drawing.Point(213, 216)
      Me.ToolButton10.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.ToolButton10.Name = "btnCardType4"
      Me.ToolButton10.Size = New System.Drawing.Size(100, 100)
      Me.ToolButton10.TabIndex = 15
      Me.ToolButton10.Text = CallerInspector.GetString(-599069065)
      Me.ToolButton10.UseVisualStyleBackColor = False
      Me.ToolButton10.Visible = False
      '
      'ToolButton11
      '
      Me.ToolButton11.BackColor = System.Drawing.Color.MintCream
      Me.ToolButton11.CausesValidation = False
      Me.ToolButton11.Font = New System.Drawing.Font(CallerInspector.GetString(-599125223), 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ToolButton11.ForeColor = System.Drawing.Color.Black
      Me.ToolButton11.Location = New System.Drawing.Point(109, 216)
      Me.ToolButton11.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.ToolButton11.Name = "btnCardType3"
      Me.ToolButton11.Size = New System.Drawing.Size(100, 100)
      Me.ToolButton11.TabIndex = 14
      Me.ToolButton11.Text = CallerInspector.GetString(-599069090)
      Me.ToolButton11.UseVisualStyleBackColor = False
      Me.ToolButton11.Visible = False
      '
      'ToolButton12
      '
      Me.ToolButton12.BackColor = System.Drawing.Color.MintCream
      Me.ToolButton12.CausesValidation = False
      Me.ToolButton12.Font = New System.Drawing.Font(CallerInspector.GetString(-599125223), 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ToolButton12.ForeColor = System.Drawing.Color.Black
      Me.ToolButton12.Location = New System.Drawing.Point(5, 216)
      Me.ToolButton12.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.ToolButton12.Name = "btnCardType17"
      Me.ToolButton12.Size = New System.Drawing.Size(100, 100)
      Me.ToolButton12.TabIndex = 13
      Me.ToolButton12.Text = CallerInspector.GetString(-599069127)
      Me.ToolButton12.UseVisualStyleBackColor = False
      Me.ToolButton12.Visible = False
      '
      'ToolButton13
      '
      Me.ToolButton13.BackColor = System.Drawing.Color.MintCream
      Me.ToolButton13.CausesValidation = False
      Me.ToolButton13.Font = New System.Drawing.Font(CallerInspector.GetString(-599125223), 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ToolButton13.ForeColor = System.Drawing.Color.Black
      Me.ToolButton13.Location = New System.Drawing.Point(525, 109)
      Me.ToolButton13.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.ToolButton13.Name = "btnCardType16"
      Me.ToolButton13.Size = New System.Drawing.Size(100, 100)
      Me.ToolButton13.TabIndex = 12
      Me.ToolButton13.Text = CallerInspector.GetString(-599069152)
      Me.ToolButton13.UseVisualStyleBackColor = False
      Me.ToolButton13.Visible = False
      '
      'ToolButton14
      '
      Me.ToolButton14.BackColor = System.Drawing.Color.MintCream
      Me.ToolButton14.CausesValidation = False
      Me.ToolButton14.Font = New System.Drawing.Font(CallerInspector.GetString(-599125223), 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ToolButton14.ForeColor = System.Drawing.Color.Black
      Me.ToolButton14.Location = New System.Drawing.Point(421, 109)
      Me.ToolButton14.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.ToolButton14.Name = "btnCardType15"
      Me.ToolButton14.Size = New System.Drawing.Size(100, 100)
      Me.ToolButton14.TabIndex = 11
      Me.ToolButton14.Text = CallerInspector.GetString(-599069173)
      Me.ToolButton14.UseVisualStyleBackColor = False
      Me.ToolButton14.Visible = False
      '
      'ToolButton15
      '
      Me.ToolButton15.BackColor = System.Drawing.Color.MintCream
      Me.ToolButton15.CausesValidation = False
      Me.ToolButton15.Font = New System.Drawing.Font(CallerInspector.GetString(-599125223), 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ToolButton15.ForeColor = System.Drawing.Color.Black
      Me.ToolButton15.Location = New System.Drawing.Point(317, 109)
      Me.ToolButton15.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.ToolButton15.Name = "btnCardType14"
      Me.ToolButton15.Size = New System.Drawing.Size(100, 100)
      Me.ToolButton15.TabIndex = 10
      Me.ToolButton15.Text = CallerInspector.GetString(-599068942)
      Me.ToolButton15.UseVisualStyleBackColor = False
      Me.ToolButton15.Visible = False
      '
      'ToolButton16
      '
      Me.ToolButton16.BackColor = System.Drawing.Color.MintCream
      Me.ToolButton16.CausesValidation = False
      Me.ToolButton16.Font = New System.Drawing.Font(CallerInspector.GetString(-599125223), 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ToolButton16.ForeColor = System.Drawing.Color.Black
      Me.ToolButton16.Location = New System.Drawing.Point(213, 109)
      Me.ToolButton16.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.ToolButton16.Name = "btnCardType13"
      Me.ToolButton16.Size = New System.Drawing.Size(100, 100)
      Me.ToolButton16.TabIndex = 9
      Me.ToolButton16.Text = CallerInspector.GetString(-599125067)
      Me.ToolButton16.UseVisualStyleBackColor = False
      Me.ToolButton16.Visible = False
      '
      'ToolButton17
      '
      Me.ToolButton17.BackColor = System.Drawing.Color.MintCream
      Me.ToolButton17.CausesValidation = False
      Me.ToolButton17.Font = New System.Drawing.Font(CallerInspector.GetString(-599125223), 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ToolButton17.ForeColor = System.Drawing.Color.Black
      Me.ToolButton17.Location = New System.Drawing.Point(109, 109)
      Me.ToolButton17.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.ToolButton17.Name = "btnCardType12"
      Me.ToolButton17.Size = New System.Drawing.Size(100, 100)
      Me.ToolButton17.TabIndex = 8
      Me.ToolButton17.Text = CallerInspector.GetString(-599125082)
      Me.ToolButton17.UseVisualStyleBackColor = False
      Me.ToolButton17.Visible = False
      '
      'ToolButton18
      '
      Me.ToolButton18.BackColor = System.Drawing.Color.MintCream
      Me.ToolButton18.CausesValidation = False
      Me.ToolButton18.Font = New System.Drawing.Font(CallerInspector.GetString(-599125223), 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ToolButton18.ForeColor = System.Drawing.Color.Black
      Me.ToolButton18.Location = New System.Drawing.Point(5, 109)
      Me.ToolButton18.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.ToolButton18.Name = "btnCardType11"
      Me.ToolButton18.Size = New System.Drawing.Size(100, 100)
      Me.ToolButton18.TabIndex = 7
      Me.ToolButton18.Text = CallerInspector.GetString(-599125109)
      Me.ToolButton18.UseVisualStyleBackColor = False
      Me.ToolButton18.Visible = False
      '
      'ToolButton1
      '
      Me.ToolButton1.BackColor = System.Drawing.Color.MintCream
      Me.ToolButton1.CausesValidation = False
      Me.ToolButton1.Font = New System.Drawing.Font(CallerInspector.GetString(-599125223), 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ToolButton1.ForeColor = System.Drawing.Color.Black
      Me.ToolButton1.Location = New System.Drawing.Point(525, 3)
      Me.ToolButton1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.ToolButton1.Name = "btnCardType10"
      Me.ToolButton1.Size = New System.Drawing.Size(100, 100)
      Me.ToolButton1.TabIndex = 6
      Me.ToolButton1.Text = CallerInspector.GetString(-599125380)
      Me.ToolButton1.UseVisualStyleBackColor = False
      Me.ToolButton1.Visible = False
      '
      'ZoomInButton
      '
      Me.ZoomInButton.BackColor = System.Drawing.Color.MintCream
      Me.ZoomInButton.CausesValidation = False
      Me.ZoomInButton.Font = New System.Drawing.Font(CallerInspector.GetString(-599125223), 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ZoomInButton.ForeColor = System.Drawing.Color.Black
      Me.ZoomInButton.Location = New System.Drawing.Point(421, 3)
      Me.ZoomInButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.ZoomInButton.Name = CallerInspector.GetString(-599069015)
      Me.ZoomInButton.Size = New System.Drawing.Size(100, 100)
      Me.ZoomInButton.TabIndex = 5
      Me.ZoomInButton.Text = CallerInspector.GetString(-599125407)
      Me.ZoomInButton.UseVisualStyleBackColor = False
      Me.ZoomInButton.Visible = False
      '
      'ZoomOutButton
      '
      Me.ZoomOutButton.BackColor = System.Drawing.Color.MintCream
      Me.ZoomOutButton.CausesValidation = False
      Me.ZoomOutButton.Font = New System.Drawing.Font(CallerInspector.GetString(-599125223), 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ZoomOutButton.ForeColor = System.Drawing.Color.Black
      Me.ZoomOutButton.Location = New System.Drawing.Point(317, 3)
      Me.ZoomOutButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.ZoomOutButton.Name = CallerInspector.GetString(-599069018)
      Me.ZoomOutButton.Size = New System.Drawing.Size(100, 100)
      Me.ZoomOutButton.TabIndex = 4
      Me.ZoomOutButton.Text = CallerInspector.GetString(-599125422)
      Me.ZoomOutButton.UseVisualStyleBackColor = False
      Me.ZoomOutButton.Visible = False
      '
      'FitWidthButton
      '
      Me.FitWidthButton.BackColor = System.Drawing.Color.MintCream
      Me.FitWidthButton.CausesValidation = False
      Me.FitWidthButton.Font = New System.Drawing.Font(CallerInspector.GetString(-599125223), 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.FitWidthButton.ForeColor = System.Drawing.Color.Black
      Me.FitWidthButton.Location = New System.Drawing.Point(213, 3)
      Me.FitWidthButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.FitWidthButton.Name = CallerInspector.GetString(-599069033)
      Me.FitWidthButton.Size = New System.Drawing.Size(100, 100)
      Me.FitWidthButton.TabIndex = 3
      Me.FitWidthButton.Text = CallerInspector.GetString(-599125433)
      Me.FitWidthButton.UseVisualStyleBackColor = False
      Me.FitWidthButton.Visible = False
      '
      'FitPageButton
      '
      Me.FitPageButton.BackColor = System.Drawing.Color.MintCream
      Me.FitPageButton.CausesValidation = False
      Me.FitPageButton.Font = New System.Drawing.Font(CallerInspector.GetString(-599125223), 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.FitPageButton.ForeColor = System.Drawing.Color.Black
      Me.FitPageButton.Location = New System.Drawing.Point(109, 3)
      Me.FitPageButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.FitPageButton.Name = CallerInspector.GetString(-599069052)
      Me.FitPageButton.Size = New System.Drawing.Size(100, 100)
      Me.FitPageButton.TabIndex = 2
      Me.FitPageButton.Text = CallerInspector.GetString(-599125464)
      Me.FitPageButton.UseVisualStyleBackColor = False
      Me.FitPageButton.Visible = False
      '
      'SearchButton
      '
      Me.SearchButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.SearchButton.AutoSize = True
      Me.SearchButton.BackColor = System.Drawing.Color.Transparent
      Me.SearchButton.BackgroundImage = CType(resources.GetObject("btnOneDollarGrn.BackgroundImage"), System.Drawing.Image)
      Me.SearchButton.CausesValidation = False
      Me.SearchButton.Font = New System.Drawing.Font(CallerInspector.GetString(-599124830), 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.SearchButton.ForeColor = System.Drawing.Color.Black
      Me.SearchButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
      Me.SearchButton.Location = New System.Drawing.Point(452, 513)
      Me.SearchButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.SearchButton.Name = "btnOneDollarGrn"
      Me.SearchButton.Size = New System.Drawing.Size(90, 58)
      Me.SearchButton.TabIndex = 25
      Me.SearchButton.Text = "1"
      Me.SearchButton.UseVisualStyleBackColor = False
      '
      'FilterButton
      '
      Me.FilterButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.FilterButton.AutoSize = True
      Me.FilterButton.BackColor = System.Drawing.Color.Transparent
      Me.FilterButton.BackgroundImage = CType(resources.GetObject("btnFiveDollarGrn.BackgroundImage"), System.Drawing.Image)
      Me.FilterButton.CausesValidation = False
      Me.FilterButton.Font = New System.Drawing.Font(CallerInspector.GetString(-599124830), 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.FilterButton.ForeColor = System.Drawing.Color.Black
      Me.FilterButton.Location = New System.Drawing.Point(548, 513)
      Me.FilterButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.FilterButton.Name = "btnFiveDollarGrn"
      Me.FilterButton.Size = New System.Drawing.Size(90, 58)
      Me.FilterButton.TabIndex = 26
      Me.FilterButton.Text = "5"
      Me.FilterButton.UseVisualStyleBackColor = False
      '
      'BackspaceButton
      '
      Me.BackspaceButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.BackspaceButton.BackColor = System.Drawing.Color.LightSteelBlue
      Me.BackspaceButton.CausesValidation = False
      Me.BackspaceButton.Font = New System.Drawing.Font(CallerInspector.GetString(-599124830), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.BackspaceButton.ForeColor = System.Drawing.Color.Black
      Me.BackspaceButton.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
      Me.BackspaceButton.Location = New System.Drawing.Point(548, 575)
      Me.BackspaceButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.BackspaceButton.Name = "btnClear"
      Me.BackspaceButton.Size = New System.Drawing.Size(90, 58)
      Me.BackspaceButton.TabIndex = 269
      Me.BackspaceButton.Text = "Backspace"
      Me.BackspaceButton.UseVisualStyleBackColor = False
      '
      'ToolButton20
      '
      Me.ToolButton20.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
      Me.ToolButton20.BackColor = System.Drawing.Color.PaleTurquoise
      Me.ToolButton20.CausesValidation = False
      Me.ToolButton20.FlatStyle = System.Windows.Forms.FlatStyle.Flat
      Me.ToolButton20.Font = New System.Drawing.Font(CallerInspector.GetString(-599125223), 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ToolButton20.ForeColor = System.Drawing.Color.Black
      Me.ToolButton20.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
      Me.ToolButton20.Location = New System.Drawing.Point(6, 562)
      Me.ToolButton20.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.ToolButton20.Name = "btnPoint0"
      Me.ToolButton20.Size = New System.Drawing.Size(115, 70)
      Me.ToolButton20.TabIndex = 48
      Me.ToolButton20.Text = "0"
      Me.ToolButton20.UseVisualStyleBackColor = False
      '
      'ToolButton21
      '
      Me.ToolButton21.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
      Me.ToolButton21.BackColor = System.Drawing.Color.Orchid
      Me.ToolButton21.CausesValidation = False
      Me.ToolButton21.FlatStyle = System.Windows.Forms.FlatStyle.Flat
      Me.ToolButton21.Font = New System.Drawing.Font(CallerInspector.GetString(-599125223), 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ToolButton21.ForeColor = System.Drawing.Color.Black
      Me.ToolButton21.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
      Me.ToolButton21.Location = New System.Drawing.Point(125, 562)
      Me.ToolButton21.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.ToolButton21.Name = "btnPoint4"
      Me.ToolButton21.Size = New System.Drawing.Size(115, 70)
      Me.ToolButton21.TabIndex = 264
      Me.ToolButton21.Text = "4"
      Me.ToolButton21.UseVisualStyleBackColor = False
      '
      'ToolButton22
      '
      Me.ToolButton22.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
      Me.ToolButton22.BackColor = System.Drawing.Color.OrangeRed
      Me.ToolButton22.CausesValidation = False
      Me.ToolButton22.FlatStyle = System.Windows.Forms.FlatStyle.Flat
      Me.ToolButton22.Font = New System.Drawing.Font(CallerInspector.GetString(-599125223), 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ToolButton22.ForeColor = System.Drawing.Color.Black
      Me.ToolButton22.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
      Me.ToolButton22.Location = New System.Drawing.Point(244, 562)
      Me.ToolButton22.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.ToolButton22.Name = "btnPoint13"
      Me.ToolButton22.Size = New System.Drawing.Size(115, 70)
      Me.ToolButton22.TabIndex = 265
      Me.ToolButton22.Text = "Clear"
      Me.ToolButton22.UseVisualStyleBackColor = False
      '
      'ToolButton23
      '
      Me.ToolButton23.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.ToolButton23.AutoSize = True
      Me.ToolButton23.BackColor = System.Drawing.Color.PaleVioletRed
      Me.ToolButton23.CausesValidation = False
      Me.ToolButton23.Font = New System.Drawing.Font(CallerInspector.GetString(-599124830), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ToolButton23.ForeColor = System.Drawing.Color.Black
      Me.ToolButton23.Location = New System.Drawing.Point(639, 575)
      Me.ToolButton23.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.ToolButton23.Name = "btnPoint12"
      Me.ToolButton23.Size = New System.Drawing.Size(101, 58)
      Me.ToolButton23.TabIndex = 266
      Me.ToolButton23.Text = "  PLUS"
      Me.ToolButton23.UseVisualStyleBackColor = False
      '
      'ToolButton24
      '
      Me.ToolButton24.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.ToolButton24.AutoSize = True
      Me.ToolButton24.BackColor = System.Drawing.Color.Wheat
      Me.ToolButton24.CausesValidation = False
      Me.ToolButton24.Font = New System.Drawing.Font(CallerInspector.GetString(-599125223), 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ToolButton24.ForeColor = System.Drawing.Color.Black
      Me.ToolButton24.Location = New System.Drawing.Point(286, 640)
      Me.ToolButton24.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.ToolButton24.Name = "btnCardTypeOther"
      Me.ToolButton24.Size = New System.Drawing.Size(269, 81)
      Me.ToolButton24.TabIndex = 267
      Me.ToolButton24.Text = "Other Cards"
      Me.ToolButton24.UseVisualStyleBackColor = False
      Me.ToolButton24.Visible = False
      '
      'ToolButton25
      '
      Me.ToolButton25.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.ToolButton25.BackColor = System.Drawing.Color.LightSteelBlue
      Me.ToolButton25.CausesValidation = False
      Me.ToolButton25.Font = New System.Drawing.Font(CallerInspector.GetString(-599124830), 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ToolButton25.ForeColor = System.Drawing.Color.Black
      Me.ToolButton25.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
      Me.ToolButton25.Location = New System.Drawing.Point(455, 575)
      Me.ToolButton25.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.ToolButton25.Name = "btnPointPlus"
      Me.ToolButton25.Size = New System.Drawing.Size(90, 58)
      Me.ToolButton25.TabIndex = 269
      Me.ToolButton25.Text = "AMT+"
      Me.ToolButton25.UseVisualStyleBackColor = False
      '
      'ContentPanel
      '
      Me.ContentPanel.BackColor = System.Drawing.Color.White
      Me.ContentPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
      Me.ContentPanel.Controls.Add(Me.ContentTitleLabel)
      Me.ContentPanel.Location = New System.Drawing.Point(209, 81)
      Me.ContentPanel.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.ContentPanel.Name = "Panel7"
      Me.ContentPanel.Size = New System.Drawing.Size(170, 32)
      Me.ContentPanel.TabIndex = 270
      '
      'ContentTitleLabel
      '
      Me.ContentTitleLabel.AutoSize = True
      Me.ContentTitleLabel.BackColor = System.Drawing.Color.Transparent
      Me.ContentTitleLabel.Font = New System.Drawing.Font(CallerInspector.GetString(-599123934), 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ContentTitleLabel.Location = New System.Drawing.Point(4, 6)
      Me.ContentTitleLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
      Me.ContentTitleLabel.Name = "lblCardType"
      Me.ContentTitleLabel.Size = New System.Drawing.Size(64, 14)
      Me.ContentTitleLabel.TabIndex = 17
      Me.ContentTitleLabel.Text = "Card Type"
      '
      'BannerPictureBox
      '
      Me.BannerPictureBox.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
      Me.BannerPictureBox.Location = New System.Drawing.Point(526, 5)
      Me.BannerPictureBox.Name = "btnLogo"
      Me.BannerPictureBox.Size = New System.Drawing.Size(140, 140)
      Me.BannerPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
      Me.BannerPictureBox.TabIndex = 271
      Me.BannerPictureBox.TabStop = False
      '
      'StatusLabel
      '
      Me.StatusLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.StatusLabel.AutoSize = True
      Me.StatusLabel.BackColor = System.Drawing.Color.Gainsboro
      Me.StatusLabel.Font = New System.Drawing.Font(CallerInspector.GetString(-599123934), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.StatusLabel.ForeColor = System.Drawing.Color.Firebrick
      Me.StatusLabel.Location = New System.Drawing.Point(546, 151)
      Me.StatusLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
      Me.StatusLabel.Name = "btnEndShift2"
      Me.StatusLabel.Size = New System.Drawing.Size(120, 23)
      Me.StatusLabel.TabIndex = 273
      Me.StatusLabel.Text = CallerInspector.GetString(-599069559)
      Me.StatusLabel.Visible = False
      '
      'StatusCountLabel
      '
      Me.StatusCountLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.StatusCountLabel.BackColor = System.Drawing.Color.Gainsboro
      Me.StatusCountLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.StatusCountLabel.Font = New System.Drawing.Font(CallerInspector.GetString(-599124830), 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.StatusCountLabel.ForeColor = System.Drawing.Color.IndianRed
      Me.StatusCountLabel.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
      Me.StatusCountLabel.Location = New System.Drawing.Point(671, 148)
      Me.StatusCountLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
      Me.StatusCountLabel.Name = "lblOtherChargeName"
      Me.StatusCountLabel.Size = New System.Drawing.Size(162, 25)
      Me.StatusCountLabel.TabIndex = 272
      Me.StatusCountLabel.Text = CallerInspector.GetString(-599106999)
      Me.StatusCountLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      Me.StatusCountLabel.Visible = False
      '
      'ToolButton26
      '
      Me.ToolButton26.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.ToolButton26.AutoSize = True
      Me.ToolButton26.BackColor = System.Drawing.Color.Gainsboro
      Me.ToolButton26.CausesValidation = False
      Me.ToolButton26.FlatAppearance.BorderSize = 0
      Me.ToolButton26.FlatStyle = System.Windows.Forms.FlatStyle.Flat
      Me.ToolButton26.Font = New System.Drawing.Font(CallerInspector.GetString(-599123934), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ToolButton26.ForeColor = System.Drawing.Color.Firebrick
      Me.ToolButton26.Location = New System.Drawing.Point(605, 161)
      Me.ToolButton26.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.ToolButton26.Name = "btnTotalAmount"
      Me.ToolButton26.Size = New System.Drawing.Size(10, 10)
      Me.ToolButton26.TabIndex = 274
      Me.ToolButton26.TextAlign = System.Drawing.ContentAlignment.TopLeft
      Me.ToolButton26.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
      Me.ToolButton26.UseVisualStyleBackColor = False
      Me.ToolButton26.Visible = False
      '
      'ResetButton
      '
      Me.ResetButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.ResetButton.BackColor = System.Drawing.Color.Khaki
      Me.ResetButton.CausesValidation = False
      Me.ResetButton.Font = New System.Drawing.Font(CallerInspector.GetString(-599124830), 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ResetButton.ForeColor = System.Drawing.Color.Black
      Me.ResetButton.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
      Me.ResetButton.Location = New System.Drawing.Point(741, 513)
      Me.ResetButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.ResetButton.Name = "btnTip"
      Me.ResetButton.Size = New System.Drawing.Size(100, 58)
      Me.ResetButton.TabIndex = 270
      Me.ResetButton.Text = "TIP "
      Me.ResetButton.UseVisualStyleBackColor = False
      '
      'ToolButton27
      '
      Me.ToolButton27.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.ToolButton27.BackColor = System.Drawing.Color.LightSteelBlue
      Me.ToolButton27.CausesValidation = False
      Me.ToolButton27.Font = New System.Drawing.Font(CallerInspector.GetString(-599124830), 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ToolButton27.ForeColor = System.Drawing.Color.Black
      Me.ToolButton27.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
      Me.ToolButton27.Location = New System.Drawing.Point(362, 574)
      Me.ToolButton27.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.ToolButton27.Name = "btnCardTypeType7"
      Me.ToolButton27.Size = New System.Drawing.Size(90, 58)
      Me.ToolButton27.TabIndex = 270
      Me.ToolButton27.Text = "CARD"
      Me.ToolButton27.UseVisualStyleBackColor = False
      Me.ToolButton27.Visible = False
      '
      'ManualRefreshButton
      '
      Me.ManualRefreshButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.ManualRefreshButton.BackColor = System.Drawing.Color.LightSteelBlue
      Me.ManualRefreshButton.CausesValidation = False
      Me.ManualRefreshButton.Font = New System.Drawing.Font(CallerInspector.GetString(-599124830), 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ManualRefreshButton.ForeColor = System.Drawing.Color.Black
      Me.ManualRefreshButton.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
      Me.ManualRefreshButton.Location = New System.Drawing.Point(362, 574)
      Me.ManualRefreshButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.ManualRefreshButton.Name = "btnCardType_Q"
      Me.ManualRefreshButton.Size = New System.Drawing.Size(90, 58)
      Me.ManualRefreshButton.TabIndex = 275
      Me.ManualRefreshButton.Text = "Manual"
      Me.ManualRefreshButton.UseVisualStyleBackColor = False
      Me.ManualRefreshButton.Visible = False
      '
      'CloseButton
      '
      Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.CloseButton.AutoSize = True
      Me.CloseButton.BackColor = System.Drawing.Color.Khaki
      Me.CloseButton.CausesValidation = False
      Me.CloseButton.Enabled = False
      Me.CloseButton.Font = New System.Drawing.Font(CallerInspector.GetString(-599071230), 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.CloseButton.ForeColor = System.Drawing.Color.Black
      Me.CloseButton.Location = New System.Drawing.Point(721, 123)
      Me.CloseButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.CloseButton.Name = "lblMsgShow"
      Me.CloseButton.Size = New System.Drawing.Size(120, 24)
      Me.CloseButton.TabIndex = 276
      Me.CloseButton.Text = "Disp Msg"
      Me.CloseButton.UseVisualStyleBackColor = False
      Me.CloseButton.Visible = False
      '
      'HelpInfoButton
      '
      Me.HelpInfoButton.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom, System.Windows.Forms.AnchorStyles)
      Me.HelpInfoButton.AutoSize = True
      Me.HelpInfoButton.BackColor = System.Drawing.Color.Transparent
      Me.HelpInfoButton.BackgroundImage = CType(resources.GetObject("btnPointPhp.BackgroundImage"), System.Drawing.Image)
      Me.HelpInfoButton.CausesValidation = False
      Me.HelpInfoButton.Enabled = False
      Me.HelpInfoButton.Font = New System.Drawing.Font(CallerInspector.GetString(-599124830), 6.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.HelpInfoButton.ForeColor = System.Drawing.Color.Black
      Me.HelpInfoButton.Location = New System.Drawing.Point(742, 536)
      Me.HelpInfoButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.HelpInfoButton.Name = "btnPointPhp"
      Me.HelpInfoButton.Size = New System.Drawing.Size(99, 19)
      Me.HelpInfoButton.TabIndex = 277
      Me.HelpInfoButton.Text = "points = ?."
      Me.HelpInfoButton.UseVisualStyleBackColor = False
      Me.HelpInfoButton.Visible = False
      '
      'SalesForm2
      '
      Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.BackColor = System.Drawing.Color.Gainsboro
      Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
      Me.ClientSize = New System.Drawing.Size(844, 724)
      Me.ControlBox = False
      Me.Controls.Add(Me.SearchButton)
      Me.Controls.Add(Me.ResultsGrid)
      Me.Controls.Add(Me.FilterButton)
      Me.Controls.Add(Me.CloseButton)
      Me.Controls.Add(Me.ManualRefreshButton)
      Me.Controls.Add(Me.ToolButton27)
      Me.Controls.Add(Me.BackspaceButton)
      Me.Controls.Add(Me.ToolButton25)
      Me.Controls.Add(Me.StatusLabel)
      Me.Controls.Add(Me.ToolButton26)
      Me.Controls.Add(Me.ResetButton)
      Me.Controls.Add(Me.StatusCountLabel)
      Me.Controls.Add(Me.BannerPictureBox)
      Me.Controls.Add(Me.ContentPanel)
      Me.Controls.Add(Me.ToolButton23)
      Me.Controls.Add(Me.ToolButton22)
      Me.Controls.Add(Me.ToolButton21)
      Me.Controls.Add(Me.ToolButton20)
      Me.Controls.Add(Me.FilterPanel)
      Me.Controls.Add(Me.CardNameLabel)
      Me.Controls.Add(Me.EndDateLabel)
      Me.Controls.Add(Me.ToolbarPanel)
      Me.Controls.Add(Me.PrintButton)
      Me.Controls.Add(Me.LogoPictureBox)
      Me.Controls.Add(Me.TotalLabel)
      Me.Controls.Add(Me.PageLabel)
      Me.Controls.Add(Me.PreviousButton)
      Me.Controls.Add(Me.NextButton)
      Me.Controls.Add(Me.DateLabel)
      Me.Controls.Add(Me.ExecuteButton)
      Me.Controls.Add(Me.SaveButton)
      Me.Controls.Add(Me.HeadingLabel)
      Me.Controls.Add(Me.FooterPanel)
      Me.Controls.Add(Me.HeaderPanel)
      Me.Controls.Add(Me.ExportButton)
      Me.Controls.Add(Me.DetailPanel)
      Me.Controls.Add(Me.CashButton)
      Me.Controls.Add(Me.FirstPageButton)
      Me.Controls.Add(Me.ToolButton24)
      Me.Controls.Add(Me.HelpInfoButton)
      Me.DoubleBuffered = True
      Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
      Me.KeyPreview = True
      MyBase.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.MaximizeBox = False
      Me.MinimizeBox = False
      Me.Name = CallerInspector.GetString(-599070123)
      Me.TopMost = True
      Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
      CType(Me.ResultsGrid, System.ComponentModel.ISupportInitialize).EndInit()
      Me.HeaderPanel.ResumeLayout(False)
      Me.HeaderPanel.PerformLayout()
      Me.FooterPanel.ResumeLayout(False)
      Me.FooterPanel.PerformLayout()
      Me.ToolbarPanel.ResumeLayout(False)
      Me.ToolbarPanel.PerformLayout()
      CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
      Me.FilterPanel.ResumeLayout(False)
      Me.FilterPanel.PerformLayout()
      Me.DetailPanel.ResumeLayout(False)
      Me.ContentPanel.ResumeLayout(False)
      Me.ContentPanel.PerformLayout()
      CType(Me.BannerPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
      Me.ResumeLayout(False)
      Me.PerformLayout()

  End Sub

  Friend WithEvents GridColumn01, GridColumn02, GridColumn03, GridColumn04, GridColumn05, GridColumn06, GridColumn07, GridColumn08, GridColumn09, GridColumn10, GridColumn11, GridColumn12, GridColumn13, GridColumn14, GridColumn15, GridColumn16, GridColumn17, GridColumn18, GridColumn19, GridColumn20, GridColumn21, GridColumn22, GridColumn23, GridColumn24, GridColumn25, GridColumn26, GridColumn27, GridColumn28, GridColumn29, GridColumn30, GridColumn31, GridColumn32, GridColumn33, GridColumn34, GridColumn35, GridColumn36, GridColumn37, GridColumn38, GridColumn39, GridColumn40, GridColumn41, GridColumn42, GridColumn43, GridColumn44, GridColumn45, GridColumn46, GridColumn47, GridColumn48, GridColumn49, GridColumn50, GridColumn51, GridColumn52, GridColumn53, GridColumn54, GridColumn55, GridColumn56, GridColumn57 As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents HeadingLabel, CardNameLabel, ContentTitleLabel, StatusCountLabel As System.Windows.Forms.Label
  Friend WithEvents CashButton, SearchButton, FilterButton, BackspaceButton, ToolButton25, ToolButton26, ToolButton27, ManualRefreshButton, HelpInfoButton As System.Windows.Forms.Button
  Friend WithEvents RefreshTimer As System.Windows.Forms.Timer
  Friend WithEvents ContentPanel As System.Windows.Forms.Panel
  Friend WithEvents BannerPictureBox As System.Windows.Forms.PictureBox
  ' Named by the code but not made by InitializeComponent: free-standing controls, never shown, so the code runs.
  Friend PayButton, GetHelpButton, GetSearchButton, CancelSaleButton, TillModeButton, TotalsButton As New System.Windows.Forms.Button
  Friend PrintClientCopy As New System.Windows.Forms.Button With {.Visible = False}
  Friend TotalAmountLbl, ChangeLabel, GetTitleLabel, AmountPaidLabel, PaidLabel, DriverVatableTb, TotalCaptionLabel, PendingTitleLabel As New System.Windows.Forms.Label
  Friend PendingPanel As New System.Windows.Forms.Panel
End Class
