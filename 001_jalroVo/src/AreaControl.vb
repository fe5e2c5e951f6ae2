Public Class AreaControl : End Class
