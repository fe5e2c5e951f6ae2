<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRMPOS169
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
        Me.btnRetReason1 = New System.Windows.Forms.Button()
        Me.btnRetReason2 = New System.Windows.Forms.Button()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.btnRetReason3 = New System.Windows.Forms.Button()
        Me.btnRetReason4 = New System.Windows.Forms.Button()
        Me.btnRetReason5 = New System.Windows.Forms.Button()
        Me.btnRetReason6 = New System.Windows.Forms.Button()
        Me.btnRetReason12 = New System.Windows.Forms.Button()
        Me.btnRetReason11 = New System.Windows.Forms.Button()
        Me.btnRetReason10 = New System.Windows.Forms.Button()
        Me.btnRetReason9 = New System.Windows.Forms.Button()
        Me.btnRetReason8 = New System.Windows.Forms.Button()
        Me.btnRetReason7 = New System.Windows.Forms.Button()
        Me.btnRetReason18 = New System.Windows.Forms.Button()
        Me.btnRetReason17 = New System.Windows.Forms.Button()
        Me.btnRetReason16 = New System.Windows.Forms.Button()
        Me.btnRetReason15 = New System.Windows.Forms.Button()
        Me.btnRetReason14 = New System.Windows.Forms.Button()
        Me.btnRetReason13 = New System.Windows.Forms.Button()
        Me.btnRetReason24 = New System.Windows.Forms.Button()
        Me.btnRetReason23 = New System.Windows.Forms.Button()
        Me.btnRetReason22 = New System.Windows.Forms.Button()
        Me.btnRetReason21 = New System.Windows.Forms.Button()
        Me.btnRetReason20 = New System.Windows.Forms.Button()
        Me.btnRetReason19 = New System.Windows.Forms.Button()
        Me.btnRetReason30 = New System.Windows.Forms.Button()
        Me.btnRetReason29 = New System.Windows.Forms.Button()
        Me.btnRetReason28 = New System.Windows.Forms.Button()
        Me.btnRetReason27 = New System.Windows.Forms.Button()
        Me.btnRetReason26 = New System.Windows.Forms.Button()
        Me.btnRetReason25 = New System.Windows.Forms.Button()
        Me.txtContact = New System.Windows.Forms.TextBox()
        Me.txtCell = New System.Windows.Forms.TextBox()
        Me.lblContact = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnContinue = New System.Windows.Forms.Button()
        Me.SuspendLayout
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.AliceBlue
        Me.btnCancel.CausesValidation = false
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 24!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.Black
        Me.btnCancel.Location = New System.Drawing.Point(12, 695)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(492, 65)
        Me.btnCancel.TabIndex = 37
        Me.btnCancel.Text = "Cancel  (ESC)"
        Me.btnCancel.UseVisualStyleBackColor = false
        '
        'btnRetReason1
        '
        Me.btnRetReason1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnRetReason1.BackColor = System.Drawing.Color.Gainsboro
        Me.btnRetReason1.CausesValidation = false
        Me.btnRetReason1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnRetReason1.ForeColor = System.Drawing.Color.Black
        Me.btnRetReason1.Location = New System.Drawing.Point(12, 55)
        Me.btnRetReason1.Name = "btnRetReason1"
        Me.btnRetReason1.Size = New System.Drawing.Size(160, 100)
        Me.btnRetReason1.TabIndex = 0
        Me.btnRetReason1.Text = "1"
        Me.btnRetReason1.UseMnemonic = false
        Me.btnRetReason1.UseVisualStyleBackColor = false
        Me.btnRetReason1.Visible = false
        '
        'btnRetReason2
        '
        Me.btnRetReason2.BackColor = System.Drawing.Color.Gainsboro
        Me.btnRetReason2.CausesValidation = false
        Me.btnRetReason2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnRetReason2.ForeColor = System.Drawing.Color.Black
        Me.btnRetReason2.Location = New System.Drawing.Point(178, 55)
        Me.btnRetReason2.Name = "btnRetReason2"
        Me.btnRetReason2.Size = New System.Drawing.Size(160, 100)
        Me.btnRetReason2.TabIndex = 1
        Me.btnRetReason2.Text = "2"
        Me.btnRetReason2.UseMnemonic = false
        Me.btnRetReason2.UseVisualStyleBackColor = false
        Me.btnRetReason2.Visible = false
        '
        'lblHeader
        '
        Me.lblHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lblHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblHeader.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblHeader.Font = New System.Drawing.Font("Tahoma", 18!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblHeader.ForeColor = System.Drawing.Color.SteelBlue
        Me.lblHeader.Location = New System.Drawing.Point(0, 9)
        Me.lblHeader.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(990, 38)
        Me.lblHeader.TabIndex = 251
        Me.lblHeader.Text = "Return Reason"
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnRetReason3
        '
        Me.btnRetReason3.BackColor = System.Drawing.Color.Gainsboro
        Me.btnRetReason3.CausesValidation = false
        Me.btnRetReason3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnRetReason3.ForeColor = System.Drawing.Color.Black
        Me.btnRetReason3.Location = New System.Drawing.Point(344, 55)
        Me.btnRetReason3.Name = "btnRetReason3"
        Me.btnRetReason3.Size = New System.Drawing.Size(160, 100)
        Me.btnRetReason3.TabIndex = 2
        Me.btnRetReason3.Text = "3"
        Me.btnRetReason3.UseMnemonic = false
        Me.btnRetReason3.UseVisualStyleBackColor = false
        Me.btnRetReason3.Visible = false
        '
        'btnRetReason4
        '
        Me.btnRetReason4.BackColor = System.Drawing.Color.Gainsboro
        Me.btnRetReason4.CausesValidation = false
        Me.btnRetReason4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnRetReason4.ForeColor = System.Drawing.Color.Black
        Me.btnRetReason4.Location = New System.Drawing.Point(510, 55)
        Me.btnRetReason4.Name = "btnRetReason4"
        Me.btnRetReason4.Size = New System.Drawing.Size(160, 100)
        Me.btnRetReason4.TabIndex = 3
        Me.btnRetReason4.Text = "4"
        Me.btnRetReason4.UseMnemonic = false
        Me.btnRetReason4.UseVisualStyleBackColor = false
        Me.btnRetReason4.Visible = false
        '
        'btnRetReason5
        '
        Me.btnRetReason5.BackColor = System.Drawing.Color.Gainsboro
        Me.btnRetReason5.CausesValidation = false
        Me.btnRetReason5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnRetReason5.ForeColor = System.Drawing.Color.Black
        Me.btnRetReason5.Location = New System.Drawing.Point(676, 55)
        Me.btnRetReason5.Name = "btnRetReason5"
        Me.btnRetReason5.Size = New System.Drawing.Size(160, 100)
        Me.btnRetReason5.TabIndex = 4
        Me.btnRetReason5.Text = "5"
        Me.btnRetReason5.UseMnemonic = false
        Me.btnRetReason5.UseVisualStyleBackColor = false
        Me.btnRetReason5.Visible = false
        '
        'btnRetReason6
        '
        Me.btnRetReason6.BackColor = System.Drawing.Color.Gainsboro
        Me.btnRetReason6.CausesValidation = false
        Me.btnRetReason6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnRetReason6.ForeColor = System.Drawing.Color.Black
        Me.btnRetReason6.Location = New System.Drawing.Point(842, 55)
        Me.btnRetReason6.Name = "btnRetReason6"
        Me.btnRetReason6.Size = New System.Drawing.Size(160, 100)
        Me.btnRetReason6.TabIndex = 5
        Me.btnRetReason6.Text = "6"
        Me.btnRetReason6.UseMnemonic = false
        Me.btnRetReason6.UseVisualStyleBackColor = false
        Me.btnRetReason6.Visible = false
        '
        'btnRetReason12
        '
        Me.btnRetReason12.BackColor = System.Drawing.Color.Gainsboro
        Me.btnRetReason12.CausesValidation = false
        Me.btnRetReason12.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnRetReason12.ForeColor = System.Drawing.Color.Black
        Me.btnRetReason12.Location = New System.Drawing.Point(842, 161)
        Me.btnRetReason12.Name = "btnRetReason12"
        Me.btnRetReason12.Size = New System.Drawing.Size(160, 100)
        Me.btnRetReason12.TabIndex = 11
        Me.btnRetReason12.Text = "12"
        Me.btnRetReason12.UseMnemonic = false
        Me.btnRetReason12.UseVisualStyleBackColor = false
        Me.btnRetReason12.Visible = false
        '
        'btnRetReason11
        '
        Me.btnRetReason11.BackColor = System.Drawing.Color.Gainsboro
        Me.btnRetReason11.CausesValidation = false
        Me.btnRetReason11.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnRetReason11.ForeColor = System.Drawing.Color.Black
        Me.btnRetReason11.Location = New System.Drawing.Point(676, 161)
        Me.btnRetReason11.Name = "btnRetReason11"
        Me.btnRetReason11.Size = New System.Drawing.Size(160, 100)
        Me.btnRetReason11.TabIndex = 10
        Me.btnRetReason11.Text = "11"
        Me.btnRetReason11.UseMnemonic = false
        Me.btnRetReason11.UseVisualStyleBackColor = false
        Me.btnRetReason11.Visible = false
        '
        'btnRetReason10
        '
        Me.btnRetReason10.BackColor = System.Drawing.Color.Gainsboro
        Me.btnRetReason10.CausesValidation = false
        Me.btnRetReason10.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnRetReason10.ForeColor = System.Drawing.Color.Black
        Me.btnRetReason10.Location = New System.Drawing.Point(510, 161)
        Me.btnRetReason10.Name = "btnRetReason10"
        Me.btnRetReason10.Size = New System.Drawing.Size(160, 100)
        Me.btnRetReason10.TabIndex = 9
        Me.btnRetReason10.Text = "10"
        Me.btnRetReason10.UseMnemonic = false
        Me.btnRetReason10.UseVisualStyleBackColor = false
        Me.btnRetReason10.Visible = false
        '
        'btnRetReason9
        '
        Me.btnRetReason9.BackColor = System.Drawing.Color.Gainsboro
        Me.btnRetReason9.CausesValidation = false
        Me.btnRetReason9.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnRetReason9.ForeColor = System.Drawing.Color.Black
        Me.btnRetReason9.Location = New System.Drawing.Point(344, 161)
        Me.btnRetReason9.Name = "btnRetReason9"
        Me.btnRetReason9.Size = New System.Drawing.Size(160, 100)
        Me.btnRetReason9.TabIndex = 8
        Me.btnRetReason9.Text = "9"
        Me.btnRetReason9.UseMnemonic = false
        Me.btnRetReason9.UseVisualStyleBackColor = false
        Me.btnRetReason9.Visible = false
        '
        'btnRetReason8
        '
        Me.btnRetReason8.BackColor = System.Drawing.Color.Gainsboro
        Me.btnRetReason8.CausesValidation = false
        Me.btnRetReason8.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnRetReason8.ForeColor = System.Drawing.Color.Black
        Me.btnRetReason8.Location = New System.Drawing.Point(178, 161)
        Me.btnRetReason8.Name = "btnRetReason8"
        Me.btnRetReason8.Size = New System.Drawing.Size(160, 100)
        Me.btnRetReason8.TabIndex = 7
        Me.btnRetReason8.Text = "8"
        Me.btnRetReason8.UseMnemonic = false
        Me.btnRetReason8.UseVisualStyleBackColor = false
        Me.btnRetReason8.Visible = false
        '
        'btnRetReason7
        '
        Me.btnRetReason7.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnRetReason7.BackColor = System.Drawing.Color.Gainsboro
        Me.btnRetReason7.CausesValidation = false
        Me.btnRetReason7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnRetReason7.ForeColor = System.Drawing.Color.Black
        Me.btnRetReason7.Location = New System.Drawing.Point(12, 161)
        Me.btnRetReason7.Name = "btnRetReason7"
        Me.btnRetReason7.Size = New System.Drawing.Size(160, 100)
        Me.btnRetReason7.TabIndex = 6
        Me.btnRetReason7.Text = "7"
        Me.btnRetReason7.UseMnemonic = false
        Me.btnRetReason7.UseVisualStyleBackColor = false
        Me.btnRetReason7.Visible = false
        '
        'btnRetReason18
        '
        Me.btnRetReason18.BackColor = System.Drawing.Color.Gainsboro
        Me.btnRetReason18.CausesValidation = false
        Me.btnRetReason18.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnRetReason18.ForeColor = System.Drawing.Color.Black
        Me.btnRetReason18.Location = New System.Drawing.Point(842, 267)
        Me.btnRetReason18.Name = "btnRetReason18"
        Me.btnRetReason18.Size = New System.Drawing.Size(160, 100)
        Me.btnRetReason18.TabIndex = 17
        Me.btnRetReason18.Text = "18"
        Me.btnRetReason18.UseMnemonic = false
        Me.btnRetReason18.UseVisualStyleBackColor = false
        Me.btnRetReason18.Visible = false
        '
        'btnRetReason17
        '
        Me.btnRetReason17.BackColor = System.Drawing.Color.Gainsboro
        Me.btnRetReason17.CausesValidation = false
        Me.btnRetReason17.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnRetReason17.ForeColor = System.Drawing.Color.Black
        Me.btnRetReason17.Location = New System.Drawing.Point(676, 267)
        Me.btnRetReason17.Name = "btnRetReason17"
        Me.btnRetReason17.Size = New System.Drawing.Size(160, 100)
        Me.btnRetReason17.TabIndex = 16
        Me.btnRetReason17.Text = "17"
        Me.btnRetReason17.UseMnemonic = false
        Me.btnRetReason17.UseVisualStyleBackColor = false
        Me.btnRetReason17.Visible = false
        '
        'btnRetReason16
        '
        Me.btnRetReason16.BackColor = System.Drawing.Color.Gainsboro
        Me.btnRetReason16.CausesValidation = false
        Me.btnRetReason16.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnRetReason16.ForeColor = System.Drawing.Color.Black
        Me.btnRetReason16.Location = New System.Drawing.Point(510, 267)
        Me.btnRetReason16.Name = "btnRetReason16"
        Me.btnRetReason16.Size = New System.Drawing.Size(160, 100)
        Me.btnRetReason16.TabIndex = 15
        Me.btnRetReason16.Text = "16"
        Me.btnRetReason16.UseMnemonic = false
        Me.btnRetReason16.UseVisualStyleBackColor = false
        Me.btnRetReason16.Visible = false
        '
        'btnRetReason15
        '
        Me.btnRetReason15.BackColor = System.Drawing.Color.Gainsboro
        Me.btnRetReason15.CausesValidation = false
        Me.btnRetReason15.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnRetReason15.ForeColor = System.Drawing.Color.Black
        Me.btnRetReason15.Location = New System.Drawing.Point(344, 267)
        Me.btnRetReason15.Name = "btnRetReason15"
        Me.btnRetReason15.Size = New System.Drawing.Size(160, 100)
        Me.btnRetReason15.TabIndex = 14
        Me.btnRetReason15.Text = "15"
        Me.btnRetReason15.UseMnemonic = false
        Me.btnRetReason15.UseVisualStyleBackColor = false
        Me.btnRetReason15.Visible = false
        '
        'btnRetReason14
        '
        Me.btnRetReason14.BackColor = System.Drawing.Color.Gainsboro
        Me.btnRetReason14.CausesValidation = false
        Me.btnRetReason14.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnRetReason14.ForeColor = System.Drawing.Color.Black
        Me.btnRetReason14.Location = New System.Drawing.Point(178, 267)
        Me.btnRetReason14.Name = "btnRetReason14"
        Me.btnRetReason14.Size = New System.Drawing.Size(160, 100)
        Me.btnRetReason14.TabIndex = 13
        Me.btnRetReason14.Text = "14"
        Me.btnRetReason14.UseMnemonic = false
        Me.btnRetReason14.UseVisualStyleBackColor = false
        Me.btnRetReason14.Visible = false
        '
        'btnRetReason13
        '
        Me.btnRetReason13.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnRetReason13.BackColor = System.Drawing.Color.Gainsboro
        Me.btnRetReason13.CausesValidation = false
        Me.btnRetReason13.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnRetReason13.ForeColor = System.Drawing.Color.Black
        Me.btnRetReason13.Location = New System.Drawing.Point(12, 267)
        Me.btnRetReason13.Name = "btnRetReason13"
        Me.btnRetReason13.Size = New System.Drawing.Size(160, 100)
        Me.btnRetReason13.TabIndex = 12
        Me.btnRetReason13.Text = "13"
        Me.btnRetReason13.UseMnemonic = false
        Me.btnRetReason13.UseVisualStyleBackColor = false
        Me.btnRetReason13.Visible = false
        '
        'btnRetReason24
        '
        Me.btnRetReason24.BackColor = System.Drawing.Color.Gainsboro
        Me.btnRetReason24.CausesValidation = false
        Me.btnRetReason24.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnRetReason24.ForeColor = System.Drawing.Color.Black
        Me.btnRetReason24.Location = New System.Drawing.Point(842, 373)
        Me.btnRetReason24.Name = "btnRetReason24"
        Me.btnRetReason24.Size = New System.Drawing.Size(160, 100)
        Me.btnRetReason24.TabIndex = 23
        Me.btnRetReason24.Text = "24"
        Me.btnRetReason24.UseMnemonic = false
        Me.btnRetReason24.UseVisualStyleBackColor = false
        Me.btnRetReason24.Visible = false
        '
        'btnRetReason23
        '
        Me.btnRetReason23.BackColor = System.Drawing.Color.Gainsboro
        Me.btnRetReason23.CausesValidation = false
        Me.btnRetReason23.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnRetReason23.ForeColor = System.Drawing.Color.Black
        Me.btnRetReason23.Location = New System.Drawing.Point(676, 373)
        Me.btnRetReason23.Name = "btnRetReason23"
        Me.btnRetReason23.Size = New System.Drawing.Size(160, 100)
        Me.btnRetReason23.TabIndex = 22
        Me.btnRetReason23.Text = "23"
        Me.btnRetReason23.UseMnemonic = false
        Me.btnRetReason23.UseVisualStyleBackColor = false
        Me.btnRetReason23.Visible = false
        '
        'btnRetReason22
        '
        Me.btnRetReason22.BackColor = System.Drawing.Color.Gainsboro
        Me.btnRetReason22.CausesValidation = false
        Me.btnRetReason22.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnRetReason22.ForeColor = System.Drawing.Color.Black
        Me.btnRetReason22.Location = New System.Drawing.Point(510, 373)
        Me.btnRetReason22.Name = "btnRetReason22"
        Me.btnRetReason22.Size = New System.Drawing.Size(160, 100)
        Me.btnRetReason22.TabIndex = 21
        Me.btnRetReason22.Text = "22"
        Me.btnRetReason22.UseMnemonic = false
        Me.btnRetReason22.UseVisualStyleBackColor = false
        Me.btnRetReason22.Visible = false
        '
        'btnRetReason21
        '
        Me.btnRetReason21.BackColor = System.Drawing.Color.Gainsboro
        Me.btnRetReason21.CausesValidation = false
        Me.btnRetReason21.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnRetReason21.ForeColor = System.Drawing.Color.Black
        Me.btnRetReason21.Location = New System.Drawing.Point(344, 373)
        Me.btnRetReason21.Name = "btnRetReason21"
        Me.btnRetReason21.Size = New System.Drawing.Size(160, 100)
        Me.btnRetReason21.TabIndex = 20
        Me.btnRetReason21.Text = "21"
        Me.btnRetReason21.UseMnemonic = false
        Me.btnRetReason21.UseVisualStyleBackColor = false
        Me.btnRetReason21.Visible = false
        '
        'btnRetReason20
        '
        Me.btnRetReason20.BackColor = System.Drawing.Color.Gainsboro
        Me.btnRetReason20.CausesValidation = false
        Me.btnRetReason20.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnRetReason20.ForeColor = System.Drawing.Color.Black
        Me.btnRetReason20.Location = New System.Drawing.Point(178, 373)
        Me.btnRetReason20.Name = "btnRetReason20"
        Me.btnRetReason20.Size = New System.Drawing.Size(160, 100)
        Me.btnRetReason20.TabIndex = 19
        Me.btnRetReason20.Text = "20"
        Me.btnRetReason20.UseMnemonic = false
        Me.btnRetReason20.UseVisualStyleBackColor = false
        Me.btnRetReason20.Visible = false
        '
        'btnRetReason19
        '
        Me.btnRetReason19.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnRetReason19.BackColor = System.Drawing.Color.Gainsboro
        Me.btnRetReason19.CausesValidation = false
        Me.btnRetReason19.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnRetReason19.ForeColor = System.Drawing.Color.Black
        Me.btnRetReason19.Location = New System.Drawing.Point(12, 373)
        Me.btnRetReason19.Name = "btnRetReason19"
        Me.btnRetReason19.Size = New System.Drawing.Size(160, 100)
        Me.btnRetReason19.TabIndex = 18
        Me.btnRetReason19.Text = "19"
        Me.btnRetReason19.UseMnemonic = false
        Me.btnRetReason19.UseVisualStyleBackColor = false
        Me.btnRetReason19.Visible = false
        '
        'btnRetReason30
        '
        Me.btnRetReason30.BackColor = System.Drawing.Color.Gainsboro
        Me.btnRetReason30.CausesValidation = false
        Me.btnRetReason30.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnRetReason30.ForeColor = System.Drawing.Color.Black
        Me.btnRetReason30.Location = New System.Drawing.Point(842, 479)
        Me.btnRetReason30.Name = "btnRetReason30"
        Me.btnRetReason30.Size = New System.Drawing.Size(160, 100)
        Me.btnRetReason30.TabIndex = 29
        Me.btnRetReason30.Text = "30"
        Me.btnRetReason30.UseMnemonic = false
        Me.btnRetReason30.UseVisualStyleBackColor = false
        Me.btnRetReason30.Visible = false
        '
        'btnRetReason29
        '
        Me.btnRetReason29.BackColor = System.Drawing.Color.Gainsboro
        Me.btnRetReason29.CausesValidation = false
        Me.btnRetReason29.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnRetReason29.ForeColor = System.Drawing.Color.Black
        Me.btnRetReason29.Location = New System.Drawing.Point(676, 479)
        Me.btnRetReason29.Name = "btnRetReason29"
        Me.btnRetReason29.Size = New System.Drawing.Size(160, 100)
        Me.btnRetReason29.TabIndex = 28
        Me.btnRetReason29.Text = "29"
        Me.btnRetReason29.UseMnemonic = false
        Me.btnRetReason29.UseVisualStyleBackColor = false
        Me.btnRetReason29.Visible = false
        '
        'btnRetReason28
        '
        Me.btnRetReason28.BackColor = System.Drawing.Color.Gainsboro
        Me.btnRetReason28.CausesValidation = false
        Me.btnRetReason28.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnRetReason28.ForeColor = System.Drawing.Color.Black
        Me.btnRetReason28.Location = New System.Drawing.Point(510, 479)
        Me.btnRetReason28.Name = "btnRetReason28"
        Me.btnRetReason28.Size = New System.Drawing.Size(160, 100)
        Me.btnRetReason28.TabIndex = 27
        Me.btnRetReason28.Text = "28"
        Me.btnRetReason28.UseMnemonic = false
        Me.btnRetReason28.UseVisualStyleBackColor = false
        Me.btnRetReason28.Visible = false
        '
        'btnRetReason27
        '
        Me.btnRetReason27.BackColor = System.Drawing.Color.Gainsboro
        Me.btnRetReason27.CausesValidation = false
        Me.btnRetReason27.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnRetReason27.ForeColor = System.Drawing.Color.Black
        Me.btnRetReason27.Location = New System.Drawing.Point(344, 479)
        Me.btnRetReason27.Name = "btnRetReason27"
        Me.btnRetReason27.Size = New System.Drawing.Size(160, 100)
        Me.btnRetReason27.TabIndex = 26
        Me.btnRetReason27.Text = "27"
        Me.btnRetReason27.UseMnemonic = false
        Me.btnRetReason27.UseVisualStyleBackColor = false
        Me.btnRetReason27.Visible = false
        '
        'btnRetReason26
        '
        Me.btnRetReason26.BackColor = System.Drawing.Color.Gainsboro
        Me.btnRetReason26.CausesValidation = false
        Me.btnRetReason26.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnRetReason26.ForeColor = System.Drawing.Color.Black
        Me.btnRetReason26.Location = New System.Drawing.Point(178, 479)
        Me.btnRetReason26.Name = "btnRetReason26"
        Me.btnRetReason26.Size = New System.Drawing.Size(160, 100)
        Me.btnRetReason26.TabIndex = 25
        Me.btnRetReason26.Text = "26"
        Me.btnRetReason26.UseMnemonic = false
        Me.btnRetReason26.UseVisualStyleBackColor = false
        Me.btnRetReason26.Visible = false
        '
        'btnRetReason25
        '
        Me.btnRetReason25.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnRetReason25.BackColor = System.Drawing.Color.Gainsboro
        Me.btnRetReason25.CausesValidation = false
        Me.btnRetReason25.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnRetReason25.ForeColor = System.Drawing.Color.Black
        Me.btnRetReason25.Location = New System.Drawing.Point(12, 479)
        Me.btnRetReason25.Name = "btnRetReason25"
        Me.btnRetReason25.Size = New System.Drawing.Size(160, 100)
        Me.btnRetReason25.TabIndex = 24
        Me.btnRetReason25.Text = "25"
        Me.btnRetReason25.UseMnemonic = false
        Me.btnRetReason25.UseVisualStyleBackColor = false
        Me.btnRetReason25.Visible = false
        '
        'txtContact
        '
        Me.txtContact.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtContact.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtContact.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtContact.ForeColor = System.Drawing.Color.Black
        Me.txtContact.Location = New System.Drawing.Point(344, 586)
        Me.txtContact.Margin = New System.Windows.Forms.Padding(4)
        Me.txtContact.MaxLength = 20
        Me.txtContact.Name = "txtContact"
        Me.txtContact.Size = New System.Drawing.Size(658, 47)
        Me.txtContact.TabIndex = 252
        Me.txtContact.Tag = "VAL"
        '
        'txtCell
        '
        Me.txtCell.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtCell.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtCell.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtCell.ForeColor = System.Drawing.Color.Black
        Me.txtCell.Location = New System.Drawing.Point(344, 641)
        Me.txtCell.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCell.MaxLength = 15
        Me.txtCell.Name = "txtCell"
        Me.txtCell.Size = New System.Drawing.Size(658, 47)
        Me.txtCell.TabIndex = 253
        Me.txtCell.Tag = "VAL"
        '
        'lblContact
        '
        Me.lblContact.AutoSize = true
        Me.lblContact.BackColor = System.Drawing.Color.Transparent
        Me.lblContact.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblContact.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblContact.Location = New System.Drawing.Point(12, 594)
        Me.lblContact.Name = "lblContact"
        Me.lblContact.Size = New System.Drawing.Size(285, 33)
        Me.lblContact.TabIndex = 254
        Me.lblContact.Text = "Contact Person  (F2)"
        Me.lblContact.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.AutoSize = true
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label1.Location = New System.Drawing.Point(12, 649)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(248, 33)
        Me.Label1.TabIndex = 255
        Me.Label1.Text = "Cell Number  (F3)"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnContinue
        '
        Me.btnContinue.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnContinue.AutoSize = true
        Me.btnContinue.BackColor = System.Drawing.Color.SpringGreen
        Me.btnContinue.Font = New System.Drawing.Font("Microsoft Sans Serif", 24!, System.Drawing.FontStyle.Bold)
        Me.btnContinue.ForeColor = System.Drawing.Color.Black
        Me.btnContinue.Location = New System.Drawing.Point(510, 695)
        Me.btnContinue.Name = "btnContinue"
        Me.btnContinue.Size = New System.Drawing.Size(492, 65)
        Me.btnContinue.TabIndex = 256
        Me.btnContinue.Text = "Continue   (F11)"
        Me.btnContinue.UseVisualStyleBackColor = false
        '
        'FRMPOS169
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9!, 20!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(1015, 764)
        Me.ControlBox = false
        Me.Controls.Add(Me.btnContinue)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblContact)
        Me.Controls.Add(Me.txtCell)
        Me.Controls.Add(Me.txtContact)
        Me.Controls.Add(Me.btnRetReason30)
        Me.Controls.Add(Me.btnRetReason29)
        Me.Controls.Add(Me.btnRetReason28)
        Me.Controls.Add(Me.btnRetReason27)
        Me.Controls.Add(Me.btnRetReason26)
        Me.Controls.Add(Me.btnRetReason25)
        Me.Controls.Add(Me.btnRetReason24)
        Me.Controls.Add(Me.btnRetReason23)
        Me.Controls.Add(Me.btnRetReason22)
        Me.Controls.Add(Me.btnRetReason21)
        Me.Controls.Add(Me.btnRetReason20)
        Me.Controls.Add(Me.btnRetReason19)
        Me.Controls.Add(Me.btnRetReason18)
        Me.Controls.Add(Me.btnRetReason17)
        Me.Controls.Add(Me.btnRetReason16)
        Me.Controls.Add(Me.btnRetReason15)
        Me.Controls.Add(Me.btnRetReason14)
        Me.Controls.Add(Me.btnRetReason13)
        Me.Controls.Add(Me.btnRetReason12)
        Me.Controls.Add(Me.btnRetReason11)
        Me.Controls.Add(Me.btnRetReason10)
        Me.Controls.Add(Me.btnRetReason9)
        Me.Controls.Add(Me.btnRetReason8)
        Me.Controls.Add(Me.btnRetReason7)
        Me.Controls.Add(Me.btnRetReason6)
        Me.Controls.Add(Me.btnRetReason5)
        Me.Controls.Add(Me.btnRetReason4)
        Me.Controls.Add(Me.btnRetReason3)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.btnRetReason2)
        Me.Controls.Add(Me.btnRetReason1)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = true
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "FRMPOS169"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = true
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnRetReason1 As System.Windows.Forms.Button
    Friend WithEvents btnRetReason2 As System.Windows.Forms.Button
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents btnRetReason3 As System.Windows.Forms.Button
    Friend WithEvents btnRetReason4 As System.Windows.Forms.Button
    Friend WithEvents btnRetReason5 As System.Windows.Forms.Button
    Friend WithEvents btnRetReason6 As System.Windows.Forms.Button
    Friend WithEvents btnRetReason12 As System.Windows.Forms.Button
    Friend WithEvents btnRetReason11 As System.Windows.Forms.Button
    Friend WithEvents btnRetReason10 As System.Windows.Forms.Button
    Friend WithEvents btnRetReason9 As System.Windows.Forms.Button
    Friend WithEvents btnRetReason8 As System.Windows.Forms.Button
    Friend WithEvents btnRetReason7 As System.Windows.Forms.Button
    Friend WithEvents btnRetReason18 As System.Windows.Forms.Button
    Friend WithEvents btnRetReason17 As System.Windows.Forms.Button
    Friend WithEvents btnRetReason16 As System.Windows.Forms.Button
    Friend WithEvents btnRetReason15 As System.Windows.Forms.Button
    Friend WithEvents btnRetReason14 As System.Windows.Forms.Button
    Friend WithEvents btnRetReason13 As System.Windows.Forms.Button
    Friend WithEvents btnRetReason24 As System.Windows.Forms.Button
    Friend WithEvents btnRetReason23 As System.Windows.Forms.Button
    Friend WithEvents btnRetReason22 As System.Windows.Forms.Button
    Friend WithEvents btnRetReason21 As System.Windows.Forms.Button
    Friend WithEvents btnRetReason20 As System.Windows.Forms.Button
    Friend WithEvents btnRetReason19 As System.Windows.Forms.Button
    Friend WithEvents btnRetReason30 As System.Windows.Forms.Button
    Friend WithEvents btnRetReason29 As System.Windows.Forms.Button
    Friend WithEvents btnRetReason28 As System.Windows.Forms.Button
    Friend WithEvents btnRetReason27 As System.Windows.Forms.Button
    Friend WithEvents btnRetReason26 As System.Windows.Forms.Button
    Friend WithEvents btnRetReason25 As System.Windows.Forms.Button
    Friend WithEvents txtContact As System.Windows.Forms.TextBox
    Friend WithEvents txtCell As System.Windows.Forms.TextBox
    Friend WithEvents lblContact As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnContinue As System.Windows.Forms.Button
End Class
