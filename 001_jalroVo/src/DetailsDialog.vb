' Written from its callers: only the members they use.
Public Class DetailsDialog : Inherits Form
    Public OwnerForm As Form
End Class
