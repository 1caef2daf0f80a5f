Imports System.Web

Namespace ASP

    ''' <summary>
    ''' The site's application class, which the host creates for ~/global.asax; the page's
    ''' ApplicationInstance property casts to it.
    ''' </summary>
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class global_asax
        Inherits HttpApplication

    End Class

End Namespace
