<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRMPOS141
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
        Me.tabCtrl = New System.Windows.Forms.TabControl()
        Me.tabProj1 = New System.Windows.Forms.TabPage()
        Me.btnExp16 = New System.Windows.Forms.Button()
        Me.btnExp12 = New System.Windows.Forms.Button()
        Me.btnExp15 = New System.Windows.Forms.Button()
        Me.btnExp8 = New System.Windows.Forms.Button()
        Me.btnExp4 = New System.Windows.Forms.Button()
        Me.btnExp11 = New System.Windows.Forms.Button()
        Me.btnExp7 = New System.Windows.Forms.Button()
        Me.btnExp3 = New System.Windows.Forms.Button()
        Me.btnExp14 = New System.Windows.Forms.Button()
        Me.btnExp10 = New System.Windows.Forms.Button()
        Me.btnExp6 = New System.Windows.Forms.Button()
        Me.btnExp2 = New System.Windows.Forms.Button()
        Me.btnExp13 = New System.Windows.Forms.Button()
        Me.btnExp9 = New System.Windows.Forms.Button()
        Me.btnExp5 = New System.Windows.Forms.Button()
        Me.btnExp1 = New System.Windows.Forms.Button()
        Me.tabProj2 = New System.Windows.Forms.TabPage()
        Me.btnExp32 = New System.Windows.Forms.Button()
        Me.btnExp28 = New System.Windows.Forms.Button()
        Me.btnExp31 = New System.Windows.Forms.Button()
        Me.btnExp24 = New System.Windows.Forms.Button()
        Me.btnExp20 = New System.Windows.Forms.Button()
        Me.btnExp27 = New System.Windows.Forms.Button()
        Me.btnExp23 = New System.Windows.Forms.Button()
        Me.btnExp19 = New System.Windows.Forms.Button()
        Me.btnExp30 = New System.Windows.Forms.Button()
        Me.btnExp26 = New System.Windows.Forms.Button()
        Me.btnExp22 = New System.Windows.Forms.Button()
        Me.btnExp18 = New System.Windows.Forms.Button()
        Me.btnExp29 = New System.Windows.Forms.Button()
        Me.btnExp25 = New System.Windows.Forms.Button()
        Me.btnExp21 = New System.Windows.Forms.Button()
        Me.btnExp17 = New System.Windows.Forms.Button()
        Me.tabProj3 = New System.Windows.Forms.TabPage()
        Me.btnExp48 = New System.Windows.Forms.Button()
        Me.btnExp44 = New System.Windows.Forms.Button()
        Me.btnExp47 = New System.Windows.Forms.Button()
        Me.btnExp40 = New System.Windows.Forms.Button()
        Me.btnExp36 = New System.Windows.Forms.Button()
        Me.btnExp43 = New System.Windows.Forms.Button()
        Me.btnExp39 = New System.Windows.Forms.Button()
        Me.btnExp35 = New System.Windows.Forms.Button()
        Me.btnExp46 = New System.Windows.Forms.Button()
        Me.btnExp42 = New System.Windows.Forms.Button()
        Me.btnExp38 = New System.Windows.Forms.Button()
        Me.btnExp34 = New System.Windows.Forms.Button()
        Me.btnExp45 = New System.Windows.Forms.Button()
        Me.btnExp41 = New System.Windows.Forms.Button()
        Me.btnExp37 = New System.Windows.Forms.Button()
        Me.btnExp33 = New System.Windows.Forms.Button()
        Me.tabProj4 = New System.Windows.Forms.TabPage()
        Me.btnExp64 = New System.Windows.Forms.Button()
        Me.btnExp60 = New System.Windows.Forms.Button()
        Me.btnExp63 = New System.Windows.Forms.Button()
        Me.btnExp56 = New System.Windows.Forms.Button()
        Me.btnExp52 = New System.Windows.Forms.Button()
        Me.btnExp59 = New System.Windows.Forms.Button()
        Me.btnExp55 = New System.Windows.Forms.Button()
        Me.btnExp51 = New System.Windows.Forms.Button()
        Me.btnExp62 = New System.Windows.Forms.Button()
        Me.btnExp58 = New System.Windows.Forms.Button()
        Me.btnExp54 = New System.Windows.Forms.Button()
        Me.btnExp50 = New System.Windows.Forms.Button()
        Me.btnExp61 = New System.Windows.Forms.Button()
        Me.btnExp57 = New System.Windows.Forms.Button()
        Me.btnExp53 = New System.Windows.Forms.Button()
        Me.btnExp49 = New System.Windows.Forms.Button()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.tabCtrl.SuspendLayout()
        Me.tabProj1.SuspendLayout()
        Me.tabProj2.SuspendLayout()
        Me.tabProj3.SuspendLayout()
        Me.tabProj4.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabCtrl
        '
        Me.tabCtrl.Controls.Add(Me.tabProj1)
        Me.tabCtrl.Controls.Add(Me.tabProj2)
        Me.tabCtrl.Controls.Add(Me.tabProj3)
        Me.tabCtrl.Controls.Add(Me.tabProj4)
        Me.tabCtrl.HotTrack = True
        Me.tabCtrl.Location = New System.Drawing.Point(9, 85)
        Me.tabCtrl.Name = "tabCtrl"
        Me.tabCtrl.SelectedIndex = 0
        Me.tabCtrl.Size = New System.Drawing.Size(940, 557)
        Me.tabCtrl.TabIndex = 0
        '
        'tabProj1
        '
        Me.tabProj1.BackColor = System.Drawing.Color.LemonChiffon
        Me.tabProj1.Controls.Add(Me.btnExp16)
        Me.tabProj1.Controls.Add(Me.btnExp12)
        Me.tabProj1.Controls.Add(Me.btnExp15)
        Me.tabProj1.Controls.Add(Me.btnExp8)
        Me.tabProj1.Controls.Add(Me.btnExp4)
        Me.tabProj1.Controls.Add(Me.btnExp11)
        Me.tabProj1.Controls.Add(Me.btnExp7)
        Me.tabProj1.Controls.Add(Me.btnExp3)
        Me.tabProj1.Controls.Add(Me.btnExp14)
        Me.tabProj1.Controls.Add(Me.btnExp10)
        Me.tabProj1.Controls.Add(Me.btnExp6)
        Me.tabProj1.Controls.Add(Me.btnExp2)
        Me.tabProj1.Controls.Add(Me.btnExp13)
        Me.tabProj1.Controls.Add(Me.btnExp9)
        Me.tabProj1.Controls.Add(Me.btnExp5)
        Me.tabProj1.Controls.Add(Me.btnExp1)
        Me.tabProj1.Location = New System.Drawing.Point(4, 29)
        Me.tabProj1.Name = "tabProj1"
        Me.tabProj1.Size = New System.Drawing.Size(932, 524)
        Me.tabProj1.TabIndex = 3
        Me.tabProj1.Text = "Page 1"
        '
        'btnExp16
        '
        Me.btnExp16.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnExp16.CausesValidation = False
        Me.btnExp16.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp16.ForeColor = System.Drawing.Color.Firebrick
        Me.btnExp16.Location = New System.Drawing.Point(698, 385)
        Me.btnExp16.Name = "btnExp16"
        Me.btnExp16.Size = New System.Drawing.Size(225, 113)
        Me.btnExp16.TabIndex = 37
        Me.btnExp16.Text = "16"
        Me.btnExp16.UseMnemonic = False
        Me.btnExp16.UseVisualStyleBackColor = False
        Me.btnExp16.Visible = False
        '
        'btnExp12
        '
        Me.btnExp12.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnExp12.CausesValidation = False
        Me.btnExp12.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp12.ForeColor = System.Drawing.Color.Firebrick
        Me.btnExp12.Location = New System.Drawing.Point(698, 266)
        Me.btnExp12.Name = "btnExp12"
        Me.btnExp12.Size = New System.Drawing.Size(225, 113)
        Me.btnExp12.TabIndex = 33
        Me.btnExp12.Text = "12"
        Me.btnExp12.UseMnemonic = False
        Me.btnExp12.UseVisualStyleBackColor = False
        Me.btnExp12.Visible = False
        '
        'btnExp15
        '
        Me.btnExp15.BackColor = System.Drawing.Color.Ivory
        Me.btnExp15.CausesValidation = False
        Me.btnExp15.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp15.ForeColor = System.Drawing.Color.Firebrick
        Me.btnExp15.Location = New System.Drawing.Point(467, 385)
        Me.btnExp15.Name = "btnExp15"
        Me.btnExp15.Size = New System.Drawing.Size(225, 113)
        Me.btnExp15.TabIndex = 36
        Me.btnExp15.Text = "15"
        Me.btnExp15.UseMnemonic = False
        Me.btnExp15.UseVisualStyleBackColor = False
        Me.btnExp15.Visible = False
        '
        'btnExp8
        '
        Me.btnExp8.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnExp8.CausesValidation = False
        Me.btnExp8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp8.ForeColor = System.Drawing.Color.Firebrick
        Me.btnExp8.Location = New System.Drawing.Point(698, 147)
        Me.btnExp8.Name = "btnExp8"
        Me.btnExp8.Size = New System.Drawing.Size(225, 113)
        Me.btnExp8.TabIndex = 29
        Me.btnExp8.Text = "8"
        Me.btnExp8.UseMnemonic = False
        Me.btnExp8.UseVisualStyleBackColor = False
        Me.btnExp8.Visible = False
        '
        'btnExp4
        '
        Me.btnExp4.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnExp4.CausesValidation = False
        Me.btnExp4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp4.ForeColor = System.Drawing.Color.Firebrick
        Me.btnExp4.Location = New System.Drawing.Point(698, 28)
        Me.btnExp4.Name = "btnExp4"
        Me.btnExp4.Size = New System.Drawing.Size(225, 113)
        Me.btnExp4.TabIndex = 25
        Me.btnExp4.Text = "4"
        Me.btnExp4.UseMnemonic = False
        Me.btnExp4.UseVisualStyleBackColor = False
        Me.btnExp4.Visible = False
        '
        'btnExp11
        '
        Me.btnExp11.BackColor = System.Drawing.Color.Ivory
        Me.btnExp11.CausesValidation = False
        Me.btnExp11.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp11.ForeColor = System.Drawing.Color.Firebrick
        Me.btnExp11.Location = New System.Drawing.Point(467, 266)
        Me.btnExp11.Name = "btnExp11"
        Me.btnExp11.Size = New System.Drawing.Size(225, 113)
        Me.btnExp11.TabIndex = 32
        Me.btnExp11.Text = "11"
        Me.btnExp11.UseMnemonic = False
        Me.btnExp11.UseVisualStyleBackColor = False
        Me.btnExp11.Visible = False
        '
        'btnExp7
        '
        Me.btnExp7.BackColor = System.Drawing.Color.Ivory
        Me.btnExp7.CausesValidation = False
        Me.btnExp7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp7.ForeColor = System.Drawing.Color.Firebrick
        Me.btnExp7.Location = New System.Drawing.Point(467, 147)
        Me.btnExp7.Name = "btnExp7"
        Me.btnExp7.Size = New System.Drawing.Size(225, 113)
        Me.btnExp7.TabIndex = 28
        Me.btnExp7.Text = "7"
        Me.btnExp7.UseMnemonic = False
        Me.btnExp7.UseVisualStyleBackColor = False
        Me.btnExp7.Visible = False
        '
        'btnExp3
        '
        Me.btnExp3.BackColor = System.Drawing.Color.Ivory
        Me.btnExp3.CausesValidation = False
        Me.btnExp3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp3.ForeColor = System.Drawing.Color.Firebrick
        Me.btnExp3.Location = New System.Drawing.Point(467, 28)
        Me.btnExp3.Name = "btnExp3"
        Me.btnExp3.Size = New System.Drawing.Size(225, 113)
        Me.btnExp3.TabIndex = 24
        Me.btnExp3.Text = "3"
        Me.btnExp3.UseMnemonic = False
        Me.btnExp3.UseVisualStyleBackColor = False
        Me.btnExp3.Visible = False
        '
        'btnExp14
        '
        Me.btnExp14.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnExp14.CausesValidation = False
        Me.btnExp14.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp14.ForeColor = System.Drawing.Color.Firebrick
        Me.btnExp14.Location = New System.Drawing.Point(236, 385)
        Me.btnExp14.Name = "btnExp14"
        Me.btnExp14.Size = New System.Drawing.Size(225, 113)
        Me.btnExp14.TabIndex = 35
        Me.btnExp14.Text = "14"
        Me.btnExp14.UseMnemonic = False
        Me.btnExp14.UseVisualStyleBackColor = False
        Me.btnExp14.Visible = False
        '
        'btnExp10
        '
        Me.btnExp10.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnExp10.CausesValidation = False
        Me.btnExp10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp10.ForeColor = System.Drawing.Color.Firebrick
        Me.btnExp10.Location = New System.Drawing.Point(236, 266)
        Me.btnExp10.Name = "btnExp10"
        Me.btnExp10.Size = New System.Drawing.Size(225, 113)
        Me.btnExp10.TabIndex = 31
        Me.btnExp10.Text = "10"
        Me.btnExp10.UseMnemonic = False
        Me.btnExp10.UseVisualStyleBackColor = False
        Me.btnExp10.Visible = False
        '
        'btnExp6
        '
        Me.btnExp6.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnExp6.CausesValidation = False
        Me.btnExp6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp6.ForeColor = System.Drawing.Color.Firebrick
        Me.btnExp6.Location = New System.Drawing.Point(236, 147)
        Me.btnExp6.Name = "btnExp6"
        Me.btnExp6.Size = New System.Drawing.Size(225, 113)
        Me.btnExp6.TabIndex = 27
        Me.btnExp6.Text = "6"
        Me.btnExp6.UseMnemonic = False
        Me.btnExp6.UseVisualStyleBackColor = False
        Me.btnExp6.Visible = False
        '
        'btnExp2
        '
        Me.btnExp2.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnExp2.CausesValidation = False
        Me.btnExp2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp2.ForeColor = System.Drawing.Color.Firebrick
        Me.btnExp2.Location = New System.Drawing.Point(236, 28)
        Me.btnExp2.Name = "btnExp2"
        Me.btnExp2.Size = New System.Drawing.Size(225, 113)
        Me.btnExp2.TabIndex = 23
        Me.btnExp2.Text = "2"
        Me.btnExp2.UseMnemonic = False
        Me.btnExp2.UseVisualStyleBackColor = False
        Me.btnExp2.Visible = False
        '
        'btnExp13
        '
        Me.btnExp13.BackColor = System.Drawing.Color.Ivory
        Me.btnExp13.CausesValidation = False
        Me.btnExp13.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp13.ForeColor = System.Drawing.Color.Maroon
        Me.btnExp13.Location = New System.Drawing.Point(5, 385)
        Me.btnExp13.Name = "btnExp13"
        Me.btnExp13.Size = New System.Drawing.Size(225, 113)
        Me.btnExp13.TabIndex = 34
        Me.btnExp13.Text = "13"
        Me.btnExp13.UseMnemonic = False
        Me.btnExp13.UseVisualStyleBackColor = False
        Me.btnExp13.Visible = False
        '
        'btnExp9
        '
        Me.btnExp9.BackColor = System.Drawing.Color.Ivory
        Me.btnExp9.CausesValidation = False
        Me.btnExp9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp9.ForeColor = System.Drawing.Color.Maroon
        Me.btnExp9.Location = New System.Drawing.Point(5, 266)
        Me.btnExp9.Name = "btnExp9"
        Me.btnExp9.Size = New System.Drawing.Size(225, 113)
        Me.btnExp9.TabIndex = 30
        Me.btnExp9.Text = "9"
        Me.btnExp9.UseMnemonic = False
        Me.btnExp9.UseVisualStyleBackColor = False
        Me.btnExp9.Visible = False
        '
        'btnExp5
        '
        Me.btnExp5.BackColor = System.Drawing.Color.Ivory
        Me.btnExp5.CausesValidation = False
        Me.btnExp5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp5.ForeColor = System.Drawing.Color.Maroon
        Me.btnExp5.Location = New System.Drawing.Point(5, 147)
        Me.btnExp5.Name = "btnExp5"
        Me.btnExp5.Size = New System.Drawing.Size(225, 113)
        Me.btnExp5.TabIndex = 26
        Me.btnExp5.Text = "5"
        Me.btnExp5.UseMnemonic = False
        Me.btnExp5.UseVisualStyleBackColor = False
        Me.btnExp5.Visible = False
        '
        'btnExp1
        '
        Me.btnExp1.BackColor = System.Drawing.Color.Ivory
        Me.btnExp1.CausesValidation = False
        Me.btnExp1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp1.ForeColor = System.Drawing.Color.Maroon
        Me.btnExp1.Location = New System.Drawing.Point(5, 28)
        Me.btnExp1.Name = "btnExp1"
        Me.btnExp1.Size = New System.Drawing.Size(225, 113)
        Me.btnExp1.TabIndex = 22
        Me.btnExp1.Text = "1"
        Me.btnExp1.UseMnemonic = False
        Me.btnExp1.UseVisualStyleBackColor = False
        Me.btnExp1.Visible = False
        '
        'tabProj2
        '
        Me.tabProj2.BackColor = System.Drawing.Color.LemonChiffon
        Me.tabProj2.Controls.Add(Me.btnExp32)
        Me.tabProj2.Controls.Add(Me.btnExp28)
        Me.tabProj2.Controls.Add(Me.btnExp31)
        Me.tabProj2.Controls.Add(Me.btnExp24)
        Me.tabProj2.Controls.Add(Me.btnExp20)
        Me.tabProj2.Controls.Add(Me.btnExp27)
        Me.tabProj2.Controls.Add(Me.btnExp23)
        Me.tabProj2.Controls.Add(Me.btnExp19)
        Me.tabProj2.Controls.Add(Me.btnExp30)
        Me.tabProj2.Controls.Add(Me.btnExp26)
        Me.tabProj2.Controls.Add(Me.btnExp22)
        Me.tabProj2.Controls.Add(Me.btnExp18)
        Me.tabProj2.Controls.Add(Me.btnExp29)
        Me.tabProj2.Controls.Add(Me.btnExp25)
        Me.tabProj2.Controls.Add(Me.btnExp21)
        Me.tabProj2.Controls.Add(Me.btnExp17)
        Me.tabProj2.Location = New System.Drawing.Point(4, 29)
        Me.tabProj2.Name = "tabProj2"
        Me.tabProj2.Size = New System.Drawing.Size(932, 524)
        Me.tabProj2.TabIndex = 4
        Me.tabProj2.Text = "Page 2"
        '
        'btnExp32
        '
        Me.btnExp32.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnExp32.CausesValidation = False
        Me.btnExp32.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp32.ForeColor = System.Drawing.Color.Firebrick
        Me.btnExp32.Location = New System.Drawing.Point(698, 385)
        Me.btnExp32.Name = "btnExp32"
        Me.btnExp32.Size = New System.Drawing.Size(225, 113)
        Me.btnExp32.TabIndex = 53
        Me.btnExp32.Text = "32"
        Me.btnExp32.UseMnemonic = False
        Me.btnExp32.UseVisualStyleBackColor = False
        Me.btnExp32.Visible = False
        '
        'btnExp28
        '
        Me.btnExp28.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnExp28.CausesValidation = False
        Me.btnExp28.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp28.ForeColor = System.Drawing.Color.Firebrick
        Me.btnExp28.Location = New System.Drawing.Point(698, 266)
        Me.btnExp28.Name = "btnExp28"
        Me.btnExp28.Size = New System.Drawing.Size(225, 113)
        Me.btnExp28.TabIndex = 49
        Me.btnExp28.Text = "28"
        Me.btnExp28.UseMnemonic = False
        Me.btnExp28.UseVisualStyleBackColor = False
        Me.btnExp28.Visible = False
        '
        'btnExp31
        '
        Me.btnExp31.BackColor = System.Drawing.Color.Ivory
        Me.btnExp31.CausesValidation = False
        Me.btnExp31.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp31.ForeColor = System.Drawing.Color.Firebrick
        Me.btnExp31.Location = New System.Drawing.Point(467, 385)
        Me.btnExp31.Name = "btnExp31"
        Me.btnExp31.Size = New System.Drawing.Size(225, 113)
        Me.btnExp31.TabIndex = 52
        Me.btnExp31.Text = "31"
        Me.btnExp31.UseMnemonic = False
        Me.btnExp31.UseVisualStyleBackColor = False
        Me.btnExp31.Visible = False
        '
        'btnExp24
        '
        Me.btnExp24.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnExp24.CausesValidation = False
        Me.btnExp24.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp24.ForeColor = System.Drawing.Color.Firebrick
        Me.btnExp24.Location = New System.Drawing.Point(698, 147)
        Me.btnExp24.Name = "btnExp24"
        Me.btnExp24.Size = New System.Drawing.Size(225, 113)
        Me.btnExp24.TabIndex = 45
        Me.btnExp24.Text = "24"
        Me.btnExp24.UseMnemonic = False
        Me.btnExp24.UseVisualStyleBackColor = False
        Me.btnExp24.Visible = False
        '
        'btnExp20
        '
        Me.btnExp20.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnExp20.CausesValidation = False
        Me.btnExp20.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp20.ForeColor = System.Drawing.Color.Firebrick
        Me.btnExp20.Location = New System.Drawing.Point(698, 28)
        Me.btnExp20.Name = "btnExp20"
        Me.btnExp20.Size = New System.Drawing.Size(225, 113)
        Me.btnExp20.TabIndex = 41
        Me.btnExp20.Text = "20"
        Me.btnExp20.UseMnemonic = False
        Me.btnExp20.UseVisualStyleBackColor = False
        Me.btnExp20.Visible = False
        '
        'btnExp27
        '
        Me.btnExp27.BackColor = System.Drawing.Color.Ivory
        Me.btnExp27.CausesValidation = False
        Me.btnExp27.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp27.ForeColor = System.Drawing.Color.Firebrick
        Me.btnExp27.Location = New System.Drawing.Point(467, 266)
        Me.btnExp27.Name = "btnExp27"
        Me.btnExp27.Size = New System.Drawing.Size(225, 113)
        Me.btnExp27.TabIndex = 48
        Me.btnExp27.Text = "27"
        Me.btnExp27.UseMnemonic = False
        Me.btnExp27.UseVisualStyleBackColor = False
        Me.btnExp27.Visible = False
        '
        'btnExp23
        '
        Me.btnExp23.BackColor = System.Drawing.Color.Ivory
        Me.btnExp23.CausesValidation = False
        Me.btnExp23.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp23.ForeColor = System.Drawing.Color.Firebrick
        Me.btnExp23.Location = New System.Drawing.Point(467, 147)
        Me.btnExp23.Name = "btnExp23"
        Me.btnExp23.Size = New System.Drawing.Size(225, 113)
        Me.btnExp23.TabIndex = 44
        Me.btnExp23.Text = "23"
        Me.btnExp23.UseMnemonic = False
        Me.btnExp23.UseVisualStyleBackColor = False
        Me.btnExp23.Visible = False
        '
        'btnExp19
        '
        Me.btnExp19.BackColor = System.Drawing.Color.Ivory
        Me.btnExp19.CausesValidation = False
        Me.btnExp19.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp19.ForeColor = System.Drawing.Color.Firebrick
        Me.btnExp19.Location = New System.Drawing.Point(467, 28)
        Me.btnExp19.Name = "btnExp19"
        Me.btnExp19.Size = New System.Drawing.Size(225, 113)
        Me.btnExp19.TabIndex = 40
        Me.btnExp19.Text = "19"
        Me.btnExp19.UseMnemonic = False
        Me.btnExp19.UseVisualStyleBackColor = False
        Me.btnExp19.Visible = False
        '
        'btnExp30
        '
        Me.btnExp30.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnExp30.CausesValidation = False
        Me.btnExp30.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp30.ForeColor = System.Drawing.Color.Firebrick
        Me.btnExp30.Location = New System.Drawing.Point(236, 385)
        Me.btnExp30.Name = "btnExp30"
        Me.btnExp30.Size = New System.Drawing.Size(225, 113)
        Me.btnExp30.TabIndex = 51
        Me.btnExp30.Text = "30"
        Me.btnExp30.UseMnemonic = False
        Me.btnExp30.UseVisualStyleBackColor = False
        Me.btnExp30.Visible = False
        '
        'btnExp26
        '
        Me.btnExp26.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnExp26.CausesValidation = False
        Me.btnExp26.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp26.ForeColor = System.Drawing.Color.Firebrick
        Me.btnExp26.Location = New System.Drawing.Point(236, 266)
        Me.btnExp26.Name = "btnExp26"
        Me.btnExp26.Size = New System.Drawing.Size(225, 113)
        Me.btnExp26.TabIndex = 47
        Me.btnExp26.Text = "26"
        Me.btnExp26.UseMnemonic = False
        Me.btnExp26.UseVisualStyleBackColor = False
        Me.btnExp26.Visible = False
        '
        'btnExp22
        '
        Me.btnExp22.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnExp22.CausesValidation = False
        Me.btnExp22.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp22.ForeColor = System.Drawing.Color.Firebrick
        Me.btnExp22.Location = New System.Drawing.Point(236, 147)
        Me.btnExp22.Name = "btnExp22"
        Me.btnExp22.Size = New System.Drawing.Size(225, 113)
        Me.btnExp22.TabIndex = 43
        Me.btnExp22.Text = "22"
        Me.btnExp22.UseMnemonic = False
        Me.btnExp22.UseVisualStyleBackColor = False
        Me.btnExp22.Visible = False
        '
        'btnExp18
        '
        Me.btnExp18.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnExp18.CausesValidation = False
        Me.btnExp18.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp18.ForeColor = System.Drawing.Color.Firebrick
        Me.btnExp18.Location = New System.Drawing.Point(236, 28)
        Me.btnExp18.Name = "btnExp18"
        Me.btnExp18.Size = New System.Drawing.Size(225, 113)
        Me.btnExp18.TabIndex = 39
        Me.btnExp18.Text = "18"
        Me.btnExp18.UseMnemonic = False
        Me.btnExp18.UseVisualStyleBackColor = False
        Me.btnExp18.Visible = False
        '
        'btnExp29
        '
        Me.btnExp29.BackColor = System.Drawing.Color.Ivory
        Me.btnExp29.CausesValidation = False
        Me.btnExp29.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp29.ForeColor = System.Drawing.Color.Maroon
        Me.btnExp29.Location = New System.Drawing.Point(5, 385)
        Me.btnExp29.Name = "btnExp29"
        Me.btnExp29.Size = New System.Drawing.Size(225, 113)
        Me.btnExp29.TabIndex = 50
        Me.btnExp29.Text = "29"
        Me.btnExp29.UseMnemonic = False
        Me.btnExp29.UseVisualStyleBackColor = False
        Me.btnExp29.Visible = False
        '
        'btnExp25
        '
        Me.btnExp25.BackColor = System.Drawing.Color.Ivory
        Me.btnExp25.CausesValidation = False
        Me.btnExp25.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp25.ForeColor = System.Drawing.Color.Maroon
        Me.btnExp25.Location = New System.Drawing.Point(5, 266)
        Me.btnExp25.Name = "btnExp25"
        Me.btnExp25.Size = New System.Drawing.Size(225, 113)
        Me.btnExp25.TabIndex = 46
        Me.btnExp25.Text = "25"
        Me.btnExp25.UseMnemonic = False
        Me.btnExp25.UseVisualStyleBackColor = False
        Me.btnExp25.Visible = False
        '
        'btnExp21
        '
        Me.btnExp21.BackColor = System.Drawing.Color.Ivory
        Me.btnExp21.CausesValidation = False
        Me.btnExp21.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp21.ForeColor = System.Drawing.Color.Maroon
        Me.btnExp21.Location = New System.Drawing.Point(5, 147)
        Me.btnExp21.Name = "btnExp21"
        Me.btnExp21.Size = New System.Drawing.Size(225, 113)
        Me.btnExp21.TabIndex = 42
        Me.btnExp21.Text = "21"
        Me.btnExp21.UseMnemonic = False
        Me.btnExp21.UseVisualStyleBackColor = False
        Me.btnExp21.Visible = False
        '
        'btnExp17
        '
        Me.btnExp17.BackColor = System.Drawing.Color.Ivory
        Me.btnExp17.CausesValidation = False
        Me.btnExp17.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp17.ForeColor = System.Drawing.Color.Maroon
        Me.btnExp17.Location = New System.Drawing.Point(5, 28)
        Me.btnExp17.Name = "btnExp17"
        Me.btnExp17.Size = New System.Drawing.Size(225, 113)
        Me.btnExp17.TabIndex = 38
        Me.btnExp17.Text = "17"
        Me.btnExp17.UseMnemonic = False
        Me.btnExp17.UseVisualStyleBackColor = False
        Me.btnExp17.Visible = False
        '
        'tabProj3
        '
        Me.tabProj3.BackColor = System.Drawing.Color.LemonChiffon
        Me.tabProj3.Controls.Add(Me.btnExp48)
        Me.tabProj3.Controls.Add(Me.btnExp44)
        Me.tabProj3.Controls.Add(Me.btnExp47)
        Me.tabProj3.Controls.Add(Me.btnExp40)
        Me.tabProj3.Controls.Add(Me.btnExp36)
        Me.tabProj3.Controls.Add(Me.btnExp43)
        Me.tabProj3.Controls.Add(Me.btnExp39)
        Me.tabProj3.Controls.Add(Me.btnExp35)
        Me.tabProj3.Controls.Add(Me.btnExp46)
        Me.tabProj3.Controls.Add(Me.btnExp42)
        Me.tabProj3.Controls.Add(Me.btnExp38)
        Me.tabProj3.Controls.Add(Me.btnExp34)
        Me.tabProj3.Controls.Add(Me.btnExp45)
        Me.tabProj3.Controls.Add(Me.btnExp41)
        Me.tabProj3.Controls.Add(Me.btnExp37)
        Me.tabProj3.Controls.Add(Me.btnExp33)
        Me.tabProj3.Location = New System.Drawing.Point(4, 29)
        Me.tabProj3.Name = "tabProj3"
        Me.tabProj3.Padding = New System.Windows.Forms.Padding(3)
        Me.tabProj3.Size = New System.Drawing.Size(932, 524)
        Me.tabProj3.TabIndex = 5
        Me.tabProj3.Text = "Page 3"
        '
        'btnExp48
        '
        Me.btnExp48.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnExp48.CausesValidation = False
        Me.btnExp48.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp48.ForeColor = System.Drawing.Color.Firebrick
        Me.btnExp48.Location = New System.Drawing.Point(698, 385)
        Me.btnExp48.Name = "btnExp48"
        Me.btnExp48.Size = New System.Drawing.Size(225, 113)
        Me.btnExp48.TabIndex = 69
        Me.btnExp48.Text = "48"
        Me.btnExp48.UseMnemonic = False
        Me.btnExp48.UseVisualStyleBackColor = False
        Me.btnExp48.Visible = False
        '
        'btnExp44
        '
        Me.btnExp44.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnExp44.CausesValidation = False
        Me.btnExp44.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp44.ForeColor = System.Drawing.Color.Firebrick
        Me.btnExp44.Location = New System.Drawing.Point(698, 266)
        Me.btnExp44.Name = "btnExp44"
        Me.btnExp44.Size = New System.Drawing.Size(225, 113)
        Me.btnExp44.TabIndex = 65
        Me.btnExp44.Text = "44"
        Me.btnExp44.UseMnemonic = False
        Me.btnExp44.UseVisualStyleBackColor = False
        Me.btnExp44.Visible = False
        '
        'btnExp47
        '
        Me.btnExp47.BackColor = System.Drawing.Color.Ivory
        Me.btnExp47.CausesValidation = False
        Me.btnExp47.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp47.ForeColor = System.Drawing.Color.Firebrick
        Me.btnExp47.Location = New System.Drawing.Point(467, 385)
        Me.btnExp47.Name = "btnExp47"
        Me.btnExp47.Size = New System.Drawing.Size(225, 113)
        Me.btnExp47.TabIndex = 68
        Me.btnExp47.Text = "47"
        Me.btnExp47.UseMnemonic = False
        Me.btnExp47.UseVisualStyleBackColor = False
        Me.btnExp47.Visible = False
        '
        'btnExp40
        '
        Me.btnExp40.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnExp40.CausesValidation = False
        Me.btnExp40.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp40.ForeColor = System.Drawing.Color.Firebrick
        Me.btnExp40.Location = New System.Drawing.Point(698, 147)
        Me.btnExp40.Name = "btnExp40"
        Me.btnExp40.Size = New System.Drawing.Size(225, 113)
        Me.btnExp40.TabIndex = 61
        Me.btnExp40.Text = "40"
        Me.btnExp40.UseMnemonic = False
        Me.btnExp40.UseVisualStyleBackColor = False
        Me.btnExp40.Visible = False
        '
        'btnExp36
        '
        Me.btnExp36.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnExp36.CausesValidation = False
        Me.btnExp36.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp36.ForeColor = System.Drawing.Color.Firebrick
        Me.btnExp36.Location = New System.Drawing.Point(698, 28)
        Me.btnExp36.Name = "btnExp36"
        Me.btnExp36.Size = New System.Drawing.Size(225, 113)
        Me.btnExp36.TabIndex = 57
        Me.btnExp36.Text = "36"
        Me.btnExp36.UseMnemonic = False
        Me.btnExp36.UseVisualStyleBackColor = False
        Me.btnExp36.Visible = False
        '
        'btnExp43
        '
        Me.btnExp43.BackColor = System.Drawing.Color.Ivory
        Me.btnExp43.CausesValidation = False
        Me.btnExp43.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp43.ForeColor = System.Drawing.Color.Firebrick
        Me.btnExp43.Location = New System.Drawing.Point(467, 266)
        Me.btnExp43.Name = "btnExp43"
        Me.btnExp43.Size = New System.Drawing.Size(225, 113)
        Me.btnExp43.TabIndex = 64
        Me.btnExp43.Text = "43"
        Me.btnExp43.UseMnemonic = False
        Me.btnExp43.UseVisualStyleBackColor = False
        Me.btnExp43.Visible = False
        '
        'btnExp39
        '
        Me.btnExp39.BackColor = System.Drawing.Color.Ivory
        Me.btnExp39.CausesValidation = False
        Me.btnExp39.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp39.ForeColor = System.Drawing.Color.Firebrick
        Me.btnExp39.Location = New System.Drawing.Point(467, 147)
        Me.btnExp39.Name = "btnExp39"
        Me.btnExp39.Size = New System.Drawing.Size(225, 113)
        Me.btnExp39.TabIndex = 60
        Me.btnExp39.Text = "39"
        Me.btnExp39.UseMnemonic = False
        Me.btnExp39.UseVisualStyleBackColor = False
        Me.btnExp39.Visible = False
        '
        'btnExp35
        '
        Me.btnExp35.BackColor = System.Drawing.Color.Ivory
        Me.btnExp35.CausesValidation = False
        Me.btnExp35.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp35.ForeColor = System.Drawing.Color.Firebrick
        Me.btnExp35.Location = New System.Drawing.Point(467, 28)
        Me.btnExp35.Name = "btnExp35"
        Me.btnExp35.Size = New System.Drawing.Size(225, 113)
        Me.btnExp35.TabIndex = 56
        Me.btnExp35.Text = "35"
        Me.btnExp35.UseMnemonic = False
        Me.btnExp35.UseVisualStyleBackColor = False
        Me.btnExp35.Visible = False
        '
        'btnExp46
        '
        Me.btnExp46.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnExp46.CausesValidation = False
        Me.btnExp46.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp46.ForeColor = System.Drawing.Color.Firebrick
        Me.btnExp46.Location = New System.Drawing.Point(236, 385)
        Me.btnExp46.Name = "btnExp46"
        Me.btnExp46.Size = New System.Drawing.Size(225, 113)
        Me.btnExp46.TabIndex = 67
        Me.btnExp46.Text = "46"
        Me.btnExp46.UseMnemonic = False
        Me.btnExp46.UseVisualStyleBackColor = False
        Me.btnExp46.Visible = False
        '
        'btnExp42
        '
        Me.btnExp42.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnExp42.CausesValidation = False
        Me.btnExp42.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp42.ForeColor = System.Drawing.Color.Firebrick
        Me.btnExp42.Location = New System.Drawing.Point(236, 266)
        Me.btnExp42.Name = "btnExp42"
        Me.btnExp42.Size = New System.Drawing.Size(225, 113)
        Me.btnExp42.TabIndex = 63
        Me.btnExp42.Text = "42"
        Me.btnExp42.UseMnemonic = False
        Me.btnExp42.UseVisualStyleBackColor = False
        Me.btnExp42.Visible = False
        '
        'btnExp38
        '
        Me.btnExp38.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnExp38.CausesValidation = False
        Me.btnExp38.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp38.ForeColor = System.Drawing.Color.Firebrick
        Me.btnExp38.Location = New System.Drawing.Point(236, 147)
        Me.btnExp38.Name = "btnExp38"
        Me.btnExp38.Size = New System.Drawing.Size(225, 113)
        Me.btnExp38.TabIndex = 59
        Me.btnExp38.Text = "38"
        Me.btnExp38.UseMnemonic = False
        Me.btnExp38.UseVisualStyleBackColor = False
        Me.btnExp38.Visible = False
        '
        'btnExp34
        '
        Me.btnExp34.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnExp34.CausesValidation = False
        Me.btnExp34.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp34.ForeColor = System.Drawing.Color.Firebrick
        Me.btnExp34.Location = New System.Drawing.Point(236, 28)
        Me.btnExp34.Name = "btnExp34"
        Me.btnExp34.Size = New System.Drawing.Size(225, 113)
        Me.btnExp34.TabIndex = 55
        Me.btnExp34.Text = "34"
        Me.btnExp34.UseMnemonic = False
        Me.btnExp34.UseVisualStyleBackColor = False
        Me.btnExp34.Visible = False
        '
        'btnExp45
        '
        Me.btnExp45.BackColor = System.Drawing.Color.Ivory
        Me.btnExp45.CausesValidation = False
        Me.btnExp45.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp45.ForeColor = System.Drawing.Color.Maroon
        Me.btnExp45.Location = New System.Drawing.Point(5, 385)
        Me.btnExp45.Name = "btnExp45"
        Me.btnExp45.Size = New System.Drawing.Size(225, 113)
        Me.btnExp45.TabIndex = 66
        Me.btnExp45.Text = "45"
        Me.btnExp45.UseMnemonic = False
        Me.btnExp45.UseVisualStyleBackColor = False
        Me.btnExp45.Visible = False
        '
        'btnExp41
        '
        Me.btnExp41.BackColor = System.Drawing.Color.Ivory
        Me.btnExp41.CausesValidation = False
        Me.btnExp41.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp41.ForeColor = System.Drawing.Color.Maroon
        Me.btnExp41.Location = New System.Drawing.Point(7, 266)
        Me.btnExp41.Name = "btnExp41"
        Me.btnExp41.Size = New System.Drawing.Size(225, 113)
        Me.btnExp41.TabIndex = 62
        Me.btnExp41.Text = "41"
        Me.btnExp41.UseMnemonic = False
        Me.btnExp41.UseVisualStyleBackColor = False
        Me.btnExp41.Visible = False
        '
        'btnExp37
        '
        Me.btnExp37.BackColor = System.Drawing.Color.Ivory
        Me.btnExp37.CausesValidation = False
        Me.btnExp37.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp37.ForeColor = System.Drawing.Color.Maroon
        Me.btnExp37.Location = New System.Drawing.Point(5, 147)
        Me.btnExp37.Name = "btnExp37"
        Me.btnExp37.Size = New System.Drawing.Size(225, 113)
        Me.btnExp37.TabIndex = 58
        Me.btnExp37.Text = "37"
        Me.btnExp37.UseMnemonic = False
        Me.btnExp37.UseVisualStyleBackColor = False
        Me.btnExp37.Visible = False
        '
        'btnExp33
        '
        Me.btnExp33.BackColor = System.Drawing.Color.Ivory
        Me.btnExp33.CausesValidation = False
        Me.btnExp33.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp33.ForeColor = System.Drawing.Color.Maroon
        Me.btnExp33.Location = New System.Drawing.Point(5, 28)
        Me.btnExp33.Name = "btnExp33"
        Me.btnExp33.Size = New System.Drawing.Size(225, 113)
        Me.btnExp33.TabIndex = 54
        Me.btnExp33.Text = "33"
        Me.btnExp33.UseMnemonic = False
        Me.btnExp33.UseVisualStyleBackColor = False
        Me.btnExp33.Visible = False
        '
        'tabProj4
        '
        Me.tabProj4.BackColor = System.Drawing.Color.LemonChiffon
        Me.tabProj4.Controls.Add(Me.btnExp64)
        Me.tabProj4.Controls.Add(Me.btnExp60)
        Me.tabProj4.Controls.Add(Me.btnExp63)
        Me.tabProj4.Controls.Add(Me.btnExp56)
        Me.tabProj4.Controls.Add(Me.btnExp52)
        Me.tabProj4.Controls.Add(Me.btnExp59)
        Me.tabProj4.Controls.Add(Me.btnExp55)
        Me.tabProj4.Controls.Add(Me.btnExp51)
        Me.tabProj4.Controls.Add(Me.btnExp62)
        Me.tabProj4.Controls.Add(Me.btnExp58)
        Me.tabProj4.Controls.Add(Me.btnExp54)
        Me.tabProj4.Controls.Add(Me.btnExp50)
        Me.tabProj4.Controls.Add(Me.btnExp61)
        Me.tabProj4.Controls.Add(Me.btnExp57)
        Me.tabProj4.Controls.Add(Me.btnExp53)
        Me.tabProj4.Controls.Add(Me.btnExp49)
        Me.tabProj4.Location = New System.Drawing.Point(4, 29)
        Me.tabProj4.Name = "tabProj4"
        Me.tabProj4.Padding = New System.Windows.Forms.Padding(3)
        Me.tabProj4.Size = New System.Drawing.Size(932, 524)
        Me.tabProj4.TabIndex = 6
        Me.tabProj4.Text = "Page 4"
        '
        'btnExp64
        '
        Me.btnExp64.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnExp64.CausesValidation = False
        Me.btnExp64.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp64.ForeColor = System.Drawing.Color.Firebrick
        Me.btnExp64.Location = New System.Drawing.Point(698, 385)
        Me.btnExp64.Name = "btnExp64"
        Me.btnExp64.Size = New System.Drawing.Size(225, 113)
        Me.btnExp64.TabIndex = 69
        Me.btnExp64.Text = "64"
        Me.btnExp64.UseMnemonic = False
        Me.btnExp64.UseVisualStyleBackColor = False
        Me.btnExp64.Visible = False
        '
        'btnExp60
        '
        Me.btnExp60.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnExp60.CausesValidation = False
        Me.btnExp60.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp60.ForeColor = System.Drawing.Color.Firebrick
        Me.btnExp60.Location = New System.Drawing.Point(698, 266)
        Me.btnExp60.Name = "btnExp60"
        Me.btnExp60.Size = New System.Drawing.Size(225, 113)
        Me.btnExp60.TabIndex = 65
        Me.btnExp60.Text = "60"
        Me.btnExp60.UseMnemonic = False
        Me.btnExp60.UseVisualStyleBackColor = False
        Me.btnExp60.Visible = False
        '
        'btnExp63
        '
        Me.btnExp63.BackColor = System.Drawing.Color.Ivory
        Me.btnExp63.CausesValidation = False
        Me.btnExp63.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp63.ForeColor = System.Drawing.Color.Firebrick
        Me.btnExp63.Location = New System.Drawing.Point(467, 385)
        Me.btnExp63.Name = "btnExp63"
        Me.btnExp63.Size = New System.Drawing.Size(225, 113)
        Me.btnExp63.TabIndex = 68
        Me.btnExp63.Text = "63"
        Me.btnExp63.UseMnemonic = False
        Me.btnExp63.UseVisualStyleBackColor = False
        Me.btnExp63.Visible = False
        '
        'btnExp56
        '
        Me.btnExp56.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnExp56.CausesValidation = False
        Me.btnExp56.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp56.ForeColor = System.Drawing.Color.Firebrick
        Me.btnExp56.Location = New System.Drawing.Point(698, 147)
        Me.btnExp56.Name = "btnExp56"
        Me.btnExp56.Size = New System.Drawing.Size(225, 113)
        Me.btnExp56.TabIndex = 61
        Me.btnExp56.Text = "56"
        Me.btnExp56.UseMnemonic = False
        Me.btnExp56.UseVisualStyleBackColor = False
        Me.btnExp56.Visible = False
        '
        'btnExp52
        '
        Me.btnExp52.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnExp52.CausesValidation = False
        Me.btnExp52.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp52.ForeColor = System.Drawing.Color.Firebrick
        Me.btnExp52.Location = New System.Drawing.Point(698, 28)
        Me.btnExp52.Name = "btnExp52"
        Me.btnExp52.Size = New System.Drawing.Size(225, 113)
        Me.btnExp52.TabIndex = 57
        Me.btnExp52.Text = "52"
        Me.btnExp52.UseMnemonic = False
        Me.btnExp52.UseVisualStyleBackColor = False
        Me.btnExp52.Visible = False
        '
        'btnExp59
        '
        Me.btnExp59.BackColor = System.Drawing.Color.Ivory
        Me.btnExp59.CausesValidation = False
        Me.btnExp59.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp59.ForeColor = System.Drawing.Color.Firebrick
        Me.btnExp59.Location = New System.Drawing.Point(467, 266)
        Me.btnExp59.Name = "btnExp59"
        Me.btnExp59.Size = New System.Drawing.Size(225, 113)
        Me.btnExp59.TabIndex = 64
        Me.btnExp59.Text = "59"
        Me.btnExp59.UseMnemonic = False
        Me.btnExp59.UseVisualStyleBackColor = False
        Me.btnExp59.Visible = False
        '
        'btnExp55
        '
        Me.btnExp55.BackColor = System.Drawing.Color.Ivory
        Me.btnExp55.CausesValidation = False
        Me.btnExp55.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp55.ForeColor = System.Drawing.Color.Firebrick
        Me.btnExp55.Location = New System.Drawing.Point(467, 147)
        Me.btnExp55.Name = "btnExp55"
        Me.btnExp55.Size = New System.Drawing.Size(225, 113)
        Me.btnExp55.TabIndex = 60
        Me.btnExp55.Text = "55"
        Me.btnExp55.UseMnemonic = False
        Me.btnExp55.UseVisualStyleBackColor = False
        Me.btnExp55.Visible = False
        '
        'btnExp51
        '
        Me.btnExp51.BackColor = System.Drawing.Color.Ivory
        Me.btnExp51.CausesValidation = False
        Me.btnExp51.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp51.ForeColor = System.Drawing.Color.Firebrick
        Me.btnExp51.Location = New System.Drawing.Point(467, 28)
        Me.btnExp51.Name = "btnExp51"
        Me.btnExp51.Size = New System.Drawing.Size(225, 113)
        Me.btnExp51.TabIndex = 56
        Me.btnExp51.Text = "51"
        Me.btnExp51.UseMnemonic = False
        Me.btnExp51.UseVisualStyleBackColor = False
        Me.btnExp51.Visible = False
        '
        'btnExp62
        '
        Me.btnExp62.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnExp62.CausesValidation = False
        Me.btnExp62.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp62.ForeColor = System.Drawing.Color.Firebrick
        Me.btnExp62.Location = New System.Drawing.Point(236, 385)
        Me.btnExp62.Name = "btnExp62"
        Me.btnExp62.Size = New System.Drawing.Size(225, 113)
        Me.btnExp62.TabIndex = 67
        Me.btnExp62.Text = "62"
        Me.btnExp62.UseMnemonic = False
        Me.btnExp62.UseVisualStyleBackColor = False
        Me.btnExp62.Visible = False
        '
        'btnExp58
        '
        Me.btnExp58.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnExp58.CausesValidation = False
        Me.btnExp58.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp58.ForeColor = System.Drawing.Color.Firebrick
        Me.btnExp58.Location = New System.Drawing.Point(236, 266)
        Me.btnExp58.Name = "btnExp58"
        Me.btnExp58.Size = New System.Drawing.Size(225, 113)
        Me.btnExp58.TabIndex = 63
        Me.btnExp58.Text = "58"
        Me.btnExp58.UseMnemonic = False
        Me.btnExp58.UseVisualStyleBackColor = False
        Me.btnExp58.Visible = False
        '
        'btnExp54
        '
        Me.btnExp54.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnExp54.CausesValidation = False
        Me.btnExp54.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp54.ForeColor = System.Drawing.Color.Firebrick
        Me.btnExp54.Location = New System.Drawing.Point(236, 147)
        Me.btnExp54.Name = "btnExp54"
        Me.btnExp54.Size = New System.Drawing.Size(225, 113)
        Me.btnExp54.TabIndex = 59
        Me.btnExp54.Text = "54"
        Me.btnExp54.UseMnemonic = False
        Me.btnExp54.UseVisualStyleBackColor = False
        Me.btnExp54.Visible = False
        '
        'btnExp50
        '
        Me.btnExp50.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnExp50.CausesValidation = False
        Me.btnExp50.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp50.ForeColor = System.Drawing.Color.Firebrick
        Me.btnExp50.Location = New System.Drawing.Point(236, 28)
        Me.btnExp50.Name = "btnExp50"
        Me.btnExp50.Size = New System.Drawing.Size(225, 113)
        Me.btnExp50.TabIndex = 55
        Me.btnExp50.Text = "50"
        Me.btnExp50.UseMnemonic = False
        Me.btnExp50.UseVisualStyleBackColor = False
        Me.btnExp50.Visible = False
        '
        'btnExp61
        '
        Me.btnExp61.BackColor = System.Drawing.Color.Ivory
        Me.btnExp61.CausesValidation = False
        Me.btnExp61.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp61.ForeColor = System.Drawing.Color.Maroon
        Me.btnExp61.Location = New System.Drawing.Point(5, 385)
        Me.btnExp61.Name = "btnExp61"
        Me.btnExp61.Size = New System.Drawing.Size(225, 113)
        Me.btnExp61.TabIndex = 66
        Me.btnExp61.Text = "61"
        Me.btnExp61.UseMnemonic = False
        Me.btnExp61.UseVisualStyleBackColor = False
        Me.btnExp61.Visible = False
        '
        'btnExp57
        '
        Me.btnExp57.BackColor = System.Drawing.Color.Ivory
        Me.btnExp57.CausesValidation = False
        Me.btnExp57.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp57.ForeColor = System.Drawing.Color.Maroon
        Me.btnExp57.Location = New System.Drawing.Point(5, 266)
        Me.btnExp57.Name = "btnExp57"
        Me.btnExp57.Size = New System.Drawing.Size(225, 113)
        Me.btnExp57.TabIndex = 62
        Me.btnExp57.Text = "57"
        Me.btnExp57.UseMnemonic = False
        Me.btnExp57.UseVisualStyleBackColor = False
        Me.btnExp57.Visible = False
        '
        'btnExp53
        '
        Me.btnExp53.BackColor = System.Drawing.Color.Ivory
        Me.btnExp53.CausesValidation = False
        Me.btnExp53.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp53.ForeColor = System.Drawing.Color.Maroon
        Me.btnExp53.Location = New System.Drawing.Point(5, 147)
        Me.btnExp53.Name = "btnExp53"
        Me.btnExp53.Size = New System.Drawing.Size(225, 113)
        Me.btnExp53.TabIndex = 58
        Me.btnExp53.Text = "53"
        Me.btnExp53.UseMnemonic = False
        Me.btnExp53.UseVisualStyleBackColor = False
        Me.btnExp53.Visible = False
        '
        'btnExp49
        '
        Me.btnExp49.BackColor = System.Drawing.Color.Ivory
        Me.btnExp49.CausesValidation = False
        Me.btnExp49.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExp49.ForeColor = System.Drawing.Color.Maroon
        Me.btnExp49.Location = New System.Drawing.Point(5, 28)
        Me.btnExp49.Name = "btnExp49"
        Me.btnExp49.Size = New System.Drawing.Size(225, 113)
        Me.btnExp49.TabIndex = 54
        Me.btnExp49.Text = "49"
        Me.btnExp49.UseMnemonic = False
        Me.btnExp49.UseVisualStyleBackColor = False
        Me.btnExp49.Visible = False
        '
        'lblHeader
        '
        Me.lblHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHeader.BackColor = System.Drawing.Color.Gainsboro
        Me.lblHeader.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblHeader.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.ForeColor = System.Drawing.Color.SteelBlue
        Me.lblHeader.Location = New System.Drawing.Point(9, 9)
        Me.lblHeader.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(940, 38)
        Me.lblHeader.TabIndex = 252
        Me.lblHeader.Text = "HotKeys"
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.AutoSize = True
        Me.btnClose.BackColor = System.Drawing.Color.AliceBlue
        Me.btnClose.CausesValidation = False
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.Firebrick
        Me.btnClose.Location = New System.Drawing.Point(795, 670)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(150, 82)
        Me.btnClose.TabIndex = 253
        Me.btnClose.Text = "Cancel" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(ESC)"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'FRMPOS141
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(959, 764)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.tabCtrl)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRMPOS141"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Galledex"
        Me.TopMost = True
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.tabCtrl.ResumeLayout(False)
        Me.tabProj1.ResumeLayout(False)
        Me.tabProj2.ResumeLayout(False)
        Me.tabProj3.ResumeLayout(False)
        Me.tabProj4.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tabCtrl As System.Windows.Forms.TabControl
    Friend WithEvents tabProj1 As System.Windows.Forms.TabPage
    Friend WithEvents btnExp16 As System.Windows.Forms.Button
    Friend WithEvents btnExp12 As System.Windows.Forms.Button
    Friend WithEvents btnExp15 As System.Windows.Forms.Button
    Friend WithEvents btnExp8 As System.Windows.Forms.Button
    Friend WithEvents btnExp4 As System.Windows.Forms.Button
    Friend WithEvents btnExp11 As System.Windows.Forms.Button
    Friend WithEvents btnExp7 As System.Windows.Forms.Button
    Friend WithEvents btnExp3 As System.Windows.Forms.Button
    Friend WithEvents btnExp14 As System.Windows.Forms.Button
    Friend WithEvents btnExp10 As System.Windows.Forms.Button
    Friend WithEvents btnExp6 As System.Windows.Forms.Button
    Friend WithEvents btnExp2 As System.Windows.Forms.Button
    Friend WithEvents btnExp13 As System.Windows.Forms.Button
    Friend WithEvents btnExp9 As System.Windows.Forms.Button
    Friend WithEvents btnExp5 As System.Windows.Forms.Button
    Friend WithEvents btnExp1 As System.Windows.Forms.Button
    Friend WithEvents tabProj2 As System.Windows.Forms.TabPage
    Friend WithEvents btnExp32 As System.Windows.Forms.Button
    Friend WithEvents btnExp28 As System.Windows.Forms.Button
    Friend WithEvents btnExp31 As System.Windows.Forms.Button
    Friend WithEvents btnExp24 As System.Windows.Forms.Button
    Friend WithEvents btnExp20 As System.Windows.Forms.Button
    Friend WithEvents btnExp27 As System.Windows.Forms.Button
    Friend WithEvents btnExp23 As System.Windows.Forms.Button
    Friend WithEvents btnExp19 As System.Windows.Forms.Button
    Friend WithEvents btnExp30 As System.Windows.Forms.Button
    Friend WithEvents btnExp26 As System.Windows.Forms.Button
    Friend WithEvents btnExp22 As System.Windows.Forms.Button
    Friend WithEvents btnExp18 As System.Windows.Forms.Button
    Friend WithEvents btnExp29 As System.Windows.Forms.Button
    Friend WithEvents btnExp25 As System.Windows.Forms.Button
    Friend WithEvents btnExp21 As System.Windows.Forms.Button
    Friend WithEvents btnExp17 As System.Windows.Forms.Button
    Friend WithEvents tabProj3 As System.Windows.Forms.TabPage
    Friend WithEvents btnExp48 As System.Windows.Forms.Button
    Friend WithEvents btnExp44 As System.Windows.Forms.Button
    Friend WithEvents btnExp47 As System.Windows.Forms.Button
    Friend WithEvents btnExp40 As System.Windows.Forms.Button
    Friend WithEvents btnExp36 As System.Windows.Forms.Button
    Friend WithEvents btnExp43 As System.Windows.Forms.Button
    Friend WithEvents btnExp39 As System.Windows.Forms.Button
    Friend WithEvents btnExp35 As System.Windows.Forms.Button
    Friend WithEvents btnExp46 As System.Windows.Forms.Button
    Friend WithEvents btnExp42 As System.Windows.Forms.Button
    Friend WithEvents btnExp38 As System.Windows.Forms.Button
    Friend WithEvents btnExp34 As System.Windows.Forms.Button
    Friend WithEvents btnExp45 As System.Windows.Forms.Button
    Friend WithEvents btnExp41 As System.Windows.Forms.Button
    Friend WithEvents btnExp37 As System.Windows.Forms.Button
    Friend WithEvents btnExp33 As System.Windows.Forms.Button
    Friend WithEvents tabProj4 As System.Windows.Forms.TabPage
    Friend WithEvents btnExp64 As System.Windows.Forms.Button
    Friend WithEvents btnExp60 As System.Windows.Forms.Button
    Friend WithEvents btnExp63 As System.Windows.Forms.Button
    Friend WithEvents btnExp56 As System.Windows.Forms.Button
    Friend WithEvents btnExp52 As System.Windows.Forms.Button
    Friend WithEvents btnExp59 As System.Windows.Forms.Button
    Friend WithEvents btnExp55 As System.Windows.Forms.Button
    Friend WithEvents btnExp51 As System.Windows.Forms.Button
    Friend WithEvents btnExp62 As System.Windows.Forms.Button
    Friend WithEvents btnExp58 As System.Windows.Forms.Button
    Friend WithEvents btnExp54 As System.Windows.Forms.Button
    Friend WithEvents btnExp50 As System.Windows.Forms.Button
    Friend WithEvents btnExp61 As System.Windows.Forms.Button
    Friend WithEvents btnExp57 As System.Windows.Forms.Button
    Friend WithEvents btnExp53 As System.Windows.Forms.Button
    Friend WithEvents btnExp49 As System.Windows.Forms.Button
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
