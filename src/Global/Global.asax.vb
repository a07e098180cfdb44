Namespace ASP

    ''' <summary>
    ''' The site's application class, registered for /global.asax in bin/App_global.asax.compiled.
    ''' </summary>
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class global_asax
        Inherits System.Web.HttpApplication
    End Class

End Namespace
