<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PinEntryForm2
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
        Me.LabelTitle = New System.Windows.Forms.Label()
        Me.LabelPrompt = New System.Windows.Forms.Label()
        Me.PinEntry = New System.Windows.Forms.TextBox()
        Me.PinConfirm = New System.Windows.Forms.TextBox()
        Me.ButtonConfirm = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ButtonBackspace = New System.Windows.Forms.Button()
        Me.KeypadBottomLeft = New System.Windows.Forms.Button()
        Me.KeypadTopRight = New System.Windows.Forms.Button()
        Me.KeypadTopMiddle = New System.Windows.Forms.Button()
        Me.KeypadTopLeft = New System.Windows.Forms.Button()
        Me.KeypadMiddleRight = New System.Windows.Forms.Button()
        Me.KeypadMiddleCenter = New System.Windows.Forms.Button()
        Me.KeypadMiddleLeft = New System.Windows.Forms.Button()
        Me.KeypadLowerRight = New System.Windows.Forms.Button()
        Me.KeypadLowerCenter = New System.Windows.Forms.Button()
        Me.KeypadLowerLeft = New System.Windows.Forms.Button()
        Me.LogoPicture = New System.Windows.Forms.PictureBox()
        Me.ButtonLookup = New System.Windows.Forms.Button()
        Me.ImagePreview = New System.Windows.Forms.PictureBox()
        CType(Me.LogoPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImagePreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelTitle
        '
        Me.LabelTitle.Font = New System.Drawing.Font(CallerInspector.GetString(-599124830), 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTitle.Location = New System.Drawing.Point(12, 24)
        Me.LabelTitle.Name = CallerInspector.GetString(-599124849)
        Me.LabelTitle.Size = New System.Drawing.Size(104, 23)
        Me.LabelTitle.TabIndex = 0
        Me.LabelTitle.Text = CallerInspector.GetString(-599125133)
        Me.LabelTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelPrompt
        '
        Me.LabelPrompt.Font = New System.Drawing.Font(CallerInspector.GetString(-599124830), 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelPrompt.Location = New System.Drawing.Point(12, 138)
        Me.LabelPrompt.Name = CallerInspector.GetString(-599125150)
        Me.LabelPrompt.Size = New System.Drawing.Size(87, 23)
        Me.LabelPrompt.TabIndex = 2
        Me.LabelPrompt.Text = CallerInspector.GetString(-599125162)
        Me.LabelPrompt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PinEntry
        '
        Me.PinEntry.BackColor = System.Drawing.Color.White
        Me.PinEntry.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PinEntry.Font = New System.Drawing.Font(CallerInspector.GetString(-599124830), 39.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PinEntry.Location = New System.Drawing.Point(153, 21)
        Me.PinEntry.MaxLength = 10
        Me.PinEntry.Multiline = True
        Me.PinEntry.Name = CallerInspector.GetString(-599125178)
        Me.PinEntry.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.PinEntry.Size = New System.Drawing.Size(263, 85)
        Me.PinEntry.TabIndex = 0
        '
        'PinConfirm
        '
        Me.PinConfirm.BackColor = System.Drawing.Color.White
        Me.PinConfirm.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PinConfirm.Font = New System.Drawing.Font(CallerInspector.GetString(-599124830), 39.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PinConfirm.Location = New System.Drawing.Point(153, 136)
        Me.PinConfirm.MaxLength = 10
        Me.PinConfirm.Multiline = True
        Me.PinConfirm.Name = CallerInspector.GetString(-599125207)
        Me.PinConfirm.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.PinConfirm.Size = New System.Drawing.Size(263, 85)
        Me.PinConfirm.TabIndex = 1
        '
        'ButtonConfirm
        '
        Me.ButtonConfirm.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonConfirm.BackColor = System.Drawing.Color.SpringGreen
        Me.ButtonConfirm.Font = New System.Drawing.Font(CallerInspector.GetString(-599125223), 15!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonConfirm.Location = New System.Drawing.Point(461, 396)
        Me.ButtonConfirm.Name = CallerInspector.GetString(-599125227)
        Me.ButtonConfirm.Size = New System.Drawing.Size(154, 100)
        Me.ButtonConfirm.TabIndex = 2
        Me.ButtonConfirm.Text = CallerInspector.GetString(-599125247)
        Me.ButtonConfirm.UseVisualStyleBackColor = False
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCancel.BackColor = System.Drawing.Color.Crimson
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Font = New System.Drawing.Font(CallerInspector.GetString(-599125223), 15!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonCancel.Location = New System.Drawing.Point(630, 396)
        Me.ButtonCancel.Name = CallerInspector.GetString(-599125000)
        Me.ButtonCancel.Size = New System.Drawing.Size(100, 100)
        Me.ButtonCancel.TabIndex = 3
        Me.ButtonCancel.Text = CallerInspector.GetString(-599101896)
        Me.ButtonCancel.UseVisualStyleBackColor = False
        '
        'ButtonBackspace
        '
        Me.ButtonBackspace.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonBackspace.AutoSize = True
        Me.ButtonBackspace.BackColor = System.Drawing.Color.Lavender
        Me.ButtonBackspace.Font = New System.Drawing.Font(CallerInspector.GetString(-599124830), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonBackspace.ForeColor = System.Drawing.Color.Black
        Me.ButtonBackspace.Location = New System.Drawing.Point(644, 296)
        Me.ButtonBackspace.Margin = New System.Windows.Forms.Padding(4)
        Me.ButtonBackspace.Name = CallerInspector.GetString(-599125015)
        Me.ButtonBackspace.Size = New System.Drawing.Size(85, 84)
        Me.ButtonBackspace.TabIndex = 29
        Me.ButtonBackspace.Text = CallerInspector.GetString(-599125030)
        Me.ButtonBackspace.UseVisualStyleBackColor = False
        '
        'KeypadBottomLeft
        '
        Me.KeypadBottomLeft.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KeypadBottomLeft.AutoSize = True
        Me.KeypadBottomLeft.BackColor = System.Drawing.Color.Lavender
        Me.KeypadBottomLeft.Font = New System.Drawing.Font(CallerInspector.GetString(-599124830), 36!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeypadBottomLeft.ForeColor = System.Drawing.Color.Black
        Me.KeypadBottomLeft.Location = New System.Drawing.Point(461, 296)
        Me.KeypadBottomLeft.Margin = New System.Windows.Forms.Padding(4)
        Me.KeypadBottomLeft.Name = CallerInspector.GetString(-599125041)
        Me.KeypadBottomLeft.Size = New System.Drawing.Size(175, 84)
        Me.KeypadBottomLeft.TabIndex = 19
        Me.KeypadBottomLeft.Text = CallerInspector.GetString(-599107006)
        Me.KeypadBottomLeft.UseVisualStyleBackColor = False
        '
        'KeypadTopRight
        '
        Me.KeypadTopRight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KeypadTopRight.AutoSize = True
        Me.KeypadTopRight.BackColor = System.Drawing.Color.Lavender
        Me.KeypadTopRight.Font = New System.Drawing.Font(CallerInspector.GetString(-599124830), 36!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeypadTopRight.ForeColor = System.Drawing.Color.Black
        Me.KeypadTopRight.Location = New System.Drawing.Point(644, 20)
        Me.KeypadTopRight.Margin = New System.Windows.Forms.Padding(4)
        Me.KeypadTopRight.Name = CallerInspector.GetString(-599125064)
        Me.KeypadTopRight.Size = New System.Drawing.Size(85, 84)
        Me.KeypadTopRight.TabIndex = 28
        Me.KeypadTopRight.Text = CallerInspector.GetString(-599125067)
        Me.KeypadTopRight.UseVisualStyleBackColor = False
        '
        'KeypadTopMiddle
        '
        Me.KeypadTopMiddle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KeypadTopMiddle.AutoSize = True
        Me.KeypadTopMiddle.BackColor = System.Drawing.Color.Lavender
        Me.KeypadTopMiddle.Font = New System.Drawing.Font(CallerInspector.GetString(-599124830), 36!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeypadTopMiddle.ForeColor = System.Drawing.Color.Black
        Me.KeypadTopMiddle.Location = New System.Drawing.Point(551, 20)
        Me.KeypadTopMiddle.Margin = New System.Windows.Forms.Padding(4)
        Me.KeypadTopMiddle.Name = CallerInspector.GetString(-599125075)
        Me.KeypadTopMiddle.Size = New System.Drawing.Size(85, 84)
        Me.KeypadTopMiddle.TabIndex = 27
        Me.KeypadTopMiddle.Text = CallerInspector.GetString(-599125082)
        Me.KeypadTopMiddle.UseVisualStyleBackColor = False
        '
        'KeypadTopLeft
        '
        Me.KeypadTopLeft.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KeypadTopLeft.AutoSize = True
        Me.KeypadTopLeft.BackColor = System.Drawing.Color.Lavender
        Me.KeypadTopLeft.Font = New System.Drawing.Font(CallerInspector.GetString(-599124830), 36!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeypadTopLeft.ForeColor = System.Drawing.Color.Black
        Me.KeypadTopLeft.Location = New System.Drawing.Point(461, 20)
        Me.KeypadTopLeft.Margin = New System.Windows.Forms.Padding(4)
        Me.KeypadTopLeft.Name = CallerInspector.GetString(-599125090)
        Me.KeypadTopLeft.Size = New System.Drawing.Size(85, 84)
        Me.KeypadTopLeft.TabIndex = 26
        Me.KeypadTopLeft.Text = CallerInspector.GetString(-599125109)
        Me.KeypadTopLeft.UseVisualStyleBackColor = False
        '
        'KeypadMiddleRight
        '
        Me.KeypadMiddleRight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KeypadMiddleRight.AutoSize = True
        Me.KeypadMiddleRight.BackColor = System.Drawing.Color.Lavender
        Me.KeypadMiddleRight.Font = New System.Drawing.Font(CallerInspector.GetString(-599124830), 36!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeypadMiddleRight.ForeColor = System.Drawing.Color.Black
        Me.KeypadMiddleRight.Location = New System.Drawing.Point(644, 112)
        Me.KeypadMiddleRight.Margin = New System.Windows.Forms.Padding(4)
        Me.KeypadMiddleRight.Name = CallerInspector.GetString(-599125117)
        Me.KeypadMiddleRight.Size = New System.Drawing.Size(85, 84)
        Me.KeypadMiddleRight.TabIndex = 25
        Me.KeypadMiddleRight.Text = CallerInspector.GetString(-599125380)
        Me.KeypadMiddleRight.UseVisualStyleBackColor = False
        '
        'KeypadMiddleCenter
        '
        Me.KeypadMiddleCenter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KeypadMiddleCenter.AutoSize = True
        Me.KeypadMiddleCenter.BackColor = System.Drawing.Color.Lavender
        Me.KeypadMiddleCenter.Font = New System.Drawing.Font(CallerInspector.GetString(-599124830), 36!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeypadMiddleCenter.ForeColor = System.Drawing.Color.Black
        Me.KeypadMiddleCenter.Location = New System.Drawing.Point(551, 112)
        Me.KeypadMiddleCenter.Margin = New System.Windows.Forms.Padding(4)
        Me.KeypadMiddleCenter.Name = CallerInspector.GetString(-599125388)
        Me.KeypadMiddleCenter.Size = New System.Drawing.Size(85, 84)
        Me.KeypadMiddleCenter.TabIndex = 24
        Me.KeypadMiddleCenter.Text = CallerInspector.GetString(-599125407)
        Me.KeypadMiddleCenter.UseVisualStyleBackColor = False
        '
        'KeypadMiddleLeft
        '
        Me.KeypadMiddleLeft.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KeypadMiddleLeft.AutoSize = True
        Me.KeypadMiddleLeft.BackColor = System.Drawing.Color.Lavender
        Me.KeypadMiddleLeft.Font = New System.Drawing.Font(CallerInspector.GetString(-599124830), 36!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeypadMiddleLeft.ForeColor = System.Drawing.Color.Black
        Me.KeypadMiddleLeft.Location = New System.Drawing.Point(461, 112)
        Me.KeypadMiddleLeft.Margin = New System.Windows.Forms.Padding(4)
        Me.KeypadMiddleLeft.Name = CallerInspector.GetString(-599125415)
        Me.KeypadMiddleLeft.Size = New System.Drawing.Size(85, 84)
        Me.KeypadMiddleLeft.TabIndex = 23
        Me.KeypadMiddleLeft.Text = CallerInspector.GetString(-599125422)
        Me.KeypadMiddleLeft.UseVisualStyleBackColor = False
        '
        'KeypadLowerRight
        '
        Me.KeypadLowerRight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KeypadLowerRight.AutoSize = True
        Me.KeypadLowerRight.BackColor = System.Drawing.Color.Lavender
        Me.KeypadLowerRight.Font = New System.Drawing.Font(CallerInspector.GetString(-599124830), 36!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeypadLowerRight.ForeColor = System.Drawing.Color.Black
        Me.KeypadLowerRight.Location = New System.Drawing.Point(644, 204)
        Me.KeypadLowerRight.Margin = New System.Windows.Forms.Padding(4)
        Me.KeypadLowerRight.Name = CallerInspector.GetString(-599125430)
        Me.KeypadLowerRight.Size = New System.Drawing.Size(85, 84)
        Me.KeypadLowerRight.TabIndex = 22
        Me.KeypadLowerRight.Text = CallerInspector.GetString(-599125433)
        Me.KeypadLowerRight.UseVisualStyleBackColor = False
        '
        'KeypadLowerCenter
        '
        Me.KeypadLowerCenter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KeypadLowerCenter.AutoSize = True
        Me.KeypadLowerCenter.BackColor = System.Drawing.Color.Lavender
        Me.KeypadLowerCenter.Font = New System.Drawing.Font(CallerInspector.GetString(-599124830), 36!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeypadLowerCenter.ForeColor = System.Drawing.Color.Black
        Me.KeypadLowerCenter.Location = New System.Drawing.Point(551, 204)
        Me.KeypadLowerCenter.Margin = New System.Windows.Forms.Padding(4)
        Me.KeypadLowerCenter.Name = CallerInspector.GetString(-599125441)
        Me.KeypadLowerCenter.Size = New System.Drawing.Size(85, 84)
        Me.KeypadLowerCenter.TabIndex = 21
        Me.KeypadLowerCenter.Text = CallerInspector.GetString(-599125464)
        Me.KeypadLowerCenter.UseVisualStyleBackColor = False
        '
        'KeypadLowerLeft
        '
        Me.KeypadLowerLeft.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KeypadLowerLeft.AutoSize = True
        Me.KeypadLowerLeft.BackColor = System.Drawing.Color.Lavender
        Me.KeypadLowerLeft.Font = New System.Drawing.Font(CallerInspector.GetString(-599124830), 36!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeypadLowerLeft.ForeColor = System.Drawing.Color.Black
        Me.KeypadLowerLeft.Location = New System.Drawing.Point(461, 204)
        Me.KeypadLowerLeft.Margin = New System.Windows.Forms.Padding(4)
        Me.KeypadLowerLeft.Name = CallerInspector.GetString(-599125472)
        Me.KeypadLowerLeft.Size = New System.Drawing.Size(85, 84)
        Me.KeypadLowerLeft.TabIndex = 20
        Me.KeypadLowerLeft.Text = CallerInspector.GetString(-599125475)
        Me.KeypadLowerLeft.UseVisualStyleBackColor = False
        '
        'LogoPicture
        '
        Me.LogoPicture.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LogoPicture.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.LogoPicture.ErrorImage = Nothing
        Me.LogoPicture.Image = ImageResources.SecondaryBitmap()
        Me.LogoPicture.InitialImage = Nothing
        Me.LogoPicture.Location = New System.Drawing.Point(0, 368)
        Me.LogoPicture.Name = CallerInspector.GetString(-599125483)
        Me.LogoPicture.Size = New System.Drawing.Size(140, 140)
        Me.LogoPicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.LogoPicture.TabIndex = 52
        Me.LogoPicture.TabStop = False
        '
        'ButtonLookup
        '
        Me.ButtonLookup.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonLookup.BackColor = System.Drawing.Color.Lavender
        Me.ButtonLookup.Font = New System.Drawing.Font(CallerInspector.GetString(-599124830), 24!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonLookup.Location = New System.Drawing.Point(153, 242)
        Me.ButtonLookup.Name = CallerInspector.GetString(-599125497)
        Me.ButtonLookup.Size = New System.Drawing.Size(263, 123)
        Me.ButtonLookup.TabIndex = 53
        Me.ButtonLookup.Text = CallerInspector.GetString(-599125279)
        Me.ButtonLookup.UseVisualStyleBackColor = False
        '
        'ImagePreview
        '
        Me.ImagePreview.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ImagePreview.Location = New System.Drawing.Point(153, 368)
        Me.ImagePreview.Name = CallerInspector.GetString(-599125304)
        Me.ImagePreview.Size = New System.Drawing.Size(140, 140)
        Me.ImagePreview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.ImagePreview.TabIndex = 272
        Me.ImagePreview.TabStop = False
        '
        'PinEntryForm2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(742, 508)
        Me.Controls.Add(Me.ImagePreview)
        Me.Controls.Add(Me.ButtonLookup)
        Me.Controls.Add(Me.LogoPicture)
        Me.Controls.Add(Me.ButtonBackspace)
        Me.Controls.Add(Me.KeypadBottomLeft)
        Me.Controls.Add(Me.KeypadTopRight)
        Me.Controls.Add(Me.KeypadTopMiddle)
        Me.Controls.Add(Me.KeypadTopLeft)
        Me.Controls.Add(Me.KeypadMiddleRight)
        Me.Controls.Add(Me.KeypadMiddleCenter)
        Me.Controls.Add(Me.KeypadMiddleLeft)
        Me.Controls.Add(Me.KeypadLowerRight)
        Me.Controls.Add(Me.KeypadLowerCenter)
        Me.Controls.Add(Me.KeypadLowerLeft)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonConfirm)
        Me.Controls.Add(Me.PinConfirm)
        Me.Controls.Add(Me.PinEntry)
        Me.Controls.Add(Me.LabelPrompt)
        Me.Controls.Add(Me.LabelTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = CallerInspector.GetString(-599125306)
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = CallerInspector.GetString(-599125321)
        CType(Me.LogoPicture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImagePreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelTitle As System.Windows.Forms.Label
    Friend WithEvents LabelPrompt As System.Windows.Forms.Label
    Friend WithEvents PinEntry As System.Windows.Forms.TextBox
    Friend WithEvents PinConfirm As System.Windows.Forms.TextBox
    Friend WithEvents ButtonConfirm As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonBackspace As System.Windows.Forms.Button
    Friend WithEvents KeypadBottomLeft As System.Windows.Forms.Button
    Friend WithEvents KeypadTopRight As System.Windows.Forms.Button
    Friend WithEvents KeypadTopMiddle As System.Windows.Forms.Button
    Friend WithEvents KeypadTopLeft As System.Windows.Forms.Button
    Friend WithEvents KeypadMiddleRight As System.Windows.Forms.Button
    Friend WithEvents KeypadMiddleCenter As System.Windows.Forms.Button
    Friend WithEvents KeypadMiddleLeft As System.Windows.Forms.Button
    Friend WithEvents KeypadLowerRight As System.Windows.Forms.Button
    Friend WithEvents KeypadLowerCenter As System.Windows.Forms.Button
    Friend WithEvents KeypadLowerLeft As System.Windows.Forms.Button
    Friend WithEvents LogoPicture As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonLookup As System.Windows.Forms.Button
    Friend WithEvents ImagePreview As System.Windows.Forms.PictureBox
End Class
