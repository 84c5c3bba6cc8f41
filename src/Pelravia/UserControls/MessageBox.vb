Namespace Pelravia.UserControls

    ''' <summary>
    ''' Writes messages into the message box of the current page's master page (the element with
    ''' id uxMessageBox in HelpDesk.master).
    ''' </summary>
    Public Module MessageBox

        Public Enum eMessageType
            Error_Renamed
            Information
        End Enum

        ''' <summary>
        ''' Puts the text into the message box, marked by its type, and shows the box. Without a
        ''' type the text is an error.
        ''' </summary>
        Public Sub Show(ByVal text As String, Optional ByVal type As eMessageType = eMessageType.Error_Renamed)
            Dim box As HtmlGenericControl = FindBox()
            box.InnerText = text
            box.Attributes("class") = If(type = eMessageType.Information, "message information", "message error")
            box.Visible = True
        End Sub

        ''' <summary>
        ''' Hides the message box.
        ''' </summary>
        Public Sub DisplayNone()
            FindBox().Visible = False
        End Sub

        Private Function FindBox() As HtmlGenericControl
            Dim page As Page = CType(HttpContext.Current.Handler, Page)
            Return CType(page.Master.FindControl("uxMessageBox"), HtmlGenericControl)
        End Function

    End Module

End Namespace
