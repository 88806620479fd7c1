''' <summary>
''' Enables, focuses and shows MdlPop on every load, postbacks included; the btnok click handler
''' adds nothing.
''' </summary>
Public Class Index
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        MdlPop.Enabled = True
        MdlPop.Focus()
        MdlPop.Show()

    End Sub

    Protected Sub btnok_Click(sender As Object, e As EventArgs) Handles btnok.Click

    End Sub
End Class
