''' <summary>
''' Web Forms page class whose Load event handler is empty, so it adds no server-side behavior.
''' </summary>
Public Class Test1
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

End Class
