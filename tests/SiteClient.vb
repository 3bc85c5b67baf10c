Imports System.Collections.Generic
Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions

' A browser's side of the site that scripts/test.sh serves (CHARTISSUE_URL): the stand-in's sign-in, GETs,
' and postbacks with the form's fields as the browser sends them (__VIEWSTATE, __EVENTVALIDATION, __EVENTTARGET).
Public Class SiteClient
    Public Shared ReadOnly BaseUrl As String = If(Environment.GetEnvironmentVariable("CHARTISSUE_URL"), "http://127.0.0.1:8081")
    Private ReadOnly client As HttpClient
    ' The last page's form fields, by name.
    Public Fields As Dictionary(Of String, String) = New Dictionary(Of String, String)()
    Public Html As String = ""

    Public Sub New()
        client = New HttpClient(New HttpClientHandler() With {.CookieContainer = New CookieContainer()})
    End Sub

    Public Sub SignIn()
        Send(client.PostAsync(BaseUrl & "/Login.aspx", New FormUrlEncodedContent(New Dictionary(Of String, String) From {{"UserCode", "TESTER"}, {"HoCode", "1"}})))
    End Sub

    Public Function [Get](ByVal path As String) As String
        Return Send(client.GetAsync(BaseUrl & path))
    End Function

    ' Posts the form back as a click on target does: a named button's own field, or __EVENTTARGET for __doPostBack.
    Public Function PostBack(ByVal target As String, Optional ByVal changes As Dictionary(Of String, String) = Nothing) As String
        Dim form As Dictionary(Of String, String) = New Dictionary(Of String, String)(Fields)
        If changes IsNot Nothing Then
            For Each pair As KeyValuePair(Of String, String) In changes
                form(pair.Key) = pair.Value
            Next
        End If
        If target.Contains("$imgDelete") Then
            form(target & ".x") = "5"
            form(target & ".y") = "5"
        Else
            form("__EVENTTARGET") = target
        End If
        Return Send(client.PostAsync(BaseUrl & "/MRD/ChartIssue.aspx", New FormUrlEncodedContent(form)))
    End Function

    Private Function Send(ByVal request As Threading.Tasks.Task(Of HttpResponseMessage)) As String
        Dim response As HttpResponseMessage = request.Result
        Html = response.Content.ReadAsStringAsync().Result
        Fields = ReadFields(Html)
        Return Html
    End Function

    Private Shared Function Attribute(ByVal tag As String, ByVal name As String) As String
        Dim m As Match = Regex.Match(tag, "\s" & name & "=""([^""]*)""")
        Return If(m.Success, WebUtility.HtmlDecode(m.Groups(1).Value), Nothing)
    End Function

    ' The fields a browser posts: named inputs that are not disabled, buttons or unchecked radios, and textareas.
    Private Shared Function ReadFields(ByVal page As String) As Dictionary(Of String, String)
        Dim result As Dictionary(Of String, String) = New Dictionary(Of String, String)()
        For Each m As Match In Regex.Matches(page, "<input[^>]*>")
            Dim name As String = Attribute(m.Value, "name")
            Dim type As String = If(Attribute(m.Value, "type"), "text")
            If name Is Nothing Or m.Value.Contains("disabled=") Or type = "button" Or type = "submit" Or type = "image" Then
                Continue For
            End If
            If type = "radio" And Not m.Value.Contains("checked=") Then
                Continue For
            End If
            result(name) = If(Attribute(m.Value, "value"), "")
        Next
        For Each m As Match In Regex.Matches(page, "<textarea[^>]*name=""([^""]*)""[^>]*>([^<]*)</textarea>")
            result(m.Groups(1).Value) = WebUtility.HtmlDecode(m.Groups(2).Value).TrimStart(ChrW(13), ChrW(10))
        Next
        Return result
    End Function
End Class
