' Builds the server-side control tree for the change-password page. It sets the master page, theme
' and title. It then fills the master's CPH_HelpDesk placeholder with a heading, a validation
' summary, a password-policy user control, three radio choices, and the old, new, confirm and OTP
' form. Each control is stored in the matching field of the base class ChangePassword, which is
' how that class's code reaches it. The first instance loads a shared string resource and the
' page's file dependency list into shared fields; FrameworkInitialize then points at that
' resource, builds the tree and registers the dependencies. Static markup comes from back-to-back
' slices of the resource, and a custom render method draws the content block by interleaving that
' markup and client script with the child controls by index.
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
<System.Runtime.CompilerServices.CompilerGlobalScope()>
Partial Public Class changepassword_aspx
    Inherits Global.ChangePassword

    ''' <summary>
    ''' Set once the first constructor run has filled both shared fields below; later instances skip
    ''' loading and reuse them.
    ''' </summary>
    Private Shared __initialized As Boolean
    ''' <summary>
    ''' Shared string resource read once. FrameworkInitialize passes it to SetStringResourcePointer,
    ''' so every CreateResourceBasedLiteralControl and WriteUTF8ResourceString call in this class
    ''' reads a slice of it by offset and length.
    ''' </summary>
    Private Shared __stringResource As Object
    ''' <summary>
    ''' Wrapped form of the ten file paths listed in the constructor; FrameworkInitialize adds it to
    ''' each instance.
    ''' </summary>
    Private Shared __fileDependencies As Object

    ''' <summary>
    ''' Sets the app-relative path, then on first use only fills the shared resource and dependency
    ''' fields; the script timeout line sits outside the If and runs on every construction.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()
        Me.AppRelativeVirtualPath = "~/ChangePassword.aspx"
        If Not changepassword_aspx.__initialized Then
            changepassword_aspx.__stringResource = Me.ReadStringResource()
            ' The bound 9 gives indices 0 through 9, so the array holds exactly ten paths; adding
            ' a file means raising the bound as well as adding an assignment.
            Dim dependencies(9) As String
            dependencies(0) = "~/UserControls/PasswordPolicy.ascx.vb"
            dependencies(1) = "~/UserControls/VerticalMenu.ascx.vb"
            dependencies(2) = "~/UserControls/VerticalMenu.ascx"
            dependencies(3) = "~/HelpDesk.master"
            dependencies(4) = "~/UserControls/HorizontalMenu.ascx"
            dependencies(5) = "~/UserControls/HorizontalMenu.ascx.vb"
            dependencies(6) = "~/HelpDesk.master.vb"
            dependencies(7) = "~/UserControls/PasswordPolicy.ascx"
            dependencies(8) = "~/ChangePassword.aspx"
            dependencies(9) = "~/ChangePassword.aspx.vb"
            changepassword_aspx.__fileDependencies = Me.GetWrappedFileDependencies(dependencies)
            ' Set only after both shared fields are assigned, so a later instance that skips the
            ' block finds both already filled.
            changepassword_aspx.__initialized = True
        End If
        ' Outside the If, so each new instance writes this value to the server's script timeout,
        ' not just the first.
        Me.Server.ScriptTimeout = 30000000
    End Sub

    ''' <summary>
    ''' Returning False turns off automatic binding of Page_Load-style handlers by method name, so
    ''' page events used by the base class have to be hooked up explicitly.
    ''' </summary>
    Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
        Get
            Return False
        End Get
    End Property

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlHeading() As HtmlGenericControl
        ' Creates a <label> element held in the base class's Heading field; the heading words are
        ' set as an HTML attribute named text, not as child content.
        Dim control As HtmlGenericControl = New HtmlGenericControl("label")
        MyBase.Heading = control
        control.TemplateControl = Me
        control.ID = "Heading"
        CType(control, IAttributeAccessor).SetAttribute("class", "black")
        CType(control, IAttributeAccessor).SetAttribute("text", "Change Sign in Password")
        Return control
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlvldSummary() As ValidationSummary
        ' ShowMessageBox True together with ShowSummary False sends failures to a client-side
        ' message box under HeaderText, with nothing drawn inline on the page.
        Dim control As ValidationSummary = New ValidationSummary()
        MyBase.vldSummary = control
        control.TemplateControl = Me
        control.ApplyStyleSheetSkin(Me)
        control.ID = "vldSummary"
        control.DisplayMode = ValidationSummaryDisplayMode.BulletList
        control.ShowMessageBox = True
        control.ShowSummary = False
        control.HeaderText = "Please refer following error(s)."
        Return control
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControluxPasswordPolicySign() As usercontrols_passwordpolicy_ascx
        ' The policy user control is stored through Me rather than MyBase, and
        ' InitializeAsUserControl ties it to this page before it is added to the tree.
        Dim control As usercontrols_passwordpolicy_ascx = New usercontrols_passwordpolicy_ascx()
        Me.uxPasswordPolicySign = control
        control.InitializeAsUserControl(Me.Page)
        control.ID = "uxPasswordPolicySign"
        Return control
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlc_sign() As RadioButton
        Dim control As RadioButton = New RadioButton()
        MyBase.c_sign = control
        ' ApplyStyleSheetSkin runs before the ID and properties are set, so every value assigned
        ' after it overrides whatever a skin supplies; the other controls in this class follow the
        ' same order.
        control.ApplyStyleSheetSkin(Me)
        control.ID = "c_sign"
        CType(control, IAttributeAccessor).SetAttribute("class", "cbclasssin")
        control.Text = "Sign In Password"
        CType(control, IAttributeAccessor).SetAttribute("title", "Click To Change Sign In Password")
        ' All three radio buttons share group A, so the browser lets only one of sign-in, profile
        ' and transaction be checked at a time.
        control.GroupName = "A"
        ' Changing the selection runs the client function Clear(), so switching the password type
        ' always passes through that script.
        CType(control, IAttributeAccessor).SetAttribute("onchange", "Clear()")
        Return control
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControluxSignInRow() As HtmlGenericControl
        ' Wraps the sign-in radio in a col-xs-2 div; the two literal strings around it open and
        ' close an inner div, so they must stay balanced if edited.
        Dim control As HtmlGenericControl = New HtmlGenericControl("div")
        MyBase.uxSignInRow = control
        control.TemplateControl = Me
        CType(control, IAttributeAccessor).SetAttribute("class", "col-xs-2")
        control.ID = "uxSignInRow"
        Dim radio As RadioButton
        Dim parser As IParserAccessor = control
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                <div class=""black"">" & vbCrLf & "                                    "))
        radio = Me.__BuildControlc_sign()
        parser.AddParsedSubObject(radio)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </div>" & vbCrLf & "                            "))
        Return control
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlc_Profile() As RadioButton
        Dim control As RadioButton = New RadioButton()
        MyBase.c_Profile = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "c_Profile"
        CType(control, IAttributeAccessor).SetAttribute("class", "cbclasssin")
        control.Text = "Profile Password"
        CType(control, IAttributeAccessor).SetAttribute("title", "Click To Change Profile Password")
        control.GroupName = "A"
        CType(control, IAttributeAccessor).SetAttribute("onchange", "Clear()")
        Return control
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControluxProfileRow() As HtmlGenericControl
        Dim control As HtmlGenericControl = New HtmlGenericControl("div")
        MyBase.uxProfileRow = control
        control.TemplateControl = Me
        CType(control, IAttributeAccessor).SetAttribute("class", "col-xs-2")
        control.ID = "uxProfileRow"
        ' Starts hidden. While Visible is False, neither this div nor its radio renders, so at
        ' first only the sign-in choice appears.
        control.Visible = False
        Dim radio As RadioButton
        Dim parser As IParserAccessor = control
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                <div class=""black"">" & vbCrLf & "                                    "))
        radio = Me.__BuildControlc_Profile()
        parser.AddParsedSubObject(radio)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </div>" & vbCrLf & "                            "))
        Return control
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlc_Tran() As RadioButton
        Dim control As RadioButton = New RadioButton()
        MyBase.c_Tran = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "c_Tran"
        CType(control, IAttributeAccessor).SetAttribute("class", "cbclasssin")
        control.Text = "Transaction Password"
        CType(control, IAttributeAccessor).SetAttribute("title", "Click To Change Transaction Password")
        control.GroupName = "A"
        CType(control, IAttributeAccessor).SetAttribute("onchange", "Clear()")
        Return control
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControluxTranRow() As HtmlGenericControl
        Dim control As HtmlGenericControl = New HtmlGenericControl("div")
        MyBase.uxTranRow = control
        control.TemplateControl = Me
        CType(control, IAttributeAccessor).SetAttribute("class", "col-xs-3")
        control.ID = "uxTranRow"
        ' Hidden like the profile row, but one column wider (col-xs-3).
        control.Visible = False
        Dim radio As RadioButton
        Dim parser As IParserAccessor = control
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                <div class=""black"">" & vbCrLf & "                                    "))
        radio = Me.__BuildControlc_Tran()
        parser.AddParsedSubObject(radio)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </div>" & vbCrLf & "                            "))
        Return control
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControluxSignMessage() As Label
        ' Bold label with no text set here, so it renders empty until code assigns Text.
        Dim control As Label = New Label()
        MyBase.uxSignMessage = control
        control.TemplateControl = Me
        control.ApplyStyleSheetSkin(Me)
        control.ID = "uxSignMessage"
        control.Font.Bold = True
        Return control
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControluxOldPassword() As TextBox
        ' Password mode leaves the typed value out of the rendered HTML, so after a postback the
        ' box comes back empty. MaxLength 15 becomes a browser maxlength attribute and limits
        ' typing only on the client.
        Dim control As TextBox = New TextBox()
        MyBase.uxOldPassword = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "uxOldPassword"
        CType(control, IAttributeAccessor).SetAttribute("class", "form-control")
        ' isedit and iden have no server-side effect here; they render unchanged as HTML
        ' attributes.
        CType(control, IAttributeAccessor).SetAttribute("isedit", "1")
        CType(control, IAttributeAccessor).SetAttribute("iden", "s")
        control.MaxLength = 15
        control.TextMode = TextBoxMode.Password
        control.Width = New Unit(260.0R, UnitType.Pixel)
        ' Returning false from onkeypress cancels the keystroke, so a key is kept only when the
        ' client function validatenumerics returns true.
        CType(control, IAttributeAccessor).SetAttribute("onkeypress", "return validatenumerics(event);")
        Return control
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControluxOldPasswordReqFieldValidator() As RequiredFieldValidator
        Dim control As RequiredFieldValidator = New RequiredFieldValidator()
        MyBase.uxOldPasswordReqFieldValidator = control
        control.ApplyStyleSheetSkin(Me)
        ' Sized 2 by 15 pixels so only the * ErrorMessage appears next to the box when it is
        ' blank.
        control.Width = New Unit(2.0R, UnitType.Pixel)
        control.Height = New Unit(15.0R, UnitType.Pixel)
        control.ID = "uxOldPasswordReqFieldValidator"
        ' ControlToValidate names the server ID uxOldPassword; renaming the text box's ID without
        ' changing this breaks the lookup.
        control.ControlToValidate = "uxOldPassword"
        ' Group SignIn means this check runs for the Confirm, Save and ReSend OTP buttons, which
        ' share that group, and never for Cancel.
        control.ValidationGroup = "SignIn"
        control.ErrorMessage = "*"
        Return control
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControluxhdOldPassword() As HiddenField
        Dim control As HiddenField = New HiddenField()
        ' No value is set here; it renders as a hidden input inside the old-password div.
        MyBase.uxhdOldPassword = control
        control.ID = "uxhdOldPassword"
        Return control
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControluxOldPassView() As HtmlGenericControl
        ' Holds the label, text box, star validator and hidden field. The order of the
        ' AddParsedSubObject calls is their render order inside the div.
        Dim control As HtmlGenericControl = New HtmlGenericControl("div")
        MyBase.uxOldPassView = control
        CType(control, IAttributeAccessor).SetAttribute("class", "form-group")
        control.ID = "uxOldPassView"
        Dim textBox As TextBox
        Dim validator As RequiredFieldValidator
        Dim hidden As HiddenField
        Dim parser As IParserAccessor = control
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        <label for=""login"" class=""black"">Old Password:</label>" & vbCrLf & "                                        "))
        textBox = Me.__BuildControluxOldPassword()
        parser.AddParsedSubObject(textBox)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        validator = Me.__BuildControluxOldPasswordReqFieldValidator()
        parser.AddParsedSubObject(validator)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        hidden = Me.__BuildControluxhdOldPassword()
        parser.AddParsedSubObject(hidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Return control
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControluxNewPassword() As TextBox
        ' Same settings as the old-password box, so all three password boxes accept the same
        ' keystrokes and length.
        Dim control As TextBox = New TextBox()
        MyBase.uxNewPassword = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "uxNewPassword"
        CType(control, IAttributeAccessor).SetAttribute("class", "form-control")
        CType(control, IAttributeAccessor).SetAttribute("isedit", "1")
        CType(control, IAttributeAccessor).SetAttribute("iden", "s")
        control.MaxLength = 15
        control.TextMode = TextBoxMode.Password
        control.Width = New Unit(260.0R, UnitType.Pixel)
        CType(control, IAttributeAccessor).SetAttribute("onkeypress", "return validatenumerics(event);")
        Return control
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControluxNewPasswordReqFieldValidator() As RequiredFieldValidator
        ' uxvNewPassword checks this same box again with Display None. A blank new password
        ' therefore fails two validators: this one shows * and the other carries the text message.
        Dim control As RequiredFieldValidator = New RequiredFieldValidator()
        MyBase.uxNewPasswordReqFieldValidator = control
        control.ApplyStyleSheetSkin(Me)
        control.Width = New Unit(2.0R, UnitType.Pixel)
        control.Height = New Unit(15.0R, UnitType.Pixel)
        control.ID = "uxNewPasswordReqFieldValidator"
        control.ControlToValidate = "uxNewPassword"
        control.ValidationGroup = "SignIn"
        control.ErrorMessage = "*"
        Return control
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControluxhdNewPassword() As HiddenField
        Dim control As HiddenField = New HiddenField()
        MyBase.uxhdNewPassword = control
        control.ID = "uxhdNewPassword"
        Return control
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControluxNewPassView() As HtmlGenericControl
        Dim control As HtmlGenericControl = New HtmlGenericControl("div")
        MyBase.uxNewPassView = control
        CType(control, IAttributeAccessor).SetAttribute("class", "form-group")
        control.ID = "uxNewPassView"
        Dim textBox As TextBox
        Dim validator As RequiredFieldValidator
        Dim hidden As HiddenField
        Dim parser As IParserAccessor = control
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        <label for=""password"" class=""black"">New Password:</label>" & vbCrLf & "                                        "))
        textBox = Me.__BuildControluxNewPassword()
        parser.AddParsedSubObject(textBox)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        validator = Me.__BuildControluxNewPasswordReqFieldValidator()
        parser.AddParsedSubObject(validator)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        hidden = Me.__BuildControluxhdNewPassword()
        parser.AddParsedSubObject(hidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Return control
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControluxConfirmPassword() As TextBox
        ' Same settings as the other two password boxes.
        Dim control As TextBox = New TextBox()
        MyBase.uxConfirmPassword = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "uxConfirmPassword"
        CType(control, IAttributeAccessor).SetAttribute("class", "form-control")
        CType(control, IAttributeAccessor).SetAttribute("isedit", "1")
        CType(control, IAttributeAccessor).SetAttribute("iden", "s")
        control.MaxLength = 15
        control.TextMode = TextBoxMode.Password
        control.Width = New Unit(260.0R, UnitType.Pixel)
        CType(control, IAttributeAccessor).SetAttribute("onkeypress", "return validatenumerics(event);")
        Return control
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControluxConfirmPasswordReqFieldValidator() As RequiredFieldValidator
        ' Paired with uxvConfirmPassword in the same way the new-password validator is paired with
        ' uxvNewPassword.
        Dim control As RequiredFieldValidator = New RequiredFieldValidator()
        MyBase.uxConfirmPasswordReqFieldValidator = control
        control.ApplyStyleSheetSkin(Me)
        control.Width = New Unit(2.0R, UnitType.Pixel)
        control.Height = New Unit(15.0R, UnitType.Pixel)
        control.ID = "uxConfirmPasswordReqFieldValidator"
        control.ControlToValidate = "uxConfirmPassword"
        control.ValidationGroup = "SignIn"
        control.ErrorMessage = "*"
        Return control
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControluxhdConfirmPassword() As HiddenField
        Dim control As HiddenField = New HiddenField()
        MyBase.uxhdConfirmPassword = control
        control.ID = "uxhdConfirmPassword"
        Return control
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControluxConfirmPassView() As HtmlGenericControl
        ' Same layout as the old and new views: label, text box, star validator, hidden field.
        Dim control As HtmlGenericControl = New HtmlGenericControl("div")
        MyBase.uxConfirmPassView = control
        CType(control, IAttributeAccessor).SetAttribute("class", "form-group")
        control.ID = "uxConfirmPassView"
        Dim textBox As TextBox
        Dim validator As RequiredFieldValidator
        Dim hidden As HiddenField
        Dim parser As IParserAccessor = control
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        <label for=""password"" class=""black"">Confirm Password:</label>" & vbCrLf & "                                        "))
        textBox = Me.__BuildControluxConfirmPassword()
        parser.AddParsedSubObject(textBox)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        validator = Me.__BuildControluxConfirmPasswordReqFieldValidator()
        parser.AddParsedSubObject(validator)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        hidden = Me.__BuildControluxhdConfirmPassword()
        parser.AddParsedSubObject(hidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Return control
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control2() As HtmlGenericControl
        ' Label with no ID and no base-class field, so server code cannot reach it through a
        ' field.
        Dim control As HtmlGenericControl = New HtmlGenericControl("label")
        CType(control, IAttributeAccessor).SetAttribute("for", "Otp")
        CType(control, IAttributeAccessor).SetAttribute("class", "black")
        Dim parser As IParserAccessor = control
        parser.AddParsedSubObject(New LiteralControl("Enter OTP:"))
        Return control
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControluxOTP() As TextBox
        ' Uses the same numeric keypress filter as the password boxes but stays in plain text
        ' mode, so its value is posted back and re-rendered; MaxLength is 10 here.
        Dim control As TextBox = New TextBox()
        MyBase.uxOTP = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "uxOTP"
        control.ForeColor = System.Drawing.Color.Black
        control.CssClass = "form-control"
        control.MaxLength = 10
        CType(control, IAttributeAccessor).SetAttribute("onkeypress", "return validatenumerics(event);")
        control.Height = New Unit(30.0R, UnitType.Pixel)
        control.Width = New Unit(130.0R, UnitType.Pixel)
        Return control
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControluxSendOTP() As Button
        Dim control As Button = New Button()
        ' ValidationGroup SignIn means a resend click runs the three required password checks
        ' first and is blocked on the client if any box is empty.
        MyBase.uxSendOTP = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "uxSendOTP"
        CType(control, IAttributeAccessor).SetAttribute("class", "btn btn-default")
        control.ValidationGroup = "SignIn"
        ' Visible True has no effect while the enclosing uxOTPView is hidden; a hidden parent
        ' hides all its children.
        control.Visible = True
        control.Text = "ReSend OTP"
        Return control
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControluxOTPView() As HtmlGenericControl
        Dim control As HtmlGenericControl = New HtmlGenericControl("div")
        MyBase.uxOTPView = control
        CType(control, IAttributeAccessor).SetAttribute("class", "form-group")
        control.ID = "uxOTPView"
        ' Starts hidden, which also hides the OTP label, box and ReSend button inside it.
        control.Visible = False
        Dim otpLabel As HtmlGenericControl
        Dim otpBox As TextBox
        Dim sendButton As Button
        Dim parser As IParserAccessor = control
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        otpLabel = Me.__BuildControl__control2()
        parser.AddParsedSubObject(otpLabel)
        ' Takes 273 characters starting at offset 0 of the shared resource; the next slice, in
        ' Row1, starts at 273, directly after this one.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 273, True))
        otpBox = Me.__BuildControluxOTP()
        parser.AddParsedSubObject(otpBox)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    </td>" & vbCrLf & "                                                     <td style=""border:0px"">" & vbCrLf & "                                                         "))
        sendButton = Me.__BuildControluxSendOTP()
        parser.AddParsedSubObject(sendButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                     </td>" & vbCrLf & "                                                </tr>" & vbCrLf & "                                          " & vbCrLf & "                                        </table>" & vbCrLf & vbCrLf & "                                    "))
        Return control
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control3() As Label
        ' Unnamed label with no field, reachable only through the control tree.
        Dim control As Label = New Label()
        control.ApplyStyleSheetSkin(Me)
        control.Text = "Use Virtual Keypad"
        control.Font.Size = FontUnit.Small
        Return control
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControluxSubmit() As Button
        Dim control As Button = New Button()
        ' Confirm is visible from the start; Save below starts hidden, so at first only Confirm
        ' and Cancel render.
        MyBase.uxSubmit = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "uxSubmit"
        CType(control, IAttributeAccessor).SetAttribute("class", "btn btn-default")
        control.ValidationGroup = "SignIn"
        control.Text = "Confirm"
        Return control
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControluxSave() As Button
        Dim control As Button = New Button()
        MyBase.uxSave = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "uxSave"
        CType(control, IAttributeAccessor).SetAttribute("class", "btn btn-default")
        ' select is not a server property; it renders unchanged as an HTML attribute.
        CType(control, IAttributeAccessor).SetAttribute("select", "0")
        control.ValidationGroup = "SignIn"
        control.Text = "Save"
        ' Hidden until code sets Visible to True; while hidden it does not render and cannot post
        ' back.
        control.Visible = False
        Return control
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControluxCancel() As Button
        Dim control As Button = New Button()
        MyBase.uxCancel = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "uxCancel"
        CType(control, IAttributeAccessor).SetAttribute("class", "btn btn-default")
        CType(control, IAttributeAccessor).SetAttribute("select", "0")
        control.Text = "Cancel"
        ' CausesValidation False lets Cancel post back even when the password boxes are empty.
        control.CausesValidation = False
        Return control
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControluxvNewPassword() As RequiredFieldValidator
        Dim control As RequiredFieldValidator = New RequiredFieldValidator()
        MyBase.uxvNewPassword = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "uxvNewPassword"
        control.ControlToValidate = "uxNewPassword"
        ' Display None produces no inline output; this validator's ErrorMessage appears only where
        ' a validation summary lists it.
        control.Display = ValidatorDisplay.None
        control.ErrorMessage = "New Password can not be blank"
        control.ValidationGroup = "SignIn"
        Return control
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControluxvConfirmPassword() As RequiredFieldValidator
        Dim control As RequiredFieldValidator = New RequiredFieldValidator()
        MyBase.uxvConfirmPassword = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "uxvConfirmPassword"
        control.ControlToValidate = "uxConfirmPassword"
        ' Same pattern as uxvNewPassword, for the confirm box.
        control.Display = ValidatorDisplay.None
        control.ErrorMessage = "Confirm Password can not be blank"
        control.ValidationGroup = "SignIn"
        Return control
    End Function

    ''' <summary>
    ''' Resource slices are laid end to end: (0,273) inside the OTP view, then (273,288) here,
    ''' ending at 561, where the (561,4947) slice starts. That slice ends at 5508, where Row3's
    ''' slice begins, so changing any length means moving every later offset.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlRow1() As HtmlGenericControl
        Dim control As HtmlGenericControl = New HtmlGenericControl("div")
        MyBase.Row1 = control
        control.TemplateControl = Me
        CType(control, IAttributeAccessor).SetAttribute("class", "row")
        control.ID = "Row1"
        Dim oldPassView As HtmlGenericControl
        Dim confirmValidator As RequiredFieldValidator
        Dim newPassView, confirmPassView, otpView As HtmlGenericControl
        Dim keypadLabel As Label
        Dim submitButton, saveButton, cancelButton As Button
        Dim newValidator As RequiredFieldValidator
        Dim parser As IParserAccessor = control
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            <div class=""col-lg-4"">" & vbCrLf & "                                <form>" & vbCrLf & "                                    "))
        oldPassView = Me.__BuildControluxOldPassView()
        parser.AddParsedSubObject(oldPassView)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        newPassView = Me.__BuildControluxNewPassView()
        parser.AddParsedSubObject(newPassView)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        confirmPassView = Me.__BuildControluxConfirmPassView()
        parser.AddParsedSubObject(confirmPassView)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        otpView = Me.__BuildControluxOTPView()
        parser.AddParsedSubObject(otpView)
        ' Reads 288 characters from offset 273 and places them between the OTP view and the Use
        ' Virtual Keypad label.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(273, 288, True))
        keypadLabel = Me.__BuildControl__control3()
        parser.AddParsedSubObject(keypadLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </label>" & vbCrLf & "                                    </div>" & vbCrLf & "                                    "))
        submitButton = Me.__BuildControluxSubmit()
        parser.AddParsedSubObject(submitButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    " & vbCrLf & "                                    "))
        saveButton = Me.__BuildControluxSave()
        parser.AddParsedSubObject(saveButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        cancelButton = Me.__BuildControluxCancel()
        parser.AddParsedSubObject(cancelButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </form>" & vbCrLf & "                                "))
        newValidator = Me.__BuildControluxvNewPassword()
        parser.AddParsedSubObject(newValidator)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        confirmValidator = Me.__BuildControluxvConfirmPassword()
        parser.AddParsedSubObject(confirmValidator)
        ' Reads 4947 characters from offset 561. The final False marks this slice as not
        ' ASCII-only, unlike the other slices read here.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(561, 4947, False))
        Return control
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlRow3() As HtmlGenericControl
        ' Hidden row whose only content is the 467-character slice at offset 5508; 5508 + 467 =
        ' 5975, where __RenderContent1's first slice starts.
        Dim control As HtmlGenericControl = New HtmlGenericControl("div")
        MyBase.Row3 = control
        control.TemplateControl = Me
        CType(control, IAttributeAccessor).SetAttribute("class", "row")
        control.ID = "Row3"
        control.Visible = False
        Dim parser As IParserAccessor = control
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(5508, 467, True))
        Return control
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControlContent1(ByVal __ctrl As Control)
        Dim heading As HtmlGenericControl = Me.__BuildControlHeading()
        Dim summary As ValidationSummary
        Dim policy As usercontrols_passwordpolicy_ascx
        Dim signInRow, profileRow, tranRow As HtmlGenericControl
        Dim signMessage As Label
        Dim firstRow, thirdRow As HtmlGenericControl
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(heading)
        summary = Me.__BuildControlvldSummary()
        parser.AddParsedSubObject(summary)
        policy = Me.__BuildControluxPasswordPolicySign()
        parser.AddParsedSubObject(policy)
        signInRow = Me.__BuildControluxSignInRow()
        parser.AddParsedSubObject(signInRow)
        profileRow = Me.__BuildControluxProfileRow()
        parser.AddParsedSubObject(profileRow)
        tranRow = Me.__BuildControluxTranRow()
        parser.AddParsedSubObject(tranRow)
        signMessage = Me.__BuildControluxSignMessage()
        parser.AddParsedSubObject(signMessage)
        firstRow = Me.__BuildControlRow1()
        parser.AddParsedSubObject(firstRow)
        thirdRow = Me.__BuildControlRow3()
        parser.AddParsedSubObject(thirdRow)
        ' From here on the container renders through __RenderContent1 instead of its default child
        ' loop, so a child added above appears only if that method calls RenderControl on its
        ' index.
        __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__RenderContent1))
    End Sub

    ''' <summary>
    ''' Writes client script and surrounding markup from resource slices and literal strings,
    ''' splices in the text boxes' ClientID values, then renders the nine children at their index
    ''' positions.
    ''' </summary>
    Private Sub __RenderContent1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
        Me.WriteUTF8ResourceString(__w, 5975, 740, True)
        ' ClientID is written instead of the server ID because inside the master page's naming
        ' container the rendered id can differ, and getElementById must match the rendered one.
        __w.Write(MyBase.uxOldPassword.ClientID)
        ' Each string closes the getElementById call and sets that box's value to empty, so this
        ' part of the script blanks old, new and confirm in turn.
        __w.Write(""").value='';" & vbCrLf & "            document.getElementById(""")
        __w.Write(MyBase.uxNewPassword.ClientID)
        __w.Write(""").value = '';" & vbCrLf & "            document.getElementById(""")
        __w.Write(MyBase.uxConfirmPassword.ClientID)
        ' Slices continue back to back: 5975 + 740 = 6715, then 6715 + 293 = 7008, then 639 more
        ' characters up to 7647.
        Me.WriteUTF8ResourceString(__w, 6715, 293, True)
        __w.Write(MyBase.uxOldPassword.ClientID)
        ' In the if branch the three password boxes are blanked again by client ID; the else
        ' branch starts by looking up the OTP box.
        __w.Write(""")) {" & vbCrLf & "                document.getElementById(""")
        __w.Write(MyBase.uxOldPassword.ClientID)
        __w.Write(""").value = """";" & vbCrLf & "                document.getElementById(""")
        __w.Write(MyBase.uxNewPassword.ClientID)
        __w.Write(""").value = """";" & vbCrLf & "                document.getElementById(""")
        __w.Write(MyBase.uxConfirmPassword.ClientID)
        __w.Write(""").value = """";" & vbCrLf & "            }" & vbCrLf & "            else" & vbCrLf & "            { document.getElementById(""")
        __w.Write(MyBase.uxOTP.ClientID)
        Me.WriteUTF8ResourceString(__w, 7008, 639, True)
        ' Index 0 is the heading.
        parameterContainer.Controls(0).RenderControl(__w)
        __w.Write(vbCrLf & "                    </div>" & vbCrLf & "                    <div class=""panel-body"">" & vbCrLf & "                        <div class=""row"">" & vbCrLf & "                            <div class=""col-lg-12"">" & vbCrLf & "                                ")
        ' Indices 1 and 2, the summary and the policy control, go inside the col-lg-12 div.
        parameterContainer.Controls(1).RenderControl(__w)
        __w.Write(vbCrLf & "                                ")
        parameterContainer.Controls(2).RenderControl(__w)
        __w.Write(vbCrLf & "                            </div>" & vbCrLf & "                            <br />" & vbCrLf & "                            ")
        ' Indices 3 to 5 are the three radio rows, written side by side; a row whose Visible is
        ' False writes nothing.
        parameterContainer.Controls(3).RenderControl(__w)
        __w.Write(vbCrLf & "                            ")
        parameterContainer.Controls(4).RenderControl(__w)
        __w.Write(vbCrLf & "                            ")
        parameterContainer.Controls(5).RenderControl(__w)
        __w.Write(vbCrLf & "                            " & vbCrLf & "                        </div>" & vbCrLf & "                        ")
        ' Index 6 is the sign message label, written after the row div closes.
        parameterContainer.Controls(6).RenderControl(__w)
        __w.Write(vbCrLf & vbCrLf & "                        <br />" & vbCrLf & "                        ")
        ' Index 7 is Row1 with the password form; index 8 is Row3, which starts hidden.
        parameterContainer.Controls(7).RenderControl(__w)
        __w.Write(vbCrLf & "                        ")
        parameterContainer.Controls(8).RenderControl(__w)
        __w.Write(vbCrLf & "                    </div>" & vbCrLf & "                </div>" & vbCrLf & "            </div>" & vbCrLf & "        </div>" & vbCrLf & "    </div>" & vbCrLf & vbCrLf & "   " & vbCrLf & vbCrLf & vbCrLf)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControlTree(ByVal __ctrl As changepassword_aspx)
        __ctrl.MasterPageFile = "~/HelpDesk.master"
        __ctrl.Title = "Change Password"
        __ctrl.Theme = "bank_theme1"
        Me.InitializeCulture()
        ' Registered under CPH_HelpDesk, which must match the ID of a ContentPlaceHolder in
        ' HelpDesk.master for the content to appear.
        Me.AddContentTemplate("CPH_HelpDesk", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControlContent1)))
        Dim parser As IParserAccessor = __ctrl
        ' Only a line break is added to the page directly; all visible content goes through the
        ' master.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        Me.SetStringResourcePointer(changepassword_aspx.__stringResource, 0)
        Me.__BuildControlTree(Me)
        Me.AddWrappedFileDependencies(changepassword_aspx.__fileDependencies)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Overrides Function GetTypeHashCode() As Integer
        Return -1594026053
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
        MyBase.ProcessRequest(context)
    End Sub
End Class
End Namespace
