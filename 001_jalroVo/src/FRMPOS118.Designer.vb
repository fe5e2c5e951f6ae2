<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRMPOS118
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
        Me.components = New System.ComponentModel.Container()
        Me.btnContinue = New System.Windows.Forms.Button()
        Me.tmrFlash = New System.Windows.Forms.Timer(Me.components)
        Me.btnEOD = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnContinue
        '
        Me.btnContinue.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnContinue.BackColor = System.Drawing.Color.Khaki
        Me.btnContinue.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnContinue.ForeColor = System.Drawing.Color.Firebrick
        Me.btnContinue.Location = New System.Drawing.Point(5, 0)
        Me.btnContinue.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnContinue.Name = "btnContinue"
        Me.btnContinue.Size = New System.Drawing.Size(820, 210)
        Me.btnContinue.TabIndex = 0
        Me.btnContinue.UseVisualStyleBackColor = False
        '
        'tmrFlash
        '
        Me.tmrFlash.Interval = 500
        '
        'btnEOD
        '
        Me.btnEOD.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEOD.BackColor = System.Drawing.Color.Thistle
        Me.btnEOD.CausesValidation = False
        Me.btnEOD.Enabled = False
        Me.btnEOD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEOD.Font = New System.Drawing.Font("Arial", 27.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEOD.ForeColor = System.Drawing.Color.Black
        Me.btnEOD.Location = New System.Drawing.Point(5, 91)
        Me.btnEOD.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnEOD.Name = "btnEOD"
        Me.btnEOD.Size = New System.Drawing.Size(820, 111)
        Me.btnEOD.TabIndex = 46
        Me.btnEOD.Text = "CLICK HERE TO PROCEED WITH END OF DAY"
        Me.btnEOD.UseVisualStyleBackColor = False
        Me.btnEOD.Visible = False
        '
        'FRMPOS118
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(830, 214)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnContinue)
        Me.Controls.Add(Me.btnEOD)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(20, 250)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRMPOS118"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnContinue As System.Windows.Forms.Button
    Friend WithEvents tmrFlash As System.Windows.Forms.Timer
    Friend WithEvents btnEOD As System.Windows.Forms.Button
End Class
