<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FingerprintCaptureForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.FingerprintPictureBox = New System.Windows.Forms.PictureBox()
        Me.CaptureTimer = New System.Windows.Forms.Timer(Me.components)
        Me.CloseButton = New System.Windows.Forms.Button()
        CType(Me.FingerprintPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StatusLabel
        '
        Me.StatusLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.StatusLabel.Font = New System.Drawing.Font(New jalroVo.ClsSecurityManager().DEngine("D7E7A478633F8616D990D31", "J"), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusLabel.Location = New System.Drawing.Point(-4, 9)
        Me.StatusLabel.Name = New jalroVo.ClsSecurityManager().RStrings("s_886f83f1dd4f5b974cb0dc63a21fc128")
        Me.StatusLabel.Size = New System.Drawing.Size(311, 20)
        Me.StatusLabel.TabIndex = 0
        Me.StatusLabel.Text = New jalroVo.ClsSecurityManager().RStrings("n_a4b3c59e81c6252e15b1afcc218b1f4e")
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FingerprintPictureBox
        '
        Me.FingerprintPictureBox.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.FingerprintPictureBox.Location = New System.Drawing.Point(44, 38)
        Me.FingerprintPictureBox.Name = New jalroVo.ClsSecurityManager().RStrings("s_7cbeac8b24ac3272d736696096f2b439")
        Me.FingerprintPictureBox.Size = New System.Drawing.Size(208, 202)
        Me.FingerprintPictureBox.TabIndex = 1
        Me.FingerprintPictureBox.TabStop = False
        '
        'CaptureTimer
        '
        Me.CaptureTimer.Interval = 1000
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(44, 247)
        Me.CloseButton.Name = New jalroVo.ClsSecurityManager().RStrings("s_515e46f5e0b0b7693c4f2078b2c9faab")
        Me.CloseButton.Size = New System.Drawing.Size(208, 32)
        Me.CloseButton.TabIndex = 4
        Me.CloseButton.Text = New jalroVo.ClsSecurityManager().RStrings("n_20875f974ace378f913fd374ca6de15e")
        '
        'FingerprintCaptureForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(306, 284)
        Me.ControlBox = False
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.FingerprintPictureBox)
        Me.Controls.Add(Me.StatusLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = New jalroVo.ClsSecurityManager().RStrings("s_0c2ade051616bd5f1d2f8d92c2d2a2c7")
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = New jalroVo.ClsSecurityManager().RStrings("n_f4e6b1284db1f37f3043c5a8ece60eef")
        Me.TopMost = True
        CType(Me.FingerprintPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents FingerprintPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents CaptureTimer As System.Windows.Forms.Timer
    Friend WithEvents CloseButton As System.Windows.Forms.Button
End Class
