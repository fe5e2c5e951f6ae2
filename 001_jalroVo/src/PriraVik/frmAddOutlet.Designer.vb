Imports jalroVo
Namespace Global.PriraVik
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddOutlet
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
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(frmAddOutlet))
        Panel1 = New Panel()
        Panel2 = New Panel()
        ProgressBar1 = New ProgressBar()
        BackgroundWorker1 = New ComponentModel.BackgroundWorker()
        TimeTicker = New System.Windows.Forms.Timer(components)
        LblErr = New Label()
        GJP = New GroupBox()
        TableLayoutPanel1 = New TableLayoutPanel()
        Label2 = New Label()
        TxtRestuarantName = New TextBox()
        Panel3 = New Panel()
        Panel4 = New Panel()
        ProgressBar2 = New ProgressBar()
        ImageList1 = New ImageList(components)
        BtnCancel = New RoundedButton()
        BtnSave = New RoundedButton()
        LblmSPGDataProvider = New Label()
        Panel1.SuspendLayout()
        Panel2.SuspendLayout()
        GJP.SuspendLayout()
        TableLayoutPanel1.SuspendLayout()
        Panel3.SuspendLayout()
        Panel4.SuspendLayout()
        SuspendLayout()
        ' 
        ' Panel1
        ' 
        Panel1.BackColor = SystemColors.Control
        Panel1.BorderStyle = BorderStyle.FixedSingle
        Panel1.Controls.Add(Panel2)
        Panel1.Location = New Point(540, 303)
        Panel1.Margin = New Padding(3, 4, 3, 4)
        Panel1.Name = "Panel1"
        Panel1.Size = New Size(312, 46)
        Panel1.TabIndex = 1
        ' 
        ' Panel2
        ' 
        Panel2.BackColor = Color.CornflowerBlue
        Panel2.Controls.Add(ProgressBar1)
        Panel2.Location = New Point(2, 2)
        Panel2.Name = "Panel2"
        Panel2.Size = New Size(273, 38)
        Panel2.TabIndex = 0
        ' 
        ' ProgressBar1
        ' 
        ProgressBar1.BackColor = Color.White
        ProgressBar1.ForeColor = Color.White
        ProgressBar1.Location = New Point(17, 6)
        ProgressBar1.Name = "ProgressBar1"
        ProgressBar1.Size = New Size(236, 25)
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
        LblErr.BackColor = SystemColors.Window
        LblErr.Font = New Font("Microsoft Sans Serif", 15F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        LblErr.ForeColor = Color.Red
        LblErr.Location = New Point(0, 584)
        LblErr.Margin = New Padding(3, 4, 3, 4)
        LblErr.Name = "LblErr"
        LblErr.Size = New Size(1737, 27)
        LblErr.TabIndex = 30
        LblErr.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' GJP
        ' 
        GJP.Controls.Add(TableLayoutPanel1)
        GJP.Font = New Font("Microsoft Sans Serif", 17F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        GJP.Location = New Point(466, 160)
        GJP.Name = "GJP"
        GJP.Size = New Size(416, 86)
        GJP.TabIndex = 29
        GJP.TabStop = False
        GJP.Text = "ADD NEW OUTLET"
        ' 
        ' TableLayoutPanel1
        ' 
        TableLayoutPanel1.CellBorderStyle = TableLayoutPanelCellBorderStyle.[Single]
        TableLayoutPanel1.ColumnCount = 3
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 32.9670334F))
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 4.39560461F))
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 62.63736F))
        TableLayoutPanel1.Controls.Add(Label2, 0, 0)
        TableLayoutPanel1.Controls.Add(TxtRestuarantName, 2, 0)
        TableLayoutPanel1.Location = New Point(15, 30)
        TableLayoutPanel1.Margin = New Padding(3, 4, 3, 4)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 1
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        TableLayoutPanel1.Size = New Size(379, 43)
        TableLayoutPanel1.TabIndex = 4
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Dock = DockStyle.Fill
        Label2.Font = New Font("Century Gothic", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label2.Location = New Point(4, 4)
        Label2.Name = "Label2"
        Label2.Size = New Size(118, 35)
        Label2.TabIndex = 14
        Label2.Text = "Outlet Name:"
        Label2.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' TxtRestuarantName
        ' 
        TxtRestuarantName.BackColor = Color.White
        TxtRestuarantName.BorderStyle = BorderStyle.None
        TxtRestuarantName.CharacterCasing = CharacterCasing.Upper
        TxtRestuarantName.Dock = DockStyle.Fill
        TxtRestuarantName.Font = New Font("Microsoft Sans Serif", 15F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        TxtRestuarantName.Location = New Point(253, 8)
        TxtRestuarantName.Margin = New Padding(3, 4, 3, 4)
        TxtRestuarantName.MaxLength = 30
        TxtRestuarantName.Name = "TxtRestuarantName"
        TxtRestuarantName.Size = New Size(122, 27)
        TxtRestuarantName.TabIndex = 0
        TxtRestuarantName.TextAlign = HorizontalAlignment.Center
        ' 
        ' Panel3
        ' 
        Panel3.BackColor = SystemColors.Control
        Panel3.BorderStyle = BorderStyle.FixedSingle
        Panel3.Controls.Add(Panel4)
        Panel3.Location = New Point(876, 303)
        Panel3.Margin = New Padding(3, 4, 3, 4)
        Panel3.Name = "Panel3"
        Panel3.Size = New Size(316, 46)
        Panel3.TabIndex = 3
        Panel3.Visible = False
        ' 
        ' Panel4
        ' 
        Panel4.BackColor = Color.CornflowerBlue
        Panel4.Controls.Add(ProgressBar2)
        Panel4.Location = New Point(1, 3)
        Panel4.Name = "Panel4"
        Panel4.Size = New Size(277, 38)
        Panel4.TabIndex = 0
        ' 
        ' ProgressBar2
        ' 
        ProgressBar2.BackColor = Color.White
        ProgressBar2.ForeColor = Color.White
        ProgressBar2.Location = New Point(20, 6)
        ProgressBar2.Name = "ProgressBar2"
        ProgressBar2.Size = New Size(236, 25)
        ProgressBar2.Style = ProgressBarStyle.Marquee
        ProgressBar2.TabIndex = 0
        ' 
        ' ImageList1
        ' 
        ImageList1.ColorDepth = ColorDepth.Depth32Bit
        ImageList1.Images.Add(New Bitmap(1, 1)) ' the .resx is not in the tree: a blank placeholder for the missing image
        ImageList1.TransparentColor = Color.Transparent
        ImageList1.Images.SetKeyName(0, "PngItem_1488929.png")
        ' 
        ' BtnCancel
        ' 
        BtnCancel.BackColor = Color.Firebrick
        BtnCancel.CursorType = Cursors.Default
        BtnCancel.FlatAppearance.BorderSize = 0
        BtnCancel.FlatStyle = FlatStyle.Flat
        BtnCancel.Font = New Font("Microsoft Sans Serif", 15F, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Point, CByte(0))
        BtnCancel.ForeColor = Color.White
        BtnCancel.Location = New Point(862, 303)
        BtnCancel.Margin = New Padding(3, 4, 3, 4)
        BtnCancel.Name = "BtnCancel"
        BtnCancel.RoundRadius = 15
        BtnCancel.Size = New Size(99, 44)
        BtnCancel.TabIndex = 9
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
        BtnSave.Location = New Point(862, 303)
        BtnSave.Margin = New Padding(3, 4, 3, 4)
        BtnSave.Name = "BtnSave"
        BtnSave.RoundRadius = 15
        BtnSave.Size = New Size(100, 44)
        BtnSave.TabIndex = 7
        BtnSave.Text = "SAVE"
        BtnSave.TextAlign = ContentAlignment.MiddleCenter
        BtnSave.UseVisualStyleBackColor = False
        ' 
        ' LblmSPGDataProvider
        ' 
        LblmSPGDataProvider.BackColor = SystemColors.Window
        LblmSPGDataProvider.Font = New Font("Microsoft Sans Serif", 15F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        LblmSPGDataProvider.ForeColor = Color.Red
        LblmSPGDataProvider.Location = New Point(0, 584)
        LblmSPGDataProvider.Margin = New Padding(3, 4, 3, 4)
        LblmSPGDataProvider.Name = "LblmSPGDataProvider"
        LblmSPGDataProvider.Size = New Size(1737, 27)
        LblmSPGDataProvider.TabIndex = 31
        LblmSPGDataProvider.TextAlign = ContentAlignment.MiddleCenter
        LblmSPGDataProvider.Visible = False
        ' 
        ' frmAddOutlet
        ' 
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(1344, 629)
        Controls.Add(LblErr)
        Controls.Add(GJP)
        Controls.Add(Panel3)
        Controls.Add(BtnCancel)
        Controls.Add(BtnSave)
        Controls.Add(LblmSPGDataProvider)
        Controls.Add(Panel1)
        FormBorderStyle = FormBorderStyle.FixedSingle
        ' Icon: the .resx is not in the tree, so the form keeps the default icon.
        Margin = New Padding(3, 4, 3, 4)
        Name = "frmAddOutlet"
        StartPosition = FormStartPosition.CenterScreen
        Text = "ADD OUTLET"
        Panel1.ResumeLayout(False)
        Panel2.ResumeLayout(False)
        GJP.ResumeLayout(False)
        TableLayoutPanel1.ResumeLayout(False)
        TableLayoutPanel1.PerformLayout()
        Panel3.ResumeLayout(False)
        Panel4.ResumeLayout(False)
        ResumeLayout(False)
    End Sub

    Private WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Private WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents TimeTicker As System.Windows.Forms.Timer
    Friend WithEvents LblErr As Label
    Friend WithEvents GJP As GroupBox
    Private WithEvents BtnCancel As RoundedButton
    Private WithEvents BtnSave As RoundedButton
    Friend WithEvents LblmSPGDataProvider As Label
    Private WithEvents TableLayoutPanel1 As TableLayoutPanel
    Private WithEvents Label2 As Label
    Private WithEvents TxtRestuarantName As TextBox
    Private WithEvents Panel3 As Panel
    Private WithEvents Panel4 As Panel
    Private WithEvents ProgressBar2 As ProgressBar
    Private WithEvents ImageList1 As ImageList
End Class
End Namespace
