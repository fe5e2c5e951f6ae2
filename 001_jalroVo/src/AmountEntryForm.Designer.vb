<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AmountEntryForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents AmountBox As System.Windows.Forms.TextBox
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents CancelActionButton As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.AmountBox = New System.Windows.Forms.TextBox()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.CancelActionButton = New System.Windows.Forms.Button()
        Me.BackspaceButton = New System.Windows.Forms.Button()
        Me.BottomLeftKeyButton = New System.Windows.Forms.Button()
        Me.TopRightKeyButton = New System.Windows.Forms.Button()
        Me.TopMiddleKeyButton = New System.Windows.Forms.Button()
        Me.TopLeftKeyButton = New System.Windows.Forms.Button()
        Me.UpperRightKeyButton = New System.Windows.Forms.Button()
        Me.UpperMiddleKeyButton = New System.Windows.Forms.Button()
        Me.UpperLeftKeyButton = New System.Windows.Forms.Button()
        Me.LowerRightKeyButton = New System.Windows.Forms.Button()
        Me.LowerMiddleKeyButton = New System.Windows.Forms.Button()
        Me.LowerLeftKeyButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'TitleLabel
        '
        Me.TitleLabel.Font = New System.Drawing.Font("Segoe UI", 39.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLabel.Location = New System.Drawing.Point(12, 24)
        Me.TitleLabel.Name = "l"
        Me.TitleLabel.Size = New System.Drawing.Size(241, 82)
        Me.TitleLabel.TabIndex = 0
        Me.TitleLabel.Text = "Amount:"
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'AmountBox
        '
        Me.AmountBox.BackColor = System.Drawing.Color.White
        Me.AmountBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AmountBox.Enabled = False
        Me.AmountBox.Font = New System.Drawing.Font("Segoe UI", 39.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AmountBox.Location = New System.Drawing.Point(259, 21)
        Me.AmountBox.MaxLength = 10
        Me.AmountBox.Multiline = True
        Me.AmountBox.Name = "t_M"
        Me.AmountBox.Size = New System.Drawing.Size(177, 85)
        Me.AmountBox.TabIndex = 0
        '
        'OkButton
        '
        Me.OkButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OkButton.BackColor = System.Drawing.Color.SpringGreen
        Me.OkButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OkButton.Location = New System.Drawing.Point(461, 396)
        Me.OkButton.Name = "Btn_Ok"
        Me.OkButton.Size = New System.Drawing.Size(154, 100)
        Me.OkButton.TabIndex = 2
        Me.OkButton.Text = "&Ok"
        Me.OkButton.UseVisualStyleBackColor = False
        '
        'CancelActionButton
        '
        Me.CancelActionButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelActionButton.BackColor = System.Drawing.Color.Crimson
        Me.CancelActionButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelActionButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CancelActionButton.Location = New System.Drawing.Point(630, 396)
        Me.CancelActionButton.Name = "Btn_Cancel"
        Me.CancelActionButton.Size = New System.Drawing.Size(100, 100)
        Me.CancelActionButton.TabIndex = 3
        Me.CancelActionButton.Text = "&Cancel"
        Me.CancelActionButton.UseVisualStyleBackColor = False
        '
        'BackspaceButton
        '
        Me.BackspaceButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BackspaceButton.AutoSize = True
        Me.BackspaceButton.BackColor = System.Drawing.Color.Lavender
        Me.BackspaceButton.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BackspaceButton.ForeColor = System.Drawing.Color.Black
        Me.BackspaceButton.Location = New System.Drawing.Point(644, 296)
        Me.BackspaceButton.Margin = New System.Windows.Forms.Padding(4)
        Me.BackspaceButton.Name = "Btn_1"
        Me.BackspaceButton.Size = New System.Drawing.Size(85, 84)
        Me.BackspaceButton.TabIndex = 29
        Me.BackspaceButton.Text = "1"
        Me.BackspaceButton.UseVisualStyleBackColor = False
        '
        'BottomLeftKeyButton
        '
        Me.BottomLeftKeyButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BottomLeftKeyButton.AutoSize = True
        Me.BottomLeftKeyButton.BackColor = System.Drawing.Color.Lavender
        Me.BottomLeftKeyButton.Font = New System.Drawing.Font("Segoe UI", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BottomLeftKeyButton.ForeColor = System.Drawing.Color.Black
        Me.BottomLeftKeyButton.Location = New System.Drawing.Point(461, 296)
        Me.BottomLeftKeyButton.Margin = New System.Windows.Forms.Padding(4)
        Me.BottomLeftKeyButton.Name = "Btn_2"
        Me.BottomLeftKeyButton.Size = New System.Drawing.Size(175, 84)
        Me.BottomLeftKeyButton.TabIndex = 19
        Me.BottomLeftKeyButton.Text = "2"
        Me.BottomLeftKeyButton.UseVisualStyleBackColor = False
        '
        'TopRightKeyButton
        '
        Me.TopRightKeyButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TopRightKeyButton.AutoSize = True
        Me.TopRightKeyButton.BackColor = System.Drawing.Color.Lavender
        Me.TopRightKeyButton.Font = New System.Drawing.Font("Segoe UI", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TopRightKeyButton.ForeColor = System.Drawing.Color.Black
        Me.TopRightKeyButton.Location = New System.Drawing.Point(644, 20)
        Me.TopRightKeyButton.Margin = New System.Windows.Forms.Padding(4)
        Me.TopRightKeyButton.Name = "Btn_3"
        Me.TopRightKeyButton.Size = New System.Drawing.Size(85, 84)
        Me.TopRightKeyButton.TabIndex = 28
        Me.TopRightKeyButton.Text = "3"
        Me.TopRightKeyButton.UseVisualStyleBackColor = False
        '
        'TopMiddleKeyButton
        '
        Me.TopMiddleKeyButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TopMiddleKeyButton.AutoSize = True
        Me.TopMiddleKeyButton.BackColor = System.Drawing.Color.Lavender
        Me.TopMiddleKeyButton.Font = New System.Drawing.Font("Segoe UI", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TopMiddleKeyButton.ForeColor = System.Drawing.Color.Black
        Me.TopMiddleKeyButton.Location = New System.Drawing.Point(551, 20)
        Me.TopMiddleKeyButton.Margin = New System.Windows.Forms.Padding(4)
        Me.TopMiddleKeyButton.Name = "Btn_4"
        Me.TopMiddleKeyButton.Size = New System.Drawing.Size(85, 84)
        Me.TopMiddleKeyButton.TabIndex = 27
        Me.TopMiddleKeyButton.Text = "4"
        Me.TopMiddleKeyButton.UseVisualStyleBackColor = False
        '
        'TopLeftKeyButton
        '
        Me.TopLeftKeyButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TopLeftKeyButton.AutoSize = True
        Me.TopLeftKeyButton.BackColor = System.Drawing.Color.Lavender
        Me.TopLeftKeyButton.Font = New System.Drawing.Font("Segoe UI", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TopLeftKeyButton.ForeColor = System.Drawing.Color.Black
        Me.TopLeftKeyButton.Location = New System.Drawing.Point(461, 20)
        Me.TopLeftKeyButton.Margin = New System.Windows.Forms.Padding(4)
        Me.TopLeftKeyButton.Name = "Btn_5"
        Me.TopLeftKeyButton.Size = New System.Drawing.Size(85, 84)
        Me.TopLeftKeyButton.TabIndex = 26
        Me.TopLeftKeyButton.Text = "5"
        Me.TopLeftKeyButton.UseVisualStyleBackColor = False
        '
        'UpperRightKeyButton
        '
        Me.UpperRightKeyButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UpperRightKeyButton.AutoSize = True
        Me.UpperRightKeyButton.BackColor = System.Drawing.Color.Lavender
        Me.UpperRightKeyButton.Font = New System.Drawing.Font("Segoe UI", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UpperRightKeyButton.ForeColor = System.Drawing.Color.Black
        Me.UpperRightKeyButton.Location = New System.Drawing.Point(644, 112)
        Me.UpperRightKeyButton.Margin = New System.Windows.Forms.Padding(4)
        Me.UpperRightKeyButton.Name = "Btn_6"
        Me.UpperRightKeyButton.Size = New System.Drawing.Size(85, 84)
        Me.UpperRightKeyButton.TabIndex = 25
        Me.UpperRightKeyButton.Text = "6"
        Me.UpperRightKeyButton.UseVisualStyleBackColor = False
        '
        'UpperMiddleKeyButton
        '
        Me.UpperMiddleKeyButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UpperMiddleKeyButton.AutoSize = True
        Me.UpperMiddleKeyButton.BackColor = System.Drawing.Color.Lavender
        Me.UpperMiddleKeyButton.Font = New System.Drawing.Font("Segoe UI", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UpperMiddleKeyButton.ForeColor = System.Drawing.Color.Black
        Me.UpperMiddleKeyButton.Location = New System.Drawing.Point(551, 112)
        Me.UpperMiddleKeyButton.Margin = New System.Windows.Forms.Padding(4)
        Me.UpperMiddleKeyButton.Name = "Btn_7"
        Me.UpperMiddleKeyButton.Size = New System.Drawing.Size(85, 84)
        Me.UpperMiddleKeyButton.TabIndex = 24
        Me.UpperMiddleKeyButton.Text = "7"
        Me.UpperMiddleKeyButton.UseVisualStyleBackColor = False
        '
        'UpperLeftKeyButton
        '
        Me.UpperLeftKeyButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UpperLeftKeyButton.AutoSize = True
        Me.UpperLeftKeyButton.BackColor = System.Drawing.Color.Lavender
        Me.UpperLeftKeyButton.Font = New System.Drawing.Font("Segoe UI", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UpperLeftKeyButton.ForeColor = System.Drawing.Color.Black
        Me.UpperLeftKeyButton.Location = New System.Drawing.Point(461, 112)
        Me.UpperLeftKeyButton.Margin = New System.Windows.Forms.Padding(4)
        Me.UpperLeftKeyButton.Name = "Btn_8"
        Me.UpperLeftKeyButton.Size = New System.Drawing.Size(85, 84)
        Me.UpperLeftKeyButton.TabIndex = 23
        Me.UpperLeftKeyButton.Text = "8"
        Me.UpperLeftKeyButton.UseVisualStyleBackColor = False
        '
        'LowerRightKeyButton
        '
        Me.LowerRightKeyButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LowerRightKeyButton.AutoSize = True
        Me.LowerRightKeyButton.BackColor = System.Drawing.Color.Lavender
        Me.LowerRightKeyButton.Font = New System.Drawing.Font("Segoe UI", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LowerRightKeyButton.ForeColor = System.Drawing.Color.Black
        Me.LowerRightKeyButton.Location = New System.Drawing.Point(644, 204)
        Me.LowerRightKeyButton.Margin = New System.Windows.Forms.Padding(4)
        Me.LowerRightKeyButton.Name = "Btn_9"
        Me.LowerRightKeyButton.Size = New System.Drawing.Size(85, 84)
        Me.LowerRightKeyButton.TabIndex = 22
        Me.LowerRightKeyButton.Text = "9"
        Me.LowerRightKeyButton.UseVisualStyleBackColor = False
        '
        'LowerMiddleKeyButton
        '
        Me.LowerMiddleKeyButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LowerMiddleKeyButton.AutoSize = True
        Me.LowerMiddleKeyButton.BackColor = System.Drawing.Color.Lavender
        Me.LowerMiddleKeyButton.Font = New System.Drawing.Font("Segoe UI", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LowerMiddleKeyButton.ForeColor = System.Drawing.Color.Black
        Me.LowerMiddleKeyButton.Location = New System.Drawing.Point(551, 204)
        Me.LowerMiddleKeyButton.Margin = New System.Windows.Forms.Padding(4)
        Me.LowerMiddleKeyButton.Name = "Btn_0"
        Me.LowerMiddleKeyButton.Size = New System.Drawing.Size(85, 84)
        Me.LowerMiddleKeyButton.TabIndex = 21
        Me.LowerMiddleKeyButton.Text = "0"
        Me.LowerMiddleKeyButton.UseVisualStyleBackColor = False
        '
        'LowerLeftKeyButton
        '
        Me.LowerLeftKeyButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LowerLeftKeyButton.AutoSize = True
        Me.LowerLeftKeyButton.BackColor = System.Drawing.Color.Lavender
        Me.LowerLeftKeyButton.Font = New System.Drawing.Font("Segoe UI", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LowerLeftKeyButton.ForeColor = System.Drawing.Color.Black
        Me.LowerLeftKeyButton.Location = New System.Drawing.Point(461, 204)
        Me.LowerLeftKeyButton.Margin = New System.Windows.Forms.Padding(4)
        Me.LowerLeftKeyButton.Name = "Btn_Clear"
        Me.LowerLeftKeyButton.Size = New System.Drawing.Size(85, 84)
        Me.LowerLeftKeyButton.TabIndex = 20
        Me.LowerLeftKeyButton.Text = "C"
        Me.LowerLeftKeyButton.UseVisualStyleBackColor = False
        '
        'AmountEntryForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.CancelButton = Me.CancelActionButton
        Me.ClientSize = New System.Drawing.Size(742, 508)
        Me.Controls.Add(Me.BackspaceButton)
        Me.Controls.Add(Me.BottomLeftKeyButton)
        Me.Controls.Add(Me.TopRightKeyButton)
        Me.Controls.Add(Me.TopMiddleKeyButton)
        Me.Controls.Add(Me.TopLeftKeyButton)
        Me.Controls.Add(Me.UpperRightKeyButton)
        Me.Controls.Add(Me.UpperMiddleKeyButton)
        Me.Controls.Add(Me.UpperLeftKeyButton)
        Me.Controls.Add(Me.LowerRightKeyButton)
        Me.Controls.Add(Me.LowerMiddleKeyButton)
        Me.Controls.Add(Me.LowerLeftKeyButton)
        Me.Controls.Add(Me.CancelActionButton)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.AmountBox)
        Me.Controls.Add(Me.TitleLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AmountEntryForm"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BackspaceButton As Button
    Friend WithEvents BottomLeftKeyButton As Button
    Friend WithEvents TopRightKeyButton As Button
    Friend WithEvents TopMiddleKeyButton As Button
    Friend WithEvents TopLeftKeyButton As Button
    Friend WithEvents UpperRightKeyButton As Button
    Friend WithEvents UpperMiddleKeyButton As Button
    Friend WithEvents UpperLeftKeyButton As Button
    Friend WithEvents LowerRightKeyButton As Button
    Friend WithEvents LowerMiddleKeyButton As Button
    Friend WithEvents LowerLeftKeyButton As Button
End Class
