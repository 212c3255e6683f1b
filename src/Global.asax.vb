Namespace ASP

    '---The application class of the site (what the precompiler makes of Global.asax)
    Public Class global_asax
        Inherits System.Web.HttpApplication
    End Class

End Namespace
