<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class MenuForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.Slot00Button = New System.Windows.Forms.Button()
        Me.Slot01Button = New System.Windows.Forms.Button()
        Me.HeaderLabel = New System.Windows.Forms.Label()
        Me.Slot02Button = New System.Windows.Forms.Button()
        Me.Slot03Button = New System.Windows.Forms.Button()
        Me.Slot04Button = New System.Windows.Forms.Button()
        Me.Slot05Button = New System.Windows.Forms.Button()
        Me.Slot11Button = New System.Windows.Forms.Button()
        Me.Slot10Button = New System.Windows.Forms.Button()
        Me.Slot09Button = New System.Windows.Forms.Button()
        Me.Slot08Button = New System.Windows.Forms.Button()
        Me.Slot07Button = New System.Windows.Forms.Button()
        Me.Slot06Button = New System.Windows.Forms.Button()
        Me.Slot17Button = New System.Windows.Forms.Button()
        Me.Slot16Button = New System.Windows.Forms.Button()
        Me.Slot15Button = New System.Windows.Forms.Button()
        Me.Slot14Button = New System.Windows.Forms.Button()
        Me.Slot13Button = New System.Windows.Forms.Button()
        Me.Slot12Button = New System.Windows.Forms.Button()
        Me.Slot23Button = New System.Windows.Forms.Button()
        Me.Slot22Button = New System.Windows.Forms.Button()
        Me.Slot21Button = New System.Windows.Forms.Button()
        Me.Slot20Button = New System.Windows.Forms.Button()
        Me.Slot19Button = New System.Windows.Forms.Button()
        Me.Slot18Button = New System.Windows.Forms.Button()
        Me.Slot29Button = New System.Windows.Forms.Button()
        Me.Slot28Button = New System.Windows.Forms.Button()
        Me.Slot27Button = New System.Windows.Forms.Button()
        Me.Slot26Button = New System.Windows.Forms.Button()
        Me.Slot25Button = New System.Windows.Forms.Button()
        Me.Slot24Button = New System.Windows.Forms.Button()
        Me.Slot35Button = New System.Windows.Forms.Button()
        Me.Slot34Button = New System.Windows.Forms.Button()
        Me.Slot33Button = New System.Windows.Forms.Button()
        Me.Slot32Button = New System.Windows.Forms.Button()
        Me.Slot31Button = New System.Windows.Forms.Button()
        Me.Slot30Button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.Color.AliceBlue
        Me.CloseButton.CausesValidation = False
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CloseButton.ForeColor = System.Drawing.Color.Black
        Me.CloseButton.Location = New System.Drawing.Point(12, 688)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(990, 72)
        Me.CloseButton.TabIndex = 37
        Me.CloseButton.Text = "B&ACK"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'Slot00Button
        '
        Me.Slot00Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Slot00Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Slot00Button.CausesValidation = False
        Me.Slot00Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Slot00Button.ForeColor = System.Drawing.Color.Black
        Me.Slot00Button.Location = New System.Drawing.Point(12, 55)
        Me.Slot00Button.Name = "Slot00Button"
        Me.Slot00Button.Size = New System.Drawing.Size(160, 100)
        Me.Slot00Button.TabIndex = 0
        Me.Slot00Button.Text = "~"
        Me.Slot00Button.UseMnemonic = False
        Me.Slot00Button.UseVisualStyleBackColor = False
        Me.Slot00Button.Visible = False
        '
        'Slot01Button
        '
        Me.Slot01Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Slot01Button.CausesValidation = False
        Me.Slot01Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Slot01Button.ForeColor = System.Drawing.Color.Black
        Me.Slot01Button.Location = New System.Drawing.Point(178, 55)
        Me.Slot01Button.Name = "Slot01Button"
        Me.Slot01Button.Size = New System.Drawing.Size(160, 100)
        Me.Slot01Button.TabIndex = 1
        Me.Slot01Button.Text = "~"
        Me.Slot01Button.UseMnemonic = False
        Me.Slot01Button.UseVisualStyleBackColor = False
        Me.Slot01Button.Visible = False
        '
        'HeaderLabel
        '
        Me.HeaderLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HeaderLabel.BackColor = System.Drawing.Color.Transparent
        Me.HeaderLabel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.HeaderLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HeaderLabel.ForeColor = System.Drawing.Color.SteelBlue
        Me.HeaderLabel.Location = New System.Drawing.Point(0, 9)
        Me.HeaderLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.HeaderLabel.Name = "HeaderLabel"
        Me.HeaderLabel.Size = New System.Drawing.Size(990, 38)
        Me.HeaderLabel.TabIndex = 251
        Me.HeaderLabel.Text = "~"
        Me.HeaderLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Slot02Button
        '
        Me.Slot02Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Slot02Button.CausesValidation = False
        Me.Slot02Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Slot02Button.ForeColor = System.Drawing.Color.Black
        Me.Slot02Button.Location = New System.Drawing.Point(344, 55)
        Me.Slot02Button.Name = "Slot02Button"
        Me.Slot02Button.Size = New System.Drawing.Size(160, 100)
        Me.Slot02Button.TabIndex = 2
        Me.Slot02Button.Text = "~"
        Me.Slot02Button.UseMnemonic = False
        Me.Slot02Button.UseVisualStyleBackColor = False
        Me.Slot02Button.Visible = False
        '
        'Slot03Button
        '
        Me.Slot03Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Slot03Button.CausesValidation = False
        Me.Slot03Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Slot03Button.ForeColor = System.Drawing.Color.Black
        Me.Slot03Button.Location = New System.Drawing.Point(510, 55)
        Me.Slot03Button.Name = "Slot03Button"
        Me.Slot03Button.Size = New System.Drawing.Size(160, 100)
        Me.Slot03Button.TabIndex = 3
        Me.Slot03Button.Text = "~"
        Me.Slot03Button.UseMnemonic = False
        Me.Slot03Button.UseVisualStyleBackColor = False
        Me.Slot03Button.Visible = False
        '
        'Slot04Button
        '
        Me.Slot04Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Slot04Button.CausesValidation = False
        Me.Slot04Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Slot04Button.ForeColor = System.Drawing.Color.Black
        Me.Slot04Button.Location = New System.Drawing.Point(676, 55)
        Me.Slot04Button.Name = "Slot04Button"
        Me.Slot04Button.Size = New System.Drawing.Size(160, 100)
        Me.Slot04Button.TabIndex = 4
        Me.Slot04Button.Text = "~"
        Me.Slot04Button.UseMnemonic = False
        Me.Slot04Button.UseVisualStyleBackColor = False
        Me.Slot04Button.Visible = False
        '
        'Slot05Button
        '
        Me.Slot05Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Slot05Button.CausesValidation = False
        Me.Slot05Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Slot05Button.ForeColor = System.Drawing.Color.Black
        Me.Slot05Button.Location = New System.Drawing.Point(842, 55)
        Me.Slot05Button.Name = "Slot05Button"
        Me.Slot05Button.Size = New System.Drawing.Size(160, 100)
        Me.Slot05Button.TabIndex = 5
        Me.Slot05Button.Text = "~"
        Me.Slot05Button.UseMnemonic = False
        Me.Slot05Button.UseVisualStyleBackColor = False
        Me.Slot05Button.Visible = False
        '
        'Slot11Button
        '
        Me.Slot11Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Slot11Button.CausesValidation = False
        Me.Slot11Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Slot11Button.ForeColor = System.Drawing.Color.Black
        Me.Slot11Button.Location = New System.Drawing.Point(842, 161)
        Me.Slot11Button.Name = "Slot11Button"
        Me.Slot11Button.Size = New System.Drawing.Size(160, 100)
        Me.Slot11Button.TabIndex = 11
        Me.Slot11Button.Text = "~"
        Me.Slot11Button.UseMnemonic = False
        Me.Slot11Button.UseVisualStyleBackColor = False
        Me.Slot11Button.Visible = False
        '
        'Slot10Button
        '
        Me.Slot10Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Slot10Button.CausesValidation = False
        Me.Slot10Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Slot10Button.ForeColor = System.Drawing.Color.Black
        Me.Slot10Button.Location = New System.Drawing.Point(676, 161)
        Me.Slot10Button.Name = "Slot10Button"
        Me.Slot10Button.Size = New System.Drawing.Size(160, 100)
        Me.Slot10Button.TabIndex = 10
        Me.Slot10Button.Text = "~"
        Me.Slot10Button.UseMnemonic = False
        Me.Slot10Button.UseVisualStyleBackColor = False
        Me.Slot10Button.Visible = False
        '
        'Slot09Button
        '
        Me.Slot09Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Slot09Button.CausesValidation = False
        Me.Slot09Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Slot09Button.ForeColor = System.Drawing.Color.Black
        Me.Slot09Button.Location = New System.Drawing.Point(510, 161)
        Me.Slot09Button.Name = "Slot09Button"
        Me.Slot09Button.Size = New System.Drawing.Size(160, 100)
        Me.Slot09Button.TabIndex = 9
        Me.Slot09Button.Text = "~"
        Me.Slot09Button.UseMnemonic = False
        Me.Slot09Button.UseVisualStyleBackColor = False
        Me.Slot09Button.Visible = False
        '
        'Slot08Button
        '
        Me.Slot08Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Slot08Button.CausesValidation = False
        Me.Slot08Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Slot08Button.ForeColor = System.Drawing.Color.Black
        Me.Slot08Button.Location = New System.Drawing.Point(344, 161)
        Me.Slot08Button.Name = "Slot08Button"
        Me.Slot08Button.Size = New System.Drawing.Size(160, 100)
        Me.Slot08Button.TabIndex = 8
        Me.Slot08Button.Text = "~"
        Me.Slot08Button.UseMnemonic = False
        Me.Slot08Button.UseVisualStyleBackColor = False
        Me.Slot08Button.Visible = False
        '
        'Slot07Button
        '
        Me.Slot07Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Slot07Button.CausesValidation = False
        Me.Slot07Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Slot07Button.ForeColor = System.Drawing.Color.Black
        Me.Slot07Button.Location = New System.Drawing.Point(178, 161)
        Me.Slot07Button.Name = "Slot07Button"
        Me.Slot07Button.Size = New System.Drawing.Size(160, 100)
        Me.Slot07Button.TabIndex = 7
        Me.Slot07Button.Text = "~"
        Me.Slot07Button.UseMnemonic = False
        Me.Slot07Button.UseVisualStyleBackColor = False
        Me.Slot07Button.Visible = False
        '
        'Slot06Button
        '
        Me.Slot06Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Slot06Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Slot06Button.CausesValidation = False
        Me.Slot06Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Slot06Button.ForeColor = System.Drawing.Color.Black
        Me.Slot06Button.Location = New System.Drawing.Point(12, 161)
        Me.Slot06Button.Name = "Slot06Button"
        Me.Slot06Button.Size = New System.Drawing.Size(160, 100)
        Me.Slot06Button.TabIndex = 6
        Me.Slot06Button.Text = "~"
        Me.Slot06Button.UseMnemonic = False
        Me.Slot06Button.UseVisualStyleBackColor = False
        Me.Slot06Button.Visible = False
        '
        'Slot17Button
        '
        Me.Slot17Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Slot17Button.CausesValidation = False
        Me.Slot17Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Slot17Button.ForeColor = System.Drawing.Color.Black
        Me.Slot17Button.Location = New System.Drawing.Point(842, 267)
        Me.Slot17Button.Name = "Slot17Button"
        Me.Slot17Button.Size = New System.Drawing.Size(160, 100)
        Me.Slot17Button.TabIndex = 17
        Me.Slot17Button.Text = "~"
        Me.Slot17Button.UseMnemonic = False
        Me.Slot17Button.UseVisualStyleBackColor = False
        Me.Slot17Button.Visible = False
        '
        'Slot16Button
        '
        Me.Slot16Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Slot16Button.CausesValidation = False
        Me.Slot16Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Slot16Button.ForeColor = System.Drawing.Color.Black
        Me.Slot16Button.Location = New System.Drawing.Point(676, 267)
        Me.Slot16Button.Name = "Slot16Button"
        Me.Slot16Button.Size = New System.Drawing.Size(160, 100)
        Me.Slot16Button.TabIndex = 16
        Me.Slot16Button.Text = "~"
        Me.Slot16Button.UseMnemonic = False
        Me.Slot16Button.UseVisualStyleBackColor = False
        Me.Slot16Button.Visible = False
        '
        'Slot15Button
        '
        Me.Slot15Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Slot15Button.CausesValidation = False
        Me.Slot15Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Slot15Button.ForeColor = System.Drawing.Color.Black
        Me.Slot15Button.Location = New System.Drawing.Point(510, 267)
        Me.Slot15Button.Name = "Slot15Button"
        Me.Slot15Button.Size = New System.Drawing.Size(160, 100)
        Me.Slot15Button.TabIndex = 15
        Me.Slot15Button.Text = "~"
        Me.Slot15Button.UseMnemonic = False
        Me.Slot15Button.UseVisualStyleBackColor = False
        Me.Slot15Button.Visible = False
        '
        'Slot14Button
        '
        Me.Slot14Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Slot14Button.CausesValidation = False
        Me.Slot14Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Slot14Button.ForeColor = System.Drawing.Color.Black
        Me.Slot14Button.Location = New System.Drawing.Point(344, 267)
        Me.Slot14Button.Name = "Slot14Button"
        Me.Slot14Button.Size = New System.Drawing.Size(160, 100)
        Me.Slot14Button.TabIndex = 14
        Me.Slot14Button.Text = "~"
        Me.Slot14Button.UseMnemonic = False
        Me.Slot14Button.UseVisualStyleBackColor = False
        Me.Slot14Button.Visible = False
        '
        'Slot13Button
        '
        Me.Slot13Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Slot13Button.CausesValidation = False
        Me.Slot13Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Slot13Button.ForeColor = System.Drawing.Color.Black
        Me.Slot13Button.Location = New System.Drawing.Point(178, 267)
        Me.Slot13Button.Name = "Slot13Button"
        Me.Slot13Button.Size = New System.Drawing.Size(160, 100)
        Me.Slot13Button.TabIndex = 13
        Me.Slot13Button.Text = "~"
        Me.Slot13Button.UseMnemonic = False
        Me.Slot13Button.UseVisualStyleBackColor = False
        Me.Slot13Button.Visible = False
        '
        'Slot12Button
        '
        Me.Slot12Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Slot12Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Slot12Button.CausesValidation = False
        Me.Slot12Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Slot12Button.ForeColor = System.Drawing.Color.Black
        Me.Slot12Button.Location = New System.Drawing.Point(12, 267)
        Me.Slot12Button.Name = "Slot12Button"
        Me.Slot12Button.Size = New System.Drawing.Size(160, 100)
        Me.Slot12Button.TabIndex = 12
        Me.Slot12Button.Text = "~"
        Me.Slot12Button.UseMnemonic = False
        Me.Slot12Button.UseVisualStyleBackColor = False
        Me.Slot12Button.Visible = False
        '
        'Slot23Button
        '
        Me.Slot23Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Slot23Button.CausesValidation = False
        Me.Slot23Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Slot23Button.ForeColor = System.Drawing.Color.Black
        Me.Slot23Button.Location = New System.Drawing.Point(842, 373)
        Me.Slot23Button.Name = "Slot23Button"
        Me.Slot23Button.Size = New System.Drawing.Size(160, 100)
        Me.Slot23Button.TabIndex = 23
        Me.Slot23Button.Text = "~"
        Me.Slot23Button.UseMnemonic = False
        Me.Slot23Button.UseVisualStyleBackColor = False
        Me.Slot23Button.Visible = False
        '
        'Slot22Button
        '
        Me.Slot22Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Slot22Button.CausesValidation = False
        Me.Slot22Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Slot22Button.ForeColor = System.Drawing.Color.Black
        Me.Slot22Button.Location = New System.Drawing.Point(676, 373)
        Me.Slot22Button.Name = "Slot22Button"
        Me.Slot22Button.Size = New System.Drawing.Size(160, 100)
        Me.Slot22Button.TabIndex = 22
        Me.Slot22Button.Text = "~"
        Me.Slot22Button.UseMnemonic = False
        Me.Slot22Button.UseVisualStyleBackColor = False
        Me.Slot22Button.Visible = False
        '
        'Slot21Button
        '
        Me.Slot21Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Slot21Button.CausesValidation = False
        Me.Slot21Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Slot21Button.ForeColor = System.Drawing.Color.Black
        Me.Slot21Button.Location = New System.Drawing.Point(510, 373)
        Me.Slot21Button.Name = "Slot21Button"
        Me.Slot21Button.Size = New System.Drawing.Size(160, 100)
        Me.Slot21Button.TabIndex = 21
        Me.Slot21Button.Text = "~"
        Me.Slot21Button.UseMnemonic = False
        Me.Slot21Button.UseVisualStyleBackColor = False
        Me.Slot21Button.Visible = False
        '
        'Slot20Button
        '
        Me.Slot20Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Slot20Button.CausesValidation = False
        Me.Slot20Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Slot20Button.ForeColor = System.Drawing.Color.Black
        Me.Slot20Button.Location = New System.Drawing.Point(344, 373)
        Me.Slot20Button.Name = "Slot20Button"
        Me.Slot20Button.Size = New System.Drawing.Size(160, 100)
        Me.Slot20Button.TabIndex = 20
        Me.Slot20Button.Text = "~"
        Me.Slot20Button.UseMnemonic = False
        Me.Slot20Button.UseVisualStyleBackColor = False
        Me.Slot20Button.Visible = False
        '
        'Slot19Button
        '
        Me.Slot19Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Slot19Button.CausesValidation = False
        Me.Slot19Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Slot19Button.ForeColor = System.Drawing.Color.Black
        Me.Slot19Button.Location = New System.Drawing.Point(178, 373)
        Me.Slot19Button.Name = "Slot19Button"
        Me.Slot19Button.Size = New System.Drawing.Size(160, 100)
        Me.Slot19Button.TabIndex = 19
        Me.Slot19Button.Text = "~"
        Me.Slot19Button.UseMnemonic = False
        Me.Slot19Button.UseVisualStyleBackColor = False
        Me.Slot19Button.Visible = False
        '
        'Slot18Button
        '
        Me.Slot18Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Slot18Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Slot18Button.CausesValidation = False
        Me.Slot18Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Slot18Button.ForeColor = System.Drawing.Color.Black
        Me.Slot18Button.Location = New System.Drawing.Point(12, 373)
        Me.Slot18Button.Name = "Slot18Button"
        Me.Slot18Button.Size = New System.Drawing.Size(160, 100)
        Me.Slot18Button.TabIndex = 18
        Me.Slot18Button.Text = "~"
        Me.Slot18Button.UseMnemonic = False
        Me.Slot18Button.UseVisualStyleBackColor = False
        Me.Slot18Button.Visible = False
        '
        'Slot29Button
        '
        Me.Slot29Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Slot29Button.CausesValidation = False
        Me.Slot29Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Slot29Button.ForeColor = System.Drawing.Color.Black
        Me.Slot29Button.Location = New System.Drawing.Point(842, 479)
        Me.Slot29Button.Name = "Slot29Button"
        Me.Slot29Button.Size = New System.Drawing.Size(160, 100)
        Me.Slot29Button.TabIndex = 29
        Me.Slot29Button.Text = "~"
        Me.Slot29Button.UseMnemonic = False
        Me.Slot29Button.UseVisualStyleBackColor = False
        Me.Slot29Button.Visible = False
        '
        'Slot28Button
        '
        Me.Slot28Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Slot28Button.CausesValidation = False
        Me.Slot28Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Slot28Button.ForeColor = System.Drawing.Color.Black
        Me.Slot28Button.Location = New System.Drawing.Point(676, 479)
        Me.Slot28Button.Name = "Slot28Button"
        Me.Slot28Button.Size = New System.Drawing.Size(160, 100)
        Me.Slot28Button.TabIndex = 28
        Me.Slot28Button.Text = "~"
        Me.Slot28Button.UseMnemonic = False
        Me.Slot28Button.UseVisualStyleBackColor = False
        Me.Slot28Button.Visible = False
        '
        'Slot27Button
        '
        Me.Slot27Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Slot27Button.CausesValidation = False
        Me.Slot27Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Slot27Button.ForeColor = System.Drawing.Color.Black
        Me.Slot27Button.Location = New System.Drawing.Point(510, 479)
        Me.Slot27Button.Name = "Slot27Button"
        Me.Slot27Button.Size = New System.Drawing.Size(160, 100)
        Me.Slot27Button.TabIndex = 27
        Me.Slot27Button.Text = "~"
        Me.Slot27Button.UseMnemonic = False
        Me.Slot27Button.UseVisualStyleBackColor = False
        Me.Slot27Button.Visible = False
        '
        'Slot26Button
        '
        Me.Slot26Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Slot26Button.CausesValidation = False
        Me.Slot26Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Slot26Button.ForeColor = System.Drawing.Color.Black
        Me.Slot26Button.Location = New System.Drawing.Point(344, 479)
        Me.Slot26Button.Name = "Slot26Button"
        Me.Slot26Button.Size = New System.Drawing.Size(160, 100)
        Me.Slot26Button.TabIndex = 26
        Me.Slot26Button.Text = "~"
        Me.Slot26Button.UseMnemonic = False
        Me.Slot26Button.UseVisualStyleBackColor = False
        Me.Slot26Button.Visible = False
        '
        'Slot25Button
        '
        Me.Slot25Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Slot25Button.CausesValidation = False
        Me.Slot25Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Slot25Button.ForeColor = System.Drawing.Color.Black
        Me.Slot25Button.Location = New System.Drawing.Point(178, 479)
        Me.Slot25Button.Name = "Slot25Button"
        Me.Slot25Button.Size = New System.Drawing.Size(160, 100)
        Me.Slot25Button.TabIndex = 25
        Me.Slot25Button.Text = "~"
        Me.Slot25Button.UseMnemonic = False
        Me.Slot25Button.UseVisualStyleBackColor = False
        Me.Slot25Button.Visible = False
        '
        'Slot24Button
        '
        Me.Slot24Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Slot24Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Slot24Button.CausesValidation = False
        Me.Slot24Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Slot24Button.ForeColor = System.Drawing.Color.Black
        Me.Slot24Button.Location = New System.Drawing.Point(12, 479)
        Me.Slot24Button.Name = "Slot24Button"
        Me.Slot24Button.Size = New System.Drawing.Size(160, 100)
        Me.Slot24Button.TabIndex = 24
        Me.Slot24Button.Text = "~"
        Me.Slot24Button.UseMnemonic = False
        Me.Slot24Button.UseVisualStyleBackColor = False
        Me.Slot24Button.Visible = False
        '
        'Slot35Button
        '
        Me.Slot35Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Slot35Button.CausesValidation = False
        Me.Slot35Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Slot35Button.ForeColor = System.Drawing.Color.Black
        Me.Slot35Button.Location = New System.Drawing.Point(842, 585)
        Me.Slot35Button.Name = "Slot35Button"
        Me.Slot35Button.Size = New System.Drawing.Size(160, 100)
        Me.Slot35Button.TabIndex = 35
        Me.Slot35Button.Text = "~"
        Me.Slot35Button.UseMnemonic = False
        Me.Slot35Button.UseVisualStyleBackColor = False
        Me.Slot35Button.Visible = False
        '
        'Slot34Button
        '
        Me.Slot34Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Slot34Button.CausesValidation = False
        Me.Slot34Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Slot34Button.ForeColor = System.Drawing.Color.Black
        Me.Slot34Button.Location = New System.Drawing.Point(676, 585)
        Me.Slot34Button.Name = "Slot34Button"
        Me.Slot34Button.Size = New System.Drawing.Size(160, 100)
        Me.Slot34Button.TabIndex = 34
        Me.Slot34Button.Text = "~"
        Me.Slot34Button.UseMnemonic = False
        Me.Slot34Button.UseVisualStyleBackColor = False
        Me.Slot34Button.Visible = False
        '
        'Slot33Button
        '
        Me.Slot33Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Slot33Button.CausesValidation = False
        Me.Slot33Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Slot33Button.ForeColor = System.Drawing.Color.Black
        Me.Slot33Button.Location = New System.Drawing.Point(510, 585)
        Me.Slot33Button.Name = "Slot33Button"
        Me.Slot33Button.Size = New System.Drawing.Size(160, 100)
        Me.Slot33Button.TabIndex = 33
        Me.Slot33Button.Text = "~"
        Me.Slot33Button.UseMnemonic = False
        Me.Slot33Button.UseVisualStyleBackColor = False
        Me.Slot33Button.Visible = False
        '
        'Slot32Button
        '
        Me.Slot32Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Slot32Button.CausesValidation = False
        Me.Slot32Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Slot32Button.ForeColor = System.Drawing.Color.Black
        Me.Slot32Button.Location = New System.Drawing.Point(344, 585)
        Me.Slot32Button.Name = "Slot32Button"
        Me.Slot32Button.Size = New System.Drawing.Size(160, 100)
        Me.Slot32Button.TabIndex = 32
        Me.Slot32Button.Text = "~"
        Me.Slot32Button.UseMnemonic = False
        Me.Slot32Button.UseVisualStyleBackColor = False
        Me.Slot32Button.Visible = False
        '
        'Slot31Button
        '
        Me.Slot31Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Slot31Button.CausesValidation = False
        Me.Slot31Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Slot31Button.ForeColor = System.Drawing.Color.Black
        Me.Slot31Button.Location = New System.Drawing.Point(178, 585)
        Me.Slot31Button.Name = "Slot31Button"
        Me.Slot31Button.Size = New System.Drawing.Size(160, 100)
        Me.Slot31Button.TabIndex = 31
        Me.Slot31Button.Text = "~"
        Me.Slot31Button.UseMnemonic = False
        Me.Slot31Button.UseVisualStyleBackColor = False
        Me.Slot31Button.Visible = False
        '
        'Slot30Button
        '
        Me.Slot30Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Slot30Button.BackColor = System.Drawing.Color.Gainsboro
        Me.Slot30Button.CausesValidation = False
        Me.Slot30Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Slot30Button.ForeColor = System.Drawing.Color.Black
        Me.Slot30Button.Location = New System.Drawing.Point(12, 585)
        Me.Slot30Button.Name = "Slot30Button"
        Me.Slot30Button.Size = New System.Drawing.Size(160, 100)
        Me.Slot30Button.TabIndex = 30
        Me.Slot30Button.Text = "~"
        Me.Slot30Button.UseMnemonic = False
        Me.Slot30Button.UseVisualStyleBackColor = False
        Me.Slot30Button.Visible = False
        '
        'MenuForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(1015, 764)
        Me.ControlBox = False
        Me.Controls.Add(Me.Slot35Button)
        Me.Controls.Add(Me.Slot34Button)
        Me.Controls.Add(Me.Slot33Button)
        Me.Controls.Add(Me.Slot32Button)
        Me.Controls.Add(Me.Slot31Button)
        Me.Controls.Add(Me.Slot30Button)
        Me.Controls.Add(Me.Slot29Button)
        Me.Controls.Add(Me.Slot28Button)
        Me.Controls.Add(Me.Slot27Button)
        Me.Controls.Add(Me.Slot26Button)
        Me.Controls.Add(Me.Slot25Button)
        Me.Controls.Add(Me.Slot24Button)
        Me.Controls.Add(Me.Slot23Button)
        Me.Controls.Add(Me.Slot22Button)
        Me.Controls.Add(Me.Slot21Button)
        Me.Controls.Add(Me.Slot20Button)
        Me.Controls.Add(Me.Slot19Button)
        Me.Controls.Add(Me.Slot18Button)
        Me.Controls.Add(Me.Slot17Button)
        Me.Controls.Add(Me.Slot16Button)
        Me.Controls.Add(Me.Slot15Button)
        Me.Controls.Add(Me.Slot14Button)
        Me.Controls.Add(Me.Slot13Button)
        Me.Controls.Add(Me.Slot12Button)
        Me.Controls.Add(Me.Slot11Button)
        Me.Controls.Add(Me.Slot10Button)
        Me.Controls.Add(Me.Slot09Button)
        Me.Controls.Add(Me.Slot08Button)
        Me.Controls.Add(Me.Slot07Button)
        Me.Controls.Add(Me.Slot06Button)
        Me.Controls.Add(Me.Slot05Button)
        Me.Controls.Add(Me.Slot04Button)
        Me.Controls.Add(Me.Slot03Button)
        Me.Controls.Add(Me.Slot02Button)
        Me.Controls.Add(Me.HeaderLabel)
        Me.Controls.Add(Me.Slot01Button)
        Me.Controls.Add(Me.Slot00Button)
        Me.Controls.Add(Me.CloseButton)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MenuForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CloseButton As Button
    Friend WithEvents Slot00Button As Button
    Friend WithEvents Slot01Button As Button
    Friend WithEvents HeaderLabel As Label
    Friend WithEvents Slot02Button As Button
    Friend WithEvents Slot03Button As Button
    Friend WithEvents Slot04Button As Button
    Friend WithEvents Slot05Button As Button
    Friend WithEvents Slot11Button As Button
    Friend WithEvents Slot10Button As Button
    Friend WithEvents Slot09Button As Button
    Friend WithEvents Slot08Button As Button
    Friend WithEvents Slot07Button As Button
    Friend WithEvents Slot06Button As Button
    Friend WithEvents Slot17Button As Button
    Friend WithEvents Slot16Button As Button
    Friend WithEvents Slot15Button As Button
    Friend WithEvents Slot14Button As Button
    Friend WithEvents Slot13Button As Button
    Friend WithEvents Slot12Button As Button
    Friend WithEvents Slot23Button As Button
    Friend WithEvents Slot22Button As Button
    Friend WithEvents Slot21Button As Button
    Friend WithEvents Slot20Button As Button
    Friend WithEvents Slot19Button As Button
    Friend WithEvents Slot18Button As Button
    Friend WithEvents Slot29Button As Button
    Friend WithEvents Slot28Button As Button
    Friend WithEvents Slot27Button As Button
    Friend WithEvents Slot26Button As Button
    Friend WithEvents Slot25Button As Button
    Friend WithEvents Slot24Button As Button
    Friend WithEvents Slot35Button As Button
    Friend WithEvents Slot34Button As Button
    Friend WithEvents Slot33Button As Button
    Friend WithEvents Slot32Button As Button
    Friend WithEvents Slot31Button As Button
    Friend WithEvents Slot30Button As Button
End Class
