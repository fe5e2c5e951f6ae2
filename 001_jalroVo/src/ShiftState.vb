Public Class ShiftState : End Class
