<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRMPOS106
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnItemNotFound = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.btnItemNotFound.BackColor = System.Drawing.Color.Khaki
        Me.btnItemNotFound.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnItemNotFound.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnItemNotFound.ForeColor = System.Drawing.Color.Firebrick
        Me.btnItemNotFound.Name = "btnItemNotFound"
        Me.btnItemNotFound.TabIndex = 0
        Me.btnItemNotFound.Text = "!!! ITEM NOT FOUND !!!" & Global.Microsoft.VisualBasic.ChrW(13) & "PRESS HERE OR (ENTER) TO SEARCH" & Global.Microsoft.VisualBasic.ChrW(13) & "(ESC) TO CANCEL"
        Me.btnItemNotFound.UseVisualStyleBackColor = False
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(830, 214)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnItemNotFound)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "FRMPOS106"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents btnItemNotFound As System.Windows.Forms.Button
End Class
