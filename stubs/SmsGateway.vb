Imports System.IO
Imports System.Net

''' <summary>
''' Stand-in for the SMS gateway, which can't be had here. It takes the form that BizGlobalModule
''' posts (client, text) and writes each message to its output and to a file, where a person or a
''' test reads the OTP.
''' </summary>
Public Class SmsGateway

    Public Shared Sub Run(ByVal prefix As String, ByVal logFile As String)
        Dim listener As New HttpListener()
        listener.Prefixes.Add(prefix)
        listener.Start()
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Using reader As New StreamReader(context.Request.InputStream)
                Dim form As NameValueCollection = HttpUtility.ParseQueryString(reader.ReadToEnd())
                Dim message As String = "SMS to " & form("client") & ": " & form("text")
                Console.WriteLine(message)
                File.AppendAllText(logFile, message & Environment.NewLine)
            End Using
            context.Response.Close()
        Loop
    End Sub

End Class
