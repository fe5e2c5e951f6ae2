Public Class BackupProgressForm : Inherits Form : End Class
