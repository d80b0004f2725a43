Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions

''' <summary>A browser's session on the served page: it posts the form's fields back as a browser does.</summary>
Public Class PageSession
    Public Const Url As String = "http://127.0.0.1:8080/PharmacyStore/StoreReturnMarking.aspx"
    ''' <summary>
    ''' Cookies the server sets are kept and sent back, so the server sees one session across all
    ''' requests of this object.
    ''' </summary>
    Private ReadOnly client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer()})
    Public Html As String
    Public Fields As Dictionary(Of String, String)

    Public Sub Open()
        Load(client.GetAsync(Url).Result)
    End Sub

    ''' <summary>The form name of the control with that ID.</summary>
    Public Function Name(ByVal id As String) As String
        ' Finds the first name that ends in a $ followed by the ID, the way ASP.NET prefixes names
        ' with their containers, as in ctl00$x$btnSave. Returns an empty string when no control
        ' has that ID; the ID goes into the pattern unescaped.
        Return Regex.Match(Html, "name=""([^""]*\$" & id & ")""").Groups(1).Value
    End Function

    Public Sub PostBack(Optional ByVal eventTarget As String = "")
        ' Sets __EVENTTARGET to the given control name, as __doPostBack does in a browser; the
        ' empty default posts no target.
        Fields("__EVENTTARGET") = eventTarget
        Load(client.PostAsync(Url, New FormUrlEncodedContent(Fields)).Result)
    End Sub

    Private Sub Load(ByVal response As HttpResponseMessage)
        ' A non-success status throws here, so a server error fails the test at the request that
        ' caused it.
        Html = response.EnsureSuccessStatusCode().Content.ReadAsStringAsync().Result
        Fields = New Dictionary(Of String, String)
        ' Fields are rebuilt from the new HTML only, so edits made before the post are dropped.
        ' Buttons and unchecked boxes are skipped, and a checked box without a value sends "on".
        For Each input As Match In Regex.Matches(Html, "<input\b[^>]*>")
            Dim type As String = Attribute(input.Value, "type")
            If Attribute(input.Value, "name") Is Nothing OrElse type = "button" OrElse type = "submit" Then Continue For
            If type = "checkbox" AndAlso Not input.Value.Contains("checked=""checked""") Then Continue For
            Fields(Attribute(input.Value, "name")) = If(Attribute(input.Value, "value"), If(type = "checkbox", "on", ""))
        Next
        For Each selectList As Match In Regex.Matches(Html, "<select[^>]*name=""([^""]+)""[^>]*>(.*?)</select>", RegexOptions.Singleline)
            ' Expects selected="selected" to come before value in the option tag; if no option
            ' matches, the field is posted empty.
            Fields(selectList.Groups(1).Value) = Regex.Match(selectList.Groups(2).Value, "selected=""selected"" value=""([^""]*)""").Groups(1).Value
        Next
    End Sub

    Private Shared Function Attribute(ByVal tag As String, ByVal attributeName As String) As String
        ' Requiring whitespace before the attribute keeps "name" from matching inside data-name.
        ' The value is HTML-decoded as a browser would decode it before posting.
        Dim m As Match = Regex.Match(tag, "\s" & attributeName & "=""([^""]*)""")
        Return If(m.Success, WebUtility.HtmlDecode(m.Groups(1).Value), Nothing)
    End Function
End Class
