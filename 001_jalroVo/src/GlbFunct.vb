Public Class GlbFunct
End Class
