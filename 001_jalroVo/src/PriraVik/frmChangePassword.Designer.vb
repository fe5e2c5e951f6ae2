Imports jalroVo
Namespace Global.PriraVik
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChangePassword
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
        components = New ComponentModel.Container()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(frmChangePassword))
        TableLayoutPanel1 = New TableLayoutPanel()
        Label2 = New Label()
        Label7 = New Label()
        Label1 = New Label()
        TxtNewPass = New TextBox()
        TxtOldPass = New TextBox()
        Panel1 = New Panel()
        Panel2 = New Panel()
        ProgressBar1 = New ProgressBar()
        BackgroundWorker1 = New ComponentModel.BackgroundWorker()
        TimeTicker = New System.Windows.Forms.Timer(components)
        LblErr = New Label()
        GJP = New GroupBox()
        BtnCancel = New RoundedButton()
        BtnSave = New RoundedButton()
        MSPGDataProvider = New Label()
        TableLayoutPanel1.SuspendLayout()
        Panel1.SuspendLayout()
        Panel2.SuspendLayout()
        GJP.SuspendLayout()
        SuspendLayout()
        ' 
        ' TableLayoutPanel1
        ' 
        TableLayoutPanel1.CellBorderStyle = TableLayoutPanelCellBorderStyle.[Single]
        TableLayoutPanel1.ColumnCount = 3
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 32.9670334F))
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 4.39560461F))
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 62.63736F))
        TableLayoutPanel1.Controls.Add(Label2, 0, 1)
        TableLayoutPanel1.Controls.Add(Label7, 0, 0)
        TableLayoutPanel1.Controls.Add(Label1, 0, 2)
        TableLayoutPanel1.Controls.Add(TxtNewPass, 2, 1)
        TableLayoutPanel1.Controls.Add(TxtOldPass, 2, 0)
        TableLayoutPanel1.Location = New Point(27, 23)
        TableLayoutPanel1.Margin = New Padding(3, 4, 3, 4)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 3
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Percent, 32.8999977F))
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Percent, 36.8999977F))
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Percent, 30.1000023F))
        TableLayoutPanel1.Size = New Size(366, 155)
        TableLayoutPanel1.TabIndex = 2
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Dock = DockStyle.Fill
        Label2.Font = New Font("Century Gothic", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label2.Location = New Point(4, 51)
        Label2.Name = "Label2"
        Label2.Size = New Size(113, 50)
        Label2.TabIndex = 14
        Label2.Text = "New Password:"
        Label2.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Label7
        ' 
        Label7.AutoSize = True
        Label7.Dock = DockStyle.Fill
        Label7.ForeColor = Color.Transparent
        Label7.Location = New Point(4, 4)
        Label7.Name = "Label7"
        Label7.Size = New Size(113, 40)
        Label7.TabIndex = 4
        Label7.Text = "Old Password:"
        Label7.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        TableLayoutPanel1.SetColumnSpan(Label1, 2)
        Label1.Dock = DockStyle.Fill
        Label1.Location = New Point(4, 104)
        Label1.Name = "Label1"
        Label1.Size = New Size(234, 47)
        Label1.TabIndex = 13
        Label1.Text = "*Change your password regularly to keep the system secure"
        Label1.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' TxtNewPass
        ' 
        TxtNewPass.BackColor = Color.White
        TxtNewPass.BorderStyle = BorderStyle.None
        TxtNewPass.CharacterCasing = CharacterCasing.Upper
        TxtNewPass.Dock = DockStyle.Fill
        TxtNewPass.Font = New Font("Microsoft Sans Serif", 15F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        TxtNewPass.Location = New Point(245, 55)
        TxtNewPass.Margin = New Padding(3, 4, 3, 4)
        TxtNewPass.MaxLength = 20
        TxtNewPass.Name = "TxtNewPass"
        TxtNewPass.Size = New Size(117, 39)
        TxtNewPass.TabIndex = 1
        TxtNewPass.TextAlign = HorizontalAlignment.Center
        ' 
        ' TxtOldPass
        ' 
        TxtOldPass.BackColor = Color.White
        TxtOldPass.BorderStyle = BorderStyle.None
        TxtOldPass.CharacterCasing = CharacterCasing.Upper
        TxtOldPass.Dock = DockStyle.Fill
        TxtOldPass.Font = New Font("Microsoft Sans Serif", 15F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        TxtOldPass.Location = New Point(245, 8)
        TxtOldPass.Margin = New Padding(3, 4, 3, 4)
        TxtOldPass.MaxLength = 20
        TxtOldPass.Name = "TxtOldPass"
        TxtOldPass.Size = New Size(117, 39)
        TxtOldPass.TabIndex = 0
        TxtOldPass.TextAlign = HorizontalAlignment.Center
        ' 
        ' Panel1
        ' 
        Panel1.BackColor = SystemColors.Control
        Panel1.BorderStyle = BorderStyle.FixedSingle
        Panel1.Controls.Add(Panel2)
        Panel1.Location = New Point(666, 358)
        Panel1.Margin = New Padding(3, 4, 3, 4)
        Panel1.Name = "Panel1"
        Panel1.Size = New Size(396, 46)
        Panel1.TabIndex = 3
        ' 
        ' Panel2
        ' 
        Panel2.BackColor = Color.CornflowerBlue
        Panel2.Controls.Add(ProgressBar1)
        Panel2.Location = New Point(1, 2)
        Panel2.Name = "Panel2"
        Panel2.Size = New Size(352, 38)
        Panel2.TabIndex = 0
        ' 
        ' ProgressBar1
        ' 
        ProgressBar1.BackColor = Color.White
        ProgressBar1.ForeColor = Color.DeepSkyBlue
        ProgressBar1.Location = New Point(17, 6)
        ProgressBar1.Name = "ProgressBar1"
        ProgressBar1.Size = New Size(321, 25)
        ProgressBar1.Style = ProgressBarStyle.Marquee
        ProgressBar1.TabIndex = 0
        ' 
        ' BackgroundWorker1
        ' 
        ' 
        ' TimeTicker
        ' 
        TimeTicker.Interval = 1000
        ' 
        ' LblErr
        ' 
        LblErr.BackColor = SystemColors.ActiveCaption
        LblErr.Font = New Font("Microsoft Sans Serif", 15F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        LblErr.ForeColor = Color.Red
        LblErr.Location = New Point(-3, 628)
        LblErr.Margin = New Padding(3, 4, 3, 4)
        LblErr.Name = "LblErr"
        LblErr.Size = New Size(1674, 27)
        LblErr.TabIndex = 27
        LblErr.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' GJP
        ' 
        GJP.Controls.Add(TableLayoutPanel1)
        GJP.Font = New Font("Microsoft Sans Serif", 17F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        GJP.Location = New Point(482, 156)
        GJP.Name = "GJP"
        GJP.Size = New Size(409, 196)
        GJP.TabIndex = 26
        GJP.TabStop = False
        GJP.Text = "SET NEW PASSWORD"
        ' 
        ' BtnCancel
        ' 
        BtnCancel.BackColor = Color.Firebrick
        BtnCancel.CursorType = Cursors.Default
        BtnCancel.FlatAppearance.BorderSize = 0
        BtnCancel.FlatStyle = FlatStyle.Flat
        BtnCancel.Font = New Font("Microsoft Sans Serif", 15F, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Point, CByte(0))
        BtnCancel.ForeColor = Color.White
        BtnCancel.Location = New Point(963, 358)
        BtnCancel.Margin = New Padding(3, 4, 3, 4)
        BtnCancel.Name = "BtnCancel"
        BtnCancel.RoundRadius = 15
        BtnCancel.Size = New Size(98, 43)
        BtnCancel.TabIndex = 25
        BtnCancel.Text = "CANCEL"
        BtnCancel.TextAlign = ContentAlignment.MiddleCenter
        BtnCancel.UseVisualStyleBackColor = False
        ' 
        ' BtnSave
        ' 
        BtnSave.BackColor = Color.RoyalBlue
        BtnSave.CursorType = Cursors.Default
        BtnSave.FlatAppearance.BorderSize = 0
        BtnSave.FlatStyle = FlatStyle.Flat
        BtnSave.Font = New Font("Microsoft Sans Serif", 15F, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Point, CByte(0))
        BtnSave.ForeColor = Color.White
        BtnSave.Location = New Point(962, 358)
        BtnSave.Margin = New Padding(3, 4, 3, 4)
        BtnSave.Name = "BtnSave"
        BtnSave.RoundRadius = 15
        BtnSave.Size = New Size(99, 44)
        BtnSave.TabIndex = 24
        BtnSave.Text = "SAVE"
        BtnSave.TextAlign = ContentAlignment.MiddleCenter
        BtnSave.UseVisualStyleBackColor = False
        ' 
        ' MSPGDataProvider
        ' 
        MSPGDataProvider.BackColor = SystemColors.ActiveCaption
        MSPGDataProvider.Font = New Font("Microsoft Sans Serif", 15F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        MSPGDataProvider.ForeColor = Color.Red
        MSPGDataProvider.Location = New Point(-5, 660)
        MSPGDataProvider.Margin = New Padding(3, 4, 3, 4)
        MSPGDataProvider.Name = "MSPGDataProvider"
        MSPGDataProvider.Size = New Size(1674, 27)
        MSPGDataProvider.TabIndex = 23
        MSPGDataProvider.TextAlign = ContentAlignment.MiddleCenter
        MSPGDataProvider.Visible = False
        ' 
        ' frmChangePassword
        ' 
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(1689, 714)
        Controls.Add(LblErr)
        Controls.Add(GJP)
        Controls.Add(BtnCancel)
        Controls.Add(BtnSave)
        Controls.Add(MSPGDataProvider)
        Controls.Add(Panel1)
        Font = New Font("Microsoft Sans Serif", 15F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        FormBorderStyle = FormBorderStyle.None
        ' Icon: the .resx is not in the tree, so the form keeps the default icon.
        Margin = New Padding(3, 4, 3, 4)
        Name = "frmChangePassword"
        StartPosition = FormStartPosition.CenterScreen
        Text = "CHANGE PASSWORD"
        TableLayoutPanel1.ResumeLayout(False)
        TableLayoutPanel1.PerformLayout()
        Panel1.ResumeLayout(False)
        Panel2.ResumeLayout(False)
        GJP.ResumeLayout(False)
        ResumeLayout(False)
    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents TxtOldPass As TextBox
    Friend WithEvents TxtNewPass As TextBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents TimeTicker As System.Windows.Forms.Timer
    Friend WithEvents LblErr As Label
    Friend WithEvents GJP As GroupBox
    Friend WithEvents BtnCancel As RoundedButton
    Friend WithEvents BtnSave As RoundedButton
    Friend WithEvents MSPGDataProvider As Label
End Class
End Namespace
