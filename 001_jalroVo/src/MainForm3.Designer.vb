<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm3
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
        Me.btnSale = New System.Windows.Forms.Button()
        Me.btnRefunds = New System.Windows.Forms.Button()
        Me.btnReports = New System.Windows.Forms.Button()
        Me.btnLogoff = New System.Windows.Forms.Button()
        Me.tmrSysTime = New System.Windows.Forms.Timer(Me.components)
        Me.pnlBase = New System.Windows.Forms.Label()
        Me.lblDate = New System.Windows.Forms.Panel()
        Me.lblStartTime = New System.Windows.Forms.Label()
        Me.lblBatchNo = New System.Windows.Forms.Label()
        Me.lblTime = New System.Windows.Forms.Label()
        Me.lblBatchValue = New System.Windows.Forms.Label()
        Me.lblBatchCaption = New System.Windows.Forms.Label()
        Me.lblStationValue = New System.Windows.Forms.Label()
        Me.btnVoid = New System.Windows.Forms.Button()
        Me.lblDate.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSale
        '
        Me.btnSale.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSale.AutoSize = True
        Me.btnSale.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnSale.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSale.Font = New System.Drawing.Font(Global.jalroVo.My.Resources.Language.GenericFontFamily, 30.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSale.ForeColor = System.Drawing.Color.Black
        Me.btnSale.Location = New System.Drawing.Point(12, 10)
        Me.btnSale.Name = "btnSale"
        Me.btnSale.Size = New System.Drawing.Size(970, 100)
        Me.btnSale.TabIndex = 0
        Me.btnSale.Text = "TRANSACTION"
        Me.btnSale.UseVisualStyleBackColor = False
        '
        'btnRefunds
        '
        Me.btnRefunds.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRefunds.AutoSize = True
        Me.btnRefunds.BackColor = System.Drawing.Color.PapayaWhip
        Me.btnRefunds.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRefunds.Font = New System.Drawing.Font(Global.jalroVo.My.Resources.Language.GenericFontFamily, 30.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRefunds.ForeColor = System.Drawing.Color.Black
        Me.btnRefunds.Location = New System.Drawing.Point(12, 222)
        Me.btnRefunds.Name = "btnRefunds"
        Me.btnRefunds.Size = New System.Drawing.Size(970, 100)
        Me.btnRefunds.TabIndex = 3
        Me.btnRefunds.Text = "REFUNDS"
        Me.btnRefunds.UseVisualStyleBackColor = False
        '
        'btnReports
        '
        Me.btnReports.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReports.AutoSize = True
        Me.btnReports.BackColor = System.Drawing.Color.SkyBlue
        Me.btnReports.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnReports.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnReports.Font = New System.Drawing.Font(Global.jalroVo.My.Resources.Language.GenericFontFamily, 30.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReports.ForeColor = System.Drawing.Color.Black
        Me.btnReports.Location = New System.Drawing.Point(12, 434)
        Me.btnReports.Name = "btnReports"
        Me.btnReports.Size = New System.Drawing.Size(970, 100)
        Me.btnReports.TabIndex = 5
        Me.btnReports.Text = "REPORTS"
        Me.btnReports.UseVisualStyleBackColor = False
        '
        'btnLogoff
        '
        Me.btnLogoff.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLogoff.AutoSize = True
        Me.btnLogoff.BackColor = System.Drawing.Color.PapayaWhip
        Me.btnLogoff.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnLogoff.Font = New System.Drawing.Font(Global.jalroVo.My.Resources.Language.GenericFontFamily, 29.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLogoff.ForeColor = System.Drawing.Color.Black
        Me.btnLogoff.Location = New System.Drawing.Point(12, 328)
        Me.btnLogoff.Name = "btnLogoff"
        Me.btnLogoff.Size = New System.Drawing.Size(970, 100)
        Me.btnLogoff.TabIndex = 4
        Me.btnLogoff.Text = "LOG OFF"
        Me.btnLogoff.UseVisualStyleBackColor = False
        '
        'tmrSysTime
        '
        Me.tmrSysTime.Enabled = True
        '
        'pnlBase
        '
        Me.pnlBase.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlBase.AutoSize = True
        Me.pnlBase.BackColor = System.Drawing.Color.Transparent
        Me.pnlBase.Font = New System.Drawing.Font(Global.jalroVo.My.Resources.Language.GenericFontFamily, 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlBase.Location = New System.Drawing.Point(8, 3)
        Me.pnlBase.Name = "pnlBase"
        Me.pnlBase.Size = New System.Drawing.Size(90, 19)
        Me.pnlBase.TabIndex = 13
        Me.pnlBase.Text = "<TODO>"
        '
        'lblDate
        '
        Me.lblDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDate.BackColor = System.Drawing.Color.White
        Me.lblDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDate.Controls.Add(Me.lblStartTime)
        Me.lblDate.Controls.Add(Me.lblBatchNo)
        Me.lblDate.Controls.Add(Me.lblTime)
        Me.lblDate.Controls.Add(Me.lblBatchValue)
        Me.lblDate.Controls.Add(Me.lblBatchCaption)
        Me.lblDate.Controls.Add(Me.lblStationValue)
        Me.lblDate.Controls.Add(Me.pnlBase)
        Me.lblDate.Location = New System.Drawing.Point(0, 536)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(993, 33)
        Me.lblDate.TabIndex = 14
        '
        'lblStartTime
        '
        Me.lblStartTime.AutoSize = True
        Me.lblStartTime.Font = New System.Drawing.Font(Global.jalroVo.My.Resources.Language.GenericFontFamily, 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStartTime.Location = New System.Drawing.Point(651, 5)
        Me.lblStartTime.Name = "lblStartTime"
        Me.lblStartTime.Size = New System.Drawing.Size(29, 19)
        Me.lblStartTime.TabIndex = 19
        Me.lblStartTime.Text = "<T>"
        '
        'lblBatchNo
        '
        Me.lblBatchNo.AutoSize = True
        Me.lblBatchNo.BackColor = System.Drawing.Color.Transparent
        Me.lblBatchNo.Font = New System.Drawing.Font(Global.jalroVo.My.Resources.Language.GenericFontFamily, 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBatchNo.Location = New System.Drawing.Point(604, 5)
        Me.lblBatchNo.Name = "lblBatchNo"
        Me.lblBatchNo.Size = New System.Drawing.Size(41, 19)
        Me.lblBatchNo.TabIndex = 18
        Me.lblBatchNo.Text = "Batch"
        '
        'lblTime
        '
        Me.lblTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTime.AutoSize = True
        Me.lblTime.BackColor = System.Drawing.Color.Transparent
        Me.lblTime.Font = New System.Drawing.Font(Global.jalroVo.My.Resources.Language.GenericFontFamily, 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTime.Location = New System.Drawing.Point(784, 3)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(196, 19)
        Me.lblTime.TabIndex = 17
        Me.lblTime.Text = "lblTime"
        '
        'lblBatchValue
        '
        Me.lblBatchValue.AutoSize = True
        Me.lblBatchValue.Font = New System.Drawing.Font(Global.jalroVo.My.Resources.Language.GenericFontFamily, 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBatchValue.Location = New System.Drawing.Point(350, 5)
        Me.lblBatchValue.Name = "lblBatchValue"
        Me.lblBatchValue.Size = New System.Drawing.Size(29, 19)
        Me.lblBatchValue.TabIndex = 16
        Me.lblBatchValue.Text = "<T>"
        '
        'lblBatchCaption
        '
        Me.lblBatchCaption.AutoSize = True
        Me.lblBatchCaption.BackColor = System.Drawing.Color.Transparent
        Me.lblBatchCaption.Font = New System.Drawing.Font(Global.jalroVo.My.Resources.Language.GenericFontFamily, 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBatchCaption.Location = New System.Drawing.Point(292, 5)
        Me.lblBatchCaption.Name = "lblBatchCaption"
        Me.lblBatchCaption.Size = New System.Drawing.Size(52, 19)
        Me.lblBatchCaption.TabIndex = 15
        Me.lblBatchCaption.Text = "lblBatchCaption"
        '
        'lblStationValue
        '
        Me.lblStationValue.AutoSize = True
        Me.lblStationValue.Font = New System.Drawing.Font(Global.jalroVo.My.Resources.Language.GenericFontFamily, 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStationValue.Location = New System.Drawing.Point(104, 5)
        Me.lblStationValue.Name = "lblStationValue"
        Me.lblStationValue.Size = New System.Drawing.Size(29, 19)
        Me.lblStationValue.TabIndex = 14
        Me.lblStationValue.Text = "<T>"
        '
        'btnVoid
        '
        Me.btnVoid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnVoid.AutoSize = True
        Me.btnVoid.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnVoid.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnVoid.Font = New System.Drawing.Font(Global.jalroVo.My.Resources.Language.GenericFontFamily, 30.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVoid.ForeColor = System.Drawing.Color.Black
        Me.btnVoid.Location = New System.Drawing.Point(12, 116)
        Me.btnVoid.Name = "btnVoid"
        Me.btnVoid.Size = New System.Drawing.Size(970, 100)
        Me.btnVoid.TabIndex = 2
        Me.btnVoid.Text = "VOID"
        Me.btnVoid.UseVisualStyleBackColor = False
        '
        'MainForm3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(994, 569)
        Me.Controls.Add(Me.btnVoid)
        Me.Controls.Add(Me.btnReports)
        Me.Controls.Add(Me.btnLogoff)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.btnRefunds)
        Me.Controls.Add(Me.btnSale)
        Me.KeyPreview = True
        Me.Name = "MainForm3"
        Me.ShowInTaskbar = False
        Me.Text = "FoodCourt"
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        Me.lblDate.ResumeLayout(False)
        Me.lblDate.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnSale As System.Windows.Forms.Button
    Friend WithEvents btnRefunds As System.Windows.Forms.Button
    Friend WithEvents btnReports As System.Windows.Forms.Button
    Friend WithEvents btnLogoff As System.Windows.Forms.Button
    Friend WithEvents tmrSysTime As System.Windows.Forms.Timer
    Friend WithEvents pnlBase As System.Windows.Forms.Label
    Friend WithEvents lblDate As System.Windows.Forms.Panel
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents lblBatchValue As System.Windows.Forms.Label
    Friend WithEvents lblBatchCaption As System.Windows.Forms.Label
    Friend WithEvents lblStationValue As System.Windows.Forms.Label
    Friend WithEvents lblStartTime As System.Windows.Forms.Label
    Friend WithEvents lblBatchNo As System.Windows.Forms.Label
    Friend WithEvents btnVoid As System.Windows.Forms.Button
End Class
