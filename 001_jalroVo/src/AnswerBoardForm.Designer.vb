<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AnswerBoardForm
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
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.RB8 = New System.Windows.Forms.Button
        Me.RB16 = New System.Windows.Forms.Button
        Me.RB7 = New System.Windows.Forms.Button
        Me.RB15 = New System.Windows.Forms.Button
        Me.RB6 = New System.Windows.Forms.Button
        Me.RB14 = New System.Windows.Forms.Button
        Me.RB5 = New System.Windows.Forms.Button
        Me.RB13 = New System.Windows.Forms.Button
        Me.RB4 = New System.Windows.Forms.Button
        Me.RB12 = New System.Windows.Forms.Button
        Me.RB3 = New System.Windows.Forms.Button
        Me.RB11 = New System.Windows.Forms.Button
        Me.RB2 = New System.Windows.Forms.Button
        Me.RB10 = New System.Windows.Forms.Button
        Me.RB1 = New System.Windows.Forms.Button
        Me.RB9 = New System.Windows.Forms.Button
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.RB32 = New System.Windows.Forms.Button
        Me.RB31 = New System.Windows.Forms.Button
        Me.RB30 = New System.Windows.Forms.Button
        Me.RB29 = New System.Windows.Forms.Button
        Me.RB28 = New System.Windows.Forms.Button
        Me.RB27 = New System.Windows.Forms.Button
        Me.RB26 = New System.Windows.Forms.Button
        Me.RB25 = New System.Windows.Forms.Button
        Me.RB24 = New System.Windows.Forms.Button
        Me.RB23 = New System.Windows.Forms.Button
        Me.RB22 = New System.Windows.Forms.Button
        Me.RB21 = New System.Windows.Forms.Button
        Me.RB20 = New System.Windows.Forms.Button
        Me.RB19 = New System.Windows.Forms.Button
        Me.RB18 = New System.Windows.Forms.Button
        Me.RB17 = New System.Windows.Forms.Button
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.RB48 = New System.Windows.Forms.Button
        Me.RB47 = New System.Windows.Forms.Button
        Me.RB46 = New System.Windows.Forms.Button
        Me.RB45 = New System.Windows.Forms.Button
        Me.RB44 = New System.Windows.Forms.Button
        Me.RB43 = New System.Windows.Forms.Button
        Me.RB42 = New System.Windows.Forms.Button
        Me.RB41 = New System.Windows.Forms.Button
        Me.RB40 = New System.Windows.Forms.Button
        Me.RB39 = New System.Windows.Forms.Button
        Me.RB38 = New System.Windows.Forms.Button
        Me.RB37 = New System.Windows.Forms.Button
        Me.RB36 = New System.Windows.Forms.Button
        Me.RB35 = New System.Windows.Forms.Button
        Me.RB34 = New System.Windows.Forms.Button
        Me.RB33 = New System.Windows.Forms.Button
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.RB64 = New System.Windows.Forms.Button
        Me.RB63 = New System.Windows.Forms.Button
        Me.RB62 = New System.Windows.Forms.Button
        Me.RB61 = New System.Windows.Forms.Button
        Me.RB60 = New System.Windows.Forms.Button
        Me.RB59 = New System.Windows.Forms.Button
        Me.RB58 = New System.Windows.Forms.Button
        Me.RB57 = New System.Windows.Forms.Button
        Me.RB56 = New System.Windows.Forms.Button
        Me.RB55 = New System.Windows.Forms.Button
        Me.RB54 = New System.Windows.Forms.Button
        Me.RB53 = New System.Windows.Forms.Button
        Me.RB52 = New System.Windows.Forms.Button
        Me.RB51 = New System.Windows.Forms.Button
        Me.RB50 = New System.Windows.Forms.Button
        Me.RB49 = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Btn_Close = New System.Windows.Forms.Button
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.HotTrack = True
        Me.TabControl1.Location = New System.Drawing.Point(9, 85)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(940, 557)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.LemonChiffon
        Me.TabPage1.Controls.Add(Me.RB8)
        Me.TabPage1.Controls.Add(Me.RB16)
        Me.TabPage1.Controls.Add(Me.RB7)
        Me.TabPage1.Controls.Add(Me.RB15)
        Me.TabPage1.Controls.Add(Me.RB6)
        Me.TabPage1.Controls.Add(Me.RB14)
        Me.TabPage1.Controls.Add(Me.RB5)
        Me.TabPage1.Controls.Add(Me.RB13)
        Me.TabPage1.Controls.Add(Me.RB4)
        Me.TabPage1.Controls.Add(Me.RB12)
        Me.TabPage1.Controls.Add(Me.RB3)
        Me.TabPage1.Controls.Add(Me.RB11)
        Me.TabPage1.Controls.Add(Me.RB2)
        Me.TabPage1.Controls.Add(Me.RB10)
        Me.TabPage1.Controls.Add(Me.RB1)
        Me.TabPage1.Controls.Add(Me.RB9)
        Me.TabPage1.Location = New System.Drawing.Point(4, 29)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(932, 524)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Text = "Reader 1"
        '
        'RB8
        '
        Me.RB8.BackColor = System.Drawing.Color.LightSteelBlue
        Me.RB8.CausesValidation = False
        Me.RB8.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB8.ForeColor = System.Drawing.Color.Firebrick
        Me.RB8.Location = New System.Drawing.Point(698, 385)
        Me.RB8.Name = "RB8"
        Me.RB8.Size = New System.Drawing.Size(225, 113)
        Me.RB8.TabIndex = 37
        Me.RB8.Text = "Button8"
        Me.RB8.UseMnemonic = False
        Me.RB8.UseVisualStyleBackColor = False
        Me.RB8.Visible = False
        '
        'RB16
        '
        Me.RB16.BackColor = System.Drawing.Color.LightSteelBlue
        Me.RB16.CausesValidation = False
        Me.RB16.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB16.ForeColor = System.Drawing.Color.Firebrick
        Me.RB16.Location = New System.Drawing.Point(698, 266)
        Me.RB16.Name = "RB16"
        Me.RB16.Size = New System.Drawing.Size(225, 113)
        Me.RB16.TabIndex = 33
        Me.RB16.Text = "Button16"
        Me.RB16.UseMnemonic = False
        Me.RB16.UseVisualStyleBackColor = False
        Me.RB16.Visible = False
        '
        'RB7
        '
        Me.RB7.BackColor = System.Drawing.Color.Ivory
        Me.RB7.CausesValidation = False
        Me.RB7.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB7.ForeColor = System.Drawing.Color.Firebrick
        Me.RB7.Location = New System.Drawing.Point(467, 385)
        Me.RB7.Name = "RB7"
        Me.RB7.Size = New System.Drawing.Size(225, 113)
        Me.RB7.TabIndex = 36
        Me.RB7.Text = "Button7"
        Me.RB7.UseMnemonic = False
        Me.RB7.UseVisualStyleBackColor = False
        Me.RB7.Visible = False
        '
        'RB15
        '
        Me.RB15.BackColor = System.Drawing.Color.LightSteelBlue
        Me.RB15.CausesValidation = False
        Me.RB15.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB15.ForeColor = System.Drawing.Color.Firebrick
        Me.RB15.Location = New System.Drawing.Point(698, 147)
        Me.RB15.Name = "RB15"
        Me.RB15.Size = New System.Drawing.Size(225, 113)
        Me.RB15.TabIndex = 29
        Me.RB15.Text = "Button15"
        Me.RB15.UseMnemonic = False
        Me.RB15.UseVisualStyleBackColor = False
        Me.RB15.Visible = False
        '
        'RB6
        '
        Me.RB6.BackColor = System.Drawing.Color.LightSteelBlue
        Me.RB6.CausesValidation = False
        Me.RB6.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB6.ForeColor = System.Drawing.Color.Firebrick
        Me.RB6.Location = New System.Drawing.Point(698, 28)
        Me.RB6.Name = "RB6"
        Me.RB6.Size = New System.Drawing.Size(225, 113)
        Me.RB6.TabIndex = 25
        Me.RB6.Text = "Button6"
        Me.RB6.UseMnemonic = False
        Me.RB6.UseVisualStyleBackColor = False
        Me.RB6.Visible = False
        '
        'RB14
        '
        Me.RB14.BackColor = System.Drawing.Color.Ivory
        Me.RB14.CausesValidation = False
        Me.RB14.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB14.ForeColor = System.Drawing.Color.Firebrick
        Me.RB14.Location = New System.Drawing.Point(467, 266)
        Me.RB14.Name = "RB14"
        Me.RB14.Size = New System.Drawing.Size(225, 113)
        Me.RB14.TabIndex = 32
        Me.RB14.Text = "Button14"
        Me.RB14.UseMnemonic = False
        Me.RB14.UseVisualStyleBackColor = False
        Me.RB14.Visible = False
        '
        'RB5
        '
        Me.RB5.BackColor = System.Drawing.Color.Ivory
        Me.RB5.CausesValidation = False
        Me.RB5.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB5.ForeColor = System.Drawing.Color.Firebrick
        Me.RB5.Location = New System.Drawing.Point(467, 147)
        Me.RB5.Name = "RB5"
        Me.RB5.Size = New System.Drawing.Size(225, 113)
        Me.RB5.TabIndex = 28
        Me.RB5.Text = "Button5"
        Me.RB5.UseMnemonic = False
        Me.RB5.UseVisualStyleBackColor = False
        Me.RB5.Visible = False
        '
        'RB13
        '
        Me.RB13.BackColor = System.Drawing.Color.Ivory
        Me.RB13.CausesValidation = False
        Me.RB13.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB13.ForeColor = System.Drawing.Color.Firebrick
        Me.RB13.Location = New System.Drawing.Point(467, 28)
        Me.RB13.Name = "RB13"
        Me.RB13.Size = New System.Drawing.Size(225, 113)
        Me.RB13.TabIndex = 24
        Me.RB13.Text = "Button13"
        Me.RB13.UseMnemonic = False
        Me.RB13.UseVisualStyleBackColor = False
        Me.RB13.Visible = False
        '
        'RB4
        '
        Me.RB4.BackColor = System.Drawing.Color.LightSteelBlue
        Me.RB4.CausesValidation = False
        Me.RB4.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB4.ForeColor = System.Drawing.Color.Firebrick
        Me.RB4.Location = New System.Drawing.Point(236, 385)
        Me.RB4.Name = "RB4"
        Me.RB4.Size = New System.Drawing.Size(225, 113)
        Me.RB4.TabIndex = 35
        Me.RB4.Text = "Button4"
        Me.RB4.UseMnemonic = False
        Me.RB4.UseVisualStyleBackColor = False
        Me.RB4.Visible = False
        '
        'RB12
        '
        Me.RB12.BackColor = System.Drawing.Color.LightSteelBlue
        Me.RB12.CausesValidation = False
        Me.RB12.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB12.ForeColor = System.Drawing.Color.Firebrick
        Me.RB12.Location = New System.Drawing.Point(236, 266)
        Me.RB12.Name = "RB12"
        Me.RB12.Size = New System.Drawing.Size(225, 113)
        Me.RB12.TabIndex = 31
        Me.RB12.Text = "Button12"
        Me.RB12.UseMnemonic = False
        Me.RB12.UseVisualStyleBackColor = False
        Me.RB12.Visible = False
        '
        'RB3
        '
        Me.RB3.BackColor = System.Drawing.Color.LightSteelBlue
        Me.RB3.CausesValidation = False
        Me.RB3.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB3.ForeColor = System.Drawing.Color.Firebrick
        Me.RB3.Location = New System.Drawing.Point(236, 147)
        Me.RB3.Name = "RB3"
        Me.RB3.Size = New System.Drawing.Size(225, 113)
        Me.RB3.TabIndex = 27
        Me.RB3.Text = "Button3"
        Me.RB3.UseMnemonic = False
        Me.RB3.UseVisualStyleBackColor = False
        Me.RB3.Visible = False
        '
        'RB11
        '
        Me.RB11.BackColor = System.Drawing.Color.LightSteelBlue
        Me.RB11.CausesValidation = False
        Me.RB11.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB11.ForeColor = System.Drawing.Color.Firebrick
        Me.RB11.Location = New System.Drawing.Point(236, 28)
        Me.RB11.Name = "RB11"
        Me.RB11.Size = New System.Drawing.Size(225, 113)
        Me.RB11.TabIndex = 23
        Me.RB11.Text = "Button11"
        Me.RB11.UseMnemonic = False
        Me.RB11.UseVisualStyleBackColor = False
        Me.RB11.Visible = False
        '
        'RB2
        '
        Me.RB2.BackColor = System.Drawing.Color.Ivory
        Me.RB2.CausesValidation = False
        Me.RB2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB2.ForeColor = System.Drawing.Color.Maroon
        Me.RB2.Location = New System.Drawing.Point(5, 385)
        Me.RB2.Name = "RB2"
        Me.RB2.Size = New System.Drawing.Size(225, 113)
        Me.RB2.TabIndex = 34
        Me.RB2.Text = "Button2"
        Me.RB2.UseMnemonic = False
        Me.RB2.UseVisualStyleBackColor = False
        Me.RB2.Visible = False
        '
        'RB10
        '
        Me.RB10.BackColor = System.Drawing.Color.Ivory
        Me.RB10.CausesValidation = False
        Me.RB10.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB10.ForeColor = System.Drawing.Color.Maroon
        Me.RB10.Location = New System.Drawing.Point(5, 266)
        Me.RB10.Name = "RB10"
        Me.RB10.Size = New System.Drawing.Size(225, 113)
        Me.RB10.TabIndex = 30
        Me.RB10.Text = "Button10"
        Me.RB10.UseMnemonic = False
        Me.RB10.UseVisualStyleBackColor = False
        Me.RB10.Visible = False
        '
        'RB1
        '
        Me.RB1.BackColor = System.Drawing.Color.Ivory
        Me.RB1.CausesValidation = False
        Me.RB1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB1.ForeColor = System.Drawing.Color.Maroon
        Me.RB1.Location = New System.Drawing.Point(5, 147)
        Me.RB1.Name = "RB1"
        Me.RB1.Size = New System.Drawing.Size(225, 113)
        Me.RB1.TabIndex = 26
        Me.RB1.Text = "Button1"
        Me.RB1.UseMnemonic = False
        Me.RB1.UseVisualStyleBackColor = False
        Me.RB1.Visible = False
        '
        'RB9
        '
        Me.RB9.BackColor = System.Drawing.Color.Ivory
        Me.RB9.CausesValidation = False
        Me.RB9.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB9.ForeColor = System.Drawing.Color.Maroon
        Me.RB9.Location = New System.Drawing.Point(5, 28)
        Me.RB9.Name = "RB9"
        Me.RB9.Size = New System.Drawing.Size(225, 113)
        Me.RB9.TabIndex = 22
        Me.RB9.Text = "Button9"
        Me.RB9.UseMnemonic = False
        Me.RB9.UseVisualStyleBackColor = False
        Me.RB9.Visible = False
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.LemonChiffon
        Me.TabPage2.Controls.Add(Me.RB32)
        Me.TabPage2.Controls.Add(Me.RB31)
        Me.TabPage2.Controls.Add(Me.RB30)
        Me.TabPage2.Controls.Add(Me.RB29)
        Me.TabPage2.Controls.Add(Me.RB28)
        Me.TabPage2.Controls.Add(Me.RB27)
        Me.TabPage2.Controls.Add(Me.RB26)
        Me.TabPage2.Controls.Add(Me.RB25)
        Me.TabPage2.Controls.Add(Me.RB24)
        Me.TabPage2.Controls.Add(Me.RB23)
        Me.TabPage2.Controls.Add(Me.RB22)
        Me.TabPage2.Controls.Add(Me.RB21)
        Me.TabPage2.Controls.Add(Me.RB20)
        Me.TabPage2.Controls.Add(Me.RB19)
        Me.TabPage2.Controls.Add(Me.RB18)
        Me.TabPage2.Controls.Add(Me.RB17)
        Me.TabPage2.Location = New System.Drawing.Point(4, 29)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(932, 524)
        Me.TabPage2.TabIndex = 4
        Me.TabPage2.Text = "Reader 2"
        '
        'RB32
        '
        Me.RB32.BackColor = System.Drawing.Color.LightSteelBlue
        Me.RB32.CausesValidation = False
        Me.RB32.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB32.ForeColor = System.Drawing.Color.Firebrick
        Me.RB32.Location = New System.Drawing.Point(698, 385)
        Me.RB32.Name = "RB32"
        Me.RB32.Size = New System.Drawing.Size(225, 113)
        Me.RB32.TabIndex = 53
        Me.RB32.Text = "Button8"
        Me.RB32.UseMnemonic = False
        Me.RB32.UseVisualStyleBackColor = False
        Me.RB32.Visible = False
        '
        'RB31
        '
        Me.RB31.BackColor = System.Drawing.Color.LightSteelBlue
        Me.RB31.CausesValidation = False
        Me.RB31.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB31.ForeColor = System.Drawing.Color.Firebrick
        Me.RB31.Location = New System.Drawing.Point(698, 266)
        Me.RB31.Name = "RB31"
        Me.RB31.Size = New System.Drawing.Size(225, 113)
        Me.RB31.TabIndex = 49
        Me.RB31.Text = "Button16"
        Me.RB31.UseMnemonic = False
        Me.RB31.UseVisualStyleBackColor = False
        Me.RB31.Visible = False
        '
        'RB30
        '
        Me.RB30.BackColor = System.Drawing.Color.Ivory
        Me.RB30.CausesValidation = False
        Me.RB30.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB30.ForeColor = System.Drawing.Color.Firebrick
        Me.RB30.Location = New System.Drawing.Point(467, 385)
        Me.RB30.Name = "RB30"
        Me.RB30.Size = New System.Drawing.Size(225, 113)
        Me.RB30.TabIndex = 52
        Me.RB30.Text = "Button7"
        Me.RB30.UseMnemonic = False
        Me.RB30.UseVisualStyleBackColor = False
        Me.RB30.Visible = False
        '
        'RB29
        '
        Me.RB29.BackColor = System.Drawing.Color.LightSteelBlue
        Me.RB29.CausesValidation = False
        Me.RB29.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB29.ForeColor = System.Drawing.Color.Firebrick
        Me.RB29.Location = New System.Drawing.Point(698, 147)
        Me.RB29.Name = "RB29"
        Me.RB29.Size = New System.Drawing.Size(225, 113)
        Me.RB29.TabIndex = 45
        Me.RB29.Text = "Button15"
        Me.RB29.UseMnemonic = False
        Me.RB29.UseVisualStyleBackColor = False
        Me.RB29.Visible = False
        '
        'RB28
        '
        Me.RB28.BackColor = System.Drawing.Color.LightSteelBlue
        Me.RB28.CausesValidation = False
        Me.RB28.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB28.ForeColor = System.Drawing.Color.Firebrick
        Me.RB28.Location = New System.Drawing.Point(698, 28)
        Me.RB28.Name = "RB28"
        Me.RB28.Size = New System.Drawing.Size(225, 113)
        Me.RB28.TabIndex = 41
        Me.RB28.Text = "Button6"
        Me.RB28.UseMnemonic = False
        Me.RB28.UseVisualStyleBackColor = False
        Me.RB28.Visible = False
        '
        'RB27
        '
        Me.RB27.BackColor = System.Drawing.Color.Ivory
        Me.RB27.CausesValidation = False
        Me.RB27.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB27.ForeColor = System.Drawing.Color.Firebrick
        Me.RB27.Location = New System.Drawing.Point(467, 266)
        Me.RB27.Name = "RB27"
        Me.RB27.Size = New System.Drawing.Size(225, 113)
        Me.RB27.TabIndex = 48
        Me.RB27.Text = "Button14"
        Me.RB27.UseMnemonic = False
        Me.RB27.UseVisualStyleBackColor = False
        Me.RB27.Visible = False
        '
        'RB26
        '
        Me.RB26.BackColor = System.Drawing.Color.Ivory
        Me.RB26.CausesValidation = False
        Me.RB26.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB26.ForeColor = System.Drawing.Color.Firebrick
        Me.RB26.Location = New System.Drawing.Point(467, 147)
        Me.RB26.Name = "RB26"
        Me.RB26.Size = New System.Drawing.Size(225, 113)
        Me.RB26.TabIndex = 44
        Me.RB26.Text = "Button5"
        Me.RB26.UseMnemonic = False
        Me.RB26.UseVisualStyleBackColor = False
        Me.RB26.Visible = False
        '
        'RB25
        '
        Me.RB25.BackColor = System.Drawing.Color.Ivory
        Me.RB25.CausesValidation = False
        Me.RB25.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB25.ForeColor = System.Drawing.Color.Firebrick
        Me.RB25.Location = New System.Drawing.Point(467, 28)
        Me.RB25.Name = "RB25"
        Me.RB25.Size = New System.Drawing.Size(225, 113)
        Me.RB25.TabIndex = 40
        Me.RB25.Text = "Button13"
        Me.RB25.UseMnemonic = False
        Me.RB25.UseVisualStyleBackColor = False
        Me.RB25.Visible = False
        '
        'RB24
        '
        Me.RB24.BackColor = System.Drawing.Color.LightSteelBlue
        Me.RB24.CausesValidation = False
        Me.RB24.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB24.ForeColor = System.Drawing.Color.Firebrick
        Me.RB24.Location = New System.Drawing.Point(236, 385)
        Me.RB24.Name = "RB24"
        Me.RB24.Size = New System.Drawing.Size(225, 113)
        Me.RB24.TabIndex = 51
        Me.RB24.Text = "Button4"
        Me.RB24.UseMnemonic = False
        Me.RB24.UseVisualStyleBackColor = False
        Me.RB24.Visible = False
        '
        'RB23
        '
        Me.RB23.BackColor = System.Drawing.Color.LightSteelBlue
        Me.RB23.CausesValidation = False
        Me.RB23.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB23.ForeColor = System.Drawing.Color.Firebrick
        Me.RB23.Location = New System.Drawing.Point(236, 266)
        Me.RB23.Name = "RB23"
        Me.RB23.Size = New System.Drawing.Size(225, 113)
        Me.RB23.TabIndex = 47
        Me.RB23.Text = "Button12"
        Me.RB23.UseMnemonic = False
        Me.RB23.UseVisualStyleBackColor = False
        Me.RB23.Visible = False
        '
        'RB22
        '
        Me.RB22.BackColor = System.Drawing.Color.LightSteelBlue
        Me.RB22.CausesValidation = False
        Me.RB22.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB22.ForeColor = System.Drawing.Color.Firebrick
        Me.RB22.Location = New System.Drawing.Point(236, 147)
        Me.RB22.Name = "RB22"
        Me.RB22.Size = New System.Drawing.Size(225, 113)
        Me.RB22.TabIndex = 43
        Me.RB22.Text = "Button3"
        Me.RB22.UseMnemonic = False
        Me.RB22.UseVisualStyleBackColor = False
        Me.RB22.Visible = False
        '
        'RB21
        '
        Me.RB21.BackColor = System.Drawing.Color.LightSteelBlue
        Me.RB21.CausesValidation = False
        Me.RB21.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB21.ForeColor = System.Drawing.Color.Firebrick
        Me.RB21.Location = New System.Drawing.Point(236, 28)
        Me.RB21.Name = "RB21"
        Me.RB21.Size = New System.Drawing.Size(225, 113)
        Me.RB21.TabIndex = 39
        Me.RB21.Text = "Button11"
        Me.RB21.UseMnemonic = False
        Me.RB21.UseVisualStyleBackColor = False
        Me.RB21.Visible = False
        '
        'RB20
        '
        Me.RB20.BackColor = System.Drawing.Color.Ivory
        Me.RB20.CausesValidation = False
        Me.RB20.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB20.ForeColor = System.Drawing.Color.Maroon
        Me.RB20.Location = New System.Drawing.Point(5, 385)
        Me.RB20.Name = "RB20"
        Me.RB20.Size = New System.Drawing.Size(225, 113)
        Me.RB20.TabIndex = 50
        Me.RB20.Text = "Button2"
        Me.RB20.UseMnemonic = False
        Me.RB20.UseVisualStyleBackColor = False
        Me.RB20.Visible = False
        '
        'RB19
        '
        Me.RB19.BackColor = System.Drawing.Color.Ivory
        Me.RB19.CausesValidation = False
        Me.RB19.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB19.ForeColor = System.Drawing.Color.Maroon
        Me.RB19.Location = New System.Drawing.Point(5, 266)
        Me.RB19.Name = "RB19"
        Me.RB19.Size = New System.Drawing.Size(225, 113)
        Me.RB19.TabIndex = 46
        Me.RB19.Text = "Button10"
        Me.RB19.UseMnemonic = False
        Me.RB19.UseVisualStyleBackColor = False
        Me.RB19.Visible = False
        '
        'RB18
        '
        Me.RB18.BackColor = System.Drawing.Color.Ivory
        Me.RB18.CausesValidation = False
        Me.RB18.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB18.ForeColor = System.Drawing.Color.Maroon
        Me.RB18.Location = New System.Drawing.Point(5, 147)
        Me.RB18.Name = "RB18"
        Me.RB18.Size = New System.Drawing.Size(225, 113)
        Me.RB18.TabIndex = 42
        Me.RB18.Text = "Button1"
        Me.RB18.UseMnemonic = False
        Me.RB18.UseVisualStyleBackColor = False
        Me.RB18.Visible = False
        '
        'RB17
        '
        Me.RB17.BackColor = System.Drawing.Color.Ivory
        Me.RB17.CausesValidation = False
        Me.RB17.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB17.ForeColor = System.Drawing.Color.Maroon
        Me.RB17.Location = New System.Drawing.Point(5, 28)
        Me.RB17.Name = "RB17"
        Me.RB17.Size = New System.Drawing.Size(225, 113)
        Me.RB17.TabIndex = 38
        Me.RB17.Text = "Button9"
        Me.RB17.UseMnemonic = False
        Me.RB17.UseVisualStyleBackColor = False
        Me.RB17.Visible = False
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.LemonChiffon
        Me.TabPage3.Controls.Add(Me.RB48)
        Me.TabPage3.Controls.Add(Me.RB47)
        Me.TabPage3.Controls.Add(Me.RB46)
        Me.TabPage3.Controls.Add(Me.RB45)
        Me.TabPage3.Controls.Add(Me.RB44)
        Me.TabPage3.Controls.Add(Me.RB43)
        Me.TabPage3.Controls.Add(Me.RB42)
        Me.TabPage3.Controls.Add(Me.RB41)
        Me.TabPage3.Controls.Add(Me.RB40)
        Me.TabPage3.Controls.Add(Me.RB39)
        Me.TabPage3.Controls.Add(Me.RB38)
        Me.TabPage3.Controls.Add(Me.RB37)
        Me.TabPage3.Controls.Add(Me.RB36)
        Me.TabPage3.Controls.Add(Me.RB35)
        Me.TabPage3.Controls.Add(Me.RB34)
        Me.TabPage3.Controls.Add(Me.RB33)
        Me.TabPage3.Location = New System.Drawing.Point(4, 29)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(932, 524)
        Me.TabPage3.TabIndex = 5
        Me.TabPage3.Text = "Reader 3"
        '
        'RB48
        '
        Me.RB48.BackColor = System.Drawing.Color.LightSteelBlue
        Me.RB48.CausesValidation = False
        Me.RB48.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB48.ForeColor = System.Drawing.Color.Firebrick
        Me.RB48.Location = New System.Drawing.Point(698, 385)
        Me.RB48.Name = "RB48"
        Me.RB48.Size = New System.Drawing.Size(225, 113)
        Me.RB48.TabIndex = 69
        Me.RB48.Text = "Button8"
        Me.RB48.UseMnemonic = False
        Me.RB48.UseVisualStyleBackColor = False
        Me.RB48.Visible = False
        '
        'RB47
        '
        Me.RB47.BackColor = System.Drawing.Color.LightSteelBlue
        Me.RB47.CausesValidation = False
        Me.RB47.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB47.ForeColor = System.Drawing.Color.Firebrick
        Me.RB47.Location = New System.Drawing.Point(698, 266)
        Me.RB47.Name = "RB47"
        Me.RB47.Size = New System.Drawing.Size(225, 113)
        Me.RB47.TabIndex = 65
        Me.RB47.Text = "Button16"
        Me.RB47.UseMnemonic = False
        Me.RB47.UseVisualStyleBackColor = False
        Me.RB47.Visible = False
        '
        'RB46
        '
        Me.RB46.BackColor = System.Drawing.Color.Ivory
        Me.RB46.CausesValidation = False
        Me.RB46.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB46.ForeColor = System.Drawing.Color.Firebrick
        Me.RB46.Location = New System.Drawing.Point(467, 385)
        Me.RB46.Name = "RB46"
        Me.RB46.Size = New System.Drawing.Size(225, 113)
        Me.RB46.TabIndex = 68
        Me.RB46.Text = "Button7"
        Me.RB46.UseMnemonic = False
        Me.RB46.UseVisualStyleBackColor = False
        Me.RB46.Visible = False
        '
        'RB45
        '
        Me.RB45.BackColor = System.Drawing.Color.LightSteelBlue
        Me.RB45.CausesValidation = False
        Me.RB45.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB45.ForeColor = System.Drawing.Color.Firebrick
        Me.RB45.Location = New System.Drawing.Point(698, 147)
        Me.RB45.Name = "RB45"
        Me.RB45.Size = New System.Drawing.Size(225, 113)
        Me.RB45.TabIndex = 61
        Me.RB45.Text = "Button15"
        Me.RB45.UseMnemonic = False
        Me.RB45.UseVisualStyleBackColor = False
        Me.RB45.Visible = False
        '
        'RB44
        '
        Me.RB44.BackColor = System.Drawing.Color.LightSteelBlue
        Me.RB44.CausesValidation = False
        Me.RB44.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB44.ForeColor = System.Drawing.Color.Firebrick
        Me.RB44.Location = New System.Drawing.Point(698, 28)
        Me.RB44.Name = "RB44"
        Me.RB44.Size = New System.Drawing.Size(225, 113)
        Me.RB44.TabIndex = 57
        Me.RB44.Text = "Button6"
        Me.RB44.UseMnemonic = False
        Me.RB44.UseVisualStyleBackColor = False
        Me.RB44.Visible = False
        '
        'RB43
        '
        Me.RB43.BackColor = System.Drawing.Color.Ivory
        Me.RB43.CausesValidation = False
        Me.RB43.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB43.ForeColor = System.Drawing.Color.Firebrick
        Me.RB43.Location = New System.Drawing.Point(467, 266)
        Me.RB43.Name = "RB43"
        Me.RB43.Size = New System.Drawing.Size(225, 113)
        Me.RB43.TabIndex = 64
        Me.RB43.Text = "Button14"
        Me.RB43.UseMnemonic = False
        Me.RB43.UseVisualStyleBackColor = False
        Me.RB43.Visible = False
        '
        'RB42
        '
        Me.RB42.BackColor = System.Drawing.Color.Ivory
        Me.RB42.CausesValidation = False
        Me.RB42.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB42.ForeColor = System.Drawing.Color.Firebrick
        Me.RB42.Location = New System.Drawing.Point(467, 147)
        Me.RB42.Name = "RB42"
        Me.RB42.Size = New System.Drawing.Size(225, 113)
        Me.RB42.TabIndex = 60
        Me.RB42.Text = "Button5"
        Me.RB42.UseMnemonic = False
        Me.RB42.UseVisualStyleBackColor = False
        Me.RB42.Visible = False
        '
        'RB41
        '
        Me.RB41.BackColor = System.Drawing.Color.Ivory
        Me.RB41.CausesValidation = False
        Me.RB41.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB41.ForeColor = System.Drawing.Color.Firebrick
        Me.RB41.Location = New System.Drawing.Point(467, 28)
        Me.RB41.Name = "RB41"
        Me.RB41.Size = New System.Drawing.Size(225, 113)
        Me.RB41.TabIndex = 56
        Me.RB41.Text = "Button13"
        Me.RB41.UseMnemonic = False
        Me.RB41.UseVisualStyleBackColor = False
        Me.RB41.Visible = False
        '
        'RB40
        '
        Me.RB40.BackColor = System.Drawing.Color.LightSteelBlue
        Me.RB40.CausesValidation = False
        Me.RB40.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB40.ForeColor = System.Drawing.Color.Firebrick
        Me.RB40.Location = New System.Drawing.Point(236, 385)
        Me.RB40.Name = "RB40"
        Me.RB40.Size = New System.Drawing.Size(225, 113)
        Me.RB40.TabIndex = 67
        Me.RB40.Text = "Button4"
        Me.RB40.UseMnemonic = False
        Me.RB40.UseVisualStyleBackColor = False
        Me.RB40.Visible = False
        '
        'RB39
        '
        Me.RB39.BackColor = System.Drawing.Color.LightSteelBlue
        Me.RB39.CausesValidation = False
        Me.RB39.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB39.ForeColor = System.Drawing.Color.Firebrick
        Me.RB39.Location = New System.Drawing.Point(236, 266)
        Me.RB39.Name = "RB39"
        Me.RB39.Size = New System.Drawing.Size(225, 113)
        Me.RB39.TabIndex = 63
        Me.RB39.Text = "Button12"
        Me.RB39.UseMnemonic = False
        Me.RB39.UseVisualStyleBackColor = False
        Me.RB39.Visible = False
        '
        'RB38
        '
        Me.RB38.BackColor = System.Drawing.Color.LightSteelBlue
        Me.RB38.CausesValidation = False
        Me.RB38.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB38.ForeColor = System.Drawing.Color.Firebrick
        Me.RB38.Location = New System.Drawing.Point(236, 147)
        Me.RB38.Name = "RB38"
        Me.RB38.Size = New System.Drawing.Size(225, 113)
        Me.RB38.TabIndex = 59
        Me.RB38.Text = "Button3"
        Me.RB38.UseMnemonic = False
        Me.RB38.UseVisualStyleBackColor = False
        Me.RB38.Visible = False
        '
        'RB37
        '
        Me.RB37.BackColor = System.Drawing.Color.LightSteelBlue
        Me.RB37.CausesValidation = False
        Me.RB37.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB37.ForeColor = System.Drawing.Color.Firebrick
        Me.RB37.Location = New System.Drawing.Point(236, 28)
        Me.RB37.Name = "RB37"
        Me.RB37.Size = New System.Drawing.Size(225, 113)
        Me.RB37.TabIndex = 55
        Me.RB37.Text = "Button11"
        Me.RB37.UseMnemonic = False
        Me.RB37.UseVisualStyleBackColor = False
        Me.RB37.Visible = False
        '
        'RB36
        '
        Me.RB36.BackColor = System.Drawing.Color.Ivory
        Me.RB36.CausesValidation = False
        Me.RB36.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB36.ForeColor = System.Drawing.Color.Maroon
        Me.RB36.Location = New System.Drawing.Point(5, 385)
        Me.RB36.Name = "RB36"
        Me.RB36.Size = New System.Drawing.Size(225, 113)
        Me.RB36.TabIndex = 66
        Me.RB36.Text = "Button2"
        Me.RB36.UseMnemonic = False
        Me.RB36.UseVisualStyleBackColor = False
        Me.RB36.Visible = False
        '
        'RB35
        '
        Me.RB35.BackColor = System.Drawing.Color.Ivory
        Me.RB35.CausesValidation = False
        Me.RB35.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB35.ForeColor = System.Drawing.Color.Maroon
        Me.RB35.Location = New System.Drawing.Point(7, 266)
        Me.RB35.Name = "RB35"
        Me.RB35.Size = New System.Drawing.Size(225, 113)
        Me.RB35.TabIndex = 62
        Me.RB35.Text = "Button10"
        Me.RB35.UseMnemonic = False
        Me.RB35.UseVisualStyleBackColor = False
        Me.RB35.Visible = False
        '
        'RB34
        '
        Me.RB34.BackColor = System.Drawing.Color.Ivory
        Me.RB34.CausesValidation = False
        Me.RB34.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB34.ForeColor = System.Drawing.Color.Maroon
        Me.RB34.Location = New System.Drawing.Point(5, 147)
        Me.RB34.Name = "RB34"
        Me.RB34.Size = New System.Drawing.Size(225, 113)
        Me.RB34.TabIndex = 58
        Me.RB34.Text = "Button1"
        Me.RB34.UseMnemonic = False
        Me.RB34.UseVisualStyleBackColor = False
        Me.RB34.Visible = False
        '
        'RB33
        '
        Me.RB33.BackColor = System.Drawing.Color.Ivory
        Me.RB33.CausesValidation = False
        Me.RB33.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB33.ForeColor = System.Drawing.Color.Maroon
        Me.RB33.Location = New System.Drawing.Point(5, 28)
        Me.RB33.Name = "RB33"
        Me.RB33.Size = New System.Drawing.Size(225, 113)
        Me.RB33.TabIndex = 54
        Me.RB33.Text = "Button9"
        Me.RB33.UseMnemonic = False
        Me.RB33.UseVisualStyleBackColor = False
        Me.RB33.Visible = False
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.Color.LemonChiffon
        Me.TabPage4.Controls.Add(Me.RB64)
        Me.TabPage4.Controls.Add(Me.RB63)
        Me.TabPage4.Controls.Add(Me.RB62)
        Me.TabPage4.Controls.Add(Me.RB61)
        Me.TabPage4.Controls.Add(Me.RB60)
        Me.TabPage4.Controls.Add(Me.RB59)
        Me.TabPage4.Controls.Add(Me.RB58)
        Me.TabPage4.Controls.Add(Me.RB57)
        Me.TabPage4.Controls.Add(Me.RB56)
        Me.TabPage4.Controls.Add(Me.RB55)
        Me.TabPage4.Controls.Add(Me.RB54)
        Me.TabPage4.Controls.Add(Me.RB53)
        Me.TabPage4.Controls.Add(Me.RB52)
        Me.TabPage4.Controls.Add(Me.RB51)
        Me.TabPage4.Controls.Add(Me.RB50)
        Me.TabPage4.Controls.Add(Me.RB49)
        Me.TabPage4.Location = New System.Drawing.Point(4, 29)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(932, 524)
        Me.TabPage4.TabIndex = 6
        Me.TabPage4.Text = "Reader 4"
        '
        'RB64
        '
        Me.RB64.BackColor = System.Drawing.Color.LightSteelBlue
        Me.RB64.CausesValidation = False
        Me.RB64.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB64.ForeColor = System.Drawing.Color.Firebrick
        Me.RB64.Location = New System.Drawing.Point(698, 385)
        Me.RB64.Name = "RB64"
        Me.RB64.Size = New System.Drawing.Size(225, 113)
        Me.RB64.TabIndex = 69
        Me.RB64.Text = "Button8"
        Me.RB64.UseMnemonic = False
        Me.RB64.UseVisualStyleBackColor = False
        Me.RB64.Visible = False
        '
        'RB63
        '
        Me.RB63.BackColor = System.Drawing.Color.LightSteelBlue
        Me.RB63.CausesValidation = False
        Me.RB63.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB63.ForeColor = System.Drawing.Color.Firebrick
        Me.RB63.Location = New System.Drawing.Point(698, 266)
        Me.RB63.Name = "RB63"
        Me.RB63.Size = New System.Drawing.Size(225, 113)
        Me.RB63.TabIndex = 65
        Me.RB63.Text = "Button16"
        Me.RB63.UseMnemonic = False
        Me.RB63.UseVisualStyleBackColor = False
        Me.RB63.Visible = False
        '
        'RB62
        '
        Me.RB62.BackColor = System.Drawing.Color.Ivory
        Me.RB62.CausesValidation = False
        Me.RB62.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB62.ForeColor = System.Drawing.Color.Firebrick
        Me.RB62.Location = New System.Drawing.Point(467, 385)
        Me.RB62.Name = "RB62"
        Me.RB62.Size = New System.Drawing.Size(225, 113)
        Me.RB62.TabIndex = 68
        Me.RB62.Text = "Button7"
        Me.RB62.UseMnemonic = False
        Me.RB62.UseVisualStyleBackColor = False
        Me.RB62.Visible = False
        '
        'RB61
        '
        Me.RB61.BackColor = System.Drawing.Color.LightSteelBlue
        Me.RB61.CausesValidation = False
        Me.RB61.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB61.ForeColor = System.Drawing.Color.Firebrick
        Me.RB61.Location = New System.Drawing.Point(698, 147)
        Me.RB61.Name = "RB61"
        Me.RB61.Size = New System.Drawing.Size(225, 113)
        Me.RB61.TabIndex = 61
        Me.RB61.Text = "Button15"
        Me.RB61.UseMnemonic = False
        Me.RB61.UseVisualStyleBackColor = False
        Me.RB61.Visible = False
        '
        'RB60
        '
        Me.RB60.BackColor = System.Drawing.Color.LightSteelBlue
        Me.RB60.CausesValidation = False
        Me.RB60.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB60.ForeColor = System.Drawing.Color.Firebrick
        Me.RB60.Location = New System.Drawing.Point(698, 28)
        Me.RB60.Name = "RB60"
        Me.RB60.Size = New System.Drawing.Size(225, 113)
        Me.RB60.TabIndex = 57
        Me.RB60.Text = "Button6"
        Me.RB60.UseMnemonic = False
        Me.RB60.UseVisualStyleBackColor = False
        Me.RB60.Visible = False
        '
        'RB59
        '
        Me.RB59.BackColor = System.Drawing.Color.Ivory
        Me.RB59.CausesValidation = False
        Me.RB59.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB59.ForeColor = System.Drawing.Color.Firebrick
        Me.RB59.Location = New System.Drawing.Point(467, 266)
        Me.RB59.Name = "RB59"
        Me.RB59.Size = New System.Drawing.Size(225, 113)
        Me.RB59.TabIndex = 64
        Me.RB59.Text = "Button14"
        Me.RB59.UseMnemonic = False
        Me.RB59.UseVisualStyleBackColor = False
        Me.RB59.Visible = False
        '
        'RB58
        '
        Me.RB58.BackColor = System.Drawing.Color.Ivory
        Me.RB58.CausesValidation = False
        Me.RB58.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB58.ForeColor = System.Drawing.Color.Firebrick
        Me.RB58.Location = New System.Drawing.Point(467, 147)
        Me.RB58.Name = "RB58"
        Me.RB58.Size = New System.Drawing.Size(225, 113)
        Me.RB58.TabIndex = 60
        Me.RB58.Text = "Button5"
        Me.RB58.UseMnemonic = False
        Me.RB58.UseVisualStyleBackColor = False
        Me.RB58.Visible = False
        '
        'RB57
        '
        Me.RB57.BackColor = System.Drawing.Color.Ivory
        Me.RB57.CausesValidation = False
        Me.RB57.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB57.ForeColor = System.Drawing.Color.Firebrick
        Me.RB57.Location = New System.Drawing.Point(467, 28)
        Me.RB57.Name = "RB57"
        Me.RB57.Size = New System.Drawing.Size(225, 113)
        Me.RB57.TabIndex = 56
        Me.RB57.Text = "Button13"
        Me.RB57.UseMnemonic = False
        Me.RB57.UseVisualStyleBackColor = False
        Me.RB57.Visible = False
        '
        'RB56
        '
        Me.RB56.BackColor = System.Drawing.Color.LightSteelBlue
        Me.RB56.CausesValidation = False
        Me.RB56.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB56.ForeColor = System.Drawing.Color.Firebrick
        Me.RB56.Location = New System.Drawing.Point(236, 385)
        Me.RB56.Name = "RB56"
        Me.RB56.Size = New System.Drawing.Size(225, 113)
        Me.RB56.TabIndex = 67
        Me.RB56.Text = "Button4"
        Me.RB56.UseMnemonic = False
        Me.RB56.UseVisualStyleBackColor = False
        Me.RB56.Visible = False
        '
        'RB55
        '
        Me.RB55.BackColor = System.Drawing.Color.LightSteelBlue
        Me.RB55.CausesValidation = False
        Me.RB55.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB55.ForeColor = System.Drawing.Color.Firebrick
        Me.RB55.Location = New System.Drawing.Point(236, 266)
        Me.RB55.Name = "RB55"
        Me.RB55.Size = New System.Drawing.Size(225, 113)
        Me.RB55.TabIndex = 63
        Me.RB55.Text = "Button12"
        Me.RB55.UseMnemonic = False
        Me.RB55.UseVisualStyleBackColor = False
        Me.RB55.Visible = False
        '
        'RB54
        '
        Me.RB54.BackColor = System.Drawing.Color.LightSteelBlue
        Me.RB54.CausesValidation = False
        Me.RB54.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB54.ForeColor = System.Drawing.Color.Firebrick
        Me.RB54.Location = New System.Drawing.Point(236, 147)
        Me.RB54.Name = "RB54"
        Me.RB54.Size = New System.Drawing.Size(225, 113)
        Me.RB54.TabIndex = 59
        Me.RB54.Text = "Button3"
        Me.RB54.UseMnemonic = False
        Me.RB54.UseVisualStyleBackColor = False
        Me.RB54.Visible = False
        '
        'RB53
        '
        Me.RB53.BackColor = System.Drawing.Color.LightSteelBlue
        Me.RB53.CausesValidation = False
        Me.RB53.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB53.ForeColor = System.Drawing.Color.Firebrick
        Me.RB53.Location = New System.Drawing.Point(236, 28)
        Me.RB53.Name = "RB53"
        Me.RB53.Size = New System.Drawing.Size(225, 113)
        Me.RB53.TabIndex = 55
        Me.RB53.Text = "Button11"
        Me.RB53.UseMnemonic = False
        Me.RB53.UseVisualStyleBackColor = False
        Me.RB53.Visible = False
        '
        'RB52
        '
        Me.RB52.BackColor = System.Drawing.Color.Ivory
        Me.RB52.CausesValidation = False
        Me.RB52.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB52.ForeColor = System.Drawing.Color.Maroon
        Me.RB52.Location = New System.Drawing.Point(5, 385)
        Me.RB52.Name = "RB52"
        Me.RB52.Size = New System.Drawing.Size(225, 113)
        Me.RB52.TabIndex = 66
        Me.RB52.Text = "Button2"
        Me.RB52.UseMnemonic = False
        Me.RB52.UseVisualStyleBackColor = False
        Me.RB52.Visible = False
        '
        'RB51
        '
        Me.RB51.BackColor = System.Drawing.Color.Ivory
        Me.RB51.CausesValidation = False
        Me.RB51.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB51.ForeColor = System.Drawing.Color.Maroon
        Me.RB51.Location = New System.Drawing.Point(5, 266)
        Me.RB51.Name = "RB51"
        Me.RB51.Size = New System.Drawing.Size(225, 113)
        Me.RB51.TabIndex = 62
        Me.RB51.Text = "Button10"
        Me.RB51.UseMnemonic = False
        Me.RB51.UseVisualStyleBackColor = False
        Me.RB51.Visible = False
        '
        'RB50
        '
        Me.RB50.BackColor = System.Drawing.Color.Ivory
        Me.RB50.CausesValidation = False
        Me.RB50.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB50.ForeColor = System.Drawing.Color.Maroon
        Me.RB50.Location = New System.Drawing.Point(5, 147)
        Me.RB50.Name = "RB50"
        Me.RB50.Size = New System.Drawing.Size(225, 113)
        Me.RB50.TabIndex = 58
        Me.RB50.Text = "Button1"
        Me.RB50.UseMnemonic = False
        Me.RB50.UseVisualStyleBackColor = False
        Me.RB50.Visible = False
        '
        'RB49
        '
        Me.RB49.BackColor = System.Drawing.Color.Ivory
        Me.RB49.CausesValidation = False
        Me.RB49.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB49.ForeColor = System.Drawing.Color.Maroon
        Me.RB49.Location = New System.Drawing.Point(5, 28)
        Me.RB49.Name = "RB49"
        Me.RB49.Size = New System.Drawing.Size(225, 113)
        Me.RB49.TabIndex = 54
        Me.RB49.Text = "Button9"
        Me.RB49.UseMnemonic = False
        Me.RB49.UseVisualStyleBackColor = False
        Me.RB49.Visible = False
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.BackColor = System.Drawing.Color.Gainsboro
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label2.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label2.Location = New System.Drawing.Point(9, 9)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(940, 38)
        Me.Label2.TabIndex = 252
        Me.Label2.Text = "SAM 2000"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Btn_Close
        '
        Me.Btn_Close.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_Close.AutoSize = True
        Me.Btn_Close.BackColor = System.Drawing.Color.AliceBlue
        Me.Btn_Close.CausesValidation = False
        Me.Btn_Close.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_Close.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Close.ForeColor = System.Drawing.Color.Firebrick
        Me.Btn_Close.Location = New System.Drawing.Point(795, 670)
        Me.Btn_Close.Name = "Btn_Close"
        Me.Btn_Close.Size = New System.Drawing.Size(150, 82)
        Me.Btn_Close.TabIndex = 253
        Me.Btn_Close.Text = "Close"
        Me.Btn_Close.UseVisualStyleBackColor = False
        '
        'AnswerBoardForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.CancelButton = Me.Btn_Close
        Me.ClientSize = New System.Drawing.Size(959, 764)
        Me.ControlBox = False
        Me.Controls.Add(Me.Btn_Close)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AnswerBoardForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SAM Reader Setting"
        Me.TopMost = True
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents RB8 As System.Windows.Forms.Button
    Friend WithEvents RB7 As System.Windows.Forms.Button
    Friend WithEvents RB6 As System.Windows.Forms.Button
    Friend WithEvents RB5 As System.Windows.Forms.Button
    Friend WithEvents RB4 As System.Windows.Forms.Button
    Friend WithEvents RB3 As System.Windows.Forms.Button
    Friend WithEvents RB2 As System.Windows.Forms.Button
    Friend WithEvents RB1 As System.Windows.Forms.Button
    Friend WithEvents RB16 As System.Windows.Forms.Button
    Friend WithEvents RB15 As System.Windows.Forms.Button
    Friend WithEvents RB14 As System.Windows.Forms.Button
    Friend WithEvents RB13 As System.Windows.Forms.Button
    Friend WithEvents RB12 As System.Windows.Forms.Button
    Friend WithEvents RB11 As System.Windows.Forms.Button
    Friend WithEvents RB10 As System.Windows.Forms.Button
    Friend WithEvents RB9 As System.Windows.Forms.Button
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents RB32 As System.Windows.Forms.Button
    Friend WithEvents RB31 As System.Windows.Forms.Button
    Friend WithEvents RB30 As System.Windows.Forms.Button
    Friend WithEvents RB29 As System.Windows.Forms.Button
    Friend WithEvents RB28 As System.Windows.Forms.Button
    Friend WithEvents RB27 As System.Windows.Forms.Button
    Friend WithEvents RB26 As System.Windows.Forms.Button
    Friend WithEvents RB25 As System.Windows.Forms.Button
    Friend WithEvents RB24 As System.Windows.Forms.Button
    Friend WithEvents RB23 As System.Windows.Forms.Button
    Friend WithEvents RB22 As System.Windows.Forms.Button
    Friend WithEvents RB21 As System.Windows.Forms.Button
    Friend WithEvents RB20 As System.Windows.Forms.Button
    Friend WithEvents RB19 As System.Windows.Forms.Button
    Friend WithEvents RB18 As System.Windows.Forms.Button
    Friend WithEvents RB17 As System.Windows.Forms.Button
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents RB64 As System.Windows.Forms.Button
    Friend WithEvents RB63 As System.Windows.Forms.Button
    Friend WithEvents RB62 As System.Windows.Forms.Button
    Friend WithEvents RB61 As System.Windows.Forms.Button
    Friend WithEvents RB60 As System.Windows.Forms.Button
    Friend WithEvents RB59 As System.Windows.Forms.Button
    Friend WithEvents RB58 As System.Windows.Forms.Button
    Friend WithEvents RB57 As System.Windows.Forms.Button
    Friend WithEvents RB56 As System.Windows.Forms.Button
    Friend WithEvents RB55 As System.Windows.Forms.Button
    Friend WithEvents RB54 As System.Windows.Forms.Button
    Friend WithEvents RB53 As System.Windows.Forms.Button
    Friend WithEvents RB52 As System.Windows.Forms.Button
    Friend WithEvents RB51 As System.Windows.Forms.Button
    Friend WithEvents RB50 As System.Windows.Forms.Button
    Friend WithEvents RB49 As System.Windows.Forms.Button
    Friend WithEvents RB48 As System.Windows.Forms.Button
    Friend WithEvents RB47 As System.Windows.Forms.Button
    Friend WithEvents RB46 As System.Windows.Forms.Button
    Friend WithEvents RB45 As System.Windows.Forms.Button
    Friend WithEvents RB44 As System.Windows.Forms.Button
    Friend WithEvents RB43 As System.Windows.Forms.Button
    Friend WithEvents RB42 As System.Windows.Forms.Button
    Friend WithEvents RB41 As System.Windows.Forms.Button
    Friend WithEvents RB40 As System.Windows.Forms.Button
    Friend WithEvents RB39 As System.Windows.Forms.Button
    Friend WithEvents RB38 As System.Windows.Forms.Button
    Friend WithEvents RB37 As System.Windows.Forms.Button
    Friend WithEvents RB36 As System.Windows.Forms.Button
    Friend WithEvents RB35 As System.Windows.Forms.Button
    Friend WithEvents RB34 As System.Windows.Forms.Button
    Friend WithEvents RB33 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Btn_Close As System.Windows.Forms.Button
End Class
