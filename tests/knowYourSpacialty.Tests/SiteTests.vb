Imports Xunit

<Collection("Site")>
Public Class SiteTests
    <Fact>
    Public Sub IndexShowsTheWelcomePopupAndItsOkClosesItInTheBrowser()
        Dim Visitor As Browser = New Browser().Open("Index.aspx")
        Assert.Equal(Net.HttpStatusCode.OK, Visitor.Status)
        Assert.EndsWith("/Index.aspx", Visitor.Url.AbsolutePath)
        Assert.True(Visitor.IsShown("pnl"))
        Assert.Contains("مرحباً بك فى موقع اعرف تخصصك", Visitor.Text("lbl"))
        Using Page As New Chromium()
            Page.Open("Index.aspx")
            ' Before OK is clicked the popup blocks the register link; ClickPosts returning False
            ' shows OK closes it in the page without a postback, after which the link can be
            ' reached.
            Assert.False(Page.CanReachLink("register.aspx"))
            Assert.False(Page.ClickPosts("btnok"))
            Assert.True(Page.CanReachLink("register.aspx"))
        End Using
    End Sub
End Class
