<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BackupForm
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
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.BackupButton = New System.Windows.Forms.Button()
        Me.OutputPathLabel = New System.Windows.Forms.Label()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.FolderTextBox = New System.Windows.Forms.TextBox()
        Me.DatabaseLabel = New System.Windows.Forms.Label()
        Me.BrowseButton = New System.Windows.Forms.Button()
        Me.FolderBrowser = New System.Windows.Forms.FolderBrowserDialog()
        Me.OutputPathTextBox = New System.Windows.Forms.TextBox()
        Me.FolderLabel = New System.Windows.Forms.Label()
        Me.DatabaseTextBox = New System.Windows.Forms.TextBox()
        Me.PortLabel = New System.Windows.Forms.Label()
        Me.PortNumericUpDown = New System.Windows.Forms.NumericUpDown()
        Me.FirstStatusLabel = New System.Windows.Forms.Label()
        Me.SecondStatusLabel = New System.Windows.Forms.Label()
        Me.ThirdStatusLabel = New System.Windows.Forms.Label()
        CType(Me.PortNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CancelButton
        '
        Me.CancelButton.BackColor = System.Drawing.Color.LightGray
        Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CancelButton.ForeColor = System.Drawing.Color.Black
        Me.CancelButton.Location = New System.Drawing.Point(720, 505)
        Me.CancelButton.Name = "CancelButton"
        Me.CancelButton.Size = New System.Drawing.Size(120, 30)
        Me.CancelButton.TabIndex = 51
        Me.CancelButton.Text = "CANCEL - F12"
        Me.CancelButton.UseVisualStyleBackColor = False
        '
        'BackupButton
        '
        Me.BackupButton.BackColor = System.Drawing.Color.LightGray
        Me.BackupButton.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BackupButton.ForeColor = System.Drawing.Color.Black
        Me.BackupButton.Location = New System.Drawing.Point(594, 505)
        Me.BackupButton.Name = "BackupButton"
        Me.BackupButton.Size = New System.Drawing.Size(120, 30)
        Me.BackupButton.TabIndex = 50
        Me.BackupButton.Text = "ACCEPT - F11"
        Me.BackupButton.UseVisualStyleBackColor = False
        '
        'OutputPathLabel
        '
        Me.OutputPathLabel.AutoSize = True
        Me.OutputPathLabel.Location = New System.Drawing.Point(2, 69)
        Me.OutputPathLabel.Name = "OutputPathLabel"
        Me.OutputPathLabel.Size = New System.Drawing.Size(54, 13)
        Me.OutputPathLabel.TabIndex = 23
        Me.OutputPathLabel.Text = "Saved As:"
        '
        'TitleLabel
        '
        Me.TitleLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TitleLabel.BackColor = System.Drawing.Color.Transparent
        Me.TitleLabel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.TitleLabel.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLabel.ForeColor = System.Drawing.Color.SteelBlue
        Me.TitleLabel.Location = New System.Drawing.Point(0, 0)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(843, 25)
        Me.TitleLabel.TabIndex = 98
        Me.TitleLabel.Text = "Backup"
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FolderTextBox
        '
        Me.FolderTextBox.BackColor = System.Drawing.Color.White
        Me.FolderTextBox.Enabled = False
        Me.FolderTextBox.Location = New System.Drawing.Point(96, 118)
        Me.FolderTextBox.MaxLength = 200
        Me.FolderTextBox.Name = "FolderTextBox"
        Me.FolderTextBox.Size = New System.Drawing.Size(459, 20)
        Me.FolderTextBox.TabIndex = 115
        '
        'DatabaseLabel
        '
        Me.DatabaseLabel.AutoSize = True
        Me.DatabaseLabel.Location = New System.Drawing.Point(2, 44)
        Me.DatabaseLabel.Name = "DatabaseLabel"
        Me.DatabaseLabel.Size = New System.Drawing.Size(53, 13)
        Me.DatabaseLabel.TabIndex = 116
        Me.DatabaseLabel.Text = "Location:"
        '
        'BrowseButton
        '
        Me.BrowseButton.BackColor = System.Drawing.Color.LightGray
        Me.BrowseButton.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BrowseButton.ForeColor = System.Drawing.Color.Black
        Me.BrowseButton.Location = New System.Drawing.Point(561, 118)
        Me.BrowseButton.Name = "BrowseButton"
        Me.BrowseButton.Size = New System.Drawing.Size(153, 20)
        Me.BrowseButton.TabIndex = 1
        Me.BrowseButton.Text = "Select Backup Location"
        Me.BrowseButton.UseVisualStyleBackColor = False
        '
        'FolderBrowser
        '
        Me.FolderBrowser.RootFolder = System.Environment.SpecialFolder.MyComputer
        Me.FolderBrowser.ShowNewFolderButton = False
        '
        'OutputPathTextBox
        '
        Me.OutputPathTextBox.BackColor = System.Drawing.Color.White
        Me.OutputPathTextBox.Location = New System.Drawing.Point(96, 66)
        Me.OutputPathTextBox.MaxLength = 200
        Me.OutputPathTextBox.Name = "OutputPathTextBox"
        Me.OutputPathTextBox.Size = New System.Drawing.Size(459, 20)
        Me.OutputPathTextBox.TabIndex = 0
        '
        'FolderLabel
        '
        Me.FolderLabel.AutoSize = True
        Me.FolderLabel.Location = New System.Drawing.Point(2, 121)
        Me.FolderLabel.Name = "FolderLabel"
        Me.FolderLabel.Size = New System.Drawing.Size(88, 13)
        Me.FolderLabel.TabIndex = 117
        Me.FolderLabel.Text = "Backup Location:"
        '
        'DatabaseTextBox
        '
        Me.DatabaseTextBox.BackColor = System.Drawing.Color.White
        Me.DatabaseTextBox.Enabled = False
        Me.DatabaseTextBox.Location = New System.Drawing.Point(96, 41)
        Me.DatabaseTextBox.MaxLength = 100
        Me.DatabaseTextBox.Name = "DatabaseTextBox"
        Me.DatabaseTextBox.Size = New System.Drawing.Size(347, 20)
        Me.DatabaseTextBox.TabIndex = 118
        '
        'PortLabel
        '
        Me.PortLabel.AutoSize = True
        Me.PortLabel.Location = New System.Drawing.Point(2, 95)
        Me.PortLabel.Name = "PortLabel"
        Me.PortLabel.Size = New System.Drawing.Size(66, 13)
        Me.PortLabel.TabIndex = 120
        Me.PortLabel.Text = "Date & Time:"
        '
        'PortNumericUpDown
        '
        Me.PortNumericUpDown.BackColor = System.Drawing.Color.White
        Me.PortNumericUpDown.Enabled = False
        Me.PortNumericUpDown.Location = New System.Drawing.Point(96, 92)
        Me.PortNumericUpDown.Maximum = New Decimal(New Integer() {999999, 0, 0, 0})
        Me.PortNumericUpDown.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.PortNumericUpDown.Name = "PortNumericUpDown"
        Me.PortNumericUpDown.Size = New System.Drawing.Size(75, 20)
        Me.PortNumericUpDown.TabIndex = 1
        Me.PortNumericUpDown.Tag = ""
        Me.PortNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.PortNumericUpDown.Value = New Decimal(New Integer() {3306, 0, 0, 0})
        '
        'FirstStatusLabel
        '
        Me.FirstStatusLabel.AutoSize = True
        Me.FirstStatusLabel.BackColor = System.Drawing.Color.Transparent
        Me.FirstStatusLabel.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FirstStatusLabel.ForeColor = System.Drawing.Color.DarkRed
        Me.FirstStatusLabel.Location = New System.Drawing.Point(0, 180)
        Me.FirstStatusLabel.Name = "FirstStatusLabel"
        Me.FirstStatusLabel.Size = New System.Drawing.Size(307, 22)
        Me.FirstStatusLabel.TabIndex = 121
        Me.FirstStatusLabel.Text = "Deposits And Withdrawals"
        '
        'SecondStatusLabel
        '
        Me.SecondStatusLabel.AutoSize = True
        Me.SecondStatusLabel.BackColor = System.Drawing.Color.Transparent
        Me.SecondStatusLabel.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SecondStatusLabel.ForeColor = System.Drawing.Color.Navy
        Me.SecondStatusLabel.Location = New System.Drawing.Point(0, 260)
        Me.SecondStatusLabel.Name = "SecondStatusLabel"
        Me.SecondStatusLabel.Size = New System.Drawing.Size(472, 22)
        Me.SecondStatusLabel.TabIndex = 122
        Me.SecondStatusLabel.Text = "Point Of Sales [Primary Database]"
        '
        'ThirdStatusLabel
        '
        Me.ThirdStatusLabel.AutoSize = True
        Me.ThirdStatusLabel.BackColor = System.Drawing.Color.Transparent
        Me.ThirdStatusLabel.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ThirdStatusLabel.ForeColor = System.Drawing.Color.Black
        Me.ThirdStatusLabel.Location = New System.Drawing.Point(0, 340)
        Me.ThirdStatusLabel.Name = "ThirdStatusLabel"
        Me.ThirdStatusLabel.Size = New System.Drawing.Size(395, 22)
        Me.ThirdStatusLabel.TabIndex = 123
        Me.ThirdStatusLabel.Text = "Point Of Sales [Archived Database]"
        '
        'BackupForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Lavender
        Me.ClientSize = New System.Drawing.Size(840, 538)
        Me.ControlBox = False
        Me.Controls.Add(Me.ThirdStatusLabel)
        Me.Controls.Add(Me.SecondStatusLabel)
        Me.Controls.Add(Me.FirstStatusLabel)
        Me.Controls.Add(Me.PortNumericUpDown)
        Me.Controls.Add(Me.PortLabel)
        Me.Controls.Add(Me.DatabaseTextBox)
        Me.Controls.Add(Me.FolderLabel)
        Me.Controls.Add(Me.OutputPathTextBox)
        Me.Controls.Add(Me.BrowseButton)
        Me.Controls.Add(Me.DatabaseLabel)
        Me.Controls.Add(Me.FolderTextBox)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.OutputPathLabel)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.BackupButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BackupForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Backup"
        Me.TopMost = True
        CType(Me.PortNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents BackupButton As System.Windows.Forms.Button
    Friend WithEvents OutputPathLabel As System.Windows.Forms.Label
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents FolderTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DatabaseLabel As System.Windows.Forms.Label
    Friend WithEvents BrowseButton As System.Windows.Forms.Button
    Friend WithEvents FolderBrowser As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents OutputPathTextBox As Windows.Forms.TextBox
    Friend WithEvents FolderLabel As Windows.Forms.Label
    Friend WithEvents DatabaseTextBox As Windows.Forms.TextBox
    Friend WithEvents PortLabel As Windows.Forms.Label
    Friend WithEvents PortNumericUpDown As NumericUpDown
    Friend WithEvents FirstStatusLabel As Windows.Forms.Label
    Friend WithEvents SecondStatusLabel As Windows.Forms.Label
    Friend WithEvents ThirdStatusLabel As Windows.Forms.Label
End Class
