Namespace ASP

    ''' <summary>
    ''' The application class that the page's ApplicationInstance property names.
    ''' </summary>
    Public Class global_asax
        Inherits System.Web.HttpApplication
    End Class

End Namespace
