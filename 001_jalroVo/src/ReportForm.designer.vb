Partial Public NotInheritable Class ReportForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ActionButton1 = New System.Windows.Forms.Button()
        Me.ActionButton2 = New System.Windows.Forms.Button()
        Me.ActionButton3 = New System.Windows.Forms.Button()
        Me.InputBox4 = New System.Windows.Forms.TextBox()
        Me.InputBox5 = New System.Windows.Forms.TextBox()
        Me.ActionButton6 = New System.Windows.Forms.Button()
        Me.InputBox7 = New System.Windows.Forms.TextBox()
        Me.ActionButton8 = New System.Windows.Forms.Button()
        Me.InputBox9 = New System.Windows.Forms.TextBox()
        Me.ActionButton10 = New System.Windows.Forms.Button()
        Me.ActionButton11 = New System.Windows.Forms.Button()
        Me.InputBox12 = New System.Windows.Forms.TextBox()
        Me.InfoLabel13 = New System.Windows.Forms.Label()
        Me.ActionButton14 = New System.Windows.Forms.Button()
        Me.InputBox15 = New System.Windows.Forms.TextBox()
        Me.ActionButton16 = New System.Windows.Forms.Button()
        Me.InputBox17 = New System.Windows.Forms.TextBox()
        Me.InputBox18 = New System.Windows.Forms.TextBox()
        Me.InfoLabel19 = New System.Windows.Forms.Label()
        Me.InfoLabel20 = New System.Windows.Forms.Label()
        Me.InfoLabel21 = New System.Windows.Forms.Label()
        Me.InputBox22 = New System.Windows.Forms.TextBox()
        Me.InputBox23 = New System.Windows.Forms.TextBox()
        Me.InputBox24 = New System.Windows.Forms.TextBox()
        Me.InputBox25 = New System.Windows.Forms.TextBox()
        Me.InputBox26 = New System.Windows.Forms.TextBox()
        Me.InputBox27 = New System.Windows.Forms.TextBox()
        Me.InputBox28 = New System.Windows.Forms.TextBox()
        Me.InputBox29 = New System.Windows.Forms.TextBox()
        Me.InputBox30 = New System.Windows.Forms.TextBox()
        Me.InputBox31 = New System.Windows.Forms.TextBox()
        Me.InputBox32 = New System.Windows.Forms.TextBox()
        Me.InputBox33 = New System.Windows.Forms.TextBox()
        Me.InputBox34 = New System.Windows.Forms.TextBox()
        Me.InputBox35 = New System.Windows.Forms.TextBox()
        Me.InputBox36 = New System.Windows.Forms.TextBox()
        Me.InputBox37 = New System.Windows.Forms.TextBox()
        Me.InfoLabel38 = New System.Windows.Forms.Label()
        Me.InfoLabel39 = New System.Windows.Forms.Label()
        Me.InfoLabel40 = New System.Windows.Forms.Label()
        Me.InfoLabel41 = New System.Windows.Forms.Label()
        Me.ActionButton42 = New System.Windows.Forms.Button()
        Me.InfoLabel43 = New System.Windows.Forms.Label()
        Me.InfoLabel44 = New System.Windows.Forms.Label()
        Me.Report = New CrystalDecisions.CrystalReports.Engine.ReportDocument()
        Me.PrintDialog = New System.Windows.Forms.PrintDialog()
        Me.ActionButton47 = New System.Windows.Forms.Button()
        Me.ActionButton48 = New System.Windows.Forms.Button()
        Me.ActionButton49 = New System.Windows.Forms.Button()
        Me.ActionButton50 = New System.Windows.Forms.Button()
        Me.ActionButton51 = New System.Windows.Forms.Button()
        Me.ActionButton52 = New System.Windows.Forms.Button()
        Me.ActionButton53 = New System.Windows.Forms.Button()
        Me.ActionButton54 = New System.Windows.Forms.Button()
        Me.ActionButton55 = New System.Windows.Forms.Button()
        Me.ActionButton56 = New System.Windows.Forms.Button()
        Me.ActionButton57 = New System.Windows.Forms.Button()
        Me.ActionButton58 = New System.Windows.Forms.Button()
        Me.GetEditButton = New System.Windows.Forms.Button()
        Me.GetDeleteButton = New System.Windows.Forms.Button()
        Me.GetPrintButton = New System.Windows.Forms.Button()
        Me.GetExportButton = New System.Windows.Forms.Button()
        Me.GetSearchButton = New System.Windows.Forms.Button()
        Me.GetRefreshButton = New System.Windows.Forms.Button()
        Me.GetResetButton = New System.Windows.Forms.Button()
        Me.GetOpenPanelButton = New System.Windows.Forms.Button()
        Me.GetStartButton = New System.Windows.Forms.Button()
        Me.GetTotalLabel = New System.Windows.Forms.Label()
        Me.GetCountLabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'ActionButton1
        '
        Me.ActionButton1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ActionButton1.AutoSize = True
        Me.ActionButton1.BackColor = System.Drawing.Color.LightCyan
        Me.ActionButton1.Font = New System.Drawing.Font("Microsoft Sans Serif", 17.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ActionButton1.ForeColor = System.Drawing.Color.Firebrick
        Me.ActionButton1.Location = New System.Drawing.Point(591, 563)
        Me.ActionButton1.Name = "btnPrintInvoice"
        Me.ActionButton1.Size = New System.Drawing.Size(118, 65)
        Me.ActionButton1.TabIndex = 10
        Me.ActionButton1.Text = "New Invoice"
        Me.ActionButton1.UseVisualStyleBackColor = False
        '
        'ActionButton2
        '
        Me.ActionButton2.AutoSize = True
        Me.ActionButton2.BackColor = System.Drawing.Color.AliceBlue
        Me.ActionButton2.CausesValidation = False
        Me.ActionButton2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ActionButton2.ForeColor = System.Drawing.Color.Firebrick
        Me.ActionButton2.Location = New System.Drawing.Point(6, 120)
        Me.ActionButton2.Name = "btnUp"
        Me.ActionButton2.Size = New System.Drawing.Size(160, 35)
        Me.ActionButton2.TabIndex = 41
        Me.ActionButton2.Text = "Order 1"
        Me.ActionButton2.UseVisualStyleBackColor = False
        Me.ActionButton2.Visible = False
        '
        'ActionButton3
        '
        Me.ActionButton3.AutoSize = True
        Me.ActionButton3.BackColor = System.Drawing.Color.AliceBlue
        Me.ActionButton3.CausesValidation = False
        Me.ActionButton3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ActionButton3.ForeColor = System.Drawing.Color.Firebrick
        Me.ActionButton3.Location = New System.Drawing.Point(6, 163)
        Me.ActionButton3.Name = "btnDown"
        Me.ActionButton3.Size = New System.Drawing.Size(160, 35)
        Me.ActionButton3.TabIndex = 42
        Me.ActionButton3.Text = "Order 2"
        Me.ActionButton3.UseVisualStyleBackColor = False
        Me.ActionButton3.Visible = False
        '
        'InputBox4
        '
        Me.InputBox4.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.InputBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InputBox4.ForeColor = System.Drawing.Color.Black
        Me.InputBox4.Location = New System.Drawing.Point(173, 164)
        Me.InputBox4.Margin = New System.Windows.Forms.Padding(4)
        Me.InputBox4.MaxLength = 12
        Me.InputBox4.Name = "guest_txt"
        Me.InputBox4.Size = New System.Drawing.Size(151, 31)
        Me.InputBox4.TabIndex = 2
        Me.InputBox4.Tag = "##"
        Me.InputBox4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.InputBox4.Visible = False
        '
        'InputBox5
        '
        Me.InputBox5.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.InputBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InputBox5.ForeColor = System.Drawing.Color.Black
        Me.InputBox5.Location = New System.Drawing.Point(173, 207)
        Me.InputBox5.Margin = New System.Windows.Forms.Padding(4)
        Me.InputBox5.MaxLength = 12
        Me.InputBox5.Name = "attachment_txt_6"
        Me.InputBox5.Size = New System.Drawing.Size(151, 31)
        Me.InputBox5.TabIndex = 3
        Me.InputBox5.Tag = "##"
        Me.InputBox5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.InputBox5.Visible = False
        '
        'ActionButton6
        '
        Me.ActionButton6.AutoSize = True
        Me.ActionButton6.BackColor = System.Drawing.Color.AliceBlue
        Me.ActionButton6.CausesValidation = False
        Me.ActionButton6.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ActionButton6.ForeColor = System.Drawing.Color.Firebrick
        Me.ActionButton6.Location = New System.Drawing.Point(6, 206)
        Me.ActionButton6.Name = "btnViewReport"
        Me.ActionButton6.Size = New System.Drawing.Size(160, 35)
        Me.ActionButton6.TabIndex = 43
        Me.ActionButton6.Text = "Tax Code"
        Me.ActionButton6.UseVisualStyleBackColor = False
        Me.ActionButton6.Visible = False
        '
        'InputBox7
        '
        Me.InputBox7.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.InputBox7.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InputBox7.ForeColor = System.Drawing.Color.Black
        Me.InputBox7.Location = New System.Drawing.Point(173, 251)
        Me.InputBox7.Margin = New System.Windows.Forms.Padding(4)
        Me.InputBox7.MaxLength = 12
        Me.InputBox7.Name = "attachment_txt_4"
        Me.InputBox7.Size = New System.Drawing.Size(150, 31)
        Me.InputBox7.TabIndex = 4
        Me.InputBox7.Tag = "##"
        Me.InputBox7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.InputBox7.Visible = False
        '
        'ActionButton8
        '
        Me.ActionButton8.AutoSize = True
        Me.ActionButton8.BackColor = System.Drawing.Color.AliceBlue
        Me.ActionButton8.CausesValidation = False
        Me.ActionButton8.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ActionButton8.ForeColor = System.Drawing.Color.Firebrick
        Me.ActionButton8.Location = New System.Drawing.Point(6, 250)
        Me.ActionButton8.Name = "btnPrint"
        Me.ActionButton8.Size = New System.Drawing.Size(160, 35)
        Me.ActionButton8.TabIndex = 44
        Me.ActionButton8.Text = "Print"
        Me.ActionButton8.UseVisualStyleBackColor = False
        Me.ActionButton8.Visible = False
        '
        'InputBox9
        '
        Me.InputBox9.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.InputBox9.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InputBox9.ForeColor = System.Drawing.Color.Black
        Me.InputBox9.Location = New System.Drawing.Point(173, 293)
        Me.InputBox9.Margin = New System.Windows.Forms.Padding(4)
        Me.InputBox9.MaxLength = 12
        Me.InputBox9.Name = "Label20"
        Me.InputBox9.Size = New System.Drawing.Size(150, 31)
        Me.InputBox9.TabIndex = 5
        Me.InputBox9.Tag = "##"
        Me.InputBox9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.InputBox9.Visible = False
        '
        'ActionButton10
        '
        Me.ActionButton10.AutoSize = True
        Me.ActionButton10.BackColor = System.Drawing.Color.AliceBlue
        Me.ActionButton10.CausesValidation = False
        Me.ActionButton10.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ActionButton10.ForeColor = System.Drawing.Color.Firebrick
        Me.ActionButton10.Location = New System.Drawing.Point(6, 292)
        Me.ActionButton10.Name = "btnPaynow"
        Me.ActionButton10.Size = New System.Drawing.Size(160, 35)
        Me.ActionButton10.TabIndex = 45
        Me.ActionButton10.Text = "Date"
        Me.ActionButton10.UseVisualStyleBackColor = False
        Me.ActionButton10.Visible = False
        '
        'ActionButton11
        '
        Me.ActionButton11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ActionButton11.AutoSize = True
        Me.ActionButton11.BackColor = System.Drawing.Color.MistyRose
        Me.ActionButton11.CausesValidation = False
        Me.ActionButton11.Font = New System.Drawing.Font("Microsoft Sans Serif", 17.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ActionButton11.ForeColor = System.Drawing.Color.Firebrick
        Me.ActionButton11.Location = New System.Drawing.Point(714, 563)
        Me.ActionButton11.Name = "Button2"
        Me.ActionButton11.Size = New System.Drawing.Size(120, 65)
        Me.ActionButton11.TabIndex = 12
        Me.ActionButton11.TabStop = False
        Me.ActionButton11.Text = "&Close"
        Me.ActionButton11.UseVisualStyleBackColor = False
        '
        'InputBox12
        '
        Me.InputBox12.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.InputBox12.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InputBox12.ForeColor = System.Drawing.Color.Black
        Me.InputBox12.Location = New System.Drawing.Point(173, 121)
        Me.InputBox12.Margin = New System.Windows.Forms.Padding(4)
        Me.InputBox12.MaxLength = 12
        Me.InputBox12.Name = "attachment_txt_2"
        Me.InputBox12.Size = New System.Drawing.Size(151, 31)
        Me.InputBox12.TabIndex = 1
        Me.InputBox12.Tag = "##"
        Me.InputBox12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.InputBox12.Visible = False
        '
        'InfoLabel13
        '
        Me.InfoLabel13.BackColor = System.Drawing.Color.Orange
        Me.InfoLabel13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.InfoLabel13.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.InfoLabel13.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InfoLabel13.ForeColor = System.Drawing.Color.Black
        Me.InfoLabel13.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.InfoLabel13.Location = New System.Drawing.Point(172, 429)
        Me.InfoLabel13.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.InfoLabel13.Name = "InfoLabel13"
        Me.InfoLabel13.Size = New System.Drawing.Size(151, 35)
        Me.InfoLabel13.TabIndex = 93
        Me.InfoLabel13.Text = " "
        Me.InfoLabel13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ActionButton14
        '
        Me.ActionButton14.AutoSize = True
        Me.ActionButton14.BackColor = System.Drawing.Color.AliceBlue
        Me.ActionButton14.CausesValidation = False
        Me.ActionButton14.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ActionButton14.ForeColor = System.Drawing.Color.Firebrick
        Me.ActionButton14.Location = New System.Drawing.Point(6, 335)
        Me.ActionButton14.Name = "ActionButton14"
        Me.ActionButton14.Size = New System.Drawing.Size(160, 35)
        Me.ActionButton14.TabIndex = 46
        Me.ActionButton14.Text = "-"
        Me.ActionButton14.UseVisualStyleBackColor = False
        Me.ActionButton14.Visible = False
        '
        'InputBox15
        '
        Me.InputBox15.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.InputBox15.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InputBox15.ForeColor = System.Drawing.Color.Black
        Me.InputBox15.Location = New System.Drawing.Point(173, 336)
        Me.InputBox15.Margin = New System.Windows.Forms.Padding(4)
        Me.InputBox15.MaxLength = 12
        Me.InputBox15.Name = "InputBox15"
        Me.InputBox15.Size = New System.Drawing.Size(150, 31)
        Me.InputBox15.TabIndex = 6
        Me.InputBox15.Tag = "##"
        Me.InputBox15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.InputBox15.Visible = False
        '
        'ActionButton16
        '
        Me.ActionButton16.AutoSize = True
        Me.ActionButton16.BackColor = System.Drawing.Color.AliceBlue
        Me.ActionButton16.CausesValidation = False
        Me.ActionButton16.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ActionButton16.ForeColor = System.Drawing.Color.Firebrick
        Me.ActionButton16.Location = New System.Drawing.Point(6, 378)
        Me.ActionButton16.Name = "ActionButton16"
        Me.ActionButton16.Size = New System.Drawing.Size(159, 35)
        Me.ActionButton16.TabIndex = 47
        Me.ActionButton16.Text = "R"
        Me.ActionButton16.UseVisualStyleBackColor = False
        Me.ActionButton16.Visible = False
        '
        'InputBox17
        '
        Me.InputBox17.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.InputBox17.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InputBox17.ForeColor = System.Drawing.Color.Black
        Me.InputBox17.Location = New System.Drawing.Point(173, 379)
        Me.InputBox17.Margin = New System.Windows.Forms.Padding(4)
        Me.InputBox17.MaxLength = 12
        Me.InputBox17.Name = "InputBox17"
        Me.InputBox17.Size = New System.Drawing.Size(150, 31)
        Me.InputBox17.TabIndex = 7
        Me.InputBox17.Tag = "##"
        Me.InputBox17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.InputBox17.Visible = False
        '
        'InputBox18
        '
        Me.InputBox18.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.InputBox18.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InputBox18.ForeColor = System.Drawing.Color.Black
        Me.InputBox18.Location = New System.Drawing.Point(172, 78)
        Me.InputBox18.Margin = New System.Windows.Forms.Padding(4)
        Me.InputBox18.MaxLength = 12
        Me.InputBox18.Name = "btnGenerateOrder"
        Me.InputBox18.Size = New System.Drawing.Size(151, 31)
        Me.InputBox18.TabIndex = 0
        Me.InputBox18.Tag = "##"
        Me.InputBox18.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.InputBox18.Visible = False
        '
        'InfoLabel19
        '
        Me.InfoLabel19.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InfoLabel19.BackColor = System.Drawing.Color.Transparent
        Me.InfoLabel19.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.InfoLabel19.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InfoLabel19.ForeColor = System.Drawing.Color.SteelBlue
        Me.InfoLabel19.Location = New System.Drawing.Point(0, 0)
        Me.InfoLabel19.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.InfoLabel19.Name = "gb_1"
        Me.InfoLabel19.Size = New System.Drawing.Size(216, 25)
        Me.InfoLabel19.TabIndex = 103
        Me.InfoLabel19.Text = " "
        Me.InfoLabel19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'InfoLabel20
        '
        Me.InfoLabel20.AutoSize = True
        Me.InfoLabel20.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InfoLabel20.Location = New System.Drawing.Point(167, 43)
        Me.InfoLabel20.Name = "c26"
        Me.InfoLabel20.Size = New System.Drawing.Size(130, 29)
        Me.InfoLabel20.TabIndex = 301
        Me.InfoLabel20.Text = "Order List"
        Me.InfoLabel20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'InfoLabel21
        '
        Me.InfoLabel21.AutoSize = True
        Me.InfoLabel21.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InfoLabel21.Location = New System.Drawing.Point(326, 43)
        Me.InfoLabel21.Name = "generate"
        Me.InfoLabel21.Size = New System.Drawing.Size(149, 29)
        Me.InfoLabel21.TabIndex = 302
        Me.InfoLabel21.Text = "GTO Details"
        Me.InfoLabel21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'InputBox22
        '
        Me.InputBox22.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.InputBox22.Enabled = False
        Me.InputBox22.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InputBox22.ForeColor = System.Drawing.Color.Black
        Me.InputBox22.Location = New System.Drawing.Point(331, 78)
        Me.InputBox22.Margin = New System.Windows.Forms.Padding(4)
        Me.InputBox22.MaxLength = 12
        Me.InputBox22.Name = "c27"
        Me.InputBox22.Size = New System.Drawing.Size(150, 31)
        Me.InputBox22.TabIndex = 303
        Me.InputBox22.Tag = "##"
        Me.InputBox22.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.InputBox22.Visible = False
        '
        'InputBox23
        '
        Me.InputBox23.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.InputBox23.Enabled = False
        Me.InputBox23.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InputBox23.ForeColor = System.Drawing.Color.Black
        Me.InputBox23.Location = New System.Drawing.Point(331, 379)
        Me.InputBox23.Margin = New System.Windows.Forms.Padding(4)
        Me.InputBox23.MaxLength = 12
        Me.InputBox23.Name = "c24"
        Me.InputBox23.Size = New System.Drawing.Size(150, 31)
        Me.InputBox23.TabIndex = 310
        Me.InputBox23.Tag = "##"
        Me.InputBox23.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.InputBox23.Visible = False
        '
        'InputBox24
        '
        Me.InputBox24.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.InputBox24.Enabled = False
        Me.InputBox24.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InputBox24.ForeColor = System.Drawing.Color.Black
        Me.InputBox24.Location = New System.Drawing.Point(331, 336)
        Me.InputBox24.Margin = New System.Windows.Forms.Padding(4)
        Me.InputBox24.MaxLength = 12
        Me.InputBox24.Name = "c23"
        Me.InputBox24.Size = New System.Drawing.Size(150, 31)
        Me.InputBox24.TabIndex = 309
        Me.InputBox24.Tag = "##"
        Me.InputBox24.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.InputBox24.Visible = False
        '
        'InputBox25
        '
        Me.InputBox25.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.InputBox25.Enabled = False
        Me.InputBox25.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InputBox25.ForeColor = System.Drawing.Color.Black
        Me.InputBox25.Location = New System.Drawing.Point(331, 121)
        Me.InputBox25.Margin = New System.Windows.Forms.Padding(4)
        Me.InputBox25.MaxLength = 12
        Me.InputBox25.Name = "c22"
        Me.InputBox25.Size = New System.Drawing.Size(150, 31)
        Me.InputBox25.TabIndex = 304
        Me.InputBox25.Tag = "##"
        Me.InputBox25.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.InputBox25.Visible = False
        '
        'InputBox26
        '
        Me.InputBox26.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.InputBox26.Enabled = False
        Me.InputBox26.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InputBox26.ForeColor = System.Drawing.Color.Black
        Me.InputBox26.Location = New System.Drawing.Point(331, 293)
        Me.InputBox26.Margin = New System.Windows.Forms.Padding(4)
        Me.InputBox26.MaxLength = 12
        Me.InputBox26.Name = "c21"
        Me.InputBox26.Size = New System.Drawing.Size(150, 31)
        Me.InputBox26.TabIndex = 308
        Me.InputBox26.Tag = "##"
        Me.InputBox26.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.InputBox26.Visible = False
        '
        'InputBox27
        '
        Me.InputBox27.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.InputBox27.Enabled = False
        Me.InputBox27.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InputBox27.ForeColor = System.Drawing.Color.Black
        Me.InputBox27.Location = New System.Drawing.Point(331, 251)
        Me.InputBox27.Margin = New System.Windows.Forms.Padding(4)
        Me.InputBox27.MaxLength = 12
        Me.InputBox27.Name = "c20"
        Me.InputBox27.Size = New System.Drawing.Size(150, 31)
        Me.InputBox27.TabIndex = 307
        Me.InputBox27.Tag = "##"
        Me.InputBox27.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.InputBox27.Visible = False
        '
        'InputBox28
        '
        Me.InputBox28.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.InputBox28.Enabled = False
        Me.InputBox28.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InputBox28.ForeColor = System.Drawing.Color.Black
        Me.InputBox28.Location = New System.Drawing.Point(331, 207)
        Me.InputBox28.Margin = New System.Windows.Forms.Padding(4)
        Me.InputBox28.MaxLength = 12
        Me.InputBox28.Name = "c25"
        Me.InputBox28.Size = New System.Drawing.Size(150, 31)
        Me.InputBox28.TabIndex = 306
        Me.InputBox28.Tag = "##"
        Me.InputBox28.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.InputBox28.Visible = False
        '
        'InputBox29
        '
        Me.InputBox29.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.InputBox29.Enabled = False
        Me.InputBox29.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InputBox29.ForeColor = System.Drawing.Color.Black
        Me.InputBox29.Location = New System.Drawing.Point(331, 164)
        Me.InputBox29.Margin = New System.Windows.Forms.Padding(4)
        Me.InputBox29.MaxLength = 12
        Me.InputBox29.Name = "c19"
        Me.InputBox29.Size = New System.Drawing.Size(150, 31)
        Me.InputBox29.TabIndex = 305
        Me.InputBox29.Tag = "##"
        Me.InputBox29.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.InputBox29.Visible = False
        '
        'InputBox30
        '
        Me.InputBox30.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.InputBox30.Enabled = False
        Me.InputBox30.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InputBox30.ForeColor = System.Drawing.Color.Black
        Me.InputBox30.Location = New System.Drawing.Point(489, 78)
        Me.InputBox30.Margin = New System.Windows.Forms.Padding(4)
        Me.InputBox30.MaxLength = 12
        Me.InputBox30.Name = "c18"
        Me.InputBox30.Size = New System.Drawing.Size(151, 31)
        Me.InputBox30.TabIndex = 311
        Me.InputBox30.Tag = "##"
        Me.InputBox30.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.InputBox30.Visible = False
        '
        'InputBox31
        '
        Me.InputBox31.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.InputBox31.Enabled = False
        Me.InputBox31.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InputBox31.ForeColor = System.Drawing.Color.Black
        Me.InputBox31.Location = New System.Drawing.Point(490, 379)
        Me.InputBox31.Margin = New System.Windows.Forms.Padding(4)
        Me.InputBox31.MaxLength = 12
        Me.InputBox31.Name = "c17"
        Me.InputBox31.Size = New System.Drawing.Size(150, 31)
        Me.InputBox31.TabIndex = 318
        Me.InputBox31.Tag = "##"
        Me.InputBox31.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.InputBox31.Visible = False
        '
        'InputBox32
        '
        Me.InputBox32.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.InputBox32.Enabled = False
        Me.InputBox32.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InputBox32.ForeColor = System.Drawing.Color.Black
        Me.InputBox32.Location = New System.Drawing.Point(490, 336)
        Me.InputBox32.Margin = New System.Windows.Forms.Padding(4)
        Me.InputBox32.MaxLength = 12
        Me.InputBox32.Name = "c16"
        Me.InputBox32.Size = New System.Drawing.Size(150, 31)
        Me.InputBox32.TabIndex = 317
        Me.InputBox32.Tag = "##"
        Me.InputBox32.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.InputBox32.Visible = False
        '
        'InputBox33
        '
        Me.InputBox33.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.InputBox33.Enabled = False
        Me.InputBox33.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InputBox33.ForeColor = System.Drawing.Color.Black
        Me.InputBox33.Location = New System.Drawing.Point(490, 121)
        Me.InputBox33.Margin = New System.Windows.Forms.Padding(4)
        Me.InputBox33.MaxLength = 12
        Me.InputBox33.Name = "c15"
        Me.InputBox33.Size = New System.Drawing.Size(151, 31)
        Me.InputBox33.TabIndex = 312
        Me.InputBox33.Tag = "##"
        Me.InputBox33.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.InputBox33.Visible = False
        '
        'InputBox34
        '
        Me.InputBox34.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.InputBox34.Enabled = False
        Me.InputBox34.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InputBox34.ForeColor = System.Drawing.Color.Black
        Me.InputBox34.Location = New System.Drawing.Point(490, 293)
        Me.InputBox34.Margin = New System.Windows.Forms.Padding(4)
        Me.InputBox34.MaxLength = 12
        Me.InputBox34.Name = "c14"
        Me.InputBox34.Size = New System.Drawing.Size(150, 31)
        Me.InputBox34.TabIndex = 316
        Me.InputBox34.Tag = "##"
        Me.InputBox34.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.InputBox34.Visible = False
        '
        'InputBox35
        '
        Me.InputBox35.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.InputBox35.Enabled = False
        Me.InputBox35.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InputBox35.ForeColor = System.Drawing.Color.Black
        Me.InputBox35.Location = New System.Drawing.Point(490, 251)
        Me.InputBox35.Margin = New System.Windows.Forms.Padding(4)
        Me.InputBox35.MaxLength = 12
        Me.InputBox35.Name = "c7"
        Me.InputBox35.Size = New System.Drawing.Size(150, 31)
        Me.InputBox35.TabIndex = 315
        Me.InputBox35.Tag = "##"
        Me.InputBox35.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.InputBox35.Visible = False
        '
        'InputBox36
        '
        Me.InputBox36.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.InputBox36.Enabled = False
        Me.InputBox36.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InputBox36.ForeColor = System.Drawing.Color.Black
        Me.InputBox36.Location = New System.Drawing.Point(490, 207)
        Me.InputBox36.Margin = New System.Windows.Forms.Padding(4)
        Me.InputBox36.MaxLength = 12
        Me.InputBox36.Name = "c6"
        Me.InputBox36.Size = New System.Drawing.Size(151, 31)
        Me.InputBox36.TabIndex = 314
        Me.InputBox36.Tag = "##"
        Me.InputBox36.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.InputBox36.Visible = False
        '
        'InputBox37
        '
        Me.InputBox37.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.InputBox37.Enabled = False
        Me.InputBox37.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InputBox37.ForeColor = System.Drawing.Color.Black
        Me.InputBox37.Location = New System.Drawing.Point(490, 164)
        Me.InputBox37.Margin = New System.Windows.Forms.Padding(4)
        Me.InputBox37.MaxLength = 12
        Me.InputBox37.Name = "c8"
        Me.InputBox37.Size = New System.Drawing.Size(151, 31)
        Me.InputBox37.TabIndex = 313
        Me.InputBox37.Tag = "##"
        Me.InputBox37.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.InputBox37.Visible = False
        '
        'InfoLabel38
        '
        Me.InfoLabel38.AutoSize = True
        Me.InfoLabel38.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InfoLabel38.Location = New System.Drawing.Point(485, 43)
        Me.InfoLabel38.Name = "c9"
        Me.InfoLabel38.Size = New System.Drawing.Size(125, 29)
        Me.InfoLabel38.TabIndex = 319
        Me.InfoLabel38.Text = "Price List"
        Me.InfoLabel38.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'InfoLabel39
        '
        Me.InfoLabel39.BackColor = System.Drawing.Color.LightBlue
        Me.InfoLabel39.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.InfoLabel39.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.InfoLabel39.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InfoLabel39.ForeColor = System.Drawing.Color.Black
        Me.InfoLabel39.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.InfoLabel39.Location = New System.Drawing.Point(489, 429)
        Me.InfoLabel39.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.InfoLabel39.Name = "c13"
        Me.InfoLabel39.Size = New System.Drawing.Size(151, 35)
        Me.InfoLabel39.TabIndex = 324
        Me.InfoLabel39.Text = " "
        Me.InfoLabel39.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'InfoLabel40
        '
        Me.InfoLabel40.AutoSize = True
        Me.InfoLabel40.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InfoLabel40.Location = New System.Drawing.Point(0, 430)
        Me.InfoLabel40.Name = "c11"
        Me.InfoLabel40.Size = New System.Drawing.Size(95, 31)
        Me.InfoLabel40.TabIndex = 327
        Me.InfoLabel40.Text = "Free: "
        '
        'InfoLabel41
        '
        Me.InfoLabel41.AutoSize = True
        Me.InfoLabel41.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InfoLabel41.Location = New System.Drawing.Point(0, 478)
        Me.InfoLabel41.Name = "c12"
        Me.InfoLabel41.Size = New System.Drawing.Size(87, 31)
        Me.InfoLabel41.TabIndex = 329
        Me.InfoLabel41.Text = "Paid: "
        Me.InfoLabel41.Visible = False
        '
        'ActionButton42
        '
        Me.ActionButton42.AutoSize = True
        Me.ActionButton42.BackColor = System.Drawing.Color.AliceBlue
        Me.ActionButton42.CausesValidation = False
        Me.ActionButton42.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ActionButton42.ForeColor = System.Drawing.Color.Firebrick
        Me.ActionButton42.Location = New System.Drawing.Point(5, 77)
        Me.ActionButton42.Name = "c10"
        Me.ActionButton42.Size = New System.Drawing.Size(160, 35)
        Me.ActionButton42.TabIndex = 330
        Me.ActionButton42.Text = "Paxes"
        Me.ActionButton42.UseVisualStyleBackColor = False
        Me.ActionButton42.Visible = False
        '
        'InfoLabel43
        '
        Me.InfoLabel43.BackColor = System.Drawing.Color.PaleGreen
        Me.InfoLabel43.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.InfoLabel43.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.InfoLabel43.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InfoLabel43.ForeColor = System.Drawing.Color.Black
        Me.InfoLabel43.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.InfoLabel43.Location = New System.Drawing.Point(331, 429)
        Me.InfoLabel43.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.InfoLabel43.Name = "btnUp1"
        Me.InfoLabel43.Size = New System.Drawing.Size(150, 35)
        Me.InfoLabel43.TabIndex = 331
        Me.InfoLabel43.Text = " "
        Me.InfoLabel43.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'InfoLabel44
        '
        Me.InfoLabel44.BackColor = System.Drawing.Color.WhiteSmoke
        Me.InfoLabel44.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.InfoLabel44.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.InfoLabel44.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InfoLabel44.ForeColor = System.Drawing.Color.Black
        Me.InfoLabel44.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.InfoLabel44.Location = New System.Drawing.Point(172, 478)
        Me.InfoLabel44.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.InfoLabel44.Name = "Label11"
        Me.InfoLabel44.Size = New System.Drawing.Size(152, 35)
        Me.InfoLabel44.TabIndex = 332
        Me.InfoLabel44.Text = " "
        Me.InfoLabel44.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.InfoLabel44.Visible = False
        '
        'PrintDialog
        '
        Me.PrintDialog.UseEXDialog = True
        '
        'ActionButton47
        '
        Me.ActionButton47.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ActionButton47.BackColor = System.Drawing.Color.LightCyan
        Me.ActionButton47.CausesValidation = False
        Me.ActionButton47.Font = New System.Drawing.Font("Microsoft Sans Serif", 17.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ActionButton47.ForeColor = System.Drawing.Color.Black
        Me.ActionButton47.Location = New System.Drawing.Point(714, 492)
        Me.ActionButton47.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.ActionButton47.Name = "Label19"
        Me.ActionButton47.Size = New System.Drawing.Size(120, 65)
        Me.ActionButton47.TabIndex = 333
        Me.ActionButton47.Text = "Payment"
        Me.ActionButton47.UseVisualStyleBackColor = False
        '
        'ActionButton48
        '
        Me.ActionButton48.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ActionButton48.AutoSize = True
        Me.ActionButton48.BackColor = System.Drawing.Color.Thistle
        Me.ActionButton48.CausesValidation = False
        Me.ActionButton48.Font = New System.Drawing.Font("Microsoft Sans Serif", 17.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ActionButton48.ForeColor = System.Drawing.Color.Black
        Me.ActionButton48.Location = New System.Drawing.Point(463, 492)
        Me.ActionButton48.Name = "Label1"
        Me.ActionButton48.Size = New System.Drawing.Size(120, 65)
        Me.ActionButton48.TabIndex = 334
        Me.ActionButton48.Text = "Qr:"
        Me.ActionButton48.UseVisualStyleBackColor = False
        '
        'ActionButton49
        '
        Me.ActionButton49.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ActionButton49.AutoSize = True
        Me.ActionButton49.BackColor = System.Drawing.Color.Thistle
        Me.ActionButton49.CausesValidation = False
        Me.ActionButton49.Font = New System.Drawing.Font("Microsoft Sans Serif", 17.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ActionButton49.ForeColor = System.Drawing.Color.Black
        Me.ActionButton49.Location = New System.Drawing.Point(589, 492)
        Me.ActionButton49.Name = "Label47"
        Me.ActionButton49.Size = New System.Drawing.Size(120, 65)
        Me.ActionButton49.TabIndex = 335
        Me.ActionButton49.Text = "Cash"
        Me.ActionButton49.UseVisualStyleBackColor = False
        '
        'ActionButton50
        '
        Me.ActionButton50.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ActionButton50.AutoSize = True
        Me.ActionButton50.BackColor = System.Drawing.Color.IndianRed
        Me.ActionButton50.CausesValidation = False
        Me.ActionButton50.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ActionButton50.ForeColor = System.Drawing.Color.Black
        Me.ActionButton50.Location = New System.Drawing.Point(180, 576)
        Me.ActionButton50.Name = "Label23"
        Me.ActionButton50.Size = New System.Drawing.Size(110, 53)
        Me.ActionButton50.TabIndex = 336
        Me.ActionButton50.Text = "Void"
        Me.ActionButton50.UseVisualStyleBackColor = False
        '
        'ActionButton51
        '
        Me.ActionButton51.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ActionButton51.AutoSize = True
        Me.ActionButton51.BackColor = System.Drawing.Color.PaleGreen
        Me.ActionButton51.CausesValidation = False
        Me.ActionButton51.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ActionButton51.ForeColor = System.Drawing.Color.Black
        Me.ActionButton51.Location = New System.Drawing.Point(5, 576)
        Me.ActionButton51.Name = "LabelID"
        Me.ActionButton51.Size = New System.Drawing.Size(169, 53)
        Me.ActionButton51.TabIndex = 337
        Me.ActionButton51.Text = "Save Order"
        Me.ActionButton51.UseVisualStyleBackColor = False
        '
        'ActionButton52
        '
        Me.ActionButton52.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ActionButton52.BackColor = System.Drawing.Color.Orange
        Me.ActionButton52.CausesValidation = False
        Me.ActionButton52.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ActionButton52.ForeColor = System.Drawing.Color.Black
        Me.ActionButton52.Location = New System.Drawing.Point(296, 576)
        Me.ActionButton52.Name = "Panel9"
        Me.ActionButton52.Size = New System.Drawing.Size(201, 52)
        Me.ActionButton52.TabIndex = 338
        Me.ActionButton52.Text = "Pay with Cash && QR"
        Me.ActionButton52.UseVisualStyleBackColor = False
        '
        'ActionButton53
        '
        Me.ActionButton53.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ActionButton53.AutoSize = True
        Me.ActionButton53.BackColor = System.Drawing.Color.Azure
        Me.ActionButton53.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ActionButton53.ForeColor = System.Drawing.Color.Black
        Me.ActionButton53.Location = New System.Drawing.Point(645, 362)
        Me.ActionButton53.Margin = New System.Windows.Forms.Padding(4)
        Me.ActionButton53.Name = "Label3"
        Me.ActionButton53.Size = New System.Drawing.Size(100, 60)
        Me.ActionButton53.TabIndex = 350
        Me.ActionButton53.Text = "4"
        Me.ActionButton53.UseVisualStyleBackColor = False
        '
        'ActionButton54
        '
        Me.ActionButton54.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ActionButton54.AutoSize = True
        Me.ActionButton54.BackColor = System.Drawing.Color.Azure
        Me.ActionButton54.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ActionButton54.ForeColor = System.Drawing.Color.Black
        Me.ActionButton54.Location = New System.Drawing.Point(747, 362)
        Me.ActionButton54.Margin = New System.Windows.Forms.Padding(4)
        Me.ActionButton54.Name = "Label2"
        Me.ActionButton54.Size = New System.Drawing.Size(87, 60)
        Me.ActionButton54.TabIndex = 351
        Me.ActionButton54.Text = "0"
        Me.ActionButton54.UseVisualStyleBackColor = False
        '
        'ActionButton55
        '
        Me.ActionButton55.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ActionButton55.AutoSize = True
        Me.ActionButton55.BackColor = System.Drawing.Color.Azure
        Me.ActionButton55.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ActionButton55.ForeColor = System.Drawing.Color.Black
        Me.ActionButton55.Location = New System.Drawing.Point(749, 292)
        Me.ActionButton55.Margin = New System.Windows.Forms.Padding(4)
        Me.ActionButton55.Name = "GP_outlet"
        Me.ActionButton55.Size = New System.Drawing.Size(85, 65)
        Me.ActionButton55.TabIndex = 340
        Me.ActionButton55.Text = "-"
        Me.ActionButton55.UseVisualStyleBackColor = False
        '
        'ActionButton56
        '
        Me.ActionButton56.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ActionButton56.AutoSize = True
        Me.ActionButton56.BackColor = System.Drawing.Color.Azure
        Me.ActionButton56.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ActionButton56.ForeColor = System.Drawing.Color.Black
        Me.ActionButton56.Location = New System.Drawing.Point(645, 292)
        Me.ActionButton56.Margin = New System.Windows.Forms.Padding(4)
        Me.ActionButton56.Name = "gp0"
        Me.ActionButton56.Size = New System.Drawing.Size(102, 65)
        Me.ActionButton56.TabIndex = 339
        Me.ActionButton56.Text = "EXIT"
        Me.ActionButton56.UseVisualStyleBackColor = False
        '
        'ActionButton57
        '
        Me.ActionButton57.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ActionButton57.AutoSize = True
        Me.ActionButton57.BackColor = System.Drawing.Color.Azure
        Me.ActionButton57.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ActionButton57.ForeColor = System.Drawing.Color.Black
        Me.ActionButton57.Location = New System.Drawing.Point(773, 76)
        Me.ActionButton57.Margin = New System.Windows.Forms.Padding(4)
        Me.ActionButton57.Name = "vp1"
        Me.ActionButton57.Size = New System.Drawing.Size(61, 65)
        Me.ActionButton57.TabIndex = 349
        Me.ActionButton57.Text = "9"
        Me.ActionButton57.UseVisualStyleBackColor = False
        '
        'ActionButton58
        '
        Me.ActionButton58.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ActionButton58.AutoSize = True
        Me.ActionButton58.BackColor = System.Drawing.Color.Azure
        Me.ActionButton58.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ActionButton58.ForeColor = System.Drawing.Color.Black
        Me.ActionButton58.Location = New System.Drawing.Point(710, 76)
        Me.ActionButton58.Margin = New System.Windows.Forms.Padding(4)
        Me.ActionButton58.Name = "vp2"
        Me.ActionButton58.Size = New System.Drawing.Size(61, 65)
        Me.ActionButton58.TabIndex = 348
        Me.ActionButton58.Text = "8"
        Me.ActionButton58.UseVisualStyleBackColor = False
        '
        'GetEditButton
        '
        Me.GetEditButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GetEditButton.AutoSize = True
        Me.GetEditButton.BackColor = System.Drawing.Color.Azure
        Me.GetEditButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GetEditButton.ForeColor = System.Drawing.Color.Black
        Me.GetEditButton.Location = New System.Drawing.Point(645, 76)
        Me.GetEditButton.Margin = New System.Windows.Forms.Padding(4)
        Me.GetEditButton.Name = "qr"
        Me.GetEditButton.Size = New System.Drawing.Size(61, 65)
        Me.GetEditButton.TabIndex = 347
        Me.GetEditButton.Text = "R"
        Me.GetEditButton.UseVisualStyleBackColor = False
        '
        'GetDeleteButton
        '
        Me.GetDeleteButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GetDeleteButton.AutoSize = True
        Me.GetDeleteButton.BackColor = System.Drawing.Color.Azure
        Me.GetDeleteButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GetDeleteButton.ForeColor = System.Drawing.Color.Black
        Me.GetDeleteButton.Location = New System.Drawing.Point(773, 149)
        Me.GetDeleteButton.Margin = New System.Windows.Forms.Padding(4)
        Me.GetDeleteButton.Name = "Button4"
        Me.GetDeleteButton.Size = New System.Drawing.Size(61, 65)
        Me.GetDeleteButton.TabIndex = 346
        Me.GetDeleteButton.Text = "-"
        Me.GetDeleteButton.UseVisualStyleBackColor = False
        '
        'GetPrintButton
        '
        Me.GetPrintButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GetPrintButton.AutoSize = True
        Me.GetPrintButton.BackColor = System.Drawing.Color.Azure
        Me.GetPrintButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GetPrintButton.ForeColor = System.Drawing.Color.Black
        Me.GetPrintButton.Location = New System.Drawing.Point(710, 149)
        Me.GetPrintButton.Margin = New System.Windows.Forms.Padding(4)
        Me.GetPrintButton.Name = "btnQRpayment"
        Me.GetPrintButton.Size = New System.Drawing.Size(61, 65)
        Me.GetPrintButton.TabIndex = 345
        Me.GetPrintButton.Text = "!H"
        Me.GetPrintButton.UseVisualStyleBackColor = False
        '
        'GetExportButton
        '
        Me.GetExportButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GetExportButton.AutoSize = True
        Me.GetExportButton.BackColor = System.Drawing.Color.Azure
        Me.GetExportButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GetExportButton.ForeColor = System.Drawing.Color.Black
        Me.GetExportButton.Location = New System.Drawing.Point(645, 149)
        Me.GetExportButton.Margin = New System.Windows.Forms.Padding(4)
        Me.GetExportButton.Name = "gp1"
        Me.GetExportButton.Size = New System.Drawing.Size(61, 65)
        Me.GetExportButton.TabIndex = 344
        Me.GetExportButton.Text = "EXIT"
        Me.GetExportButton.UseVisualStyleBackColor = False
        '
        'GetSearchButton
        '
        Me.GetSearchButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GetSearchButton.AutoSize = True
        Me.GetSearchButton.BackColor = System.Drawing.Color.Azure
        Me.GetSearchButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GetSearchButton.ForeColor = System.Drawing.Color.Black
        Me.GetSearchButton.Location = New System.Drawing.Point(773, 222)
        Me.GetSearchButton.Margin = New System.Windows.Forms.Padding(4)
        Me.GetSearchButton.Name = "gp3"
        Me.GetSearchButton.Size = New System.Drawing.Size(61, 65)
        Me.GetSearchButton.TabIndex = 343
        Me.GetSearchButton.Text = "!"
        Me.GetSearchButton.UseVisualStyleBackColor = False
        '
        'GetRefreshButton
        '
        Me.GetRefreshButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GetRefreshButton.AutoSize = True
        Me.GetRefreshButton.BackColor = System.Drawing.Color.Azure
        Me.GetRefreshButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GetRefreshButton.ForeColor = System.Drawing.Color.Black
        Me.GetRefreshButton.Location = New System.Drawing.Point(710, 222)
        Me.GetRefreshButton.Margin = New System.Windows.Forms.Padding(4)
        Me.GetRefreshButton.Name = "gp2"
        Me.GetRefreshButton.Size = New System.Drawing.Size(61, 65)
        Me.GetRefreshButton.TabIndex = 342
        Me.GetRefreshButton.Text = "M"
        Me.GetRefreshButton.UseVisualStyleBackColor = False
        '
        'GetResetButton
        '
        Me.GetResetButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GetResetButton.AutoSize = True
        Me.GetResetButton.BackColor = System.Drawing.Color.Azure
        Me.GetResetButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GetResetButton.ForeColor = System.Drawing.Color.Black
        Me.GetResetButton.Location = New System.Drawing.Point(645, 222)
        Me.GetResetButton.Margin = New System.Windows.Forms.Padding(4)
        Me.GetResetButton.Name = "GP0"
        Me.GetResetButton.Size = New System.Drawing.Size(61, 65)
        Me.GetResetButton.TabIndex = 341
        Me.GetResetButton.Text = "G"
        Me.GetResetButton.UseVisualStyleBackColor = False
        '
        'GetOpenPanelButton
        '
        Me.GetOpenPanelButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GetOpenPanelButton.AutoSize = True
        Me.GetOpenPanelButton.BackColor = System.Drawing.Color.LemonChiffon
        Me.GetOpenPanelButton.CausesValidation = False
        Me.GetOpenPanelButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GetOpenPanelButton.ForeColor = System.Drawing.Color.Black
        Me.GetOpenPanelButton.Location = New System.Drawing.Point(6, 522)
        Me.GetOpenPanelButton.Name = "GP1"
        Me.GetOpenPanelButton.Size = New System.Drawing.Size(169, 48)
        Me.GetOpenPanelButton.TabIndex = 352
        Me.GetOpenPanelButton.Text = "New Table"
        Me.GetOpenPanelButton.UseVisualStyleBackColor = False
        '
        'GetStartButton
        '
        Me.GetStartButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GetStartButton.AutoSize = True
        Me.GetStartButton.BackColor = System.Drawing.Color.LightSkyBlue
        Me.GetStartButton.CausesValidation = False
        Me.GetStartButton.Enabled = False
        Me.GetStartButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 17.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GetStartButton.ForeColor = System.Drawing.Color.Black
        Me.GetStartButton.Location = New System.Drawing.Point(329, 492)
        Me.GetStartButton.Name = "GP2"
        Me.GetStartButton.Size = New System.Drawing.Size(131, 65)
        Me.GetStartButton.TabIndex = 353
        Me.GetStartButton.Text = "View"
        Me.GetStartButton.UseVisualStyleBackColor = False
        Me.GetStartButton.Visible = False
        '
        'GetTotalLabel
        '
        Me.GetTotalLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GetTotalLabel.AutoSize = True
        Me.GetTotalLabel.BackColor = System.Drawing.Color.LightGray
        Me.GetTotalLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GetTotalLabel.ForeColor = System.Drawing.Color.Firebrick
        Me.GetTotalLabel.Location = New System.Drawing.Point(309, 0)
        Me.GetTotalLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.GetTotalLabel.Name = "VP2"
        Me.GetTotalLabel.Size = New System.Drawing.Size(353, 25)
        Me.GetTotalLabel.TabIndex = 355
        Me.GetTotalLabel.Text = "You have not subscribed to the latest version."
        Me.GetTotalLabel.Visible = False
        '
        'GetCountLabel
        '
        Me.GetCountLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GetCountLabel.BackColor = System.Drawing.Color.LightGray
        Me.GetCountLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GetCountLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GetCountLabel.ForeColor = System.Drawing.Color.Firebrick
        Me.GetCountLabel.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.GetCountLabel.Location = New System.Drawing.Point(666, 0)
        Me.GetCountLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.GetCountLabel.Name = "gp4"
        Me.GetCountLabel.Size = New System.Drawing.Size(162, 25)
        Me.GetCountLabel.TabIndex = 354
        Me.GetCountLabel.Text = " "
        Me.GetCountLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.GetCountLabel.Visible = False
        '
        'ReportForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGray
        Me.ClientSize = New System.Drawing.Size(835, 631)
        Me.ControlBox = False
        Me.Controls.Add(Me.GetTotalLabel)
        Me.Controls.Add(Me.GetCountLabel)
        Me.Controls.Add(Me.GetStartButton)
        Me.Controls.Add(Me.GetOpenPanelButton)
        Me.Controls.Add(Me.ActionButton53)
        Me.Controls.Add(Me.ActionButton54)
        Me.Controls.Add(Me.ActionButton55)
        Me.Controls.Add(Me.ActionButton56)
        Me.Controls.Add(Me.ActionButton57)
        Me.Controls.Add(Me.ActionButton58)
        Me.Controls.Add(Me.GetEditButton)
        Me.Controls.Add(Me.GetDeleteButton)
        Me.Controls.Add(Me.GetPrintButton)
        Me.Controls.Add(Me.GetExportButton)
        Me.Controls.Add(Me.GetSearchButton)
        Me.Controls.Add(Me.GetRefreshButton)
        Me.Controls.Add(Me.GetResetButton)
        Me.Controls.Add(Me.ActionButton52)
        Me.Controls.Add(Me.ActionButton51)
        Me.Controls.Add(Me.ActionButton50)
        Me.Controls.Add(Me.ActionButton49)
        Me.Controls.Add(Me.ActionButton48)
        Me.Controls.Add(Me.ActionButton47)
        Me.Controls.Add(Me.InfoLabel44)
        Me.Controls.Add(Me.InfoLabel43)
        Me.Controls.Add(Me.ActionButton42)
        Me.Controls.Add(Me.InfoLabel41)
        Me.Controls.Add(Me.InfoLabel40)
        Me.Controls.Add(Me.InfoLabel39)
        Me.Controls.Add(Me.InfoLabel38)
        Me.Controls.Add(Me.InputBox30)
        Me.Controls.Add(Me.InputBox31)
        Me.Controls.Add(Me.InputBox32)
        Me.Controls.Add(Me.InputBox33)
        Me.Controls.Add(Me.InputBox34)
        Me.Controls.Add(Me.InputBox35)
        Me.Controls.Add(Me.InputBox36)
        Me.Controls.Add(Me.InputBox37)
        Me.Controls.Add(Me.InputBox22)
        Me.Controls.Add(Me.InputBox23)
        Me.Controls.Add(Me.InputBox24)
        Me.Controls.Add(Me.InputBox25)
        Me.Controls.Add(Me.InputBox26)
        Me.Controls.Add(Me.InputBox27)
        Me.Controls.Add(Me.InputBox28)
        Me.Controls.Add(Me.InputBox29)
        Me.Controls.Add(Me.InfoLabel21)
        Me.Controls.Add(Me.InfoLabel20)
        Me.Controls.Add(Me.InfoLabel19)
        Me.Controls.Add(Me.InputBox18)
        Me.Controls.Add(Me.ActionButton16)
        Me.Controls.Add(Me.InputBox17)
        Me.Controls.Add(Me.ActionButton14)
        Me.Controls.Add(Me.InputBox15)
        Me.Controls.Add(Me.InfoLabel13)
        Me.Controls.Add(Me.InputBox12)
        Me.Controls.Add(Me.ActionButton11)
        Me.Controls.Add(Me.ActionButton10)
        Me.Controls.Add(Me.InputBox9)
        Me.Controls.Add(Me.InputBox7)
        Me.Controls.Add(Me.ActionButton8)
        Me.Controls.Add(Me.InputBox5)
        Me.Controls.Add(Me.ActionButton6)
        Me.Controls.Add(Me.InputBox4)
        Me.Controls.Add(Me.ActionButton3)
        Me.Controls.Add(Me.ActionButton2)
        Me.Controls.Add(Me.ActionButton1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(30, 20)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ReportForm"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " "
        Me.TopMost = True
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
