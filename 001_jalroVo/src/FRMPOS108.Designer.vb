<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRMPOS108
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
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnProd1 = New System.Windows.Forms.Button
        Me.btnProd2 = New System.Windows.Forms.Button
        Me.lblHeader = New System.Windows.Forms.Label
        Me.btnProd3 = New System.Windows.Forms.Button
        Me.btnProd4 = New System.Windows.Forms.Button
        Me.btnProd5 = New System.Windows.Forms.Button
        Me.btnProd6 = New System.Windows.Forms.Button
        Me.btnProd12 = New System.Windows.Forms.Button
        Me.btnProd11 = New System.Windows.Forms.Button
        Me.btnProd10 = New System.Windows.Forms.Button
        Me.btnProd9 = New System.Windows.Forms.Button
        Me.btnProd8 = New System.Windows.Forms.Button
        Me.btnProd7 = New System.Windows.Forms.Button
        Me.btnProd18 = New System.Windows.Forms.Button
        Me.btnProd17 = New System.Windows.Forms.Button
        Me.btnProd16 = New System.Windows.Forms.Button
        Me.btnProd15 = New System.Windows.Forms.Button
        Me.btnProd14 = New System.Windows.Forms.Button
        Me.btnProd13 = New System.Windows.Forms.Button
        Me.btnProd24 = New System.Windows.Forms.Button
        Me.btnProd23 = New System.Windows.Forms.Button
        Me.btnProd22 = New System.Windows.Forms.Button
        Me.btnProd21 = New System.Windows.Forms.Button
        Me.btnProd20 = New System.Windows.Forms.Button
        Me.btnProd19 = New System.Windows.Forms.Button
        Me.btnProd30 = New System.Windows.Forms.Button
        Me.btnProd29 = New System.Windows.Forms.Button
        Me.btnProd28 = New System.Windows.Forms.Button
        Me.btnProd27 = New System.Windows.Forms.Button
        Me.btnProd26 = New System.Windows.Forms.Button
        Me.btnProd25 = New System.Windows.Forms.Button
        Me.btnProd36 = New System.Windows.Forms.Button
        Me.btnProd35 = New System.Windows.Forms.Button
        Me.btnProd34 = New System.Windows.Forms.Button
        Me.btnProd33 = New System.Windows.Forms.Button
        Me.btnProd32 = New System.Windows.Forms.Button
        Me.btnProd31 = New System.Windows.Forms.Button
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
        'btnProd1
        '
        Me.btnProd1.BackColor = System.Drawing.Color.Gainsboro
        Me.btnProd1.CausesValidation = False
        Me.btnProd1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProd1.ForeColor = System.Drawing.Color.Black
        Me.btnProd1.ImageIndex = 1111
        Me.btnProd1.Location = New System.Drawing.Point(12, 55)
        Me.btnProd1.Name = "btnProd1"
        Me.btnProd1.Size = New System.Drawing.Size(160, 100)
        Me.btnProd1.TabIndex = 0
        Me.btnProd1.Text = "1"
        Me.btnProd1.UseMnemonic = False
        Me.btnProd1.UseVisualStyleBackColor = False
        Me.btnProd1.Visible = False
        '
        'btnProd2
        '
        Me.btnProd2.BackColor = System.Drawing.Color.Gainsboro
        Me.btnProd2.CausesValidation = False
        Me.btnProd2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProd2.ForeColor = System.Drawing.Color.Black
        Me.btnProd2.Location = New System.Drawing.Point(178, 55)
        Me.btnProd2.Name = "btnProd2"
        Me.btnProd2.Size = New System.Drawing.Size(160, 100)
        Me.btnProd2.TabIndex = 1
        Me.btnProd2.Text = "2"
        Me.btnProd2.UseMnemonic = False
        Me.btnProd2.UseVisualStyleBackColor = False
        Me.btnProd2.Visible = False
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
        Me.lblHeader.Text = "HotKeys"
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnProd3
        '
        Me.btnProd3.BackColor = System.Drawing.Color.Gainsboro
        Me.btnProd3.CausesValidation = False
        Me.btnProd3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProd3.ForeColor = System.Drawing.Color.Black
        Me.btnProd3.Location = New System.Drawing.Point(344, 55)
        Me.btnProd3.Name = "btnProd3"
        Me.btnProd3.Size = New System.Drawing.Size(160, 100)
        Me.btnProd3.TabIndex = 2
        Me.btnProd3.Text = "3"
        Me.btnProd3.UseMnemonic = False
        Me.btnProd3.UseVisualStyleBackColor = False
        Me.btnProd3.Visible = False
        '
        'btnProd4
        '
        Me.btnProd4.BackColor = System.Drawing.Color.Gainsboro
        Me.btnProd4.CausesValidation = False
        Me.btnProd4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProd4.ForeColor = System.Drawing.Color.Black
        Me.btnProd4.Location = New System.Drawing.Point(510, 55)
        Me.btnProd4.Name = "btnProd4"
        Me.btnProd4.Size = New System.Drawing.Size(160, 100)
        Me.btnProd4.TabIndex = 3
        Me.btnProd4.Text = "4"
        Me.btnProd4.UseMnemonic = False
        Me.btnProd4.UseVisualStyleBackColor = False
        Me.btnProd4.Visible = False
        '
        'btnProd5
        '
        Me.btnProd5.AccessibleName = ""
        Me.btnProd5.BackColor = System.Drawing.Color.Gainsboro
        Me.btnProd5.CausesValidation = False
        Me.btnProd5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProd5.ForeColor = System.Drawing.Color.Black
        Me.btnProd5.Location = New System.Drawing.Point(676, 55)
        Me.btnProd5.Name = "btnProd5"
        Me.btnProd5.Size = New System.Drawing.Size(160, 100)
        Me.btnProd5.TabIndex = 4
        Me.btnProd5.Text = "5"
        Me.btnProd5.UseMnemonic = False
        Me.btnProd5.UseVisualStyleBackColor = False
        Me.btnProd5.Visible = False
        '
        'btnProd6
        '
        Me.btnProd6.BackColor = System.Drawing.Color.Gainsboro
        Me.btnProd6.CausesValidation = False
        Me.btnProd6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProd6.ForeColor = System.Drawing.Color.Black
        Me.btnProd6.Location = New System.Drawing.Point(842, 55)
        Me.btnProd6.Name = "btnProd6"
        Me.btnProd6.Size = New System.Drawing.Size(160, 100)
        Me.btnProd6.TabIndex = 5
        Me.btnProd6.Text = "6"
        Me.btnProd6.UseMnemonic = False
        Me.btnProd6.UseVisualStyleBackColor = False
        Me.btnProd6.Visible = False
        '
        'btnProd12
        '
        Me.btnProd12.BackColor = System.Drawing.Color.Gainsboro
        Me.btnProd12.CausesValidation = False
        Me.btnProd12.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProd12.ForeColor = System.Drawing.Color.Black
        Me.btnProd12.Location = New System.Drawing.Point(842, 161)
        Me.btnProd12.Name = "btnProd12"
        Me.btnProd12.Size = New System.Drawing.Size(160, 100)
        Me.btnProd12.TabIndex = 11
        Me.btnProd12.Text = "12"
        Me.btnProd12.UseMnemonic = False
        Me.btnProd12.UseVisualStyleBackColor = False
        Me.btnProd12.Visible = False
        '
        'btnProd11
        '
        Me.btnProd11.BackColor = System.Drawing.Color.Gainsboro
        Me.btnProd11.CausesValidation = False
        Me.btnProd11.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProd11.ForeColor = System.Drawing.Color.Black
        Me.btnProd11.Location = New System.Drawing.Point(676, 161)
        Me.btnProd11.Name = "btnProd11"
        Me.btnProd11.Size = New System.Drawing.Size(160, 100)
        Me.btnProd11.TabIndex = 10
        Me.btnProd11.Text = "11"
        Me.btnProd11.UseMnemonic = False
        Me.btnProd11.UseVisualStyleBackColor = False
        Me.btnProd11.Visible = False
        '
        'btnProd10
        '
        Me.btnProd10.BackColor = System.Drawing.Color.Gainsboro
        Me.btnProd10.CausesValidation = False
        Me.btnProd10.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProd10.ForeColor = System.Drawing.Color.Black
        Me.btnProd10.Location = New System.Drawing.Point(510, 161)
        Me.btnProd10.Name = "btnProd10"
        Me.btnProd10.Size = New System.Drawing.Size(160, 100)
        Me.btnProd10.TabIndex = 9
        Me.btnProd10.Text = "10"
        Me.btnProd10.UseMnemonic = False
        Me.btnProd10.UseVisualStyleBackColor = False
        Me.btnProd10.Visible = False
        '
        'btnProd9
        '
        Me.btnProd9.BackColor = System.Drawing.Color.Gainsboro
        Me.btnProd9.CausesValidation = False
        Me.btnProd9.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProd9.ForeColor = System.Drawing.Color.Black
        Me.btnProd9.Location = New System.Drawing.Point(344, 161)
        Me.btnProd9.Name = "btnProd9"
        Me.btnProd9.Size = New System.Drawing.Size(160, 100)
        Me.btnProd9.TabIndex = 8
        Me.btnProd9.Text = "9"
        Me.btnProd9.UseMnemonic = False
        Me.btnProd9.UseVisualStyleBackColor = False
        Me.btnProd9.Visible = False
        '
        'btnProd8
        '
        Me.btnProd8.BackColor = System.Drawing.Color.Gainsboro
        Me.btnProd8.CausesValidation = False
        Me.btnProd8.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProd8.ForeColor = System.Drawing.Color.Black
        Me.btnProd8.Location = New System.Drawing.Point(178, 161)
        Me.btnProd8.Name = "btnProd8"
        Me.btnProd8.Size = New System.Drawing.Size(160, 100)
        Me.btnProd8.TabIndex = 7
        Me.btnProd8.Text = "8"
        Me.btnProd8.UseMnemonic = False
        Me.btnProd8.UseVisualStyleBackColor = False
        Me.btnProd8.Visible = False
        '
        'btnProd7
        '
        Me.btnProd7.BackColor = System.Drawing.Color.Gainsboro
        Me.btnProd7.CausesValidation = False
        Me.btnProd7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProd7.ForeColor = System.Drawing.Color.Black
        Me.btnProd7.Location = New System.Drawing.Point(12, 161)
        Me.btnProd7.Name = "btnProd7"
        Me.btnProd7.Size = New System.Drawing.Size(160, 100)
        Me.btnProd7.TabIndex = 6
        Me.btnProd7.Text = "7"
        Me.btnProd7.UseMnemonic = False
        Me.btnProd7.UseVisualStyleBackColor = False
        Me.btnProd7.Visible = False
        '
        'btnProd18
        '
        Me.btnProd18.BackColor = System.Drawing.Color.Gainsboro
        Me.btnProd18.CausesValidation = False
        Me.btnProd18.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProd18.ForeColor = System.Drawing.Color.Black
        Me.btnProd18.Location = New System.Drawing.Point(842, 267)
        Me.btnProd18.Name = "btnProd18"
        Me.btnProd18.Size = New System.Drawing.Size(160, 100)
        Me.btnProd18.TabIndex = 17
        Me.btnProd18.Text = "18"
        Me.btnProd18.UseMnemonic = False
        Me.btnProd18.UseVisualStyleBackColor = False
        Me.btnProd18.Visible = False
        '
        'btnProd17
        '
        Me.btnProd17.BackColor = System.Drawing.Color.Gainsboro
        Me.btnProd17.CausesValidation = False
        Me.btnProd17.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProd17.ForeColor = System.Drawing.Color.Black
        Me.btnProd17.Location = New System.Drawing.Point(676, 267)
        Me.btnProd17.Name = "btnProd17"
        Me.btnProd17.Size = New System.Drawing.Size(160, 100)
        Me.btnProd17.TabIndex = 16
        Me.btnProd17.Text = "17"
        Me.btnProd17.UseMnemonic = False
        Me.btnProd17.UseVisualStyleBackColor = False
        Me.btnProd17.Visible = False
        '
        'btnProd16
        '
        Me.btnProd16.BackColor = System.Drawing.Color.Gainsboro
        Me.btnProd16.CausesValidation = False
        Me.btnProd16.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProd16.ForeColor = System.Drawing.Color.Black
        Me.btnProd16.Location = New System.Drawing.Point(510, 267)
        Me.btnProd16.Name = "btnProd16"
        Me.btnProd16.Size = New System.Drawing.Size(160, 100)
        Me.btnProd16.TabIndex = 15
        Me.btnProd16.Text = "16"
        Me.btnProd16.UseMnemonic = False
        Me.btnProd16.UseVisualStyleBackColor = False
        Me.btnProd16.Visible = False
        '
        'btnProd15
        '
        Me.btnProd15.BackColor = System.Drawing.Color.Gainsboro
        Me.btnProd15.CausesValidation = False
        Me.btnProd15.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProd15.ForeColor = System.Drawing.Color.Black
        Me.btnProd15.Location = New System.Drawing.Point(344, 267)
        Me.btnProd15.Name = "btnProd15"
        Me.btnProd15.Size = New System.Drawing.Size(160, 100)
        Me.btnProd15.TabIndex = 14
        Me.btnProd15.Text = "15"
        Me.btnProd15.UseMnemonic = False
        Me.btnProd15.UseVisualStyleBackColor = False
        Me.btnProd15.Visible = False
        '
        'btnProd14
        '
        Me.btnProd14.BackColor = System.Drawing.Color.Gainsboro
        Me.btnProd14.CausesValidation = False
        Me.btnProd14.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProd14.ForeColor = System.Drawing.Color.Black
        Me.btnProd14.Location = New System.Drawing.Point(178, 267)
        Me.btnProd14.Name = "btnProd14"
        Me.btnProd14.Size = New System.Drawing.Size(160, 100)
        Me.btnProd14.TabIndex = 13
        Me.btnProd14.Text = "14"
        Me.btnProd14.UseMnemonic = False
        Me.btnProd14.UseVisualStyleBackColor = False
        Me.btnProd14.Visible = False
        '
        'btnProd13
        '
        Me.btnProd13.BackColor = System.Drawing.Color.Gainsboro
        Me.btnProd13.CausesValidation = False
        Me.btnProd13.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProd13.ForeColor = System.Drawing.Color.Black
        Me.btnProd13.Location = New System.Drawing.Point(12, 267)
        Me.btnProd13.Name = "btnProd13"
        Me.btnProd13.Size = New System.Drawing.Size(160, 100)
        Me.btnProd13.TabIndex = 12
        Me.btnProd13.Text = "13"
        Me.btnProd13.UseMnemonic = False
        Me.btnProd13.UseVisualStyleBackColor = False
        Me.btnProd13.Visible = False
        '
        'btnProd24
        '
        Me.btnProd24.BackColor = System.Drawing.Color.Gainsboro
        Me.btnProd24.CausesValidation = False
        Me.btnProd24.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProd24.ForeColor = System.Drawing.Color.Black
        Me.btnProd24.Location = New System.Drawing.Point(842, 373)
        Me.btnProd24.Name = "btnProd24"
        Me.btnProd24.Size = New System.Drawing.Size(160, 100)
        Me.btnProd24.TabIndex = 23
        Me.btnProd24.Text = "24"
        Me.btnProd24.UseMnemonic = False
        Me.btnProd24.UseVisualStyleBackColor = False
        Me.btnProd24.Visible = False
        '
        'btnProd23
        '
        Me.btnProd23.BackColor = System.Drawing.Color.Gainsboro
        Me.btnProd23.CausesValidation = False
        Me.btnProd23.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProd23.ForeColor = System.Drawing.Color.Black
        Me.btnProd23.Location = New System.Drawing.Point(676, 373)
        Me.btnProd23.Name = "btnProd23"
        Me.btnProd23.Size = New System.Drawing.Size(160, 100)
        Me.btnProd23.TabIndex = 22
        Me.btnProd23.Text = "23"
        Me.btnProd23.UseMnemonic = False
        Me.btnProd23.UseVisualStyleBackColor = False
        Me.btnProd23.Visible = False
        '
        'btnProd22
        '
        Me.btnProd22.BackColor = System.Drawing.Color.Gainsboro
        Me.btnProd22.CausesValidation = False
        Me.btnProd22.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProd22.ForeColor = System.Drawing.Color.Black
        Me.btnProd22.Location = New System.Drawing.Point(510, 373)
        Me.btnProd22.Name = "btnProd22"
        Me.btnProd22.Size = New System.Drawing.Size(160, 100)
        Me.btnProd22.TabIndex = 21
        Me.btnProd22.Text = "22"
        Me.btnProd22.UseMnemonic = False
        Me.btnProd22.UseVisualStyleBackColor = False
        Me.btnProd22.Visible = False
        '
        'btnProd21
        '
        Me.btnProd21.BackColor = System.Drawing.Color.Gainsboro
        Me.btnProd21.CausesValidation = False
        Me.btnProd21.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProd21.ForeColor = System.Drawing.Color.Black
        Me.btnProd21.Location = New System.Drawing.Point(344, 373)
        Me.btnProd21.Name = "btnProd21"
        Me.btnProd21.Size = New System.Drawing.Size(160, 100)
        Me.btnProd21.TabIndex = 20
        Me.btnProd21.Text = "21"
        Me.btnProd21.UseMnemonic = False
        Me.btnProd21.UseVisualStyleBackColor = False
        Me.btnProd21.Visible = False
        '
        'btnProd20
        '
        Me.btnProd20.BackColor = System.Drawing.Color.Gainsboro
        Me.btnProd20.CausesValidation = False
        Me.btnProd20.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProd20.ForeColor = System.Drawing.Color.Black
        Me.btnProd20.Location = New System.Drawing.Point(178, 373)
        Me.btnProd20.Name = "btnProd20"
        Me.btnProd20.Size = New System.Drawing.Size(160, 100)
        Me.btnProd20.TabIndex = 19
        Me.btnProd20.Text = "20"
        Me.btnProd20.UseMnemonic = False
        Me.btnProd20.UseVisualStyleBackColor = False
        Me.btnProd20.Visible = False
        '
        'btnProd19
        '
        Me.btnProd19.BackColor = System.Drawing.Color.Gainsboro
        Me.btnProd19.CausesValidation = False
        Me.btnProd19.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProd19.ForeColor = System.Drawing.Color.Black
        Me.btnProd19.Location = New System.Drawing.Point(12, 373)
        Me.btnProd19.Name = "btnProd19"
        Me.btnProd19.Size = New System.Drawing.Size(160, 100)
        Me.btnProd19.TabIndex = 18
        Me.btnProd19.Text = "19"
        Me.btnProd19.UseMnemonic = False
        Me.btnProd19.UseVisualStyleBackColor = False
        Me.btnProd19.Visible = False
        '
        'btnProd30
        '
        Me.btnProd30.BackColor = System.Drawing.Color.Gainsboro
        Me.btnProd30.CausesValidation = False
        Me.btnProd30.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProd30.ForeColor = System.Drawing.Color.Black
        Me.btnProd30.Location = New System.Drawing.Point(842, 479)
        Me.btnProd30.Name = "btnProd30"
        Me.btnProd30.Size = New System.Drawing.Size(160, 100)
        Me.btnProd30.TabIndex = 29
        Me.btnProd30.Text = "30"
        Me.btnProd30.UseMnemonic = False
        Me.btnProd30.UseVisualStyleBackColor = False
        Me.btnProd30.Visible = False
        '
        'btnProd29
        '
        Me.btnProd29.BackColor = System.Drawing.Color.Gainsboro
        Me.btnProd29.CausesValidation = False
        Me.btnProd29.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProd29.ForeColor = System.Drawing.Color.Black
        Me.btnProd29.Location = New System.Drawing.Point(676, 479)
        Me.btnProd29.Name = "btnProd29"
        Me.btnProd29.Size = New System.Drawing.Size(160, 100)
        Me.btnProd29.TabIndex = 28
        Me.btnProd29.Text = "29"
        Me.btnProd29.UseMnemonic = False
        Me.btnProd29.UseVisualStyleBackColor = False
        Me.btnProd29.Visible = False
        '
        'btnProd28
        '
        Me.btnProd28.BackColor = System.Drawing.Color.Gainsboro
        Me.btnProd28.CausesValidation = False
        Me.btnProd28.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProd28.ForeColor = System.Drawing.Color.Black
        Me.btnProd28.Location = New System.Drawing.Point(510, 479)
        Me.btnProd28.Name = "btnProd28"
        Me.btnProd28.Size = New System.Drawing.Size(160, 100)
        Me.btnProd28.TabIndex = 27
        Me.btnProd28.Text = "28"
        Me.btnProd28.UseMnemonic = False
        Me.btnProd28.UseVisualStyleBackColor = False
        Me.btnProd28.Visible = False
        '
        'btnProd27
        '
        Me.btnProd27.BackColor = System.Drawing.Color.Gainsboro
        Me.btnProd27.CausesValidation = False
        Me.btnProd27.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProd27.ForeColor = System.Drawing.Color.Black
        Me.btnProd27.Location = New System.Drawing.Point(344, 479)
        Me.btnProd27.Name = "btnProd27"
        Me.btnProd27.Size = New System.Drawing.Size(160, 100)
        Me.btnProd27.TabIndex = 26
        Me.btnProd27.Text = "27"
        Me.btnProd27.UseMnemonic = False
        Me.btnProd27.UseVisualStyleBackColor = False
        Me.btnProd27.Visible = False
        '
        'btnProd26
        '
        Me.btnProd26.BackColor = System.Drawing.Color.Gainsboro
        Me.btnProd26.CausesValidation = False
        Me.btnProd26.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProd26.ForeColor = System.Drawing.Color.Black
        Me.btnProd26.Location = New System.Drawing.Point(178, 479)
        Me.btnProd26.Name = "btnProd26"
        Me.btnProd26.Size = New System.Drawing.Size(160, 100)
        Me.btnProd26.TabIndex = 25
        Me.btnProd26.Text = "26"
        Me.btnProd26.UseMnemonic = False
        Me.btnProd26.UseVisualStyleBackColor = False
        Me.btnProd26.Visible = False
        '
        'btnProd25
        '
        Me.btnProd25.BackColor = System.Drawing.Color.Gainsboro
        Me.btnProd25.CausesValidation = False
        Me.btnProd25.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProd25.ForeColor = System.Drawing.Color.Black
        Me.btnProd25.Location = New System.Drawing.Point(12, 479)
        Me.btnProd25.Name = "btnProd25"
        Me.btnProd25.Size = New System.Drawing.Size(160, 100)
        Me.btnProd25.TabIndex = 24
        Me.btnProd25.Text = "25"
        Me.btnProd25.UseMnemonic = False
        Me.btnProd25.UseVisualStyleBackColor = False
        Me.btnProd25.Visible = False
        '
        'btnProd36
        '
        Me.btnProd36.BackColor = System.Drawing.Color.Gainsboro
        Me.btnProd36.CausesValidation = False
        Me.btnProd36.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProd36.ForeColor = System.Drawing.Color.Black
        Me.btnProd36.Location = New System.Drawing.Point(842, 585)
        Me.btnProd36.Name = "btnProd36"
        Me.btnProd36.Size = New System.Drawing.Size(160, 100)
        Me.btnProd36.TabIndex = 35
        Me.btnProd36.Text = "36"
        Me.btnProd36.UseMnemonic = False
        Me.btnProd36.UseVisualStyleBackColor = False
        Me.btnProd36.Visible = False
        '
        'btnProd35
        '
        Me.btnProd35.BackColor = System.Drawing.Color.Gainsboro
        Me.btnProd35.CausesValidation = False
        Me.btnProd35.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProd35.ForeColor = System.Drawing.Color.Black
        Me.btnProd35.Location = New System.Drawing.Point(676, 585)
        Me.btnProd35.Name = "btnProd35"
        Me.btnProd35.Size = New System.Drawing.Size(160, 100)
        Me.btnProd35.TabIndex = 34
        Me.btnProd35.Text = "35"
        Me.btnProd35.UseMnemonic = False
        Me.btnProd35.UseVisualStyleBackColor = False
        Me.btnProd35.Visible = False
        '
        'btnProd34
        '
        Me.btnProd34.BackColor = System.Drawing.Color.Gainsboro
        Me.btnProd34.CausesValidation = False
        Me.btnProd34.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProd34.ForeColor = System.Drawing.Color.Black
        Me.btnProd34.Location = New System.Drawing.Point(510, 585)
        Me.btnProd34.Name = "btnProd34"
        Me.btnProd34.Size = New System.Drawing.Size(160, 100)
        Me.btnProd34.TabIndex = 33
        Me.btnProd34.Text = "34"
        Me.btnProd34.UseMnemonic = False
        Me.btnProd34.UseVisualStyleBackColor = False
        Me.btnProd34.Visible = False
        '
        'btnProd33
        '
        Me.btnProd33.BackColor = System.Drawing.Color.Gainsboro
        Me.btnProd33.CausesValidation = False
        Me.btnProd33.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProd33.ForeColor = System.Drawing.Color.Black
        Me.btnProd33.Location = New System.Drawing.Point(344, 585)
        Me.btnProd33.Name = "btnProd33"
        Me.btnProd33.Size = New System.Drawing.Size(160, 100)
        Me.btnProd33.TabIndex = 32
        Me.btnProd33.Text = "33"
        Me.btnProd33.UseMnemonic = False
        Me.btnProd33.UseVisualStyleBackColor = False
        Me.btnProd33.Visible = False
        '
        'btnProd32
        '
        Me.btnProd32.BackColor = System.Drawing.Color.Gainsboro
        Me.btnProd32.CausesValidation = False
        Me.btnProd32.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProd32.ForeColor = System.Drawing.Color.Black
        Me.btnProd32.Location = New System.Drawing.Point(178, 585)
        Me.btnProd32.Name = "btnProd32"
        Me.btnProd32.Size = New System.Drawing.Size(160, 100)
        Me.btnProd32.TabIndex = 31
        Me.btnProd32.Text = "32"
        Me.btnProd32.UseMnemonic = False
        Me.btnProd32.UseVisualStyleBackColor = False
        Me.btnProd32.Visible = False
        '
        'btnProd31
        '
        Me.btnProd31.BackColor = System.Drawing.Color.Gainsboro
        Me.btnProd31.CausesValidation = False
        Me.btnProd31.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProd31.ForeColor = System.Drawing.Color.Black
        Me.btnProd31.Location = New System.Drawing.Point(12, 585)
        Me.btnProd31.Name = "btnProd31"
        Me.btnProd31.Size = New System.Drawing.Size(160, 100)
        Me.btnProd31.TabIndex = 30
        Me.btnProd31.Text = "31"
        Me.btnProd31.UseMnemonic = False
        Me.btnProd31.UseVisualStyleBackColor = False
        Me.btnProd31.Visible = False
        '
        'FRMPOS108
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Lavender
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(1015, 772)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnProd36)
        Me.Controls.Add(Me.btnProd35)
        Me.Controls.Add(Me.btnProd34)
        Me.Controls.Add(Me.btnProd33)
        Me.Controls.Add(Me.btnProd32)
        Me.Controls.Add(Me.btnProd31)
        Me.Controls.Add(Me.btnProd30)
        Me.Controls.Add(Me.btnProd29)
        Me.Controls.Add(Me.btnProd28)
        Me.Controls.Add(Me.btnProd27)
        Me.Controls.Add(Me.btnProd26)
        Me.Controls.Add(Me.btnProd25)
        Me.Controls.Add(Me.btnProd24)
        Me.Controls.Add(Me.btnProd23)
        Me.Controls.Add(Me.btnProd22)
        Me.Controls.Add(Me.btnProd21)
        Me.Controls.Add(Me.btnProd20)
        Me.Controls.Add(Me.btnProd19)
        Me.Controls.Add(Me.btnProd18)
        Me.Controls.Add(Me.btnProd17)
        Me.Controls.Add(Me.btnProd16)
        Me.Controls.Add(Me.btnProd15)
        Me.Controls.Add(Me.btnProd14)
        Me.Controls.Add(Me.btnProd13)
        Me.Controls.Add(Me.btnProd12)
        Me.Controls.Add(Me.btnProd11)
        Me.Controls.Add(Me.btnProd10)
        Me.Controls.Add(Me.btnProd9)
        Me.Controls.Add(Me.btnProd8)
        Me.Controls.Add(Me.btnProd7)
        Me.Controls.Add(Me.btnProd6)
        Me.Controls.Add(Me.btnProd5)
        Me.Controls.Add(Me.btnProd4)
        Me.Controls.Add(Me.btnProd3)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.btnProd2)
        Me.Controls.Add(Me.btnProd1)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRMPOS108"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnProd1 As System.Windows.Forms.Button
    Friend WithEvents btnProd2 As System.Windows.Forms.Button
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents btnProd3 As System.Windows.Forms.Button
    Friend WithEvents btnProd4 As System.Windows.Forms.Button
    Friend WithEvents btnProd5 As System.Windows.Forms.Button
    Friend WithEvents btnProd6 As System.Windows.Forms.Button
    Friend WithEvents btnProd12 As System.Windows.Forms.Button
    Friend WithEvents btnProd11 As System.Windows.Forms.Button
    Friend WithEvents btnProd10 As System.Windows.Forms.Button
    Friend WithEvents btnProd9 As System.Windows.Forms.Button
    Friend WithEvents btnProd8 As System.Windows.Forms.Button
    Friend WithEvents btnProd7 As System.Windows.Forms.Button
    Friend WithEvents btnProd18 As System.Windows.Forms.Button
    Friend WithEvents btnProd17 As System.Windows.Forms.Button
    Friend WithEvents btnProd16 As System.Windows.Forms.Button
    Friend WithEvents btnProd15 As System.Windows.Forms.Button
    Friend WithEvents btnProd14 As System.Windows.Forms.Button
    Friend WithEvents btnProd13 As System.Windows.Forms.Button
    Friend WithEvents btnProd24 As System.Windows.Forms.Button
    Friend WithEvents btnProd23 As System.Windows.Forms.Button
    Friend WithEvents btnProd22 As System.Windows.Forms.Button
    Friend WithEvents btnProd21 As System.Windows.Forms.Button
    Friend WithEvents btnProd20 As System.Windows.Forms.Button
    Friend WithEvents btnProd19 As System.Windows.Forms.Button
    Friend WithEvents btnProd30 As System.Windows.Forms.Button
    Friend WithEvents btnProd29 As System.Windows.Forms.Button
    Friend WithEvents btnProd28 As System.Windows.Forms.Button
    Friend WithEvents btnProd27 As System.Windows.Forms.Button
    Friend WithEvents btnProd26 As System.Windows.Forms.Button
    Friend WithEvents btnProd25 As System.Windows.Forms.Button
    Friend WithEvents btnProd36 As System.Windows.Forms.Button
    Friend WithEvents btnProd35 As System.Windows.Forms.Button
    Friend WithEvents btnProd34 As System.Windows.Forms.Button
    Friend WithEvents btnProd33 As System.Windows.Forms.Button
    Friend WithEvents btnProd32 As System.Windows.Forms.Button
    Friend WithEvents btnProd31 As System.Windows.Forms.Button
End Class
