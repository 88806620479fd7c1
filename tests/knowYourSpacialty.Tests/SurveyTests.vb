Imports Xunit

<Collection("Site")>
Public Class SurveyTests
    ' Buttons by score, and answers to items 1 to 12 (Ling, Logic, Visual, Natural in turn), so the totals
    ' are Ling 9, Logic 3+2+2 = 7, Visual 2+2+1 = 5, Natural 3: 9 of 24 is 37.5% shown as 38%, 7 of 24 is
    ' 29%, 5 of 24 is 21%, 3 of 24 is 12.5% shown as 12% (halves to even).
    Private Shared ReadOnly ButtonFor As New Dictionary(Of Integer, String) From {{3, "BtnStart"}, {2, "BtnStart0"}, {1, "BtnStart1"}}
    ''' <summary>
    ''' Answers in the order the survey shows items, four domains per round over three rounds,
    ''' matching the columns Ling01 to Natural01, then the 02 and 03 columns.
    ''' </summary>
    Private Shared ReadOnly Answers As Integer() = {3, 3, 2, 1, 3, 2, 2, 1, 3, 2, 1, 1}

    Private ReadOnly Site As SiteFixture

    Public Sub New(ByVal Site As SiteFixture)
        Me.Site = Site
    End Sub

    ''' <summary>
    ''' Finds the StudentCode that registration created; Single throws if the name matches no row or
    ''' several.
    ''' </summary>
    Private Function StudentCode(ByVal UserName As String) As Long
        Return CLng(Site.Query("SELECT StudentCode FROM StudentID WHERE UserName = @p0", UserName).Single()(0))
    End Function

    ''' <summary>Answers every item and returns the page that shows the report.</summary>
    Private Function TakeSurvey(ByVal Student As Browser) As Browser
        ' The first BtnStart click opens Surveyitems.aspx from the main page; after that the same
        ' id is the score-3 answer button, so the loop sends exactly twelve answers.
        Student.Click("BtnStart")
        For Each Answer As Integer In Answers
            Student.Click(ButtonFor(Answer))
        Next
        Return Student
    End Function

    <Fact>
    Public Sub EachAnswerIsStoredUnderTheShownItemAndTheNextItemFollows()
        Dim UserName As String = NewUserName()
        Dim Student As Browser = Register(UserName).Click("BtnStart")
        Assert.EndsWith("/Surveyitems.aspx", Student.Url.AbsolutePath)
        Assert.Equal("أحب قراءة الكتب والقصص", Student.Text("LblItemText"))
        Assert.Equal("أحب حل المسائل الحسابية", Student.Click("BtnStart0").Text("LblItemText"))
        Assert.Equal("أتذكر الأماكن والصور بسهولة", Student.Click("BtnStart1").Text("LblItemText"))
        Dim Row As Object() = Site.Query("SELECT Ling01, Logic01, Visual01, Natural01 FROM SurveyItemsResponse WHERE StudentCode = @p0", StudentCode(UserName)).Single()
        ' Only two items were answered, so Ling01 holds 2 from BtnStart0 and Logic01 holds 1 from
        ' BtnStart1, while the third item is shown but unanswered and Visual01 and Natural01 read
        ' 0.
        Assert.Equal(New Object() {2L, 1L, 0L, 0L}, Row)
    End Sub

    <Fact>
    Public Sub TheReportShowsTheStrongestDomainItsSpecialtyAndTheOthers()
        Dim UserName As String = NewUserName()
        Dim Student As Browser = TakeSurvey(Register(UserName, "1"))
        Dim Code As Long = StudentCode(UserName)
        ' Each stored column must equal the answer given, converted to Long because SQLite returns
        ' integers as Long.
        Assert.Equal(Answers.Select(Function(Answer) CObj(CLng(Answer))),
                     Site.Query("SELECT Ling01, Logic01, Visual01, Natural01, Ling02, Logic02, Visual02, Natural02, Ling03, Logic03, Visual03, Natural03 FROM SurveyItemsResponse WHERE StudentCode = @p0", Code).Single())
        ' StudentResult holds one row per domain with its raw total, codes 1 to 4 in the Ling,
        ' Logic, Visual, Natural order; the SQL concatenation joins code and total into one string
        ' per row for a single comparison.
        Assert.Equal({"1:9", "2:7", "3:5", "4:3"}, Site.Query("SELECT Domain_code || ':' || Domain_Result FROM StudentResult WHERE StudentCode = @p0 ORDER BY Domain_code", Code).Select(Function(R) CStr(R(0))))

        Assert.True(Student.IsShown("PnlResult"))
        Dim Report As String = Student.Text("PnlResult")
        Assert.Contains("عزيزى طالب " & UserName, Report)
        ' Registration chose specialty 1, the top domain's code here, which is why the agreeing
        ' sentence below is expected.
        Assert.Contains("أعلى الذكاءات لديك هو الذكاء اللغوى والتخصص الذى يتناسب معه هو </span><span style='font-size:18px; font-weight:bold; color:Red;'>الشعبة الأدبية بنسبة 38%", Report)
        Assert.Contains("حب القراءة", Report)
        Assert.Contains("حسن التعبير", Report)
        Assert.Contains("ثراء المفردات", Report)
        Assert.DoesNotContain("القدرة على حل المسائل", Report)
        Assert.Contains("وهذا يتفق مع التخصص الذى تريد أن تلتحق به وهو </span><span style='font-size:18px; font-weight:bold; color:Red;'>الشعبة الأدبية", Report)
        Assert.Contains("ثم يليه الذكاء المنطقى الرياضى والتخصص الذى يتناسب معه هو </span><span style='font-size:18px; font-weight:bold; color:Red;'>الشعبة العلمية رياضيات بنسبة 29%", Report)
        Assert.Contains("ثم يليه الذكاء البصرى المكانى والتخصص الذى يتناسب معه هو </span><span style='font-size:18px; font-weight:bold; color:Red;'>الفنون التطبيقية بنسبة 21%", Report)
        Assert.Contains("ثم يليه الذكاء الطبيعى والتخصص الذى يتناسب معه هو </span><span style='font-size:18px; font-weight:bold; color:Red;'>الشعبة العلمية علوم بنسبة 12%", Report)
        ' These IndexOf comparisons fix the order of the remaining domains by falling total, 7,
        ' then 5, then 3.
        Assert.True(Report.IndexOf("المنطقى الرياضى") < Report.IndexOf("البصرى المكانى"))
        Assert.True(Report.IndexOf("البصرى المكانى") < Report.IndexOf("ثم يليه الذكاء الطبيعى"))
    End Sub

    <Fact>
    Public Sub TheReportSaysWhenTheChosenSpecialtyDisagrees()
        ' Specialty 4 with the same answers leaves Ling on top with code 1, so the report must use
        ' the disagreeing wording.
        Dim Report As String = TakeSurvey(Register(NewUserName(), "4")).Text("PnlResult")
        Assert.Contains("وهذا لايتفق مع التخصص الذى تريد أن تلتحق به وهو </span><span style='font-size:18px; font-weight:bold; color:Red;'>الشعبة العلمية علوم", Report)
    End Sub

    <Fact>
    Public Sub RatingTheSurveyStoresOneRowAndLeadsToTheMainPage()
        Dim UserName As String = NewUserName()
        Dim Student As Browser = TakeSurvey(Register(UserName))
        Dim Code As Long = StudentCode(UserName)
        ' With no rating chosen nothing is stored and the popup asks again.
        Student.Click("BtnResultOk")
        Assert.EndsWith("/Surveyitems.aspx", Student.Url.AbsolutePath)
        Assert.True(Student.IsShown("PnlResult"))
        ' Empty rather than Single, since no EndSurveyResponse row may exist before a rating is
        ' picked.
        Assert.Empty(Site.Query("SELECT EndSurveyResponse FROM EndSurveyResponse WHERE StudentCode = @p0", Code))
        ' Keeps the HTML of the unrated result page so the rating form can be posted again after
        ' the browser has moved on to mainpage.aspx.
        Dim ResultPage As String = Student.Page
        Assert.EndsWith("/mainpage.aspx", Student.Click("BtnResultOk", "RBLSurvey", "4").Url.AbsolutePath)
        Assert.Equal(4L, Site.Query("SELECT EndSurveyResponse FROM EndSurveyResponse WHERE StudentCode = @p0", Code).Single()(0))
        ' Restoring the saved HTML lets the next click post the result form a second time; the
        ' Single check after it shows the new rating replaces the first instead of adding a row.
        Student.Page = ResultPage
        Student.Click("BtnResultOk", "RBLSurvey", "2")
        Assert.Equal(2L, Site.Query("SELECT EndSurveyResponse FROM EndSurveyResponse WHERE StudentCode = @p0", Code).Single()(0))
    End Sub
End Class
