Namespace ASP
<System.Runtime.CompilerServices.CompilerGlobalScope()>
Partial Public Class usercontrols_passwordpolicy_ascx
    Inherits Global.PasswordPolicy

    ''' <summary>
    ''' Sets the virtual path of the markup this class builds; the base UserControl resolves
    ''' relative paths against it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()
        Me.AppRelativeVirtualPath = "~/UserControls/PasswordPolicy.ascx"
    End Sub

    ''' <summary>
    ''' Returning False turns off automatic wiring of handlers by method name, such as Page_Load, so
    ''' this control gets only events that are wired explicitly.
    ''' </summary>
    Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' The login-name rules. Hidden until IsLoginNameDiv is set True.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControluxLoginNameDiv() As HtmlGenericControl
        Dim control As HtmlGenericControl = New HtmlGenericControl("div")
        ' Assigning the base field first lets PasswordPolicy's IsLoginNameDiv property read and
        ' set this div; without it that property would act on Nothing.
        MyBase.uxLoginNameDiv = control
        control.TemplateControl = Me
        CType(control, IAttributeAccessor).SetAttribute("class", "policy")
        control.ID = "uxLoginNameDiv"
        control.Visible = False
        Dim parser As IParserAccessor = control
        ' The whole list is one LiteralControl child, so the div's Visible shows or hides all of
        ' it at once; the text only describes the rules and checks nothing.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <b>Login Name Policy</b>" & vbCrLf & "    <ul>" & vbCrLf & "        <li>Login name is 6 to 20 letters or digits.</li>" & vbCrLf & "        <li>Login name has no spaces.</li>" & vbCrLf & "    </ul>" & vbCrLf))
        Return control
    End Function

    ''' <summary>
    ''' The password rules that the HelpDesk service applies. Hidden until IsPasswordDiv is set True.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControluxPasswordDiv() As HtmlGenericControl
        Dim control As HtmlGenericControl = New HtmlGenericControl("div")
        MyBase.uxPasswordDiv = control
        control.TemplateControl = Me
        CType(control, IAttributeAccessor).SetAttribute("class", "policy")
        control.ID = "uxPasswordDiv"
        control.Visible = False
        Dim parser As IParserAccessor = control
        ' The 6-to-15-digit and all-different rules are enforced by
        ' AuthenticationService.ValidateAndUpdatePassword through ^[0-9]{6,15}$ and its in-use
        ' comparison, so a change to either side must be made on the other as well.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <b>Password Policy</b>" & vbCrLf & "    <ul>" & vbCrLf & "        <li>Password is 6 to 15 digits.</li>" & vbCrLf & "        <li>New Password and Confirm Password must be the same.</li>" & vbCrLf & "        <li>Sign-In, Transaction and Profile Passwords must all be different.</li>" & vbCrLf & "    </ul>" & vbCrLf))
        Return control
    End Function

    ''' <summary>
    ''' The children are added in this order, so the login-name part always renders before the
    ''' password part.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControlTree(ByVal __ctrl As usercontrols_passwordpolicy_ascx)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(Me.__BuildControluxLoginNameDiv())
        parser.AddParsedSubObject(Me.__BuildControluxPasswordDiv())
    End Sub

    ''' <summary>
    ''' FrameworkInitialize runs while the control is being created, before Init, so both divs and
    ''' the base fields exist before any page code sets IsLoginNameDiv or IsPasswordDiv.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        Me.__BuildControlTree(Me)
    End Sub
End Class
End Namespace
