<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OverlayForm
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
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.RefreshTimer = New System.Windows.Forms.Timer(Me.components)
        Me.ExtraButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.BackColor = System.Drawing.Color.Khaki
        Me.CloseButton.Font = New System.Drawing.Font(CallerInspector.GetString(-599124830), 24.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CloseButton.ForeColor = System.Drawing.Color.Firebrick
        Me.CloseButton.Location = New System.Drawing.Point(5, 0)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.CloseButton.Name = CallerInspector.GetString(-599075018)
        Me.CloseButton.Size = New System.Drawing.Size(820, 210)
        Me.CloseButton.TabIndex = 0
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'RefreshTimer
        '
        Me.RefreshTimer.Interval = 500
        '
        'ExtraButton
        '
        Me.ExtraButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ExtraButton.BackColor = System.Drawing.Color.Thistle
        Me.ExtraButton.CausesValidation = False
        Me.ExtraButton.Enabled = False
        Me.ExtraButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ExtraButton.Font = New System.Drawing.Font(CallerInspector.GetString(-599125223), 27.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExtraButton.ForeColor = System.Drawing.Color.Black
        Me.ExtraButton.Location = New System.Drawing.Point(5, 91)
        Me.ExtraButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.ExtraButton.Name = CallerInspector.GetString(-599081758)
        Me.ExtraButton.Size = New System.Drawing.Size(820, 111)
        Me.ExtraButton.TabIndex = 46
        Me.ExtraButton.Text = CallerInspector.GetString(-599081775)
        Me.ExtraButton.UseVisualStyleBackColor = False
        Me.ExtraButton.Visible = False
        '
        'OverlayForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(830, 214)
        Me.ControlBox = False
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.ExtraButton)
        Me.Font = New System.Drawing.Font(CallerInspector.GetString(-599124830), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(20, 250)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = CallerInspector.GetString(-599081811)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents RefreshTimer As System.Windows.Forms.Timer
    Friend WithEvents ExtraButton As System.Windows.Forms.Button
End Class
