Namespace ASP

    ' The site's application class, which the precompiled Global.asax names.
    Public Class global_asax
        Inherits System.Web.HttpApplication
    End Class

End Namespace
