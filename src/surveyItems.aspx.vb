' Runs a survey one item per request and turns the answers into a ranked result. Page_Load opens a
' connection and loads every survey item. If items remain, it shows the current item and puts that
' item's code in session. The Start buttons then write 3, 2 or 1 into the student's response row,
' in the column named by that code, and move on to the next item. After the last item the page
' reloads; that load totals the columns into four domain scores, stores them, and writes HTML
' result text to session for a popup.
Imports System.Data.SqlClient
Imports AjaxControlToolkit

Public Class SurveyItems
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Connection and commands are fields, so Result and InsertResult share whichever SqlCommand
    ''' was last assigned; the connection lives from Page_Load until Unload.
    ''' </summary>
    Dim SqlConn As SqlConnection
    Dim SqlCommand, SqlCommand_additional As SqlCommand
    Dim SqlDataReader, SqlItemDataReader As SqlDataReader
    Dim SqlQuery As String
    Dim Sql_DataAdapter, Sql_SurveyItemsDataAdapter As SqlDataAdapter
    Dim Sql_DataTable, Sql_SurveyItemsDataTable As DataTable
    Dim MdlPop As ModalPopupExtender
    Dim StrDataTableFilter, StrDataTableSort, StrStudentCode As String
    ''' <summary>
    ''' Page fields are rebuilt on each request, so IntItemNo is 0 at each Page_Load and the item
    ''' number really comes from Session("ItemNo").
    ''' </summary>
    Dim IntItemCount, IntItemNo, IntItemAnwser As Integer
    Dim IntStudentCode As Integer
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The same popup serves as this notice and as the error panel in the click handlers.
        If Session.Timeout > 45 Then ShowPanel("Label1", "Panel5", "Button1")
        SqlConn = New SqlConnection(Session("Connection"))
        SqlConn.Open()
        SqlCommand = New SqlCommand
        SqlCommand.Connection = SqlConn
        StrStudentCode = Session("StudentCode")
        ' ItemCode is cleared on each request and set again only by GetSurveyItem, so a click
        ' handler writes to the column of the item shown by this load.
        Session("ItemText") = ""
        Session("ItemCode") = ""
        If IntItemNo = 0 Then IntItemNo = Convert.ToInt32(Session("ItemNo"))
        SqlQuery = "SELECT * FROM SurveyItem"
        SqlCommand.CommandText = SqlQuery
        Sql_SurveyItemsDataAdapter = New SqlDataAdapter
        Sql_SurveyItemsDataTable = New DataTable
        Sql_SurveyItemsDataAdapter.SelectCommand = SqlCommand
        Sql_SurveyItemsDataAdapter.Fill(Sql_SurveyItemsDataTable)
        ' Once ItemNo has passed ItemCount every item is answered, so this request computes the
        ' result instead of showing an item.
        If Session("ItemCount") < Session("ItemNo") Then
            SqlQuery = "SELECT * FROM SurveyItemsResponse where (StudentCode = @StudentCode)"
            SqlCommand.CommandText = SqlQuery
            ' The parameter stays on the shared command; only the adapter below uses it, because
            ' Result replaces SqlCommand with a new object.
            SqlCommand.Parameters.AddWithValue("@StudentCode", StrStudentCode)
            Sql_DataAdapter = New SqlDataAdapter
            Sql_DataTable = New DataTable
            Sql_DataAdapter.SelectCommand = SqlCommand
            Sql_DataAdapter.Fill(Sql_DataTable)
            Dim IntLingv, IntLogic, IntVisual, IntNatural As Integer
            IntLingv = 0
            IntLogic = 0
            IntVisual = 0
            IntNatural = 0
            ' Only row 0 is read, so the student is expected to have exactly one response row.
            For Each col As DataColumn In Sql_DataTable.Columns

                ' Two characters are cut from each column name to get its domain prefix, e.g.
                ' Ling01 and Ling02 both give Ling; holding 3 and 2 they add 5 to IntLingv. Names
                ' with other prefixes, such as StudentCode, match no case and are ignored.
                Select Case Left(col.ColumnName, Trim(col.ColumnName).Length - 2)
                    Case "Ling"
                        IntLingv = IntLingv + Sql_DataTable.Rows(0)(col.ColumnName)
                    Case "Logic"
                        IntLogic = IntLogic + Sql_DataTable.Rows(0)(col.ColumnName)
                    Case "Visual"
                        IntVisual = IntVisual + Sql_DataTable.Rows(0)(col.ColumnName)
                    Case "Natural"
                        IntNatural = IntNatural + Sql_DataTable.Rows(0)(col.ColumnName)
                End Select
            Next
            Sql_DataAdapter.Dispose()
            Sql_DataTable.Dispose()
            ' StrStudentCode is a string and is converted to the Integer parameter here.
            Result(StrStudentCode, IntLingv, IntLogic, IntVisual, IntNatural)
        Else
            ' Showing the item here, before any click handler runs, sets the ItemCode that the
            ' handler then answers.
            GetSurveyItem(Session("ItemNo"))
        End If
    End Sub
    ''' <summary>
    ''' Filters the in-memory item table rather than querying again; if more than one row has this
    ''' ItemNo, the last one's text and code win, and if none match the label keeps its old text and
    ''' ItemCode stays empty.
    ''' </summary>
    Private Sub GetSurveyItem(ByVal IntItemID As Integer)
        StrDataTableFilter = "ItemNo =" & IntItemID
        StrDataTableSort = "ItemNo"
        Dim drSurveyItem As DataRow
        ' The table was only filled, never edited, so OriginalRows returns all of its loaded rows.
        For Each drSurveyItem In Sql_SurveyItemsDataTable.Select(StrDataTableFilter, StrDataTableSort, DataViewRowState.OriginalRows)
            LblItemText.Text = drSurveyItem.Item("ItemText").ToString
            Session("ItemCode") = drSurveyItem.Item("ItemCode").ToString
        Next
        Session("previusItem") = IntItemID


    End Sub
    Private Sub BtnStart_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnStart.Click
        Try
            ' Each Start button passes a fixed answer value: this one 3, BtnStart0 2 and BtnStart1
            ' 1.
            SessionValue(3, Session("ItemCount"))
        Catch Ex As Exception
            ShowPanel("Label1", "Panel5", "Button1")
        Finally

        End Try
    End Sub

    Protected Sub BtnStart0_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnStart0.Click
        Try
            SessionValue(2, Session("ItemCount"))
        Catch Ex As Exception
            ShowPanel("Label1", "Panel5", "Button1")
        Finally

        End Try
    End Sub
    Private Sub BtnStart1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnStart1.Click
        Try
            SessionValue(1, Session("ItemCount"))
        Catch Ex As Exception
            ShowPanel("Label1", "Panel5", "Button1")
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' Saves the answer in the column named by the current ItemCode, on the student's single
    ''' response row, then advances to the next item. It does nothing once ItemNo exceeds the item
    ''' count. After the last item it loads the page again, and that load totals the answers.
    ''' </summary>
    Sub SessionValue(ByVal StudentItemAnswer As Integer, ByVal IntItemCount As Integer)
        Try
            ' Guards against answers after the last item, e.g. a repeated click once ItemNo is
            ' already past ItemCount.
            If IntItemCount >= Session("ItemNo") Then
                SqlQuery = "SELECT StudentCode FROM SurveyItemsResponse WHERE (StudentCode = @StudentCode)"
                SqlCommand = New SqlCommand
                SqlCommand.Connection = SqlConn
                SqlCommand.CommandText = SqlQuery
                SqlCommand.Parameters.AddWithValue("@StudentCode", StrStudentCode)
                ' An open reader blocks other commands on the connection, so it is closed before
                ' ExecuteNonQuery runs.
                SqlItemDataReader = SqlCommand.ExecuteReader()
                If SqlItemDataReader.HasRows() Then
                    ' The answer goes into the column whose name is the item's code, so each item
                    ' code has to match a column of SurveyItemsResponse.
                    SqlQuery = "Update SurveyItemsResponse set " & Session("ItemCode") & "=" & StudentItemAnswer & " where (StudentCode = @StudentCode)"
                Else
                    ' The first answer creates the student's single row; later answers update
                    ' columns of that same row.
                    SqlQuery = "Insert into SurveyItemsResponse (StudentCode," & Session("ItemCode") & ") Values (@StudentCode," & StudentItemAnswer & ")"
                End If

                SqlItemDataReader.Close()
                ' The @StudentCode parameter added for the existence check is reused by the UPDATE
                ' or INSERT, since the same command object runs both.
                SqlCommand.CommandText = SqlQuery
                SqlCommand.ExecuteNonQuery()
                SqlCommand.Cancel()
                SqlCommand.Dispose()
                ' Advancing ItemNo and showing the next item at once keeps the label and
                ' Session("ItemCode") in step with the next click.
                Session("ItemNo") = Session("ItemNo") + 1
                GetSurveyItem(Session("ItemNo"))
                ' Past the last item the page reloads, and that Page_Load takes the result branch
                ' because ItemCount is now below ItemNo.
                If Session("ItemNo") > IntItemCount Then Response.Redirect("Surveyitems.aspx")
            End If
        Catch Ex As Exception
            ShowPanel("Label1", "Panel5", "Button1")
        Finally

        End Try
    End Sub

    Sub ShowPanel(ByVal StrTargetControlID As String, ByVal StrPopupControlID As String, ByVal StrOkControlID As String)
        ' The popup extender lives on the master page and is reconfigured on each call, so one
        ' extender serves both the error panel and the result panel.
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

    ''' <summary>
    ''' Replaces the student's stored domain scores, then ranks them to build the result HTML in
    ''' Session("ResultText1") and Session("ResultText2").
    ''' </summary>
    Public Sub Result(ByVal StudentCode As Integer, ByVal IntLingA As Integer, ByVal IntLogicA As Integer, ByVal IntVisualA As Integer, ByVal IntNaturalA As Integer)
        Session("ItemFinished") = "Finished"
        SqlQuery = "SELECT StudentCode FROM StudentResult WHERE (StudentCode = " & StudentCode & ")"
        SqlCommand = New SqlCommand
        SqlCommand.Connection = SqlConn
        SqlCommand.CommandText = SqlQuery
        SqlDataReader = SqlCommand.ExecuteReader()
        ' Earlier results are deleted first, so a student who finishes again ends up with exactly
        ' four rows, one per domain code 1 to 4.
        If SqlDataReader.HasRows() Then
            SqlDataReader.Close()
            SqlQuery = "delete from StudentResult where (StudentCode = " & StudentCode & ")"
            SqlCommand.CommandText = SqlQuery
            SqlCommand.ExecuteNonQuery()
        Else
            SqlDataReader.Close()
        End If

        SqlQuery = "Insert into StudentResult (StudentCode, Domain_code, Domain_Result) Values (" & StudentCode & ",1," & IntLingA & ")"
        InsertResult(SqlQuery)

        SqlQuery = "Insert into StudentResult (StudentCode, Domain_code, Domain_Result) Values (" & StudentCode & ",2," & IntLogicA & ")"
        InsertResult(SqlQuery)

        ' Only this insert uses parameters; they are added to the shared command that InsertResult
        ' runs and cleared right after it, so the later queries run without them.
        SqlQuery = "Insert into StudentResult (StudentCode, Domain_code, Domain_Result) Values (@StudentCode,3,@VisualResult)"
        SqlCommand.Parameters.AddWithValue("@StudentCode", StudentCode)
        SqlCommand.Parameters.AddWithValue("@VisualResult", IntVisualA)
        InsertResult(SqlQuery)
        SqlCommand.Parameters.Clear()

        SqlQuery = "Insert into StudentResult (StudentCode, Domain_code, Domain_Result) Values (" & StudentCode & ",4," & IntNaturalA & ")"
        InsertResult(SqlQuery)


        ' The student's chosen specialty; if the join finds no row, DomainID stays 0 and
        ' SpecialStudy stays Nothing, so the comparison below takes the "does not match" branch.
        Dim DomainID As Integer
        Dim SpecialStudy As String
        SqlQuery = "SELECT        dbo.SurveyDmain.SpecialStudy, dbo.SurveyDmain.DomainID"
        SqlQuery = SqlQuery & " FROM            dbo.SurveyDmain INNER JOIN"
        SqlQuery = SqlQuery & " dbo.StudentID ON dbo.SurveyDmain.DomainID = dbo.StudentID.SpecialEdu"
        SqlQuery = SqlQuery & "  Where (StudentCode =" & StudentCode & ")"
        SqlCommand.CommandText = SqlQuery
        SqlDataReader = SqlCommand.ExecuteReader()
        If SqlDataReader.HasRows() Then
            SqlDataReader.Read()
            DomainID = SqlDataReader("DomainID")
            SpecialStudy = SqlDataReader("SpecialStudy")

        End If
        SqlDataReader.Close()

        SqlQuery = "SELECT        TOP (100) PERCENT dbo.SurveyDmain.DomainText, dbo.SurveyDmain.DomainID, dbo.SurveyDmain.Domain_Decription, dbo.SurveyDmain.SpecialStudy, dbo.StudentResult.Domain_Result"
        SqlQuery = SqlQuery & " FROM            dbo.StudentResult INNER JOIN"
        SqlQuery = SqlQuery & " dbo.SurveyDmain ON dbo.StudentResult.Domain_code = dbo.SurveyDmain.DomainID"
        SqlQuery = SqlQuery & " WHERE(dbo.StudentResult.StudentCode = " & StudentCode & ")"
        ' Sorted by score descending, so the first row is the highest domain; SQL gives no fixed
        ' order among equal scores.
        SqlQuery = SqlQuery & " ORDER BY dbo.StudentResult.Domain_Result DESC"
        SqlCommand.CommandText = SqlQuery
        Sql_DataAdapter = New SqlDataAdapter

        Sql_DataTable = New DataTable
        Sql_DataAdapter.SelectCommand = SqlCommand
        Sql_DataAdapter.Fill(Sql_DataTable)
        Session("ResultText1") = ""
        Session("ResultText2") = ""
        Session("ResultText1") = "<p><span style='font-size:16px; font-weight:bold; color:Blue'>عزيزى " & Session("StudentName") & "<br/>     بناء على إجابتك على اسئلة المقياس فإن أعلى الذكاءات لديك هو الذكاء "

        Dim DrResult As DataRow
        Dim IntNumber As Integer
        Dim DblResultTotal As Double
        DblResultTotal = 0
        ' Percentages are shares of this total, e.g. scores 10, 6, 4 and 0 total 20 and show as
        ' 50%, 30%, 20% and 0%.
        For Each DrResult In Sql_DataTable.Rows
            DblResultTotal = DblResultTotal + DrResult("Domain_Result")
        Next
        IntNumber = 0
        For Each DrResult In Sql_DataTable.Rows
            ' Only the top domain gets the detailed text, the list of traits and the match check;
            ' every other domain gets one line in ResultText2.
            If IntNumber = 0 Then
                Session("ResultText1") = Session("ResultText1") & DrResult("DomainText") & " والتخصص الذى يتناسب معه هو </span><span style='font-size:18px; font-weight:bold; color:Red;'>" & DrResult("SpecialStudy") & " بنسبة " & Math.Round(DrResult("Domain_Result") / DblResultTotal * 100, 0) & "%</span></p>"
                Session("ResultText1") = Session("ResultText1") & "<span style='font-size:18px; font-weight:bold; color:blue;'>وذلك لتمتعك بالصفات التاليه</span></p><p>"

                SqlQuery = "SELECT        dbo.StudentResult.StudentCode, dbo.SurveyItem.ItemResultText, dbo.StudentResult.Domain_code"
                SqlQuery = SqlQuery & " FROM            dbo.StudentResult INNER JOIN"
                ' The join is on domain only, so the trait text of every SurveyItem in the top
                ' domain is listed, whatever the individual answers were.
                SqlQuery = SqlQuery & "  dbo.SurveyItem ON dbo.StudentResult.Domain_code = dbo.SurveyItem.DomainID"
                SqlQuery = SqlQuery & " WHERE (dbo.StudentResult.Domain_code =" & DrResult("DomainID") & ")  AND (dbo.StudentResult.StudentCode =" & StudentCode & ")"
                SqlCommand.CommandText = SqlQuery
                SqlDataReader = SqlCommand.ExecuteReader()
                If SqlDataReader.HasRows() Then
                    While SqlDataReader.Read()
                        Session("ResultText1") = Session("ResultText1") & "<span style='font-size:18px; font-weight:bold; color:red;'>" & SqlDataReader("ItemResultText") & "</span><br/>"
                    End While
                    Session("ResultText1") = Session("ResultText1") & "</p>"
                End If
                SqlDataReader.Close()
                ' The top domain is compared with the specialty read above, which picks between
                ' the two closing sentences.
                If DomainID = DrResult("DomainID") Then
                    Session("ResultText1") = Session("ResultText1") & "<p><span style='font-size:16px; font-weight:bold; color:green;'> وهذا يتفق مع التخصص الذى تريد أن تلتحق به وهو </span><span style='font-size:18px; font-weight:bold; color:Red;'>" & SpecialStudy & "</span></p>"
                Else
                    Session("ResultText1") = Session("ResultText1") & "<p><span style='font-size:16px; font-weight:bold; color:green;'> وهذا لايتفق مع التخصص الذى تريد أن تلتحق به وهو </span><span style='font-size:18px; font-weight:bold; color:Red;'>" & SpecialStudy & "</span></p>"
                End If

            Else
                Session("ResultText2") = Session("ResultText2") & "<p><span style='font-size:16px; font-weight:bold; color:Black;'> ثم يليه الذكاء " & DrResult("DomainText") & " والتخصص الذى يتناسب معه هو </span><span style='font-size:18px; font-weight:bold; color:Red;'>" & DrResult("SpecialStudy") & " بنسبة " & Math.Round(DrResult("Domain_Result") / DblResultTotal * 100) & "%</span></p>"
            End If
            IntNumber = IntNumber + 1
        Next


        Sql_DataAdapter.Dispose()
        Sql_DataTable.Dispose()
        SqlCommand.Cancel()
        SqlCommand.Dispose()
        ' Result is only called from Page_Load's finished branch, where this condition already
        ' holds, so the result popup is shown.
        If Session("ItemCount") < Session("ItemNo") Then
            Session("ItemFinished") = "Finished"
            ShowPanel("LblResult", "PnlResult", "BtnResultOk")
        End If

    End Sub
    ''' <summary>
    ''' Runs on the current SqlCommand field, so it uses whatever parameters are on that command at
    ''' the time.
    ''' </summary>
    Public Sub InsertResult(ByVal StrSqlQuery As String)
        SqlCommand.CommandText = StrSqlQuery
        SqlCommand.ExecuteNonQuery()
    End Sub

    Private Sub SurveyItems_Unload(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Unload
        ' Closes the connection that Page_Load opened for this request.
        SqlConn.Close()
    End Sub
End Class
