' Written from its callers: only the members they use.
Public Class ShiftState
    Public StopShifts As Boolean
    Public OpenedAt As Date
End Class
