Namespace Pelravia.WebLibrary

    Public Enum eControlState
        Clear
        Enabled
        Visible
    End Enum

    Public Module PageHelper

        ''' <summary>
        ''' Puts each control given into the state: Clear empties text boxes, Enabled enables the
        ''' controls, Visible shows them.
        ''' </summary>
        Public Sub ResetControls(ByVal state As eControlState, ByVal ParamArray controls As Control())
            For Each control As Control In controls
                Select Case state
                    Case eControlState.Clear
                        CType(control, TextBox).Text = String.Empty
                    Case eControlState.Enabled
                        CType(control, WebControl).Enabled = True
                    Case eControlState.Visible
                        control.Visible = True
                End Select
            Next
        End Sub

    End Module

End Namespace
