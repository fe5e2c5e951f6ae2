<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRMPOS128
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
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.lblGrandTotal = New System.Windows.Forms.Label()
        Me.grdSale = New System.Windows.Forms.DataGridView()
        Me.lblPromotion = New System.Windows.Forms.Label()
        Me.picPictures = New System.Windows.Forms.PictureBox()
        CType(Me.grdSale, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPictures, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold)
        Me.lblHeader.Location = New System.Drawing.Point(10, 10)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(500, 60)
        Me.lblGrandTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 33.75!, System.Drawing.FontStyle.Bold)
        Me.lblGrandTotal.ForeColor = System.Drawing.Color.Firebrick
        Me.lblGrandTotal.Location = New System.Drawing.Point(520, 10)
        Me.lblGrandTotal.Name = "lblGrandTotal"
        Me.lblGrandTotal.Size = New System.Drawing.Size(270, 60)
        Me.lblGrandTotal.Text = "0.00"
        Me.lblGrandTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.grdSale.AllowUserToAddRows = False
        Me.grdSale.Location = New System.Drawing.Point(10, 80)
        Me.grdSale.Name = "grdSale"
        Me.grdSale.ReadOnly = True
        Me.grdSale.RowHeadersVisible = False
        Me.grdSale.Size = New System.Drawing.Size(500, 400)
        Me.lblPromotion.Location = New System.Drawing.Point(10, 490)
        Me.lblPromotion.Name = "lblPromotion"
        Me.lblPromotion.Size = New System.Drawing.Size(780, 60)
        Me.picPictures.Location = New System.Drawing.Point(520, 80)
        Me.picPictures.Name = "picPictures"
        Me.picPictures.Size = New System.Drawing.Size(270, 400)
        Me.picPictures.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(800, 560)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.lblGrandTotal)
        Me.Controls.Add(Me.grdSale)
        Me.Controls.Add(Me.lblPromotion)
        Me.Controls.Add(Me.picPictures)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FRMPOS128"
        Me.ShowInTaskbar = False
        CType(Me.grdSale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPictures, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents lblGrandTotal As System.Windows.Forms.Label
    Friend WithEvents grdSale As System.Windows.Forms.DataGridView
    Friend WithEvents lblPromotion As System.Windows.Forms.Label
    Friend WithEvents picPictures As System.Windows.Forms.PictureBox
End Class
