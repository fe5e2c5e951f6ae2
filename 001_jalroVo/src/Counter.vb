Public Class Counter : End Class
