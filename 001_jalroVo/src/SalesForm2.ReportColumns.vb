' Holds this sales form's controls as WithEvents fields and two event handlers that connect the
' form to application-wide objects. When ApplyButton is clicked, the handler fetches a details
' dialog from AppContext.Current, makes this form its owner and shows it. Each time the form is
' activated, the other handler stores it in AppConfig.ParentForm, so shared code can reach
' whichever form registered itself most recently. The only order the code enforces is setting the
' owner before the dialog is shown.
Partial Public NotInheritable Class SalesForm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets a Handles clause bind to the control held in the field. Assigning a new
    ''' control to the field moves those handlers onto the new control.
    ''' </summary>
    Friend WithEvents ConfirmButton As Button
    Friend WithEvents BottomPanel As Panel
    Friend WithEvents BottomLabel As Label
    Friend WithEvents BottomPictureBox As PictureBox
    Friend WithEvents UserLabel As Label
    Friend WithEvents RoleLabel As Label
    ''' <summary>
    ''' Of these buttons, only ApplyButton is bound by a Handles clause in this class part, to
    ''' OpenDetailsDialog below.
    ''' </summary>
    Friend WithEvents OkButton As Button
    Friend WithEvents ApplyButton As Button
    Friend WithEvents ResetButton As Button
    Friend WithEvents PrintPreviewButton As Button
    Friend WithEvents FitButton As Button
    ''' <summary>
    ''' Fifty-seven text-box columns, numbered 01 to 57, are declared one field each. Their numbers
    ''' carry no meaning in this code; their headers and bindings come from wherever the columns are
    ''' configured.
    ''' </summary>
    Friend WithEvents ReportColumn01 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn02 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn03 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn04 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn05 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn06 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn07 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn08 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn09 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn10 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn11 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn12 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn13 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn14 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn15 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn16 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn17 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn18 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn19 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn20 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn21 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn22 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn23 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn24 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn25 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn26 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn27 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn28 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn29 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn30 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn31 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn32 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn33 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn34 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn35 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn36 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn37 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn38 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn39 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn40 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn41 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn42 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn43 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn44 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn45 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn46 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn47 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn48 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn49 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn50 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn51 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn52 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn53 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn54 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn55 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn56 As DataGridViewTextBoxColumn
    Friend WithEvents ReportColumn57 As DataGridViewTextBoxColumn
    Friend WithEvents PrintAllButton As Button
    Friend WithEvents CancelDialogButton As Button

    ''' <summary>
    ''' GetDetailsDialog is called once for the assignment and again for the show. OwnerForm is
    ''' assigned before ShowDialog, so the value is already set when the dialog opens.
    ''' </summary>
    Private Sub OpenDetailsDialog(sender As Object, e As EventArgs) Handles ApplyButton.Click
        AppContext.Current.GetDetailsDialog().OwnerForm = Me
        AppContext.Current.GetDetailsDialog().ShowDialog()
    End Sub


    ''' <summary>
    ''' Activated fires every time the form becomes the active window, not only on first display.
    ''' ParentForm is therefore reassigned on each activation, and it keeps pointing here until
    ''' another form overwrites it.
    ''' </summary>
    Private Sub RegisterActiveForm(sender As Object, e As EventArgs) Handles Me.Activated
        AppConfig.ParentForm = Me
    End Sub

End Class
