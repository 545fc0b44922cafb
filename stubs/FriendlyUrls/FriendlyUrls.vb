' Stand-in for Microsoft.AspNet.FriendlyUrls, which no package registry here serves. It holds only
' the members that the site calls: EnableFriendlyUrls adds a route that serves an extension-less
' URL such as /validarvb with validarvb.aspx when that file exists; other URLs fall through.
Imports System.Runtime.CompilerServices
Imports System.Web
Imports System.Web.Compilation
Imports System.Web.Hosting
Imports System.Web.Routing
Imports System.Web.UI

' Off is the one mode the site asks for: no request is redirected, so a URL that names .aspx is
' served directly.
Public Enum RedirectMode
    Off
End Enum

Public Class FriendlyUrlSettings
    Public Property AutoRedirectMode As RedirectMode
End Class

Public Module RouteCollectionExtensions
    <Extension()>
    Public Sub EnableFriendlyUrls(routes As RouteCollection, settings As FriendlyUrlSettings)
        routes.Add(New FriendlyUrlRoute())
    End Sub
End Module

Friend Class FriendlyUrlRoute
    Inherits RouteBase
    Implements IRouteHandler

    Public Overrides Function GetRouteData(httpContext As HttpContextBase) As RouteData
        Dim path As String = httpContext.Request.AppRelativeCurrentExecutionFilePath
        If VirtualPathUtility.GetExtension(path) <> "" Then Return Nothing
        Dim page As String = path & ".aspx"
        If Not HostingEnvironment.VirtualPathProvider.FileExists(page) Then Return Nothing
        Dim data As New RouteData(Me, Me)
        data.DataTokens("page") = page
        Return data
    End Function

    Public Overrides Function GetVirtualPath(requestContext As RequestContext, values As RouteValueDictionary) As VirtualPathData
        Return Nothing
    End Function

    Public Function GetHttpHandler(requestContext As RequestContext) As IHttpHandler Implements IRouteHandler.GetHttpHandler
        Return CType(BuildManager.CreateInstanceFromVirtualPath(CStr(requestContext.RouteData.DataTokens("page")), GetType(Page)), IHttpHandler)
    End Function
End Class
