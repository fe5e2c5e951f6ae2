' Declares the controls, timers, print dialog and report document that SalesForm2 keeps as Friend
' WithEvents fields, so any method whose Handles clause names one of them receives that object's
' events. Because the fields are WithEvents, assigning a new object to one moves its handlers from
' the old object to the new one. No field is given a value here, so each stays Nothing until
' assigned, and using it before then raises a NullReferenceException. NotInheritable means no
' class can derive from this form.
Partial Public NotInheritable Class SalesForm2
    Inherits System.Windows.Forms.Form

    Friend WithEvents ResultsGrid As DataGridView
    Friend WithEvents ExecuteButton As Button
    Friend WithEvents HeaderPanel As Panel
    Friend WithEvents TitleLabel As Label
    Friend WithEvents StatusLabel As Label
    Friend WithEvents UpdateTimer As Timer
    Friend WithEvents FooterPanel As Panel
    Friend WithEvents SubtitleLabel As Label
    Friend WithEvents SaveButton As Button
    Friend WithEvents PrintButton As Button
    Friend WithEvents ExportButton As Button
    Friend WithEvents CountLabel As Label
    Friend WithEvents DateLabel As Label
    Friend WithEvents NextButton As Button
    Friend WithEvents PreviousButton As Button
    Friend WithEvents FirstPageButton As Button
    Friend WithEvents PageLabel As Label
    Friend WithEvents TotalLabel As Label
    ''' <summary>
    ''' AutoRefreshTimer is a separate field from UpdateTimer, so each can have its own interval,
    ''' enabled state and Tick handlers.
    ''' </summary>
    Friend WithEvents AutoRefreshTimer As Timer
    Friend WithEvents CloseButton As Button
    Friend WithEvents LogoPictureBox As PictureBox
    ''' <summary>
    ''' This holds a report engine object rather than a control, so it appears on the form only
    ''' through other controls.
    ''' </summary>
    Friend WithEvents ReportSource As CrystalDecisions.CrystalReports.Engine.ReportDocument
    Friend WithEvents ToolbarPanel As Panel
    Friend WithEvents ParameterLabel As Label
    Friend WithEvents StartDateLabel As Label
    Friend WithEvents EndDateLabel As Label
    Friend WithEvents FilterLabel4 As Label
    Friend WithEvents FilterPanel As Panel
    Friend WithEvents FilterLabel As Label
    Friend WithEvents SummaryLabel As Label
    Friend WithEvents PrintSettingsDialog As PrintDialog
    Friend WithEvents RefreshButton As Button
    Friend WithEvents DetailPanel As Panel
    Friend WithEvents ZoomInButton As Button
    Friend WithEvents ZoomOutButton As Button
    Friend WithEvents FitWidthButton As Button
    Friend WithEvents FitPageButton As Button
    ''' <summary>
    ''' The numbered ToolButton fields are separate fields rather than an array, so code that
    ''' reaches them by number must name each one.
    ''' </summary>
    Friend WithEvents ToolButton1 As Button
    Friend WithEvents ToolButton2 As Button
    Friend WithEvents ToolButton3 As Button
    Friend WithEvents ToolButton4 As Button
    Friend WithEvents ToolButton5 As Button
    Friend WithEvents ToolButton6 As Button
    Friend WithEvents ToolButton7 As Button
    Friend WithEvents ToolButton8 As Button
    Friend WithEvents ToolButton9 As Button
    Friend WithEvents ToolButton10 As Button
    Friend WithEvents ToolButton11 As Button
    Friend WithEvents ToolButton12 As Button
    Friend WithEvents ToolButton13 As Button
    Friend WithEvents ToolButton14 As Button
    Friend WithEvents ToolButton15 As Button
    Friend WithEvents ToolButton16 As Button
    Friend WithEvents ToolButton17 As Button
    Friend WithEvents ToolButton18 As Button
    Friend WithEvents ToolButton19 As Button
    Friend WithEvents ToolButton20 As Button
    Friend WithEvents ToolButton21 As Button
    Friend WithEvents ToolButton22 As Button
    Friend WithEvents ToolButton23 As Button
    Friend WithEvents ToolButton24 As Button

End Class
