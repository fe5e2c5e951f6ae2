Partial Class ButtonGridForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents ThirdTabButton17 As Button
    Friend WithEvents ThirdTabButton18 As Button
    Friend WithEvents ThirdTabButton19 As Button
    Friend WithEvents ThirdTabButton20 As Button
    Friend WithEvents ThirdTabButton21 As Button
    Friend WithEvents ThirdTabButton22 As Button
    Friend WithEvents ThirdTabButton23 As Button
    Friend WithEvents ThirdTabButton24 As Button
    Friend WithEvents ThirdTabButton25 As Button
    Friend WithEvents ThirdTabButton26 As Button
    Friend WithEvents ThirdTabButton27 As Button
    Friend WithEvents ThirdTabButton28 As Button
    Friend WithEvents ThirdTabButton29 As Button
    Friend WithEvents ThirdTabButton30 As Button
    Friend WithEvents FourthTab As TabPage
    Friend WithEvents FifthTab As TabPage
    Friend WithEvents FifthTabButton01 As Button
    Friend WithEvents FifthTabButton02 As Button
    Friend WithEvents FifthTabButton03 As Button
    Friend WithEvents FifthTabButton04 As Button
    Friend WithEvents FifthTabButton05 As Button
    Friend WithEvents FifthTabButton06 As Button
    Friend WithEvents FifthTabButton07 As Button
    Friend WithEvents FifthTabButton08 As Button
    Friend WithEvents FifthTabButton09 As Button
    Friend WithEvents FifthTabButton10 As Button
    Friend WithEvents FifthTabButton11 As Button
    Friend WithEvents FifthTabButton12 As Button
    Friend WithEvents FifthTabButton13 As Button
    Friend WithEvents FifthTabButton14 As Button
    Friend WithEvents FifthTabButton15 As Button
    Friend WithEvents FifthTabButton16 As Button
    Friend WithEvents FifthTabButton17 As Button
    Friend WithEvents FifthTabButton18 As Button
    Friend WithEvents FifthTabButton19 As Button
    Friend WithEvents FifthTabButton20 As Button
    Friend WithEvents FifthTabButton21 As Button
    Friend WithEvents FifthTabButton22 As Button
End Class
