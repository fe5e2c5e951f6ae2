<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FRMPOS168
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
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnTable1 = New System.Windows.Forms.Button()
        Me.btnTable2 = New System.Windows.Forms.Button()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.btnTable3 = New System.Windows.Forms.Button()
        Me.btnTable4 = New System.Windows.Forms.Button()
        Me.btnTable5 = New System.Windows.Forms.Button()
        Me.btnTable6 = New System.Windows.Forms.Button()
        Me.btnTable12 = New System.Windows.Forms.Button()
        Me.btnTable11 = New System.Windows.Forms.Button()
        Me.btnTable10 = New System.Windows.Forms.Button()
        Me.btnTable9 = New System.Windows.Forms.Button()
        Me.btnTable8 = New System.Windows.Forms.Button()
        Me.btnTable7 = New System.Windows.Forms.Button()
        Me.btnTable18 = New System.Windows.Forms.Button()
        Me.btnTable17 = New System.Windows.Forms.Button()
        Me.btnTable16 = New System.Windows.Forms.Button()
        Me.btnTable15 = New System.Windows.Forms.Button()
        Me.btnTable14 = New System.Windows.Forms.Button()
        Me.btnTable13 = New System.Windows.Forms.Button()
        Me.btnTable24 = New System.Windows.Forms.Button()
        Me.btnTable23 = New System.Windows.Forms.Button()
        Me.btnTable22 = New System.Windows.Forms.Button()
        Me.btnTable21 = New System.Windows.Forms.Button()
        Me.btnTable20 = New System.Windows.Forms.Button()
        Me.btnTable19 = New System.Windows.Forms.Button()
        Me.btnTable30 = New System.Windows.Forms.Button()
        Me.btnTable29 = New System.Windows.Forms.Button()
        Me.btnTable28 = New System.Windows.Forms.Button()
        Me.btnTable27 = New System.Windows.Forms.Button()
        Me.btnTable26 = New System.Windows.Forms.Button()
        Me.btnTable25 = New System.Windows.Forms.Button()
        Me.btnDebSalesOrderNew = New System.Windows.Forms.Button()
        Me.PrintDialog = New System.Windows.Forms.PrintDialog()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.AliceBlue
        Me.btnCancel.CausesValidation = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.Black
        Me.btnCancel.Location = New System.Drawing.Point(12, 688)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(990, 72)
        Me.btnCancel.TabIndex = 37
        Me.btnCancel.Text = "Cancel" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(ESC)"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnTable1
        '
        Me.btnTable1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnTable1.BackColor = System.Drawing.Color.Crimson
        Me.btnTable1.CausesValidation = False
        Me.btnTable1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable1.ForeColor = System.Drawing.Color.Black
        Me.btnTable1.Location = New System.Drawing.Point(12, 55)
        Me.btnTable1.Name = "btnTable1"
        Me.btnTable1.Size = New System.Drawing.Size(160, 100)
        Me.btnTable1.TabIndex = 0
        Me.btnTable1.Text = "1"
        Me.btnTable1.UseMnemonic = False
        Me.btnTable1.UseVisualStyleBackColor = False
        Me.btnTable1.Visible = False
        '
        'btnTable2
        '
        Me.btnTable2.BackColor = System.Drawing.Color.Crimson
        Me.btnTable2.CausesValidation = False
        Me.btnTable2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable2.ForeColor = System.Drawing.Color.Black
        Me.btnTable2.Location = New System.Drawing.Point(178, 55)
        Me.btnTable2.Name = "btnTable2"
        Me.btnTable2.Size = New System.Drawing.Size(160, 100)
        Me.btnTable2.TabIndex = 1
        Me.btnTable2.Text = "2"
        Me.btnTable2.UseMnemonic = False
        Me.btnTable2.UseVisualStyleBackColor = False
        Me.btnTable2.Visible = False
        '
        'lblHeader
        '
        Me.lblHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblHeader.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblHeader.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.ForeColor = System.Drawing.Color.SteelBlue
        Me.lblHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblHeader.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(990, 38)
        Me.lblHeader.TabIndex = 251
        Me.lblHeader.Text = "Available Tables"
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnTable3
        '
        Me.btnTable3.BackColor = System.Drawing.Color.Crimson
        Me.btnTable3.CausesValidation = False
        Me.btnTable3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable3.ForeColor = System.Drawing.Color.Black
        Me.btnTable3.Location = New System.Drawing.Point(344, 55)
        Me.btnTable3.Name = "btnTable3"
        Me.btnTable3.Size = New System.Drawing.Size(160, 100)
        Me.btnTable3.TabIndex = 2
        Me.btnTable3.Text = "3"
        Me.btnTable3.UseMnemonic = False
        Me.btnTable3.UseVisualStyleBackColor = False
        Me.btnTable3.Visible = False
        '
        'btnTable4
        '
        Me.btnTable4.BackColor = System.Drawing.Color.Crimson
        Me.btnTable4.CausesValidation = False
        Me.btnTable4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable4.ForeColor = System.Drawing.Color.Black
        Me.btnTable4.Location = New System.Drawing.Point(510, 55)
        Me.btnTable4.Name = "btnTable4"
        Me.btnTable4.Size = New System.Drawing.Size(160, 100)
        Me.btnTable4.TabIndex = 3
        Me.btnTable4.Text = "4"
        Me.btnTable4.UseMnemonic = False
        Me.btnTable4.UseVisualStyleBackColor = False
        Me.btnTable4.Visible = False
        '
        'btnTable5
        '
        Me.btnTable5.BackColor = System.Drawing.Color.Crimson
        Me.btnTable5.CausesValidation = False
        Me.btnTable5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable5.ForeColor = System.Drawing.Color.Black
        Me.btnTable5.Location = New System.Drawing.Point(676, 55)
        Me.btnTable5.Name = "btnTable5"
        Me.btnTable5.Size = New System.Drawing.Size(160, 100)
        Me.btnTable5.TabIndex = 4
        Me.btnTable5.Text = "5"
        Me.btnTable5.UseMnemonic = False
        Me.btnTable5.UseVisualStyleBackColor = False
        Me.btnTable5.Visible = False
        '
        'btnTable6
        '
        Me.btnTable6.BackColor = System.Drawing.Color.Crimson
        Me.btnTable6.CausesValidation = False
        Me.btnTable6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable6.ForeColor = System.Drawing.Color.Black
        Me.btnTable6.Location = New System.Drawing.Point(842, 55)
        Me.btnTable6.Name = "btnTable6"
        Me.btnTable6.Size = New System.Drawing.Size(160, 100)
        Me.btnTable6.TabIndex = 5
        Me.btnTable6.Text = "6"
        Me.btnTable6.UseMnemonic = False
        Me.btnTable6.UseVisualStyleBackColor = False
        Me.btnTable6.Visible = False
        '
        'btnTable12
        '
        Me.btnTable12.BackColor = System.Drawing.Color.Crimson
        Me.btnTable12.CausesValidation = False
        Me.btnTable12.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable12.ForeColor = System.Drawing.Color.Black
        Me.btnTable12.Location = New System.Drawing.Point(842, 161)
        Me.btnTable12.Name = "btnTable12"
        Me.btnTable12.Size = New System.Drawing.Size(160, 100)
        Me.btnTable12.TabIndex = 11
        Me.btnTable12.Text = "12"
        Me.btnTable12.UseMnemonic = False
        Me.btnTable12.UseVisualStyleBackColor = False
        Me.btnTable12.Visible = False
        '
        'btnTable11
        '
        Me.btnTable11.BackColor = System.Drawing.Color.Crimson
        Me.btnTable11.CausesValidation = False
        Me.btnTable11.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable11.ForeColor = System.Drawing.Color.Black
        Me.btnTable11.Location = New System.Drawing.Point(676, 161)
        Me.btnTable11.Name = "btnTable11"
        Me.btnTable11.Size = New System.Drawing.Size(160, 100)
        Me.btnTable11.TabIndex = 10
        Me.btnTable11.Text = "11"
        Me.btnTable11.UseMnemonic = False
        Me.btnTable11.UseVisualStyleBackColor = False
        Me.btnTable11.Visible = False
        '
        'btnTable10
        '
        Me.btnTable10.BackColor = System.Drawing.Color.Crimson
        Me.btnTable10.CausesValidation = False
        Me.btnTable10.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable10.ForeColor = System.Drawing.Color.Black
        Me.btnTable10.Location = New System.Drawing.Point(510, 161)
        Me.btnTable10.Name = "btnTable10"
        Me.btnTable10.Size = New System.Drawing.Size(160, 100)
        Me.btnTable10.TabIndex = 9
        Me.btnTable10.Text = "10"
        Me.btnTable10.UseMnemonic = False
        Me.btnTable10.UseVisualStyleBackColor = False
        Me.btnTable10.Visible = False
        '
        'btnTable9
        '
        Me.btnTable9.BackColor = System.Drawing.Color.Crimson
        Me.btnTable9.CausesValidation = False
        Me.btnTable9.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable9.ForeColor = System.Drawing.Color.Black
        Me.btnTable9.Location = New System.Drawing.Point(344, 161)
        Me.btnTable9.Name = "btnTable9"
        Me.btnTable9.Size = New System.Drawing.Size(160, 100)
        Me.btnTable9.TabIndex = 8
        Me.btnTable9.Text = "9"
        Me.btnTable9.UseMnemonic = False
        Me.btnTable9.UseVisualStyleBackColor = False
        Me.btnTable9.Visible = False
        '
        'btnTable8
        '
        Me.btnTable8.BackColor = System.Drawing.Color.Crimson
        Me.btnTable8.CausesValidation = False
        Me.btnTable8.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable8.ForeColor = System.Drawing.Color.Black
        Me.btnTable8.Location = New System.Drawing.Point(178, 161)
        Me.btnTable8.Name = "btnTable8"
        Me.btnTable8.Size = New System.Drawing.Size(160, 100)
        Me.btnTable8.TabIndex = 7
        Me.btnTable8.Text = "8"
        Me.btnTable8.UseMnemonic = False
        Me.btnTable8.UseVisualStyleBackColor = False
        Me.btnTable8.Visible = False
        '
        'btnTable7
        '
        Me.btnTable7.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnTable7.BackColor = System.Drawing.Color.Crimson
        Me.btnTable7.CausesValidation = False
        Me.btnTable7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable7.ForeColor = System.Drawing.Color.Black
        Me.btnTable7.Location = New System.Drawing.Point(12, 161)
        Me.btnTable7.Name = "btnTable7"
        Me.btnTable7.Size = New System.Drawing.Size(160, 100)
        Me.btnTable7.TabIndex = 6
        Me.btnTable7.Text = "7"
        Me.btnTable7.UseMnemonic = False
        Me.btnTable7.UseVisualStyleBackColor = False
        Me.btnTable7.Visible = False
        '
        'btnTable18
        '
        Me.btnTable18.BackColor = System.Drawing.Color.Crimson
        Me.btnTable18.CausesValidation = False
        Me.btnTable18.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable18.ForeColor = System.Drawing.Color.Black
        Me.btnTable18.Location = New System.Drawing.Point(842, 267)
        Me.btnTable18.Name = "btnTable18"
        Me.btnTable18.Size = New System.Drawing.Size(160, 100)
        Me.btnTable18.TabIndex = 17
        Me.btnTable18.Text = "18"
        Me.btnTable18.UseMnemonic = False
        Me.btnTable18.UseVisualStyleBackColor = False
        Me.btnTable18.Visible = False
        '
        'btnTable17
        '
        Me.btnTable17.BackColor = System.Drawing.Color.Crimson
        Me.btnTable17.CausesValidation = False
        Me.btnTable17.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable17.ForeColor = System.Drawing.Color.Black
        Me.btnTable17.Location = New System.Drawing.Point(676, 267)
        Me.btnTable17.Name = "btnTable17"
        Me.btnTable17.Size = New System.Drawing.Size(160, 100)
        Me.btnTable17.TabIndex = 16
        Me.btnTable17.Text = "17"
        Me.btnTable17.UseMnemonic = False
        Me.btnTable17.UseVisualStyleBackColor = False
        Me.btnTable17.Visible = False
        '
        'btnTable16
        '
        Me.btnTable16.BackColor = System.Drawing.Color.Crimson
        Me.btnTable16.CausesValidation = False
        Me.btnTable16.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable16.ForeColor = System.Drawing.Color.Black
        Me.btnTable16.Location = New System.Drawing.Point(510, 267)
        Me.btnTable16.Name = "btnTable16"
        Me.btnTable16.Size = New System.Drawing.Size(160, 100)
        Me.btnTable16.TabIndex = 15
        Me.btnTable16.Text = "16"
        Me.btnTable16.UseMnemonic = False
        Me.btnTable16.UseVisualStyleBackColor = False
        Me.btnTable16.Visible = False
        '
        'btnTable15
        '
        Me.btnTable15.BackColor = System.Drawing.Color.Crimson
        Me.btnTable15.CausesValidation = False
        Me.btnTable15.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable15.ForeColor = System.Drawing.Color.Black
        Me.btnTable15.Location = New System.Drawing.Point(344, 267)
        Me.btnTable15.Name = "btnTable15"
        Me.btnTable15.Size = New System.Drawing.Size(160, 100)
        Me.btnTable15.TabIndex = 14
        Me.btnTable15.Text = "15"
        Me.btnTable15.UseMnemonic = False
        Me.btnTable15.UseVisualStyleBackColor = False
        Me.btnTable15.Visible = False
        '
        'btnTable14
        '
        Me.btnTable14.BackColor = System.Drawing.Color.Crimson
        Me.btnTable14.CausesValidation = False
        Me.btnTable14.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable14.ForeColor = System.Drawing.Color.Black
        Me.btnTable14.Location = New System.Drawing.Point(178, 267)
        Me.btnTable14.Name = "btnTable14"
        Me.btnTable14.Size = New System.Drawing.Size(160, 100)
        Me.btnTable14.TabIndex = 13
        Me.btnTable14.Text = "14"
        Me.btnTable14.UseMnemonic = False
        Me.btnTable14.UseVisualStyleBackColor = False
        Me.btnTable14.Visible = False
        '
        'btnTable13
        '
        Me.btnTable13.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnTable13.BackColor = System.Drawing.Color.Crimson
        Me.btnTable13.CausesValidation = False
        Me.btnTable13.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable13.ForeColor = System.Drawing.Color.Black
        Me.btnTable13.Location = New System.Drawing.Point(12, 267)
        Me.btnTable13.Name = "btnTable13"
        Me.btnTable13.Size = New System.Drawing.Size(160, 100)
        Me.btnTable13.TabIndex = 12
        Me.btnTable13.Text = "13"
        Me.btnTable13.UseMnemonic = False
        Me.btnTable13.UseVisualStyleBackColor = False
        Me.btnTable13.Visible = False
        '
        'btnTable24
        '
        Me.btnTable24.BackColor = System.Drawing.Color.Crimson
        Me.btnTable24.CausesValidation = False
        Me.btnTable24.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable24.ForeColor = System.Drawing.Color.Black
        Me.btnTable24.Location = New System.Drawing.Point(842, 373)
        Me.btnTable24.Name = "btnTable24"
        Me.btnTable24.Size = New System.Drawing.Size(160, 100)
        Me.btnTable24.TabIndex = 23
        Me.btnTable24.Text = "24"
        Me.btnTable24.UseMnemonic = False
        Me.btnTable24.UseVisualStyleBackColor = False
        Me.btnTable24.Visible = False
        '
        'btnTable23
        '
        Me.btnTable23.BackColor = System.Drawing.Color.Crimson
        Me.btnTable23.CausesValidation = False
        Me.btnTable23.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable23.ForeColor = System.Drawing.Color.Black
        Me.btnTable23.Location = New System.Drawing.Point(676, 373)
        Me.btnTable23.Name = "btnTable23"
        Me.btnTable23.Size = New System.Drawing.Size(160, 100)
        Me.btnTable23.TabIndex = 22
        Me.btnTable23.Text = "23"
        Me.btnTable23.UseMnemonic = False
        Me.btnTable23.UseVisualStyleBackColor = False
        Me.btnTable23.Visible = False
        '
        'btnTable22
        '
        Me.btnTable22.BackColor = System.Drawing.Color.Crimson
        Me.btnTable22.CausesValidation = False
        Me.btnTable22.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable22.ForeColor = System.Drawing.Color.Black
        Me.btnTable22.Location = New System.Drawing.Point(510, 373)
        Me.btnTable22.Name = "btnTable22"
        Me.btnTable22.Size = New System.Drawing.Size(160, 100)
        Me.btnTable22.TabIndex = 21
        Me.btnTable22.Text = "22"
        Me.btnTable22.UseMnemonic = False
        Me.btnTable22.UseVisualStyleBackColor = False
        Me.btnTable22.Visible = False
        '
        'btnTable21
        '
        Me.btnTable21.BackColor = System.Drawing.Color.Crimson
        Me.btnTable21.CausesValidation = False
        Me.btnTable21.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable21.ForeColor = System.Drawing.Color.Black
        Me.btnTable21.Location = New System.Drawing.Point(344, 373)
        Me.btnTable21.Name = "btnTable21"
        Me.btnTable21.Size = New System.Drawing.Size(160, 100)
        Me.btnTable21.TabIndex = 20
        Me.btnTable21.Text = "21"
        Me.btnTable21.UseMnemonic = False
        Me.btnTable21.UseVisualStyleBackColor = False
        Me.btnTable21.Visible = False
        '
        'btnTable20
        '
        Me.btnTable20.BackColor = System.Drawing.Color.Crimson
        Me.btnTable20.CausesValidation = False
        Me.btnTable20.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable20.ForeColor = System.Drawing.Color.Black
        Me.btnTable20.Location = New System.Drawing.Point(178, 373)
        Me.btnTable20.Name = "btnTable20"
        Me.btnTable20.Size = New System.Drawing.Size(160, 100)
        Me.btnTable20.TabIndex = 19
        Me.btnTable20.Text = "20"
        Me.btnTable20.UseMnemonic = False
        Me.btnTable20.UseVisualStyleBackColor = False
        Me.btnTable20.Visible = False
        '
        'btnTable19
        '
        Me.btnTable19.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnTable19.BackColor = System.Drawing.Color.Crimson
        Me.btnTable19.CausesValidation = False
        Me.btnTable19.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable19.ForeColor = System.Drawing.Color.Black
        Me.btnTable19.Location = New System.Drawing.Point(12, 373)
        Me.btnTable19.Name = "btnTable19"
        Me.btnTable19.Size = New System.Drawing.Size(160, 100)
        Me.btnTable19.TabIndex = 18
        Me.btnTable19.Text = "19"
        Me.btnTable19.UseMnemonic = False
        Me.btnTable19.UseVisualStyleBackColor = False
        Me.btnTable19.Visible = False
        '
        'btnTable30
        '
        Me.btnTable30.BackColor = System.Drawing.Color.Crimson
        Me.btnTable30.CausesValidation = False
        Me.btnTable30.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable30.ForeColor = System.Drawing.Color.Black
        Me.btnTable30.Location = New System.Drawing.Point(842, 479)
        Me.btnTable30.Name = "btnTable30"
        Me.btnTable30.Size = New System.Drawing.Size(160, 100)
        Me.btnTable30.TabIndex = 29
        Me.btnTable30.Text = "30"
        Me.btnTable30.UseMnemonic = False
        Me.btnTable30.UseVisualStyleBackColor = False
        Me.btnTable30.Visible = False
        '
        'btnTable29
        '
        Me.btnTable29.BackColor = System.Drawing.Color.Crimson
        Me.btnTable29.CausesValidation = False
        Me.btnTable29.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable29.ForeColor = System.Drawing.Color.Black
        Me.btnTable29.Location = New System.Drawing.Point(676, 479)
        Me.btnTable29.Name = "btnTable29"
        Me.btnTable29.Size = New System.Drawing.Size(160, 100)
        Me.btnTable29.TabIndex = 28
        Me.btnTable29.Text = "29"
        Me.btnTable29.UseMnemonic = False
        Me.btnTable29.UseVisualStyleBackColor = False
        Me.btnTable29.Visible = False
        '
        'btnTable28
        '
        Me.btnTable28.BackColor = System.Drawing.Color.Crimson
        Me.btnTable28.CausesValidation = False
        Me.btnTable28.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable28.ForeColor = System.Drawing.Color.Black
        Me.btnTable28.Location = New System.Drawing.Point(510, 479)
        Me.btnTable28.Name = "btnTable28"
        Me.btnTable28.Size = New System.Drawing.Size(160, 100)
        Me.btnTable28.TabIndex = 27
        Me.btnTable28.Text = "28"
        Me.btnTable28.UseMnemonic = False
        Me.btnTable28.UseVisualStyleBackColor = False
        Me.btnTable28.Visible = False
        '
        'btnTable27
        '
        Me.btnTable27.BackColor = System.Drawing.Color.Crimson
        Me.btnTable27.CausesValidation = False
        Me.btnTable27.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable27.ForeColor = System.Drawing.Color.Black
        Me.btnTable27.Location = New System.Drawing.Point(344, 479)
        Me.btnTable27.Name = "btnTable27"
        Me.btnTable27.Size = New System.Drawing.Size(160, 100)
        Me.btnTable27.TabIndex = 26
        Me.btnTable27.Text = "27"
        Me.btnTable27.UseMnemonic = False
        Me.btnTable27.UseVisualStyleBackColor = False
        Me.btnTable27.Visible = False
        '
        'btnTable26
        '
        Me.btnTable26.BackColor = System.Drawing.Color.Crimson
        Me.btnTable26.CausesValidation = False
        Me.btnTable26.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable26.ForeColor = System.Drawing.Color.Black
        Me.btnTable26.Location = New System.Drawing.Point(178, 479)
        Me.btnTable26.Name = "btnTable26"
        Me.btnTable26.Size = New System.Drawing.Size(160, 100)
        Me.btnTable26.TabIndex = 25
        Me.btnTable26.Text = "26"
        Me.btnTable26.UseMnemonic = False
        Me.btnTable26.UseVisualStyleBackColor = False
        Me.btnTable26.Visible = False
        '
        'btnTable25
        '
        Me.btnTable25.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnTable25.BackColor = System.Drawing.Color.Crimson
        Me.btnTable25.CausesValidation = False
        Me.btnTable25.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable25.ForeColor = System.Drawing.Color.Black
        Me.btnTable25.Location = New System.Drawing.Point(12, 479)
        Me.btnTable25.Name = "btnTable25"
        Me.btnTable25.Size = New System.Drawing.Size(160, 100)
        Me.btnTable25.TabIndex = 24
        Me.btnTable25.Text = "25"
        Me.btnTable25.UseMnemonic = False
        Me.btnTable25.UseVisualStyleBackColor = False
        Me.btnTable25.Visible = False
        '
        'btnDebSalesOrderNew
        '
        Me.btnDebSalesOrderNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDebSalesOrderNew.AutoSize = True
        Me.btnDebSalesOrderNew.BackColor = System.Drawing.Color.Crimson
        Me.btnDebSalesOrderNew.CausesValidation = False
        Me.btnDebSalesOrderNew.Font = New System.Drawing.Font("Arial", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDebSalesOrderNew.ForeColor = System.Drawing.Color.Black
        Me.btnDebSalesOrderNew.Location = New System.Drawing.Point(12, 585)
        Me.btnDebSalesOrderNew.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDebSalesOrderNew.Name = "btnDebSalesOrderNew"
        Me.btnDebSalesOrderNew.Size = New System.Drawing.Size(990, 97)
        Me.btnDebSalesOrderNew.TabIndex = 254
        Me.btnDebSalesOrderNew.Text = "ALLOCATE" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "TABLE TO " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "NEW SPLIT ORDER"
        Me.btnDebSalesOrderNew.UseVisualStyleBackColor = False
        '
        'PrintDialog
        '
        Me.PrintDialog.UseEXDialog = True
        '
        'FRMPOS168
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Lavender
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(1015, 764)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnDebSalesOrderNew)
        Me.Controls.Add(Me.btnTable30)
        Me.Controls.Add(Me.btnTable29)
        Me.Controls.Add(Me.btnTable28)
        Me.Controls.Add(Me.btnTable27)
        Me.Controls.Add(Me.btnTable26)
        Me.Controls.Add(Me.btnTable25)
        Me.Controls.Add(Me.btnTable24)
        Me.Controls.Add(Me.btnTable23)
        Me.Controls.Add(Me.btnTable22)
        Me.Controls.Add(Me.btnTable21)
        Me.Controls.Add(Me.btnTable20)
        Me.Controls.Add(Me.btnTable19)
        Me.Controls.Add(Me.btnTable18)
        Me.Controls.Add(Me.btnTable17)
        Me.Controls.Add(Me.btnTable16)
        Me.Controls.Add(Me.btnTable15)
        Me.Controls.Add(Me.btnTable14)
        Me.Controls.Add(Me.btnTable13)
        Me.Controls.Add(Me.btnTable12)
        Me.Controls.Add(Me.btnTable11)
        Me.Controls.Add(Me.btnTable10)
        Me.Controls.Add(Me.btnTable9)
        Me.Controls.Add(Me.btnTable8)
        Me.Controls.Add(Me.btnTable7)
        Me.Controls.Add(Me.btnTable6)
        Me.Controls.Add(Me.btnTable5)
        Me.Controls.Add(Me.btnTable4)
        Me.Controls.Add(Me.btnTable3)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.btnTable2)
        Me.Controls.Add(Me.btnTable1)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRMPOS168"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As Button
    Friend WithEvents btnTable1 As Button
    Friend WithEvents btnTable2 As Button
    Friend WithEvents lblHeader As Label
    Friend WithEvents btnTable3 As Button
    Friend WithEvents btnTable4 As Button
    Friend WithEvents btnTable5 As Button
    Friend WithEvents btnTable6 As Button
    Friend WithEvents btnTable12 As Button
    Friend WithEvents btnTable11 As Button
    Friend WithEvents btnTable10 As Button
    Friend WithEvents btnTable9 As Button
    Friend WithEvents btnTable8 As Button
    Friend WithEvents btnTable7 As Button
    Friend WithEvents btnTable18 As Button
    Friend WithEvents btnTable17 As Button
    Friend WithEvents btnTable16 As Button
    Friend WithEvents btnTable15 As Button
    Friend WithEvents btnTable14 As Button
    Friend WithEvents btnTable13 As Button
    Friend WithEvents btnTable24 As Button
    Friend WithEvents btnTable23 As Button
    Friend WithEvents btnTable22 As Button
    Friend WithEvents btnTable21 As Button
    Friend WithEvents btnTable20 As Button
    Friend WithEvents btnTable19 As Button
    Friend WithEvents btnTable30 As Button
    Friend WithEvents btnTable29 As Button
    Friend WithEvents btnTable28 As Button
    Friend WithEvents btnTable27 As Button
    Friend WithEvents btnTable26 As Button
    Friend WithEvents btnTable25 As Button
    Friend WithEvents btnDebSalesOrderNew As Button
    Friend WithEvents PrintDialog As PrintDialog
End Class
