Namespace Pelravia.WebLibrary

    ''' <summary>
    ''' Reads the session entries that sign-in sets. A flag is "1" for yes, as IS_TRANPASSWORD_REQUIRED.
    ''' </summary>
    Public Module SessionHelper

        Public ReadOnly Property LoggedInClientId As String
            Get
                Return Convert.ToString(HttpContext.Current.Session("HelpDesk_ClientId"))
            End Get
        End Property

        Public ReadOnly Property User As SessionUser
            Get
                Return New SessionUser(Convert.ToString(HttpContext.Current.Session("HelpDesk_UserId")))
            End Get
        End Property

        Public ReadOnly Property IsProfilePasswordRequired As Boolean
            Get
                Return Convert.ToString(HttpContext.Current.Session("IS_PROFILEPASSWORD_REQUIRED")) = "1"
            End Get
        End Property

    End Module

    ''' <summary>
    ''' The signed-in user.
    ''' </summary>
    Public Class SessionUser

        Public ReadOnly Property UserId As String

        Public Sub New(ByVal userId As String)
            Me.UserId = userId
        End Sub

    End Class

End Namespace
