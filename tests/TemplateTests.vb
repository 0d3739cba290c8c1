''' <summary>
''' Saves, lists, picks and deletes message templates in the Send SMS window, and answers each name
''' prompt from the queue. Templates live in the test's own copy of the database, so a template that
''' is still listed after the window is reopened must have been stored there.
''' </summary>
Public Class TemplateTests
    <Fact>
    Public Sub SaveChooseAndDeleteATemplate_SavedOnesListedAtTheNextStart()
        Dim ribbon As Ribbon1 = Ui.Start({"Name", "Mobile"})
        Dim form As frmSendSMS = Ui.LogIn(ribbon)
        ' The queued text fills the name prompt that the save opens.
        Ui.Answers.Enqueue("Greeting")
        Ui.Run(Sub()
                   form.txtMsgText.Text = "Hello _#A#_"
                   form.btnSaveTemplate.PerformClick()
                   Assert.Equal("Template Added Successfully.", form.lblProcessStatus.Text)
                   ' Dispose and a fresh ribbon click build a new window that reloads the list
                   ' from the database.
                   form.Dispose()
                   ribbon.btnSendSMS.PerformClick()
                   form = frmSendSMSInstance
                   Assert.Equal({"Greeting"}, form.cboTemplate.Items.Cast(Of Object).Select(Function(i) i.ToString()).ToArray())
                   form.btnClearText.PerformClick()
                   Assert.Equal("", form.txtMsgText.Text)
                   ' Choosing a template fills the message text.
                   form.cboTemplate.SelectedIndex = 0
                   Assert.Equal("Hello _#A#_", form.txtMsgText.Text)
                   form.btnDeleteTemplate.PerformClick()
                   Assert.Equal("Template Deleted Successfully.", form.lblProcessStatus.Text)
                   Assert.Empty(form.cboTemplate.Items)
               End Sub)
    End Sub

    <Fact>
    Public Sub SavingUnderAnExistingNameUpdatesThatTemplate()
        Dim ribbon As Ribbon1 = Ui.Start({"Name", "Mobile"})
        Dim form As frmSendSMS = Ui.LogIn(ribbon)
        ' Both saves prompt for a name, and giving the same name twice updates the template
        ' instead of adding one.
        Ui.Answers.Enqueue("Offer")
        Ui.Answers.Enqueue("Offer")
        Ui.Run(Sub()
                   form.txtMsgText.Text = "first"
                   form.btnSaveTemplate.PerformClick()
                   form.txtMsgText.Text = "second"
                   form.btnSaveTemplate.PerformClick()
                   Assert.Equal("Template Updated Successfully.", form.lblProcessStatus.Text)
                   Assert.Equal(1, form.cboTemplate.Items.Count)
                   form.txtMsgText.Text = ""
                   ' Going through -1 makes the switch to 0 a real change, so the selection
                   ' handler runs even if 0 was already selected.
                   form.cboTemplate.SelectedIndex = -1
                   form.cboTemplate.SelectedIndex = 0
                   Assert.Equal("second", form.txtMsgText.Text)
               End Sub)
    End Sub
End Class
