Public Class CountSettings : End Class
