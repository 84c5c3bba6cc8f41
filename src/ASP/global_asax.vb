Namespace ASP
''' <summary>
''' The application class, mapped to /global.asax by global.asax.compiled.
''' </summary>
<System.Runtime.CompilerServices.CompilerGlobalScope()>
Public Class global_asax
    Inherits Global.System.Web.HttpApplication
End Class
End Namespace
