<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProductSelectionForm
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
        CloseButton = New System.Windows.Forms.Button()
        MenuButton01 = New System.Windows.Forms.Button()
        MenuButton02 = New System.Windows.Forms.Button()
        HeaderLabel = New System.Windows.Forms.Label()
        MenuButton03 = New System.Windows.Forms.Button()
        MenuButton04 = New System.Windows.Forms.Button()
        MenuButton05 = New System.Windows.Forms.Button()
        MenuButton06 = New System.Windows.Forms.Button()
        MenuButton12 = New System.Windows.Forms.Button()
        MenuButton11 = New System.Windows.Forms.Button()
        MenuButton10 = New System.Windows.Forms.Button()
        MenuButton09 = New System.Windows.Forms.Button()
        MenuButton08 = New System.Windows.Forms.Button()
        MenuButton07 = New System.Windows.Forms.Button()
        MenuButton18 = New System.Windows.Forms.Button()
        MenuButton17 = New System.Windows.Forms.Button()
        MenuButton16 = New System.Windows.Forms.Button()
        MenuButton15 = New System.Windows.Forms.Button()
        MenuButton14 = New System.Windows.Forms.Button()
        MenuButton13 = New System.Windows.Forms.Button()
        MenuButton24 = New System.Windows.Forms.Button()
        MenuButton23 = New System.Windows.Forms.Button()
        MenuButton22 = New System.Windows.Forms.Button()
        MenuButton21 = New System.Windows.Forms.Button()
        MenuButton20 = New System.Windows.Forms.Button()
        MenuButton19 = New System.Windows.Forms.Button()
        MenuButton30 = New System.Windows.Forms.Button()
        MenuButton29 = New System.Windows.Forms.Button()
        MenuButton28 = New System.Windows.Forms.Button()
        MenuButton27 = New System.Windows.Forms.Button()
        MenuButton26 = New System.Windows.Forms.Button()
        MenuButton25 = New System.Windows.Forms.Button()
        ConfirmButton = New System.Windows.Forms.Button()
        DocumentPrinter = New System.Windows.Forms.PrintDialog()
        SuspendLayout()
        ' 
        ' CloseButton
        ' 
        CloseButton.BackColor = Drawing.Color.AliceBlue
        CloseButton.CausesValidation = False
        CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        CloseButton.Font = New Drawing.Font("Century Gothic", 15.75F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        CloseButton.ForeColor = Drawing.Color.Black
        CloseButton.Location = New Drawing.Point(12, 688)
        CloseButton.Name = "CancelButton"
        CloseButton.Size = New Drawing.Size(990, 72)
        CloseButton.TabIndex = 37
        CloseButton.Text = "Cancel"
        CloseButton.UseVisualStyleBackColor = False
        ' 
        ' MenuButton01
        ' 
        MenuButton01.Anchor = System.Windows.Forms.AnchorStyles.None
        MenuButton01.BackColor = Drawing.Color.Crimson
        MenuButton01.CausesValidation = False
        MenuButton01.Font = New Drawing.Font("Century Gothic", 9.75F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        MenuButton01.ForeColor = Drawing.Color.Black
        MenuButton01.Location = New Drawing.Point(12, 55)
        MenuButton01.Name = "button1"
        MenuButton01.Size = New Drawing.Size(160, 100)
        MenuButton01.TabIndex = 0
        MenuButton01.Text = "Table1"
        MenuButton01.UseMnemonic = False
        MenuButton01.UseVisualStyleBackColor = False
        MenuButton01.Visible = False
        ' 
        ' MenuButton02
        ' 
        MenuButton02.BackColor = Drawing.Color.Crimson
        MenuButton02.CausesValidation = False
        MenuButton02.Font = New Drawing.Font("Century Gothic", 9.75F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        MenuButton02.ForeColor = Drawing.Color.Black
        MenuButton02.Location = New Drawing.Point(178, 55)
        MenuButton02.Name = "button2"
        MenuButton02.Size = New Drawing.Size(160, 100)
        MenuButton02.TabIndex = 1
        MenuButton02.Text = "Table2"
        MenuButton02.UseMnemonic = False
        MenuButton02.UseVisualStyleBackColor = False
        MenuButton02.Visible = False
        ' 
        ' HeaderLabel
        ' 
        HeaderLabel.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        HeaderLabel.BackColor = Drawing.Color.Transparent
        HeaderLabel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        HeaderLabel.Font = New Drawing.Font("Segoe UI Semibold", 18F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        HeaderLabel.ForeColor = Drawing.Color.SteelBlue
        HeaderLabel.Location = New Drawing.Point(0, 0)
        HeaderLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        HeaderLabel.Name = "button3"
        HeaderLabel.Size = New Drawing.Size(990, 38)
        HeaderLabel.TabIndex = 251
        HeaderLabel.Text = "Select a Table"
        HeaderLabel.TextAlign = Drawing.ContentAlignment.MiddleCenter
        ' 
        ' MenuButton03
        ' 
        MenuButton03.BackColor = Drawing.Color.Crimson
        MenuButton03.CausesValidation = False
        MenuButton03.Font = New Drawing.Font("Century Gothic", 9.75F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        MenuButton03.ForeColor = Drawing.Color.Black
        MenuButton03.Location = New Drawing.Point(344, 55)
        MenuButton03.Name = "lblTableMap"
        MenuButton03.Size = New Drawing.Size(160, 100)
        MenuButton03.TabIndex = 2
        MenuButton03.Text = "Table3"
        MenuButton03.UseMnemonic = False
        MenuButton03.UseVisualStyleBackColor = False
        MenuButton03.Visible = False
        ' 
        ' MenuButton04
        ' 
        MenuButton04.BackColor = Drawing.Color.Crimson
        MenuButton04.CausesValidation = False
        MenuButton04.Font = New Drawing.Font("Century Gothic", 9.75F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        MenuButton04.ForeColor = Drawing.Color.Black
        MenuButton04.Location = New Drawing.Point(510, 55)
        MenuButton04.Name = "button5"
        MenuButton04.Size = New Drawing.Size(160, 100)
        MenuButton04.TabIndex = 3
        MenuButton04.Text = "Table4"
        MenuButton04.UseMnemonic = False
        MenuButton04.UseVisualStyleBackColor = False
        MenuButton04.Visible = False
        ' 
        ' MenuButton05
        ' 
        MenuButton05.BackColor = Drawing.Color.Crimson
        MenuButton05.CausesValidation = False
        MenuButton05.Font = New Drawing.Font("Century Gothic", 9.75F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        MenuButton05.ForeColor = Drawing.Color.Black
        MenuButton05.Location = New Drawing.Point(676, 55)
        MenuButton05.Name = "button6"
        MenuButton05.Size = New Drawing.Size(160, 100)
        MenuButton05.TabIndex = 4
        MenuButton05.Text = "Table5"
        MenuButton05.UseMnemonic = False
        MenuButton05.UseVisualStyleBackColor = False
        MenuButton05.Visible = False
        ' 
        ' MenuButton06
        ' 
        MenuButton06.BackColor = Drawing.Color.Crimson
        MenuButton06.CausesValidation = False
        MenuButton06.Font = New Drawing.Font("Century Gothic", 9.75F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        MenuButton06.ForeColor = Drawing.Color.Black
        MenuButton06.Location = New Drawing.Point(842, 55)
        MenuButton06.Name = "button7"
        MenuButton06.Size = New Drawing.Size(160, 100)
        MenuButton06.TabIndex = 5
        MenuButton06.Text = "Table6"
        MenuButton06.UseMnemonic = False
        MenuButton06.UseVisualStyleBackColor = False
        MenuButton06.Visible = False
        ' 
        ' MenuButton12
        ' 
        MenuButton12.BackColor = Drawing.Color.Crimson
        MenuButton12.CausesValidation = False
        MenuButton12.Font = New Drawing.Font("Century Gothic", 9.75F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        MenuButton12.ForeColor = Drawing.Color.Black
        MenuButton12.Location = New Drawing.Point(842, 161)
        MenuButton12.Name = "button8"
        MenuButton12.Size = New Drawing.Size(160, 100)
        MenuButton12.TabIndex = 11
        MenuButton12.Text = "Table12"
        MenuButton12.UseMnemonic = False
        MenuButton12.UseVisualStyleBackColor = False
        MenuButton12.Visible = False
        ' 
        ' MenuButton11
        ' 
        MenuButton11.BackColor = Drawing.Color.Crimson
        MenuButton11.CausesValidation = False
        MenuButton11.Font = New Drawing.Font("Century Gothic", 9.75F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        MenuButton11.ForeColor = Drawing.Color.Black
        MenuButton11.Location = New Drawing.Point(676, 161)
        MenuButton11.Name = "button9"
        MenuButton11.Size = New Drawing.Size(160, 100)
        MenuButton11.TabIndex = 10
        MenuButton11.Text = "Table11"
        MenuButton11.UseMnemonic = False
        MenuButton11.UseVisualStyleBackColor = False
        MenuButton11.Visible = False
        ' 
        ' MenuButton10
        ' 
        MenuButton10.BackColor = Drawing.Color.Crimson
        MenuButton10.CausesValidation = False
        MenuButton10.Font = New Drawing.Font("Century Gothic", 9.75F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        MenuButton10.ForeColor = Drawing.Color.Black
        MenuButton10.Location = New Drawing.Point(510, 161)
        MenuButton10.Name = "button10"
        MenuButton10.Size = New Drawing.Size(160, 100)
        MenuButton10.TabIndex = 9
        MenuButton10.Text = "Table10"
        MenuButton10.UseMnemonic = False
        MenuButton10.UseVisualStyleBackColor = False
        MenuButton10.Visible = False
        ' 
        ' MenuButton09
        ' 
        MenuButton09.BackColor = Drawing.Color.Crimson
        MenuButton09.CausesValidation = False
        MenuButton09.Font = New Drawing.Font("Century Gothic", 9.75F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        MenuButton09.ForeColor = Drawing.Color.Black
        MenuButton09.Location = New Drawing.Point(344, 161)
        MenuButton09.Name = "button11"
        MenuButton09.Size = New Drawing.Size(160, 100)
        MenuButton09.TabIndex = 8
        MenuButton09.Text = "Table9"
        MenuButton09.UseMnemonic = False
        MenuButton09.UseVisualStyleBackColor = False
        MenuButton09.Visible = False
        ' 
        ' MenuButton08
        ' 
        MenuButton08.BackColor = Drawing.Color.Crimson
        MenuButton08.CausesValidation = False
        MenuButton08.Font = New Drawing.Font("Century Gothic", 9.75F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        MenuButton08.ForeColor = Drawing.Color.Black
        MenuButton08.Location = New Drawing.Point(178, 161)
        MenuButton08.Name = "button12"
        MenuButton08.Size = New Drawing.Size(160, 100)
        MenuButton08.TabIndex = 7
        MenuButton08.Text = "Table8"
        MenuButton08.UseMnemonic = False
        MenuButton08.UseVisualStyleBackColor = False
        MenuButton08.Visible = False
        ' 
        ' MenuButton07
        ' 
        MenuButton07.Anchor = System.Windows.Forms.AnchorStyles.None
        MenuButton07.BackColor = Drawing.Color.Crimson
        MenuButton07.CausesValidation = False
        MenuButton07.Font = New Drawing.Font("Century Gothic", 9.75F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        MenuButton07.ForeColor = Drawing.Color.Black
        MenuButton07.Location = New Drawing.Point(12, 161)
        MenuButton07.Name = "button13"
        MenuButton07.Size = New Drawing.Size(160, 100)
        MenuButton07.TabIndex = 6
        MenuButton07.Text = "Table7"
        MenuButton07.UseMnemonic = False
        MenuButton07.UseVisualStyleBackColor = False
        MenuButton07.Visible = False
        ' 
        ' MenuButton18
        ' 
        MenuButton18.BackColor = Drawing.Color.Crimson
        MenuButton18.CausesValidation = False
        MenuButton18.Font = New Drawing.Font("Century Gothic", 9.75F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        MenuButton18.ForeColor = Drawing.Color.Black
        MenuButton18.Location = New Drawing.Point(842, 267)
        MenuButton18.Name = "button14"
        MenuButton18.Size = New Drawing.Size(160, 100)
        MenuButton18.TabIndex = 17
        MenuButton18.Text = "Table18"
        MenuButton18.UseMnemonic = False
        MenuButton18.UseVisualStyleBackColor = False
        MenuButton18.Visible = False
        ' 
        ' MenuButton17
        ' 
        MenuButton17.BackColor = Drawing.Color.Crimson
        MenuButton17.CausesValidation = False
        MenuButton17.Font = New Drawing.Font("Century Gothic", 9.75F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        MenuButton17.ForeColor = Drawing.Color.Black
        MenuButton17.Location = New Drawing.Point(676, 267)
        MenuButton17.Name = "button15"
        MenuButton17.Size = New Drawing.Size(160, 100)
        MenuButton17.TabIndex = 16
        MenuButton17.Text = "Table17"
        MenuButton17.UseMnemonic = False
        MenuButton17.UseVisualStyleBackColor = False
        MenuButton17.Visible = False
        ' 
        ' MenuButton16
        ' 
        MenuButton16.BackColor = Drawing.Color.Crimson
        MenuButton16.CausesValidation = False
        MenuButton16.Font = New Drawing.Font("Century Gothic", 9.75F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        MenuButton16.ForeColor = Drawing.Color.Black
        MenuButton16.Location = New Drawing.Point(510, 267)
        MenuButton16.Name = "button16"
        MenuButton16.Size = New Drawing.Size(160, 100)
        MenuButton16.TabIndex = 15
        MenuButton16.Text = "Table16"
        MenuButton16.UseMnemonic = False
        MenuButton16.UseVisualStyleBackColor = False
        MenuButton16.Visible = False
        ' 
        ' MenuButton15
        ' 
        MenuButton15.BackColor = Drawing.Color.Crimson
        MenuButton15.CausesValidation = False
        MenuButton15.Font = New Drawing.Font("Century Gothic", 9.75F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        MenuButton15.ForeColor = Drawing.Color.Black
        MenuButton15.Location = New Drawing.Point(344, 267)
        MenuButton15.Name = "button17"
        MenuButton15.Size = New Drawing.Size(160, 100)
        MenuButton15.TabIndex = 14
        MenuButton15.Text = "Table15"
        MenuButton15.UseMnemonic = False
        MenuButton15.UseVisualStyleBackColor = False
        MenuButton15.Visible = False
        ' 
        ' MenuButton14
        ' 
        MenuButton14.BackColor = Drawing.Color.Crimson
        MenuButton14.CausesValidation = False
        MenuButton14.Font = New Drawing.Font("Century Gothic", 9.75F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        MenuButton14.ForeColor = Drawing.Color.Black
        MenuButton14.Location = New Drawing.Point(178, 267)
        MenuButton14.Name = "button18"
        MenuButton14.Size = New Drawing.Size(160, 100)
        MenuButton14.TabIndex = 13
        MenuButton14.Text = "Table14"
        MenuButton14.UseMnemonic = False
        MenuButton14.UseVisualStyleBackColor = False
        MenuButton14.Visible = False
        ' 
        ' MenuButton13
        ' 
        MenuButton13.Anchor = System.Windows.Forms.AnchorStyles.None
        MenuButton13.BackColor = Drawing.Color.Crimson
        MenuButton13.CausesValidation = False
        MenuButton13.Font = New Drawing.Font("Century Gothic", 9.75F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        MenuButton13.ForeColor = Drawing.Color.Black
        MenuButton13.Location = New Drawing.Point(12, 267)
        MenuButton13.Name = "button19"
        MenuButton13.Size = New Drawing.Size(160, 100)
        MenuButton13.TabIndex = 12
        MenuButton13.Text = "Table13"
        MenuButton13.UseMnemonic = False
        MenuButton13.UseVisualStyleBackColor = False
        MenuButton13.Visible = False
        ' 
        ' MenuButton24
        ' 
        MenuButton24.BackColor = Drawing.Color.Crimson
        MenuButton24.CausesValidation = False
        MenuButton24.Font = New Drawing.Font("Century Gothic", 9.75F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        MenuButton24.ForeColor = Drawing.Color.Black
        MenuButton24.Location = New Drawing.Point(842, 373)
        MenuButton24.Name = "button20"
        MenuButton24.Size = New Drawing.Size(160, 100)
        MenuButton24.TabIndex = 23
        MenuButton24.Text = "Table24"
        MenuButton24.UseMnemonic = False
        MenuButton24.UseVisualStyleBackColor = False
        MenuButton24.Visible = False
        ' 
        ' MenuButton23
        ' 
        MenuButton23.BackColor = Drawing.Color.Crimson
        MenuButton23.CausesValidation = False
        MenuButton23.Font = New Drawing.Font("Century Gothic", 9.75F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        MenuButton23.ForeColor = Drawing.Color.Black
        MenuButton23.Location = New Drawing.Point(676, 373)
        MenuButton23.Name = "button21"
        MenuButton23.Size = New Drawing.Size(160, 100)
        MenuButton23.TabIndex = 22
        MenuButton23.Text = "Table23"
        MenuButton23.UseMnemonic = False
        MenuButton23.UseVisualStyleBackColor = False
        MenuButton23.Visible = False
        ' 
        ' MenuButton22
        ' 
        MenuButton22.BackColor = Drawing.Color.Crimson
        MenuButton22.CausesValidation = False
        MenuButton22.Font = New Drawing.Font("Century Gothic", 9.75F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        MenuButton22.ForeColor = Drawing.Color.Black
        MenuButton22.Location = New Drawing.Point(510, 373)
        MenuButton22.Name = "button22"
        MenuButton22.Size = New Drawing.Size(160, 100)
        MenuButton22.TabIndex = 21
        MenuButton22.Text = "Table22"
        MenuButton22.UseMnemonic = False
        MenuButton22.UseVisualStyleBackColor = False
        MenuButton22.Visible = False
        ' 
        ' MenuButton21
        ' 
        MenuButton21.BackColor = Drawing.Color.Crimson
        MenuButton21.CausesValidation = False
        MenuButton21.Font = New Drawing.Font("Century Gothic", 9.75F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        MenuButton21.ForeColor = Drawing.Color.Black
        MenuButton21.Location = New Drawing.Point(344, 373)
        MenuButton21.Name = "button23"
        MenuButton21.Size = New Drawing.Size(160, 100)
        MenuButton21.TabIndex = 20
        MenuButton21.Text = "Table21"
        MenuButton21.UseMnemonic = False
        MenuButton21.UseVisualStyleBackColor = False
        MenuButton21.Visible = False
        ' 
        ' MenuButton20
        ' 
        MenuButton20.BackColor = Drawing.Color.Crimson
        MenuButton20.CausesValidation = False
        MenuButton20.Font = New Drawing.Font("Century Gothic", 9.75F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        MenuButton20.ForeColor = Drawing.Color.Black
        MenuButton20.Location = New Drawing.Point(178, 373)
        MenuButton20.Name = "button24"
        MenuButton20.Size = New Drawing.Size(160, 100)
        MenuButton20.TabIndex = 19
        MenuButton20.Text = "Table20"
        MenuButton20.UseMnemonic = False
        MenuButton20.UseVisualStyleBackColor = False
        MenuButton20.Visible = False
        ' 
        ' MenuButton19
        ' 
        MenuButton19.Anchor = System.Windows.Forms.AnchorStyles.None
        MenuButton19.BackColor = Drawing.Color.Crimson
        MenuButton19.CausesValidation = False
        MenuButton19.Font = New Drawing.Font("Century Gothic", 9.75F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        MenuButton19.ForeColor = Drawing.Color.Black
        MenuButton19.Location = New Drawing.Point(12, 373)
        MenuButton19.Name = "button25"
        MenuButton19.Size = New Drawing.Size(160, 100)
        MenuButton19.TabIndex = 18
        MenuButton19.Text = "Table19"
        MenuButton19.UseMnemonic = False
        MenuButton19.UseVisualStyleBackColor = False
        MenuButton19.Visible = False
        ' 
        ' MenuButton30
        ' 
        MenuButton30.BackColor = Drawing.Color.Crimson
        MenuButton30.CausesValidation = False
        MenuButton30.Font = New Drawing.Font("Century Gothic", 9.75F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        MenuButton30.ForeColor = Drawing.Color.Black
        MenuButton30.Location = New Drawing.Point(842, 479)
        MenuButton30.Name = "button26"
        MenuButton30.Size = New Drawing.Size(160, 100)
        MenuButton30.TabIndex = 29
        MenuButton30.Text = "Table30"
        MenuButton30.UseMnemonic = False
        MenuButton30.UseVisualStyleBackColor = False
        MenuButton30.Visible = False
        ' 
        ' MenuButton29
        ' 
        MenuButton29.BackColor = Drawing.Color.Crimson
        MenuButton29.CausesValidation = False
        MenuButton29.Font = New Drawing.Font("Century Gothic", 9.75F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        MenuButton29.ForeColor = Drawing.Color.Black
        MenuButton29.Location = New Drawing.Point(676, 479)
        MenuButton29.Name = "button27"
        MenuButton29.Size = New Drawing.Size(160, 100)
        MenuButton29.TabIndex = 28
        MenuButton29.Text = "Table29"
        MenuButton29.UseMnemonic = False
        MenuButton29.UseVisualStyleBackColor = False
        MenuButton29.Visible = False
        ' 
        ' MenuButton28
        ' 
        MenuButton28.BackColor = Drawing.Color.Crimson
        MenuButton28.CausesValidation = False
        MenuButton28.Font = New Drawing.Font("Century Gothic", 9.75F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        MenuButton28.ForeColor = Drawing.Color.Black
        MenuButton28.Location = New Drawing.Point(510, 479)
        MenuButton28.Name = "button28"
        MenuButton28.Size = New Drawing.Size(160, 100)
        MenuButton28.TabIndex = 27
        MenuButton28.Text = "Table28"
        MenuButton28.UseMnemonic = False
        MenuButton28.UseVisualStyleBackColor = False
        MenuButton28.Visible = False
        ' 
        ' MenuButton27
        ' 
        MenuButton27.BackColor = Drawing.Color.Crimson
        MenuButton27.CausesValidation = False
        MenuButton27.Font = New Drawing.Font("Century Gothic", 9.75F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        MenuButton27.ForeColor = Drawing.Color.Black
        MenuButton27.Location = New Drawing.Point(344, 479)
        MenuButton27.Name = "button29"
        MenuButton27.Size = New Drawing.Size(160, 100)
        MenuButton27.TabIndex = 26
        MenuButton27.Text = "Table27"
        MenuButton27.UseMnemonic = False
        MenuButton27.UseVisualStyleBackColor = False
        MenuButton27.Visible = False
        ' 
        ' MenuButton26
        ' 
        MenuButton26.BackColor = Drawing.Color.Crimson
        MenuButton26.CausesValidation = False
        MenuButton26.Font = New Drawing.Font("Century Gothic", 9.75F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        MenuButton26.ForeColor = Drawing.Color.Black
        MenuButton26.Location = New Drawing.Point(178, 479)
        MenuButton26.Name = "button30"
        MenuButton26.Size = New Drawing.Size(160, 100)
        MenuButton26.TabIndex = 25
        MenuButton26.Text = "Table26"
        MenuButton26.UseMnemonic = False
        MenuButton26.UseVisualStyleBackColor = False
        MenuButton26.Visible = False
        ' 
        ' MenuButton25
        ' 
        MenuButton25.Anchor = System.Windows.Forms.AnchorStyles.None
        MenuButton25.BackColor = Drawing.Color.Crimson
        MenuButton25.CausesValidation = False
        MenuButton25.Font = New Drawing.Font("Century Gothic", 9.75F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        MenuButton25.ForeColor = Drawing.Color.Black
        MenuButton25.Location = New Drawing.Point(12, 479)
        MenuButton25.Name = "button31"
        MenuButton25.Size = New Drawing.Size(160, 100)
        MenuButton25.TabIndex = 24
        MenuButton25.Text = "Table25"
        MenuButton25.UseMnemonic = False
        MenuButton25.UseVisualStyleBackColor = False
        MenuButton25.Visible = False
        ' 
        ' ConfirmButton
        ' 
        ConfirmButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        ConfirmButton.AutoSize = True
        ConfirmButton.BackColor = Drawing.Color.Crimson
        ConfirmButton.CausesValidation = False
        ConfirmButton.Font = New Drawing.Font("Century Gothic", 12.75F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        ConfirmButton.ForeColor = Drawing.Color.Black
        ConfirmButton.Location = New Drawing.Point(12, 585)
        ConfirmButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        ConfirmButton.Name = "button32"
        ConfirmButton.Size = New Drawing.Size(990, 97)
        ConfirmButton.TabIndex = 254
        ConfirmButton.Text = "Are you sure you wish to proceed?"
        ConfirmButton.UseVisualStyleBackColor = False
        ' 
        ' DocumentPrinter
        ' 
        DocumentPrinter.UseEXDialog = True
        ' 
        ' ProductSelectionForm
        ' 
        AutoScaleDimensions = New Drawing.SizeF(9F, 20F)
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        BackColor = Drawing.Color.Lavender
        CancelButton = CloseButton
        ClientSize = New Drawing.Size(1015, 764)
        ControlBox = False
        Controls.Add(ConfirmButton)
        Controls.Add(MenuButton30)
        Controls.Add(MenuButton29)
        Controls.Add(MenuButton28)
        Controls.Add(MenuButton27)
        Controls.Add(MenuButton26)
        Controls.Add(MenuButton25)
        Controls.Add(MenuButton24)
        Controls.Add(MenuButton23)
        Controls.Add(MenuButton22)
        Controls.Add(MenuButton21)
        Controls.Add(MenuButton20)
        Controls.Add(MenuButton19)
        Controls.Add(MenuButton18)
        Controls.Add(MenuButton17)
        Controls.Add(MenuButton16)
        Controls.Add(MenuButton15)
        Controls.Add(MenuButton14)
        Controls.Add(MenuButton13)
        Controls.Add(MenuButton12)
        Controls.Add(MenuButton11)
        Controls.Add(MenuButton10)
        Controls.Add(MenuButton09)
        Controls.Add(MenuButton08)
        Controls.Add(MenuButton07)
        Controls.Add(MenuButton06)
        Controls.Add(MenuButton05)
        Controls.Add(MenuButton04)
        Controls.Add(MenuButton03)
        Controls.Add(HeaderLabel)
        Controls.Add(MenuButton02)
        Controls.Add(MenuButton01)
        Controls.Add(CloseButton)
        Font = New Drawing.Font("Century Gothic", 12F, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CByte(0))
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        KeyPreview = True
        Margin = New System.Windows.Forms.Padding(4)
        MaximizeBox = False
        MinimizeBox = False
        Name = "ProductSelectionForm"
        StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        TopMost = True
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents CloseButton As Button
    Friend WithEvents MenuButton01 As Button
    Friend WithEvents MenuButton02 As Button
    Friend WithEvents HeaderLabel As Label
    Friend WithEvents MenuButton03 As Button
    Friend WithEvents MenuButton04 As Button
    Friend WithEvents MenuButton05 As Button
    Friend WithEvents MenuButton06 As Button
    Friend WithEvents MenuButton12 As Button
    Friend WithEvents MenuButton11 As Button
    Friend WithEvents MenuButton10 As Button
    Friend WithEvents MenuButton09 As Button
    Friend WithEvents MenuButton08 As Button
    Friend WithEvents MenuButton07 As Button
    Friend WithEvents MenuButton18 As Button
    Friend WithEvents MenuButton17 As Button
    Friend WithEvents MenuButton16 As Button
    Friend WithEvents MenuButton15 As Button
    Friend WithEvents MenuButton14 As Button
    Friend WithEvents MenuButton13 As Button
    Friend WithEvents MenuButton24 As Button
    Friend WithEvents MenuButton23 As Button
    Friend WithEvents MenuButton22 As Button
    Friend WithEvents MenuButton21 As Button
    Friend WithEvents MenuButton20 As Button
    Friend WithEvents MenuButton19 As Button
    Friend WithEvents MenuButton30 As Button
    Friend WithEvents MenuButton29 As Button
    Friend WithEvents MenuButton28 As Button
    Friend WithEvents MenuButton27 As Button
    Friend WithEvents MenuButton26 As Button
    Friend WithEvents MenuButton25 As Button
    Friend WithEvents ConfirmButton As Button
    Friend WithEvents DocumentPrinter As PrintDialog
End Class
