Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions

''' <summary>
''' A visitor with a cookie session: opens pages and submits their forms as a browser does, naming
''' controls by their IDs.
''' </summary>
Public Class Browser
    Private ReadOnly Client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer()}) With
        {.BaseAddress = New Uri(SiteFixture.Address)}

    ''' <summary>The last page; set it to go back to an earlier one.</summary>
    Public Property Page As String
    Public Property Url As Uri
    Public Property Status As HttpStatusCode

    Public Function Open(ByVal Path As String) As Browser
        Return Load(Client.GetAsync(Path).Result)
    End Function

    ''' <summary>
    ''' Clicks the control (a button, an image button, or a list that posts back on change) after setting
    ''' the given fields, as pairs of ID and value.
    ''' </summary>
    Public Function Click(ByVal ID As String, ParamArray Fields As String()) As Browser
        Dim Form As New Dictionary(Of String, String)
        For Each Tag As Match In Regex.Matches(Page, "<input\b[^>]*>")
            Dim Attributes = AttributesOf(Tag.Value)
            Dim Type As String = If(Attributes.GetValueOrDefault("type"), "text")
            If Not Attributes.ContainsKey("name") OrElse {"submit", "image", "button", "reset"}.Contains(Type) Then Continue For
            If (Type = "radio" Or Type = "checkbox") And Not Attributes.ContainsKey("checked") Then Continue For
            Form(Attributes("name")) = If(Attributes.GetValueOrDefault("value"), "")
        Next
        For Each List As Match In Regex.Matches(Page, "<select\b[^>]*name=""([^""]*)""[^>]*>(.*?)</select>", RegexOptions.Singleline)
            Dim Options = Regex.Matches(List.Groups(2).Value, "<option\b[^>]*>").Select(Function(O) AttributesOf(O.Value)).ToList()
            If Options.Count > 0 Then Form(List.Groups(1).Value) = If(Options.FirstOrDefault(Function(O) O.ContainsKey("selected")), Options(0))("value")
        Next
        For Each Area As Match In Regex.Matches(Page, "<textarea\b[^>]*name=""([^""]*)""[^>]*>(.*?)</textarea>", RegexOptions.Singleline)
            Form(Area.Groups(1).Value) = WebUtility.HtmlDecode(Area.Groups(2).Value).TrimStart(ChrW(10), ChrW(13))
        Next
        For Index As Integer = 0 To Fields.Length - 1 Step 2
            Form(FieldName(Fields(Index))) = Fields(Index + 1)
        Next
        Dim Name As String = FieldName(ID)
        Dim Control As Match = Regex.Match(Page, "<(input|select)\b[^>]*name=""" & Regex.Escape(Name) & """[^>]*>")
        Dim ControlAttributes = AttributesOf(Control.Value)
        If Control.Groups(1).Value = "select" Then
            Form("__EVENTTARGET") = Name
        ElseIf ControlAttributes("type") = "image" Then
            Form(Name & ".x") = "1"
            Form(Name & ".y") = "1"
        Else
            Form(Name) = ControlAttributes("value")
        End If
        Dim Action As String = AttributesOf(Regex.Match(Page, "<form\b[^>]*>").Value)("action")
        Return Load(Client.PostAsync(New Uri(Url, Action), New FormUrlEncodedContent(Form)).Result)
    End Function

    ''' <summary>The text inside the element whose ID is given, or Nothing when the page does not render it.</summary>
    Public Function Text(ByVal ID As String) As String
        Dim Element As Match = Regex.Match(Page, "<(\w+)\b[^>]*id=""(?:\w*_)?" & ID & """[^>]*>(.*?)</\1>", RegexOptions.Singleline)
        Return If(Element.Success, WebUtility.HtmlDecode(Element.Groups(2).Value), Nothing)
    End Function

    ''' <summary>Whether a popup extender shows the element whose ID is given.</summary>
    Public Function IsShown(ByVal ID As String) As Boolean
        Return Regex.IsMatch(Page, "id=""(?:\w*_)?" & ID & """[^>]*style=""display:block;")
    End Function

    ''' <summary>The form field name of a control, with the prefixes of its naming containers.</summary>
    Private Function FieldName(ByVal ID As String) As String
        Return Regex.Match(Page, "name=""((?:[\w]*\$)*" & ID & ")""").Groups(1).Value
    End Function

    Private Function Load(ByVal Response As HttpResponseMessage) As Browser
        Page = Response.Content.ReadAsStringAsync().Result
        Url = Response.RequestMessage.RequestUri
        Status = Response.StatusCode
        Return Me
    End Function

    Private Shared Function AttributesOf(ByVal Tag As String) As Dictionary(Of String, String)
        Return Regex.Matches(Tag, "(\w+)=""([^""]*)""").GroupBy(Function(A) A.Groups(1).Value).
            ToDictionary(Function(A) A.Key, Function(A) WebUtility.HtmlDecode(A.First().Groups(2).Value))
    End Function
End Class
