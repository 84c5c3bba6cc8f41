' Lets a signed-in user change the sign-in, transaction or profile password in two steps, guarded
' by a one-time password (OTP). uxSubmit_Click sends the old, new and confirmation passwords to
' the help-desk authentication service with its last argument True. If no error comes back, it
' stores the three values in Session, hides the password rows, locks the radio buttons and sends
' an OTP. uxSave_Click then checks the OTP and calls the same service with last argument False,
' reading the stored Session values rather than the text boxes. ClearPin returns the page to its
' first state and drops the stored passwords; it runs after a successful save or on Cancel.
Imports System.Web.Security
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports Pelravia.UserControls.MessageBox
Imports Pelravia.Bank
Imports System.ServiceModel
Imports System.Web
Imports System.Text
Imports Pelravia.WebLibrary


''' <summary>
''' Implements IRequiresSessionState because every handler reads Session flags, and the submit step
''' writes the entered passwords into Session for the save step to read.
''' </summary>
Public Class ChangePassword
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    '''<summary>
    '''Heading control.
    '''</summary>
    Protected WithEvents Heading As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''vldSummary control.
    '''</summary>
    Protected WithEvents vldSummary As Global.System.Web.UI.WebControls.ValidationSummary

    '''<summary>
    '''uxPasswordPolicySign control.
    '''</summary>
    Protected WithEvents uxPasswordPolicySign As Global.ASP.usercontrols_passwordpolicy_ascx

    '''<summary>
    '''c_sign control.
    '''</summary>
    Protected WithEvents c_sign As Global.System.Web.UI.WebControls.RadioButton

    '''<summary>
    '''uxSignInRow control.
    '''</summary>
    Protected WithEvents uxSignInRow As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''c_Profile control.
    '''</summary>
    Protected WithEvents c_Profile As Global.System.Web.UI.WebControls.RadioButton

    '''<summary>
    '''uxProfileRow control.
    '''</summary>
    Protected WithEvents uxProfileRow As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''c_Tran control.
    '''</summary>
    Protected WithEvents c_Tran As Global.System.Web.UI.WebControls.RadioButton

    '''<summary>
    '''uxTranRow control.
    '''</summary>
    Protected WithEvents uxTranRow As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''uxSignMessage control.
    '''</summary>
    Protected WithEvents uxSignMessage As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''uxOldPassword control.
    '''</summary>
    Protected WithEvents uxOldPassword As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''uxOldPasswordReqFieldValidator control.
    '''</summary>
    Protected WithEvents uxOldPasswordReqFieldValidator As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''uxhdOldPassword control.
    '''</summary>
    Protected WithEvents uxhdOldPassword As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''uxOldPassView control.
    '''</summary>
    Protected WithEvents uxOldPassView As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''uxNewPassword control.
    '''</summary>
    Protected WithEvents uxNewPassword As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''uxNewPasswordReqFieldValidator control.
    '''</summary>
    Protected WithEvents uxNewPasswordReqFieldValidator As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''uxhdNewPassword control.
    '''</summary>
    Protected WithEvents uxhdNewPassword As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''uxNewPassView control.
    '''</summary>
    Protected WithEvents uxNewPassView As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''uxConfirmPassword control.
    '''</summary>
    Protected WithEvents uxConfirmPassword As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''uxConfirmPasswordReqFieldValidator control.
    '''</summary>
    Protected WithEvents uxConfirmPasswordReqFieldValidator As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''uxhdConfirmPassword control.
    '''</summary>
    Protected WithEvents uxhdConfirmPassword As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''uxConfirmPassView control.
    '''</summary>
    Protected WithEvents uxConfirmPassView As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''uxOTP control.
    '''</summary>
    Protected WithEvents uxOTP As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''uxSendOTP control.
    '''</summary>
    Protected WithEvents uxSendOTP As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''uxOTPView control.
    '''</summary>
    Protected WithEvents uxOTPView As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''uxSubmit control.
    '''</summary>
    Protected WithEvents uxSubmit As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''uxSave control.
    '''</summary>
    Protected WithEvents uxSave As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''uxCancel control.
    '''</summary>
    Protected WithEvents uxCancel As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''uxvNewPassword control.
    '''</summary>
    Protected WithEvents uxvNewPassword As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''uxvConfirmPassword control.
    '''</summary>
    Protected WithEvents uxvConfirmPassword As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''Row1 control.
    '''</summary>
    Protected WithEvents Row1 As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''Row3 control.
    '''</summary>
    Protected WithEvents Row3 As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''Profile property.
    '''</summary>
    Protected ReadOnly Property Profile() As Global.System.Web.Profile.DefaultProfile
        Get
            ' Casts the request's profile object to DefaultProfile so the page gets typed access
            ' to it.
            Return CType(Me.Context.Profile, Global.System.Web.Profile.DefaultProfile)
        End Get
    End Property

    '''<summary>
    '''ApplicationInstance property.
    '''</summary>
    Protected ReadOnly Property ApplicationInstance() As Global.ASP.global_asax
        Get
            ' Casts the running application object to the type built from global.asax.
            Return CType(Me.Context.ApplicationInstance, Global.ASP.global_asax)
        End Get
    End Property

    Enum ePasswordRelation
        SignInPassword = 1
        TransactionPassword = 2
    End Enum

    ''' <summary>
    ''' Runs on every request, postbacks included, before the button handlers. It sets up the menu
    ''' script, the password-type rows and the heading. Any exception here, including a missing
    ''' session key read with ToString, stops the remaining setup and is shown as an error message.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Try
            ' Registers DisableMenu() when the flag is "1" and VisibleMenu() for any other
            ' non-empty value. An empty value registers neither script.
            If (Not String.IsNullOrEmpty(Session("Isforgotpassword").ToString())) Then
                If Session("Isforgotpassword").ToString().Equals("1") Then

                    Page.ClientScript.RegisterStartupScript(Me.GetType(), "disbleMenu", "DisableMenu();", True)

                Else
                    Page.ClientScript.RegisterStartupScript(Me.GetType(), "visibleMenu", "VisibleMenu();", True)
                End If
            End If
            ' Copies the help-desk account id from Session into ViewState on each load, so it
            ' travels with the page's postbacks.
            ViewState.Add("AccountId", Session("HelpDesk_AccountId"))
            uxPasswordPolicySign.IsLoginNameDiv = False
            uxPasswordPolicySign.IsPasswordDiv = True
            ' Sign-in is the default password type; the transaction and profile rows only appear
            ' when their session flags allow them.
            c_sign.Checked = True
            ' Builds the heading from the enabled types. For example, with both the transaction
            ' flag "1" and profile passwords required, the text is "Change Sign in/ Transaction/
            ' Profile Password". With neither, it is "Change Sign in Password".
            Dim str As New StringBuilder
            str.Append("Change Sign in")
            If Session("IS_TRANPASSWORD_REQUIRED").ToString.Equals("1") Then
                uxSignInRow.Visible = True
                uxTranRow.Visible = True
                str.Append("/ Transaction")
            End If
            If SessionHelper.IsProfilePasswordRequired Then
                uxSignInRow.Visible = True
                uxProfileRow.Visible = True
                str.Append("/ Profile")
            End If
            str.Append(" Password")
            Heading.InnerText = str.ToString
            ' When the login policy check has failed, the three required-field validators join the
            ' "SignIn" validation group. They then fire only for controls that validate that
            ' group.
            If Session("HelpDesk_LoginPolicyFailed") = True Then
                uxOldPasswordReqFieldValidator.ValidationGroup = "SignIn"
                uxNewPasswordReqFieldValidator.ValidationGroup = "SignIn"
                uxConfirmPasswordReqFieldValidator.ValidationGroup = "SignIn"
            End If
        Catch ex As Exception
            Show(ex.Message, eMessageType.Error_Renamed)
        End Try
    End Sub
    ''' <summary>
    ''' Puts the form back into the first step. It clears and re-enables the password and OTP
    ''' inputs, hides the OTP row and the Save and Send OTP buttons, and shows the password rows
    ''' again. It also drops the passwords stored by uxSubmit_Click, so a later save cannot reuse
    ''' them.
    ''' </summary>
    Private Sub ClearPin()

        PageHelper.ResetControls(eControlState.Clear, uxOTP, uxOldPassword, uxNewPassword, uxConfirmPassword)
        PageHelper.ResetControls(eControlState.Enabled, uxOldPassword, uxNewPassword, uxConfirmPassword, c_Profile, c_Tran, c_sign)
        uxOTPView.Visible = False
        uxOldPassView.Visible = True
        uxNewPassView.Visible = True
        uxConfirmPassView.Visible = True
        uxSendOTP.Visible = False
        uxSave.Visible = False
        Session.Remove("ChangePassword_OldPassword")
        Session.Remove("ChangePassword_NewPassword")
        Session.Remove("ChangePassword_ConfirmPassword")
        c_sign.Checked = True
        c_Tran.Checked = False
        c_Profile.Checked = False
        ' Shows Cancel and Submit again, since the submit step hid Submit.
        PageHelper.ResetControls(eControlState.Visible, uxCancel, uxSubmit)
        DisplayNone()
    End Sub
    ''' <summary>
    ''' Second step. It checks the OTP sent by uxSubmit_Click, then calls the service with the
    ''' passwords kept in Session, because the password rows are hidden at this point.
    ''' </summary>
    Protected Sub uxSave_Click(sender As Object, e As System.EventArgs) Handles uxSave.Click
        Dim bIsTransactionPassword As Boolean
        Dim bIsProfilePassword As Boolean
        Try
            If uxOTP.Text.Trim() = String.Empty Then
                Show("Enter OTP.", eMessageType.Error_Renamed)
            Else
                ' Passes 8, the same value given to SendOTP in uxSubmit_Click and uxSendOtp_Click.
                If BizGlobalModule.ValidateOTP(SessionHelper.LoggedInClientId, uxOTP.Text, 8, "", "", Request, "", "") Then

                    Dim strError As String = ""
                    Dim bValue As Boolean = False
                    ' IIf returns a Boolean that becomes the string "True" or "False". The session
                    ' text is compared numerically with 0, so "0" gives "False" and "1" gives
                    ' "True". Non-numeric text makes the comparison throw, and the outer Catch
                    ' shows the message.
                    Dim strRecover As String = IIf((Session("IS_TRANPASSWORD_REQUIRED").ToString() = 0), False, True)
                    Dim objservice As New MelleLio.WsHelpDesk.Proxy.AuthenticationClient
                    bIsTransactionPassword = False
                    bIsProfilePassword = False
                    ' These are independent checks, so each flag mirrors its own radio button.
                    ' When neither is checked, the sign-in password is the one changed.
                    If c_Tran.Checked = True Then
                        bIsTransactionPassword = True
                    End If
                    If c_Profile.Checked = True Then
                        bIsProfilePassword = True
                    End If
                    Try
                        ' Same call as in uxSubmit_Click but with the final argument False. The
                        ' old, new and confirmation values come from Session; Convert.ToString
                        ' turns a missing entry into an empty string.
                        bValue = objservice.ValidateAndUpdatePassword(bIsTransactionPassword, bIsProfilePassword, SessionHelper.User.UserId, Convert.ToString(Session("ChangePassword_OldPassword")), Convert.ToString(Session("ChangePassword_NewPassword")), Convert.ToString(Session("ChangePassword_ConfirmPassword")), strError, strRecover, SessionHelper.IsProfilePasswordRequired, False)
                        objservice.Close()
                    Catch
                        ' Abort tears down the client without the graceful close that Close
                        ' performs. Rethrowing lets the outer Catch show the error text.
                        objservice.Abort()
                        Throw
                    End Try

                    ' Success needs both an empty error string and a True result. The message
                    ' follows the checked type, with transaction tested first.
                    If String.IsNullOrEmpty(strError) And bValue Then
                        ClearPin()
                        If bIsTransactionPassword Then
                            Show("Transaction Password change successfully.", eMessageType.Information)
                        ElseIf bIsProfilePassword Then
                            Show("Profile Password change successfully.", eMessageType.Information)
                        Else
                            Show("Sign-In Password change successfully.", eMessageType.Information)
                        End If
                    Else
                        ' This service error code is turned into a readable message; any other
                        ' code is shown as returned.
                        If strError = "BothPasswordShouldNotBeSame" Then
                            Show("Sign-In/Transaction/Profile Password if any can not be same.")
                        Else
                            Show(strError)
                        End If
                    End If
                Else
                    Show("The OTP that you submitted is not valid. Please submit a valid OTP.")
                End If
            End If
        Catch ex As Exception
            Show(ex.Message)
        End Try

    End Sub

    Protected Sub uxCancel_Click(sender As Object, e As System.EventArgs) Handles uxCancel.Click
        ClearPin()
    End Sub

    ''' <summary>
    ''' First step. It validates the entered passwords through the service and, on success, switches
    ''' the page to OTP entry and sends the first OTP.
    ''' </summary>
    Private Sub uxSubmit_Click(sender As Object, e As EventArgs) Handles uxSubmit.Click
        Try
            Dim bIsTransactionPassword As Boolean
            Dim bIsProfilePassword As Boolean
            Dim strError As String = ""
            Dim bValue As Boolean = False
            Dim strRecover As String = IIf((Session("IS_TRANPASSWORD_REQUIRED").ToString() = 0), False, True)
            Dim objservice As New MelleLio.WsHelpDesk.Proxy.AuthenticationClient
            bIsTransactionPassword = False
            bIsProfilePassword = False
            If c_Tran.Checked = True Then
                bIsTransactionPassword = True
            End If
            If c_Profile.Checked = True Then
                bIsProfilePassword = True
            End If

            Try
                ' Reads the passwords straight from the text boxes, since they are still visible.
                ' The final argument is True here, unlike the False used in uxSave_Click.
                bValue = objservice.ValidateAndUpdatePassword(bIsTransactionPassword, bIsProfilePassword, SessionHelper.User.UserId, uxOldPassword.Text, uxNewPassword.Text, uxConfirmPassword.Text, strError, strRecover, SessionHelper.IsProfilePasswordRequired, True)

                objservice.Close()
            Catch
                objservice.Abort()
                Throw
            End Try
            ' The button's label becomes "ReSend OTP" because an OTP is sent further down in this
            ' same branch.
            If String.IsNullOrEmpty(strError) And bValue Then
                uxSendOTP.Text = "ReSend OTP"
                uxSave.Visible = True
                uxSubmit.Visible = False
                uxSendOTP.Visible = True
                uxOTPView.Visible = True
                ' Keeps the three values for uxSave_Click, which cannot read them from the hidden
                ' rows. ClearPin removes them again.
                Session("ChangePassword_OldPassword") = uxOldPassword.Text
                Session("ChangePassword_NewPassword") = uxNewPassword.Text
                Session("ChangePassword_ConfirmPassword") = uxConfirmPassword.Text
                uxOldPassView.Visible = False
                uxNewPassView.Visible = False
                uxConfirmPassView.Visible = False
                ' Locks the password-type choice so the save step uses the same selection this
                ' step validated. ClearPin re-enables the radio buttons.
                c_sign.Enabled = False
                c_Profile.Enabled = False
                c_Tran.Enabled = False
                ' Sends the OTP only after validation succeeds, and shows the text SendOTP returns
                ' as an information message.
                Dim strOTPMessage As String = BizGlobalModule.SendOTP(SessionHelper.LoggedInClientId, 8, 0)
                Show(strOTPMessage, eMessageType.Information)
            Else
                If strError = "BothPasswordShouldNotBeSame" Then
                    Show("Sign-In/Transaction/Profile Password if any can not be same.")
                Else
                    Show(strError)
                End If


            End If
        Catch ex As Exception
            Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Handles the "ReSend OTP" button, which is visible only after a successful submit. It empties
    ''' the OTP box so an old code is not submitted with the new one, then requests a fresh OTP.
    ''' </summary>
    Private Sub uxSendOtp_Click(sender As Object, e As System.EventArgs) Handles uxSendOTP.Click
        Try
            uxOTP.Text = String.Empty
            Dim strOTPMessage As String = BizGlobalModule.SendOTP(SessionHelper.LoggedInClientId, 8, 0)
            Show(strOTPMessage, eMessageType.Information)
        Catch ex As Exception
            Show(ex.Message)
        End Try
    End Sub



End Class
