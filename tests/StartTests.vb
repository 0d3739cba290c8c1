Public Class StartTests
    <Fact>
    Public Sub J1_TheAddInsRibbonTabShowsItsTwoButtons()
        Dim ribbon As Ribbon1 = Ui.Start({"Name", "Mobile"})
        Assert.Equal("SMSPlugin", ribbon.Tabs(0).Label)
        Assert.Equal({"User Login", "Send SMS"}, ribbon.Tabs(0).Groups(0).Items.Select(Function(i) i.Label).ToArray())
    End Sub

    <Fact>
    Public Sub J3_ProceedSavesTheHostAndOpensSendSMS()
        Dim ribbon As Ribbon1 = Ui.Start({"Name", "Mobile"}, {"Asha", "9876543210"})
        Ui.LogIn(ribbon)
        Ui.Run(Sub()
                   Assert.True(frmSensSMSInstance.Visible)
                   Assert.Equal(Ui.GatewayHost, frmSensSMSInstance.lnkWebsite.Text)
               End Sub)
    End Sub
End Class
