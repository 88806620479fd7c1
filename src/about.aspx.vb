Imports System.Data.SqlClient
Imports System.Web.UI
Imports System.Web
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Public Class About
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Shared by every handler on a request: Page_Load creates SqlConn from the session's
    ''' connection string, and the handlers reuse it, opening and closing it around each query.
    ''' </summary>
    Dim SqlConn As SqlConnection
    Dim SqlCommand As SqlCommand
    Dim SqlDataReader As SqlDataReader
    Dim SqlQuery As String
    ''' <summary>
    ''' Page_Load runs before the control event handlers, so SqlConn is set by the time the handlers
    ''' use it on a postback.
    ''' </summary>
    Protected Sub Page_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            SqlConn = New SqlConnection(Session("Connection"))
            ' The governorate list is filled only on the first request; on postbacks the lists
            ' keep their items from view state.
            If IsPostBack = False Then
                Using CmdGetMud As New SqlCommand("SELECT MUD_NAME, MUD_ID FROM [Governorate] ORDER BY [MUD_NAME]")
                    CmdGetMud.CommandType = CommandType.Text
                    CmdGetMud.Connection = SqlConn
                    SqlConn.Open()
                    ' The reader is bound straight to the list, so DataBind must run before the
                    ' connection is closed.
                    CobMudCode.DataSource = CmdGetMud.ExecuteReader
                    CobMudCode.DataTextField = "MUD_NAME"
                    CobMudCode.DataValueField = "MUD_ID"
                    CobMudCode.DataBind()
                    SqlConn.Close()
                End Using
                ' DataBind replaces the list's items, so each placeholder with value "0" is
                ' inserted afterwards and selected, leaving every list showing the prompt first.
                CobMudCode.Items.Insert(0, New ListItem("أختر المحافظة", "0"))
                CobMudCode.SelectedIndex = 0
                CobIdaraCode.Items.Insert(0, New ListItem("أختر الاداره", "0"))
                CobIdaraCode.SelectedIndex = 0
                CobSchoolCode.Items.Insert(0, New ListItem("أختر المدرسة", "0"))
                CobSchoolCode.SelectedIndex = 0
            End If
        Catch exp As Exception
            ' Closes the connection if it was created, then rethrows so the error still reaches
            ' the page.
            SqlConn?.Close()
            Throw
        End Try
    End Sub

    Public Sub ModalPopUpProperty(ByVal StrDropShadow As String, ByVal StrTargetControlID As String, ByVal StrPopupControlID As String, ByVal StrOkControlID As String, ByVal StrX As String, ByVal StrY As String)
    End Sub

    ''' <summary>
    ''' Registers a student. It checks that the user name is free, inserts the row, then reads the
    ''' row back to fill the session, and finally redirects.
    ''' </summary>
    Protected Sub Submit2_Click(sender As Object, e As EventArgs) Handles Submit2.Click
        Dim SpecialEduSelected As Integer
        ' Stops when any validator on the page failed, so nothing is queried for invalid input.
        If Not IsValid Then Exit Sub
        SqlConn = New SqlConnection(Session("Connection"))
        SqlConn.Open()
        SqlQuery = "SELECT UserName, Password, StudentName FROM StudentID WHERE (UserName = @UserName)"
        SqlCommand = New SqlCommand
        SqlCommand.Connection = SqlConn
        SqlCommand.CommandText = SqlQuery
        SqlCommand.Parameters.AddWithValue("@UserName", TxtUserName.Text.ToString)
        SqlDataReader = SqlCommand.ExecuteReader
        ' Any row means the name is taken. The user name and password boxes are cleared and the
        ' message label is shown, with no insert.
        If SqlDataReader.HasRows Then
            SqlDataReader.Read()
            LblUser.Text = " تم تسجيل اسم المستخدم هذا من قبل، أدخل أسم مستخدم أخر"
            TxtUserName.Text = ""
            TxtPassword.Text = ""
            LblUser.Visible = True
            SqlDataReader.Close()
            SqlDataReader = Nothing
        Else
            SqlDataReader.Close()
            SqlDataReader = Nothing
            ' SelectedValue is converted to Integer, so an empty or non-numeric selection throws
            ' here before the insert.
            SpecialEduSelected = RbtSpecialEdu.SelectedValue
            SqlQuery = "INSERT INTO [StudentID]"
            SqlQuery += "([StudentName]"
            SqlQuery += ",[MudName]"
            SqlQuery += ",[SchoolName]"
            SqlQuery += ",[IdaraName]"
            SqlQuery += ",[SpecialEdu]"
            SqlQuery += ",[UserName]"
            SqlQuery += ",[Password]"
            SqlQuery += ",[RePassword]"
            SqlQuery += ",[Email])"
            SqlQuery += " VALUES ("
            SqlQuery += "@StudentName,"
            SqlQuery += "@MudName,"
            SqlQuery += "@SchoolName,"
            SqlQuery += "@IdaraName,"
            ' This value goes into the statement as a literal number, not a parameter. For
            ' example, 1 gives "…@IdaraName,1,@UserName…".
            SqlQuery += SpecialEduSelected & ","
            SqlQuery += "@UserName,"
            SqlQuery += "@Password,"
            SqlQuery += "@RePassword,"
            SqlQuery += "@Email)"
            ' Keeps the insert text in the session, with the parameter names and not their values.
            Session("SqlQuery") = SqlQuery
            SqlCommand.CommandText = SqlQuery
            ' The same command object is reused, so the earlier @UserName parameter must be
            ' removed or it would be added twice.
            SqlCommand.Parameters.Clear()
            SqlCommand.Parameters.AddWithValue("@StudentName", TxtName.Text.ToString)
            SqlCommand.Parameters.AddWithValue("@MudName", CobMudCode.SelectedItem.Text.ToString)
            SqlCommand.Parameters.AddWithValue("@SchoolName", CobSchoolCode.SelectedItem.Text.ToString)
            SqlCommand.Parameters.AddWithValue("@IdaraName", CobIdaraCode.SelectedItem.Text.ToString)
            SqlCommand.Parameters.AddWithValue("@UserName", TxtUserName.Text.ToString)
            ' Both password fields are hashed with the user name as the first argument, so the
            ' lookup below must hash the same two inputs to match.
            SqlCommand.Parameters.AddWithValue("@Password", Passwords.Hash(TxtUserName.Text, TxtPassword.Text))
            SqlCommand.Parameters.AddWithValue("@RePassword", Passwords.Hash(TxtUserName.Text, TxtRe_EnterPassword.Text))
            SqlCommand.Parameters.AddWithValue("@Email", TxtEMail.Text.ToString)
            SqlCommand.ExecuteNonQuery()
            ' Reads the new row back to get StudentCode, which the insert did not supply. It
            ' matches on the user name and the same password hash.
            SqlQuery = "SELECT UserName, Password, StudentName, StudentCode FROM StudentID WHERE (UserName = @UserName and Password = @Password)"
            SqlCommand = New SqlCommand
            SqlCommand.Connection = SqlConn
            SqlCommand.CommandText = SqlQuery
            SqlCommand.Parameters.AddWithValue("@UserName", TxtUserName.Text.ToString)
            SqlCommand.Parameters.AddWithValue("@Password", Passwords.Hash(TxtUserName.Text, TxtPassword.Text))
            SqlDataReader = SqlCommand.ExecuteReader
            If SqlDataReader.HasRows Then
                SqlDataReader.Read()
                Session("StudentName") = SqlDataReader("StudentName")
                Session("UserName") = SqlDataReader("UserName")
                Session("Password") = SqlDataReader("Password")
                Session("StudentCode") = SqlDataReader("StudentCode")
                SqlDataReader.Close()
                SqlConn.Close()
                ' Response.Redirect(url) ends the response by throwing ThreadAbortException, so
                ' the cleanup below runs only when the name was taken or no row was read back.
                Response.Redirect("mainpage.aspx")
            End If

        End If
        SqlCommand.Cancel()
        SqlCommand.Dispose()
        SqlConn.Close()
    End Sub

    ''' <summary>
    ''' Fills the administration list for the chosen governorate. It uses the SqlConn that Page_Load
    ''' created on this same postback.
    ''' </summary>
    Protected Sub CobMudCode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CobMudCode.SelectedIndexChanged
        Dim SQLQuery As String
        ' All columns are read, but only IDARA_NAME and IDARA_ID are bound.
        SQLQuery = "SELECT * FROM [Edara] WHERE ([MUD_ID] = @MudId)"
        Using CmdGetIdara As New SqlCommand(SQLQuery)
            CmdGetIdara.CommandType = CommandType.Text
            CmdGetIdara.Connection = SqlConn
            CmdGetIdara.Parameters.AddWithValue("@MudId", CobMudCode.SelectedValue)
            SqlConn.Open()
            CobIdaraCode.DataSource = CmdGetIdara.ExecuteReader
            CobIdaraCode.DataTextField = "IDARA_NAME"
            CobIdaraCode.DataValueField = "IDARA_ID"
            CobIdaraCode.DataBind()
            SqlConn.Close()
            CobIdaraCode.Items.Insert(0, New ListItem("أختر الاداره", "0"))
            CobIdaraCode.SelectedIndex = 0
        End Using
    End Sub

    Protected Sub CobIdaraCode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CobIdaraCode.SelectedIndexChanged
        Dim Sqlquery As String
        ' Schools are filtered by both the selected governorate and the selected administration,
        ' and only rows with STAGE_ID 20 are kept.
        Sqlquery = "SELECT BCH_DESC, BCH_CODE FROM schools WHERE (MUD_ID = @MudId) AND (IDARA_ID = @IdaraId)  AND (STAGE_ID = 20)"
        Using cmdGetSchool As New SqlCommand(Sqlquery)
            cmdGetSchool.CommandType = CommandType.Text
            cmdGetSchool.Connection = SqlConn
            cmdGetSchool.Parameters.AddWithValue("@MudId", CobMudCode.SelectedValue)
            cmdGetSchool.Parameters.AddWithValue("@IdaraId", CobIdaraCode.SelectedValue)
            SqlConn.Open()
            CobSchoolCode.DataSource = cmdGetSchool.ExecuteReader
            CobSchoolCode.DataTextField = "BCH_DESC"
            CobSchoolCode.DataValueField = "BCH_CODE"
            CobSchoolCode.DataBind()
            SqlConn.Close()
            ' As in the other lists, the placeholder is inserted after DataBind, so index 0 is
            ' always the prompt.
            CobSchoolCode.Items.Insert(0, New ListItem("أختر المدرسة", "0"))
            CobSchoolCode.SelectedIndex = 0
        End Using
    End Sub
End Class
