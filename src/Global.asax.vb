Public Class Global_asax
    Inherits System.Web.HttpApplication

    ''' <summary>
    ''' Every page opens its connection from Session("Connection").
    ''' </summary>
    Sub Session_Start(ByVal sender As Object, ByVal e As EventArgs)
        Session("Connection") = ConfigurationManager.ConnectionStrings("knowYourSpacialty").ConnectionString
    End Sub
End Class
