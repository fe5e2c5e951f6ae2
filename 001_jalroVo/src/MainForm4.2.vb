Partial Public NotInheritable Class MainForm4
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        SetButton01(New System.Windows.Forms.Button())
        SetButton02(New System.Windows.Forms.Button())
        SetButton03(New System.Windows.Forms.Button())
        SetButton04(New System.Windows.Forms.Button())
        SetButton05(New System.Windows.Forms.Button())
        SetButton06(New System.Windows.Forms.Button())
        SetButton07(New System.Windows.Forms.Button())
        SetButton08(New System.Windows.Forms.Button())
        SetButton09(New System.Windows.Forms.Button())
        SetButton10(New System.Windows.Forms.Button())
        SetButton11(New System.Windows.Forms.Button())
        SetButton12(New System.Windows.Forms.Button())
        SetButton13(New System.Windows.Forms.Button())
        SetButton14(New System.Windows.Forms.Button())
        SetButton15(New System.Windows.Forms.Button())
        SetButton16(New System.Windows.Forms.Button())
        SetTextBox01(New System.Windows.Forms.TextBox())
        SetTextBox02(New System.Windows.Forms.TextBox())
        SetButton17(New System.Windows.Forms.Button())
        SetLabel01(New System.Windows.Forms.Label())
        SetTextBox03(New System.Windows.Forms.TextBox())
        SetButton18(New System.Windows.Forms.Button())
        SetTextBox04(New System.Windows.Forms.TextBox())
        SetButton19(New System.Windows.Forms.Button())
        SetButton20(New System.Windows.Forms.Button())
        SetLabel02(New System.Windows.Forms.Label())
        SetTextBox05(New System.Windows.Forms.TextBox())
        SetLabel03(New System.Windows.Forms.Label())
        SetLabel04(New System.Windows.Forms.Label())
        SetLabel05(New System.Windows.Forms.Label())
        SetLabel06(New System.Windows.Forms.Label())
        SetLabel07(New System.Windows.Forms.Label())
        SetLabel08(New System.Windows.Forms.Label())
        SetTextBox06(New System.Windows.Forms.TextBox())
        SetButton21(New System.Windows.Forms.Button())
        SetButton22(New System.Windows.Forms.Button())
        SetButton23(New System.Windows.Forms.Button())
        SetTextBox07(New System.Windows.Forms.TextBox())
        SetTextBox08(New System.Windows.Forms.TextBox())
        SetButton24(New System.Windows.Forms.Button())
        SetTextBox09(New System.Windows.Forms.TextBox())
        SetTextBox10(New System.Windows.Forms.TextBox())
        SetButton25(New System.Windows.Forms.Button())
        SetButton26(New System.Windows.Forms.Button())
        Me.SuspendLayout()
        '
        'Button01
        '
        GetButton01().Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        GetButton01().AutoSize = True
        GetButton01().BackColor = System.Drawing.Color.Lavender
        GetButton01().Font = New System.Drawing.Font(CallerInspector.us(-599124830), 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GetButton01().ForeColor = System.Drawing.Color.Black
        GetButton01().Location = New System.Drawing.Point(631, 378)
        GetButton01().Margin = New System.Windows.Forms.Padding(4)
        GetButton01().Name = CallerInspector.us(-599125041)
        GetButton01().Size = New System.Drawing.Size(175, 70)
        GetButton01().TabIndex = 20
        GetButton01().Text = CallerInspector.us(-599107006)
        GetButton01().UseVisualStyleBackColor = False
        '
        'Button02
        '
        GetButton02().Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        GetButton02().AutoSize = True
        GetButton02().BackColor = System.Drawing.Color.Lavender
        GetButton02().Font = New System.Drawing.Font(CallerInspector.us(-599124830), 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GetButton02().ForeColor = System.Drawing.Color.Black
        GetButton02().Location = New System.Drawing.Point(814, 105)
        GetButton02().Margin = New System.Windows.Forms.Padding(4)
        GetButton02().Name = CallerInspector.us(-599125064)
        GetButton02().Size = New System.Drawing.Size(85, 84)
        GetButton02().TabIndex = 30
        GetButton02().Text = CallerInspector.us(-599125067)
        GetButton02().UseVisualStyleBackColor = False
        '
        'Button03
        '
        GetButton03().Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        GetButton03().AutoSize = True
        GetButton03().BackColor = System.Drawing.Color.Lavender
        GetButton03().Font = New System.Drawing.Font(CallerInspector.us(-599124830), 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GetButton03().ForeColor = System.Drawing.Color.Black
        GetButton03().Location = New System.Drawing.Point(721, 105)
        GetButton03().Margin = New System.Windows.Forms.Padding(4)
        GetButton03().Name = CallerInspector.us(-599125075)
        GetButton03().Size = New System.Drawing.Size(85, 84)
        GetButton03().TabIndex = 29
        GetButton03().Text = CallerInspector.us(-599125082)
        GetButton03().UseVisualStyleBackColor = False
        '
        'Button04
        '
        GetButton04().Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        GetButton04().AutoSize = True
        GetButton04().BackColor = System.Drawing.Color.Lavender
        GetButton04().Font = New System.Drawing.Font(CallerInspector.us(-599124830), 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GetButton04().ForeColor = System.Drawing.Color.Black
        GetButton04().Location = New System.Drawing.Point(631, 105)
        GetButton04().Margin = New System.Windows.Forms.Padding(4)
        GetButton04().Name = CallerInspector.us(-599125090)
        GetButton04().Size = New System.Drawing.Size(85, 84)
        GetButton04().TabIndex = 28
        GetButton04().Text = CallerInspector.us(-599125109)
        GetButton04().UseVisualStyleBackColor = False
        '
        'Button05
        '
        GetButton05().Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        GetButton05().AutoSize = True
        GetButton05().BackColor = System.Drawing.Color.Lavender
        GetButton05().Font = New System.Drawing.Font(CallerInspector.us(-599124830), 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GetButton05().ForeColor = System.Drawing.Color.Black
        GetButton05().Location = New System.Drawing.Point(814, 194)
        GetButton05().Margin = New System.Windows.Forms.Padding(4)
        GetButton05().Name = CallerInspector.us(-599125117)
        GetButton05().Size = New System.Drawing.Size(85, 84)
        GetButton05().TabIndex = 27
        GetButton05().Text = CallerInspector.us(-599125380)
        GetButton05().UseVisualStyleBackColor = False
        '
        'Button06
        '
        GetButton06().Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        GetButton06().AutoSize = True
        GetButton06().BackColor = System.Drawing.Color.Lavender
        GetButton06().Font = New System.Drawing.Font(CallerInspector.us(-599124830), 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GetButton06().ForeColor = System.Drawing.Color.Black
        GetButton06().Location = New System.Drawing.Point(721, 194)
        GetButton06().Margin = New System.Windows.Forms.Padding(4)
        GetButton06().Name = CallerInspector.us(-599125388)
        GetButton06().Size = New System.Drawing.Size(85, 84)
        GetButton06().TabIndex = 26
        GetButton06().Text = CallerInspector.us(-599125407)
        GetButton06().UseVisualStyleBackColor = False
        '
        'Button07
        '
        GetButton07().Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        GetButton07().AutoSize = True
        GetButton07().BackColor = System.Drawing.Color.Lavender
        GetButton07().Font = New System.Drawing.Font(CallerInspector.us(-599124830), 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GetButton07().ForeColor = System.Drawing.Color.Black
        GetButton07().Location = New System.Drawing.Point(631, 194)
        GetButton07().Margin = New System.Windows.Forms.Padding(4)
        GetButton07().Name = CallerInspector.us(-599125415)
        GetButton07().Size = New System.Drawing.Size(85, 84)
        GetButton07().TabIndex = 25
        GetButton07().Text = CallerInspector.us(-599125422)
        GetButton07().UseVisualStyleBackColor = False
        '
        'Button08
        '
        GetButton08().Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        GetButton08().AutoSize = True
        GetButton08().BackColor = System.Drawing.Color.Lavender
        GetButton08().Font = New System.Drawing.Font(CallerInspector.us(-599124830), 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GetButton08().ForeColor = System.Drawing.Color.Black
        GetButton08().Location = New System.Drawing.Point(814, 286)
        GetButton08().Margin = New System.Windows.Forms.Padding(4)
        GetButton08().Name = CallerInspector.us(-599125430)
        GetButton08().Size = New System.Drawing.Size(85, 84)
        GetButton08().TabIndex = 24
        GetButton08().Text = CallerInspector.us(-599125433)
        GetButton08().UseVisualStyleBackColor = False
        '
        'Button09
        '
        GetButton09().Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        GetButton09().AutoSize = True
        GetButton09().BackColor = System.Drawing.Color.Lavender
        GetButton09().Font = New System.Drawing.Font(CallerInspector.us(-599124830), 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GetButton09().ForeColor = System.Drawing.Color.Black
        GetButton09().Location = New System.Drawing.Point(721, 286)
        GetButton09().Margin = New System.Windows.Forms.Padding(4)
        GetButton09().Name = CallerInspector.us(-599125441)
        GetButton09().Size = New System.Drawing.Size(85, 84)
        GetButton09().TabIndex = 23
        GetButton09().Text = CallerInspector.us(-599125464)
        GetButton09().UseVisualStyleBackColor = False
        '
        'Button10
        '
        GetButton10().Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        GetButton10().AutoSize = True
        GetButton10().BackColor = System.Drawing.Color.Lavender
        GetButton10().Font = New System.Drawing.Font(CallerInspector.us(-599124830), 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GetButton10().ForeColor = System.Drawing.Color.Black
        GetButton10().Location = New System.Drawing.Point(631, 286)
        GetButton10().Margin = New System.Windows.Forms.Padding(4)
        GetButton10().Name = CallerInspector.us(-599125472)
        GetButton10().Size = New System.Drawing.Size(85, 84)
        GetButton10().TabIndex = 22
        GetButton10().Text = CallerInspector.us(-599125475)
        GetButton10().UseVisualStyleBackColor = False
        '
        'Button11
        '
        GetButton11().Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        GetButton11().AutoSize = True
        GetButton11().BackColor = System.Drawing.Color.Lavender
        GetButton11().Font = New System.Drawing.Font(CallerInspector.us(-599124830), 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GetButton11().ForeColor = System.Drawing.Color.Black
        GetButton11().Location = New System.Drawing.Point(814, 377)
        GetButton11().Margin = New System.Windows.Forms.Padding(4)
        GetButton11().Name = CallerInspector.us(-599075013)
        GetButton11().Size = New System.Drawing.Size(85, 70)
        GetButton11().TabIndex = 21
        GetButton11().Text = CallerInspector.us(-599101827)
        GetButton11().UseVisualStyleBackColor = False
        '
        'Button12
        '
        GetButton12().Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        GetButton12().AutoSize = True
        GetButton12().BackColor = System.Drawing.Color.SpringGreen
        GetButton12().Font = New System.Drawing.Font(CallerInspector.us(-599125223), 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GetButton12().ForeColor = System.Drawing.Color.Black
        GetButton12().Location = New System.Drawing.Point(611, 608)
        GetButton12().Name = CallerInspector.us(-599075018)
        GetButton12().Size = New System.Drawing.Size(150, 82)
        GetButton12().TabIndex = 11
        GetButton12().Text = CallerInspector.us(-599075048)
        GetButton12().UseVisualStyleBackColor = False
        '
        'Button13
        '
        GetButton13().Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        GetButton13().AutoSize = True
        GetButton13().BackColor = System.Drawing.Color.Lavender
        GetButton13().Font = New System.Drawing.Font(CallerInspector.us(-599124830), 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GetButton13().ForeColor = System.Drawing.Color.Black
        GetButton13().Location = New System.Drawing.Point(631, 455)
        GetButton13().Margin = New System.Windows.Forms.Padding(4)
        GetButton13().Name = CallerInspector.us(-599125015)
        GetButton13().Size = New System.Drawing.Size(130, 70)
        GetButton13().TabIndex = 31
        GetButton13().Text = CallerInspector.us(-599075071)
        GetButton13().UseVisualStyleBackColor = False
        '
        'Button14
        '
        GetButton14().Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        GetButton14().AutoSize = True
        GetButton14().BackColor = System.Drawing.Color.Lavender
        GetButton14().Font = New System.Drawing.Font(CallerInspector.us(-599124830), 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GetButton14().ForeColor = System.Drawing.Color.Black
        GetButton14().Location = New System.Drawing.Point(769, 455)
        GetButton14().Margin = New System.Windows.Forms.Padding(4)
        GetButton14().Name = CallerInspector.us(-599074829)
        GetButton14().Size = New System.Drawing.Size(130, 70)
        GetButton14().TabIndex = 32
        GetButton14().Text = CallerInspector.us(-599074848)
        GetButton14().UseVisualStyleBackColor = False
        '
        'Button15
        '
        GetButton15().AutoSize = True
        GetButton15().BackColor = System.Drawing.Color.RosyBrown
        GetButton15().CausesValidation = False
        GetButton15().Font = New System.Drawing.Font(CallerInspector.us(-599124830), 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GetButton15().ForeColor = System.Drawing.Color.Black
        GetButton15().Location = New System.Drawing.Point(5, 229)
        GetButton15().Name = CallerInspector.us(-599074860)
        GetButton15().Size = New System.Drawing.Size(259, 40)
        GetButton15().TabIndex = 41
        GetButton15().Text = CallerInspector.us(-599125475)
        GetButton15().UseVisualStyleBackColor = False
        GetButton15().Visible = False
        '
        'Button16
        '
        GetButton16().AutoSize = True
        GetButton16().BackColor = System.Drawing.Color.RosyBrown
        GetButton16().CausesValidation = False
        GetButton16().Font = New System.Drawing.Font(CallerInspector.us(-599124830), 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GetButton16().ForeColor = System.Drawing.Color.Black
        GetButton16().Location = New System.Drawing.Point(5, 275)
        GetButton16().Name = CallerInspector.us(-599074876)
        GetButton16().Size = New System.Drawing.Size(259, 40)
        GetButton16().TabIndex = 42
        GetButton16().Text = CallerInspector.us(-599125464)
        GetButton16().UseVisualStyleBackColor = False
        GetButton16().Visible = False
        '
        'TextBox01
        '
        GetTextBox01().BackColor = System.Drawing.Color.LightGoldenrodYellow
        GetTextBox01().Font = New System.Drawing.Font(CallerInspector.us(-599124830), 21.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GetTextBox01().ForeColor = System.Drawing.Color.Black
        GetTextBox01().Location = New System.Drawing.Point(278, 275)
        GetTextBox01().Margin = New System.Windows.Forms.Padding(4)
        GetTextBox01().MaxLength = 12
        GetTextBox01().Name = CallerInspector.us(-599074892)
        GetTextBox01().Size = New System.Drawing.Size(310, 39)
        GetTextBox01().TabIndex = 4
        GetTextBox01().Tag = CallerInspector.us(-599074919)
        GetTextBox01().TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        GetTextBox01().Visible = False
        '
        'TextBox02
        '
        GetTextBox02().BackColor = System.Drawing.Color.LightGoldenrodYellow
        GetTextBox02().Font = New System.Drawing.Font(CallerInspector.us(-599124830), 21.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GetTextBox02().ForeColor = System.Drawing.Color.Black
        GetTextBox02().Location = New System.Drawing.Point(278, 321)
        GetTextBox02().Margin = New System.Windows.Forms.Padding(4)
        GetTextBox02().MaxLength = 12
        GetTextBox02().Name = CallerInspector.us(-599074925)
        GetTextBox02().Size = New System.Drawing.Size(310, 39)
        GetTextBox02().TabIndex = 5
        GetTextBox02().Tag = CallerInspector.us(-599074919)
        GetTextBox02().TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        GetTextBox02().Visible = False
        '
        'Button17
        '
        GetButton17().AutoSize = True
        GetButton17().BackColor = System.Drawing.Color.RosyBrown
        GetButton17().CausesValidation = False
        GetButton17().Font = New System.Drawing.Font(CallerInspector.us(-599124830), 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GetButton17().ForeColor = System.Drawing.Color.Black
        GetButton17().Location = New System.Drawing.Point(5, 321)
        GetButton17().Name = CallerInspector.us(-599074940)
        GetButton17().Size = New System.Drawing.Size(259, 40)
        GetButton17().TabIndex = 43
        GetButton17().Text = CallerInspector.us(-599125433)
        GetButton17().UseVisualStyleBackColor = False
        GetButton17().Visible = False
        '
        'Label01
        '
        GetLabel01().AutoSize = True
        GetLabel01().BackColor = System.Drawing.Color.Transparent
        GetLabel01().Font = New System.Drawing.Font(CallerInspector.us(-599124830), 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GetLabel01().ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        GetLabel01().Location = New System.Drawing.Point(12, 608)
        GetLabel01().Name = CallerInspector.us(-599075212)
        GetLabel01().Size = New System.Drawing.Size(213, 33)
        GetLabel01().TabIndex = 79
        GetLabel01().Text = CallerInspector.us(-599075239)
        GetLabel01().TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox03
        '
        GetTextBox03().BackColor = System.Drawing.Color.LightGoldenrodYellow
        GetTextBox03().Font = New System.Drawing.Font(CallerInspector.us(-599124830), 21.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GetTextBox03().ForeColor = System.Drawing.Color.Black
        GetTextBox03().Location = New System.Drawing.Point(278, 367)
        GetTextBox03().Margin = New System.Windows.Forms.Padding(4)
        GetTextBox03().MaxLength = 12
        GetTextBox03().Name = CallerInspector.us(-599075252)
        GetTextBox03().Size = New System.Drawing.Size(310, 39)
        GetTextBox03().TabIndex = 6
        GetTextBox03().Tag = CallerInspector.us(-599074919)
        GetTextBox03().TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        GetTextBox03().Visible = False
        '
        'Button18
        '
        GetButton18().AutoSize = True
        GetButton18().BackColor = System.Drawing.Color.RosyBrown
        GetButton18().CausesValidation = False
        GetButton18().Font = New System.Drawing.Font(CallerInspector.us(-599124830), 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GetButton18().ForeColor = System.Drawing.Color.Black
        GetButton18().Location = New System.Drawing.Point(5, 367)
        GetButton18().Name = CallerInspector.us(-599075279)
        GetButton18().Size = New System.Drawing.Size(259, 40)
        GetButton18().TabIndex = 44
        GetButton18().Text = CallerInspector.us(-599125422)
        GetButton18().UseVisualStyleBackColor = False
        GetButton18().Visible = False
        '
        'TextBox04
        '
        GetTextBox04().BackColor = System.Drawing.Color.LightGoldenrodYellow
        GetTextBox04().Font = New System.Drawing.Font(CallerInspector.us(-599124830), 21.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GetTextBox04().ForeColor = System.Drawing.Color.Black
        GetTextBox04().Location = New System.Drawing.Point(278, 413)
        GetTextBox04().Margin = New System.Windows.Forms.Padding(4)
        GetTextBox04().MaxLength = 12
        GetTextBox04().Name = CallerInspector.us(-599075295)
        GetTextBox04().Size = New System.Drawing.Size(310, 39)
        GetTextBox04().TabIndex = 7
        GetTextBox04().Tag = CallerInspector.us(-599074919)
        GetTextBox04().TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        GetTextBox04().Visible = False
        '
        'Button19
        '
        GetButton19().AutoSize = True
        GetButton19().BackColor = System.Drawing.Color.RosyBrown
        GetButton19().CausesValidation = False
        GetButton19().Font = New System.Drawing.Font(CallerInspector.us(-599124830), 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GetButton19().ForeColor = System.Drawing.Color.Black
        GetButton19().Location = New System.Drawing.Point(5, 413)
        GetButton19().Name = CallerInspector.us(-599075310)
        GetButton19().Size = New System.Drawing.Size(259, 40)
        GetButton19().TabIndex = 45
        GetButton19().Text = CallerInspector.us(-599125407)
        GetButton19().UseVisualStyleBackColor = False
        GetButton19().Visible = False
        '
        'Button20
        '
        GetButton20().Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        GetButton20().AutoSize = True
        GetButton20().BackColor = System.Drawing.Color.Crimson
        GetButton20().CausesValidation = False
        GetButton20().Font = New System.Drawing.Font(CallerInspector.us(-599125223), 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GetButton20().ForeColor = System.Drawing.Color.Black
        GetButton20().Location = New System.Drawing.Point(769, 608)
        GetButton20().Name = CallerInspector.us(-599125000)
        GetButton20().Size = New System.Drawing.Size(130, 82)
        GetButton20().TabIndex = 12
        GetButton20().TabStop = False
        GetButton20().Text = CallerInspector.us(-599077310)
        GetButton20().UseVisualStyleBackColor = False
        '
        'Label02
        '
        GetLabel02().BackColor = System.Drawing.Color.Transparent
        GetLabel02().Font = New System.Drawing.Font(CallerInspector.us(-599124830), 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GetLabel02().ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        GetLabel02().Location = New System.Drawing.Point(0, 35)
        GetLabel02().Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        GetLabel02().Name = CallerInspector.us(-599075326)
        GetLabel02().Size = New System.Drawing.Size(403, 49)
        GetLabel02().TabIndex = 91
        GetLabel02().Text = CallerInspector.us(-599075085)
        GetLabel02().TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox05
        '
        GetTextBox05().BackColor = System.Drawing.Color.LightGoldenrodYellow
        GetTextBox05().Font = New System.Drawing.Font(CallerInspector.us(-599124830), 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GetTextBox05().ForeColor = System.Drawing.Color.Black
        GetTextBox05().Location = New System.Drawing.Point(278, 229)
        GetTextBox05().Margin = New System.Windows.Forms.Padding(4)
        GetTextBox05().MaxLength = 12
        GetTextBox05().Name = CallerInspector.us(-599075098)
        GetTextBox05().Size = New System.Drawing.Size(310, 40)
        GetTextBox05().TabIndex = 3
        GetTextBox05().Tag = CallerInspector.us(-599074919)
        GetTextBox05().TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        GetTextBox05().Visible = False
        '
        'Label03
        '
        GetLabel03().Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        GetLabel03().BackColor = System.Drawing.Color.LightGray
        GetLabel03().FlatStyle = System.Windows.Forms.FlatStyle.System
        GetLabel03().Font = New System.Drawing.Font(CallerInspector.us(-599124830), 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GetLabel03().ForeColor = System.Drawing.Color.Firebrick
        GetLabel03().ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        GetLabel03().Location = New System.Drawing.Point(399, 35)
        GetLabel03().Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        GetLabel03().Name = CallerInspector.us(-599075125)
        GetLabel03().Size = New System.Drawing.Size(500, 49)
        GetLabel03().TabIndex = 92
        GetLabel03().Text = CallerInspector.us(-599106999)
        GetLabel03().TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label04
        '
        GetLabel04().BackColor = System.Drawing.Color.LightBlue
        GetLabel04().BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        GetLabel04().FlatStyle = System.Windows.Forms.FlatStyle.System
        GetLabel04().Font = New System.Drawing.Font(CallerInspector.us(-599124830), 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GetLabel04().ForeColor = System.Drawing.Color.DarkRed
        GetLabel04().ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        GetLabel04().Location = New System.Drawing.Point(278, 605)
        GetLabel04().Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        GetLabel04().Name = CallerInspector.us(-599075139)
        GetLabel04().Size = New System.Drawing.Size(310, 39)
        GetLabel04().TabIndex = 93
        GetLabel04().Text = CallerInspector.us(-599106999)
        GetLabel04().TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label05
        '
        GetLabel05().BackColor = System.Drawing.Color.Transparent
        GetLabel05().Font = New System.Drawing.Font(CallerInspector.us(-599124830), 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GetLabel05().ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        GetLabel05().Location = New System.Drawing.Point(4, 197)
        GetLabel05().Name = CallerInspector.us(-599123951)
        GetLabel05().Size = New System.Drawing.Size(581, 29)
        GetLabel05().TabIndex = 106
        GetLabel05().Text = CallerInspector.us(-599075165)
        GetLabel05().TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label06
        '
        GetLabel06().Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        GetLabel06().BackColor = System.Drawing.Color.Transparent
        GetLabel06().FlatStyle = System.Windows.Forms.FlatStyle.Popup
        GetLabel06().Font = New System.Drawing.Font(CallerInspector.us(-599123934), 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GetLabel06().ForeColor = System.Drawing.Color.SteelBlue
        GetLabel06().Location = New System.Drawing.Point(0, 0)
        GetLabel06().Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        GetLabel06().Name = CallerInspector.us(-599072166)
        GetLabel06().Size = New System.Drawing.Size(908, 31)
        GetLabel06().TabIndex = 250
        GetLabel06().Text = CallerInspector.us(-599075191)
        GetLabel06().TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label07
        '
        GetLabel07().BackColor = System.Drawing.Color.LightGreen
        GetLabel07().BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        GetLabel07().FlatStyle = System.Windows.Forms.FlatStyle.System
        GetLabel07().Font = New System.Drawing.Font(CallerInspector.us(-599124830), 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GetLabel07().ForeColor = System.Drawing.Color.DarkRed
        GetLabel07().ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        GetLabel07().Location = New System.Drawing.Point(278, 654)
        GetLabel07().Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        GetLabel07().Name = CallerInspector.us(-599075459)
        GetLabel07().Size = New System.Drawing.Size(310, 39)
        GetLabel07().TabIndex = 251
        GetLabel07().Text = CallerInspector.us(-599106999)
        GetLabel07().TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label08
        '
        GetLabel08().AutoSize = True
        GetLabel08().BackColor = System.Drawing.Color.Transparent
        GetLabel08().Font = New System.Drawing.Font(CallerInspector.us(-599124830), 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GetLabel08().ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        GetLabel08().Location = New System.Drawing.Point(12, 657)
        GetLabel08().Name = CallerInspector.us(-599075488)
        GetLabel08().Size = New System.Drawing.Size(203, 33)
        GetLabel08().TabIndex = 252
        GetLabel08().Text = CallerInspector.us(-599075502)
        GetLabel08().TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox06
        '
        GetTextBox06().BackColor = System.Drawing.Color.LightGoldenrodYellow
        GetTextBox06().Font = New System.Drawing.Font(CallerInspector.us(-599124830), 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GetTextBox06().ForeColor = System.Drawing.Color.Black
        GetTextBox06().Location = New System.Drawing.Point(278, 105)
        GetTextBox06().Margin = New System.Windows.Forms.Padding(4)
        GetTextBox06().MaxLength = 12
        GetTextBox06().Name = CallerInspector.us(-599075527)
        GetTextBox06().Size = New System.Drawing.Size(310, 40)
        GetTextBox06().TabIndex = 1
        GetTextBox06().Tag = CallerInspector.us(-599074919)
        GetTextBox06().TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        GetTextBox06().Visible = False
        '
        'Button21
        '
        GetButton21().AutoSize = True
        GetButton21().BackColor = System.Drawing.Color.Coral
        GetButton21().CausesValidation = False
        GetButton21().Font = New System.Drawing.Font(CallerInspector.us(-599124830), 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GetButton21().ForeColor = System.Drawing.Color.Black
        GetButton21().Location = New System.Drawing.Point(5, 105)
        GetButton21().Name = CallerInspector.us(-599075541)
        GetButton21().Size = New System.Drawing.Size(259, 40)
        GetButton21().TabIndex = 254
        GetButton21().Tag = CallerInspector.us(-599070584)
        GetButton21().Text = CallerInspector.us(-599070584)
        GetButton21().UseVisualStyleBackColor = False
        GetButton21().Visible = False
        '
        'Button22
        '
        GetButton22().AutoSize = True
        GetButton22().BackColor = System.Drawing.Color.RosyBrown
        GetButton22().CausesValidation = False
        GetButton22().Font = New System.Drawing.Font(CallerInspector.us(-599124830), 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GetButton22().ForeColor = System.Drawing.Color.Black
        GetButton22().Location = New System.Drawing.Point(5, 459)
        GetButton22().Name = CallerInspector.us(-599075555)
        GetButton22().Size = New System.Drawing.Size(259, 40)
        GetButton22().TabIndex = 46
        GetButton22().Text = CallerInspector.us(-599125380)
        GetButton22().UseVisualStyleBackColor = False
        GetButton22().Visible = False
        '
        'Button23
        '
        GetButton23().AutoSize = True
        GetButton23().BackColor = System.Drawing.Color.RosyBrown
        GetButton23().CausesValidation = False
        GetButton23().Font = New System.Drawing.Font(CallerInspector.us(-599124830), 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GetButton23().ForeColor = System.Drawing.Color.Black
        GetButton23().Location = New System.Drawing.Point(5, 505)
        GetButton23().Name = CallerInspector.us(-599075571)
        GetButton23().Size = New System.Drawing.Size(259, 40)
        GetButton23().TabIndex = 47
        GetButton23().Text = CallerInspector.us(-599125109)
        GetButton23().UseVisualStyleBackColor = False
        GetButton23().Visible = False
        '
        'TextBox07
        '
        GetTextBox07().BackColor = System.Drawing.Color.LightGoldenrodYellow
        GetTextBox07().Font = New System.Drawing.Font(CallerInspector.us(-599124830), 21.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GetTextBox07().ForeColor = System.Drawing.Color.Black
        GetTextBox07().Location = New System.Drawing.Point(278, 459)
        GetTextBox07().Margin = New System.Windows.Forms.Padding(4)
        GetTextBox07().MaxLength = 12
        GetTextBox07().Name = CallerInspector.us(-599075331)
        GetTextBox07().Size = New System.Drawing.Size(310, 39)
        GetTextBox07().TabIndex = 8
        GetTextBox07().Tag = CallerInspector.us(-599074919)
        GetTextBox07().TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        GetTextBox07().Visible = False
        '
        'TextBox08
        '
        GetTextBox08().BackColor = System.Drawing.Color.LightGoldenrodYellow
        GetTextBox08().Font = New System.Drawing.Font(CallerInspector.us(-599124830), 21.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GetTextBox08().ForeColor = System.Drawing.Color.Black
        GetTextBox08().Location = New System.Drawing.Point(278, 505)
        GetTextBox08().Margin = New System.Windows.Forms.Padding(4)
        GetTextBox08().MaxLength = 12
        GetTextBox08().Name = CallerInspector.us(-599075346)
        GetTextBox08().Size = New System.Drawing.Size(310, 39)
        GetTextBox08().TabIndex = 9
        GetTextBox08().Tag = CallerInspector.us(-599074919)
        GetTextBox08().TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        GetTextBox08().Visible = False
        '
        'Button24
        '
        GetButton24().AutoSize = True
        GetButton24().BackColor = System.Drawing.Color.RosyBrown
        GetButton24().CausesValidation = False
        GetButton24().Font = New System.Drawing.Font(CallerInspector.us(-599124830), 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GetButton24().ForeColor = System.Drawing.Color.Black
        GetButton24().Location = New System.Drawing.Point(5, 551)
        GetButton24().Name = CallerInspector.us(-599075373)
        GetButton24().Size = New System.Drawing.Size(259, 40)
        GetButton24().TabIndex = 48
        GetButton24().Text = CallerInspector.us(-599125082)
        GetButton24().UseVisualStyleBackColor = False
        GetButton24().Visible = False
        '
        'TextBox09
        '
        GetTextBox09().BackColor = System.Drawing.Color.LightGoldenrodYellow
        GetTextBox09().Font = New System.Drawing.Font(CallerInspector.us(-599124830), 21.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GetTextBox09().ForeColor = System.Drawing.Color.Black
        GetTextBox09().Location = New System.Drawing.Point(278, 552)
        GetTextBox09().Margin = New System.Windows.Forms.Padding(4)
        GetTextBox09().MaxLength = 12
        GetTextBox09().Name = CallerInspector.us(-599075389)
        GetTextBox09().Size = New System.Drawing.Size(310, 39)
        GetTextBox09().TabIndex = 10
        GetTextBox09().Tag = CallerInspector.us(-599074919)
        GetTextBox09().TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        GetTextBox09().Visible = False
        '
        'TextBox10
        '
        GetTextBox10().BackColor = System.Drawing.Color.LightGoldenrodYellow
        GetTextBox10().Font = New System.Drawing.Font(CallerInspector.us(-599124830), 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GetTextBox10().ForeColor = System.Drawing.Color.Black
        GetTextBox10().Location = New System.Drawing.Point(278, 153)
        GetTextBox10().Margin = New System.Windows.Forms.Padding(4)
        GetTextBox10().MaxLength = 12
        GetTextBox10().Name = CallerInspector.us(-599075404)
        GetTextBox10().Size = New System.Drawing.Size(310, 40)
        GetTextBox10().TabIndex = 2
        GetTextBox10().Tag = CallerInspector.us(-599074919)
        GetTextBox10().TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        GetTextBox10().Visible = False
        '
        'Button25
        '
        GetButton25().AutoSize = True
        GetButton25().BackColor = System.Drawing.Color.Coral
        GetButton25().CausesValidation = False
        GetButton25().Font = New System.Drawing.Font(CallerInspector.us(-599124830), 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GetButton25().ForeColor = System.Drawing.Color.Black
        GetButton25().Location = New System.Drawing.Point(5, 153)
        GetButton25().Name = CallerInspector.us(-599075431)
        GetButton25().Size = New System.Drawing.Size(259, 40)
        GetButton25().TabIndex = 256
        GetButton25().Tag = CallerInspector.us(-599075446)
        GetButton25().Text = CallerInspector.us(-599075718)
        GetButton25().UseVisualStyleBackColor = False
        GetButton25().Visible = False
        '
        'Button26
        '
        GetButton26().Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        GetButton26().AutoSize = True
        GetButton26().BackColor = System.Drawing.Color.LemonChiffon
        GetButton26().CausesValidation = False
        GetButton26().Font = New System.Drawing.Font(CallerInspector.us(-599124830), 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GetButton26().ForeColor = System.Drawing.Color.Black
        GetButton26().Location = New System.Drawing.Point(769, 532)
        GetButton26().Name = CallerInspector.us(-599075731)
        GetButton26().Size = New System.Drawing.Size(129, 70)
        GetButton26().TabIndex = 260
        GetButton26().Text = CallerInspector.us(-599075760)
        GetButton26().UseVisualStyleBackColor = False
        '
        'MainForm4
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGray
        Me.ClientSize = New System.Drawing.Size(910, 698)
        Me.ControlBox = False
        Me.Controls.Add(GetButton26())
        Me.Controls.Add(GetButton25())
        Me.Controls.Add(GetTextBox10())
        Me.Controls.Add(GetTextBox09())
        Me.Controls.Add(GetButton24())
        Me.Controls.Add(GetTextBox08())
        Me.Controls.Add(GetTextBox07())
        Me.Controls.Add(GetButton23())
        Me.Controls.Add(GetButton22())
        Me.Controls.Add(GetButton21())
        Me.Controls.Add(GetTextBox06())
        Me.Controls.Add(GetLabel08())
        Me.Controls.Add(GetLabel07())
        Me.Controls.Add(GetLabel06())
        Me.Controls.Add(GetLabel05())
        Me.Controls.Add(GetLabel04())
        Me.Controls.Add(GetLabel03())
        Me.Controls.Add(GetTextBox05())
        Me.Controls.Add(GetLabel02())
        Me.Controls.Add(GetButton20())
        Me.Controls.Add(GetButton19())
        Me.Controls.Add(GetTextBox04())
        Me.Controls.Add(GetTextBox03())
        Me.Controls.Add(GetButton18())
        Me.Controls.Add(GetLabel01())
        Me.Controls.Add(GetTextBox02())
        Me.Controls.Add(GetButton17())
        Me.Controls.Add(GetTextBox01())
        Me.Controls.Add(GetButton16())
        Me.Controls.Add(GetButton15())
        Me.Controls.Add(GetButton13())
        Me.Controls.Add(GetButton14())
        Me.Controls.Add(GetButton12())
        Me.Controls.Add(GetButton11())
        Me.Controls.Add(GetButton01())
        Me.Controls.Add(GetButton02())
        Me.Controls.Add(GetButton03())
        Me.Controls.Add(GetButton04())
        Me.Controls.Add(GetButton05())
        Me.Controls.Add(GetButton06())
        Me.Controls.Add(GetButton07())
        Me.Controls.Add(GetButton08())
        Me.Controls.Add(GetButton09())
        Me.Controls.Add(GetButton10())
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
