''' <summary>
''' The customer-facing display on a second screen: shop and till heading, the sale lines, the current item with
''' its picture, the total and a message line. The sales code names its one grid DisplayGrid, ItemsGrid,
''' OrderGrid or DetailsGrid.
''' </summary>
Public Class CustomerDisplayForm : Inherits Form
    ''' <summary>
    ''' Each label exists from construction, so callers may set its text before the form is shown.
    ''' The constructor auto-sizes every label except MessageLabel, which fills the footer panel
    ''' instead.
    ''' </summary>
    Public AppName, TillNo, HeaderLabel, OperatorLabel, ItemLabel, QuantityLabel, PriceLabel, SubtotalLabel, VatableTextLabel,
        ShowBillImages, AmountLabel, TotalLabel, MessageLabel As New Label
    Public BKImage, TrademarkLogo, ItemPictureBox, SignaturePictureBox As New PictureBox
    Public TotalPanel, FooterPanel, ImagePanel As New Panel
    Public ItemsGrid As New DataGridView
    ''' <summary>
    ''' DisplayGrid, OrderGrid and DetailsGrid each return the same ItemsGrid instance, so a change
    ''' made through any of these names shows in the one grid.
    ''' </summary>
    Public ReadOnly Property DisplayGrid As DataGridView
        Get
            Return ItemsGrid
        End Get
    End Property
    Public ReadOnly Property OrderGrid As DataGridView
        Get
            Return ItemsGrid
        End Get
    End Property
    Public ReadOnly Property DetailsGrid As DataGridView
        Get
            Return ItemsGrid
        End Get
    End Property

    Public Sub New()
        Text = "Customer Display" : ClientSize = New Size(800, 600) : FormBorderStyle = FormBorderStyle.None
        Dim head As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 40}
        head.Controls.AddRange(New Control() {AppName, TillNo, HeaderLabel, OperatorLabel})
        With ItemsGrid
            ' The grid gets six columns with no header text. Read-only and without the new-row
            ' line, it only shows rows that callers add.
            .Dock = DockStyle.Fill : .ReadOnly = True : .AllowUserToAddRows = False : .RowHeadersVisible = False : .ColumnCount = 6
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        End With
        ImagePanel.Dock = DockStyle.Right : ImagePanel.Width = 220
        ' The three pictures stack at the top of the 220-pixel right panel, each 150 pixels high
        ' and zoomed so its aspect ratio is kept.
        For Each p As PictureBox In {ItemPictureBox, SignaturePictureBox, TrademarkLogo}
            p.SizeMode = PictureBoxSizeMode.Zoom : p.Dock = DockStyle.Top : p.Height = 150 : ImagePanel.Controls.Add(p)
        Next
        TotalPanel.Dock = DockStyle.Bottom : TotalPanel.Height = 60
        Dim totals As New FlowLayoutPanel With {.Dock = DockStyle.Fill}
        totals.Controls.AddRange(New Control() {ItemLabel, QuantityLabel, PriceLabel, SubtotalLabel, VatableTextLabel, AmountLabel, TotalLabel, ShowBillImages})
        TotalPanel.Controls.Add(totals)
        FooterPanel.Dock = DockStyle.Bottom : FooterPanel.Height = 40
        MessageLabel.Dock = DockStyle.Fill : FooterPanel.Controls.Add(MessageLabel)
        For Each l As Label In {AppName, TillNo, HeaderLabel, OperatorLabel, ItemLabel, QuantityLabel, PriceLabel, SubtotalLabel, VatableTextLabel, ShowBillImages, AmountLabel, TotalLabel}
            l.AutoSize = True
        Next
        BKImage.Dock = DockStyle.Fill : BKImage.SizeMode = PictureBoxSizeMode.StretchImage
        ' WinForms docks from the last control in the collection back to the first. The header,
        ' footer, totals and image panels therefore take their edges before ItemsGrid, which is
        ' first, fills what is left.
        Controls.AddRange(New Control() {ItemsGrid, ImagePanel, TotalPanel, FooterPanel, head})
    End Sub
End Class
