Imports System.Data
Imports System.Data.OleDb
Imports System.Web
Imports System.Web.UI.WebControls
Partial Public Class login
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Drives a student login and registration page backed by an OleDb database whose connection
    ''' string is read from Session("Connection"). On the first request the governorate dropdown is
    ''' filled, and choosing a governorate or an administration reloads the next dropdown in the
    ''' chain. Login hashes the typed password with the username, looks for a matching StudentID
    ''' row, copies that row into Session and redirects to mainpage.aspx. Registration first checks
    ''' that the username is free, then inserts a row and reads it back to log in the same way. The
    ''' handlers share the SqlConn, SqlCommand, SqlDataReader and SqlQuery fields, and each handler
    ''' overwrites them.
    ''' </summary>
    Private SqlConn As OleDbConnection
    Private SqlCommand As OleDbCommand
    Private SqlDataReader As OleDbDataReader
    Private SqlQuery As String

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            'Prevent the browser to storing page Cach
            Response.Cache.SetExpires(DateTime.UtcNow.AddMinutes(-1))
            Response.Cache.SetCacheability(HttpCacheability.NoCache)
            Response.Cache.SetNoStore()

            ' SqlConn is rebuilt on every request, postbacks included, because both dropdown
            ' change handlers open this instance without creating one; ASP.NET raises Load before
            ' control change events, so it always exists by then.
            SqlConn = New OleDbConnection(CStr(Session("Connection")))

            ' Only the first request binds the governorate list and inserts the three
            ' placeholders.
            If Not IsPostBack Then
                Using cmd As OleDbCommand = New OleDbCommand("SELECT MUD_NAME, MUD_ID FROM [Governorate] ORDER BY [MUD_NAME]")

                    cmd.CommandType = CommandType.Text
                    cmd.Connection = SqlConn

                    SqlConn.Open()

                    ' The reader needs the open connection while DataBind runs, so the connection
                    ' is closed only after binding.
                    CobMudCode.DataSource = cmd.ExecuteReader()
                    CobMudCode.DataTextField = "MUD_NAME"
                    CobMudCode.DataValueField = "MUD_ID"
                    CobMudCode.DataBind()

                    SqlConn.Close()
                End Using
                ' The placeholder is inserted after DataBind, since binding replaces the items;
                ' its value "0" marks that nothing is chosen. The administration and school lists
                ' hold only their placeholders until a parent is picked.
                CobMudCode.Items.Insert(0, New ListItem("أختر المحافظة", "0"))
                CobMudCode.SelectedIndex = 0

                CobIdaraCode.Items.Insert(0, New ListItem("أختر الاداره", "0"))
                CobIdaraCode.SelectedIndex = 0

                CobSchoolCode.Items.Insert(0, New ListItem("أختر المدرسة", "0"))
                CobSchoolCode.SelectedIndex = 0

            End If
        Catch ex As Exception
            ' The null-conditional guards against a failure before SqlConn was assigned; the
            ' exception is then rethrown unchanged.
            SqlConn?.Close()
            Throw
        End Try
    End Sub

    Protected Sub BtnLogin_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnLogin.Click

        ' The checks run in order, so both fields empty gives the combined message; an empty
        ' username with a password typed falls to the second check.
        If TxtUserNameLogin.Text = "" And TxtPasswordLogin.Text = "" Then
            LblLoginError.Text = "أدخل اسم المستخدم و كلمة السر"
            LblLoginError.Visible = True
            Exit Sub
        End If

        If TxtUserNameLogin.Text = "" Then
            LblLoginError.Text = "أدخل اسم المستخدم"
            LblLoginError.Visible = True
            Exit Sub
        End If

        If TxtPasswordLogin.Text = "" Then
            LblLoginError.Text = "أدخل كلمة السر"
            LblLoginError.Visible = True
            Exit Sub
        End If

        LblLoginError.Text = Nothing
        LblLoginError.Visible = False

        SqlConn = New OleDbConnection(CStr(Session("Connection")))
        SqlConn.Open()


        ' OleDb binds "?" placeholders by position, not name, so the AddWithValue calls must
        ' follow the order of the WHERE clause.
        SqlQuery = "SELECT UserName, Password, StudentName, StudentCode FROM StudentID WHERE (UserName = ? and Password = ?)"

        SqlCommand = New OleDb.OleDbCommand

        SqlCommand.Connection = SqlConn

        SqlCommand.CommandText = SqlQuery
        SqlCommand.Parameters.AddWithValue("@UserName", TxtUserNameLogin.Text.ToString)
        ' The stored Password is matched against Passwords.Hash of username plus password, so it
        ' only matches rows written with the same hash of the same username, as Submit2_Click
        ' does.
        SqlCommand.Parameters.AddWithValue("@Password", Passwords.Hash(TxtUserNameLogin.Text, TxtPasswordLogin.Text))
        SqlDataReader = SqlCommand.ExecuteReader

        ' Only the first matching row is read; these four Session keys are the same ones
        ' registration sets.
        If SqlDataReader.HasRows Then
            SqlDataReader.Read()

            Session("StudentName") = SqlDataReader.Item("StudentName")
            Session("UserName") = SqlDataReader.Item("UserName")
            Session("Password") = SqlDataReader.Item("Password")
            Session("StudentCode") = SqlDataReader.Item("StudentCode")

        Else
            ' On a failed match both boxes are cleared and the reader and connection are closed
            ' before leaving, since the cleanup below is skipped.
            LblLoginError.Text = " اسم المستخدم أو كلمة السر خطأ، أعد المحاوله"
            TxtUserNameLogin.Text = ""
            TxtPasswordLogin.Text = ""
            LblLoginError.Visible = True
            SqlDataReader.Close()
            SqlConn.Close()
            Exit Sub
        End If

        SqlDataReader.Close()
        SqlDataReader = Nothing

        SqlCommand.Cancel()
        SqlCommand.Dispose()
        SqlConn.Close()

        ' The redirect comes after all cleanup because Response.Redirect(url) ends the response
        ' and code after it does not run.
        Response.Redirect("mainpage.aspx")
    End Sub
    ''' <summary>
    ''' Hides the error label whenever the username box already holds text at Init.
    ''' </summary>
    Private Sub TxtUserNameLogin_Init(ByVal sender As Object, ByVal e As EventArgs) Handles TxtUserNameLogin.Init
        If TxtUserNameLogin.Text <> "" Then
            LblLoginError.Text = Nothing
            LblLoginError.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' TextChanged is raised before the button's Click on the same postback, so typing clears the
    ''' old error and the click's checks may then set a new one.
    ''' </summary>
    Protected Sub TxtUserNameLogin_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtUserNameLogin.TextChanged
        If TxtUserNameLogin.Text <> "" Then
            LblLoginError.Text = Nothing
            LblLoginError.Visible = False
        End If
    End Sub

    Private Sub TxtPasswordLogin_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtPasswordLogin.TextChanged
        If TxtPasswordLogin.Text <> "" Then
            LblLoginError.Text = Nothing
            LblLoginError.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Registration checks that the username is free, inserts the student, then reads the row back
    ''' and logs in exactly as BtnLogin_Click does.
    ''' </summary>
    Private Sub Submit2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Submit2.Click
        SqlConn = New OleDbConnection(CStr(Session("Connection")))
        SqlConn.Open()

        ' Uniqueness is tested on UserName alone; any existing row rejects the name and clears
        ' both password fields.
        SqlQuery = "SELECT UserName, Password, StudentName FROM StudentID WHERE (UserName = ?)"

        SqlCommand = New OleDb.OleDbCommand

        SqlCommand.Connection = SqlConn

        SqlCommand.CommandText = SqlQuery
        SqlCommand.Parameters.AddWithValue("@UserName", TxtUsername.Text.ToString)
        SqlDataReader = SqlCommand.ExecuteReader

        Dim StudentCode As Integer

        If SqlDataReader.HasRows = True Then
            SqlDataReader.Read()
            LblUser.Text = " تم تسجيل اسم المستخدم هذا من قبل، أدخل أسم مستخدم أخر"
            TxtUsername.Text = ""
            TxtPassword.Text = ""
            LblUser.Visible = True
            SqlDataReader.Close()
            SqlDataReader = Nothing

        Else
            SqlDataReader.Close()
            SqlDataReader = Nothing

            ' CInt throws on an empty SelectedValue, so a special-education choice must be made.
            ' The number is written into the SQL text as the fifth value, leaving four "?" before
            ' it and four after, eight parameters for nine columns.
            StudentCode = CInt(RbtSpecialEdu.SelectedValue)
            SqlQuery = "INSERT INTO [StudentID]"
            SqlQuery = SqlQuery & "([StudentName]"
            SqlQuery = SqlQuery & ",[MudName]"
            SqlQuery = SqlQuery & ",[SchoolName]"
            SqlQuery = SqlQuery & ",[IdaraName]"
            SqlQuery = SqlQuery & ",[SpecialEdu]"
            SqlQuery = SqlQuery & ",[UserName]"
            SqlQuery = SqlQuery & ",[Password]"
            SqlQuery = SqlQuery & ",[RePassword]"
            SqlQuery = SqlQuery & ",[Email])"

            SqlQuery = SqlQuery & " VALUES ("
            SqlQuery = SqlQuery & "?,"
            SqlQuery = SqlQuery & "?,"
            SqlQuery = SqlQuery & "?,"
            SqlQuery = SqlQuery & "?,"
            SqlQuery = SqlQuery & StudentCode & ","
            SqlQuery = SqlQuery & "?,"
            SqlQuery = SqlQuery & "?,"
            SqlQuery = SqlQuery & "?,"
            SqlQuery = SqlQuery & "?)"

            Session("SqlQuery") = SqlQuery

            SqlCommand.CommandText = SqlQuery
            SqlCommand.Parameters.Clear()
            SqlCommand.Parameters.AddWithValue("@StudentName", TxtName.Text.ToString)
            ' The visible texts of the dropdowns are stored, not their IDs; if a placeholder is
            ' still selected, its text is what gets saved.
            SqlCommand.Parameters.AddWithValue("@MudName", CobMudCode.SelectedItem.Text.ToString)
            SqlCommand.Parameters.AddWithValue("@SchoolName", CobSchoolCode.SelectedItem.Text.ToString)
            SqlCommand.Parameters.AddWithValue("@IdaraName", CobIdaraCode.SelectedItem.Text.ToString)
            SqlCommand.Parameters.AddWithValue("@UserName", TxtUsername.Text.ToString)
            ' RePassword is hashed with the same username, so identical entries yield identical
            ' stored values.
            SqlCommand.Parameters.AddWithValue("@Password", Passwords.Hash(TxtUsername.Text, TxtPassword.Text))
            SqlCommand.Parameters.AddWithValue("@RePassword", Passwords.Hash(TxtUsername.Text, TxtRe_EnterPassword.Text))
            SqlCommand.Parameters.AddWithValue("@Email", TxtEMail.Text.ToString)
            SqlCommand.ExecuteNonQuery()
            ' StudentCode is not among the inserted columns, so the row is read back to obtain the
            ' value the database gave it.
            SqlQuery = "SELECT UserName, Password, StudentName, StudentCode FROM StudentID WHERE (UserName = ? and Password = ?)"
            ' A fresh command is built because the previous one still carries the eight insert
            ' parameters.
            SqlCommand = New OleDb.OleDbCommand

            SqlCommand.Connection = SqlConn

            SqlCommand.CommandText = SqlQuery
            SqlCommand.Parameters.AddWithValue("@UserName", TxtUsername.Text.ToString)
            SqlCommand.Parameters.AddWithValue("@Password", Passwords.Hash(TxtUsername.Text, TxtPassword.Text))
            SqlDataReader = SqlCommand.ExecuteReader

            If SqlDataReader.HasRows Then
                SqlDataReader.Read()

                Session("StudentName") = SqlDataReader.Item("StudentName")
                Session("UserName") = SqlDataReader.Item("UserName")
                Session("Password") = SqlDataReader.Item("Password")
                Session("StudentCode") = SqlDataReader.Item("StudentCode")
                SqlDataReader.Close()
                SqlConn.Close()
                Response.Redirect("mainpage.aspx")
            End If
        End If
        ' Reached only when the username was taken or the read-back found no row; on success the
        ' redirect has already ended the request.
        SqlCommand.Cancel()
        SqlCommand.Dispose()
        SqlConn.Close()

    End Sub

    ''' <summary>
    ''' Reloads the administrations for the chosen governorate; choosing the placeholder queries
    ''' with MUD_ID "0". The school list is not reset here and keeps its items until the
    ''' administration changes.
    ''' </summary>
    Protected Sub CobMudCode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CobMudCode.SelectedIndexChanged
        Dim TblRelation As String = "SELECT * FROM [Edara] WHERE ([MUD_ID] = ?)"

        Using cmd As OleDbCommand = New OleDbCommand(TblRelation)

            cmd.CommandType = CommandType.Text
            cmd.Parameters.AddWithValue("@MUD_ID", CobMudCode.SelectedValue)
            cmd.Connection = SqlConn
            SqlConn.Open()

            CobIdaraCode.DataSource = cmd.ExecuteReader()
            CobIdaraCode.DataTextField = "IDARA_NAME"
            CobIdaraCode.DataValueField = "IDARA_ID"
            CobIdaraCode.DataBind()

            SqlConn.Close()
            CobIdaraCode.Items.Insert(0, New ListItem("أختر الاداره", "0"))
            CobIdaraCode.SelectedIndex = 0

        End Using

    End Sub

    Protected Sub CobIdaraCode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CobIdaraCode.SelectedIndexChanged
        Dim Tbl_CobRelation As String
        ' Schools are filtered by both selected parents and a fixed STAGE_ID of 20, matched in the
        ' same positional order as the parameters below.
        Tbl_CobRelation = "SELECT BCH_DESC, BCH_CODE FROM schools WHERE (MUD_ID = ?) AND (IDARA_ID = ?)  AND (STAGE_ID = 20)"
        Using cmd As OleDbCommand = New OleDbCommand(Tbl_CobRelation)

            cmd.CommandType = CommandType.Text
            cmd.Parameters.AddWithValue("@MUD_ID", CobMudCode.SelectedValue)
            cmd.Parameters.AddWithValue("@IDARA_ID", CobIdaraCode.SelectedValue)
            cmd.Connection = SqlConn
            SqlConn.Open()

            CobSchoolCode.DataSource = cmd.ExecuteReader()
            CobSchoolCode.DataTextField = "BCH_DESC"
            CobSchoolCode.DataValueField = "BCH_CODE"
            CobSchoolCode.DataBind()

            SqlConn.Close()
            ' The placeholder goes back at index 0 after each rebind, since DataBind replaces the
            ' items, and is selected so that no school is chosen by default.
            CobSchoolCode.Items.Insert(0, New ListItem("أختر المدرسة", "0"))
            CobSchoolCode.SelectedIndex = 0

        End Using
    End Sub
End Class
