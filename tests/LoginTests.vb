Imports System.ServiceModel
Imports Microsoft.Win32

Public Class LoginTests
    ''' <summary>
    ''' Registry sub-key that GetKeyValue reads back. Start deletes the tree this key sits in before
    ''' every test, so any value found here was written during the test.
    ''' </summary>
    Private Const Keys As String = "Software\JalviDex\CyleTec"

    <Fact>
    Public Sub ProceedRemembersTicked_ReopeningFillsThemIn()
        Dim ribbon As Ribbon1 = Ui.Start({"Name", "Mobile"})
        Ui.WithLogin(ribbon, Sub(f)
                                 f.chkRememberUserID.Checked = True
                                 ' This is asserted inside the window before Proceed, so the flag
                                 ' is written by the tick itself.
                                 Assert.Equal("1", GetKeyValue(Keys, "AxSendSMSRemID"))
                                 Ui.FillAndProceed(f)
                             End Sub)
        Assert.Equal(Ui.GatewayHost, GetKeyValue(Keys, "SMSHostName"))
        ' The Send SMS window's website link shows the host that was typed at login. Controls are
        ' read on the window thread.
        Ui.Run(Sub() Assert.Equal(Ui.GatewayHost, frmSendSMSInstance.lnkWebsite.Text))
        Assert.Equal("demo", GetKeyValue(Keys, "BSAcID"))
        ' The host and user ID are stored, but the password is stored as an empty value even with
        ' remembering on.
        Assert.Equal("", GetKeyValue(Keys, "BSAcPwd"))
        ' Clearing the in-memory globals makes the reload below depend on the registry alone.
        strUserID = Nothing : strPassword = Nothing
        Ui.WithLogin(ribbon, Sub(f)
                                 ' The ribbon hands back the same login instance on each click, so
                                 ' its Load handler is called by hand to run the refill again.
                                 f.frmLogin_Load(f, EventArgs.Empty)
                                 Assert.Equal(Ui.GatewayHost, f.txtHostName.Text)
                                 Assert.Equal("demo", f.txtUserID.Text)
                                 Assert.Equal("", f.txtPassword.Text)
                             End Sub)
    End Sub

    <Fact>
    Public Sub ProceedWithoutHostNameAsksForIt()
        Dim ribbon As Ribbon1 = Ui.Start({"Name", "Mobile"})
        ' Proceed is clicked with nothing typed. The host check refuses it, and no Send SMS window
        ' is created, so the instance that Start cleared stays Nothing.
        Ui.WithLogin(ribbon, Sub(f) f.btnProceed.PerformClick())
        Assert.Equal("Please provide sms website name on which you have account", Ui.Shown.Last())
        Assert.Null(frmSendSMSInstance)
    End Sub

    <Fact>
    Public Sub CheckBalanceAtTheTypedHostShowsTheGatewaysAnswer()
        Dim ribbon As Ribbon1 = Ui.Start({"Name", "Mobile"})
        Ui.WithLogin(ribbon, Sub(f)
                                 Ui.Fill(f)
                                 f.btnCheckBalance.PerformClick()
                                 ' The gateway refuses a wrong password with its own message, and
                                 ' an empty password gets a different message.
                                 f.txtPassword.Text = "wrong"
                                 f.btnCheckBalance.PerformClick()
                                 f.txtPassword.Text = ""
                                 f.btnCheckBalance.PerformClick()
                             End Sub)
        ' Skip(1) drops the login window's title, which the dialog poller records before the three
        ' message boxes. 500 is the balance the test gateway returns for the demo account.
        Assert.Equal({"Your SMS Balance is : 500", "Authentication Failed", "Please provide UserID and Password"}, Ui.Shown.Skip(1).ToArray())
    End Sub

    <Fact>
    Public Sub ChangePassword_AtTheTypedHostAndItsRefusals()
        Dim ribbon As Ribbon1 = Ui.Start({"Name", "Mobile"})
        Ui.WithLogin(ribbon, Sub(f)
                                 Ui.Fill(f)
                                 f.btnChangePassword.PerformClick()
                                 Assert.True(f.frChangePassword.Visible)
                                 ' Opening the change frame copies the typed password into the
                                 ' old-password box.
                                 Assert.Equal("demo123", f.txtOldPassword.Text)
                                 f.txtNewPassword1.Text = "new1" : f.txtNewPassword2.Text = "new2"
                                 ' The mismatched pair is refused first. The matching pair then
                                 ' succeeds, clears the password box and returns to the login
                                 ' frame.
                                 f.btnSubmitPwdChange.PerformClick()
                                 f.txtNewPassword2.Text = "new1"
                                 f.btnSubmitPwdChange.PerformClick()
                                 Assert.Equal("", f.txtPassword.Text)
                                 Assert.True(f.frLogin.Visible)
                                 f.btnChangePassword.PerformClick()
                                 ' The password box is empty after the change, so the old password
                                 ' is typed again. The gateway now holds new1, so demo123 is
                                 ' refused.
                                 f.txtOldPassword.Text = "demo123"
                                 f.btnSubmitPwdChange.PerformClick()
                                 f.btnChangePassword.PerformClick()
                                 ' Cancel on the change frame returns to the login frame, and no
                                 ' message is recorded for it.
                                 f.btnCancel2.PerformClick()
                                 Assert.True(f.frLogin.Visible)
                                 f.txtUserID.Text = ""
                                 ' An empty user ID is refused as soon as the change frame is
                                 ' asked for.
                                 f.btnChangePassword.PerformClick()
                             End Sub)
        Assert.Equal({"New Password and Confirm New Password must match", "Password Change Successful.", _
                      "Existing Password is incorrect. Please retry", "Please specify UserID"}, Ui.Shown.Skip(1).ToArray())
        ' The gateway's own account record confirms that only the successful change took effect.
        Assert.Equal("new1", Ui.Gateway.Accounts("demo").Password)
    End Sub

    <Fact>
    Public Sub AnAnswerTheLoginWindowDoesNotKnowIsAFailedRequest()
        Dim ribbon As Ribbon1 = Ui.Start({"Name", "Mobile"})
        Ui.LogIn(ribbon)
        ' After a good login, the host gains a path the gateway does not serve. FillAndProceed
        ' types this host, so later requests go there.
        Ui.GatewayHost &= "/nowhere"
        Ui.WithLogin(ribbon, Sub(f)
                                 Ui.FillAndProceed(f)
                                 ' Show makes the window visible again for the password change.
                                 ' The Hide at the end leaves WithLogin nothing to close.
                                 f.Show()
                                 f.btnChangePassword.PerformClick()
                                 f.txtNewPassword1.Text = "x" : f.txtNewPassword2.Text = "x"
                                 f.btnSubmitPwdChange.PerformClick()
                                 f.Hide()
                             End Sub)
        ' Whatever the gateway returns for the unknown path is not an answer the window
        ' recognises, so it reports a failed request.
        Assert.Equal("Request Failed", Ui.Shown.Last())
    End Sub

    <Fact>
    Public Sub PurchaseOnlineAndTheWebsiteLinkHandTheGatewaysPagesToTheBrowser()
        ' A throwaway folder holds a script named xdg-open that appends its first argument to
        ' opened.txt. Putting the folder first on PATH means each URL handed to the browser ends
        ' up as one line in that file.
        Dim browser As String = IO.Path.Combine(IO.Path.GetTempPath(), "dravovo-browser-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(browser)
        Dim opened As String = IO.Path.Combine(browser, "opened.txt")
        IO.File.WriteAllText(IO.Path.Combine(browser, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" >> '" & opened & "'" & vbLf)
        ' Shell waits for chmod to finish, so the script is executable before any click.
        Shell("chmod +x """ & IO.Path.Combine(browser, "xdg-open") & """", AppWinStyle.Hide, True)
        Dim path As String = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", browser & ":" & path)
        Try
            Dim ribbon As Ribbon1 = Ui.Start({"Name", "Mobile"})
            Dim form As frmSendSMS = Ui.LogIn(ribbon)
            Ui.WithLogin(ribbon, Sub(f) f.btnPurchaseOnline.PerformClick())
            ' The browser is started apart from the click, so the test pumps messages until the
            ' file appears.
            Ui.WaitFor(Function() IO.File.Exists(opened))
            ' OnLinkClicked is protected, so it is invoked through reflection with the label's
            ' first link entry, as a real click would raise it.
            Ui.Run(Sub() GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
                       .Invoke(form.lnkWebsite, {New LinkLabelLinkClickedEventArgs(form.lnkWebsite.Links(0))}))
            Ui.WaitFor(Function() IO.File.ReadAllLines(opened).Length = 2)
            ' Purchase Online opens the gateway's purchase page and the link opens the gateway's
            ' root, in that order.
            Assert.Equal({"http://" & Ui.GatewayHost & "/Client/PurchaseOnline.aspx", "http://" & Ui.GatewayHost}, IO.File.ReadAllLines(opened))
        Finally
            ' PATH is restored even when the test fails, so later tests are not sent to the
            ' script.
            Environment.SetEnvironmentVariable("PATH", path)
        End Try
    End Sub

    <Fact>
    Public Sub TheSenderIDBoxShowsForAnAccountWithDynamicSenderIDs()
        Dim ribbon As Ribbon1 = Ui.Start({"Name", "Mobile"})
        Dim form As frmSendSMS = Ui.LogIn(ribbon)
        ' The demo account has dynamic sender IDs, so the box is shown. The plain account in
        ' StartTests hides it.
        Ui.Run(Sub() Assert.True(form.txtSenderID.Visible))
    End Sub

    <Fact>
    Public Sub SentItemsReportListsWhatTheGatewaySent()
        Dim ribbon As Ribbon1 = Ui.Start({"Name", "Mobile"}, {"Asha", "9876543210"})
        Ui.Submit(Ui.LogIn(ribbon), "Hello")
        ' The gateway's sent-items SOAP service is queried directly, without the add-in, to see
        ' what actually reached it.
        Dim client As New BsSentItems.BSSentItemsSoapClient(New BasicHttpBinding(), New EndpointAddress("http://" & Ui.GatewayHost & "/BSSentItems.asmx"))
        Dim report As Xml.XmlElement = client.BSSentItems("demo", "demo123", Today, 0)
        ' local-name() matches the element whatever namespace the report uses. The sheet's
        ' ten-digit number comes back with 91 in front.
        Assert.Equal("919876543210", report.SelectSingleNode("//*[local-name()='PhNo']").InnerText)
        Assert.Equal("Hello", report.SelectSingleNode("//*[local-name()='Text']").InnerText)
    End Sub
End Class
