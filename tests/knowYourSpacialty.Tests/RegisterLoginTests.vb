Imports Xunit

<Collection("Site")>
Public Class RegisterLoginTests
    Private ReadOnly Site As SiteFixture

    Public Sub New(ByVal Site As SiteFixture)
        Me.Site = Site
    End Sub

    <Fact>
    Public Sub RegisterCascadesTheListsStoresTheStudentAndSignsIn()
        ' Choosing value 2 in CobMudCode posts back and refills CobIdaraCode; the negative checks
        ' prove each list was replaced by entries for the choice only, not appended to.
        Dim Visitor As Browser = New Browser().Open("register.aspx").Click("CobMudCode", "CobMudCode", "2")
        Assert.Contains(">الدقى<", Visitor.Text("CobIdaraCode"))
        Assert.DoesNotContain("مصر الجديدة", Visitor.Text("CobIdaraCode"))
        Visitor.Click("CobIdaraCode", "CobIdaraCode", "1")
        Assert.Contains("مدرسة الدقى الثانوية", Visitor.Text("CobSchoolCode"))
        Assert.DoesNotContain("مدرسة الدقى الإعدادية", Visitor.Text("CobSchoolCode"))

        Dim UserName As String = NewUserName()
        ' Register picks 1 in CobMudCode, 1 in CobIdaraCode and school 101, here with specialty 3,
        ' and the row check below expects those choices stored as names in StudentID.
        Dim Student As Browser = Register(UserName, "3")
        Assert.EndsWith("/mainpage.aspx", Student.Url.AbsolutePath)
        Assert.Equal("مرحباً طالب " & UserName, Student.Text("LblWelcome"))
        Assert.False(Student.IsShown("pnl"))
        Dim Row As Object() = Site.Query("SELECT StudentName, MudName, IdaraName, SchoolName, SpecialEdu, Email FROM StudentID WHERE UserName = @p0", UserName).Single()
        ' Assert.Equal compares element by element with types, so SpecialEdu must come back as the
        ' Long 3 that SQLite gives for integers, not as text.
        Assert.Equal({"طالب " & UserName, "القاهرة", "مصر الجديدة", "مدرسة مصر الجديدة الثانوية بنين", 3L, UserName & "@example.com"}, Row)
        ' Both passwords are stored as the same hash, never as typed.
        Dim Stored As Object() = Site.Query("SELECT Password, RePassword FROM StudentID WHERE UserName = @p0", UserName).Single()
        Assert.DoesNotContain("secret", CStr(Stored(0)))
        Assert.Equal(Stored(0), Stored(1))
    End Sub

    <Fact>
    Public Sub RegisterWithATakenUserNameShowsTheMessageAndStoresNothing()
        Dim UserName As String = NewUserName()
        Register(UserName)
        ' The second registration reuses the name from a fresh browser; it must stay on
        ' register.aspx and leave exactly one StudentID row.
        Dim Second As Browser = Register(UserName)
        Assert.EndsWith("/register.aspx", Second.Url.AbsolutePath)
        Assert.Contains("تم تسجيل اسم المستخدم هذا من قبل", Second.Text("LblUser"))
        Assert.Single(Site.Query("SELECT StudentCode FROM StudentID WHERE UserName = @p0", UserName))
    End Sub

    <Fact>
    Public Sub LoginWithAnEmptyFieldNamesWhatIsMissing()
        Dim Visitor As Browser = New Browser().Open("register.aspx")
        ' Each click posts only the fields listed, so the three calls cover both fields empty,
        ' only the password given, and only the user name given.
        Assert.Equal("أدخل اسم المستخدم و كلمة السر", Visitor.Click("BtnLogin").Text("LblLoginError"))
        Assert.Equal("أدخل اسم المستخدم", Visitor.Click("BtnLogin", "TxtPasswordLogin", "secret").Text("LblLoginError"))
        Assert.Equal("أدخل كلمة السر", Visitor.Click("BtnLogin", "TxtUserNameLogin", "someone").Text("LblLoginError"))
    End Sub

    <Fact>
    Public Sub LoginWithAWrongPairAsksAgainAndClearsTheFields()
        Dim UserName As String = NewUserName()
        Register(UserName)
        Dim Visitor As Browser = New Browser().Open("register.aspx").Click("BtnLogin", "TxtUserNameLogin", UserName, "TxtPasswordLogin", "wrong")
        Assert.EndsWith("/register.aspx", Visitor.Url.AbsolutePath)
        Assert.Contains("اسم المستخدم أو كلمة السر خطأ", Visitor.Text("LblLoginError"))
        ' After a failed login the page must not echo the user name anywhere, showing the text box
        ' was emptied.
        Assert.DoesNotContain(UserName, Visitor.Page)
    End Sub

    <Fact>
    Public Sub LoginWithTheRightPairSignsInOnTheMainPage()
        Dim UserName As String = NewUserName()
        Register(UserName)
        ' A fresh browser carries no session from registration, so reaching mainpage.aspx here
        ' comes from the login itself.
        Dim Student As Browser = New Browser().Open("register.aspx").Click("BtnLogin", "TxtUserNameLogin", UserName, "TxtPasswordLogin", "secret")
        Assert.EndsWith("/mainpage.aspx", Student.Url.AbsolutePath)
        Assert.Equal("مرحباً طالب " & UserName, Student.Text("LblWelcome"))
    End Sub

    <Fact>
    Public Sub AVisitorOnAMemberPageIsAskedToRegister()
        Dim Visitor As Browser = New Browser().Open("mainpage.aspx")
        Assert.True(Visitor.IsShown("pnl"))
        ' btnok posts back and lands on register.aspx; the Chromium check below confirms a real
        ' browser also posts when it is clicked.
        Assert.EndsWith("/register.aspx", Visitor.Click("btnok").Url.AbsolutePath)
        Using Page As New Chromium()
            Page.Open("mainpage.aspx")
            Assert.True(Page.ClickPosts("btnok"))
        End Using
    End Sub
End Class
