Partial Class ButtonGridForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents FifthTabButton23 As Button
    Friend WithEvents FifthTabButton24 As Button
    Friend WithEvents FifthTabButton25 As Button
    Friend WithEvents FifthTabButton26 As Button
    Friend WithEvents FifthTabButton27 As Button
    Friend WithEvents FifthTabButton28 As Button
    Friend WithEvents FifthTabButton29 As Button
    Friend WithEvents FifthTabButton30 As Button
    Friend WithEvents FifthTabButton31 As Button
    Friend WithEvents FifthTabButton32 As Button
    Friend WithEvents FifthTabButton33 As Button
    Friend WithEvents FifthTabButton34 As Button
    Friend WithEvents FifthTabButton35 As Button
    Friend WithEvents FifthTabButton36 As Button
    Friend WithEvents FifthTabButton37 As Button
    Friend WithEvents FifthTabButton38 As Button
    Friend WithEvents FifthTabButton39 As Button
    Friend WithEvents FifthTabButton40 As Button
    Friend WithEvents FifthTabButton41 As Button
    Friend WithEvents FifthTabButton42 As Button
    Friend WithEvents FifthTabButton43 As Button
    Friend WithEvents FifthTabButton44 As Button
    Friend WithEvents FifthTabButton45 As Button
    Friend WithEvents FifthTabButton46 As Button
    Friend WithEvents FifthTabButton47 As Button
    Friend WithEvents FifthTabButton48 As Button
    Friend WithEvents FifthTabButton49 As Button
    Friend WithEvents FifthTabButton50 As Button
    Friend WithEvents FifthTabButton51 As Button
    Friend WithEvents FifthTabButton52 As Button
    Friend WithEvents FifthTabButton53 As Button
    Friend WithEvents FifthTabButton54 As Button
    Friend WithEvents FifthTabButton55 As Button
    Friend WithEvents FifthTabButton56 As Button
    Friend WithEvents FifthTabButton57 As Button
    Friend WithEvents FifthTabButton58 As Button

End Class
