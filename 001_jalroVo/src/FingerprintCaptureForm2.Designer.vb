<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FingerprintCaptureForm2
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
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.pictureBox = New System.Windows.Forms.PictureBox()
        Me.m_timer = New System.Windows.Forms.Timer(Me.components)
        Me.Close_bn = New System.Windows.Forms.Button()
        CType(Me.pictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblStatus
        '
        Me.lblStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStatus.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.Location = New System.Drawing.Point(-4, 9)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(311, 20)
        Me.lblStatus.TabIndex = 0
        Me.lblStatus.Text = "Waiting For Fingerprint.."
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pictureBox
        '
        Me.pictureBox.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pictureBox.Location = New System.Drawing.Point(44, 38)
        Me.pictureBox.Name = "pictureBox"
        Me.pictureBox.Size = New System.Drawing.Size(208, 202)
        Me.pictureBox.TabIndex = 1
        Me.pictureBox.TabStop = False
        '
        'm_timer
        '
        Me.m_timer.Interval = 1000
        '
        'Close_bn
        '
        Me.Close_bn.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Close_bn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close_bn.Location = New System.Drawing.Point(44, 247)
        Me.Close_bn.Name = "Close_bn"
        Me.Close_bn.Size = New System.Drawing.Size(208, 32)
        Me.Close_bn.TabIndex = 4
        Me.Close_bn.Text = "Press To Close"
        '
        'FingerprintCaptureForm2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.Close_bn
        Me.ClientSize = New System.Drawing.Size(306, 284)
        Me.ControlBox = False
        Me.Controls.Add(Me.Close_bn)
        Me.Controls.Add(Me.pictureBox)
        Me.Controls.Add(Me.lblStatus)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "FingerPrintVerify"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Finger Print Verification"
        Me.TopMost = True
        CType(Me.pictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents pictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents m_timer As System.Windows.Forms.Timer
    Friend WithEvents Close_bn As System.Windows.Forms.Button
End Class
