' At application start, enables friendly URL routing on the global route table.
Imports System.Web
Imports System.Web.Routing
Imports Microsoft.AspNet.FriendlyUrls

Public Module RouteConfig
    Public Sub RegisterRoutes(routes As RouteCollection)
        ' AutoRedirectMode Off keeps requests with extensions from being redirected to
        ' extensionless URLs.
        routes.EnableFriendlyUrls(New FriendlyUrlSettings With {.AutoRedirectMode = RedirectMode.Off})
    End Sub
End Module


Public Class Global_asax
    Inherits HttpApplication

    Sub Application_Start(sender As Object, e As EventArgs)
        ' Se desencadena cuando se inicia la aplicación
        RouteConfig.RegisterRoutes(RouteTable.Routes)
    End Sub

End Class
