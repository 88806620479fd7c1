Imports System.Data.SqlClient
Imports System.Web.UI.WebControls
''' <summary>
''' Comment board page that lists every stored comment and lets the signed-in student add one.
''' </summary>
Public Class Fourms
    Inherits System.Web.UI.Page
    'define the SQL 
    Private SqlConn As SqlConnection
    Private SqlCommand As SqlCommand
    Private SqlDataReader As SqlDataReader
    Private SqlItemDataReader As SqlDataReader
    Private SqlQuery As String

    ' defines the data to get the data from database
    Private Sql_CommuntyDataAdapter As SqlDataAdapter
    Private Sql_SurveyItemsDataAdapter As SqlDataAdapter

    Private Sql_CommuntyDataTable As DataTable
    Private Sql_SurveyItemsDataTable As DataTable
    Private MdlPop As AjaxControlToolkit.ModalPopupExtender
    ' declars the perperties
    Private StrDataTableFilter As String
    Private StrDataTableSort As String
    Private StrStudentCode As String
    Private IntItemCount As Integer
    Private IntItemNo As Integer
    Private IntItemAnwser As Integer
    Private IntStudentCode As Integer

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Session("Messege") = ""
        ' Opened on every request and closed when the page unloads; BtnSave_Click reuses this command
        ' because Page_Load runs before click handlers.
        SqlConn = New SqlConnection(Session("Connection"))
        SqlConn.Open()
        SqlCommand = New SqlCommand
        SqlCommand.Connection = SqlConn

        ' Holds the UTC date and time, and BtnSave parses it back, so comments of one day keep their
        ' posting order.
        LblCommentWriteDate.Text = DateTime.UtcNow.ToString
        LBlStudentName.Text = Server.HtmlEncode(Convert.ToString(Session("Studentname")))

        'Prepare the SqlQuery to select the comments.
        SqlQuery = "SELECT        dbo.StudentID.StudentName, dbo.StudentCommunty.Comment, dbo.StudentCommunty.CommentDate"
        SqlQuery += " FROM            dbo.StudentID INNER JOIN"
        SqlQuery += " dbo.StudentCommunty ON dbo.StudentID.StudentCode = dbo.StudentCommunty.StudentCode"
        ' Oldest comments come first, so the board reads in posting order.
        SqlQuery += " ORDER BY dbo.StudentCommunty.CommentDate"

        ' Sets the SQL command text to be the SqlQuery 
        SqlCommand.CommandText = SqlQuery
        ' create new object from SqlDataAdapter
        Sql_CommuntyDataAdapter = New SqlDataAdapter
        ' create new object from data table
        Sql_CommuntyDataTable = New DataTable
        Sql_CommuntyDataAdapter.SelectCommand = SqlCommand
        Sql_CommuntyDataAdapter.Fill(Sql_CommuntyDataTable)
        Dim na As Int32
        ' With no rows, Session("Fourms") keeps whatever an earlier request stored.
        If Sql_CommuntyDataTable.Rows.Count = 0 Then

        Else
            ' Cleared first so each load rebuilds the whole board instead of appending to it.
            Session("Fourms") = ""
            na = 0
            ' na advances once per pass, so Rows(na) is the current row; each comment becomes one
            ' bordered table.
            For Each RowsValue As DataRow In Sql_CommuntyDataTable.Rows

                Session("Fourms") = Session("Fourms") & "<table style='width:650px; border-color:#CCCCCC; border-width:1; border-style:solid;' >"
                Session("Fourms") = Session("Fourms") & "<tr>"
                Session("Fourms") = Session("Fourms") & " <td rowspan =3 >  </td>"
                ' Values are encoded because they are inserted straight into raw markup.
                Session("Fourms") = Session("Fourms") & "<td style= text-align:right;'> <p>" & Server.HtmlEncode(Convert.ToString(Sql_CommuntyDataTable.Rows(na)("StudentName"))) & "</p></td>"
                Session("Fourms") = Session("Fourms") & "<td style= text-align:left;'>  <p>" & Server.HtmlEncode(Convert.ToString(Sql_CommuntyDataTable.Rows(na)("CommentDate"))) & "</p></td></tr>"

                Session("Fourms") = Session("Fourms") & "<tr><td  colspan=2 style='width:650px; text-align:right;'> <p>" & Server.HtmlEncode(Convert.ToString(Sql_CommuntyDataTable.Rows(na)("Comment"))) & "</p></td>"
                Session("Fourms") = Session("Fourms") & "</tr></table><br/>"
                na = na + 1

            Next

        End If
    End Sub

    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click

        Try
            ' get the text from the user into the text box an save it into the database

            If Not TxtComment.Text = "" Then

                ' create the insert query with the comment and the studnet code
                SqlQuery = "Insert into StudentCommunty (StudentCode, Comment, CommentDate) Values (@StudentCode, @Comment, @CommentDate)"
                SqlCommand.CommandText = SqlQuery
                ' Parameters keep the comment text out of the SQL string.
                SqlCommand.Parameters.AddWithValue("@StudentCode", Session("StudentCode"))
                SqlCommand.Parameters.AddWithValue("@Comment", TxtComment.Text)
                SqlCommand.Parameters.AddWithValue("@CommentDate", DateTime.Parse(LblCommentWriteDate.Text))
                SqlCommand.ExecuteNonQuery()
                SqlCommand.Cancel()
                SqlCommand.Dispose()
                TxtComment.Text = ""
            Else
                Dim Label11 As Label
                Label11 = Master.FindControl("Label1")
                Session("Messege") = "لم يتم أدخال تعليقك لعدم كتابة أى تعليق"
                ' With an empty comment nothing is inserted, and the master page's message popup
                ' is shown.
                ShowPanel("Label4", "Panel8", "Button3")
            End If
        Catch ex As Exception
            ' Any failure in the insert shows the master page's general error popup.
            ShowPanel("Label1", "Panel5", "Button1")
        End Try
    End Sub

    Private Sub Fourms_Unload(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Unload
        SqlConn.Close()
    End Sub

    ''' <summary>
    ''' Points the master page's "mdlpopup" extender at the given control IDs and shows it at 400,
    ''' 250. The IDs must exist on the master page.
    ''' </summary>
    Public Sub ShowPanel(StrTargetControlID As String, StrPopupControlID As String, StrOkControlID As String)
        ' set the model popup control with the right target control and pop up control and the ok button which is on the model pop control 
        ' with those changes user can use the model pop up for new subject without any problem
        MdlPop = Master.FindControl("mdlpopup")
        With MdlPop
            .DropShadow = "True"
            .TargetControlID = StrTargetControlID
            .PopupControlID = StrPopupControlID
            .OkControlID = StrOkControlID
            .X = "400"
            .Y = "250"
            .Show()
            .Focus()
            .Enabled = True
        End With

    End Sub

End Class
