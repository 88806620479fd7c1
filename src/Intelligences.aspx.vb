Public Class Intelligences
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' this to prevent user to use any page without sing in first
        ' user can use some of the pages as guest
        If Session("UserName") = "" And Session("password") = "" Then
            ' Both values empty, including never set, means not signed in, so the name becomes
            ' Guest.
            Session("StudentName") = "Guest"
        End If
    End Sub

End Class
