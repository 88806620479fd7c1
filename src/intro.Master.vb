Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Linq
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls

''' <summary>
''' Master page whose login form checks the typed credentials against the StudentID table and, on a
''' match, stores the student's details in the session before sending the browser to mainpage.aspx.
''' </summary>
Public Class intro
    Inherits System.Web.UI.MasterPage

    ''' <summary>
    ''' Set and released within a single BtnLogin_Click call.
    ''' </summary>
    Dim SqlConn As SqlConnection
    Dim SqlCommand As SqlCommand
    Dim SqlDataReader As SqlDataReader
    Dim SqlQuery As String

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' An expiry in the past, together with no-cache and no-store, makes the browser fetch the
        ' page again instead of showing a stored copy.
        Response.Cache.SetExpires(DateTime.UtcNow.AddMinutes(-1))
        Response.Cache.SetCacheability(HttpCacheability.NoCache)
        Response.Cache.SetNoStore()

    End Sub

    Protected Sub BtnLogin_Click(sender As Object, e As EventArgs) Handles BtnLogin.Click

        ' The both-empty case is tested first, so only one message appears, and every branch exits
        ' before any database work.
        If TxtUserNameLogin.Text = "" And TxtPasswordLogin.Text = "" Then
            LblLoginError.Text = "أدخل اسم المستخدم و كلمة السر"
            LblLoginError.Visible = True
            Exit Sub
        Else
            If TxtUserNameLogin.Text = "" Then
                LblLoginError.Text = "أدخل اسم المستخدم"
                LblLoginError.Visible = True
                Exit Sub
            Else
                If TxtPasswordLogin.Text = "" Then
                    LblLoginError.Text = "أدخل كلمة السر"
                    LblLoginError.Visible = True
                    Exit Sub
                End If
            End If
        End If

        LblLoginError.Text = Nothing
        LblLoginError.Visible = False

        ' The connection string is read from Session, so it must have been stored there before a
        ' login click.
        SqlConn = New SqlConnection(Session("Connection"))
        SqlConn.Open()
        SqlQuery = "SELECT UserName, Password, StudentName, StudentCode FROM StudentID WHERE (UserName = @UserName and Password = @Password)"
        SqlCommand = New SqlCommand
        SqlCommand.Connection = SqlConn
        SqlCommand.CommandText = SqlQuery
        SqlCommand.Parameters.AddWithValue("@UserName", TxtUserNameLogin.Text.ToString())
        ' The password is never compared as typed: Passwords.Hash is given the user name and
        ' password, so the Password column must hold values made the same way.
        SqlCommand.Parameters.AddWithValue("@Password", Passwords.Hash(TxtUserNameLogin.Text, TxtPasswordLogin.Text))
        SqlDataReader = SqlCommand.ExecuteReader()
        ' Only the first matching row is read.
        If SqlDataReader.HasRows Then
            SqlDataReader.Read()
            Session("StudentName") = SqlDataReader("StudentName")
            Session("UserName") = SqlDataReader("UserName")
            Session("Password") = SqlDataReader("Password")
            Session("StudentCode") = SqlDataReader("StudentCode")
        Else
            ' Both boxes are cleared, and the reader and connection are closed here because the
            ' cleanup below is skipped.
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
        ' The redirect comes last, after cleanup, because it ends the current response.
        Response.Redirect("mainpage.aspx")
    End Sub

    ''' <summary>
    ''' A non-empty box hides any stale error message, and an empty box leaves the label as it is.
    ''' </summary>
    Private Sub TxtUserName_Init(sender As Object, e As EventArgs) Handles TxtUserNameLogin.Init
        If TxtUserNameLogin.Text = "" Then
            Exit Sub
        Else
            LblLoginError.Text = Nothing
            LblLoginError.Visible = False
        End If
    End Sub

    Private Sub TxtUserName_TextChanged(sender As Object, e As EventArgs) Handles TxtUserNameLogin.TextChanged
        If TxtUserNameLogin.Text = "" Then
            Exit Sub
        Else
            LblLoginError.Text = Nothing
            LblLoginError.Visible = False
        End If
    End Sub

    Private Sub TxtPassword_TextChanged(sender As Object, e As EventArgs) Handles TxtPasswordLogin.TextChanged
        If TxtPasswordLogin.Text = "" Then
            Exit Sub
        Else
            LblLoginError.Text = Nothing
            LblLoginError.Visible = False
        End If
    End Sub
End Class
