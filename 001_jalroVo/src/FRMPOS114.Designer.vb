<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRMPOS114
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
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.grdDebtors = New System.Windows.Forms.DataGridView()
        Me.DBACC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DBNAME = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ACCTEL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ACCCELL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        CType(Me.grdDebtors, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.txtSearch.Location = New System.Drawing.Point(12, 12)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(760, 30)
        Me.txtSearch.TabIndex = 0
        Me.DBACC.DataPropertyName = "DBACC" : Me.DBACC.HeaderText = "ACCOUNT" : Me.DBACC.Name = "DBACC" : Me.DBACC.Width = 140
        Me.DBNAME.DataPropertyName = "DBNAME" : Me.DBNAME.HeaderText = "NAME" : Me.DBNAME.Name = "DBNAME" : Me.DBNAME.Width = 320
        Me.ACCTEL.DataPropertyName = "ACCTEL" : Me.ACCTEL.HeaderText = "TEL" : Me.ACCTEL.Name = "ACCTEL" : Me.ACCTEL.Width = 140
        Me.ACCCELL.DataPropertyName = "ACCCELL" : Me.ACCCELL.HeaderText = "CELL" : Me.ACCCELL.Name = "ACCCELL" : Me.ACCCELL.Width = 140
        Me.grdDebtors.AllowUserToAddRows = False
        Me.grdDebtors.AllowUserToDeleteRows = False
        Me.grdDebtors.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DBACC, Me.DBNAME, Me.ACCTEL, Me.ACCCELL})
        Me.grdDebtors.Location = New System.Drawing.Point(12, 50)
        Me.grdDebtors.MultiSelect = False
        Me.grdDebtors.Name = "grdDebtors"
        Me.grdDebtors.ReadOnly = True
        Me.grdDebtors.RowHeadersVisible = False
        Me.grdDebtors.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdDebtors.Size = New System.Drawing.Size(760, 400)
        Me.grdDebtors.TabIndex = 1
        Me.btnSelect.BackColor = System.Drawing.Color.LightGreen
        Me.btnSelect.Location = New System.Drawing.Point(12, 460)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(375, 70)
        Me.btnSelect.TabIndex = 2
        Me.btnSelect.Text = "SELECT DEBTOR (ENTER)"
        Me.btnSelect.UseVisualStyleBackColor = False
        Me.btnCancel.BackColor = System.Drawing.Color.LightCoral
        Me.btnCancel.Location = New System.Drawing.Point(397, 460)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(375, 70)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "CANCEL (ESC)"
        Me.btnCancel.UseVisualStyleBackColor = False
        Me.AcceptButton = Me.btnSelect
        Me.CancelButton = Me.btnCancel
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.ClientSize = New System.Drawing.Size(784, 542)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtSearch)
        Me.Controls.Add(Me.grdDebtors)
        Me.Controls.Add(Me.btnSelect)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "FRMPOS114"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TELEPHONIC ORDER - SELECT DEBTOR"
        Me.TopMost = True
        CType(Me.grdDebtors, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents grdDebtors As System.Windows.Forms.DataGridView
    Friend WithEvents DBACC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DBNAME As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ACCTEL As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ACCCELL As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
