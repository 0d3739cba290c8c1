Imports System.Reflection

Public Class SendTests
    ''' <summary>
    ''' Rows 2 to 6 give three accepted numbers (B2, B3, B5) and two rejected ones (B4, B6).
    ''' 9876543210 is sent as 919876543210, and 09812345678 loses its 0 to become 919812345678.
    ''' Several tests depend on this exact split.
    ''' </summary>
    Private Shared ReadOnly Contacts()() As String = {
        New String() {"Name", "Mobile", "City"},
        New String() {"Asha", "9876543210", "Pune"},
        New String() {"Vikram", "09812345678", "Mumbai"},
        New String() {"Meera", "12345", "Chennai"},
        New String() {"Ravi", "919900112233", "Delhi"},
        New String() {"John", "441234567890", "London"}}

    Private Shared Function ManyNumbers(ByVal count As Integer) As String()()
        ' Builds a header row plus count numbered contacts. Each number is 98765432 followed by i
        ' as two digits, so i = 7 gives 9876543207, while i of 100 or more adds a third digit.
        Return {New String() {"Name", "Mobile"}}.Concat(Enumerable.Range(1, count).Select(Function(i) New String() {"N" & i, "98765432" & i.ToString("00")})).ToArray()
    End Function

    <Fact>
    Public Sub DoubleClickInsertsAPlaceholder_BackspaceRemovesItWhole_ClearEmpties()
        Dim form As frmSendSMS = Ui.LogIn(Ui.Start(Contacts))
        Ui.Run(Sub()
                   form.txtMsgText.Text = "Hi "
                   form.txtMsgText.SelectionStart = 3
                   ' Index 1 is column B, since without the headers box the list holds bare
                   ' letters.
                   form.lstColList.SelectedIndex = 1
                   ' OnMouseDoubleClick is protected, so reflection raises the double click. The
                   ' placeholder is inserted at the caret, position 3.
                   GetType(Control).GetMethod("OnMouseDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance) _
                       .Invoke(form.lstColList, {New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)})
                   Assert.Equal("Hi _#B#_", form.txtMsgText.Text)
                   ' "Hi _#B#_" is 8 characters, so 160 − 8 = 152 remain in the first part.
                   Assert.StartsWith(" 1 SMS ( 152 characters left)", form.lblNoOfSMS.Text)
                   form.txtMsgText.SelectionStart = form.txtMsgText.Text.Length
                   ' WM_KEYDOWN, WM_CHAR and WM_KEYUP with wParam 8, the Backspace key, go through
                   ' the text box's window procedure so its key handlers run as for a real press.
                   ' With the caret right after the placeholder, all of it is removed.
                   For Each code As Integer In {&H100, &H102, &H101}
                       GetType(TextBox).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance) _
                           .Invoke(form.txtMsgText, {Message.Create(form.txtMsgText.Handle, code, New IntPtr(8), IntPtr.Zero)})
                   Next
                   Assert.Equal("Hi ", form.txtMsgText.Text)
                   form.btnClearText.PerformClick()
                   Assert.Equal("", form.txtMsgText.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub SMSPartsAre160Or152PerPart_70Or67WithUnicode_SignatureCounts()
        Dim form As frmSendSMS = Ui.LogIn(Ui.Start(Contacts))
        Ui.Run(Sub()
                   form.txtMsgText.Text = New String("a"c, 160)
                   ' One plain part holds 160 characters. Past that each part holds 152, so 161
                   ' characters take 2 parts and leave 304 − 161 = 143.
                   Assert.StartsWith(" 1 SMS ( 0 characters left)", form.lblNoOfSMS.Text)
                   form.txtMsgText.Text = New String("a"c, 161)
                   Assert.StartsWith(" 2 SMS ( 143 characters left)", form.lblNoOfSMS.Text)
                   ' U+0905 is a Devanagari letter, which switches the count to Unicode. One part
                   ' holds 70; past that each part holds 67, so 71 characters leave 134 − 71 = 63.
                   form.txtMsgText.Text = New String(ChrW(&H905), 70)
                   Assert.StartsWith(" 1 SMS ( 0 characters left) :: Total Unicode", form.lblNoOfSMS.Text)
                   form.txtMsgText.Text = New String(ChrW(&H905), 71)
                   Assert.StartsWith(" 2 SMS ( 63 characters left)", form.lblNoOfSMS.Text)
                   form.txtMsgText.Text = New String("a"c, 155)
                   form.txtSignature.Text = "-Shop!"
                   ' The signature is not counted until the append box is ticked, so 155
                   ' characters leave 5. With its six characters added, the total of 161 needs two
                   ' parts and leaves 143.
                   Assert.StartsWith(" 1 SMS ( 5 characters left)", form.lblNoOfSMS.Text)
                   form.chkAppendSignature.Checked = True
                   Assert.StartsWith(" 2 SMS ( 143 characters left)", form.lblNoOfSMS.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub TotalNumbersMarksInvalidOnesRedAndCountsTheValid()
        Dim form As frmSendSMS = Ui.LogIn(Ui.Start(Contacts))
        Ui.Run(Sub()
                   ' No mobile column is chosen for this first click, which raises the message
                   ' asserted at the end.
                   form.btnTotalNumbers.PerformClick()
                   form.chkColHeaders.Checked = True
                   form.cboMobileColNo.Text = "B"
                   form.btnTotalNumbers.PerformClick()
                   Assert.Equal("3", form.txtPhNosCount.Text)
                   ' With headers on, counting starts at row 2. The rejected B4 and B6 get
                   ' ColorIndex 3, while the accepted cells read 0.
                   Assert.Equal({0, 0, 3, 0, 3}, {"B2", "B3", "B4", "B5", "B6"}.Select(Function(c) CInt(Ui.Colour(c))).ToArray())
               End Sub)
        Assert.Equal("Please Enter Mobile No. Column.", Ui.Shown.Last())
    End Sub

    <Fact>
    Public Sub SelectedRangeCountsOnlyTheSelectedRows()
        Dim form As frmSendSMS = Ui.LogIn(Ui.Start(Contacts))
        Ui.Run(Sub()
                   ' The selection A4:C6 covers Meera, Ravi and John, and only Ravi's number is
                   ' accepted.
                   Globals.ThisAddIn.Application.Selection = Ui.Sheet().Range("A4", "C6")
                   form.optSubmitToSelection.Checked = True
                   form.cboMobileColNo.Text = "B"
                   form.btnTotalNumbers.PerformClick()
                   Assert.Equal("1", form.txtPhNosCount.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub PreviewFillsEachRowsPlaceholdersAndAppendsTheSignature()
        Dim form As frmSendSMS = Ui.LogIn(Ui.Start(Contacts))
        Dim rows As New List(Of String)
        ' The preview is modal, so reading it is queued as the answer the poller applies to it.
        ' Cell 1 holds the number and cell 2 the filled-in text.
        Ui.Answers.Enqueue(New Action(Of Form)(Sub(f)
                                                   For Each row As DataGridViewRow In CType(f, frmPreviewSMS).dgvSMS.Rows
                                                       rows.Add(row.Cells(1).Value & " " & row.Cells(2).Value)
                                                   Next
                                                   f.Close()
                                               End Sub))
        Ui.Run(Sub()
                   form.chkColHeaders.Checked = True
                   form.cboMobileColNo.Text = "B"
                   ' _#A#_ and _#C#_ take each row's name and city. Rows with rejected numbers do
                   ' not appear in the preview.
                   form.txtMsgText.Text = "Hi _#A#_ from _#C#_"
                   form.chkAppendSignature.Checked = True
                   form.txtSignature.Text = " -Shop"
                   form.btnPreview.PerformClick()
               End Sub)
        Assert.Equal({"919876543210 Hi Asha from Pune -Shop", "919812345678 Hi Vikram from Mumbai -Shop", "919900112233 Hi Ravi from Delhi -Shop"}, rows.ToArray())
    End Sub

    <Fact>
    Public Sub APlaceholderNamingNoColumnAsksWhetherToGoOn_AnUnclosedOneStaysText()
        Dim form As frmSendSMS = Ui.LogIn(Ui.Start(Contacts))
        ' No answers the question raised by _##_, which names no column.
        Ui.Answers.Enqueue(DialogResult.No)
        Ui.Run(Sub()
                   form.cboMobileColNo.Text = "B"
                   form.txtMsgText.Text = "Hi _##_"
                   form.btnPreview.PerformClick()
               End Sub)
        Assert.Equal("Wrong Column Reference Detected, Continue with Preview?", Ui.Shown.Last())
        Dim text As String = Nothing
        ' An unclosed _#A raises no question, so this queued work goes to the preview window,
        ' where the text stays literal.
        Ui.Answers.Enqueue(New Action(Of Form)(Sub(f)
                                                   text = CType(f, frmPreviewSMS).dgvSMS.Rows(0).Cells(2).Value
                                                   f.Close()
                                               End Sub))
        Ui.Run(Sub()
                   form.txtMsgText.Text = "Hi _#A"
                   form.btnPreview.PerformClick()
               End Sub)
        Assert.Equal("Hi _#A", text)
    End Sub

    <Fact>
    Public Sub BulkSubmitSendsTheValidNumbersAndTurnsTheirRowsGreen()
        Dim form As frmSendSMS = Ui.LogIn(Ui.Start(Contacts))
        Ui.Submit(form, "Hello")
        ' One text goes to every accepted number in sheet order.
        Assert.Equal({"919876543210", "919812345678", "919900112233"}, Ui.Gateway.SentItems.Select(Function(i) i.Number).ToArray())
        Assert.All(Ui.Gateway.SentItems, Sub(i) Assert.Equal("Hello", i.Text))
        ' Sent rows get ColorIndex 4, and rejected rows keep 3 from the check.
        Assert.Equal({4, 4, 3, 4, 3}, {"B2", "B3", "B4", "B5", "B6"}.Select(Function(c) CInt(Ui.Colour(c))).ToArray())
        Assert.EndsWith("Message(s) Submitted Successfully to 3 number(s).", form.lblProcessStatus.Text)
    End Sub

    <Fact>
    Public Sub FiftyOneNumbersGoInTwoRequests()
        Dim form As frmSendSMS = Ui.LogIn(Ui.Start(ManyNumbers(51)))
        Ui.Submit(form, "Hello")
        ' The 51 numbers reach the gateway in two send requests.
        Dim sends = Ui.Gateway.Requests.Where(Function(r) r.StartsWith("GET /SMS.aspx")).ToArray()
        Assert.Equal(2, sends.Length)
        Assert.Equal(51, Ui.Gateway.SentItems.Count)
        Assert.EndsWith("to 51 number(s).", form.lblProcessStatus.Text)
    End Sub

    <Fact>
    Public Sub ScheduledBulkSubmitForwardsTheTime()
        Dim form As frmSendSMS = Ui.LogIn(Ui.Start(Contacts))
        Ui.Run(Sub() form.chkSchedule.Checked = True)
        Ui.Submit(form, "Hello")
        ' Each sent item carries the schedule picker's text as its time.
        Assert.All(Ui.Gateway.SentItems, Sub(i) Assert.Equal(form.dtScheduleTime.Text, i.ScheduleAt))
        Assert.Contains("Scheduled Successfully for delivery at " & form.dtScheduleTime.Text & " to 3 number(s).", form.lblProcessStatus.Text)
    End Sub

    <Fact>
    Public Sub AWrongPasswordIsReported()
        ' The gateway refuses demo with this password, so nothing is sent.
        Dim form As frmSendSMS = Ui.LogIn(Ui.Start(Contacts), "demo", "wrong")
        Ui.Submit(form, "Hello")
        Assert.Equal("Authentication Failed, Please Provide Valid UserID and Password", form.lblProcessStatus.Text)
        Assert.Empty(Ui.Gateway.SentItems)
    End Sub

    <Fact>
    Public Sub AGatewayThatCannotBeReachedIsReported()
        Dim form As frmSendSMS = Ui.LogIn(Ui.Start(Contacts))
        ' With the gateway stopped, requests fail. The error is also written to ErrorLog.txt in
        ' the working folder that Start set, tagged with the form and method.
        Ui.Gateway.Stop()
        Ui.Submit(form, "Hello")
        Assert.Equal("Gateway not reachable, please check your I-net Connection and try again.", form.lblErrorMsg.Text)
        Assert.Contains("frmSendSMS - SubmitSMSToGateway", IO.File.ReadAllText("ErrorLog.txt"))
    End Sub

    <Fact>
    Public Sub NotLoggedInTheLoginWindowComesFirst()
        Dim ribbon As Ribbon1 = Ui.Start(Contacts)
        Ui.Run(Sub() ribbon.btnSendSMS.PerformClick())
        ' This answer is queued only after the ribbon click has returned, so it works the login
        ' window that opens during Submit. Its Proceed lets the submission go on.
        Ui.Answers.Enqueue(New Action(Of Form)(Sub(f) Ui.FillAndProceed(f)))
        Ui.Submit(frmSendSMSInstance, "Hello")
        Assert.Equal(3, Ui.Gateway.SentItems.Count)
        ' Submit is enabled again once the submission ends.
        Ui.Run(Sub() Assert.True(frmSendSMSInstance.btnSubmit.Enabled))
    End Sub

    <Fact>
    Public Sub DistinctSubmitSendsEachRowItsOwnText_ScheduledLikewise()
        Dim form As frmSendSMS = Ui.LogIn(Ui.Start(Contacts))
        Ui.Run(Sub() form.chkSchedule.Checked = True)
        ' The placeholder gives each row its own message, so each accepted row is sent separately,
        ' scheduled too.
        Ui.Submit(form, "Hi _#A#_")
        Assert.Equal({"Hi Asha", "Hi Vikram", "Hi Ravi"}, Ui.Gateway.SentItems.Select(Function(i) i.Text).ToArray())
        Assert.All(Ui.Gateway.SentItems, Sub(i) Assert.Equal(form.dtScheduleTime.Text, i.ScheduleAt))
        Assert.Equal(4, CInt(Ui.Colour("B5")))
        Assert.Equal("SMS Submitted/Scheduled Succussfully to 3 numbers.", form.lblProcessStatus.Text)
    End Sub

    <Fact>
    Public Sub ARefusedRowAsksWhetherToGoOn()
        ' The low account takes the first message and refuses Vikram's in sheet row 3. Answering
        ' No to the continue question stops the run, leaving one sent item.
        Dim form As frmSendSMS = Ui.LogIn(Ui.Start(Contacts), "low", "low123")
        Ui.Answers.Enqueue(DialogResult.No)
        Ui.Submit(form, "Hi _#A#_")
        Assert.StartsWith("Could not submitt message to '919812345678' in row no. 3", Ui.Shown.Last())
        Assert.StartsWith("Error submitting Msg at Row: 3", form.lblErrorMsg.Text)
        Assert.Equal(1, Ui.Gateway.SentItems.Count)
    End Sub

    <Fact>
    Public Sub StopEndsARunningSubmission()
        ' 120 numbers give the submission more than one request to make, so it can be stopped
        ' partway.
        Dim form As frmSendSMS = Ui.LogIn(Ui.Start(ManyNumbers(120)))
        Ui.Run(Sub()
                   form.chkColHeaders.Checked = True
                   form.cboMobileColNo.Text = "B"
                   form.txtMsgText.Text = "Hello"
                   form.btnSubmit.PerformClick()
                   ' WaitFor pumps the window thread's messages while the submit thread works, so
                   ' the stop can be clicked from inside Run.
                   Ui.WaitFor(Function() Ui.Gateway.SentItems.Count >= 50)
                   form.btnStop.PerformClick()
                   Assert.True(form.btnSubmit.Enabled)
               End Sub)
        ' Exactly 50 arrived, so nothing more reached the gateway after the stop.
        Assert.Equal(50, Ui.Gateway.SentItems.Count)
    End Sub

    <Fact>
    Public Sub CloseSavesTheOptionsForTheNextOpening()
        Dim ribbon As Ribbon1 = Ui.Start(Contacts)
        Dim form As frmSendSMS = Ui.LogIn(ribbon)
        Ui.Run(Sub()
                   form.chkColHeaders.Checked = True
                   form.cboMobileColNo.Text = "B"
                   form.chkAppendSignature.Checked = True
                   form.txtSignature.Text = " -Shop"
                   form.txtMsgText.Text = "Hello"
                   form.optSubmitToSelection.Checked = True
                   ' Cancel hides the window. After Dispose, the ribbon click builds a new
                   ' instance, so its values come from what closing saved.
                   form.btnCancel.PerformClick()
                   Assert.False(form.Visible)
                   form.Dispose()
                   ribbon.btnSendSMS.PerformClick()
                   form = frmSendSMSInstance
                   Assert.True(form.chkColHeaders.Checked)
                   Assert.Equal("B", form.cboMobileColNo.Text)
                   Assert.True(form.chkAppendSignature.Checked)
                   Assert.Equal(" -Shop", form.txtSignature.Text)
                   Assert.Equal("Hello", form.txtMsgText.Text)
                   Assert.True(form.optSubmitToSelection.Checked)
               End Sub)
    End Sub

    <Fact>
    Public Sub OnlySixLettersPassTheSenderIDAndGoWithEachMessage()
        Dim form As frmSendSMS = Ui.LogIn(Ui.Start(Contacts))
        Ui.Run(Sub()
                   form.txtSenderID.Text = "AB12CD"
                   ' ValidateChildren returns False when a Validating handler cancels. A sender ID
                   ' with digits is refused, and six letters pass.
                   Assert.False(form.ValidateChildren())
                   form.txtSenderID.Text = "ABCDEF"
                   Assert.True(form.ValidateChildren())
               End Sub)
        Ui.Submit(form, "Hello")
        ' The accepted sender ID travels with every sent item.
        Assert.All(Ui.Gateway.SentItems, Sub(i) Assert.Equal("ABCDEF", i.SenderID))
    End Sub
End Class
