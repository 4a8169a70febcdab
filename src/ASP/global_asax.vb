Namespace ASP
    ' The site's application class, named as the precompiled site's bin/App_global.asax.compiled names it.
    Public Class global_asax
        Inherits System.Web.HttpApplication
    End Class
End Namespace
