''' <summary>
''' Stand-in for the HelpDesk site's sign-in, which is not part of this project. At /SignIn.ashx it
''' starts the session anew, fills the entries that sign-in sets from the query string
''' (Isforgotpassword, IS_TRANPASSWORD_REQUIRED, IS_PROFILEPASSWORD_REQUIRED, HelpDesk_ClientId,
''' HelpDesk_UserId, HelpDesk_AccountId, HelpDesk_LoginPolicyFailed) and sends the browser to the page.
''' </summary>
Public Class SignInHandler
    Implements IHttpHandler, IRequiresSessionState

    Private Shared ReadOnly Keys As String() = {"Isforgotpassword", "IS_TRANPASSWORD_REQUIRED", "IS_PROFILEPASSWORD_REQUIRED", "HelpDesk_ClientId", "HelpDesk_UserId", "HelpDesk_AccountId", "HelpDesk_LoginPolicyFailed"}

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        context.Session.Clear()
        For Each key As String In Keys
            If context.Request.QueryString(key) IsNot Nothing Then
                context.Session(key) = context.Request.QueryString(key)
            End If
        Next
        context.Response.Redirect("ChangePassword.aspx")
    End Sub

End Class
