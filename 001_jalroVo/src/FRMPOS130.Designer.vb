<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRMPOS130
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
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.lblProcess1 = New System.Windows.Forms.Label()
        Me.lblProcessTime1 = New System.Windows.Forms.Label()
        Me.lblProcess2 = New System.Windows.Forms.Label()
        Me.lblProcessTime2 = New System.Windows.Forms.Label()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        Me.lblHeader.Location = New System.Drawing.Point(10, 10)
        Me.lblHeader.Size = New System.Drawing.Size(790, 40)
        Me.lblHeader.Text = "END OF DAY PROCEDURE IN PROGRESS - PLEASE WAIT"
        Me.lblProcess1.Location = New System.Drawing.Point(10, 60)
        Me.lblProcess1.Size = New System.Drawing.Size(200, 30)
        Me.lblProcess1.Text = "STARTED :"
        Me.lblProcessTime1.Location = New System.Drawing.Point(220, 60)
        Me.lblProcessTime1.Name = "lblProcessTime1"
        Me.lblProcessTime1.Size = New System.Drawing.Size(400, 30)
        Me.lblProcess2.Location = New System.Drawing.Point(10, 100)
        Me.lblProcess2.Name = "lblProcess2"
        Me.lblProcess2.Size = New System.Drawing.Size(400, 30)
        Me.lblProcessTime2.Location = New System.Drawing.Point(420, 100)
        Me.lblProcessTime2.Name = "lblProcessTime2"
        Me.lblProcessTime2.Size = New System.Drawing.Size(380, 30)
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.lblHeader)
        Me.Panel3.Controls.Add(Me.lblProcess1)
        Me.Panel3.Controls.Add(Me.lblProcessTime1)
        Me.Panel3.Controls.Add(Me.lblProcess2)
        Me.Panel3.Controls.Add(Me.lblProcessTime2)
        Me.Panel3.Location = New System.Drawing.Point(12, 12)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(816, 145)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Thistle
        Me.ClientSize = New System.Drawing.Size(840, 600)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel3)
        Me.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "FRMPOS130"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "END OF DAY"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents lblProcess1 As System.Windows.Forms.Label
    Friend WithEvents lblProcessTime1 As System.Windows.Forms.Label
    Friend WithEvents lblProcess2 As System.Windows.Forms.Label
    Friend WithEvents lblProcessTime2 As System.Windows.Forms.Label
End Class
