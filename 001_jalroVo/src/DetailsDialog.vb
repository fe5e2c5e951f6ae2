' Written from its callers (salesforms helper): only the members they use.
Public Class DetailsDialog : Inherits Form
    Public OwnerForm As Form
End Class
