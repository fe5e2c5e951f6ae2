Namespace Global.PriraVik
    ''' <summary>SystemDateChecker reads the machine's date and time into CurrentSystemDate, which the outlet and password forms store.</summary>
    Public Module SystemDate
        Public CurrentSystemDate As Date
        Public Sub SystemDateChecker()
            CurrentSystemDate = Now
        End Sub
    End Module
End Namespace
