<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PickerForm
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
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SlotR1C1 = New System.Windows.Forms.Button()
        Me.SlotR1C2 = New System.Windows.Forms.Button()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.SlotR1C3 = New System.Windows.Forms.Button()
        Me.SlotR1C4 = New System.Windows.Forms.Button()
        Me.SlotR1C5 = New System.Windows.Forms.Button()
        Me.SlotR1C6 = New System.Windows.Forms.Button()
        Me.SlotR2C6 = New System.Windows.Forms.Button()
        Me.SlotR2C5 = New System.Windows.Forms.Button()
        Me.SlotR2C4 = New System.Windows.Forms.Button()
        Me.SlotR2C3 = New System.Windows.Forms.Button()
        Me.SlotR2C2 = New System.Windows.Forms.Button()
        Me.SlotR2C1 = New System.Windows.Forms.Button()
        Me.SlotR3C6 = New System.Windows.Forms.Button()
        Me.SlotR3C5 = New System.Windows.Forms.Button()
        Me.SlotR3C4 = New System.Windows.Forms.Button()
        Me.SlotR3C3 = New System.Windows.Forms.Button()
        Me.SlotR3C2 = New System.Windows.Forms.Button()
        Me.SlotR3C1 = New System.Windows.Forms.Button()
        Me.SlotR4C6 = New System.Windows.Forms.Button()
        Me.SlotR4C5 = New System.Windows.Forms.Button()
        Me.SlotR4C4 = New System.Windows.Forms.Button()
        Me.SlotR4C3 = New System.Windows.Forms.Button()
        Me.SlotR4C2 = New System.Windows.Forms.Button()
        Me.SlotR4C1 = New System.Windows.Forms.Button()
        Me.SlotR5C6 = New System.Windows.Forms.Button()
        Me.SlotR5C5 = New System.Windows.Forms.Button()
        Me.SlotR5C4 = New System.Windows.Forms.Button()
        Me.SlotR5C3 = New System.Windows.Forms.Button()
        Me.SlotR5C2 = New System.Windows.Forms.Button()
        Me.SlotR5C1 = New System.Windows.Forms.Button()
        Me.SlotR6C6 = New System.Windows.Forms.Button()
        Me.SlotR6C5 = New System.Windows.Forms.Button()
        Me.SlotR6C4 = New System.Windows.Forms.Button()
        Me.SlotR6C3 = New System.Windows.Forms.Button()
        Me.SlotR6C2 = New System.Windows.Forms.Button()
        Me.SlotR6C1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.Color.AliceBlue
        Me.CloseButton.CausesValidation = False
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CloseButton.ForeColor = System.Drawing.Color.Black
        Me.CloseButton.Location = New System.Drawing.Point(12, 677)
        Me.CloseButton.Name = "CancelButton"
        Me.CloseButton.Size = New System.Drawing.Size(990, 45)
        Me.CloseButton.TabIndex = 37
        Me.CloseButton.Text = "[ESC]- CANCEL EXIT"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'SlotR1C1
        '
        Me.SlotR1C1.BackColor = System.Drawing.Color.Gainsboro
        Me.SlotR1C1.CausesValidation = False
        Me.SlotR1C1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SlotR1C1.ForeColor = System.Drawing.Color.Black
        Me.SlotR1C1.ImageIndex = 1111
        Me.SlotR1C1.Location = New System.Drawing.Point(12, 41)
        Me.SlotR1C1.Name = "Button1"
        Me.SlotR1C1.Size = New System.Drawing.Size(160, 100)
        Me.SlotR1C1.TabIndex = 0
        Me.SlotR1C1.Text = "Button1"
        Me.SlotR1C1.UseMnemonic = False
        Me.SlotR1C1.UseVisualStyleBackColor = False
        Me.SlotR1C1.Visible = False
        '
        'SlotR1C2
        '
        Me.SlotR1C2.BackColor = System.Drawing.Color.Gainsboro
        Me.SlotR1C2.CausesValidation = False
        Me.SlotR1C2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SlotR1C2.ForeColor = System.Drawing.Color.Black
        Me.SlotR1C2.Location = New System.Drawing.Point(178, 41)
        Me.SlotR1C2.Name = "Button2"
        Me.SlotR1C2.Size = New System.Drawing.Size(160, 100)
        Me.SlotR1C2.TabIndex = 1
        Me.SlotR1C2.Text = "Button2"
        Me.SlotR1C2.UseMnemonic = False
        Me.SlotR1C2.UseVisualStyleBackColor = False
        Me.SlotR1C2.Visible = False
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
        Me.TitleLabel.Name = "Label1"
        Me.TitleLabel.Size = New System.Drawing.Size(990, 38)
        Me.TitleLabel.TabIndex = 251
        Me.TitleLabel.Text = "WAITERS"
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SlotR1C3
        '
        Me.SlotR1C3.BackColor = System.Drawing.Color.Gainsboro
        Me.SlotR1C3.CausesValidation = False
        Me.SlotR1C3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SlotR1C3.ForeColor = System.Drawing.Color.Black
        Me.SlotR1C3.Location = New System.Drawing.Point(344, 41)
        Me.SlotR1C3.Name = "Button3"
        Me.SlotR1C3.Size = New System.Drawing.Size(160, 100)
        Me.SlotR1C3.TabIndex = 2
        Me.SlotR1C3.Text = "Button3"
        Me.SlotR1C3.UseMnemonic = False
        Me.SlotR1C3.UseVisualStyleBackColor = False
        Me.SlotR1C3.Visible = False
        '
        'SlotR1C4
        '
        Me.SlotR1C4.BackColor = System.Drawing.Color.Gainsboro
        Me.SlotR1C4.CausesValidation = False
        Me.SlotR1C4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SlotR1C4.ForeColor = System.Drawing.Color.Black
        Me.SlotR1C4.Location = New System.Drawing.Point(510, 41)
        Me.SlotR1C4.Name = "Button6"
        Me.SlotR1C4.Size = New System.Drawing.Size(160, 100)
        Me.SlotR1C4.TabIndex = 3
        Me.SlotR1C4.Text = "Button6"
        Me.SlotR1C4.UseMnemonic = False
        Me.SlotR1C4.UseVisualStyleBackColor = False
        Me.SlotR1C4.Visible = False
        '
        'SlotR1C5
        '
        Me.SlotR1C5.AccessibleName = ""
        Me.SlotR1C5.BackColor = System.Drawing.Color.Gainsboro
        Me.SlotR1C5.CausesValidation = False
        Me.SlotR1C5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SlotR1C5.ForeColor = System.Drawing.Color.Black
        Me.SlotR1C5.Location = New System.Drawing.Point(676, 41)
        Me.SlotR1C5.Name = "Button7"
        Me.SlotR1C5.Size = New System.Drawing.Size(160, 100)
        Me.SlotR1C5.TabIndex = 4
        Me.SlotR1C5.Text = "Button7"
        Me.SlotR1C5.UseMnemonic = False
        Me.SlotR1C5.UseVisualStyleBackColor = False
        Me.SlotR1C5.Visible = False
        '
        'SlotR1C6
        '
        Me.SlotR1C6.BackColor = System.Drawing.Color.Gainsboro
        Me.SlotR1C6.CausesValidation = False
        Me.SlotR1C6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SlotR1C6.ForeColor = System.Drawing.Color.Black
        Me.SlotR1C6.Location = New System.Drawing.Point(842, 41)
        Me.SlotR1C6.Name = "Button8"
        Me.SlotR1C6.Size = New System.Drawing.Size(160, 100)
        Me.SlotR1C6.TabIndex = 5
        Me.SlotR1C6.Text = "Button8"
        Me.SlotR1C6.UseMnemonic = False
        Me.SlotR1C6.UseVisualStyleBackColor = False
        Me.SlotR1C6.Visible = False
        '
        'SlotR2C6
        '
        Me.SlotR2C6.BackColor = System.Drawing.Color.Gainsboro
        Me.SlotR2C6.CausesValidation = False
        Me.SlotR2C6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SlotR2C6.ForeColor = System.Drawing.Color.Black
        Me.SlotR2C6.Location = New System.Drawing.Point(842, 147)
        Me.SlotR2C6.Name = "Button9"
        Me.SlotR2C6.Size = New System.Drawing.Size(160, 100)
        Me.SlotR2C6.TabIndex = 11
        Me.SlotR2C6.Text = "Button9"
        Me.SlotR2C6.UseMnemonic = False
        Me.SlotR2C6.UseVisualStyleBackColor = False
        Me.SlotR2C6.Visible = False
        '
        'SlotR2C5
        '
        Me.SlotR2C5.BackColor = System.Drawing.Color.Gainsboro
        Me.SlotR2C5.CausesValidation = False
        Me.SlotR2C5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SlotR2C5.ForeColor = System.Drawing.Color.Black
        Me.SlotR2C5.Location = New System.Drawing.Point(676, 147)
        Me.SlotR2C5.Name = "Button10"
        Me.SlotR2C5.Size = New System.Drawing.Size(160, 100)
        Me.SlotR2C5.TabIndex = 10
        Me.SlotR2C5.Text = "Button10"
        Me.SlotR2C5.UseMnemonic = False
        Me.SlotR2C5.UseVisualStyleBackColor = False
        Me.SlotR2C5.Visible = False
        '
        'SlotR2C4
        '
        Me.SlotR2C4.BackColor = System.Drawing.Color.Gainsboro
        Me.SlotR2C4.CausesValidation = False
        Me.SlotR2C4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SlotR2C4.ForeColor = System.Drawing.Color.Black
        Me.SlotR2C4.Location = New System.Drawing.Point(510, 147)
        Me.SlotR2C4.Name = "Button11"
        Me.SlotR2C4.Size = New System.Drawing.Size(160, 100)
        Me.SlotR2C4.TabIndex = 9
        Me.SlotR2C4.Text = "Button11"
        Me.SlotR2C4.UseMnemonic = False
        Me.SlotR2C4.UseVisualStyleBackColor = False
        Me.SlotR2C4.Visible = False
        '
        'SlotR2C3
        '
        Me.SlotR2C3.BackColor = System.Drawing.Color.Gainsboro
        Me.SlotR2C3.CausesValidation = False
        Me.SlotR2C3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SlotR2C3.ForeColor = System.Drawing.Color.Black
        Me.SlotR2C3.Location = New System.Drawing.Point(344, 147)
        Me.SlotR2C3.Name = "Button12"
        Me.SlotR2C3.Size = New System.Drawing.Size(160, 100)
        Me.SlotR2C3.TabIndex = 8
        Me.SlotR2C3.Text = "Button12"
        Me.SlotR2C3.UseMnemonic = False
        Me.SlotR2C3.UseVisualStyleBackColor = False
        Me.SlotR2C3.Visible = False
        '
        'SlotR2C2
        '
        Me.SlotR2C2.BackColor = System.Drawing.Color.Gainsboro
        Me.SlotR2C2.CausesValidation = False
        Me.SlotR2C2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SlotR2C2.ForeColor = System.Drawing.Color.Black
        Me.SlotR2C2.Location = New System.Drawing.Point(178, 147)
        Me.SlotR2C2.Name = "Button13"
        Me.SlotR2C2.Size = New System.Drawing.Size(160, 100)
        Me.SlotR2C2.TabIndex = 7
        Me.SlotR2C2.Text = "Button13"
        Me.SlotR2C2.UseMnemonic = False
        Me.SlotR2C2.UseVisualStyleBackColor = False
        Me.SlotR2C2.Visible = False
        '
        'SlotR2C1
        '
        Me.SlotR2C1.BackColor = System.Drawing.Color.Gainsboro
        Me.SlotR2C1.CausesValidation = False
        Me.SlotR2C1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SlotR2C1.ForeColor = System.Drawing.Color.Black
        Me.SlotR2C1.Location = New System.Drawing.Point(12, 147)
        Me.SlotR2C1.Name = "Button14"
        Me.SlotR2C1.Size = New System.Drawing.Size(160, 100)
        Me.SlotR2C1.TabIndex = 6
        Me.SlotR2C1.Text = "Button14"
        Me.SlotR2C1.UseMnemonic = False
        Me.SlotR2C1.UseVisualStyleBackColor = False
        Me.SlotR2C1.Visible = False
        '
        'SlotR3C6
        '
        Me.SlotR3C6.BackColor = System.Drawing.Color.Gainsboro
        Me.SlotR3C6.CausesValidation = False
        Me.SlotR3C6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SlotR3C6.ForeColor = System.Drawing.Color.Black
        Me.SlotR3C6.Location = New System.Drawing.Point(842, 253)
        Me.SlotR3C6.Name = "Button15"
        Me.SlotR3C6.Size = New System.Drawing.Size(160, 100)
        Me.SlotR3C6.TabIndex = 17
        Me.SlotR3C6.Text = "Button15"
        Me.SlotR3C6.UseMnemonic = False
        Me.SlotR3C6.UseVisualStyleBackColor = False
        Me.SlotR3C6.Visible = False
        '
        'SlotR3C5
        '
        Me.SlotR3C5.BackColor = System.Drawing.Color.Gainsboro
        Me.SlotR3C5.CausesValidation = False
        Me.SlotR3C5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SlotR3C5.ForeColor = System.Drawing.Color.Black
        Me.SlotR3C5.Location = New System.Drawing.Point(676, 253)
        Me.SlotR3C5.Name = "Button16"
        Me.SlotR3C5.Size = New System.Drawing.Size(160, 100)
        Me.SlotR3C5.TabIndex = 16
        Me.SlotR3C5.Text = "Button16"
        Me.SlotR3C5.UseMnemonic = False
        Me.SlotR3C5.UseVisualStyleBackColor = False
        Me.SlotR3C5.Visible = False
        '
        'SlotR3C4
        '
        Me.SlotR3C4.BackColor = System.Drawing.Color.Gainsboro
        Me.SlotR3C4.CausesValidation = False
        Me.SlotR3C4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SlotR3C4.ForeColor = System.Drawing.Color.Black
        Me.SlotR3C4.Location = New System.Drawing.Point(510, 253)
        Me.SlotR3C4.Name = "Button17"
        Me.SlotR3C4.Size = New System.Drawing.Size(160, 100)
        Me.SlotR3C4.TabIndex = 15
        Me.SlotR3C4.Text = "Button17"
        Me.SlotR3C4.UseMnemonic = False
        Me.SlotR3C4.UseVisualStyleBackColor = False
        Me.SlotR3C4.Visible = False
        '
        'SlotR3C3
        '
        Me.SlotR3C3.BackColor = System.Drawing.Color.Gainsboro
        Me.SlotR3C3.CausesValidation = False
        Me.SlotR3C3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SlotR3C3.ForeColor = System.Drawing.Color.Black
        Me.SlotR3C3.Location = New System.Drawing.Point(344, 253)
        Me.SlotR3C3.Name = "Button18"
        Me.SlotR3C3.Size = New System.Drawing.Size(160, 100)
        Me.SlotR3C3.TabIndex = 14
        Me.SlotR3C3.Text = "Button18"
        Me.SlotR3C3.UseMnemonic = False
        Me.SlotR3C3.UseVisualStyleBackColor = False
        Me.SlotR3C3.Visible = False
        '
        'SlotR3C2
        '
        Me.SlotR3C2.BackColor = System.Drawing.Color.Gainsboro
        Me.SlotR3C2.CausesValidation = False
        Me.SlotR3C2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SlotR3C2.ForeColor = System.Drawing.Color.Black
        Me.SlotR3C2.Location = New System.Drawing.Point(178, 253)
        Me.SlotR3C2.Name = "Button19"
        Me.SlotR3C2.Size = New System.Drawing.Size(160, 100)
        Me.SlotR3C2.TabIndex = 13
        Me.SlotR3C2.Text = "Button19"
        Me.SlotR3C2.UseMnemonic = False
        Me.SlotR3C2.UseVisualStyleBackColor = False
        Me.SlotR3C2.Visible = False
        '
        'SlotR3C1
        '
        Me.SlotR3C1.BackColor = System.Drawing.Color.Gainsboro
        Me.SlotR3C1.CausesValidation = False
        Me.SlotR3C1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SlotR3C1.ForeColor = System.Drawing.Color.Black
        Me.SlotR3C1.Location = New System.Drawing.Point(12, 253)
        Me.SlotR3C1.Name = "Button20"
        Me.SlotR3C1.Size = New System.Drawing.Size(160, 100)
        Me.SlotR3C1.TabIndex = 12
        Me.SlotR3C1.Text = "Button20"
        Me.SlotR3C1.UseMnemonic = False
        Me.SlotR3C1.UseVisualStyleBackColor = False
        Me.SlotR3C1.Visible = False
        '
        'SlotR4C6
        '
        Me.SlotR4C6.BackColor = System.Drawing.Color.Gainsboro
        Me.SlotR4C6.CausesValidation = False
        Me.SlotR4C6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SlotR4C6.ForeColor = System.Drawing.Color.Black
        Me.SlotR4C6.Location = New System.Drawing.Point(842, 359)
        Me.SlotR4C6.Name = "Button21"
        Me.SlotR4C6.Size = New System.Drawing.Size(160, 100)
        Me.SlotR4C6.TabIndex = 23
        Me.SlotR4C6.Text = "Button21"
        Me.SlotR4C6.UseMnemonic = False
        Me.SlotR4C6.UseVisualStyleBackColor = False
        Me.SlotR4C6.Visible = False
        '
        'SlotR4C5
        '
        Me.SlotR4C5.BackColor = System.Drawing.Color.Gainsboro
        Me.SlotR4C5.CausesValidation = False
        Me.SlotR4C5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SlotR4C5.ForeColor = System.Drawing.Color.Black
        Me.SlotR4C5.Location = New System.Drawing.Point(676, 359)
        Me.SlotR4C5.Name = "Button22"
        Me.SlotR4C5.Size = New System.Drawing.Size(160, 100)
        Me.SlotR4C5.TabIndex = 22
        Me.SlotR4C5.Text = "Button22"
        Me.SlotR4C5.UseMnemonic = False
        Me.SlotR4C5.UseVisualStyleBackColor = False
        Me.SlotR4C5.Visible = False
        '
        'SlotR4C4
        '
        Me.SlotR4C4.BackColor = System.Drawing.Color.Gainsboro
        Me.SlotR4C4.CausesValidation = False
        Me.SlotR4C4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SlotR4C4.ForeColor = System.Drawing.Color.Black
        Me.SlotR4C4.Location = New System.Drawing.Point(510, 359)
        Me.SlotR4C4.Name = "Button23"
        Me.SlotR4C4.Size = New System.Drawing.Size(160, 100)
        Me.SlotR4C4.TabIndex = 21
        Me.SlotR4C4.Text = "Button23"
        Me.SlotR4C4.UseMnemonic = False
        Me.SlotR4C4.UseVisualStyleBackColor = False
        Me.SlotR4C4.Visible = False
        '
        'SlotR4C3
        '
        Me.SlotR4C3.BackColor = System.Drawing.Color.Gainsboro
        Me.SlotR4C3.CausesValidation = False
        Me.SlotR4C3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SlotR4C3.ForeColor = System.Drawing.Color.Black
        Me.SlotR4C3.Location = New System.Drawing.Point(344, 359)
        Me.SlotR4C3.Name = "Button24"
        Me.SlotR4C3.Size = New System.Drawing.Size(160, 100)
        Me.SlotR4C3.TabIndex = 20
        Me.SlotR4C3.Text = "Button24"
        Me.SlotR4C3.UseMnemonic = False
        Me.SlotR4C3.UseVisualStyleBackColor = False
        Me.SlotR4C3.Visible = False
        '
        'SlotR4C2
        '
        Me.SlotR4C2.BackColor = System.Drawing.Color.Gainsboro
        Me.SlotR4C2.CausesValidation = False
        Me.SlotR4C2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SlotR4C2.ForeColor = System.Drawing.Color.Black
        Me.SlotR4C2.Location = New System.Drawing.Point(178, 359)
        Me.SlotR4C2.Name = "Button25"
        Me.SlotR4C2.Size = New System.Drawing.Size(160, 100)
        Me.SlotR4C2.TabIndex = 19
        Me.SlotR4C2.Text = "Button25"
        Me.SlotR4C2.UseMnemonic = False
        Me.SlotR4C2.UseVisualStyleBackColor = False
        Me.SlotR4C2.Visible = False
        '
        'SlotR4C1
        '
        Me.SlotR4C1.BackColor = System.Drawing.Color.Gainsboro
        Me.SlotR4C1.CausesValidation = False
        Me.SlotR4C1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SlotR4C1.ForeColor = System.Drawing.Color.Black
        Me.SlotR4C1.Location = New System.Drawing.Point(12, 359)
        Me.SlotR4C1.Name = "Button26"
        Me.SlotR4C1.Size = New System.Drawing.Size(160, 100)
        Me.SlotR4C1.TabIndex = 18
        Me.SlotR4C1.Text = "Button26"
        Me.SlotR4C1.UseMnemonic = False
        Me.SlotR4C1.UseVisualStyleBackColor = False
        Me.SlotR4C1.Visible = False
        '
        'SlotR5C6
        '
        Me.SlotR5C6.BackColor = System.Drawing.Color.Gainsboro
        Me.SlotR5C6.CausesValidation = False
        Me.SlotR5C6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SlotR5C6.ForeColor = System.Drawing.Color.Black
        Me.SlotR5C6.Location = New System.Drawing.Point(842, 465)
        Me.SlotR5C6.Name = "Button27"
        Me.SlotR5C6.Size = New System.Drawing.Size(160, 100)
        Me.SlotR5C6.TabIndex = 29
        Me.SlotR5C6.Text = "Button27"
        Me.SlotR5C6.UseMnemonic = False
        Me.SlotR5C6.UseVisualStyleBackColor = False
        Me.SlotR5C6.Visible = False
        '
        'SlotR5C5
        '
        Me.SlotR5C5.BackColor = System.Drawing.Color.Gainsboro
        Me.SlotR5C5.CausesValidation = False
        Me.SlotR5C5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SlotR5C5.ForeColor = System.Drawing.Color.Black
        Me.SlotR5C5.Location = New System.Drawing.Point(676, 465)
        Me.SlotR5C5.Name = "Button28"
        Me.SlotR5C5.Size = New System.Drawing.Size(160, 100)
        Me.SlotR5C5.TabIndex = 28
        Me.SlotR5C5.Text = "Button28"
        Me.SlotR5C5.UseMnemonic = False
        Me.SlotR5C5.UseVisualStyleBackColor = False
        Me.SlotR5C5.Visible = False
        '
        'SlotR5C4
        '
        Me.SlotR5C4.BackColor = System.Drawing.Color.Gainsboro
        Me.SlotR5C4.CausesValidation = False
        Me.SlotR5C4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SlotR5C4.ForeColor = System.Drawing.Color.Black
        Me.SlotR5C4.Location = New System.Drawing.Point(510, 465)
        Me.SlotR5C4.Name = "Button29"
        Me.SlotR5C4.Size = New System.Drawing.Size(160, 100)
        Me.SlotR5C4.TabIndex = 27
        Me.SlotR5C4.Text = "Button29"
        Me.SlotR5C4.UseMnemonic = False
        Me.SlotR5C4.UseVisualStyleBackColor = False
        Me.SlotR5C4.Visible = False
        '
        'SlotR5C3
        '
        Me.SlotR5C3.BackColor = System.Drawing.Color.Gainsboro
        Me.SlotR5C3.CausesValidation = False
        Me.SlotR5C3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SlotR5C3.ForeColor = System.Drawing.Color.Black
        Me.SlotR5C3.Location = New System.Drawing.Point(344, 465)
        Me.SlotR5C3.Name = "Button30"
        Me.SlotR5C3.Size = New System.Drawing.Size(160, 100)
        Me.SlotR5C3.TabIndex = 26
        Me.SlotR5C3.Text = "Button30"
        Me.SlotR5C3.UseMnemonic = False
        Me.SlotR5C3.UseVisualStyleBackColor = False
        Me.SlotR5C3.Visible = False
        '
        'SlotR5C2
        '
        Me.SlotR5C2.BackColor = System.Drawing.Color.Gainsboro
        Me.SlotR5C2.CausesValidation = False
        Me.SlotR5C2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SlotR5C2.ForeColor = System.Drawing.Color.Black
        Me.SlotR5C2.Location = New System.Drawing.Point(178, 465)
        Me.SlotR5C2.Name = "Button31"
        Me.SlotR5C2.Size = New System.Drawing.Size(160, 100)
        Me.SlotR5C2.TabIndex = 25
        Me.SlotR5C2.Text = "Button31"
        Me.SlotR5C2.UseMnemonic = False
        Me.SlotR5C2.UseVisualStyleBackColor = False
        Me.SlotR5C2.Visible = False
        '
        'SlotR5C1
        '
        Me.SlotR5C1.BackColor = System.Drawing.Color.Gainsboro
        Me.SlotR5C1.CausesValidation = False
        Me.SlotR5C1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SlotR5C1.ForeColor = System.Drawing.Color.Black
        Me.SlotR5C1.Location = New System.Drawing.Point(12, 465)
        Me.SlotR5C1.Name = "Button32"
        Me.SlotR5C1.Size = New System.Drawing.Size(160, 100)
        Me.SlotR5C1.TabIndex = 24
        Me.SlotR5C1.Text = "Button32"
        Me.SlotR5C1.UseMnemonic = False
        Me.SlotR5C1.UseVisualStyleBackColor = False
        Me.SlotR5C1.Visible = False
        '
        'SlotR6C6
        '
        Me.SlotR6C6.BackColor = System.Drawing.Color.Gainsboro
        Me.SlotR6C6.CausesValidation = False
        Me.SlotR6C6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SlotR6C6.ForeColor = System.Drawing.Color.Black
        Me.SlotR6C6.Location = New System.Drawing.Point(842, 571)
        Me.SlotR6C6.Name = "Button33"
        Me.SlotR6C6.Size = New System.Drawing.Size(160, 100)
        Me.SlotR6C6.TabIndex = 35
        Me.SlotR6C6.Text = "Button33"
        Me.SlotR6C6.UseMnemonic = False
        Me.SlotR6C6.UseVisualStyleBackColor = False
        Me.SlotR6C6.Visible = False
        '
        'SlotR6C5
        '
        Me.SlotR6C5.BackColor = System.Drawing.Color.Gainsboro
        Me.SlotR6C5.CausesValidation = False
        Me.SlotR6C5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SlotR6C5.ForeColor = System.Drawing.Color.Black
        Me.SlotR6C5.Location = New System.Drawing.Point(676, 571)
        Me.SlotR6C5.Name = "Button34"
        Me.SlotR6C5.Size = New System.Drawing.Size(160, 100)
        Me.SlotR6C5.TabIndex = 34
        Me.SlotR6C5.Text = "Button34"
        Me.SlotR6C5.UseMnemonic = False
        Me.SlotR6C5.UseVisualStyleBackColor = False
        Me.SlotR6C5.Visible = False
        '
        'SlotR6C4
        '
        Me.SlotR6C4.BackColor = System.Drawing.Color.Gainsboro
        Me.SlotR6C4.CausesValidation = False
        Me.SlotR6C4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SlotR6C4.ForeColor = System.Drawing.Color.Black
        Me.SlotR6C4.Location = New System.Drawing.Point(510, 571)
        Me.SlotR6C4.Name = "Button35"
        Me.SlotR6C4.Size = New System.Drawing.Size(160, 100)
        Me.SlotR6C4.TabIndex = 33
        Me.SlotR6C4.Text = "Button35"
        Me.SlotR6C4.UseMnemonic = False
        Me.SlotR6C4.UseVisualStyleBackColor = False
        Me.SlotR6C4.Visible = False
        '
        'SlotR6C3
        '
        Me.SlotR6C3.BackColor = System.Drawing.Color.Gainsboro
        Me.SlotR6C3.CausesValidation = False
        Me.SlotR6C3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SlotR6C3.ForeColor = System.Drawing.Color.Black
        Me.SlotR6C3.Location = New System.Drawing.Point(344, 571)
        Me.SlotR6C3.Name = "Button5"
        Me.SlotR6C3.Size = New System.Drawing.Size(160, 100)
        Me.SlotR6C3.TabIndex = 32
        Me.SlotR6C3.Text = "Button5"
        Me.SlotR6C3.UseMnemonic = False
        Me.SlotR6C3.UseVisualStyleBackColor = False
        Me.SlotR6C3.Visible = False
        '
        'SlotR6C2
        '
        Me.SlotR6C2.BackColor = System.Drawing.Color.Gainsboro
        Me.SlotR6C2.CausesValidation = False
        Me.SlotR6C2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SlotR6C2.ForeColor = System.Drawing.Color.Black
        Me.SlotR6C2.Location = New System.Drawing.Point(178, 571)
        Me.SlotR6C2.Name = "Button36"
        Me.SlotR6C2.Size = New System.Drawing.Size(160, 100)
        Me.SlotR6C2.TabIndex = 31
        Me.SlotR6C2.Text = "Button36"
        Me.SlotR6C2.UseMnemonic = False
        Me.SlotR6C2.UseVisualStyleBackColor = False
        Me.SlotR6C2.Visible = False
        '
        'SlotR6C1
        '
        Me.SlotR6C1.BackColor = System.Drawing.Color.Gainsboro
        Me.SlotR6C1.CausesValidation = False
        Me.SlotR6C1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SlotR6C1.ForeColor = System.Drawing.Color.Black
        Me.SlotR6C1.Location = New System.Drawing.Point(12, 571)
        Me.SlotR6C1.Name = "Button37"
        Me.SlotR6C1.Size = New System.Drawing.Size(160, 100)
        Me.SlotR6C1.TabIndex = 30
        Me.SlotR6C1.Text = "Button37"
        Me.SlotR6C1.UseMnemonic = False
        Me.SlotR6C1.UseVisualStyleBackColor = False
        Me.SlotR6C1.Visible = False
        '
        'PickerForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Lavender
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(1015, 724)
        Me.ControlBox = False
        Me.Controls.Add(Me.SlotR6C6)
        Me.Controls.Add(Me.SlotR6C5)
        Me.Controls.Add(Me.SlotR6C4)
        Me.Controls.Add(Me.SlotR6C3)
        Me.Controls.Add(Me.SlotR6C2)
        Me.Controls.Add(Me.SlotR6C1)
        Me.Controls.Add(Me.SlotR5C6)
        Me.Controls.Add(Me.SlotR5C5)
        Me.Controls.Add(Me.SlotR5C4)
        Me.Controls.Add(Me.SlotR5C3)
        Me.Controls.Add(Me.SlotR5C2)
        Me.Controls.Add(Me.SlotR5C1)
        Me.Controls.Add(Me.SlotR4C6)
        Me.Controls.Add(Me.SlotR4C5)
        Me.Controls.Add(Me.SlotR4C4)
        Me.Controls.Add(Me.SlotR4C3)
        Me.Controls.Add(Me.SlotR4C2)
        Me.Controls.Add(Me.SlotR4C1)
        Me.Controls.Add(Me.SlotR3C6)
        Me.Controls.Add(Me.SlotR3C5)
        Me.Controls.Add(Me.SlotR3C4)
        Me.Controls.Add(Me.SlotR3C3)
        Me.Controls.Add(Me.SlotR3C2)
        Me.Controls.Add(Me.SlotR3C1)
        Me.Controls.Add(Me.SlotR2C6)
        Me.Controls.Add(Me.SlotR2C5)
        Me.Controls.Add(Me.SlotR2C4)
        Me.Controls.Add(Me.SlotR2C3)
        Me.Controls.Add(Me.SlotR2C2)
        Me.Controls.Add(Me.SlotR2C1)
        Me.Controls.Add(Me.SlotR1C6)
        Me.Controls.Add(Me.SlotR1C5)
        Me.Controls.Add(Me.SlotR1C4)
        Me.Controls.Add(Me.SlotR1C3)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.SlotR1C2)
        Me.Controls.Add(Me.SlotR1C1)
        Me.Controls.Add(Me.CloseButton)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "WiatersName"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents CloseButton As Button
    Friend WithEvents SlotR1C1 As Button
    Friend WithEvents SlotR1C2 As Button
    Friend WithEvents TitleLabel As Label
    Friend WithEvents SlotR1C3 As Button
    Friend WithEvents SlotR1C4 As Button
    Friend WithEvents SlotR1C5 As Button
    Friend WithEvents SlotR1C6 As Button
    Friend WithEvents SlotR2C6 As Button
    Friend WithEvents SlotR2C5 As Button
    Friend WithEvents SlotR2C4 As Button
    Friend WithEvents SlotR2C3 As Button
    Friend WithEvents SlotR2C2 As Button
    Friend WithEvents SlotR2C1 As Button
    Friend WithEvents SlotR3C6 As Button
    Friend WithEvents SlotR3C5 As Button
    Friend WithEvents SlotR3C4 As Button
    Friend WithEvents SlotR3C3 As Button
    Friend WithEvents SlotR3C2 As Button
    Friend WithEvents SlotR3C1 As Button
    Friend WithEvents SlotR4C6 As Button
    Friend WithEvents SlotR4C5 As Button
    Friend WithEvents SlotR4C4 As Button
    Friend WithEvents SlotR4C3 As Button
    Friend WithEvents SlotR4C2 As Button
    Friend WithEvents SlotR4C1 As Button
    Friend WithEvents SlotR5C6 As Button
    Friend WithEvents SlotR5C5 As Button
    Friend WithEvents SlotR5C4 As Button
    Friend WithEvents SlotR5C3 As Button
    Friend WithEvents SlotR5C2 As Button
    Friend WithEvents SlotR5C1 As Button
    Friend WithEvents SlotR6C6 As Button
    Friend WithEvents SlotR6C5 As Button
    Friend WithEvents SlotR6C4 As Button
    Friend WithEvents SlotR6C3 As Button
    Friend WithEvents SlotR6C2 As Button
    Friend WithEvents SlotR6C1 As Button
End Class
