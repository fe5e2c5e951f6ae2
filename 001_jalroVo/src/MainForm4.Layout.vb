Partial Public NotInheritable Class MainForm4
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Button01 = New System.Windows.Forms.Button()
        Button02 = New System.Windows.Forms.Button()
        Button03 = New System.Windows.Forms.Button()
        Button04 = New System.Windows.Forms.Button()
        Button05 = New System.Windows.Forms.Button()
        Button06 = New System.Windows.Forms.Button()
        Button07 = New System.Windows.Forms.Button()
        Button08 = New System.Windows.Forms.Button()
        Button09 = New System.Windows.Forms.Button()
        Button10 = New System.Windows.Forms.Button()
        Button11 = New System.Windows.Forms.Button()
        Button12 = New System.Windows.Forms.Button()
        Button13 = New System.Windows.Forms.Button()
        Button14 = New System.Windows.Forms.Button()
        Button15 = New System.Windows.Forms.Button()
        Button16 = New System.Windows.Forms.Button()
        TextBox01 = New System.Windows.Forms.TextBox()
        TextBox02 = New System.Windows.Forms.TextBox()
        Button17 = New System.Windows.Forms.Button()
        Label01 = New System.Windows.Forms.Label()
        TextBox03 = New System.Windows.Forms.TextBox()
        Button18 = New System.Windows.Forms.Button()
        TextBox04 = New System.Windows.Forms.TextBox()
        Button19 = New System.Windows.Forms.Button()
        Button20 = New System.Windows.Forms.Button()
        Label02 = New System.Windows.Forms.Label()
        TextBox05 = New System.Windows.Forms.TextBox()
        Label03 = New System.Windows.Forms.Label()
        Label04 = New System.Windows.Forms.Label()
        Label05 = New System.Windows.Forms.Label()
        Label06 = New System.Windows.Forms.Label()
        Label07 = New System.Windows.Forms.Label()
        Label08 = New System.Windows.Forms.Label()
        TextBox06 = New System.Windows.Forms.TextBox()
        Button21 = New System.Windows.Forms.Button()
        Button22 = New System.Windows.Forms.Button()
        Button23 = New System.Windows.Forms.Button()
        TextBox07 = New System.Windows.Forms.TextBox()
        TextBox08 = New System.Windows.Forms.TextBox()
        Button24 = New System.Windows.Forms.Button()
        TextBox09 = New System.Windows.Forms.TextBox()
        TextBox10 = New System.Windows.Forms.TextBox()
        Button25 = New System.Windows.Forms.Button()
        Button26 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Button01
        '
        Button01.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Button01.AutoSize = True
        Button01.BackColor = System.Drawing.Color.Lavender
        Button01.Font = New System.Drawing.Font(CallerInspector.us(-599124830), 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Button01.ForeColor = System.Drawing.Color.Black
        Button01.Location = New System.Drawing.Point(631, 378)
        Button01.Margin = New System.Windows.Forms.Padding(4)
        Button01.Name = CallerInspector.us(-599125041)
        Button01.Size = New System.Drawing.Size(175, 70)
        Button01.TabIndex = 20
        Button01.Text = CallerInspector.us(-599107006)
        Button01.UseVisualStyleBackColor = False
        '
        'Button02
        '
        Button02.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Button02.AutoSize = True
        Button02.BackColor = System.Drawing.Color.Lavender
        Button02.Font = New System.Drawing.Font(CallerInspector.us(-599124830), 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Button02.ForeColor = System.Drawing.Color.Black
        Button02.Location = New System.Drawing.Point(814, 105)
        Button02.Margin = New System.Windows.Forms.Padding(4)
        Button02.Name = CallerInspector.us(-599125064)
        Button02.Size = New System.Drawing.Size(85, 84)
        Button02.TabIndex = 30
        Button02.Text = CallerInspector.us(-599125067)
        Button02.UseVisualStyleBackColor = False
        '
        'Button03
        '
        Button03.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Button03.AutoSize = True
        Button03.BackColor = System.Drawing.Color.Lavender
        Button03.Font = New System.Drawing.Font(CallerInspector.us(-599124830), 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Button03.ForeColor = System.Drawing.Color.Black
        Button03.Location = New System.Drawing.Point(721, 105)
        Button03.Margin = New System.Windows.Forms.Padding(4)
        Button03.Name = CallerInspector.us(-599125075)
        Button03.Size = New System.Drawing.Size(85, 84)
        Button03.TabIndex = 29
        Button03.Text = CallerInspector.us(-599125082)
        Button03.UseVisualStyleBackColor = False
        '
        'Button04
        '
        Button04.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Button04.AutoSize = True
        Button04.BackColor = System.Drawing.Color.Lavender
        Button04.Font = New System.Drawing.Font(CallerInspector.us(-599124830), 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Button04.ForeColor = System.Drawing.Color.Black
        Button04.Location = New System.Drawing.Point(631, 105)
        Button04.Margin = New System.Windows.Forms.Padding(4)
        Button04.Name = CallerInspector.us(-599125090)
        Button04.Size = New System.Drawing.Size(85, 84)
        Button04.TabIndex = 28
        Button04.Text = CallerInspector.us(-599125109)
        Button04.UseVisualStyleBackColor = False
        '
        'Button05
        '
        Button05.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Button05.AutoSize = True
        Button05.BackColor = System.Drawing.Color.Lavender
        Button05.Font = New System.Drawing.Font(CallerInspector.us(-599124830), 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Button05.ForeColor = System.Drawing.Color.Black
        Button05.Location = New System.Drawing.Point(814, 194)
        Button05.Margin = New System.Windows.Forms.Padding(4)
        Button05.Name = CallerInspector.us(-599125117)
        Button05.Size = New System.Drawing.Size(85, 84)
        Button05.TabIndex = 27
        Button05.Text = CallerInspector.us(-599125380)
        Button05.UseVisualStyleBackColor = False
        '
        'Button06
        '
        Button06.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Button06.AutoSize = True
        Button06.BackColor = System.Drawing.Color.Lavender
        Button06.Font = New System.Drawing.Font(CallerInspector.us(-599124830), 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Button06.ForeColor = System.Drawing.Color.Black
        Button06.Location = New System.Drawing.Point(721, 194)
        Button06.Margin = New System.Windows.Forms.Padding(4)
        Button06.Name = CallerInspector.us(-599125388)
        Button06.Size = New System.Drawing.Size(85, 84)
        Button06.TabIndex = 26
        Button06.Text = CallerInspector.us(-599125407)
        Button06.UseVisualStyleBackColor = False
        '
        'Button07
        '
        Button07.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Button07.AutoSize = True
        Button07.BackColor = System.Drawing.Color.Lavender
        Button07.Font = New System.Drawing.Font(CallerInspector.us(-599124830), 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Button07.ForeColor = System.Drawing.Color.Black
        Button07.Location = New System.Drawing.Point(631, 194)
        Button07.Margin = New System.Windows.Forms.Padding(4)
        Button07.Name = CallerInspector.us(-599125415)
        Button07.Size = New System.Drawing.Size(85, 84)
        Button07.TabIndex = 25
        Button07.Text = CallerInspector.us(-599125422)
        Button07.UseVisualStyleBackColor = False
        '
        'Button08
        '
        Button08.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Button08.AutoSize = True
        Button08.BackColor = System.Drawing.Color.Lavender
        Button08.Font = New System.Drawing.Font(CallerInspector.us(-599124830), 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Button08.ForeColor = System.Drawing.Color.Black
        Button08.Location = New System.Drawing.Point(814, 286)
        Button08.Margin = New System.Windows.Forms.Padding(4)
        Button08.Name = CallerInspector.us(-599125430)
        Button08.Size = New System.Drawing.Size(85, 84)
        Button08.TabIndex = 24
        Button08.Text = CallerInspector.us(-599125433)
        Button08.UseVisualStyleBackColor = False
        '
        'Button09
        '
        Button09.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Button09.AutoSize = True
        Button09.BackColor = System.Drawing.Color.Lavender
        Button09.Font = New System.Drawing.Font(CallerInspector.us(-599124830), 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Button09.ForeColor = System.Drawing.Color.Black
        Button09.Location = New System.Drawing.Point(721, 286)
        Button09.Margin = New System.Windows.Forms.Padding(4)
        Button09.Name = CallerInspector.us(-599125441)
        Button09.Size = New System.Drawing.Size(85, 84)
        Button09.TabIndex = 23
        Button09.Text = CallerInspector.us(-599125464)
        Button09.UseVisualStyleBackColor = False
        '
        'Button10
        '
        Button10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Button10.AutoSize = True
        Button10.BackColor = System.Drawing.Color.Lavender
        Button10.Font = New System.Drawing.Font(CallerInspector.us(-599124830), 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Button10.ForeColor = System.Drawing.Color.Black
        Button10.Location = New System.Drawing.Point(631, 286)
        Button10.Margin = New System.Windows.Forms.Padding(4)
        Button10.Name = CallerInspector.us(-599125472)
        Button10.Size = New System.Drawing.Size(85, 84)
        Button10.TabIndex = 22
        Button10.Text = CallerInspector.us(-599125475)
        Button10.UseVisualStyleBackColor = False
        '
        'Button11
        '
        Button11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Button11.AutoSize = True
        Button11.BackColor = System.Drawing.Color.Lavender
        Button11.Font = New System.Drawing.Font(CallerInspector.us(-599124830), 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Button11.ForeColor = System.Drawing.Color.Black
        Button11.Location = New System.Drawing.Point(814, 377)
        Button11.Margin = New System.Windows.Forms.Padding(4)
        Button11.Name = CallerInspector.us(-599075013)
        Button11.Size = New System.Drawing.Size(85, 70)
        Button11.TabIndex = 21
        Button11.Text = CallerInspector.us(-599101827)
        Button11.UseVisualStyleBackColor = False
        '
        'Button12
        '
        Button12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Button12.AutoSize = True
        Button12.BackColor = System.Drawing.Color.SpringGreen
        Button12.Font = New System.Drawing.Font(CallerInspector.us(-599125223), 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Button12.ForeColor = System.Drawing.Color.Black
        Button12.Location = New System.Drawing.Point(611, 608)
        Button12.Name = CallerInspector.us(-599075018)
        Button12.Size = New System.Drawing.Size(150, 82)
        Button12.TabIndex = 11
        Button12.Text = CallerInspector.us(-599075048)
        Button12.UseVisualStyleBackColor = False
        '
        'Button13
        '
        Button13.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Button13.AutoSize = True
        Button13.BackColor = System.Drawing.Color.Lavender
        Button13.Font = New System.Drawing.Font(CallerInspector.us(-599124830), 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Button13.ForeColor = System.Drawing.Color.Black
        Button13.Location = New System.Drawing.Point(631, 455)
        Button13.Margin = New System.Windows.Forms.Padding(4)
        Button13.Name = CallerInspector.us(-599125015)
        Button13.Size = New System.Drawing.Size(130, 70)
        Button13.TabIndex = 31
        Button13.Text = CallerInspector.us(-599075071)
        Button13.UseVisualStyleBackColor = False
        '
        'Button14
        '
        Button14.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Button14.AutoSize = True
        Button14.BackColor = System.Drawing.Color.Lavender
        Button14.Font = New System.Drawing.Font(CallerInspector.us(-599124830), 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Button14.ForeColor = System.Drawing.Color.Black
        Button14.Location = New System.Drawing.Point(769, 455)
        Button14.Margin = New System.Windows.Forms.Padding(4)
        Button14.Name = CallerInspector.us(-599074829)
        Button14.Size = New System.Drawing.Size(130, 70)
        Button14.TabIndex = 32
        Button14.Text = CallerInspector.us(-599074848)
        Button14.UseVisualStyleBackColor = False
        '
        'Button15
        '
        Button15.AutoSize = True
        Button15.BackColor = System.Drawing.Color.RosyBrown
        Button15.CausesValidation = False
        Button15.Font = New System.Drawing.Font(CallerInspector.us(-599124830), 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Button15.ForeColor = System.Drawing.Color.Black
        Button15.Location = New System.Drawing.Point(5, 229)
        Button15.Name = CallerInspector.us(-599074860)
        Button15.Size = New System.Drawing.Size(259, 40)
        Button15.TabIndex = 41
        Button15.Text = CallerInspector.us(-599125475)
        Button15.UseVisualStyleBackColor = False
        Button15.Visible = False
        '
        'Button16
        '
        Button16.AutoSize = True
        Button16.BackColor = System.Drawing.Color.RosyBrown
        Button16.CausesValidation = False
        Button16.Font = New System.Drawing.Font(CallerInspector.us(-599124830), 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Button16.ForeColor = System.Drawing.Color.Black
        Button16.Location = New System.Drawing.Point(5, 275)
        Button16.Name = CallerInspector.us(-599074876)
        Button16.Size = New System.Drawing.Size(259, 40)
        Button16.TabIndex = 42
        Button16.Text = CallerInspector.us(-599125464)
        Button16.UseVisualStyleBackColor = False
        Button16.Visible = False
        '
        'TextBox01
        '
        TextBox01.BackColor = System.Drawing.Color.LightGoldenrodYellow
        TextBox01.Font = New System.Drawing.Font(CallerInspector.us(-599124830), 21.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TextBox01.ForeColor = System.Drawing.Color.Black
        TextBox01.Location = New System.Drawing.Point(278, 275)
        TextBox01.Margin = New System.Windows.Forms.Padding(4)
        TextBox01.MaxLength = 12
        TextBox01.Name = CallerInspector.us(-599074892)
        TextBox01.Size = New System.Drawing.Size(310, 39)
        TextBox01.TabIndex = 4
        TextBox01.Tag = CallerInspector.us(-599074919)
        TextBox01.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        TextBox01.Visible = False
        '
        'TextBox02
        '
        TextBox02.BackColor = System.Drawing.Color.LightGoldenrodYellow
        TextBox02.Font = New System.Drawing.Font(CallerInspector.us(-599124830), 21.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TextBox02.ForeColor = System.Drawing.Color.Black
        TextBox02.Location = New System.Drawing.Point(278, 321)
        TextBox02.Margin = New System.Windows.Forms.Padding(4)
        TextBox02.MaxLength = 12
        TextBox02.Name = CallerInspector.us(-599074925)
        TextBox02.Size = New System.Drawing.Size(310, 39)
        TextBox02.TabIndex = 5
        TextBox02.Tag = CallerInspector.us(-599074919)
        TextBox02.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        TextBox02.Visible = False
        '
        'Button17
        '
        Button17.AutoSize = True
        Button17.BackColor = System.Drawing.Color.RosyBrown
        Button17.CausesValidation = False
        Button17.Font = New System.Drawing.Font(CallerInspector.us(-599124830), 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Button17.ForeColor = System.Drawing.Color.Black
        Button17.Location = New System.Drawing.Point(5, 321)
        Button17.Name = CallerInspector.us(-599074940)
        Button17.Size = New System.Drawing.Size(259, 40)
        Button17.TabIndex = 43
        Button17.Text = CallerInspector.us(-599125433)
        Button17.UseVisualStyleBackColor = False
        Button17.Visible = False
        '
        'Label01
        '
        Label01.AutoSize = True
        Label01.BackColor = System.Drawing.Color.Transparent
        Label01.Font = New System.Drawing.Font(CallerInspector.us(-599124830), 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label01.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label01.Location = New System.Drawing.Point(12, 608)
        Label01.Name = CallerInspector.us(-599075212)
        Label01.Size = New System.Drawing.Size(213, 33)
        Label01.TabIndex = 79
        Label01.Text = CallerInspector.us(-599075239)
        Label01.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox03
        '
        TextBox03.BackColor = System.Drawing.Color.LightGoldenrodYellow
        TextBox03.Font = New System.Drawing.Font(CallerInspector.us(-599124830), 21.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TextBox03.ForeColor = System.Drawing.Color.Black
        TextBox03.Location = New System.Drawing.Point(278, 367)
        TextBox03.Margin = New System.Windows.Forms.Padding(4)
        TextBox03.MaxLength = 12
        TextBox03.Name = CallerInspector.us(-599075252)
        TextBox03.Size = New System.Drawing.Size(310, 39)
        TextBox03.TabIndex = 6
        TextBox03.Tag = CallerInspector.us(-599074919)
        TextBox03.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        TextBox03.Visible = False
        '
        'Button18
        '
        Button18.AutoSize = True
        Button18.BackColor = System.Drawing.Color.RosyBrown
        Button18.CausesValidation = False
        Button18.Font = New System.Drawing.Font(CallerInspector.us(-599124830), 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Button18.ForeColor = System.Drawing.Color.Black
        Button18.Location = New System.Drawing.Point(5, 367)
        Button18.Name = CallerInspector.us(-599075279)
        Button18.Size = New System.Drawing.Size(259, 40)
        Button18.TabIndex = 44
        Button18.Text = CallerInspector.us(-599125422)
        Button18.UseVisualStyleBackColor = False
        Button18.Visible = False
        '
        'TextBox04
        '
        TextBox04.BackColor = System.Drawing.Color.LightGoldenrodYellow
        TextBox04.Font = New System.Drawing.Font(CallerInspector.us(-599124830), 21.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TextBox04.ForeColor = System.Drawing.Color.Black
        TextBox04.Location = New System.Drawing.Point(278, 413)
        TextBox04.Margin = New System.Windows.Forms.Padding(4)
        TextBox04.MaxLength = 12
        TextBox04.Name = CallerInspector.us(-599075295)
        TextBox04.Size = New System.Drawing.Size(310, 39)
        TextBox04.TabIndex = 7
        TextBox04.Tag = CallerInspector.us(-599074919)
        TextBox04.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        TextBox04.Visible = False
        '
        'Button19
        '
        Button19.AutoSize = True
        Button19.BackColor = System.Drawing.Color.RosyBrown
        Button19.CausesValidation = False
        Button19.Font = New System.Drawing.Font(CallerInspector.us(-599124830), 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Button19.ForeColor = System.Drawing.Color.Black
        Button19.Location = New System.Drawing.Point(5, 413)
        Button19.Name = CallerInspector.us(-599075310)
        Button19.Size = New System.Drawing.Size(259, 40)
        Button19.TabIndex = 45
        Button19.Text = CallerInspector.us(-599125407)
        Button19.UseVisualStyleBackColor = False
        Button19.Visible = False
        '
        'Button20
        '
        Button20.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Button20.AutoSize = True
        Button20.BackColor = System.Drawing.Color.Crimson
        Button20.CausesValidation = False
        Button20.Font = New System.Drawing.Font(CallerInspector.us(-599125223), 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Button20.ForeColor = System.Drawing.Color.Black
        Button20.Location = New System.Drawing.Point(769, 608)
        Button20.Name = CallerInspector.us(-599125000)
        Button20.Size = New System.Drawing.Size(130, 82)
        Button20.TabIndex = 12
        Button20.TabStop = False
        Button20.Text = CallerInspector.us(-599077310)
        Button20.UseVisualStyleBackColor = False
        '
        'Label02
        '
        Label02.BackColor = System.Drawing.Color.Transparent
        Label02.Font = New System.Drawing.Font(CallerInspector.us(-599124830), 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label02.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label02.Location = New System.Drawing.Point(0, 35)
        Label02.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Label02.Name = CallerInspector.us(-599075326)
        Label02.Size = New System.Drawing.Size(403, 49)
        Label02.TabIndex = 91
        Label02.Text = CallerInspector.us(-599075085)
        Label02.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox05
        '
        TextBox05.BackColor = System.Drawing.Color.LightGoldenrodYellow
        TextBox05.Font = New System.Drawing.Font(CallerInspector.us(-599124830), 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TextBox05.ForeColor = System.Drawing.Color.Black
        TextBox05.Location = New System.Drawing.Point(278, 229)
        TextBox05.Margin = New System.Windows.Forms.Padding(4)
        TextBox05.MaxLength = 12
        TextBox05.Name = CallerInspector.us(-599075098)
        TextBox05.Size = New System.Drawing.Size(310, 40)
        TextBox05.TabIndex = 3
        TextBox05.Tag = CallerInspector.us(-599074919)
        TextBox05.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        TextBox05.Visible = False
        '
        'Label03
        '
        Label03.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Label03.BackColor = System.Drawing.Color.LightGray
        Label03.FlatStyle = System.Windows.Forms.FlatStyle.System
        Label03.Font = New System.Drawing.Font(CallerInspector.us(-599124830), 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label03.ForeColor = System.Drawing.Color.Firebrick
        Label03.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Label03.Location = New System.Drawing.Point(399, 35)
        Label03.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Label03.Name = CallerInspector.us(-599075125)
        Label03.Size = New System.Drawing.Size(500, 49)
        Label03.TabIndex = 92
        Label03.Text = CallerInspector.us(-599106999)
        Label03.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label04
        '
        Label04.BackColor = System.Drawing.Color.LightBlue
        Label04.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label04.FlatStyle = System.Windows.Forms.FlatStyle.System
        Label04.Font = New System.Drawing.Font(CallerInspector.us(-599124830), 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label04.ForeColor = System.Drawing.Color.DarkRed
        Label04.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Label04.Location = New System.Drawing.Point(278, 605)
        Label04.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Label04.Name = CallerInspector.us(-599075139)
        Label04.Size = New System.Drawing.Size(310, 39)
        Label04.TabIndex = 93
        Label04.Text = CallerInspector.us(-599106999)
        Label04.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label05
        '
        Label05.BackColor = System.Drawing.Color.Transparent
        Label05.Font = New System.Drawing.Font(CallerInspector.us(-599124830), 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label05.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label05.Location = New System.Drawing.Point(4, 197)
        Label05.Name = CallerInspector.us(-599123951)
        Label05.Size = New System.Drawing.Size(581, 29)
        Label05.TabIndex = 106
        Label05.Text = CallerInspector.us(-599075165)
        Label05.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label06
        '
        Label06.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Label06.BackColor = System.Drawing.Color.Transparent
        Label06.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Label06.Font = New System.Drawing.Font(CallerInspector.us(-599123934), 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label06.ForeColor = System.Drawing.Color.SteelBlue
        Label06.Location = New System.Drawing.Point(0, 0)
        Label06.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Label06.Name = CallerInspector.us(-599072166)
        Label06.Size = New System.Drawing.Size(908, 31)
        Label06.TabIndex = 250
        Label06.Text = CallerInspector.us(-599075191)
        Label06.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label07
        '
        Label07.BackColor = System.Drawing.Color.LightGreen
        Label07.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label07.FlatStyle = System.Windows.Forms.FlatStyle.System
        Label07.Font = New System.Drawing.Font(CallerInspector.us(-599124830), 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label07.ForeColor = System.Drawing.Color.DarkRed
        Label07.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Label07.Location = New System.Drawing.Point(278, 654)
        Label07.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Label07.Name = CallerInspector.us(-599075459)
        Label07.Size = New System.Drawing.Size(310, 39)
        Label07.TabIndex = 251
        Label07.Text = CallerInspector.us(-599106999)
        Label07.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label08
        '
        Label08.AutoSize = True
        Label08.BackColor = System.Drawing.Color.Transparent
        Label08.Font = New System.Drawing.Font(CallerInspector.us(-599124830), 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label08.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label08.Location = New System.Drawing.Point(12, 657)
        Label08.Name = CallerInspector.us(-599075488)
        Label08.Size = New System.Drawing.Size(203, 33)
        Label08.TabIndex = 252
        Label08.Text = CallerInspector.us(-599075502)
        Label08.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox06
        '
        TextBox06.BackColor = System.Drawing.Color.LightGoldenrodYellow
        TextBox06.Font = New System.Drawing.Font(CallerInspector.us(-599124830), 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TextBox06.ForeColor = System.Drawing.Color.Black
        TextBox06.Location = New System.Drawing.Point(278, 105)
        TextBox06.Margin = New System.Windows.Forms.Padding(4)
        TextBox06.MaxLength = 12
        TextBox06.Name = CallerInspector.us(-599075527)
        TextBox06.Size = New System.Drawing.Size(310, 40)
        TextBox06.TabIndex = 1
        TextBox06.Tag = CallerInspector.us(-599074919)
        TextBox06.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        TextBox06.Visible = False
        '
        'Button21
        '
        Button21.AutoSize = True
        Button21.BackColor = System.Drawing.Color.Coral
        Button21.CausesValidation = False
        Button21.Font = New System.Drawing.Font(CallerInspector.us(-599124830), 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Button21.ForeColor = System.Drawing.Color.Black
        Button21.Location = New System.Drawing.Point(5, 105)
        Button21.Name = CallerInspector.us(-599075541)
        Button21.Size = New System.Drawing.Size(259, 40)
        Button21.TabIndex = 254
        Button21.Tag = CallerInspector.us(-599070584)
        Button21.Text = CallerInspector.us(-599070584)
        Button21.UseVisualStyleBackColor = False
        Button21.Visible = False
        '
        'Button22
        '
        Button22.AutoSize = True
        Button22.BackColor = System.Drawing.Color.RosyBrown
        Button22.CausesValidation = False
        Button22.Font = New System.Drawing.Font(CallerInspector.us(-599124830), 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Button22.ForeColor = System.Drawing.Color.Black
        Button22.Location = New System.Drawing.Point(5, 459)
        Button22.Name = CallerInspector.us(-599075555)
        Button22.Size = New System.Drawing.Size(259, 40)
        Button22.TabIndex = 46
        Button22.Text = CallerInspector.us(-599125380)
        Button22.UseVisualStyleBackColor = False
        Button22.Visible = False
        '
        'Button23
        '
        Button23.AutoSize = True
        Button23.BackColor = System.Drawing.Color.RosyBrown
        Button23.CausesValidation = False
        Button23.Font = New System.Drawing.Font(CallerInspector.us(-599124830), 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Button23.ForeColor = System.Drawing.Color.Black
        Button23.Location = New System.Drawing.Point(5, 505)
        Button23.Name = CallerInspector.us(-599075571)
        Button23.Size = New System.Drawing.Size(259, 40)
        Button23.TabIndex = 47
        Button23.Text = CallerInspector.us(-599125109)
        Button23.UseVisualStyleBackColor = False
        Button23.Visible = False
        '
        'TextBox07
        '
        TextBox07.BackColor = System.Drawing.Color.LightGoldenrodYellow
        TextBox07.Font = New System.Drawing.Font(CallerInspector.us(-599124830), 21.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TextBox07.ForeColor = System.Drawing.Color.Black
        TextBox07.Location = New System.Drawing.Point(278, 459)
        TextBox07.Margin = New System.Windows.Forms.Padding(4)
        TextBox07.MaxLength = 12
        TextBox07.Name = CallerInspector.us(-599075331)
        TextBox07.Size = New System.Drawing.Size(310, 39)
        TextBox07.TabIndex = 8
        TextBox07.Tag = CallerInspector.us(-599074919)
        TextBox07.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        TextBox07.Visible = False
        '
        'TextBox08
        '
        TextBox08.BackColor = System.Drawing.Color.LightGoldenrodYellow
        TextBox08.Font = New System.Drawing.Font(CallerInspector.us(-599124830), 21.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TextBox08.ForeColor = System.Drawing.Color.Black
        TextBox08.Location = New System.Drawing.Point(278, 505)
        TextBox08.Margin = New System.Windows.Forms.Padding(4)
        TextBox08.MaxLength = 12
        TextBox08.Name = CallerInspector.us(-599075346)
        TextBox08.Size = New System.Drawing.Size(310, 39)
        TextBox08.TabIndex = 9
        TextBox08.Tag = CallerInspector.us(-599074919)
        TextBox08.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        TextBox08.Visible = False
        '
        'Button24
        '
        Button24.AutoSize = True
        Button24.BackColor = System.Drawing.Color.RosyBrown
        Button24.CausesValidation = False
        Button24.Font = New System.Drawing.Font(CallerInspector.us(-599124830), 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Button24.ForeColor = System.Drawing.Color.Black
        Button24.Location = New System.Drawing.Point(5, 551)
        Button24.Name = CallerInspector.us(-599075373)
        Button24.Size = New System.Drawing.Size(259, 40)
        Button24.TabIndex = 48
        Button24.Text = CallerInspector.us(-599125082)
        Button24.UseVisualStyleBackColor = False
        Button24.Visible = False
        '
        'TextBox09
        '
        TextBox09.BackColor = System.Drawing.Color.LightGoldenrodYellow
        TextBox09.Font = New System.Drawing.Font(CallerInspector.us(-599124830), 21.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TextBox09.ForeColor = System.Drawing.Color.Black
        TextBox09.Location = New System.Drawing.Point(278, 552)
        TextBox09.Margin = New System.Windows.Forms.Padding(4)
        TextBox09.MaxLength = 12
        TextBox09.Name = CallerInspector.us(-599075389)
        TextBox09.Size = New System.Drawing.Size(310, 39)
        TextBox09.TabIndex = 10
        TextBox09.Tag = CallerInspector.us(-599074919)
        TextBox09.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        TextBox09.Visible = False
        '
        'TextBox10
        '
        TextBox10.BackColor = System.Drawing.Color.LightGoldenrodYellow
        TextBox10.Font = New System.Drawing.Font(CallerInspector.us(-599124830), 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TextBox10.ForeColor = System.Drawing.Color.Black
        TextBox10.Location = New System.Drawing.Point(278, 153)
        TextBox10.Margin = New System.Windows.Forms.Padding(4)
        TextBox10.MaxLength = 12
        TextBox10.Name = CallerInspector.us(-599075404)
        TextBox10.Size = New System.Drawing.Size(310, 40)
        TextBox10.TabIndex = 2
        TextBox10.Tag = CallerInspector.us(-599074919)
        TextBox10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        TextBox10.Visible = False
        '
        'Button25
        '
        Button25.AutoSize = True
        Button25.BackColor = System.Drawing.Color.Coral
        Button25.CausesValidation = False
        Button25.Font = New System.Drawing.Font(CallerInspector.us(-599124830), 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Button25.ForeColor = System.Drawing.Color.Black
        Button25.Location = New System.Drawing.Point(5, 153)
        Button25.Name = CallerInspector.us(-599075431)
        Button25.Size = New System.Drawing.Size(259, 40)
        Button25.TabIndex = 256
        Button25.Tag = CallerInspector.us(-599075446)
        Button25.Text = CallerInspector.us(-599075718)
        Button25.UseVisualStyleBackColor = False
        Button25.Visible = False
        '
        'Button26
        '
        Button26.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Button26.AutoSize = True
        Button26.BackColor = System.Drawing.Color.LemonChiffon
        Button26.CausesValidation = False
        Button26.Font = New System.Drawing.Font(CallerInspector.us(-599124830), 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Button26.ForeColor = System.Drawing.Color.Black
        Button26.Location = New System.Drawing.Point(769, 532)
        Button26.Name = CallerInspector.us(-599075731)
        Button26.Size = New System.Drawing.Size(129, 70)
        Button26.TabIndex = 260
        Button26.Text = CallerInspector.us(-599075760)
        Button26.UseVisualStyleBackColor = False
        '
        'MainForm4
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGray
        Me.ClientSize = New System.Drawing.Size(910, 698)
        Me.ControlBox = False
        Me.Controls.Add(Button26)
        Me.Controls.Add(Button25)
        Me.Controls.Add(TextBox10)
        Me.Controls.Add(TextBox09)
        Me.Controls.Add(Button24)
        Me.Controls.Add(TextBox08)
        Me.Controls.Add(TextBox07)
        Me.Controls.Add(Button23)
        Me.Controls.Add(Button22)
        Me.Controls.Add(Button21)
        Me.Controls.Add(TextBox06)
        Me.Controls.Add(Label08)
        Me.Controls.Add(Label07)
        Me.Controls.Add(Label06)
        Me.Controls.Add(Label05)
        Me.Controls.Add(Label04)
        Me.Controls.Add(Label03)
        Me.Controls.Add(TextBox05)
        Me.Controls.Add(Label02)
        Me.Controls.Add(Button20)
        Me.Controls.Add(Button19)
        Me.Controls.Add(TextBox04)
        Me.Controls.Add(TextBox03)
        Me.Controls.Add(Button18)
        Me.Controls.Add(Label01)
        Me.Controls.Add(TextBox02)
        Me.Controls.Add(Button17)
        Me.Controls.Add(TextBox01)
        Me.Controls.Add(Button16)
        Me.Controls.Add(Button15)
        Me.Controls.Add(Button13)
        Me.Controls.Add(Button14)
        Me.Controls.Add(Button12)
        Me.Controls.Add(Button11)
        Me.Controls.Add(Button01)
        Me.Controls.Add(Button02)
        Me.Controls.Add(Button03)
        Me.Controls.Add(Button04)
        Me.Controls.Add(Button05)
        Me.Controls.Add(Button06)
        Me.Controls.Add(Button07)
        Me.Controls.Add(Button08)
        Me.Controls.Add(Button09)
        Me.Controls.Add(Button10)
        Me.Font = New System.Drawing.Font(CallerInspector.us(-599124830), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(30, 20)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = CallerInspector.us(-599075782)
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.TopMost = True
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
