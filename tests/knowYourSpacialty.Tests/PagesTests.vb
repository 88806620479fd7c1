Imports Xunit

<Collection("Site")>
Public Class PagesTests
    <Fact>
    Public Sub AVisitorReadsAsAGuestAndIsThenAskedToRegister()
        Dim Visitor As Browser = New Browser().Open("Intelligence_Logical.aspx")
        Assert.Contains("مرحباً بك ضيفاً", Visitor.Text("LblWelcome"))
        ' A guest on a reading page gets no pnl popup, while mainpage.aspx shows it to the same
        ' signed-out browser.
        Assert.False(Visitor.IsShown("pnl"))
        Assert.True(Visitor.Open("mainpage.aspx").IsShown("pnl"))
    End Sub

    <Fact>
    Public Sub AStudentIsGreetedByNameOnEveryReadingPage()
        Dim UserName As String = NewUserName()
        Dim Student As Browser = Register(UserName).Open("Intelligences.aspx")
        ' Register returns a browser already signed in, so the greeting must carry across pages
        ' within that one session.
        Assert.Equal("مرحباً طالب " & UserName, Student.Text("LblWelcome"))
        Assert.Equal("مرحباً طالب " & UserName, Student.Open("Intelligence_Naturalist.aspx").Text("LblWelcome"))
    End Sub

    <Fact>
    Public Sub EachGalleryImageOpensItsPanelAndItsButtonClosesIt()
        Dim Student As Browser = Register(NewUserName())
        ' Galleries 1 to 4 and 6 are checked in turn: ImgButtonGal<n> must show Panel<n>, and
        ' BtnGal<n> must hide it again, which the test sees as Text giving Nothing for the panel.
        For Each Number As String In {"1", "2", "3", "4", "6"}
            Student.Click("ImgButtonGal" & Number)
            Assert.True(Student.IsShown("Panel" & Number))
            Student.Click("BtnGal" & Number)
            Assert.Null(Student.Text("Panel" & Number))
        Next
    End Sub

    <Fact>
    Public Sub AMissingPageAnswersWithThe404PageAndEveryStaticPageOpens()
        Dim Visitor As Browser = New Browser().Open("nosuch.aspx")
        ' An unknown .aspx name must end on Http404ErrorPage.aspx, so the final path is compared,
        ' not only the page text.
        Assert.Equal("/Http404ErrorPage.aspx", Visitor.Url.AbsolutePath)
        Assert.Contains("الصفحة غير موجودة", Visitor.Page)
        For Each Name As String In {"Intelligences", "Intelligence_Linguistic", "Intelligence_Logical", "Intelligence_Visual",
                                    "Intelligence_Musical", "Intelligence_Bodily", "Intelligence_Interpersonal",
                                    "Intelligence_Intrapersonal", "Intelligence_Naturalist", "ContactUs", "test", "test2", "Test1",
                                    "ErrorPageHandler", "DefaultRedirectErrorPage", "HttpErrorPage", "GenericErrorPage"}
            ' Each name must open at its own path, showing that none of these pages redirects
            ' elsewhere.
            Assert.Equal("/" & Name & ".aspx", Visitor.Open(Name & ".aspx").Url.AbsolutePath)
        Next
    End Sub
End Class
