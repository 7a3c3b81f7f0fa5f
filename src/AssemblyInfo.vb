' The product's details that the pages show, read from web.config's appSettings.
Public Class AssemblyInfo

    Public Shared Function GetProductLogo() As String
        Return System.Configuration.ConfigurationManager.AppSettings("ProductLogo")
    End Function

    Public Shared Function GetLicenseType() As String
        Return System.Configuration.ConfigurationManager.AppSettings("LicenseType")
    End Function

    Public Shared Function GetApplicationFooterNote() As String
        Return System.Configuration.ConfigurationManager.AppSettings("ApplicationFooterNote")
    End Function

End Class
