Public Class BackupProgressForm : Inherits Form
    ''' <summary>Step name and time of each end-of-day posting step (SalesJournal.Execute).</summary>
    Public cbhLastBackupDate, cbhLastBackupTime As New Label
End Class
