Public Class MerchantForm : Inherits Form : End Class
