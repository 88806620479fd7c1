' On a start button click, counts the rows of SurveyItem using the connection string kept in
' session, stores that count and a starting item number of 1 in session, then sends the browser to
' Surveyitems.aspx.
Imports System
Imports System.Data.SqlClient
Imports System.Web.UI
Imports System.Web.UI.WebControls
Partial Public Class WebForm1 : Inherits System.Web.UI.Page
    Dim StrWelcome As String
    Dim SqlConn As SqlConnection
    Dim SqlCommand As SqlCommand
    Dim SqlDataReader As SqlDataReader
    Dim SqlQuery As String
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Protected Sub BtnStart_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnStart.Click
        ' Session("Connection") must already hold a connection string before this button is
        ' clicked.
        SqlConn = New SqlConnection(CStr(Session("Connection")))
        SqlConn.Open()
        SqlQuery = "SELECT count(*) As RCount " &
                   "FROM SurveyItem "
        SqlCommand = New SqlCommand
        SqlCommand.Connection = SqlConn
        SqlCommand.CommandText = SqlQuery
        SqlDataReader = SqlCommand.ExecuteReader
        If SqlDataReader.HasRows Then
            SqlDataReader.Read()
            ' count(*) returns exactly one row, so ItemCount is set whenever the query succeeds.
            Session("ItemCount") = SqlDataReader("RCount")
        End If
        Session("ItemNo") = 1
        SqlDataReader.Close()
        SqlDataReader.Dispose()
        SqlCommand.Cancel()
        SqlCommand.Dispose()
        SqlConn.Close()
        ' The reader, command and connection are closed first because Redirect ends the response
        ' here.
        Response.Redirect("Surveyitems.aspx")

    End Sub
End Class
