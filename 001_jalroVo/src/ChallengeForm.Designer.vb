<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChallengeForm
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
        Me.Btn_Close = New System.Windows.Forms.Button()
        Me.DB_Cat1 = New System.Windows.Forms.Button()
        Me.AnswerButton2 = New System.Windows.Forms.Button()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.AnswerButton3 = New System.Windows.Forms.Button()
        Me.AnswerButton4 = New System.Windows.Forms.Button()
        Me.AnswerButton5 = New System.Windows.Forms.Button()
        Me.AnswerButton6 = New System.Windows.Forms.Button()
        Me.DB_Cat22 = New System.Windows.Forms.Button()
        Me.AnswerButton11 = New System.Windows.Forms.Button()
        Me.AnswerButton10 = New System.Windows.Forms.Button()
        Me.AnswerButton9 = New System.Windows.Forms.Button()
        Me.AnswerButton8 = New System.Windows.Forms.Button()
        Me.AnswerButton7 = New System.Windows.Forms.Button()
        Me.AnswerButton18 = New System.Windows.Forms.Button()
        Me.DB_Cat11 = New System.Windows.Forms.Button()
        Me.AnswerButton16 = New System.Windows.Forms.Button()
        Me.AnswerButton15 = New System.Windows.Forms.Button()
        Me.AnswerButton14 = New System.Windows.Forms.Button()
        Me.AnswerButton13 = New System.Windows.Forms.Button()
        Me.DB_Cat25 = New System.Windows.Forms.Button()
        Me.AnswerButton23 = New System.Windows.Forms.Button()
        Me.AnswerButton22 = New System.Windows.Forms.Button()
        Me.DB_Cat15 = New System.Windows.Forms.Button()
        Me.AnswerButton20 = New System.Windows.Forms.Button()
        Me.AnswerButton19 = New System.Windows.Forms.Button()
        Me.AnswerButton30 = New System.Windows.Forms.Button()
        Me.DB_Cat18 = New System.Windows.Forms.Button()
        Me.AnswerButton28 = New System.Windows.Forms.Button()
        Me.DB_Cat10 = New System.Windows.Forms.Button()
        Me.AnswerButton26 = New System.Windows.Forms.Button()
        Me.DB_Cat31 = New System.Windows.Forms.Button()
        Me.NameInput = New System.Windows.Forms.TextBox()
        Me.Txt_Pass = New System.Windows.Forms.TextBox()
        Me.DB_Cat34 = New System.Windows.Forms.Label()
        Me.PromptCodeLabel = New System.Windows.Forms.Label()
        Me.SubmitButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Btn_Close
        '
        Me.Btn_Close.BackColor = System.Drawing.Color.AliceBlue
        Me.Btn_Close.CausesValidation = False
        Me.Btn_Close.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_Close.Font = New System.Drawing.Font("Cambria", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Close.ForeColor = System.Drawing.Color.Black
        Me.Btn_Close.Location = New System.Drawing.Point(12, 695)
        Me.Btn_Close.Name = "Btn_Close"
        Me.Btn_Close.Size = New System.Drawing.Size(492, 65)
        Me.Btn_Close.TabIndex = 37
        Me.Btn_Close.Text = "&EXIT"
        Me.Btn_Close.UseVisualStyleBackColor = False
        '
        'DB_Cat1
        '
        Me.DB_Cat1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.DB_Cat1.BackColor = System.Drawing.Color.Gainsboro
        Me.DB_Cat1.CausesValidation = False
        Me.DB_Cat1.Font = New System.Drawing.Font("Cambria", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DB_Cat1.ForeColor = System.Drawing.Color.Black
        Me.DB_Cat1.Location = New System.Drawing.Point(12, 55)
        Me.DB_Cat1.Name = "DB_Cat1"
        Me.DB_Cat1.Size = New System.Drawing.Size(160, 100)
        Me.DB_Cat1.TabIndex = 0
        Me.DB_Cat1.Text = "button1"
        Me.DB_Cat1.UseMnemonic = False
        Me.DB_Cat1.UseVisualStyleBackColor = False
        Me.DB_Cat1.Visible = False
        '
        'AnswerButton2
        '
        Me.AnswerButton2.BackColor = System.Drawing.Color.Gainsboro
        Me.AnswerButton2.CausesValidation = False
        Me.AnswerButton2.Font = New System.Drawing.Font("Cambria", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AnswerButton2.ForeColor = System.Drawing.Color.Black
        Me.AnswerButton2.Location = New System.Drawing.Point(178, 55)
        Me.AnswerButton2.Name = "AnswerButton2"
        Me.AnswerButton2.Size = New System.Drawing.Size(160, 100)
        Me.AnswerButton2.TabIndex = 1
        Me.AnswerButton2.Text = "button1"
        Me.AnswerButton2.UseMnemonic = False
        Me.AnswerButton2.UseVisualStyleBackColor = False
        Me.AnswerButton2.Visible = False
        '
        'TitleLabel
        '
        Me.TitleLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TitleLabel.BackColor = System.Drawing.Color.Transparent
        Me.TitleLabel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.TitleLabel.Font = New System.Drawing.Font("Cambria", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLabel.ForeColor = System.Drawing.Color.SteelBlue
        Me.TitleLabel.Location = New System.Drawing.Point(0, 9)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(990, 38)
        Me.TitleLabel.TabIndex = 251
        Me.TitleLabel.Text = "S212-DEMO"
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AnswerButton3
        '
        Me.AnswerButton3.BackColor = System.Drawing.Color.Gainsboro
        Me.AnswerButton3.CausesValidation = False
        Me.AnswerButton3.Font = New System.Drawing.Font("Cambria", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AnswerButton3.ForeColor = System.Drawing.Color.Black
        Me.AnswerButton3.Location = New System.Drawing.Point(344, 55)
        Me.AnswerButton3.Name = "AnswerButton3"
        Me.AnswerButton3.Size = New System.Drawing.Size(160, 100)
        Me.AnswerButton3.TabIndex = 2
        Me.AnswerButton3.Text = "button1"
        Me.AnswerButton3.UseMnemonic = False
        Me.AnswerButton3.UseVisualStyleBackColor = False
        Me.AnswerButton3.Visible = False
        '
        'AnswerButton4
        '
        Me.AnswerButton4.BackColor = System.Drawing.Color.Gainsboro
        Me.AnswerButton4.CausesValidation = False
        Me.AnswerButton4.Font = New System.Drawing.Font("Cambria", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AnswerButton4.ForeColor = System.Drawing.Color.Black
        Me.AnswerButton4.Location = New System.Drawing.Point(510, 55)
        Me.AnswerButton4.Name = "AnswerButton4"
        Me.AnswerButton4.Size = New System.Drawing.Size(160, 100)
        Me.AnswerButton4.TabIndex = 3
        Me.AnswerButton4.Text = "button1"
        Me.AnswerButton4.UseMnemonic = False
        Me.AnswerButton4.UseVisualStyleBackColor = False
        Me.AnswerButton4.Visible = False
        '
        'AnswerButton5
        '
        Me.AnswerButton5.BackColor = System.Drawing.Color.Gainsboro
        Me.AnswerButton5.CausesValidation = False
        Me.AnswerButton5.Font = New System.Drawing.Font("Cambria", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AnswerButton5.ForeColor = System.Drawing.Color.Black
        Me.AnswerButton5.Location = New System.Drawing.Point(676, 55)
        Me.AnswerButton5.Name = "AnswerButton5"
        Me.AnswerButton5.Size = New System.Drawing.Size(160, 100)
        Me.AnswerButton5.TabIndex = 4
        Me.AnswerButton5.Text = "button1"
        Me.AnswerButton5.UseMnemonic = False
        Me.AnswerButton5.UseVisualStyleBackColor = False
        Me.AnswerButton5.Visible = False
        '
        'AnswerButton6
        '
        Me.AnswerButton6.BackColor = System.Drawing.Color.Gainsboro
        Me.AnswerButton6.CausesValidation = False
        Me.AnswerButton6.Font = New System.Drawing.Font("Cambria", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AnswerButton6.ForeColor = System.Drawing.Color.Black
        Me.AnswerButton6.Location = New System.Drawing.Point(842, 55)
        Me.AnswerButton6.Name = "AnswerButton6"
        Me.AnswerButton6.Size = New System.Drawing.Size(160, 100)
        Me.AnswerButton6.TabIndex = 5
        Me.AnswerButton6.Text = "button1"
        Me.AnswerButton6.UseMnemonic = False
        Me.AnswerButton6.UseVisualStyleBackColor = False
        Me.AnswerButton6.Visible = False
        '
        'DB_Cat22
        '
        Me.DB_Cat22.BackColor = System.Drawing.Color.Gainsboro
        Me.DB_Cat22.CausesValidation = False
        Me.DB_Cat22.Font = New System.Drawing.Font("Cambria", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DB_Cat22.ForeColor = System.Drawing.Color.Black
        Me.DB_Cat22.Location = New System.Drawing.Point(842, 161)
        Me.DB_Cat22.Name = "DB_Cat22"
        Me.DB_Cat22.Size = New System.Drawing.Size(160, 100)
        Me.DB_Cat22.TabIndex = 11
        Me.DB_Cat22.Text = "button1"
        Me.DB_Cat22.UseMnemonic = False
        Me.DB_Cat22.UseVisualStyleBackColor = False
        Me.DB_Cat22.Visible = False
        '
        'AnswerButton11
        '
        Me.AnswerButton11.BackColor = System.Drawing.Color.Gainsboro
        Me.AnswerButton11.CausesValidation = False
        Me.AnswerButton11.Font = New System.Drawing.Font("Cambria", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AnswerButton11.ForeColor = System.Drawing.Color.Black
        Me.AnswerButton11.Location = New System.Drawing.Point(676, 161)
        Me.AnswerButton11.Name = "AnswerButton11"
        Me.AnswerButton11.Size = New System.Drawing.Size(160, 100)
        Me.AnswerButton11.TabIndex = 10
        Me.AnswerButton11.Text = "button1"
        Me.AnswerButton11.UseMnemonic = False
        Me.AnswerButton11.UseVisualStyleBackColor = False
        Me.AnswerButton11.Visible = False
        '
        'AnswerButton10
        '
        Me.AnswerButton10.BackColor = System.Drawing.Color.Gainsboro
        Me.AnswerButton10.CausesValidation = False
        Me.AnswerButton10.Font = New System.Drawing.Font("Cambria", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AnswerButton10.ForeColor = System.Drawing.Color.Black
        Me.AnswerButton10.Location = New System.Drawing.Point(510, 161)
        Me.AnswerButton10.Name = "AnswerButton10"
        Me.AnswerButton10.Size = New System.Drawing.Size(160, 100)
        Me.AnswerButton10.TabIndex = 9
        Me.AnswerButton10.Text = "button1"
        Me.AnswerButton10.UseMnemonic = False
        Me.AnswerButton10.UseVisualStyleBackColor = False
        Me.AnswerButton10.Visible = False
        '
        'AnswerButton9
        '
        Me.AnswerButton9.BackColor = System.Drawing.Color.Gainsboro
        Me.AnswerButton9.CausesValidation = False
        Me.AnswerButton9.Font = New System.Drawing.Font("Cambria", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AnswerButton9.ForeColor = System.Drawing.Color.Black
        Me.AnswerButton9.Location = New System.Drawing.Point(344, 161)
        Me.AnswerButton9.Name = "AnswerButton9"
        Me.AnswerButton9.Size = New System.Drawing.Size(160, 100)
        Me.AnswerButton9.TabIndex = 8
        Me.AnswerButton9.Text = "button1"
        Me.AnswerButton9.UseMnemonic = False
        Me.AnswerButton9.UseVisualStyleBackColor = False
        Me.AnswerButton9.Visible = False
        '
        'AnswerButton8
        '
        Me.AnswerButton8.BackColor = System.Drawing.Color.Gainsboro
        Me.AnswerButton8.CausesValidation = False
        Me.AnswerButton8.Font = New System.Drawing.Font("Cambria", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AnswerButton8.ForeColor = System.Drawing.Color.Black
        Me.AnswerButton8.Location = New System.Drawing.Point(178, 161)
        Me.AnswerButton8.Name = "AnswerButton8"
        Me.AnswerButton8.Size = New System.Drawing.Size(160, 100)
        Me.AnswerButton8.TabIndex = 7
        Me.AnswerButton8.Text = "button1"
        Me.AnswerButton8.UseMnemonic = False
        Me.AnswerButton8.UseVisualStyleBackColor = False
        Me.AnswerButton8.Visible = False
        '
        'AnswerButton7
        '
        Me.AnswerButton7.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.AnswerButton7.BackColor = System.Drawing.Color.Gainsboro
        Me.AnswerButton7.CausesValidation = False
        Me.AnswerButton7.Font = New System.Drawing.Font("Cambria", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AnswerButton7.ForeColor = System.Drawing.Color.Black
        Me.AnswerButton7.Location = New System.Drawing.Point(12, 161)
        Me.AnswerButton7.Name = "AnswerButton7"
        Me.AnswerButton7.Size = New System.Drawing.Size(160, 100)
        Me.AnswerButton7.TabIndex = 6
        Me.AnswerButton7.Text = "button1"
        Me.AnswerButton7.UseMnemonic = False
        Me.AnswerButton7.UseVisualStyleBackColor = False
        Me.AnswerButton7.Visible = False
        '
        'AnswerButton18
        '
        Me.AnswerButton18.BackColor = System.Drawing.Color.Gainsboro
        Me.AnswerButton18.CausesValidation = False
        Me.AnswerButton18.Font = New System.Drawing.Font("Cambria", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AnswerButton18.ForeColor = System.Drawing.Color.Black
        Me.AnswerButton18.Location = New System.Drawing.Point(842, 267)
        Me.AnswerButton18.Name = "AnswerButton18"
        Me.AnswerButton18.Size = New System.Drawing.Size(160, 100)
        Me.AnswerButton18.TabIndex = 17
        Me.AnswerButton18.Text = "button1"
        Me.AnswerButton18.UseMnemonic = False
        Me.AnswerButton18.UseVisualStyleBackColor = False
        Me.AnswerButton18.Visible = False
        '
        'DB_Cat11
        '
        Me.DB_Cat11.BackColor = System.Drawing.Color.Gainsboro
        Me.DB_Cat11.CausesValidation = False
        Me.DB_Cat11.Font = New System.Drawing.Font("Cambria", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DB_Cat11.ForeColor = System.Drawing.Color.Black
        Me.DB_Cat11.Location = New System.Drawing.Point(676, 267)
        Me.DB_Cat11.Name = "DB_Cat11"
        Me.DB_Cat11.Size = New System.Drawing.Size(160, 100)
        Me.DB_Cat11.TabIndex = 16
        Me.DB_Cat11.Text = "button1"
        Me.DB_Cat11.UseMnemonic = False
        Me.DB_Cat11.UseVisualStyleBackColor = False
        Me.DB_Cat11.Visible = False
        '
        'AnswerButton16
        '
        Me.AnswerButton16.BackColor = System.Drawing.Color.Gainsboro
        Me.AnswerButton16.CausesValidation = False
        Me.AnswerButton16.Font = New System.Drawing.Font("Cambria", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AnswerButton16.ForeColor = System.Drawing.Color.Black
        Me.AnswerButton16.Location = New System.Drawing.Point(510, 267)
        Me.AnswerButton16.Name = "AnswerButton16"
        Me.AnswerButton16.Size = New System.Drawing.Size(160, 100)
        Me.AnswerButton16.TabIndex = 15
        Me.AnswerButton16.Text = "button1"
        Me.AnswerButton16.UseMnemonic = False
        Me.AnswerButton16.UseVisualStyleBackColor = False
        Me.AnswerButton16.Visible = False
        '
        'AnswerButton15
        '
        Me.AnswerButton15.BackColor = System.Drawing.Color.Gainsboro
        Me.AnswerButton15.CausesValidation = False
        Me.AnswerButton15.Font = New System.Drawing.Font("Cambria", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AnswerButton15.ForeColor = System.Drawing.Color.Black
        Me.AnswerButton15.Location = New System.Drawing.Point(344, 267)
        Me.AnswerButton15.Name = "AnswerButton15"
        Me.AnswerButton15.Size = New System.Drawing.Size(160, 100)
        Me.AnswerButton15.TabIndex = 14
        Me.AnswerButton15.Text = "button1"
        Me.AnswerButton15.UseMnemonic = False
        Me.AnswerButton15.UseVisualStyleBackColor = False
        Me.AnswerButton15.Visible = False
        '
        'AnswerButton14
        '
        Me.AnswerButton14.BackColor = System.Drawing.Color.Gainsboro
        Me.AnswerButton14.CausesValidation = False
        Me.AnswerButton14.Font = New System.Drawing.Font("Cambria", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AnswerButton14.ForeColor = System.Drawing.Color.Black
        Me.AnswerButton14.Location = New System.Drawing.Point(178, 267)
        Me.AnswerButton14.Name = "AnswerButton14"
        Me.AnswerButton14.Size = New System.Drawing.Size(160, 100)
        Me.AnswerButton14.TabIndex = 13
        Me.AnswerButton14.Text = "button1"
        Me.AnswerButton14.UseMnemonic = False
        Me.AnswerButton14.UseVisualStyleBackColor = False
        Me.AnswerButton14.Visible = False
        '
        'AnswerButton13
        '
        Me.AnswerButton13.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.AnswerButton13.BackColor = System.Drawing.Color.Gainsboro
        Me.AnswerButton13.CausesValidation = False
        Me.AnswerButton13.Font = New System.Drawing.Font("Cambria", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AnswerButton13.ForeColor = System.Drawing.Color.Black
        Me.AnswerButton13.Location = New System.Drawing.Point(12, 267)
        Me.AnswerButton13.Name = "AnswerButton13"
        Me.AnswerButton13.Size = New System.Drawing.Size(160, 100)
        Me.AnswerButton13.TabIndex = 12
        Me.AnswerButton13.Text = "button1"
        Me.AnswerButton13.UseMnemonic = False
        Me.AnswerButton13.UseVisualStyleBackColor = False
        Me.AnswerButton13.Visible = False
        '
        'DB_Cat25
        '
        Me.DB_Cat25.BackColor = System.Drawing.Color.Gainsboro
        Me.DB_Cat25.CausesValidation = False
        Me.DB_Cat25.Font = New System.Drawing.Font("Cambria", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DB_Cat25.ForeColor = System.Drawing.Color.Black
        Me.DB_Cat25.Location = New System.Drawing.Point(842, 373)
        Me.DB_Cat25.Name = "DB_Cat25"
        Me.DB_Cat25.Size = New System.Drawing.Size(160, 100)
        Me.DB_Cat25.TabIndex = 23
        Me.DB_Cat25.Text = "button1"
        Me.DB_Cat25.UseMnemonic = False
        Me.DB_Cat25.UseVisualStyleBackColor = False
        Me.DB_Cat25.Visible = False
        '
        'AnswerButton23
        '
        Me.AnswerButton23.BackColor = System.Drawing.Color.Gainsboro
        Me.AnswerButton23.CausesValidation = False
        Me.AnswerButton23.Font = New System.Drawing.Font("Cambria", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AnswerButton23.ForeColor = System.Drawing.Color.Black
        Me.AnswerButton23.Location = New System.Drawing.Point(676, 373)
        Me.AnswerButton23.Name = "AnswerButton23"
        Me.AnswerButton23.Size = New System.Drawing.Size(160, 100)
        Me.AnswerButton23.TabIndex = 22
        Me.AnswerButton23.Text = "button1"
        Me.AnswerButton23.UseMnemonic = False
        Me.AnswerButton23.UseVisualStyleBackColor = False
        Me.AnswerButton23.Visible = False
        '
        'AnswerButton22
        '
        Me.AnswerButton22.BackColor = System.Drawing.Color.Gainsboro
        Me.AnswerButton22.CausesValidation = False
        Me.AnswerButton22.Font = New System.Drawing.Font("Cambria", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AnswerButton22.ForeColor = System.Drawing.Color.Black
        Me.AnswerButton22.Location = New System.Drawing.Point(510, 373)
        Me.AnswerButton22.Name = "AnswerButton22"
        Me.AnswerButton22.Size = New System.Drawing.Size(160, 100)
        Me.AnswerButton22.TabIndex = 21
        Me.AnswerButton22.Text = "button1"
        Me.AnswerButton22.UseMnemonic = False
        Me.AnswerButton22.UseVisualStyleBackColor = False
        Me.AnswerButton22.Visible = False
        '
        'DB_Cat15
        '
        Me.DB_Cat15.BackColor = System.Drawing.Color.Gainsboro
        Me.DB_Cat15.CausesValidation = False
        Me.DB_Cat15.Font = New System.Drawing.Font("Cambria", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DB_Cat15.ForeColor = System.Drawing.Color.Black
        Me.DB_Cat15.Location = New System.Drawing.Point(344, 373)
        Me.DB_Cat15.Name = "DB_Cat15"
        Me.DB_Cat15.Size = New System.Drawing.Size(160, 100)
        Me.DB_Cat15.TabIndex = 20
        Me.DB_Cat15.Text = "button1"
        Me.DB_Cat15.UseMnemonic = False
        Me.DB_Cat15.UseVisualStyleBackColor = False
        Me.DB_Cat15.Visible = False
        '
        'AnswerButton20
        '
        Me.AnswerButton20.BackColor = System.Drawing.Color.Gainsboro
        Me.AnswerButton20.CausesValidation = False
        Me.AnswerButton20.Font = New System.Drawing.Font("Cambria", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AnswerButton20.ForeColor = System.Drawing.Color.Black
        Me.AnswerButton20.Location = New System.Drawing.Point(178, 373)
        Me.AnswerButton20.Name = "AnswerButton20"
        Me.AnswerButton20.Size = New System.Drawing.Size(160, 100)
        Me.AnswerButton20.TabIndex = 19
        Me.AnswerButton20.Text = "button1"
        Me.AnswerButton20.UseMnemonic = False
        Me.AnswerButton20.UseVisualStyleBackColor = False
        Me.AnswerButton20.Visible = False
        '
        'AnswerButton19
        '
        Me.AnswerButton19.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.AnswerButton19.BackColor = System.Drawing.Color.Gainsboro
        Me.AnswerButton19.CausesValidation = False
        Me.AnswerButton19.Font = New System.Drawing.Font("Cambria", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AnswerButton19.ForeColor = System.Drawing.Color.Black
        Me.AnswerButton19.Location = New System.Drawing.Point(12, 373)
        Me.AnswerButton19.Name = "AnswerButton19"
        Me.AnswerButton19.Size = New System.Drawing.Size(160, 100)
        Me.AnswerButton19.TabIndex = 18
        Me.AnswerButton19.Text = "button1"
        Me.AnswerButton19.UseMnemonic = False
        Me.AnswerButton19.UseVisualStyleBackColor = False
        Me.AnswerButton19.Visible = False
        '
        'AnswerButton30
        '
        Me.AnswerButton30.BackColor = System.Drawing.Color.Gainsboro
        Me.AnswerButton30.CausesValidation = False
        Me.AnswerButton30.Font = New System.Drawing.Font("Cambria", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AnswerButton30.ForeColor = System.Drawing.Color.Black
        Me.AnswerButton30.Location = New System.Drawing.Point(842, 479)
        Me.AnswerButton30.Name = "AnswerButton30"
        Me.AnswerButton30.Size = New System.Drawing.Size(160, 100)
        Me.AnswerButton30.TabIndex = 29
        Me.AnswerButton30.Text = "button1"
        Me.AnswerButton30.UseMnemonic = False
        Me.AnswerButton30.UseVisualStyleBackColor = False
        Me.AnswerButton30.Visible = False
        '
        'DB_Cat18
        '
        Me.DB_Cat18.BackColor = System.Drawing.Color.Gainsboro
        Me.DB_Cat18.CausesValidation = False
        Me.DB_Cat18.Font = New System.Drawing.Font("Cambria", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DB_Cat18.ForeColor = System.Drawing.Color.Black
        Me.DB_Cat18.Location = New System.Drawing.Point(676, 479)
        Me.DB_Cat18.Name = "DB_Cat18"
        Me.DB_Cat18.Size = New System.Drawing.Size(160, 100)
        Me.DB_Cat18.TabIndex = 28
        Me.DB_Cat18.Text = "button1"
        Me.DB_Cat18.UseMnemonic = False
        Me.DB_Cat18.UseVisualStyleBackColor = False
        Me.DB_Cat18.Visible = False
        '
        'AnswerButton28
        '
        Me.AnswerButton28.BackColor = System.Drawing.Color.Gainsboro
        Me.AnswerButton28.CausesValidation = False
        Me.AnswerButton28.Font = New System.Drawing.Font("Cambria", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AnswerButton28.ForeColor = System.Drawing.Color.Black
        Me.AnswerButton28.Location = New System.Drawing.Point(510, 479)
        Me.AnswerButton28.Name = "AnswerButton28"
        Me.AnswerButton28.Size = New System.Drawing.Size(160, 100)
        Me.AnswerButton28.TabIndex = 27
        Me.AnswerButton28.Text = "button1"
        Me.AnswerButton28.UseMnemonic = False
        Me.AnswerButton28.UseVisualStyleBackColor = False
        Me.AnswerButton28.Visible = False
        '
        'DB_Cat10
        '
        Me.DB_Cat10.BackColor = System.Drawing.Color.Gainsboro
        Me.DB_Cat10.CausesValidation = False
        Me.DB_Cat10.Font = New System.Drawing.Font("Cambria", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DB_Cat10.ForeColor = System.Drawing.Color.Black
        Me.DB_Cat10.Location = New System.Drawing.Point(344, 479)
        Me.DB_Cat10.Name = "DB_Cat10"
        Me.DB_Cat10.Size = New System.Drawing.Size(160, 100)
        Me.DB_Cat10.TabIndex = 26
        Me.DB_Cat10.Text = "button1"
        Me.DB_Cat10.UseMnemonic = False
        Me.DB_Cat10.UseVisualStyleBackColor = False
        Me.DB_Cat10.Visible = False
        '
        'AnswerButton26
        '
        Me.AnswerButton26.BackColor = System.Drawing.Color.Gainsboro
        Me.AnswerButton26.CausesValidation = False
        Me.AnswerButton26.Font = New System.Drawing.Font("Cambria", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AnswerButton26.ForeColor = System.Drawing.Color.Black
        Me.AnswerButton26.Location = New System.Drawing.Point(178, 479)
        Me.AnswerButton26.Name = "AnswerButton26"
        Me.AnswerButton26.Size = New System.Drawing.Size(160, 100)
        Me.AnswerButton26.TabIndex = 25
        Me.AnswerButton26.Text = "button1"
        Me.AnswerButton26.UseMnemonic = False
        Me.AnswerButton26.UseVisualStyleBackColor = False
        Me.AnswerButton26.Visible = False
        '
        'DB_Cat31
        '
        Me.DB_Cat31.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.DB_Cat31.BackColor = System.Drawing.Color.Gainsboro
        Me.DB_Cat31.CausesValidation = False
        Me.DB_Cat31.Font = New System.Drawing.Font("Cambria", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DB_Cat31.ForeColor = System.Drawing.Color.Black
        Me.DB_Cat31.Location = New System.Drawing.Point(12, 479)
        Me.DB_Cat31.Name = "DB_Cat31"
        Me.DB_Cat31.Size = New System.Drawing.Size(160, 100)
        Me.DB_Cat31.TabIndex = 24
        Me.DB_Cat31.Text = "button1"
        Me.DB_Cat31.UseMnemonic = False
        Me.DB_Cat31.UseVisualStyleBackColor = False
        Me.DB_Cat31.Visible = False
        '
        'NameInput
        '
        Me.NameInput.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NameInput.BackColor = System.Drawing.Color.WhiteSmoke
        Me.NameInput.Font = New System.Drawing.Font("Cambria", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NameInput.ForeColor = System.Drawing.Color.Black
        Me.NameInput.Location = New System.Drawing.Point(344, 586)
        Me.NameInput.Margin = New System.Windows.Forms.Padding(4)
        Me.NameInput.MaxLength = 20
        Me.NameInput.Name = "NameInput"
        Me.NameInput.Size = New System.Drawing.Size(658, 47)
        Me.NameInput.TabIndex = 252
        Me.NameInput.Tag = "PIN"
        '
        'Txt_Pass
        '
        Me.Txt_Pass.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_Pass.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Txt_Pass.Font = New System.Drawing.Font("Cambria", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Pass.ForeColor = System.Drawing.Color.Black
        Me.Txt_Pass.Location = New System.Drawing.Point(344, 641)
        Me.Txt_Pass.Margin = New System.Windows.Forms.Padding(4)
        Me.Txt_Pass.MaxLength = 15
        Me.Txt_Pass.Name = "Txt_Pass"
        Me.Txt_Pass.Size = New System.Drawing.Size(658, 47)
        Me.Txt_Pass.TabIndex = 253
        Me.Txt_Pass.Tag = "PIN"
        '
        'DB_Cat34
        '
        Me.DB_Cat34.AutoSize = True
        Me.DB_Cat34.BackColor = System.Drawing.Color.Transparent
        Me.DB_Cat34.Font = New System.Drawing.Font("Cambria", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DB_Cat34.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.DB_Cat34.Location = New System.Drawing.Point(12, 594)
        Me.DB_Cat34.Name = "DB_Cat34"
        Me.DB_Cat34.Size = New System.Drawing.Size(285, 33)
        Me.DB_Cat34.TabIndex = 254
        Me.DB_Cat34.Text = "CHANGE PASSWORD?"
        Me.DB_Cat34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PromptCodeLabel
        '
        Me.PromptCodeLabel.AutoSize = True
        Me.PromptCodeLabel.BackColor = System.Drawing.Color.Transparent
        Me.PromptCodeLabel.Font = New System.Drawing.Font("Cambria", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PromptCodeLabel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.PromptCodeLabel.Location = New System.Drawing.Point(12, 649)
        Me.PromptCodeLabel.Name = "PromptCodeLabel"
        Me.PromptCodeLabel.Size = New System.Drawing.Size(248, 33)
        Me.PromptCodeLabel.TabIndex = 255
        Me.PromptCodeLabel.Text = "USER-LEVEL:"
        Me.PromptCodeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SubmitButton
        '
        Me.SubmitButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SubmitButton.AutoSize = True
        Me.SubmitButton.BackColor = System.Drawing.Color.SpringGreen
        Me.SubmitButton.Font = New System.Drawing.Font("Cambria", 24.0!, System.Drawing.FontStyle.Bold)
        Me.SubmitButton.ForeColor = System.Drawing.Color.Black
        Me.SubmitButton.Location = New System.Drawing.Point(510, 695)
        Me.SubmitButton.Name = "SubmitButton"
        Me.SubmitButton.Size = New System.Drawing.Size(492, 65)
        Me.SubmitButton.TabIndex = 256
        Me.SubmitButton.Text = "CONFIRM"
        Me.SubmitButton.UseVisualStyleBackColor = False
        '
        'ChallengeForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.CancelButton = Me.Btn_Close
        Me.ClientSize = New System.Drawing.Size(1015, 764)
        Me.ControlBox = False
        Me.Controls.Add(Me.SubmitButton)
        Me.Controls.Add(Me.PromptCodeLabel)
        Me.Controls.Add(Me.DB_Cat34)
        Me.Controls.Add(Me.Txt_Pass)
        Me.Controls.Add(Me.NameInput)
        Me.Controls.Add(Me.AnswerButton30)
        Me.Controls.Add(Me.DB_Cat18)
        Me.Controls.Add(Me.AnswerButton28)
        Me.Controls.Add(Me.DB_Cat10)
        Me.Controls.Add(Me.AnswerButton26)
        Me.Controls.Add(Me.DB_Cat31)
        Me.Controls.Add(Me.DB_Cat25)
        Me.Controls.Add(Me.AnswerButton23)
        Me.Controls.Add(Me.AnswerButton22)
        Me.Controls.Add(Me.DB_Cat15)
        Me.Controls.Add(Me.AnswerButton20)
        Me.Controls.Add(Me.AnswerButton19)
        Me.Controls.Add(Me.AnswerButton18)
        Me.Controls.Add(Me.DB_Cat11)
        Me.Controls.Add(Me.AnswerButton16)
        Me.Controls.Add(Me.AnswerButton15)
        Me.Controls.Add(Me.AnswerButton14)
        Me.Controls.Add(Me.AnswerButton13)
        Me.Controls.Add(Me.DB_Cat22)
        Me.Controls.Add(Me.AnswerButton11)
        Me.Controls.Add(Me.AnswerButton10)
        Me.Controls.Add(Me.AnswerButton9)
        Me.Controls.Add(Me.AnswerButton8)
        Me.Controls.Add(Me.AnswerButton7)
        Me.Controls.Add(Me.AnswerButton6)
        Me.Controls.Add(Me.AnswerButton5)
        Me.Controls.Add(Me.AnswerButton4)
        Me.Controls.Add(Me.AnswerButton3)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.AnswerButton2)
        Me.Controls.Add(Me.DB_Cat1)
        Me.Controls.Add(Me.Btn_Close)
        Me.Font = New System.Drawing.Font("Cambria", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ChallengeForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Btn_Close As System.Windows.Forms.Button
    Friend WithEvents DB_Cat1 As System.Windows.Forms.Button
    Friend WithEvents AnswerButton2 As System.Windows.Forms.Button
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents AnswerButton3 As System.Windows.Forms.Button
    Friend WithEvents AnswerButton4 As System.Windows.Forms.Button
    Friend WithEvents AnswerButton5 As System.Windows.Forms.Button
    Friend WithEvents AnswerButton6 As System.Windows.Forms.Button
    Friend WithEvents DB_Cat22 As System.Windows.Forms.Button
    Friend WithEvents AnswerButton11 As System.Windows.Forms.Button
    Friend WithEvents AnswerButton10 As System.Windows.Forms.Button
    Friend WithEvents AnswerButton9 As System.Windows.Forms.Button
    Friend WithEvents AnswerButton8 As System.Windows.Forms.Button
    Friend WithEvents AnswerButton7 As System.Windows.Forms.Button
    Friend WithEvents AnswerButton18 As System.Windows.Forms.Button
    Friend WithEvents DB_Cat11 As System.Windows.Forms.Button
    Friend WithEvents AnswerButton16 As System.Windows.Forms.Button
    Friend WithEvents AnswerButton15 As System.Windows.Forms.Button
    Friend WithEvents AnswerButton14 As System.Windows.Forms.Button
    Friend WithEvents AnswerButton13 As System.Windows.Forms.Button
    Friend WithEvents DB_Cat25 As System.Windows.Forms.Button
    Friend WithEvents AnswerButton23 As System.Windows.Forms.Button
    Friend WithEvents AnswerButton22 As System.Windows.Forms.Button
    Friend WithEvents DB_Cat15 As System.Windows.Forms.Button
    Friend WithEvents AnswerButton20 As System.Windows.Forms.Button
    Friend WithEvents AnswerButton19 As System.Windows.Forms.Button
    Friend WithEvents AnswerButton30 As System.Windows.Forms.Button
    Friend WithEvents DB_Cat18 As System.Windows.Forms.Button
    Friend WithEvents AnswerButton28 As System.Windows.Forms.Button
    Friend WithEvents DB_Cat10 As System.Windows.Forms.Button
    Friend WithEvents AnswerButton26 As System.Windows.Forms.Button
    Friend WithEvents DB_Cat31 As System.Windows.Forms.Button
    Friend WithEvents NameInput As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Pass As System.Windows.Forms.TextBox
    Friend WithEvents DB_Cat34 As System.Windows.Forms.Label
    Friend WithEvents PromptCodeLabel As System.Windows.Forms.Label
    Friend WithEvents SubmitButton As System.Windows.Forms.Button
End Class
