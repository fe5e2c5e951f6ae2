<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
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
        Me.ExitButton = New System.Windows.Forms.Button()
        Me.Item1Button = New System.Windows.Forms.Button()
        Me.Item2Button = New System.Windows.Forms.Button()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.Item3Button = New System.Windows.Forms.Button()
        Me.Item4Button = New System.Windows.Forms.Button()
        Me.Item5Button = New System.Windows.Forms.Button()
        Me.Item6Button = New System.Windows.Forms.Button()
        Me.Item12Button = New System.Windows.Forms.Button()
        Me.Item11Button = New System.Windows.Forms.Button()
        Me.Item10Button = New System.Windows.Forms.Button()
        Me.Item9Button = New System.Windows.Forms.Button()
        Me.Item8Button = New System.Windows.Forms.Button()
        Me.Item7Button = New System.Windows.Forms.Button()
        Me.Item18Button = New System.Windows.Forms.Button()
        Me.Item17Button = New System.Windows.Forms.Button()
        Me.Item16Button = New System.Windows.Forms.Button()
        Me.Item15Button = New System.Windows.Forms.Button()
        Me.Item14Button = New System.Windows.Forms.Button()
        Me.Item13Button = New System.Windows.Forms.Button()
        Me.Item24Button = New System.Windows.Forms.Button()
        Me.Item23Button = New System.Windows.Forms.Button()
        Me.Item22Button = New System.Windows.Forms.Button()
        Me.Item21Button = New System.Windows.Forms.Button()
        Me.Item20Button = New System.Windows.Forms.Button()
        Me.Item19Button = New System.Windows.Forms.Button()
        Me.Item30Button = New System.Windows.Forms.Button()
        Me.Item29Button = New System.Windows.Forms.Button()
        Me.Item28Button = New System.Windows.Forms.Button()
        Me.Item27Button = New System.Windows.Forms.Button()
        Me.Item26Button = New System.Windows.Forms.Button()
        Me.Item25Button = New System.Windows.Forms.Button()
        Me.Item36Button = New System.Windows.Forms.Button()
        Me.Item35Button = New System.Windows.Forms.Button()
        Me.Item34Button = New System.Windows.Forms.Button()
        Me.Item33Button = New System.Windows.Forms.Button()
        Me.Item32Button = New System.Windows.Forms.Button()
        Me.Item31Button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Btn_Cancel
        '
        Me.ExitButton.BackColor = System.Drawing.Color.AliceBlue
        Me.ExitButton.CausesValidation = False
        Me.ExitButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ExitButton.Font = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExitButton.ForeColor = System.Drawing.Color.Black
        Me.ExitButton.Location = New System.Drawing.Point(12, 688)
        Me.ExitButton.Name = "Btn_Cancel"
        Me.ExitButton.Size = New System.Drawing.Size(990, 72)
        Me.ExitButton.TabIndex = 37
        Me.ExitButton.Text = "CANCEL"
        Me.ExitButton.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Item1Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Item1Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Item1Button.CausesValidation = False
        Me.Item1Button.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Item1Button.ForeColor = System.Drawing.Color.Black
        Me.Item1Button.Location = New System.Drawing.Point(12, 55)
        Me.Item1Button.Name = "Button1"
        Me.Item1Button.Size = New System.Drawing.Size(160, 100)
        Me.Item1Button.TabIndex = 0
        Me.Item1Button.Text = "Contains Meat"
        Me.Item1Button.UseMnemonic = False
        Me.Item1Button.UseVisualStyleBackColor = False
        Me.Item1Button.Visible = False
        '
        'Button2
        '
        Me.Item2Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Item2Button.CausesValidation = False
        Me.Item2Button.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Item2Button.ForeColor = System.Drawing.Color.Black
        Me.Item2Button.Location = New System.Drawing.Point(178, 55)
        Me.Item2Button.Name = "Button2"
        Me.Item2Button.Size = New System.Drawing.Size(160, 100)
        Me.Item2Button.TabIndex = 1
        Me.Item2Button.Text = "Contains Egg or Onion"
        Me.Item2Button.UseMnemonic = False
        Me.Item2Button.UseVisualStyleBackColor = False
        Me.Item2Button.Visible = False
        '
        'Label1
        '
        Me.TitleLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TitleLabel.BackColor = System.Drawing.Color.Transparent
        Me.TitleLabel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.TitleLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLabel.ForeColor = System.Drawing.Color.SteelBlue
        Me.TitleLabel.Location = New System.Drawing.Point(0, 9)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.TitleLabel.Name = "Label1"
        Me.TitleLabel.Size = New System.Drawing.Size(990, 38)
        Me.TitleLabel.TabIndex = 251
        Me.TitleLabel.Text = "SELECT FOOD TYPE"
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button4
        '
        Me.Item3Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Item3Button.CausesValidation = False
        Me.Item3Button.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Item3Button.ForeColor = System.Drawing.Color.Black
        Me.Item3Button.Location = New System.Drawing.Point(344, 55)
        Me.Item3Button.Name = "Button4"
        Me.Item3Button.Size = New System.Drawing.Size(160, 100)
        Me.Item3Button.TabIndex = 2
        Me.Item3Button.Text = "Contains Fish"
        Me.Item3Button.UseMnemonic = False
        Me.Item3Button.UseVisualStyleBackColor = False
        Me.Item3Button.Visible = False
        '
        'Button5
        '
        Me.Item4Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Item4Button.CausesValidation = False
        Me.Item4Button.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Item4Button.ForeColor = System.Drawing.Color.Black
        Me.Item4Button.Location = New System.Drawing.Point(510, 55)
        Me.Item4Button.Name = "Button5"
        Me.Item4Button.Size = New System.Drawing.Size(160, 100)
        Me.Item4Button.TabIndex = 3
        Me.Item4Button.Text = "Deep Fried"
        Me.Item4Button.UseMnemonic = False
        Me.Item4Button.UseVisualStyleBackColor = False
        Me.Item4Button.Visible = False
        '
        'Button6
        '
        Me.Item5Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Item5Button.CausesValidation = False
        Me.Item5Button.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Item5Button.ForeColor = System.Drawing.Color.Black
        Me.Item5Button.Location = New System.Drawing.Point(676, 55)
        Me.Item5Button.Name = "Button6"
        Me.Item5Button.Size = New System.Drawing.Size(160, 100)
        Me.Item5Button.TabIndex = 4
        Me.Item5Button.Text = "Dried"
        Me.Item5Button.UseMnemonic = False
        Me.Item5Button.UseVisualStyleBackColor = False
        Me.Item5Button.Visible = False
        '
        'Button7
        '
        Me.Item6Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Item6Button.CausesValidation = False
        Me.Item6Button.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Item6Button.ForeColor = System.Drawing.Color.Black
        Me.Item6Button.Location = New System.Drawing.Point(842, 55)
        Me.Item6Button.Name = "Button7"
        Me.Item6Button.Size = New System.Drawing.Size(160, 100)
        Me.Item6Button.TabIndex = 5
        Me.Item6Button.Text = "Chilli"
        Me.Item6Button.UseMnemonic = False
        Me.Item6Button.UseVisualStyleBackColor = False
        Me.Item6Button.Visible = False
        '
        'Button9
        '
        Me.Item12Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Item12Button.CausesValidation = False
        Me.Item12Button.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Item12Button.ForeColor = System.Drawing.Color.Black
        Me.Item12Button.Location = New System.Drawing.Point(842, 161)
        Me.Item12Button.Name = "Button9"
        Me.Item12Button.Size = New System.Drawing.Size(160, 100)
        Me.Item12Button.TabIndex = 11
        Me.Item12Button.Text = "Sauce"
        Me.Item12Button.UseMnemonic = False
        Me.Item12Button.UseVisualStyleBackColor = False
        Me.Item12Button.Visible = False
        '
        'Button10
        '
        Me.Item11Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Item11Button.CausesValidation = False
        Me.Item11Button.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Item11Button.ForeColor = System.Drawing.Color.Black
        Me.Item11Button.Location = New System.Drawing.Point(676, 161)
        Me.Item11Button.Name = "Button10"
        Me.Item11Button.Size = New System.Drawing.Size(160, 100)
        Me.Item11Button.TabIndex = 10
        Me.Item11Button.Text = "Pickled"
        Me.Item11Button.UseMnemonic = False
        Me.Item11Button.UseVisualStyleBackColor = False
        Me.Item11Button.Visible = False
        '
        'Button11
        '
        Me.Item10Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Item10Button.CausesValidation = False
        Me.Item10Button.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Item10Button.ForeColor = System.Drawing.Color.Black
        Me.Item10Button.Location = New System.Drawing.Point(510, 161)
        Me.Item10Button.Name = "Button11"
        Me.Item10Button.Size = New System.Drawing.Size(160, 100)
        Me.Item10Button.TabIndex = 9
        Me.Item10Button.Text = "Omelette"
        Me.Item10Button.UseMnemonic = False
        Me.Item10Button.UseVisualStyleBackColor = False
        Me.Item10Button.Visible = False
        '
        'Button12
        '
        Me.Item9Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Item9Button.CausesValidation = False
        Me.Item9Button.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Item9Button.ForeColor = System.Drawing.Color.Black
        Me.Item9Button.Location = New System.Drawing.Point(344, 161)
        Me.Item9Button.Name = "Button12"
        Me.Item9Button.Size = New System.Drawing.Size(160, 100)
        Me.Item9Button.TabIndex = 8
        Me.Item9Button.Text = "Minced"
        Me.Item9Button.UseMnemonic = False
        Me.Item9Button.UseVisualStyleBackColor = False
        Me.Item9Button.Visible = False
        '
        'Button13
        '
        Me.Item8Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Item8Button.CausesValidation = False
        Me.Item8Button.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Item8Button.ForeColor = System.Drawing.Color.Black
        Me.Item8Button.Location = New System.Drawing.Point(178, 161)
        Me.Item8Button.Name = "Button13"
        Me.Item8Button.Size = New System.Drawing.Size(160, 100)
        Me.Item8Button.TabIndex = 7
        Me.Item8Button.Text = "Fried"
        Me.Item8Button.UseMnemonic = False
        Me.Item8Button.UseVisualStyleBackColor = False
        Me.Item8Button.Visible = False
        '
        'Button14
        '
        Me.Item7Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Item7Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Item7Button.CausesValidation = False
        Me.Item7Button.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Item7Button.ForeColor = System.Drawing.Color.Black
        Me.Item7Button.Location = New System.Drawing.Point(12, 161)
        Me.Item7Button.Name = "Button14"
        Me.Item7Button.Size = New System.Drawing.Size(160, 100)
        Me.Item7Button.TabIndex = 6
        Me.Item7Button.Text = "Boiled"
        Me.Item7Button.UseMnemonic = False
        Me.Item7Button.UseVisualStyleBackColor = False
        Me.Item7Button.Visible = False
        '
        'Button15
        '
        Me.Item18Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Item18Button.CausesValidation = False
        Me.Item18Button.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Item18Button.ForeColor = System.Drawing.Color.Black
        Me.Item18Button.Location = New System.Drawing.Point(842, 267)
        Me.Item18Button.Name = "Button15"
        Me.Item18Button.Size = New System.Drawing.Size(160, 100)
        Me.Item18Button.TabIndex = 17
        Me.Item18Button.Text = "Mushroom"
        Me.Item18Button.UseMnemonic = False
        Me.Item18Button.UseVisualStyleBackColor = False
        Me.Item18Button.Visible = False
        '
        'Button16
        '
        Me.Item17Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Item17Button.CausesValidation = False
        Me.Item17Button.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Item17Button.ForeColor = System.Drawing.Color.Black
        Me.Item17Button.Location = New System.Drawing.Point(676, 267)
        Me.Item17Button.Name = "Button16"
        Me.Item17Button.Size = New System.Drawing.Size(160, 100)
        Me.Item17Button.TabIndex = 16
        Me.Item17Button.Text = "Mango"
        Me.Item17Button.UseMnemonic = False
        Me.Item17Button.UseVisualStyleBackColor = False
        Me.Item17Button.Visible = False
        '
        'Button17
        '
        Me.Item16Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Item16Button.CausesValidation = False
        Me.Item16Button.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Item16Button.ForeColor = System.Drawing.Color.Black
        Me.Item16Button.Location = New System.Drawing.Point(510, 267)
        Me.Item16Button.Name = "Button17"
        Me.Item16Button.Size = New System.Drawing.Size(160, 100)
        Me.Item16Button.TabIndex = 15
        Me.Item16Button.Text = "Honey"
        Me.Item16Button.UseMnemonic = False
        Me.Item16Button.UseVisualStyleBackColor = False
        Me.Item16Button.Visible = False
        '
        'Button18
        '
        Me.Item15Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Item15Button.CausesValidation = False
        Me.Item15Button.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Item15Button.ForeColor = System.Drawing.Color.Black
        Me.Item15Button.Location = New System.Drawing.Point(344, 267)
        Me.Item15Button.Name = "Button18"
        Me.Item15Button.Size = New System.Drawing.Size(160, 100)
        Me.Item15Button.TabIndex = 14
        Me.Item15Button.Text = "Garlic"
        Me.Item15Button.UseMnemonic = False
        Me.Item15Button.UseVisualStyleBackColor = False
        Me.Item15Button.Visible = False
        '
        'Button19
        '
        Me.Item14Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Item14Button.CausesValidation = False
        Me.Item14Button.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Item14Button.ForeColor = System.Drawing.Color.Black
        Me.Item14Button.Location = New System.Drawing.Point(178, 267)
        Me.Item14Button.Name = "Button19"
        Me.Item14Button.Size = New System.Drawing.Size(160, 100)
        Me.Item14Button.TabIndex = 13
        Me.Item14Button.Text = "Pasta"
        Me.Item14Button.UseMnemonic = False
        Me.Item14Button.UseVisualStyleBackColor = False
        Me.Item14Button.Visible = False
        '
        'Button21
        '
        Me.Item13Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Item13Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Item13Button.CausesValidation = False
        Me.Item13Button.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Item13Button.ForeColor = System.Drawing.Color.Black
        Me.Item13Button.Location = New System.Drawing.Point(12, 267)
        Me.Item13Button.Name = "Button21"
        Me.Item13Button.Size = New System.Drawing.Size(160, 100)
        Me.Item13Button.TabIndex = 12
        Me.Item13Button.Text = "Rice"
        Me.Item13Button.UseMnemonic = False
        Me.Item13Button.UseVisualStyleBackColor = False
        Me.Item13Button.Visible = False
        '
        'Button22
        '
        Me.Item24Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Item24Button.CausesValidation = False
        Me.Item24Button.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Item24Button.ForeColor = System.Drawing.Color.Black
        Me.Item24Button.Location = New System.Drawing.Point(842, 373)
        Me.Item24Button.Name = "Button22"
        Me.Item24Button.Size = New System.Drawing.Size(160, 100)
        Me.Item24Button.TabIndex = 23
        Me.Item24Button.Text = "Dairy"
        Me.Item24Button.UseMnemonic = False
        Me.Item24Button.UseVisualStyleBackColor = False
        Me.Item24Button.Visible = False
        '
        'Button23
        '
        Me.Item23Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Item23Button.CausesValidation = False
        Me.Item23Button.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Item23Button.ForeColor = System.Drawing.Color.Black
        Me.Item23Button.Location = New System.Drawing.Point(676, 373)
        Me.Item23Button.Name = "Button23"
        Me.Item23Button.Size = New System.Drawing.Size(160, 100)
        Me.Item23Button.TabIndex = 22
        Me.Item23Button.Text = "Celery"
        Me.Item23Button.UseMnemonic = False
        Me.Item23Button.UseVisualStyleBackColor = False
        Me.Item23Button.Visible = False
        '
        'Button24
        '
        Me.Item22Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Item22Button.CausesValidation = False
        Me.Item22Button.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Item22Button.ForeColor = System.Drawing.Color.Black
        Me.Item22Button.Location = New System.Drawing.Point(510, 373)
        Me.Item22Button.Name = "Button24"
        Me.Item22Button.Size = New System.Drawing.Size(160, 100)
        Me.Item22Button.TabIndex = 21
        Me.Item22Button.Text = "Cake"
        Me.Item22Button.UseMnemonic = False
        Me.Item22Button.UseVisualStyleBackColor = False
        Me.Item22Button.Visible = False
        '
        'Button25
        '
        Me.Item21Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Item21Button.CausesValidation = False
        Me.Item21Button.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Item21Button.ForeColor = System.Drawing.Color.Black
        Me.Item21Button.Location = New System.Drawing.Point(344, 373)
        Me.Item21Button.Name = "Button25"
        Me.Item21Button.Size = New System.Drawing.Size(160, 100)
        Me.Item21Button.TabIndex = 20
        Me.Item21Button.Text = "Beans"
        Me.Item21Button.UseMnemonic = False
        Me.Item21Button.UseVisualStyleBackColor = False
        Me.Item21Button.Visible = False
        '
        'Button26
        '
        Me.Item20Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Item20Button.CausesValidation = False
        Me.Item20Button.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Item20Button.ForeColor = System.Drawing.Color.Black
        Me.Item20Button.Location = New System.Drawing.Point(178, 373)
        Me.Item20Button.Name = "Button26"
        Me.Item20Button.Size = New System.Drawing.Size(160, 100)
        Me.Item20Button.TabIndex = 19
        Me.Item20Button.Text = "Ramen"
        Me.Item20Button.UseMnemonic = False
        Me.Item20Button.UseVisualStyleBackColor = False
        Me.Item20Button.Visible = False
        '
        'Button27
        '
        Me.Item19Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Item19Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Item19Button.CausesValidation = False
        Me.Item19Button.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Item19Button.ForeColor = System.Drawing.Color.Black
        Me.Item19Button.Location = New System.Drawing.Point(12, 373)
        Me.Item19Button.Name = "Button27"
        Me.Item19Button.Size = New System.Drawing.Size(160, 100)
        Me.Item19Button.TabIndex = 18
        Me.Item19Button.Text = "Noodle"
        Me.Item19Button.UseMnemonic = False
        Me.Item19Button.UseVisualStyleBackColor = False
        Me.Item19Button.Visible = False
        '
        'Button28
        '
        Me.Item30Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Item30Button.CausesValidation = False
        Me.Item30Button.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Item30Button.ForeColor = System.Drawing.Color.Black
        Me.Item30Button.Location = New System.Drawing.Point(842, 479)
        Me.Item30Button.Name = "Button28"
        Me.Item30Button.Size = New System.Drawing.Size(160, 100)
        Me.Item30Button.TabIndex = 29
        Me.Item30Button.Text = "Burger"
        Me.Item30Button.UseMnemonic = False
        Me.Item30Button.UseVisualStyleBackColor = False
        Me.Item30Button.Visible = False
        '
        'Button29
        '
        Me.Item29Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Item29Button.CausesValidation = False
        Me.Item29Button.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Item29Button.ForeColor = System.Drawing.Color.Black
        Me.Item29Button.Location = New System.Drawing.Point(676, 479)
        Me.Item29Button.Name = "Button29"
        Me.Item29Button.Size = New System.Drawing.Size(160, 100)
        Me.Item29Button.TabIndex = 28
        Me.Item29Button.Text = "steak"
        Me.Item29Button.UseMnemonic = False
        Me.Item29Button.UseVisualStyleBackColor = False
        Me.Item29Button.Visible = False
        '
        'Button33
        '
        Me.Item28Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Item28Button.CausesValidation = False
        Me.Item28Button.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Item28Button.ForeColor = System.Drawing.Color.Black
        Me.Item28Button.Location = New System.Drawing.Point(510, 479)
        Me.Item28Button.Name = "Button33"
        Me.Item28Button.Size = New System.Drawing.Size(160, 100)
        Me.Item28Button.TabIndex = 27
        Me.Item28Button.Text = "Sandwitch"
        Me.Item28Button.UseMnemonic = False
        Me.Item28Button.UseVisualStyleBackColor = False
        Me.Item28Button.Visible = False
        '
        'Button34
        '
        Me.Item27Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Item27Button.CausesValidation = False
        Me.Item27Button.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Item27Button.ForeColor = System.Drawing.Color.Black
        Me.Item27Button.Location = New System.Drawing.Point(344, 479)
        Me.Item27Button.Name = "Button34"
        Me.Item27Button.Size = New System.Drawing.Size(160, 100)
        Me.Item27Button.TabIndex = 26
        Me.Item27Button.Text = "Salad"
        Me.Item27Button.UseMnemonic = False
        Me.Item27Button.UseVisualStyleBackColor = False
        Me.Item27Button.Visible = False
        '
        'Button35
        '
        Me.Item26Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Item26Button.CausesValidation = False
        Me.Item26Button.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Item26Button.ForeColor = System.Drawing.Color.Black
        Me.Item26Button.Location = New System.Drawing.Point(178, 479)
        Me.Item26Button.Name = "Button35"
        Me.Item26Button.Size = New System.Drawing.Size(160, 100)
        Me.Item26Button.TabIndex = 25
        Me.Item26Button.Text = "Pizza"
        Me.Item26Button.UseMnemonic = False
        Me.Item26Button.UseVisualStyleBackColor = False
        Me.Item26Button.Visible = False
        '
        'Button36
        '
        Me.Item25Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Item25Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Item25Button.CausesValidation = False
        Me.Item25Button.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Item25Button.ForeColor = System.Drawing.Color.Black
        Me.Item25Button.Location = New System.Drawing.Point(12, 479)
        Me.Item25Button.Name = "Button36"
        Me.Item25Button.Size = New System.Drawing.Size(160, 100)
        Me.Item25Button.TabIndex = 24
        Me.Item25Button.Text = "Egg Roll"
        Me.Item25Button.UseMnemonic = False
        Me.Item25Button.UseVisualStyleBackColor = False
        Me.Item25Button.Visible = False
        '
        'Button37
        '
        Me.Item36Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Item36Button.CausesValidation = False
        Me.Item36Button.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Item36Button.ForeColor = System.Drawing.Color.Black
        Me.Item36Button.Location = New System.Drawing.Point(842, 585)
        Me.Item36Button.Name = "Button37"
        Me.Item36Button.Size = New System.Drawing.Size(160, 100)
        Me.Item36Button.TabIndex = 35
        Me.Item36Button.Text = "Chilli powder"
        Me.Item36Button.UseMnemonic = False
        Me.Item36Button.UseVisualStyleBackColor = False
        Me.Item36Button.Visible = False
        '
        'Button38
        '
        Me.Item35Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Item35Button.CausesValidation = False
        Me.Item35Button.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Item35Button.ForeColor = System.Drawing.Color.Black
        Me.Item35Button.Location = New System.Drawing.Point(676, 585)
        Me.Item35Button.Name = "Button38"
        Me.Item35Button.Size = New System.Drawing.Size(160, 100)
        Me.Item35Button.TabIndex = 34
        Me.Item35Button.Text = "Salt"
        Me.Item35Button.UseMnemonic = False
        Me.Item35Button.UseVisualStyleBackColor = False
        Me.Item35Button.Visible = False
        '
        'Button39
        '
        Me.Item34Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Item34Button.CausesValidation = False
        Me.Item34Button.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Item34Button.ForeColor = System.Drawing.Color.Black
        Me.Item34Button.Location = New System.Drawing.Point(510, 585)
        Me.Item34Button.Name = "Button39"
        Me.Item34Button.Size = New System.Drawing.Size(160, 100)
        Me.Item34Button.TabIndex = 33
        Me.Item34Button.Text = "Pepper"
        Me.Item34Button.UseMnemonic = False
        Me.Item34Button.UseVisualStyleBackColor = False
        Me.Item34Button.Visible = False
        '
        'Button41
        '
        Me.Item33Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Item33Button.CausesValidation = False
        Me.Item33Button.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Item33Button.ForeColor = System.Drawing.Color.Black
        Me.Item33Button.Location = New System.Drawing.Point(344, 585)
        Me.Item33Button.Name = "Button41"
        Me.Item33Button.Size = New System.Drawing.Size(160, 100)
        Me.Item33Button.TabIndex = 32
        Me.Item33Button.Text = "Vinegar"
        Me.Item33Button.UseMnemonic = False
        Me.Item33Button.UseVisualStyleBackColor = False
        Me.Item33Button.Visible = False
        '
        'Button42
        '
        Me.Item32Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Item32Button.CausesValidation = False
        Me.Item32Button.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Item32Button.ForeColor = System.Drawing.Color.Black
        Me.Item32Button.Location = New System.Drawing.Point(178, 585)
        Me.Item32Button.Name = "Button42"
        Me.Item32Button.Size = New System.Drawing.Size(160, 100)
        Me.Item32Button.TabIndex = 31
        Me.Item32Button.Text = "Extra Curry"
        Me.Item32Button.UseMnemonic = False
        Me.Item32Button.UseVisualStyleBackColor = False
        Me.Item32Button.Visible = False
        '
        'Button43
        '
        Me.Item31Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Item31Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Item31Button.CausesValidation = False
        Me.Item31Button.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Item31Button.ForeColor = System.Drawing.Color.Black
        Me.Item31Button.Location = New System.Drawing.Point(12, 585)
        Me.Item31Button.Name = "Button43"
        Me.Item31Button.Size = New System.Drawing.Size(160, 100)
        Me.Item31Button.TabIndex = 30
        Me.Item31Button.Text = "Gravy"
        Me.Item31Button.UseMnemonic = False
        Me.Item31Button.UseVisualStyleBackColor = False
        Me.Item31Button.Visible = False
        '
        'PickFoodtypeForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.CancelButton = Me.ExitButton
        Me.ClientSize = New System.Drawing.Size(1015, 764)
        Me.ControlBox = False
        Me.Controls.Add(Me.Item36Button)
        Me.Controls.Add(Me.Item35Button)
        Me.Controls.Add(Me.Item34Button)
        Me.Controls.Add(Me.Item33Button)
        Me.Controls.Add(Me.Item32Button)
        Me.Controls.Add(Me.Item31Button)
        Me.Controls.Add(Me.Item30Button)
        Me.Controls.Add(Me.Item29Button)
        Me.Controls.Add(Me.Item28Button)
        Me.Controls.Add(Me.Item27Button)
        Me.Controls.Add(Me.Item26Button)
        Me.Controls.Add(Me.Item25Button)
        Me.Controls.Add(Me.Item24Button)
        Me.Controls.Add(Me.Item23Button)
        Me.Controls.Add(Me.Item22Button)
        Me.Controls.Add(Me.Item21Button)
        Me.Controls.Add(Me.Item20Button)
        Me.Controls.Add(Me.Item19Button)
        Me.Controls.Add(Me.Item18Button)
        Me.Controls.Add(Me.Item17Button)
        Me.Controls.Add(Me.Item16Button)
        Me.Controls.Add(Me.Item15Button)
        Me.Controls.Add(Me.Item14Button)
        Me.Controls.Add(Me.Item13Button)
        Me.Controls.Add(Me.Item12Button)
        Me.Controls.Add(Me.Item11Button)
        Me.Controls.Add(Me.Item10Button)
        Me.Controls.Add(Me.Item9Button)
        Me.Controls.Add(Me.Item8Button)
        Me.Controls.Add(Me.Item7Button)
        Me.Controls.Add(Me.Item6Button)
        Me.Controls.Add(Me.Item5Button)
        Me.Controls.Add(Me.Item4Button)
        Me.Controls.Add(Me.Item3Button)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.Item2Button)
        Me.Controls.Add(Me.Item1Button)
        Me.Controls.Add(Me.ExitButton)
        Me.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PickFoodtypeForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ExitButton As System.Windows.Forms.Button
    Friend WithEvents Item1Button As System.Windows.Forms.Button
    Friend WithEvents Item2Button As System.Windows.Forms.Button
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents Item3Button As System.Windows.Forms.Button
    Friend WithEvents Item4Button As System.Windows.Forms.Button
    Friend WithEvents Item5Button As System.Windows.Forms.Button
    Friend WithEvents Item6Button As System.Windows.Forms.Button
    Friend WithEvents Item12Button As System.Windows.Forms.Button
    Friend WithEvents Item11Button As System.Windows.Forms.Button
    Friend WithEvents Item10Button As System.Windows.Forms.Button
    Friend WithEvents Item9Button As System.Windows.Forms.Button
    Friend WithEvents Item8Button As System.Windows.Forms.Button
    Friend WithEvents Item7Button As System.Windows.Forms.Button
    Friend WithEvents Item18Button As System.Windows.Forms.Button
    Friend WithEvents Item17Button As System.Windows.Forms.Button
    Friend WithEvents Item16Button As System.Windows.Forms.Button
    Friend WithEvents Item15Button As System.Windows.Forms.Button
    Friend WithEvents Item14Button As System.Windows.Forms.Button
    Friend WithEvents Item13Button As System.Windows.Forms.Button
    Friend WithEvents Item24Button As System.Windows.Forms.Button
    Friend WithEvents Item23Button As System.Windows.Forms.Button
    Friend WithEvents Item22Button As System.Windows.Forms.Button
    Friend WithEvents Item21Button As System.Windows.Forms.Button
    Friend WithEvents Item20Button As System.Windows.Forms.Button
    Friend WithEvents Item19Button As System.Windows.Forms.Button
    Friend WithEvents Item30Button As System.Windows.Forms.Button
    Friend WithEvents Item29Button As System.Windows.Forms.Button
    Friend WithEvents Item28Button As System.Windows.Forms.Button
    Friend WithEvents Item27Button As System.Windows.Forms.Button
    Friend WithEvents Item26Button As System.Windows.Forms.Button
    Friend WithEvents Item25Button As System.Windows.Forms.Button
    Friend WithEvents Item36Button As System.Windows.Forms.Button
    Friend WithEvents Item35Button As System.Windows.Forms.Button
    Friend WithEvents Item34Button As System.Windows.Forms.Button
    Friend WithEvents Item33Button As System.Windows.Forms.Button
    Friend WithEvents Item32Button As System.Windows.Forms.Button
    Friend WithEvents Item31Button As System.Windows.Forms.Button
End Class
