Imports Xunit

<Collection("Site")>
Public Class ForumTests
    ''' <summary>
    ''' Shared fixture from the "Site" collection, passed in by xUnit, used here for direct SQL
    ''' reads and writes on the running site's database.
    ''' </summary>
    Private ReadOnly Site As SiteFixture

    Public Sub New(ByVal Site As SiteFixture)
        Me.Site = Site
    End Sub

    ''' <summary>
    ''' Counts every StudentCommunty row so a test can compare before and after one click; a row
    ''' from another test would only matter if written between the two reads.
    ''' </summary>
    Private Function CommentCount() As Long
        Return CLng(Site.Query("SELECT COUNT(*) FROM StudentCommunty").Single()(0))
    End Function

    <Fact>
    Public Sub TheBoardShowsEveryCommentWithItsWriterAndDateOldestFirstEncoded()
        Dim First As String = NewUserName(), Second As String = NewUserName()
        Register(First)
        Register(Second)
        ' The newer comment is inserted first, so the order on the board must come from
        ' CommentDate and not from insertion order, and the markup checks that the page
        ' HTML-encodes comment text.
        Site.Query("INSERT INTO StudentCommunty (StudentCode, Comment, CommentDate) SELECT StudentCode, '<b>الأحدث</b>', '2025-03-02 00:00:00' FROM StudentID WHERE UserName = @p0", First)
        Site.Query("INSERT INTO StudentCommunty (StudentCode, Comment, CommentDate) SELECT StudentCode, 'الأقدم', '2025-03-01 00:00:00' FROM StudentID WHERE UserName = @p0", Second)
        Dim Board As String = New Browser().Open("Fourms.aspx").Page
        Dim Older As Integer = Board.IndexOf("طالب " & Second), Newer As Integer = Board.IndexOf("طالب " & First)
        ' Older > 0 rules out a missing name, since IndexOf gives -1, and Older < Newer means the
        ' earlier-dated comment is listed first even though it was inserted second.
        Assert.True(Older > 0 And Older < Newer)
        ' The slice between the two writer names belongs to the older comment and must show its
        ' date.
        Assert.Contains("2025", Board.Substring(Older, Newer - Older))
        Assert.Contains("&lt;b&gt;الأحدث&lt;/b&gt;", Board)
    End Sub

    <Fact>
    Public Sub AStudentsCommentIsStoredAndShowsFromTheNextLoad()
        Dim UserName As String = NewUserName()
        Dim Comment As String = "تعليق " & UserName
        Dim Student As Browser = Register(UserName).Open("Fourms.aspx")
        Assert.Equal("طالب " & UserName, Student.Text("LBlStudentName"))
        ' The page returned by the save click must not yet contain the comment; it appears only on
        ' the fresh load checked at the end.
        Assert.DoesNotContain(Comment, Student.Click("BtnSave", "TxtComment", Comment).Page)
        Dim Row As Object() = Site.Query("SELECT c.CommentDate FROM StudentCommunty c JOIN StudentID s ON s.StudentCode = c.StudentCode WHERE s.UserName = @p0 AND c.Comment = @p1", UserName, Comment).Single()
        ' CommentDate comes back as text and is parsed with the invariant culture; the window
        ' below runs from one day before the check up to now, both in UTC.
        Dim Stored As Date = Date.Parse(CStr(Row(0)), Globalization.CultureInfo.InvariantCulture)
        Assert.InRange(Stored, Date.UtcNow.AddDays(-1), Date.UtcNow)
        Assert.Contains(Comment, Student.Open("Fourms.aspx").Page)
    End Sub

    <Fact>
    Public Sub AnEmptyCommentStoresNothingAndSaysSo()
        Dim Student As Browser = Register(NewUserName()).Open("Fourms.aspx")
        Dim Before As Long = CommentCount()
        Student.Click("BtnSave")
        ' Panel8 carries the empty-comment message, and the unchanged count proves no row was
        ' written.
        Assert.True(Student.IsShown("Panel8"))
        Assert.Contains("لم يتم أدخال تعليقك لعدم كتابة أى تعليق", Student.Text("Panel8"))
        Assert.Equal(Before, CommentCount())
    End Sub

    <Fact>
    Public Sub AVisitorsCommentIsNotStored()
        Dim Visitor As Browser = New Browser().Open("Fourms.aspx")
        Dim Before As Long = CommentCount()
        Visitor.Click("BtnSave", "TxtComment", "تعليق زائر")
        ' The visitor's click still posts text but gets Panel5 instead, and the row count stays
        ' the same.
        Assert.True(Visitor.IsShown("Panel5"))
        Assert.Equal(Before, CommentCount())
    End Sub
End Class
