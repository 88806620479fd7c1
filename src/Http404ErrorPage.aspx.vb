' Page code-behind whose Load handler is empty, so each request runs no page-specific server code.
Partial Public Class Http404ErrorPage
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

End Class
