Imports System.IO
Imports System.Net
Imports System.Net.Http
Imports Microsoft.Data.Sqlite
Imports Xunit

''' <summary>
''' Starts the site with the README's start command on a fresh database, and stops it after the tests.
''' </summary>
Public Class SiteFixture
    Implements IDisposable

    Public Const Address As String = "http://127.0.0.1:8080/"
    ''' <summary>
    ''' A unique file under the temp folder per fixture, so every run starts from an empty database
    ''' and nothing is shared between runs.
    ''' </summary>
    Private ReadOnly Database As String = Path.Combine(Path.GetTempPath(), "knowYourSpacialty-" & Guid.NewGuid().ToString("N") & ".db")
    Private ReadOnly Site As Process

    Public Sub New()
        Dim Root As String = AppContext.BaseDirectory
        ' Walks up from the test binaries' folder, one parent at a time, until a file named start
        ' is found.
        Do Until File.Exists(Path.Combine(Root, "start"))
            Root = Path.GetDirectoryName(Root)
        Loop
        ' The database path is the start command's only argument; with UseShellExecute False it
        ' runs directly as a child process.
        Site = Process.Start(New ProcessStartInfo(Path.Combine(Root, "start"), Database) With {.UseShellExecute = False})
        Using Client As New HttpClient()
            ' Polls Index.aspx once a second until it answers OK; failed connections surface as
            ' AggregateException from .Result and are ignored so polling goes on, and if the
            ' process exits first the loop stops and the constructor throws.
            Do Until Site.HasExited
                Try
                    If Client.GetAsync(Address & "Index.aspx").Result.StatusCode = HttpStatusCode.OK Then Return
                Catch Ex As AggregateException
                End Try
                Threading.Thread.Sleep(1000)
            Loop
        End Using
        Throw New InvalidOperationException("The start command ended before the site answered.")
    End Sub

    ''' <summary>
    ''' Reads the site's database as the SQL Server stand-in keeps it.
    ''' </summary>
    Public Function Query(ByVal Sql As String, ParamArray Values As Object()) As List(Of Object())
        Using Connection As New SqliteConnection("Data Source=" & Database)
            Connection.Open()
            Using Command As SqliteCommand = Connection.CreateCommand()
                Command.CommandText = Sql
                ' Values bind by position to @p0, @p1 and so on, matching the placeholders the
                ' tests write.
                For Index As Integer = 0 To Values.Length - 1
                    Command.Parameters.AddWithValue("@p" & Index, Values(Index))
                Next
                Dim Rows As New List(Of Object())
                Using Reader As SqliteDataReader = Command.ExecuteReader()
                    While Reader.Read()
                        ' Row is sized to FieldCount, and GetValues fills it with SQLite's own
                        ' types, so integers arrive as Long and text as String, which the tests
                        ' compare against.
                        Dim Row(Reader.FieldCount - 1) As Object
                        Reader.GetValues(Row)
                        Rows.Add(Row)
                    End While
                End Using
                Return Rows
            End Using
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Sends SIGTERM through kill so the site can shut down, waits for both kill and the site,
        ' then deletes the database file.
        Process.Start("kill", "-TERM " & Site.Id).WaitForExit()
        Site.WaitForExit()
        File.Delete(Database)
    End Sub
End Class

''' <summary>
''' Ties SiteFixture to the "Site" collection: xUnit creates one instance for every class marked
''' with it and runs those classes one after another against the same site.
''' </summary>
<CollectionDefinition("Site")>
Public Class SiteCollection
    Implements ICollectionFixture(Of SiteFixture)
End Class
