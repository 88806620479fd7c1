Imports Xunit

<Collection("Site")>
Public Class SiteTests
    <Fact>
    Public Sub IndexShowsTheWelcomePopup()
        Dim Visitor As Browser = New Browser().Open("Index.aspx")
        Assert.Equal(Net.HttpStatusCode.OK, Visitor.Status)
        Assert.EndsWith("/Index.aspx", Visitor.Url.AbsolutePath)
        Assert.True(Visitor.IsShown("pnl"))
        Assert.Contains("مرحباً بك فى موقع اعرف تخصصك", Visitor.Text("lbl"))
    End Sub
End Class
