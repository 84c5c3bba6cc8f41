Imports System.ServiceModel

Namespace MelleLio.WsHelpDesk.Proxy

    ''' <summary>
    ''' The Authentication contract of the HelpDesk web service.
    ''' </summary>
    <ServiceContract()>
    Public Interface IAuthentication

        ''' <summary>
        ''' Checks the old, new and confirm password of the kind chosen by the two flags (the first
        ''' for the transaction password, the second for the profile password, neither for the
        ''' sign-in password); saves the new one unless bIsValidateOnly. strRecover ("True"/"False")
        ''' and bIsProfilePasswordRequired say whether the user has a transaction and a profile
        ''' password. A failure comes back in strError.
        ''' </summary>
        <OperationContract()>
        Function ValidateAndUpdatePassword(ByVal bIsTransactionPassword As Boolean, ByVal bIsProfilePassword As Boolean, ByVal strUserId As String, ByVal strOldPassword As String, ByVal strNewPassword As String, ByVal strConfirmPassword As String, ByRef strError As String, ByVal strRecover As String, ByVal bIsProfilePasswordRequired As Boolean, ByVal bIsValidateOnly As Boolean) As Boolean

    End Interface

    ''' <summary>
    ''' The client of the Authentication service, with its endpoint in web.config.
    ''' </summary>
    Public Class AuthenticationClient
        Inherits ClientBase(Of IAuthentication)
        Implements IAuthentication

        Public Function ValidateAndUpdatePassword(ByVal bIsTransactionPassword As Boolean, ByVal bIsProfilePassword As Boolean, ByVal strUserId As String, ByVal strOldPassword As String, ByVal strNewPassword As String, ByVal strConfirmPassword As String, ByRef strError As String, ByVal strRecover As String, ByVal bIsProfilePasswordRequired As Boolean, ByVal bIsValidateOnly As Boolean) As Boolean Implements IAuthentication.ValidateAndUpdatePassword
            Return Channel.ValidateAndUpdatePassword(bIsTransactionPassword, bIsProfilePassword, strUserId, strOldPassword, strNewPassword, strConfirmPassword, strError, strRecover, bIsProfilePasswordRequired, bIsValidateOnly)
        End Function

    End Class

End Namespace
