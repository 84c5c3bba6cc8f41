Imports System.Net
Imports System.Security.Cryptography

Namespace Pelravia.Bank

    ''' <summary>
    ''' One-time codes for a client and a purpose. The text of each code goes to the SMS gateway at
    ''' the address of the appSetting SmsGatewayUrl.
    ''' </summary>
    Public Module BizGlobalModule

        Private ReadOnly Codes As New Dictionary(Of String, String)

        ''' <summary>
        ''' Makes a new 6-digit code for the client and purpose, which replaces the earlier one, and
        ''' hands its text to the SMS gateway. Returns the text to show to the user. The last
        ''' argument is not used here.
        ''' </summary>
        Public Function SendOTP(ByVal clientId As String, ByVal purpose As Integer, ByVal reserved As Integer) As String
            Dim bytes(3) As Byte
            Using random As RandomNumberGenerator = RandomNumberGenerator.Create()
                random.GetBytes(bytes)
            End Using
            Dim otp As String = (BitConverter.ToUInt32(bytes, 0) Mod 1000000UI).ToString("000000")
            SyncLock Codes
                Codes(clientId & "/" & purpose) = otp
            End SyncLock
            Using client As New WebClient()
                client.UploadValues(ConfigurationManager.AppSettings("SmsGatewayUrl"), New NameValueCollection From {{"client", clientId}, {"text", "Your OTP is " & otp}})
            End Using
            Return "OTP has been sent to your registered mobile number."
        End Function

        ''' <summary>
        ''' True only for the latest code of the client and purpose, and only once. The page passes
        ''' empty strings and its Request for the other arguments; they are not used here.
        ''' </summary>
        Public Function ValidateOTP(ByVal clientId As String, ByVal otp As String, ByVal purpose As Integer, ByVal accountNo As String, ByVal remarks As String, ByVal request As HttpRequest, ByVal userName As String, ByVal channel As String) As Boolean
            Dim key As String = clientId & "/" & purpose
            SyncLock Codes
                If Codes.ContainsKey(key) AndAlso Codes(key) = otp.Trim() Then
                    Codes.Remove(key)
                    Return True
                End If
            End SyncLock
            Return False
        End Function

    End Module

End Namespace
