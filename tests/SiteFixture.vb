Imports System.Diagnostics
Imports System.IO
Imports System.Net

''' <summary>
''' Starts the site and the stand-ins with the README's start command, and stops them after the
''' tests of the "Site" collection.
''' </summary>
Public Class SiteFixture
    Implements IDisposable

    ''' <summary>
    ''' PageClient builds every URL from this, so it must match the address where the start script
    ''' serves the site.
    ''' </summary>
    Public Const Address As String = "http://127.0.0.1:8400/"

    ''' <summary>
    ''' The repository root is four directories above the test assembly's directory; the start
    ''' script and stubs/bin/sms.log are found from it.
    ''' </summary>
    Public Shared ReadOnly Root As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../.."))

    Private ReadOnly Site As Process

    Public Sub New()
        ' With UseShellExecute False, bash is started directly, so Site.Id is the process that
        ' Dispose signals.
        Site = Process.Start(New ProcessStartInfo("bash", Path.Combine(Root, "start")) With {.UseShellExecute = False})
        ' Polls up to 120 times, 500 ms apart (about a minute), until ChangePassword.aspx answers.
        ' Any WebException, including an error status, counts as not ready.
        For attempt As Integer = 1 To 120
            Try
                Using client As New WebClient()
                    client.DownloadString(Address & "ChangePassword.aspx")
                End Using
                Return
            Catch ex As WebException
                Threading.Thread.Sleep(500)
            End Try
        Next
        ' A fixture whose constructor throws is never disposed, so the process is stopped here
        ' before the exception.
        Dispose()
        Throw New TimeoutException("The site did not start.")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Sends SIGTERM to the script's process through kill, then waits for both kill and the
        ' script to exit.
        Process.Start("kill", "-TERM " & Site.Id).WaitForExit()
        Site.WaitForExit()
    End Sub

End Class

''' <summary>
''' Every test marked Collection("Site") shares one SiteFixture. xUnit creates it before the first
''' of those tests, disposes it after the last, and runs them one at a time.
''' </summary>
<CollectionDefinition("Site")>
Public Class SiteCollection
    Implements ICollectionFixture(Of SiteFixture)
End Class
