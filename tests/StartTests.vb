Imports Microsoft.Win32

Public Class StartTests
    <Fact>
    Public Sub TheAddInsRibbonTabShowsItsTwoButtons()
        Dim ribbon As Ribbon1 = Ui.Start({"Name", "Mobile"})
        Assert.Equal("SMSPlugin", ribbon.Tabs(0).Label)
        ' The add-in's tab carries exactly these two buttons, in this order.
        Assert.Equal({"User Login", "Send SMS"}, ribbon.Tabs(0).Groups(0).Items.Select(Function(i) i.Label).ToArray())
    End Sub

    <Fact>
    Public Sub LoginIsModalAndTheSameEachClick_SendSMSIsModelessAndKept()
        Dim ribbon As Ribbon1 = Ui.Start({"Name", "Mobile"})
        Dim logins As New List(Of frmLogin)
        ' Each WithLogin queues its own work, so both calls receive the window, and Assert.Same
        ' shows that one instance is reused.
        Ui.WithLogin(ribbon, Sub(f) logins.Add(f))
        Ui.WithLogin(ribbon, Sub(f) logins.Add(f))
        Assert.Equal(2, logins.Count)
        Assert.Same(logins(0), logins(1))
        Ui.Run(Sub()
                   ribbon.btnSendSMS.PerformClick()
                   Dim first As frmSendSMS = frmSendSMSInstance
                   ' After it is hidden and clicked again, the same instance comes back visible.
                   ' It is not modal, so the click returns at once.
                   first.Hide()
                   ribbon.btnSendSMS.PerformClick()
                   Assert.Same(first, frmSendSMSInstance)
                   Assert.True(first.Visible)
                   Assert.False(first.Modal)
               End Sub)
    End Sub

    <Fact>
    Public Sub SendSMSListsTheSheetsColumnsWithTheirHeaders()
        Dim ribbon As Ribbon1 = Ui.Start({"Name", "Mobile", "City"}, {"Asha", "9876543210", "Pune"})
        ' The plain account has no dynamic sender IDs, so the sender ID box stays hidden.
        Dim form As frmSendSMS = Ui.LogIn(ribbon, "plain", "plain123")
        Ui.Run(Sub()
                   Assert.Equal({"A", "B", "C"}, form.lstColList.Items.Cast(Of String).ToArray())
                   Assert.Equal({"A", "B", "C"}, form.cboMobileColNo.Items.Cast(Of String).ToArray())
                   ' Ticking headers adds row 1's text after each column letter.
                   form.chkColHeaders.Checked = True
                   Assert.Equal({"A - Name", "B - Mobile", "C - City"}, form.lstColList.Items.Cast(Of String).ToArray())
                   Assert.False(form.txtSenderID.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub AHandlersFailureIsShownAndLoggedWithWhereItHappened()
        Dim ribbon As Ribbon1 = Ui.Start({"Name", "Mobile"})
        ' Start copied the database into the working folder. Deleting it there makes template
        ' loading fail when login opens the Send SMS window.
        IO.File.Delete("SMSTemplate.mdb")
        Ui.LogIn(ribbon)
        Assert.Contains(Ui.Shown, Function(text) text.Contains("SMSTemplate.mdb") OrElse text.ToLower().Contains("database"))
        ' The log entry names the form and the method where the failure happened.
        Assert.Contains("frmSendSMS - LoadTemplateList", IO.File.ReadAllText("ErrorLog.txt"))
    End Sub

    <Theory>
    <InlineData(1, "A")>
    <InlineData(26, "Z")>
    <InlineData(27, "AA")>
    <InlineData(53, "BA")>
    Public Sub ColumnNumbersAndLettersConvertBothWays(ByVal number As Integer, ByVal letters As String)
        Ui.Start()
        Ui.Run(Sub()
                   ' A form built on the window thread and never shown is enough for the
                   ' conversions.
                   Dim form As New frmSendSMS()
                   Assert.Equal(letters, form.XlColNumToStr(number))
                   Assert.Equal(number, form.XlColStrToNum("_#" & letters & "#_"))
                   form.Dispose()
               End Sub)
    End Sub
End Class
