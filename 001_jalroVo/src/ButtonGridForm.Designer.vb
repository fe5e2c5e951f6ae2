Partial NotInheritable Class ButtonGridForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents ActionButton01 As Button
    Friend WithEvents ActionButton02 As Button
    Friend WithEvents ActionButton03 As Button
    Friend WithEvents ActionButton04 As Button
    Friend WithEvents ActionButton05 As Button
    Friend WithEvents ActionButton06 As Button
    Friend WithEvents ActionButton07 As Button
    Friend WithEvents ActionButton08 As Button
    Friend WithEvents ActionButton09 As Button
    Friend WithEvents ActionButton10 As Button
    Friend WithEvents ActionButton11 As Button
    Friend WithEvents ActionButton12 As Button
    Friend WithEvents ActionButton13 As Button
    Friend WithEvents ActionButton14 As Button
    Friend WithEvents ActionButton15 As Button
    Friend WithEvents ActionButton16 As Button
    Friend WithEvents ActionButton17 As Button
    Friend WithEvents ActionButton18 As Button
    Friend WithEvents ActionButton19 As Button
    Friend WithEvents ActionButton20 As Button
    Friend WithEvents ActionButton21 As Button
    Friend WithEvents ActionButton22 As Button
    Friend WithEvents ActionButton23 As Button
    Friend WithEvents ActionButton24 As Button
    Friend WithEvents ActionButton25 As Button
    Friend WithEvents ActionButton26 As Button
    Friend WithEvents ActionButton27 As Button
    Friend WithEvents ActionButton28 As Button
    Friend WithEvents ActionButton29 As Button
    Friend WithEvents ActionButton30 As Button
    Friend WithEvents ActionButton31 As Button
    Friend WithEvents ActionButton32 As Button
    Friend WithEvents ActionButton33 As Button
    Friend WithEvents ActionButton34 As Button
    Friend WithEvents ActionButton35 As Button
    Friend WithEvents ActionButton36 As Button
    Friend WithEvents PrintSetupDialog As PrintDialog
    Friend WithEvents ResultsGrid As DataGridView
    Friend WithEvents ResultsColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents ResultsColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents ResultsColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents ResultsColumn4 As DataGridViewTextBoxColumn
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.MainTabs = New System.Windows.Forms.TabControl()
        Me.FirstTab = New System.Windows.Forms.TabPage()
        Me.SecondTab = New System.Windows.Forms.TabPage()
        Me.ThirdTab = New System.Windows.Forms.TabPage()
        Me.FourthTab = New System.Windows.Forms.TabPage()
        Me.FifthTab = New System.Windows.Forms.TabPage()
        Me.SixthTab = New System.Windows.Forms.TabPage()
        Me.ActionButton32 = New System.Windows.Forms.Button()
        Me.ActionButton33 = New System.Windows.Forms.Button()
        Me.ActionButton34 = New System.Windows.Forms.Button()
        Me.ActionButton35 = New System.Windows.Forms.Button()
        Me.ActionButton36 = New System.Windows.Forms.Button()
        Me.ExtraButton = New System.Windows.Forms.Button()
        Me.PrintSetupDialog = New System.Windows.Forms.PrintDialog()
        Me.MainTabs.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainTabs
        '
        Me.MainTabs.Controls.Add(Me.FirstTab)
        Me.MainTabs.Controls.Add(Me.SecondTab)
        Me.MainTabs.Controls.Add(Me.ThirdTab)
        Me.MainTabs.Controls.Add(Me.FourthTab)
        Me.MainTabs.Controls.Add(Me.FifthTab)
        Me.MainTabs.Controls.Add(Me.SixthTab)
        Me.MainTabs.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainTabs.Location = New System.Drawing.Point(12, 12)
        Me.MainTabs.Name = "MainTabs"
        Me.MainTabs.SelectedIndex = 0
        Me.MainTabs.Size = New System.Drawing.Size(990, 570)
        Me.MainTabs.TabIndex = 0
        '
        'FirstTab
        '
        Me.FirstTab.BackColor = System.Drawing.Color.White
        Me.FirstTab.Name = "FirstTab"
        Me.FirstTab.Text = "1 - 30"
        '
        'SecondTab
        '
        Me.SecondTab.BackColor = System.Drawing.Color.White
        Me.SecondTab.Name = "SecondTab"
        Me.SecondTab.Text = "31 - 60"
        '
        'ThirdTab
        '
        Me.ThirdTab.BackColor = System.Drawing.Color.White
        Me.ThirdTab.Name = "ThirdTab"
        Me.ThirdTab.Text = "61 - 90"
        '
        'FourthTab
        '
        Me.FourthTab.BackColor = System.Drawing.Color.White
        Me.FourthTab.Name = "FourthTab"
        Me.FourthTab.Text = "91 - 120"
        '
        'FifthTab
        '
        Me.FifthTab.BackColor = System.Drawing.Color.White
        Me.FifthTab.Name = "FifthTab"
        Me.FifthTab.Text = "121 - 150"
        '
        'SixthTab
        '
        Me.SixthTab.BackColor = System.Drawing.Color.White
        Me.SixthTab.Name = "SixthTab"
        Me.SixthTab.Text = "151 - 180"
        'Table buttons: 30 per tab, numbered 1-180 in their Text, which LoadTables matches against the row count.
        For i As Integer = 0 To 179
            Dim tableButton As New System.Windows.Forms.Button With {.BackColor = System.Drawing.Color.Gainsboro, .Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold), .Location = New System.Drawing.Point(6 + (i Mod 6) * 161, 6 + (i Mod 30) \ 6 * 101), .Size = New System.Drawing.Size(155, 95), .Text = (i + 1).ToString, .Visible = False}
            AddHandler tableButton.Click, AddressOf SelectTable
            AddHandler tableButton.Enter, AddressOf CaptureButtonColor
            AddHandler tableButton.Leave, AddressOf RestoreButtonColor
            Me.MainTabs.TabPages(i \ 30).Controls.Add(tableButton)
        Next
        '
        'ActionButton32
        '
        Me.ActionButton32.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ActionButton32.Location = New System.Drawing.Point(12, 594)
        Me.ActionButton32.Name = "ActionButton32"
        Me.ActionButton32.Size = New System.Drawing.Size(160, 72)
        Me.ActionButton32.TabIndex = 1
        Me.ActionButton32.Text = "Reprint Order"
        Me.ActionButton32.UseVisualStyleBackColor = True
        Me.ActionButton32.Visible = False
        '
        'ActionButton33
        '
        Me.ActionButton33.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ActionButton33.Location = New System.Drawing.Point(178, 594)
        Me.ActionButton33.Name = "ActionButton33"
        Me.ActionButton33.Size = New System.Drawing.Size(160, 72)
        Me.ActionButton33.TabIndex = 2
        Me.ActionButton33.Text = "Recall"
        Me.ActionButton33.UseVisualStyleBackColor = True
        Me.ActionButton33.Visible = False
        '
        'ActionButton34
        '
        Me.ActionButton34.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ActionButton34.Location = New System.Drawing.Point(344, 594)
        Me.ActionButton34.Name = "ActionButton34"
        Me.ActionButton34.Size = New System.Drawing.Size(160, 72)
        Me.ActionButton34.TabIndex = 3
        Me.ActionButton34.Text = "Order"
        Me.ActionButton34.UseVisualStyleBackColor = True
        Me.ActionButton34.Visible = False
        '
        'ActionButton35
        '
        Me.ActionButton35.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ActionButton35.Location = New System.Drawing.Point(510, 594)
        Me.ActionButton35.Name = "ActionButton35"
        Me.ActionButton35.Size = New System.Drawing.Size(160, 72)
        Me.ActionButton35.TabIndex = 4
        Me.ActionButton35.Text = "Release"
        Me.ActionButton35.UseVisualStyleBackColor = True
        Me.ActionButton35.Visible = False
        '
        'ActionButton36
        '
        Me.ActionButton36.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ActionButton36.Location = New System.Drawing.Point(676, 594)
        Me.ActionButton36.Name = "ActionButton36"
        Me.ActionButton36.Size = New System.Drawing.Size(160, 72)
        Me.ActionButton36.TabIndex = 5
        Me.ActionButton36.Text = "Reprint Saved"
        Me.ActionButton36.UseVisualStyleBackColor = True
        Me.ActionButton36.Visible = False
        '
        'ExtraButton
        '
        Me.ExtraButton.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExtraButton.Location = New System.Drawing.Point(842, 594)
        Me.ExtraButton.Name = "ExtraButton"
        Me.ExtraButton.Size = New System.Drawing.Size(160, 72)
        Me.ExtraButton.TabIndex = 6
        Me.ExtraButton.Text = "Reprint Receipt"
        Me.ExtraButton.UseVisualStyleBackColor = True
        '
        'ButtonGridForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1015, 680)
        Me.Controls.Add(Me.MainTabs)
        Me.Controls.Add(Me.ActionButton32)
        Me.Controls.Add(Me.ActionButton33)
        Me.Controls.Add(Me.ActionButton34)
        Me.Controls.Add(Me.ActionButton35)
        Me.Controls.Add(Me.ActionButton36)
        Me.Controls.Add(Me.ExtraButton)
        Me.KeyPreview = True
        Me.Name = "ButtonGridForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.MainTabs.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub
End Class
