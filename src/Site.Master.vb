' Serves as the master page: it turns off response caching, renews the session timeout, greets the
' user from session values and drives the one modal popup extender, mdlpopup, for every dialog on
' the page. Page_Load decides from session flags whether to show the result panel or the prompt
' that sends visitors to register. Each gallery image button points the extender at its own panel
' through ModalPopUpProperty, and the matching close button hides it again. The result panel's OK
' button stores the chosen survey answer for the current student code, then redirects to the main
' page.
Imports System.Data.SqlClient
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.SessionState.HttpSessionState

Partial Public Class Site
    Inherits System.Web.UI.MasterPage

    Dim SqlConn As SqlConnection
    Dim SqlCommand As SqlCommand
    Dim SqlDataReader As SqlDataReader
    Dim SqlItemDataReader As SqlDataReader
    Dim SqlQuery As String
    Dim StrWelcome As String
    Dim modalPop As New AjaxControlToolkit.ModalPopupExtender 'Declaring the variable here

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' An expiry in the past, together with no-cache and no-store, makes the browser fetch the
        ' page again each time rather than show a stored copy.
        Response.Cache.SetExpires(DateTime.UtcNow.AddMinutes(-1))
        Response.Cache.SetCacheability(HttpCacheability.NoCache)
        Response.Cache.SetNoStore()
        Session.Timeout = 45

        ' A missing StudentName compares equal to an empty string in Visual Basic, so the greeting
        ' then has the fixed text with no name after it.
        StrWelcome = "مرحباً " & Session.Item("StudentName")
        LblWelcome.Text = StrWelcome
        ' Both the user name and the password must be non-empty. A missing session key counts as
        ' empty.
        If (Session.Item("UserName") <> "") And (Session.Item("password") <> "") Then
            If Session.Item("ItemFinished") = "Finished" Then
                PnlResult.Visible = True
                ModalPopUpProperty("True", "label2", "PnlResult", "LblResult", "400", "100")
                mdlpopup.Show()
                ' Clearing the flag means the result popup opens once per finish, not on every
                ' later postback.
                Session.Item("ItemFinished") = ""
            End If
        Else
            ' A guest sees the guest greeting once. The name is then cleared, so on the next
            ' request the empty-name branch opens the registration prompt.
            If Session.Item("StudentName") = "Guest" Then
                StrWelcome = "  مرحباً بك ضيفاً"
                Session.Item("StudentName") = ""
            ElseIf Session.Item("StudentName") = "" Then
                pnl.Visible = True
                mdlpopup.Show()
            End If
            LblWelcome.Text = StrWelcome
        End If
    End Sub
    Private Sub btnok_Click(sender As Object, e As System.EventArgs) Handles btnok.Click
        mdlpopup.Hide()
        pnl.Visible = False
        Response.Redirect("register.aspx")

    End Sub
    Protected Sub ImgButtonGal1_Click(sender As Object, e As ImageClickEventArgs) Handles ImgButtonGal1.Click
        Panel1.Visible = True
        ModalPopUpProperty("false", "ImgButtonGal1", "Panel1", "LblGal1", "400", "200")
    End Sub
    Protected Sub BtnGal1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnGal1.Click
        mdlpopup.Hide()
        Panel1.Visible = False
    End Sub
    ''' <summary>
    ''' All arguments are strings. Visual Basic converts them for DropShadow, which takes "True" or
    ''' "false", and for X and Y, which take numbers. For example, "400" and "200" place the popup
    ''' at 400 and 200.
    ''' </summary>
    Sub ModalPopUpProperty(StrDropShadow As String, StrTargetControlID As String, StrPopupControlID As String, _
                         StrOkControlID As String, StrX As String, StrY As String)
        With mdlpopup
            .DropShadow = StrDropShadow
            .TargetControlID = StrTargetControlID
            .PopupControlID = StrPopupControlID
            .OkControlID = StrOkControlID
            ' The cancel target is cleared so that no cancel control from an earlier setup stays
            ' attached.
            .CancelControlID = ""
            .X = StrX
            .Y = StrY
            ' Show is called here, so callers only need to make their panel visible first.
            .Show()
        End With
    End Sub
    Private Sub ImgButtonGal2_Click(sender As Object, e As ImageClickEventArgs) Handles ImgButtonGal2.Click
        Panel2.Visible = True
        ModalPopUpProperty("false", "ImgButtonGal2", "Panel2", "LblGal2", "400", "200")
    End Sub
    Private Sub ImgButtonGal3_Click(sender As Object, e As ImageClickEventArgs) Handles ImgButtonGal3.Click
        Panel3.Visible = True
        ModalPopUpProperty("false", "ImgButtonGal3", "Panel3", "LblGal3", "400", "200")
    End Sub

    Private Sub BtnGal2_Click(sender As Object, e As EventArgs) Handles BtnGal2.Click
        mdlpopup.Hide()
        Panel2.Visible = False
    End Sub
    Private Sub BtnGal3_Click(sender As Object, e As EventArgs) Handles BtnGal3.Click
        mdlpopup.Hide()
        Panel3.Visible = False
    End Sub
    Private Sub BtnGal4_Click(sender As Object, e As EventArgs) Handles BtnGal4.Click
        mdlpopup.Hide()
        Panel4.Visible = False
    End Sub
    Private Sub BtnGal6_Click(sender As Object, e As EventArgs) Handles BtnGal6.Click
        mdlpopup.Hide()
        Panel6.Visible = False
    End Sub
    Private Sub ImgButtonGal4_Click(sender As Object, e As ImageClickEventArgs) Handles ImgButtonGal4.Click
        Panel4.Visible = True
        ModalPopUpProperty("false", "ImgButtonGal4", "Panel4", "LblGal4", "400", "200")
    End Sub
    Private Sub ImgButtonGal6_Click(sender As Object, e As ImageClickEventArgs) Handles ImgButtonGal6.Click
        Panel6.Visible = True
        ModalPopUpProperty("false", "ImgButtonGal6", "Panel6", "LblGal6", "400", "200")
    End Sub
    Private Sub BtnResultOk_Click(sender As Object, e As EventArgs) Handles BtnResultOk.Click
        ' The selected value is converted to a number, so any nonzero number goes on to be saved,
        ' and "0" or no choice does not.
        If Val(RBLSurvey.SelectedValue) Then
            Dim IntRBLValue As Integer = CInt(RBLSurvey.SelectedValue)
            SqlConn = New SqlConnection(Session.Item("Connection"))
            SqlConn.Open()
            SqlCommand = New SqlCommand
            SqlCommand.Connection = SqlConn
            ' The parameter is added once. The command object is reused for the second statement,
            ' which changes only its CommandText.
            SqlCommand.Parameters.AddWithValue("@StudentCode", Session.Item("StudentCode"))
            SqlQuery = "Select * from EndSurveyResponse where (StudentCode= @StudentCode)"
            SqlCommand.CommandText = SqlQuery
            SqlDataReader = SqlCommand.ExecuteReader()
            ' An existing row for this student is updated, and otherwise one is inserted. This
            ' keeps a single stored answer per student through this path.
            If SqlDataReader.HasRows Then
                SqlQuery = "update EndSurveyResponse set EndSurveyResponse = " & IntRBLValue & _
                " Where (StudentCode = @StudentCode)"
            Else
                SqlQuery = "Insert into EndSurveyResponse (StudentCode, EndSurveyResponse) Values (@StudentCode," & IntRBLValue & ")"
            End If
            ' The reader has to be closed before ExecuteNonQuery runs on the same connection,
            ' because a connection allows only one open reader unless multiple active result sets
            ' are enabled.
            SqlDataReader.Close()
            SqlCommand.CommandText = SqlQuery
            SqlCommand.ExecuteNonQuery()
            SqlCommand.Cancel()
            SqlCommand.Dispose()
            SqlConn.Close()
            ' The flag is set before the redirect, because the redirect ends this request.
            Session.Item("ItemWindowsFinished") = "True"
            Response.Redirect("mainpage.aspx")
        End If
    End Sub
    Protected Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        mdlpopup.Hide()
        Response.Redirect("register.aspx")
    End Sub
    Private Sub Page_Unload(sender As Object, e As EventArgs) Handles Me.Unload

    End Sub

End Class
