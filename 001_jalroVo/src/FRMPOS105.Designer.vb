<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRMPOS105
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
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnStaff1 = New System.Windows.Forms.Button()
        Me.btnStaff2 = New System.Windows.Forms.Button()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.btnStaff3 = New System.Windows.Forms.Button()
        Me.btnStaff4 = New System.Windows.Forms.Button()
        Me.btnStaff5 = New System.Windows.Forms.Button()
        Me.btnStaff6 = New System.Windows.Forms.Button()
        Me.btnStaff12 = New System.Windows.Forms.Button()
        Me.btnStaff11 = New System.Windows.Forms.Button()
        Me.btnStaff10 = New System.Windows.Forms.Button()
        Me.btnStaff9 = New System.Windows.Forms.Button()
        Me.btnStaff8 = New System.Windows.Forms.Button()
        Me.btnStaff7 = New System.Windows.Forms.Button()
        Me.btnStaff18 = New System.Windows.Forms.Button()
        Me.btnStaff17 = New System.Windows.Forms.Button()
        Me.btnStaff16 = New System.Windows.Forms.Button()
        Me.btnStaff15 = New System.Windows.Forms.Button()
        Me.btnStaff14 = New System.Windows.Forms.Button()
        Me.btnStaff13 = New System.Windows.Forms.Button()
        Me.btnStaff24 = New System.Windows.Forms.Button()
        Me.btnStaff23 = New System.Windows.Forms.Button()
        Me.btnStaff22 = New System.Windows.Forms.Button()
        Me.btnStaff21 = New System.Windows.Forms.Button()
        Me.btnStaff20 = New System.Windows.Forms.Button()
        Me.btnStaff19 = New System.Windows.Forms.Button()
        Me.btnStaff30 = New System.Windows.Forms.Button()
        Me.btnStaff29 = New System.Windows.Forms.Button()
        Me.btnStaff28 = New System.Windows.Forms.Button()
        Me.btnStaff27 = New System.Windows.Forms.Button()
        Me.btnStaff26 = New System.Windows.Forms.Button()
        Me.btnStaff25 = New System.Windows.Forms.Button()
        Me.btnStaff36 = New System.Windows.Forms.Button()
        Me.btnStaff35 = New System.Windows.Forms.Button()
        Me.btnStaff34 = New System.Windows.Forms.Button()
        Me.btnStaff33 = New System.Windows.Forms.Button()
        Me.btnStaff32 = New System.Windows.Forms.Button()
        Me.btnStaff31 = New System.Windows.Forms.Button()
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
        'btnStaff1
        '
        Me.btnStaff1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnStaff1.BackColor = System.Drawing.Color.Gainsboro
        Me.btnStaff1.CausesValidation = False
        Me.btnStaff1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStaff1.ForeColor = System.Drawing.Color.Black
        Me.btnStaff1.Location = New System.Drawing.Point(12, 55)
        Me.btnStaff1.Name = "btnStaff1"
        Me.btnStaff1.Size = New System.Drawing.Size(160, 100)
        Me.btnStaff1.TabIndex = 0
        Me.btnStaff1.Text = "1"
        Me.btnStaff1.UseMnemonic = False
        Me.btnStaff1.UseVisualStyleBackColor = False
        Me.btnStaff1.Visible = False
        '
        'btnStaff2
        '
        Me.btnStaff2.BackColor = System.Drawing.Color.Gainsboro
        Me.btnStaff2.CausesValidation = False
        Me.btnStaff2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStaff2.ForeColor = System.Drawing.Color.Black
        Me.btnStaff2.Location = New System.Drawing.Point(178, 55)
        Me.btnStaff2.Name = "btnStaff2"
        Me.btnStaff2.Size = New System.Drawing.Size(160, 100)
        Me.btnStaff2.TabIndex = 1
        Me.btnStaff2.Text = "2"
        Me.btnStaff2.UseMnemonic = False
        Me.btnStaff2.UseVisualStyleBackColor = False
        Me.btnStaff2.Visible = False
        '
        'lblHeader
        '
        Me.lblHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblHeader.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblHeader.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.ForeColor = System.Drawing.Color.SteelBlue
        Me.lblHeader.Location = New System.Drawing.Point(0, 9)
        Me.lblHeader.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(990, 38)
        Me.lblHeader.TabIndex = 251
        Me.lblHeader.Text = "Staff"
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnStaff3
        '
        Me.btnStaff3.BackColor = System.Drawing.Color.Gainsboro
        Me.btnStaff3.CausesValidation = False
        Me.btnStaff3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStaff3.ForeColor = System.Drawing.Color.Black
        Me.btnStaff3.Location = New System.Drawing.Point(344, 55)
        Me.btnStaff3.Name = "btnStaff3"
        Me.btnStaff3.Size = New System.Drawing.Size(160, 100)
        Me.btnStaff3.TabIndex = 2
        Me.btnStaff3.Text = "3"
        Me.btnStaff3.UseMnemonic = False
        Me.btnStaff3.UseVisualStyleBackColor = False
        Me.btnStaff3.Visible = False
        '
        'btnStaff4
        '
        Me.btnStaff4.BackColor = System.Drawing.Color.Gainsboro
        Me.btnStaff4.CausesValidation = False
        Me.btnStaff4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStaff4.ForeColor = System.Drawing.Color.Black
        Me.btnStaff4.Location = New System.Drawing.Point(510, 55)
        Me.btnStaff4.Name = "btnStaff4"
        Me.btnStaff4.Size = New System.Drawing.Size(160, 100)
        Me.btnStaff4.TabIndex = 3
        Me.btnStaff4.Text = "4"
        Me.btnStaff4.UseMnemonic = False
        Me.btnStaff4.UseVisualStyleBackColor = False
        Me.btnStaff4.Visible = False
        '
        'btnStaff5
        '
        Me.btnStaff5.BackColor = System.Drawing.Color.Gainsboro
        Me.btnStaff5.CausesValidation = False
        Me.btnStaff5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStaff5.ForeColor = System.Drawing.Color.Black
        Me.btnStaff5.Location = New System.Drawing.Point(676, 55)
        Me.btnStaff5.Name = "btnStaff5"
        Me.btnStaff5.Size = New System.Drawing.Size(160, 100)
        Me.btnStaff5.TabIndex = 4
        Me.btnStaff5.Text = "5"
        Me.btnStaff5.UseMnemonic = False
        Me.btnStaff5.UseVisualStyleBackColor = False
        Me.btnStaff5.Visible = False
        '
        'btnStaff6
        '
        Me.btnStaff6.BackColor = System.Drawing.Color.Gainsboro
        Me.btnStaff6.CausesValidation = False
        Me.btnStaff6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStaff6.ForeColor = System.Drawing.Color.Black
        Me.btnStaff6.Location = New System.Drawing.Point(842, 55)
        Me.btnStaff6.Name = "btnStaff6"
        Me.btnStaff6.Size = New System.Drawing.Size(160, 100)
        Me.btnStaff6.TabIndex = 5
        Me.btnStaff6.Text = "6"
        Me.btnStaff6.UseMnemonic = False
        Me.btnStaff6.UseVisualStyleBackColor = False
        Me.btnStaff6.Visible = False
        '
        'btnStaff12
        '
        Me.btnStaff12.BackColor = System.Drawing.Color.Gainsboro
        Me.btnStaff12.CausesValidation = False
        Me.btnStaff12.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStaff12.ForeColor = System.Drawing.Color.Black
        Me.btnStaff12.Location = New System.Drawing.Point(842, 161)
        Me.btnStaff12.Name = "btnStaff12"
        Me.btnStaff12.Size = New System.Drawing.Size(160, 100)
        Me.btnStaff12.TabIndex = 11
        Me.btnStaff12.Text = "12"
        Me.btnStaff12.UseMnemonic = False
        Me.btnStaff12.UseVisualStyleBackColor = False
        Me.btnStaff12.Visible = False
        '
        'btnStaff11
        '
        Me.btnStaff11.BackColor = System.Drawing.Color.Gainsboro
        Me.btnStaff11.CausesValidation = False
        Me.btnStaff11.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStaff11.ForeColor = System.Drawing.Color.Black
        Me.btnStaff11.Location = New System.Drawing.Point(676, 161)
        Me.btnStaff11.Name = "btnStaff11"
        Me.btnStaff11.Size = New System.Drawing.Size(160, 100)
        Me.btnStaff11.TabIndex = 10
        Me.btnStaff11.Text = "11"
        Me.btnStaff11.UseMnemonic = False
        Me.btnStaff11.UseVisualStyleBackColor = False
        Me.btnStaff11.Visible = False
        '
        'btnStaff10
        '
        Me.btnStaff10.BackColor = System.Drawing.Color.Gainsboro
        Me.btnStaff10.CausesValidation = False
        Me.btnStaff10.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStaff10.ForeColor = System.Drawing.Color.Black
        Me.btnStaff10.Location = New System.Drawing.Point(510, 161)
        Me.btnStaff10.Name = "btnStaff10"
        Me.btnStaff10.Size = New System.Drawing.Size(160, 100)
        Me.btnStaff10.TabIndex = 9
        Me.btnStaff10.Text = "10"
        Me.btnStaff10.UseMnemonic = False
        Me.btnStaff10.UseVisualStyleBackColor = False
        Me.btnStaff10.Visible = False
        '
        'btnStaff9
        '
        Me.btnStaff9.BackColor = System.Drawing.Color.Gainsboro
        Me.btnStaff9.CausesValidation = False
        Me.btnStaff9.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStaff9.ForeColor = System.Drawing.Color.Black
        Me.btnStaff9.Location = New System.Drawing.Point(344, 161)
        Me.btnStaff9.Name = "btnStaff9"
        Me.btnStaff9.Size = New System.Drawing.Size(160, 100)
        Me.btnStaff9.TabIndex = 8
        Me.btnStaff9.Text = "9"
        Me.btnStaff9.UseMnemonic = False
        Me.btnStaff9.UseVisualStyleBackColor = False
        Me.btnStaff9.Visible = False
        '
        'btnStaff8
        '
        Me.btnStaff8.BackColor = System.Drawing.Color.Gainsboro
        Me.btnStaff8.CausesValidation = False
        Me.btnStaff8.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStaff8.ForeColor = System.Drawing.Color.Black
        Me.btnStaff8.Location = New System.Drawing.Point(178, 161)
        Me.btnStaff8.Name = "btnStaff8"
        Me.btnStaff8.Size = New System.Drawing.Size(160, 100)
        Me.btnStaff8.TabIndex = 7
        Me.btnStaff8.Text = "8"
        Me.btnStaff8.UseMnemonic = False
        Me.btnStaff8.UseVisualStyleBackColor = False
        Me.btnStaff8.Visible = False
        '
        'btnStaff7
        '
        Me.btnStaff7.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnStaff7.BackColor = System.Drawing.Color.Gainsboro
        Me.btnStaff7.CausesValidation = False
        Me.btnStaff7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStaff7.ForeColor = System.Drawing.Color.Black
        Me.btnStaff7.Location = New System.Drawing.Point(12, 161)
        Me.btnStaff7.Name = "btnStaff7"
        Me.btnStaff7.Size = New System.Drawing.Size(160, 100)
        Me.btnStaff7.TabIndex = 6
        Me.btnStaff7.Text = "7"
        Me.btnStaff7.UseMnemonic = False
        Me.btnStaff7.UseVisualStyleBackColor = False
        Me.btnStaff7.Visible = False
        '
        'btnStaff18
        '
        Me.btnStaff18.BackColor = System.Drawing.Color.Gainsboro
        Me.btnStaff18.CausesValidation = False
        Me.btnStaff18.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStaff18.ForeColor = System.Drawing.Color.Black
        Me.btnStaff18.Location = New System.Drawing.Point(842, 267)
        Me.btnStaff18.Name = "btnStaff18"
        Me.btnStaff18.Size = New System.Drawing.Size(160, 100)
        Me.btnStaff18.TabIndex = 17
        Me.btnStaff18.Text = "18"
        Me.btnStaff18.UseMnemonic = False
        Me.btnStaff18.UseVisualStyleBackColor = False
        Me.btnStaff18.Visible = False
        '
        'btnStaff17
        '
        Me.btnStaff17.BackColor = System.Drawing.Color.Gainsboro
        Me.btnStaff17.CausesValidation = False
        Me.btnStaff17.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStaff17.ForeColor = System.Drawing.Color.Black
        Me.btnStaff17.Location = New System.Drawing.Point(676, 267)
        Me.btnStaff17.Name = "btnStaff17"
        Me.btnStaff17.Size = New System.Drawing.Size(160, 100)
        Me.btnStaff17.TabIndex = 16
        Me.btnStaff17.Text = "17"
        Me.btnStaff17.UseMnemonic = False
        Me.btnStaff17.UseVisualStyleBackColor = False
        Me.btnStaff17.Visible = False
        '
        'btnStaff16
        '
        Me.btnStaff16.BackColor = System.Drawing.Color.Gainsboro
        Me.btnStaff16.CausesValidation = False
        Me.btnStaff16.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStaff16.ForeColor = System.Drawing.Color.Black
        Me.btnStaff16.Location = New System.Drawing.Point(510, 267)
        Me.btnStaff16.Name = "btnStaff16"
        Me.btnStaff16.Size = New System.Drawing.Size(160, 100)
        Me.btnStaff16.TabIndex = 15
        Me.btnStaff16.Text = "16"
        Me.btnStaff16.UseMnemonic = False
        Me.btnStaff16.UseVisualStyleBackColor = False
        Me.btnStaff16.Visible = False
        '
        'btnStaff15
        '
        Me.btnStaff15.BackColor = System.Drawing.Color.Gainsboro
        Me.btnStaff15.CausesValidation = False
        Me.btnStaff15.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStaff15.ForeColor = System.Drawing.Color.Black
        Me.btnStaff15.Location = New System.Drawing.Point(344, 267)
        Me.btnStaff15.Name = "btnStaff15"
        Me.btnStaff15.Size = New System.Drawing.Size(160, 100)
        Me.btnStaff15.TabIndex = 14
        Me.btnStaff15.Text = "15"
        Me.btnStaff15.UseMnemonic = False
        Me.btnStaff15.UseVisualStyleBackColor = False
        Me.btnStaff15.Visible = False
        '
        'btnStaff14
        '
        Me.btnStaff14.BackColor = System.Drawing.Color.Gainsboro
        Me.btnStaff14.CausesValidation = False
        Me.btnStaff14.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStaff14.ForeColor = System.Drawing.Color.Black
        Me.btnStaff14.Location = New System.Drawing.Point(178, 267)
        Me.btnStaff14.Name = "btnStaff14"
        Me.btnStaff14.Size = New System.Drawing.Size(160, 100)
        Me.btnStaff14.TabIndex = 13
        Me.btnStaff14.Text = "14"
        Me.btnStaff14.UseMnemonic = False
        Me.btnStaff14.UseVisualStyleBackColor = False
        Me.btnStaff14.Visible = False
        '
        'btnStaff13
        '
        Me.btnStaff13.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnStaff13.BackColor = System.Drawing.Color.Gainsboro
        Me.btnStaff13.CausesValidation = False
        Me.btnStaff13.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStaff13.ForeColor = System.Drawing.Color.Black
        Me.btnStaff13.Location = New System.Drawing.Point(12, 267)
        Me.btnStaff13.Name = "btnStaff13"
        Me.btnStaff13.Size = New System.Drawing.Size(160, 100)
        Me.btnStaff13.TabIndex = 12
        Me.btnStaff13.Text = "13"
        Me.btnStaff13.UseMnemonic = False
        Me.btnStaff13.UseVisualStyleBackColor = False
        Me.btnStaff13.Visible = False
        '
        'btnStaff24
        '
        Me.btnStaff24.BackColor = System.Drawing.Color.Gainsboro
        Me.btnStaff24.CausesValidation = False
        Me.btnStaff24.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStaff24.ForeColor = System.Drawing.Color.Black
        Me.btnStaff24.Location = New System.Drawing.Point(842, 373)
        Me.btnStaff24.Name = "btnStaff24"
        Me.btnStaff24.Size = New System.Drawing.Size(160, 100)
        Me.btnStaff24.TabIndex = 23
        Me.btnStaff24.Text = "24"
        Me.btnStaff24.UseMnemonic = False
        Me.btnStaff24.UseVisualStyleBackColor = False
        Me.btnStaff24.Visible = False
        '
        'btnStaff23
        '
        Me.btnStaff23.BackColor = System.Drawing.Color.Gainsboro
        Me.btnStaff23.CausesValidation = False
        Me.btnStaff23.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStaff23.ForeColor = System.Drawing.Color.Black
        Me.btnStaff23.Location = New System.Drawing.Point(676, 373)
        Me.btnStaff23.Name = "btnStaff23"
        Me.btnStaff23.Size = New System.Drawing.Size(160, 100)
        Me.btnStaff23.TabIndex = 22
        Me.btnStaff23.Text = "23"
        Me.btnStaff23.UseMnemonic = False
        Me.btnStaff23.UseVisualStyleBackColor = False
        Me.btnStaff23.Visible = False
        '
        'btnStaff22
        '
        Me.btnStaff22.BackColor = System.Drawing.Color.Gainsboro
        Me.btnStaff22.CausesValidation = False
        Me.btnStaff22.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStaff22.ForeColor = System.Drawing.Color.Black
        Me.btnStaff22.Location = New System.Drawing.Point(510, 373)
        Me.btnStaff22.Name = "btnStaff22"
        Me.btnStaff22.Size = New System.Drawing.Size(160, 100)
        Me.btnStaff22.TabIndex = 21
        Me.btnStaff22.Text = "22"
        Me.btnStaff22.UseMnemonic = False
        Me.btnStaff22.UseVisualStyleBackColor = False
        Me.btnStaff22.Visible = False
        '
        'btnStaff21
        '
        Me.btnStaff21.BackColor = System.Drawing.Color.Gainsboro
        Me.btnStaff21.CausesValidation = False
        Me.btnStaff21.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStaff21.ForeColor = System.Drawing.Color.Black
        Me.btnStaff21.Location = New System.Drawing.Point(344, 373)
        Me.btnStaff21.Name = "btnStaff21"
        Me.btnStaff21.Size = New System.Drawing.Size(160, 100)
        Me.btnStaff21.TabIndex = 20
        Me.btnStaff21.Text = "21"
        Me.btnStaff21.UseMnemonic = False
        Me.btnStaff21.UseVisualStyleBackColor = False
        Me.btnStaff21.Visible = False
        '
        'btnStaff20
        '
        Me.btnStaff20.BackColor = System.Drawing.Color.Gainsboro
        Me.btnStaff20.CausesValidation = False
        Me.btnStaff20.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStaff20.ForeColor = System.Drawing.Color.Black
        Me.btnStaff20.Location = New System.Drawing.Point(178, 373)
        Me.btnStaff20.Name = "btnStaff20"
        Me.btnStaff20.Size = New System.Drawing.Size(160, 100)
        Me.btnStaff20.TabIndex = 19
        Me.btnStaff20.Text = "20"
        Me.btnStaff20.UseMnemonic = False
        Me.btnStaff20.UseVisualStyleBackColor = False
        Me.btnStaff20.Visible = False
        '
        'btnStaff19
        '
        Me.btnStaff19.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnStaff19.BackColor = System.Drawing.Color.Gainsboro
        Me.btnStaff19.CausesValidation = False
        Me.btnStaff19.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStaff19.ForeColor = System.Drawing.Color.Black
        Me.btnStaff19.Location = New System.Drawing.Point(12, 373)
        Me.btnStaff19.Name = "btnStaff19"
        Me.btnStaff19.Size = New System.Drawing.Size(160, 100)
        Me.btnStaff19.TabIndex = 18
        Me.btnStaff19.Text = "19"
        Me.btnStaff19.UseMnemonic = False
        Me.btnStaff19.UseVisualStyleBackColor = False
        Me.btnStaff19.Visible = False
        '
        'btnStaff30
        '
        Me.btnStaff30.BackColor = System.Drawing.Color.Gainsboro
        Me.btnStaff30.CausesValidation = False
        Me.btnStaff30.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStaff30.ForeColor = System.Drawing.Color.Black
        Me.btnStaff30.Location = New System.Drawing.Point(842, 479)
        Me.btnStaff30.Name = "btnStaff30"
        Me.btnStaff30.Size = New System.Drawing.Size(160, 100)
        Me.btnStaff30.TabIndex = 29
        Me.btnStaff30.Text = "30"
        Me.btnStaff30.UseMnemonic = False
        Me.btnStaff30.UseVisualStyleBackColor = False
        Me.btnStaff30.Visible = False
        '
        'btnStaff29
        '
        Me.btnStaff29.BackColor = System.Drawing.Color.Gainsboro
        Me.btnStaff29.CausesValidation = False
        Me.btnStaff29.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStaff29.ForeColor = System.Drawing.Color.Black
        Me.btnStaff29.Location = New System.Drawing.Point(676, 479)
        Me.btnStaff29.Name = "btnStaff29"
        Me.btnStaff29.Size = New System.Drawing.Size(160, 100)
        Me.btnStaff29.TabIndex = 28
        Me.btnStaff29.Text = "29"
        Me.btnStaff29.UseMnemonic = False
        Me.btnStaff29.UseVisualStyleBackColor = False
        Me.btnStaff29.Visible = False
        '
        'btnStaff28
        '
        Me.btnStaff28.BackColor = System.Drawing.Color.Gainsboro
        Me.btnStaff28.CausesValidation = False
        Me.btnStaff28.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStaff28.ForeColor = System.Drawing.Color.Black
        Me.btnStaff28.Location = New System.Drawing.Point(510, 479)
        Me.btnStaff28.Name = "btnStaff28"
        Me.btnStaff28.Size = New System.Drawing.Size(160, 100)
        Me.btnStaff28.TabIndex = 27
        Me.btnStaff28.Text = "28"
        Me.btnStaff28.UseMnemonic = False
        Me.btnStaff28.UseVisualStyleBackColor = False
        Me.btnStaff28.Visible = False
        '
        'btnStaff27
        '
        Me.btnStaff27.BackColor = System.Drawing.Color.Gainsboro
        Me.btnStaff27.CausesValidation = False
        Me.btnStaff27.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStaff27.ForeColor = System.Drawing.Color.Black
        Me.btnStaff27.Location = New System.Drawing.Point(344, 479)
        Me.btnStaff27.Name = "btnStaff27"
        Me.btnStaff27.Size = New System.Drawing.Size(160, 100)
        Me.btnStaff27.TabIndex = 26
        Me.btnStaff27.Text = "27"
        Me.btnStaff27.UseMnemonic = False
        Me.btnStaff27.UseVisualStyleBackColor = False
        Me.btnStaff27.Visible = False
        '
        'btnStaff26
        '
        Me.btnStaff26.BackColor = System.Drawing.Color.Gainsboro
        Me.btnStaff26.CausesValidation = False
        Me.btnStaff26.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStaff26.ForeColor = System.Drawing.Color.Black
        Me.btnStaff26.Location = New System.Drawing.Point(178, 479)
        Me.btnStaff26.Name = "btnStaff26"
        Me.btnStaff26.Size = New System.Drawing.Size(160, 100)
        Me.btnStaff26.TabIndex = 25
        Me.btnStaff26.Text = "26"
        Me.btnStaff26.UseMnemonic = False
        Me.btnStaff26.UseVisualStyleBackColor = False
        Me.btnStaff26.Visible = False
        '
        'btnStaff25
        '
        Me.btnStaff25.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnStaff25.BackColor = System.Drawing.Color.Gainsboro
        Me.btnStaff25.CausesValidation = False
        Me.btnStaff25.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStaff25.ForeColor = System.Drawing.Color.Black
        Me.btnStaff25.Location = New System.Drawing.Point(12, 479)
        Me.btnStaff25.Name = "btnStaff25"
        Me.btnStaff25.Size = New System.Drawing.Size(160, 100)
        Me.btnStaff25.TabIndex = 24
        Me.btnStaff25.Text = "25"
        Me.btnStaff25.UseMnemonic = False
        Me.btnStaff25.UseVisualStyleBackColor = False
        Me.btnStaff25.Visible = False
        '
        'btnStaff36
        '
        Me.btnStaff36.BackColor = System.Drawing.Color.Gainsboro
        Me.btnStaff36.CausesValidation = False
        Me.btnStaff36.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStaff36.ForeColor = System.Drawing.Color.Black
        Me.btnStaff36.Location = New System.Drawing.Point(842, 585)
        Me.btnStaff36.Name = "btnStaff36"
        Me.btnStaff36.Size = New System.Drawing.Size(160, 100)
        Me.btnStaff36.TabIndex = 35
        Me.btnStaff36.Text = "36"
        Me.btnStaff36.UseMnemonic = False
        Me.btnStaff36.UseVisualStyleBackColor = False
        Me.btnStaff36.Visible = False
        '
        'btnStaff35
        '
        Me.btnStaff35.BackColor = System.Drawing.Color.Gainsboro
        Me.btnStaff35.CausesValidation = False
        Me.btnStaff35.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStaff35.ForeColor = System.Drawing.Color.Black
        Me.btnStaff35.Location = New System.Drawing.Point(676, 585)
        Me.btnStaff35.Name = "btnStaff35"
        Me.btnStaff35.Size = New System.Drawing.Size(160, 100)
        Me.btnStaff35.TabIndex = 34
        Me.btnStaff35.Text = "35"
        Me.btnStaff35.UseMnemonic = False
        Me.btnStaff35.UseVisualStyleBackColor = False
        Me.btnStaff35.Visible = False
        '
        'btnStaff34
        '
        Me.btnStaff34.BackColor = System.Drawing.Color.Gainsboro
        Me.btnStaff34.CausesValidation = False
        Me.btnStaff34.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStaff34.ForeColor = System.Drawing.Color.Black
        Me.btnStaff34.Location = New System.Drawing.Point(510, 585)
        Me.btnStaff34.Name = "btnStaff34"
        Me.btnStaff34.Size = New System.Drawing.Size(160, 100)
        Me.btnStaff34.TabIndex = 33
        Me.btnStaff34.Text = "34"
        Me.btnStaff34.UseMnemonic = False
        Me.btnStaff34.UseVisualStyleBackColor = False
        Me.btnStaff34.Visible = False
        '
        'btnStaff33
        '
        Me.btnStaff33.BackColor = System.Drawing.Color.Gainsboro
        Me.btnStaff33.CausesValidation = False
        Me.btnStaff33.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStaff33.ForeColor = System.Drawing.Color.Black
        Me.btnStaff33.Location = New System.Drawing.Point(344, 585)
        Me.btnStaff33.Name = "btnStaff33"
        Me.btnStaff33.Size = New System.Drawing.Size(160, 100)
        Me.btnStaff33.TabIndex = 32
        Me.btnStaff33.Text = "33"
        Me.btnStaff33.UseMnemonic = False
        Me.btnStaff33.UseVisualStyleBackColor = False
        Me.btnStaff33.Visible = False
        '
        'btnStaff32
        '
        Me.btnStaff32.BackColor = System.Drawing.Color.Gainsboro
        Me.btnStaff32.CausesValidation = False
        Me.btnStaff32.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStaff32.ForeColor = System.Drawing.Color.Black
        Me.btnStaff32.Location = New System.Drawing.Point(178, 585)
        Me.btnStaff32.Name = "btnStaff32"
        Me.btnStaff32.Size = New System.Drawing.Size(160, 100)
        Me.btnStaff32.TabIndex = 31
        Me.btnStaff32.Text = "32"
        Me.btnStaff32.UseMnemonic = False
        Me.btnStaff32.UseVisualStyleBackColor = False
        Me.btnStaff32.Visible = False
        '
        'btnStaff31
        '
        Me.btnStaff31.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnStaff31.BackColor = System.Drawing.Color.Gainsboro
        Me.btnStaff31.CausesValidation = False
        Me.btnStaff31.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStaff31.ForeColor = System.Drawing.Color.Black
        Me.btnStaff31.Location = New System.Drawing.Point(12, 585)
        Me.btnStaff31.Name = "btnStaff31"
        Me.btnStaff31.Size = New System.Drawing.Size(160, 100)
        Me.btnStaff31.TabIndex = 30
        Me.btnStaff31.Text = "31"
        Me.btnStaff31.UseMnemonic = False
        Me.btnStaff31.UseVisualStyleBackColor = False
        Me.btnStaff31.Visible = False
        '
        'FRMPOS105
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(1015, 764)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnStaff36)
        Me.Controls.Add(Me.btnStaff35)
        Me.Controls.Add(Me.btnStaff34)
        Me.Controls.Add(Me.btnStaff33)
        Me.Controls.Add(Me.btnStaff32)
        Me.Controls.Add(Me.btnStaff31)
        Me.Controls.Add(Me.btnStaff30)
        Me.Controls.Add(Me.btnStaff29)
        Me.Controls.Add(Me.btnStaff28)
        Me.Controls.Add(Me.btnStaff27)
        Me.Controls.Add(Me.btnStaff26)
        Me.Controls.Add(Me.btnStaff25)
        Me.Controls.Add(Me.btnStaff24)
        Me.Controls.Add(Me.btnStaff23)
        Me.Controls.Add(Me.btnStaff22)
        Me.Controls.Add(Me.btnStaff21)
        Me.Controls.Add(Me.btnStaff20)
        Me.Controls.Add(Me.btnStaff19)
        Me.Controls.Add(Me.btnStaff18)
        Me.Controls.Add(Me.btnStaff17)
        Me.Controls.Add(Me.btnStaff16)
        Me.Controls.Add(Me.btnStaff15)
        Me.Controls.Add(Me.btnStaff14)
        Me.Controls.Add(Me.btnStaff13)
        Me.Controls.Add(Me.btnStaff12)
        Me.Controls.Add(Me.btnStaff11)
        Me.Controls.Add(Me.btnStaff10)
        Me.Controls.Add(Me.btnStaff9)
        Me.Controls.Add(Me.btnStaff8)
        Me.Controls.Add(Me.btnStaff7)
        Me.Controls.Add(Me.btnStaff6)
        Me.Controls.Add(Me.btnStaff5)
        Me.Controls.Add(Me.btnStaff4)
        Me.Controls.Add(Me.btnStaff3)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.btnStaff2)
        Me.Controls.Add(Me.btnStaff1)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRMPOS105"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnStaff1 As System.Windows.Forms.Button
    Friend WithEvents btnStaff2 As System.Windows.Forms.Button
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents btnStaff3 As System.Windows.Forms.Button
    Friend WithEvents btnStaff4 As System.Windows.Forms.Button
    Friend WithEvents btnStaff5 As System.Windows.Forms.Button
    Friend WithEvents btnStaff6 As System.Windows.Forms.Button
    Friend WithEvents btnStaff12 As System.Windows.Forms.Button
    Friend WithEvents btnStaff11 As System.Windows.Forms.Button
    Friend WithEvents btnStaff10 As System.Windows.Forms.Button
    Friend WithEvents btnStaff9 As System.Windows.Forms.Button
    Friend WithEvents btnStaff8 As System.Windows.Forms.Button
    Friend WithEvents btnStaff7 As System.Windows.Forms.Button
    Friend WithEvents btnStaff18 As System.Windows.Forms.Button
    Friend WithEvents btnStaff17 As System.Windows.Forms.Button
    Friend WithEvents btnStaff16 As System.Windows.Forms.Button
    Friend WithEvents btnStaff15 As System.Windows.Forms.Button
    Friend WithEvents btnStaff14 As System.Windows.Forms.Button
    Friend WithEvents btnStaff13 As System.Windows.Forms.Button
    Friend WithEvents btnStaff24 As System.Windows.Forms.Button
    Friend WithEvents btnStaff23 As System.Windows.Forms.Button
    Friend WithEvents btnStaff22 As System.Windows.Forms.Button
    Friend WithEvents btnStaff21 As System.Windows.Forms.Button
    Friend WithEvents btnStaff20 As System.Windows.Forms.Button
    Friend WithEvents btnStaff19 As System.Windows.Forms.Button
    Friend WithEvents btnStaff30 As System.Windows.Forms.Button
    Friend WithEvents btnStaff29 As System.Windows.Forms.Button
    Friend WithEvents btnStaff28 As System.Windows.Forms.Button
    Friend WithEvents btnStaff27 As System.Windows.Forms.Button
    Friend WithEvents btnStaff26 As System.Windows.Forms.Button
    Friend WithEvents btnStaff25 As System.Windows.Forms.Button
    Friend WithEvents btnStaff36 As System.Windows.Forms.Button
    Friend WithEvents btnStaff35 As System.Windows.Forms.Button
    Friend WithEvents btnStaff34 As System.Windows.Forms.Button
    Friend WithEvents btnStaff33 As System.Windows.Forms.Button
    Friend WithEvents btnStaff32 As System.Windows.Forms.Button
    Friend WithEvents btnStaff31 As System.Windows.Forms.Button
End Class
