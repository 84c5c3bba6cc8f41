Imports System.Text.RegularExpressions

''' <summary>
''' Confirm, ReSend OTP, Save and Cancel, against the HelpDesk service and SMS gateway stand-ins.
''' Each test has a user of stubs/users.csv and a client id of its own.
''' </summary>
<Collection("Site")>
Public Class PasswordChangeTests

    ''' <summary>
    ''' Both required flags are "1", so the service counts the transaction and profile passwords as
    ''' in use when it checks that the new one differs from the others. The PageClient keeps the
    ''' session cookie for every later post.
    ''' </summary>
    Private Shared Function SignIn(ByVal clientId As String, ByVal userId As String) As PageClient
        Dim page As New PageClient()
        page.Open("SignIn.ashx?Isforgotpassword=0&IS_TRANPASSWORD_REQUIRED=1&IS_PROFILEPASSWORD_REQUIRED=1&HelpDesk_ClientId=" & clientId & "&HelpDesk_UserId=" & userId)
        Return page
    End Function

    ''' <summary>
    ''' "A" is the radio group's name and kind is the chosen radio (c_sign, c_Tran or c_Profile);
    ''' uxSubmit is the Confirm button.
    ''' </summary>
    Private Shared Sub Confirm(ByVal page As PageClient, ByVal kind As String, ByVal oldPassword As String, ByVal newPassword As String, ByVal confirmPassword As String)
        page.Click("uxSubmit", "A", kind, "uxOldPassword", oldPassword, "uxNewPassword", newPassword, "uxConfirmPassword", confirmPassword)
    End Sub

    <Fact>
    Public Sub ConfirmThenSaveChangesThePassword()
        Dim page As PageClient = SignIn("P1", "teller1")
        Confirm(page, "c_Tran", "222222", "444444", "444444")
        Assert.Equal("information: OTP has been sent to your registered mobile number.", page.Message)
        Assert.True(page.Shows("uxOTP") AndAlso page.Shows("uxSendOTP") AndAlso page.Shows("uxSave"))
        Assert.False(page.Shows("uxOldPassword") OrElse page.Shows("uxSubmit"))
        ' After Confirm the chosen radio stays checked but is disabled, so the password kind can't
        ' change between Confirm and Save.
        Assert.Contains("<input id=""ctl00_CPH_HelpDesk_c_Tran"" type=""radio"" name=""ctl00$CPH_HelpDesk$A"" disabled=""disabled"" value=""c_Tran"" checked=""checked""", page.Html)

        ' LastOtp reads the log that SmsGateway appends to. SendOTP stored this code under the key
        ' "P1/" plus the purpose, so only this client id's latest code passes.
        page.Click("uxSave", "uxOTP", PageClient.LastOtp("P1"))
        Assert.Equal("information: Transaction Password change successfully.", page.Message)
        Assert.True(page.Shows("uxOldPassword") AndAlso page.Shows("uxSubmit"))
        Assert.False(page.Shows("uxOTP"))

        ' 222222 now fails because Save wrote 444444 into the service's in-memory user table; the
        ' next Confirm with 444444 proves the change.
        Confirm(page, "c_Tran", "222222", "555555", "555555")
        Assert.Equal("error: Old Password is not correct.", page.Message)
        Confirm(page, "c_Tran", "444444", "555555", "555555")
        Assert.Equal("information: OTP has been sent to your registered mobile number.", page.Message)
    End Sub

    <Fact>
    Public Sub SaveTakesOnlyTheLatestOtpAndOnlyOnce()
        Dim page As PageClient = SignIn("P2", "teller2")
        Confirm(page, "c_Profile", "333333", "666666", "666666")
        Dim first As String = PageClient.LastOtp("P2")

        page.Click("uxSave", "uxOTP", "")
        Assert.Equal("error: Enter OTP.", page.Message)
        ' "12345" can never match, because SendOTP always formats its code to six digits with
        ' "000000".
        page.Click("uxSave", "uxOTP", "12345")
        Assert.Equal("error: The OTP that you submitted is not valid. Please submit a valid OTP.", page.Message)

        ' ReSend OTP replaces the stored code under the same key, so first is no longer valid, and
        ' the new page renders uxOTP without a value.
        page.Click("uxSendOTP", "uxOTP", first)
        Assert.Equal("information: OTP has been sent to your registered mobile number.", page.Message)
        Assert.DoesNotContain("value=", Regex.Match(page.Html, "<input[^>]*id=""ctl00_CPH_HelpDesk_uxOTP""[^>]*>").Value)
        Dim second As String = PageClient.LastOtp("P2")
        ' This relies on two random codes in 0 to 999999 being different, which they are except
        ' with a chance of about one in a million.
        Assert.NotEqual(first, second)
        page.Click("uxSave", "uxOTP", first)
        Assert.Equal("error: The OTP that you submitted is not valid. Please submit a valid OTP.", page.Message)

        page.Click("uxSave", "uxOTP", second)
        Assert.Equal("information: Profile Password change successfully.", page.Message)
        Confirm(page, "c_Profile", "666666", "777777", "777777")
        ' By now Confirm has sent a third code, and ValidateOTP removed second when it succeeded,
        ' so second fails on both counts.
        page.Click("uxSave", "uxOTP", second)
        Assert.Equal("error: The OTP that you submitted is not valid. Please submit a valid OTP.", page.Message)
    End Sub

    <Fact>
    Public Sub ConfirmShowsTheServiceErrorsAndStays()
        Dim page As PageClient = SignIn("P3", "teller3")
        Confirm(page, "c_sign", "999999", "444444", "444444")
        Assert.Equal("error: Old Password is not correct.", page.Message)
        Confirm(page, "c_sign", "111111", "444444", "444445")
        Assert.Equal("error: New Password and Confirm Password are not the same.", page.Message)
        ' This rejection comes from the service's check that passwords differ, which returns
        ' "BothPasswordShouldNotBeSame"; the page shows that as the sentence asserted below.
        Confirm(page, "c_sign", "111111", "222222", "222222")
        Assert.Equal("error: Sign-In/Transaction/Profile Password if any can not be same.", page.Message)
        Assert.True(page.Shows("uxOldPassword") AndAlso page.Shows("uxSubmit"))
        Assert.False(page.Shows("uxOTP"))
    End Sub

    <Fact>
    Public Sub CancelReturnsToTheFirstStep()
        ' Client id P4 keeps this test's OTP key apart from the codes of the other tests.
        Dim page As PageClient = SignIn("P4", "teller3")
        Confirm(page, "c_Tran", "222222", "888888", "888888")
        Assert.True(page.Shows("uxOTP"))

        ' Cancel posts only the hidden fields and the button.
        page.Click("uxCancel")
        Assert.Null(page.Message)
        Assert.True(page.Shows("uxOldPassword") AndAlso page.Shows("uxSubmit"))
        Assert.False(page.Shows("uxOTP") OrElse page.Shows("uxSave"))
        ' After Cancel the radio group is enabled again and set back to c_sign.
        Assert.Contains("<input id=""ctl00_CPH_HelpDesk_c_sign"" type=""radio"" name=""ctl00$CPH_HelpDesk$A"" value=""c_sign"" checked=""checked""", page.Html)
    End Sub

End Class
