Public Class CompanyInfo : End Class
