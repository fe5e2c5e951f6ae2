''' <summary>
''' Customer display of the till. FRMPOS101 and FRMPOS118 write the header, the total and what is
''' shown on it; the form only holds the controls.
''' </summary>
Public Class FRMPOS128
End Class
