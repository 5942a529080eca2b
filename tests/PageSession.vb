Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions

''' <summary>
''' One browser session on the served page: real HTTP requests and full postbacks built from the page's
''' own form, posted as a browser posts them (no disabled fields, only checked boxes, only the clicked
''' button). The page's address is PAGE_URL, by default the start script's.
''' </summary>
Public Class PageSession
    Public Shared ReadOnly Address As String = If(Environment.GetEnvironmentVariable("PAGE_URL"), "http://127.0.0.1:8080/IP/Deathentry.aspx")
    Private ReadOnly _cookies As New CookieContainer()
    Private _action As String
    Private _buttons As New List(Of String())
    Public Property Html As String
    ''' <summary>The form's fields: name, value and, for a disabled one, "disabled".</summary>
    Public Property Fields As New List(Of String())

    Public Sub Open(Optional ByVal query As String = "")
        Load(Send(Address & query, Nothing))
    End Sub

    ''' <summary>
    ''' Sets the fields (pairs of name and value; Nothing removes one, as an unchecked box) and clicks the
    ''' button whose name is or ends with trigger: a submit or image button, else a __doPostBack control.
    ''' </summary>
    Public Sub Post(ByVal trigger As String, ByVal ParamArray changes() As String)
        For i As Integer = 0 To changes.Length - 1 Step 2
            Dim name As String = FullName(changes(i))
            Fields.RemoveAll(Function(f) f(0) = name)
            If changes(i + 1) IsNot Nothing Then Fields.Add({name, changes(i + 1)})
        Next
        Dim posted As List(Of String()) = Fields.Where(Function(f) f.Length = 2).ToList()
        Dim button As String() = _buttons.LastOrDefault(Function(b) b(0) = trigger OrElse b(0).EndsWith("$" & trigger))
        If button Is Nothing Then
            posted.RemoveAll(Function(f) f(0) = "__EVENTTARGET")
            posted.Add({"__EVENTTARGET", trigger})
        ElseIf button(1) = "image" Then
            posted.AddRange({New String() {button(0) & ".x", "1"}, New String() {button(0) & ".y", "1"}})
        Else
            posted.Add({button(0), button(2)})
        End If
        Load(Send(New Uri(New Uri(Address), _action).ToString(), String.Join("&", posted.Select(Function(f) WebUtility.UrlEncode(f(0)) & "=" & WebUtility.UrlEncode(f(1))))))
    End Sub

    ''' <summary>The value of the field whose name is or ends with name (the last such, as the footer's).</summary>
    Public Function Field(ByVal name As String) As String
        Dim found As String() = Fields.LastOrDefault(Function(f) f(0) = FullName(name))
        Return found?(1)
    End Function

    ''' <summary>The values of a field of the causes list, row by row.</summary>
    Public Function Column(ByVal name As String) As String()
        Return Fields.Where(Function(f) f(0).StartsWith("rptDeathReason$") AndAlso f(0).EndsWith("$" & name)).Select(Function(f) f(1)).ToArray()
    End Function

    ''' <summary>The text of the element with that id.</summary>
    Public Function Text(ByVal id As String) As String
        Return WebUtility.HtmlDecode(Regex.Match(Html, "id=""" & id & """[^>]*>([^<]*)<").Groups(1).Value).Trim()
    End Function

    Public Function Shows(ByVal script As String) As Boolean
        Return Html.Contains(script)
    End Function

    Public Function Locked(ByVal name As String) As Boolean
        Return Fields.Last(Function(f) f(0) = FullName(name)).Length = 3
    End Function

    Private Function FullName(ByVal name As String) As String
        Dim found As String() = Fields.LastOrDefault(Function(f) f(0) = name OrElse f(0).EndsWith("$" & name))
        Return If(found Is Nothing, name, found(0))
    End Function

    Private Sub Load(ByVal page As String)
        Html = page
        _action = WebUtility.HtmlDecode(Regex.Match(page, "<form[^>]*action=""([^""]*)""").Groups(1).Value)
        Fields = New List(Of String())
        _buttons = New List(Of String())
        For Each tag As Match In Regex.Matches(page, "<(input|select|textarea)\b([^>]*)>(.*?)(?=<input|<select|<textarea|</select|</textarea|$)", RegexOptions.Singleline)
            Dim attributes As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each attribute As Match In Regex.Matches(tag.Groups(2).Value, "([\w$:-]+)=""([^""]*)""")
                If Not attributes.ContainsKey(attribute.Groups(1).Value) Then attributes.Add(attribute.Groups(1).Value, WebUtility.HtmlDecode(attribute.Groups(2).Value))
            Next
            If Not attributes.ContainsKey("name") Then Continue For
            Dim kind As String = If(tag.Groups(1).Value = "input", If(attributes.ContainsKey("type"), attributes("type"), "text"), tag.Groups(1).Value)
            Dim value As String = If(attributes.ContainsKey("value"), attributes("value"), "")
            If kind = "select" Then
                Dim options As MatchCollection = Regex.Matches(tag.Groups(3).Value, "<option( selected=""selected"")? value=""([^""]*)""")
                Dim chosen As Match = options.Cast(Of Match).FirstOrDefault(Function(o) o.Groups(1).Success)
                If options.Count = 0 Then Continue For
                value = WebUtility.HtmlDecode(If(chosen, options(0)).Groups(2).Value)
            ElseIf kind = "textarea" Then
                value = WebUtility.HtmlDecode(Regex.Replace(tag.Groups(3).Value, "^\r?\n", ""))
            ElseIf kind = "checkbox" Then
                If Not attributes.ContainsKey("checked") Then Continue For
                value = "on"
            End If
            If kind = "submit" OrElse kind = "image" OrElse kind = "button" Then
                _buttons.Add({attributes("name"), kind, value})
            ElseIf attributes.ContainsKey("disabled") Then
                Fields.Add({attributes("name"), value, "disabled"})
            Else
                Fields.Add({attributes("name"), value})
            End If
        Next
    End Sub

    Private Function Send(ByVal url As String, ByVal body As String) As String
        Dim request As HttpWebRequest = CType(WebRequest.Create(url), HttpWebRequest)
        request.CookieContainer = _cookies
        If body IsNot Nothing Then
            request.Method = "POST"
            request.ContentType = "application/x-www-form-urlencoded"
            Using writer As New StreamWriter(request.GetRequestStream())
                writer.Write(body)
            End Using
        End If
        Using response As WebResponse = request.GetResponse(), reader As New StreamReader(response.GetResponseStream())
            Return reader.ReadToEnd()
        End Using
    End Function
End Class
