Imports Pelravia.WebLibrary

Public Class PageHelperTests

    <Fact>
    Public Sub ResetControlsPutsEachControlIntoTheState()
        ' Both controls start disabled and hidden, so each call's effect shows up as a single
        ' changed property.
        Dim box As New TextBox With {.Text = "123456", .Enabled = False, .Visible = False}
        Dim button As New Button With {.Enabled = False, .Visible = False}

        ' Each call changes only the property its state names, and only on the controls passed to
        ' it. Clear leaves the box disabled, and Visible is never called with the box, so the box
        ' stays hidden.
        PageHelper.ResetControls(eControlState.Clear, box)
        Assert.Equal("", box.Text)
        Assert.False(box.Enabled)

        PageHelper.ResetControls(eControlState.Enabled, box, button)
        Assert.True(box.Enabled AndAlso button.Enabled)
        Assert.False(button.Visible)

        PageHelper.ResetControls(eControlState.Visible, button)
        Assert.True(button.Visible)
        Assert.False(box.Visible)
    End Sub

End Class
