''' <summary>
''' Web Forms page class with an empty Load handler; no request processing happens in this code.
''' </summary>
Public Class test2
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

End Class
