Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions

''' <summary>
''' Uses the page as a browser does: keeps the session cookie, and posts the page's hidden fields
''' back with the fields and the button given.
''' </summary>
Public Class PageClient

    Private ReadOnly Cookies As New CookieContainer()

    Public Property Html As String

    Public Sub Open(ByVal path As String)
        Html = Send(SiteFixture.Address & path, Nothing)
    End Sub

    ''' <summary>
    ''' Posts the page with the button; fields come as pairs of a control's ID and its value.
    ''' </summary>
    Public Sub Click(ByVal button As String, ByVal ParamArray fields As String())
        Dim form As New List(Of String)
        For Each hidden As Match In Regex.Matches(Html, "<input type=""hidden"" name=""(__\w+)"" id=""\w+"" value=""([^""]*)""")
            form.Add(hidden.Groups(1).Value & "=" & Uri.EscapeDataString(WebUtility.HtmlDecode(hidden.Groups(2).Value)))
        Next
        For index As Integer = 0 To fields.Length - 1 Step 2
            form.Add(Uri.EscapeDataString("ctl00$CPH_HelpDesk$" & fields(index)) & "=" & fields(index + 1))
        Next
        form.Add(Uri.EscapeDataString("ctl00$CPH_HelpDesk$" & button) & "=" & button)
        Html = Send(SiteFixture.Address & "ChangePassword.aspx", String.Join("&", form))
    End Sub

    ''' <summary>
    ''' The message box as "type: text", or Nothing while it is hidden.
    ''' </summary>
    Public ReadOnly Property Message As String
        Get
            Dim box As Match = Regex.Match(Html, "<div id=""ctl00_uxMessageBox"" class=""message (\w+)"">(.*?)</div>")
            Return If(box.Success, box.Groups(1).Value & ": " & WebUtility.HtmlDecode(box.Groups(2).Value), Nothing)
        End Get
    End Property

    Public Function Shows(ByVal id As String) As Boolean
        Return Html.Contains("id=""ctl00_CPH_HelpDesk_" & id & """")
    End Function

    ''' <summary>
    ''' The last OTP that the SMS gateway stand-in got for the client.
    ''' </summary>
    Public Shared Function LastOtp(ByVal clientId As String) As String
        Dim log As String = File.ReadAllText(Path.Combine(SiteFixture.Root, "stubs/bin/sms.log"))
        Return Regex.Matches(log, "SMS to " & clientId & ": Your OTP is (\d{6})").Cast(Of Match)().Last().Groups(1).Value
    End Function

    Private Function Send(ByVal url As String, ByVal body As String) As String
        Dim request As HttpWebRequest = CType(WebRequest.Create(url), HttpWebRequest)
        request.CookieContainer = Cookies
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
