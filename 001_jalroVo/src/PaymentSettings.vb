Public Class PaymentSettings : End Class
