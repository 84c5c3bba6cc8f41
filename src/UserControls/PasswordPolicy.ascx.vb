''' <summary>
''' The password policy: a part with the login-name rules and a part with the password rules, each
''' shown only while its property is True.
''' </summary>
Public Class PasswordPolicy
    Inherits System.Web.UI.UserControl

    Protected WithEvents uxLoginNameDiv As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    Protected WithEvents uxPasswordDiv As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    Public Property IsLoginNameDiv() As Boolean
        Get
            Return uxLoginNameDiv.Visible
        End Get
        Set(ByVal value As Boolean)
            uxLoginNameDiv.Visible = value
        End Set
    End Property

    Public Property IsPasswordDiv() As Boolean
        Get
            Return uxPasswordDiv.Visible
        End Get
        Set(ByVal value As Boolean)
            uxPasswordDiv.Visible = value
        End Set
    End Property

End Class
