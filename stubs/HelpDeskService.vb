Imports System.IO
Imports System.ServiceModel
Imports System.Text.RegularExpressions
Imports MelleLio.WsHelpDesk.Proxy

''' <summary>
''' Stand-in for the HelpDesk web service (WsHelpDesk, Authentication), which can't be had here.
''' It keeps its users in a data file (user id, then the sign-in, transaction and profile
''' password); the passwords it saves are kept while it runs.
''' </summary>
<ServiceBehavior(InstanceContextMode:=InstanceContextMode.Single, ConcurrencyMode:=ConcurrencyMode.Single)>
Public Class AuthenticationService
    Implements IAuthentication

    ' By user id: the sign-in, transaction and profile password, in that order.
    Private ReadOnly Users As New Dictionary(Of String, String())

    Public Sub New(ByVal dataFile As String)
        For Each line As String In File.ReadAllLines(dataFile).Skip(1)
            Dim fields As String() = line.Split(","c)
            Users(fields(0)) = fields.Skip(1).ToArray()
        Next
    End Sub

    Public Function ValidateAndUpdatePassword(ByVal bIsTransactionPassword As Boolean, ByVal bIsProfilePassword As Boolean, ByVal strUserId As String, ByVal strOldPassword As String, ByVal strNewPassword As String, ByVal strConfirmPassword As String, ByRef strError As String, ByVal strRecover As String, ByVal bIsProfilePasswordRequired As Boolean, ByVal bIsValidateOnly As Boolean) As Boolean Implements IAuthentication.ValidateAndUpdatePassword
        Dim passwords As String() = Nothing
        Dim kind As Integer = If(bIsTransactionPassword, 1, If(bIsProfilePassword, 2, 0))
        Dim inUse As Boolean() = {True, strRecover = "True", bIsProfilePasswordRequired}
        If Not Users.TryGetValue(strUserId, passwords) Then
            strError = "User not found."
        ElseIf strOldPassword <> passwords(kind) Then
            strError = "Old Password is not correct."
        ElseIf strNewPassword <> strConfirmPassword Then
            strError = "New Password and Confirm Password are not the same."
        ElseIf Not Regex.IsMatch(strNewPassword, "^[0-9]{6,15}$") Then
            strError = "Password must be 6 to 15 digits."
        ElseIf Enumerable.Range(0, 3).Any(Function(other) other <> kind AndAlso inUse(other) AndAlso passwords(other) = strNewPassword) Then
            strError = "BothPasswordShouldNotBeSame"
        Else
            strError = ""
            If Not bIsValidateOnly Then
                passwords(kind) = strNewPassword
            End If
            Return True
        End If
        Return False
    End Function

End Class
