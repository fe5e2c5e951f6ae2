' Written from its callers (salesforms helper): only the members they use.
Public Class ShiftState
    Public StopShifts As Boolean
    Public OpenedAt As Date
End Class
