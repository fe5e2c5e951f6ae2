Imports jalroVo
Namespace Global.PriraVik
''' <summary>
''' The back-office MDI shell that MDIRestuarantMapping names: its restaurant-mapping button opens the mapping window
''' inside it and stays disabled until that window closes (MDIRestuarantMapping.vb:6).
''' </summary>
Public Class MDIMain
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        BtnLRestaurantMapping = New Button()
        SuspendLayout()
        '
        ' BtnLRestaurantMapping
        '
        BtnLRestaurantMapping.Dock = DockStyle.Top
        BtnLRestaurantMapping.Font = New Font("Century Gothic", 12.0F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        BtnLRestaurantMapping.Name = "BtnLRestaurantMapping"
        BtnLRestaurantMapping.Size = New Size(1337, 45)
        BtnLRestaurantMapping.TabIndex = 0
        BtnLRestaurantMapping.Text = "RESTAURANT MAPPING"
        AddHandler BtnLRestaurantMapping.Click, AddressOf BtnLRestaurantMapping_Click
        '
        ' MDIMain
        '
        ClientSize = New Size(1337, 720)
        Controls.Add(BtnLRestaurantMapping)
        IsMdiContainer = True
        Name = "MDIMain"
        Text = "MDIMain"
        WindowState = FormWindowState.Maximized
        ResumeLayout(False)
    End Sub
    Friend Shared BtnLRestaurantMapping As Button ' shared: MDIRestuarantMapping reaches it through the class name

    Private Sub BtnLRestaurantMapping_Click(sender As Object, e As EventArgs)
        BtnLRestaurantMapping.Enabled = False
        Dim mapping As New MDIRestuarantMapping With {.MdiParent = Me}
        mapping.Show()
    End Sub
End Class
End Namespace
