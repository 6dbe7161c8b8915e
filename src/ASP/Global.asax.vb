Namespace ASP

    ''' <summary>
    ''' Application class for global.asax.
    ''' </summary>
    <System.Runtime.CompilerServices.CompilerGlobalScope()> _
    Public Class global_asax
        Inherits System.Web.HttpApplication
    End Class
End Namespace
