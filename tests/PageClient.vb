Imports System.Configuration
Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions

''' <summary>
''' Uses the started site as a browser does: one session cookie, and each post sends the form's
''' own fields (hidden state included, disabled boxes left out) with the values and the control
''' that the test names.
''' </summary>
Public Class PageClient
    Public Shared ReadOnly Address As String = ConfigurationManager.AppSettings("SiteUrl")
    Private ReadOnly cookies As New CookieContainer()
    Public Html As String = ""

    Public Function [Get](Optional query As String = "") As String
        Return Send(WebRequest.CreateHttp(Address & query), Nothing)
    End Function

    ''' <summary>Posts the form with the given name, value pairs on top of its own fields.</summary>
    Public Function Post(ParamArray nameValues As String()) As String
        Dim fields As Dictionary(Of String, String) = FormFields()
        For i As Integer = 0 To nameValues.Length - 1 Step 2
            fields(nameValues(i)) = nameValues(i + 1)
        Next
        Dim body As String = String.Join("&", fields.Select(Function(f) Uri.EscapeDataString(f.Key) & "=" & Uri.EscapeDataString(f.Value)))
        Return Send(WebRequest.CreateHttp(Address), body)
    End Function

    Private Function Send(request As HttpWebRequest, body As String) As String
        request.CookieContainer = cookies
        If body IsNot Nothing Then
            request.Method = "POST"
            request.ContentType = "application/x-www-form-urlencoded"
            Using w As New StreamWriter(request.GetRequestStream())
                w.Write(body)
            End Using
        End If
        Using response As WebResponse = request.GetResponse(), r As New StreamReader(response.GetResponseStream())
            Html = r.ReadToEnd()
        End Using
        Return Html
    End Function

    Private Function FormFields() As Dictionary(Of String, String)
        Dim fields As New Dictionary(Of String, String)
        For Each m As Match In Regex.Matches(Html, "<input([^>]*)>")
            Dim name As String = Attribute(m.Groups(1).Value, "name")
            Dim type As String = Attribute(m.Groups(1).Value, "type")
            If name Is Nothing OrElse m.Groups(1).Value.Contains("disabled=") OrElse {"submit", "image", "button"}.Contains(type) Then Continue For
            fields(name) = If(Attribute(m.Groups(1).Value, "value"), "")
        Next
        For Each m As Match In Regex.Matches(Html, "<select name=""([^""]*)""[^>]*>(.*?)</select>", RegexOptions.Singleline)
            fields(m.Groups(1).Value) = Regex.Match(m.Groups(2).Value, "selected=""selected"" value=""([^""]*)""").Groups(1).Value
        Next
        Return fields
    End Function

    Private Shared Function Attribute(tag As String, name As String) As String
        Dim m As Match = Regex.Match(tag, "\b" & name & "=""([^""]*)""")
        Return If(m.Success, WebUtility.HtmlDecode(m.Groups(1).Value), Nothing)
    End Function

    ''' <summary>The value of an input by its id; Nothing when the page did not render it.</summary>
    Public Function Value(id As String) As String
        Dim m As Match = Regex.Match(Html, "<input[^>]*\bid=""" & id & """[^>]*>")
        If Not m.Success Then Return Nothing
        Return If(Attribute(m.Value, "value"), "")
    End Function

    ''' <summary>The scripts that the code registered in the body, one string.</summary>
    Public ReadOnly Property Scripts As String
        Get
            Return String.Join(vbLf, Regex.Matches(Html.Substring(Html.IndexOf("<body>")), "//<!\[CDATA\[\s*(.*?)//\]\]>", RegexOptions.Singleline).Cast(Of Match)().Select(Function(m) m.Groups(1).Value))
        End Get
    End Property

    ''' <summary>The Doc# cells of the grid's rows, in order.</summary>
    Public ReadOnly Property GridSerials As List(Of Long)
        Get
            Return Regex.Matches(Html, "\$imgEdit""[\s\S]*?</td><td align=""left"">(\d+)</td>").Cast(Of Match)().Select(Function(m) CLng(m.Groups(1).Value)).ToList()
        End Get
    End Property
End Class
