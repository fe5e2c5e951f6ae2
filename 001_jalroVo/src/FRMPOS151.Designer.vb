<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRMPOS151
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
        Me.grdCoinage = New System.Windows.Forms.DataGridView()
        Me.COINC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CNAME = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VALUE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.COUNT = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TOTAL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GRP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.btnContinue = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        CType(Me.grdCoinage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.COINC.Name = "COINC" : Me.COINC.Visible = False
        Me.CNAME.HeaderText = "COINAGE" : Me.CNAME.Name = "CNAME" : Me.CNAME.ReadOnly = True : Me.CNAME.Width = 260
        Me.VALUE.HeaderText = "VALUE" : Me.VALUE.Name = "VALUE" : Me.VALUE.ReadOnly = True : Me.VALUE.Width = 120
        Me.COUNT.HeaderText = "COUNT" : Me.COUNT.Name = "COUNT" : Me.COUNT.Width = 120
        Me.TOTAL.HeaderText = "TOTAL" : Me.TOTAL.Name = "TOTAL" : Me.TOTAL.ReadOnly = True : Me.TOTAL.Width = 150
        Me.TOTAL.DefaultCellStyle.Format = "N2"
        Me.GRP.Name = "GRP" : Me.GRP.Visible = False
        Me.grdCoinage.AllowUserToAddRows = False
        Me.grdCoinage.AllowUserToDeleteRows = False
        Me.grdCoinage.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.COINC, Me.CNAME, Me.VALUE, Me.COUNT, Me.TOTAL, Me.GRP})
        Me.grdCoinage.Location = New System.Drawing.Point(12, 12)
        Me.grdCoinage.Name = "grdCoinage"
        Me.grdCoinage.RowHeadersVisible = False
        Me.grdCoinage.Size = New System.Drawing.Size(660, 450)
        Me.grdCoinage.TabIndex = 0
        Me.lblTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold)
        Me.lblTotal.Location = New System.Drawing.Point(12, 470)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(660, 45)
        Me.lblTotal.Text = "0.00"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnContinue.BackColor = System.Drawing.Color.LightGreen
        Me.btnContinue.Location = New System.Drawing.Point(12, 525)
        Me.btnContinue.Name = "btnContinue"
        Me.btnContinue.Size = New System.Drawing.Size(325, 70)
        Me.btnContinue.TabIndex = 1
        Me.btnContinue.Text = "CONTINUE"
        Me.btnContinue.UseVisualStyleBackColor = False
        Me.btnCancel.BackColor = System.Drawing.Color.LightCoral
        Me.btnCancel.Location = New System.Drawing.Point(347, 525)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(325, 70)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "CLOSE (ESC)"
        Me.btnCancel.UseVisualStyleBackColor = False
        Me.CancelButton = Me.btnCancel
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.ClientSize = New System.Drawing.Size(684, 607)
        Me.ControlBox = False
        Me.Controls.Add(Me.grdCoinage)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.btnContinue)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "FRMPOS151"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "COINAGE CALCULATOR"
        Me.TopMost = True
        CType(Me.grdCoinage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents grdCoinage As System.Windows.Forms.DataGridView
    Friend WithEvents COINC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CNAME As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents VALUE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents COUNT As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TOTAL As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GRP As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents btnContinue As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
