Public Class RoundedButton
    Inherits Button
End Class
