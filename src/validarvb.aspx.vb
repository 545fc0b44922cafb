' Page whose puedePasar handler redirects to validar2.html only when all page validators pass.
Partial Public Class validarvb
    Inherits System.Web.UI.Page

    Public Sub puedePasar(obj As Object, e As EventArgs)

        If Me.Page.IsValid Then
            Response.Redirect("validar2.html")
        End If
    End Sub

End Class
