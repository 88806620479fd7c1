' Stand-in for SQL Server, which these machines do not have and no registry serves. It listens on the
' 127.0.0.1 port that the site's connection string names, speaks the part of TDS 7.4 that Mono's SqlClient
' uses (TdsSession.vb), and hands every statement on to SQLite through Microsoft.Data.Sqlite.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text.RegularExpressions
Imports System.Threading
Imports Microsoft.Data.Sqlite

Module Program
    ''' <summary>
    ''' Arguments: the site's folder and the database file. A missing database file is created from the
    ''' T-SQL scripts in the site's App_Data folder.
    ''' </summary>
    Sub Main(ByVal args As String())
        Dim Site As String = args(0)
        Dim Database As String = "Data Source=" & args(1)
        Dim ConnectionString As String = XDocument.Load(Path.Combine(Site, "web.config")).
            Descendants("connectionStrings").Elements("add").First().Attribute("connectionString").Value
        Dim Port As Integer = Integer.Parse(Regex.Match(ConnectionString, "Data Source=[^,;]*,(\d+)").Groups(1).Value)
        If Not File.Exists(args(1)) Then CreateDatabase(Path.Combine(Site, "App_Data"), Database)
        Dim Listener As New TcpListener(IPAddress.Loopback, Port)
        Listener.Start()
        Console.WriteLine("SQL Server stand-in listening on 127.0.0.1:" & Port)
        Do
            Dim Client As TcpClient = Listener.AcceptTcpClient()
            Dim Worker As New Thread(Sub() Call New TdsSession(Client, Database).Run())
            Worker.IsBackground = True
            Worker.Start()
        Loop
    End Sub

    ''' <summary>
    ''' Runs each script's batches, split at GO lines as SQL Server's tools do.
    ''' </summary>
    Private Sub CreateDatabase(ByVal Folder As String, ByVal Database As String)
        Using Connection As New SqliteConnection(Database)
            Connection.Open()
            For Each Script As String In Directory.GetFiles(Folder, "*.sql").OrderBy(Function(Name) Name)
                For Each Batch As String In Regex.Split(File.ReadAllText(Script), "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
                    If Batch.Trim() = "" Then Continue For
                    Using Command As SqliteCommand = Connection.CreateCommand()
                        Command.CommandText = ToSqlite(Batch)
                        Command.ExecuteNonQuery()
                    End Using
                Next
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Turns the T-SQL that the site and its schema use into SQLite's.
    ''' </summary>
    Function ToSqlite(ByVal Sql As String) As String
        Sql = Regex.Replace(Sql, "\bdbo\.", "", RegexOptions.IgnoreCase)
        Sql = Regex.Replace(Sql, "\bTOP\s*\(\s*100\s*\)\s*PERCENT\b", "", RegexOptions.IgnoreCase)
        Sql = Regex.Replace(Sql, "\bN'", "'")
        Return Regex.Replace(Sql, "\bINT\s+IDENTITY\s*\(\s*1\s*,\s*1\s*\)", "INTEGER PRIMARY KEY AUTOINCREMENT", RegexOptions.IgnoreCase)
    End Function
End Module
