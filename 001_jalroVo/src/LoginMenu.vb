Public Class LoginMenu : End Class
