Imports System.Collections.Specialized
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions
Imports Xunit

''' <summary>
''' Drives frame3.aspx on the started site as a browser does: it keeps its cookies, posts back the enabled fields of
''' the page it holds, the clicked button's name and value, and the __doPostBack target of a link.
''' </summary>
Public Class Browser
    Public Shared ReadOnly Url As String = "http://127.0.0.1:8080/frame3.aspx"
    Public Html As String
    Private ReadOnly typed As New Dictionary(Of String, String)
    Private ReadOnly client As New CookieClient()

    ''' <summary>Keeps the site's cookies, so that each Browser is one user's session.</summary>
    Private Class CookieClient
        Inherits WebClient
        Private ReadOnly cookies As New CookieContainer()

        Protected Overrides Function GetWebRequest(ByVal address As Uri) As WebRequest
            Dim request = CType(MyBase.GetWebRequest(address), HttpWebRequest)
            request.CookieContainer = cookies
            Return request
        End Function
    End Class

    Public Sub New()
        Html = client.DownloadString(Url)
    End Sub

    Private Function Inputs() As List(Of Dictionary(Of String, String))
        Dim found As New List(Of Dictionary(Of String, String))
        For Each tag As Match In Regex.Matches(Html, "<input[^>]*>")
            Dim attributes As New Dictionary(Of String, String)
            For Each a As Match In Regex.Matches(tag.Value, "(\w+)=""([^""]*)""")
                attributes(a.Groups(1).Value) = WebUtility.HtmlDecode(a.Groups(2).Value)
            Next
            found.Add(attributes)
        Next
        Return found
    End Function

    Private Function Input(ByVal name As String) As Dictionary(Of String, String)
        Return Inputs().First(Function(a) a.ContainsKey("name") AndAlso a("name") = name)
    End Function

    Public Function Field(ByVal name As String) As String
        Dim a = Input(name)
        Return If(a.ContainsKey("value"), a("value"), "")
    End Function

    Public Function IsEnabled(ByVal name As String) As Boolean
        Return Not Input(name).ContainsKey("disabled")
    End Function

    Public Sub Type(ByVal name As String, ByVal value As String)
        Assert.True(IsEnabled(name), name & " is disabled")
        typed(name) = value
    End Sub

    Private Sub Post(ByVal extra As NameValueCollection)
        Dim form As New NameValueCollection()
        For Each a In Inputs()
            If a.ContainsKey("name") AndAlso Not a.ContainsKey("disabled") AndAlso a("type") <> "submit" Then
                form(a("name")) = If(typed.ContainsKey(a("name")), typed(a("name")), If(a.ContainsKey("value"), a("value"), ""))
            End If
        Next
        For Each key In extra.AllKeys
            form(key) = extra(key)
        Next
        typed.Clear()
        Html = Encoding.UTF8.GetString(client.UploadValues(Url, form))
    End Sub

    ''' <summary>Clicks the enabled submit button of that name (and value, for the box's buttons).</summary>
    Public Sub Click(ByVal name As String, Optional ByVal value As String = Nothing)
        Dim button = Inputs().First(Function(a) a.ContainsKey("name") AndAlso a("name") = name AndAlso (value Is Nothing OrElse a("value") = value))
        Assert.False(button.ContainsKey("disabled"), name & " is disabled")
        Post(New NameValueCollection From {{name, button("value")}})
    End Sub

    ''' <summary>The first __doPostBack link of the control whose text is that text, or Nothing.</summary>
    Public Function Link(ByVal control As String, ByVal text As String) As Match
        Return Regex.Matches(WebUtility.HtmlDecode(Html), "__doPostBack\('(" & control & "[^']*)','([^']*)'\)""[^>]*>([^<]*)<").
            Cast(Of Match)().FirstOrDefault(Function(m) m.Groups(3).Value = text)
    End Function

    Public Sub FollowLink(ByVal control As String, ByVal text As String)
        Dim found = Link(control, text)
        Post(New NameValueCollection From {{"__EVENTTARGET", found.Groups(1).Value}, {"__EVENTARGUMENT", found.Groups(2).Value}})
    End Sub

    ''' <summary>The data rows of a grid (not its header or pager), as cell texts.</summary>
    Public Function GridRows(ByVal grid As String) As List(Of String())
        Dim table = Regex.Match(Html, "<table[^>]*id=""" & grid & """.*?</table>", RegexOptions.Singleline).Value
        Dim rows = Regex.Matches(table, "<tr>(.*?)</tr>", RegexOptions.Singleline).Cast(Of Match)().
            Select(Function(r) Regex.Matches(r.Groups(1).Value, "<td>(.*?)</td>").Cast(Of Match)().
                Select(Function(c) WebUtility.HtmlDecode(c.Groups(1).Value)).ToArray()).ToList()
        Return rows.Skip(1).Take(rows.Count - 2).ToList()
    End Function
End Class
