Imports jalroVo
Namespace Global.PriraVik
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MDIRestuarantMapping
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
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(MDIRestuarantMapping))
        MenuStrip1 = New MenuStrip()
        ActionToolStripMenuItem = New ToolStripMenuItem()
        CloseToolStripMenuItem = New ToolStripMenuItem()
        ImageList1 = New ImageList(components)
        MenuStrip1.SuspendLayout()
        SuspendLayout()
        ' 
        ' MenuStrip1
        ' 
        MenuStrip1.BackColor = SystemColors.Control
        MenuStrip1.ImageScalingSize = New Size(20, 20)
        MenuStrip1.Items.AddRange(New ToolStripItem() {ActionToolStripMenuItem})
        MenuStrip1.Location = New Point(0, 0)
        MenuStrip1.Name = "MenuStrip1"
        MenuStrip1.Size = New Size(2000, 28)
        MenuStrip1.TabIndex = 20
        MenuStrip1.Text = "MenuStrip1"
        ' 
        ' ActionToolStripMenuItem
        ' 
        ActionToolStripMenuItem.Alignment = ToolStripItemAlignment.Right
        ActionToolStripMenuItem.BackColor = SystemColors.Control
        ActionToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {CloseToolStripMenuItem})
        ActionToolStripMenuItem.Font = New Font("Century Gothic", 15F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ActionToolStripMenuItem.Name = "ActionToolStripMenuItem"
        ActionToolStripMenuItem.Size = New Size(86, 24)
        ActionToolStripMenuItem.Text = "ACTION"
        ' 
        ' CloseToolStripMenuItem
        ' 
        CloseToolStripMenuItem.Name = "CloseToolStripMenuItem"
        CloseToolStripMenuItem.Size = New Size(125, 44)
        CloseToolStripMenuItem.Text = "CLOSE"
        ' 
        ' ImageList1
        ' 
        ImageList1.ColorDepth = ColorDepth.Depth32Bit
        ImageList1.Images.Add(New Bitmap(1, 1)) ' the .resx is not in the tree: a blank placeholder for the missing image
        ImageList1.TransparentColor = Color.Transparent
        ImageList1.Images.SetKeyName(0, "restuarant-icon.png")
        ' 
        ' MDIRestuarantMapping
        ' 
        AutoScaleDimensions = New SizeF(8F, 20F)
        AutoScaleMode = AutoScaleMode.Font
        BackColor = SystemColors.ControlLightLight
        ClientSize = New Size(1337, 675)
        Controls.Add(MenuStrip1)
        Font = New Font("Century Gothic", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ' Icon: the .resx is not in the tree, so the form keeps the default icon.
        IsMdiContainer = True
        Margin = New Padding(4, 5, 4, 5)
        Name = "MDIRestuarantMapping"
        StartPosition = FormStartPosition.Manual
        Text = "MDIRestuarantMapping"
        WindowState = FormWindowState.Maximized
        MenuStrip1.ResumeLayout(False)
        MenuStrip1.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub
    Private WithEvents MenuStrip1 As MenuStrip
    Private WithEvents ActionToolStripMenuItem As ToolStripMenuItem
    Private WithEvents CloseToolStripMenuItem As ToolStripMenuItem
    Private WithEvents ImageList1 As ImageList
End Class
End Namespace
