Imports System.Data.OleDb
Imports System.Net
Imports System.IO
Imports System.Web.HttpUtility
Imports System.Threading
Imports Microsoft.Office.Interop

''' <summary>
''' Windows form hosted by the Excel add-in that sends SMS messages to mobile numbers read from one
''' column of the active worksheet. A message may contain column references such as _#B#_, and each
''' reference is replaced with that row's cell text. With references, each row is sent separately;
''' without them, numbers are grouped into comma-separated batches. Sending runs on a background
''' thread that reports back through SetControlPropertyValue, and rows are coloured as they are
''' rejected or sent. Message templates are kept in an Access database reached through OleDb.
''' </summary>
Public Class frmSendSMS
    ''' <summary>
    ''' The signature matches SetControlPropertyValue, so that method can pass itself to
    ''' Control.Invoke when it is called from the worker thread.
    ''' </summary>
    Private Delegate Sub SetControlValueCallback(ByVal oControl As Control, ByVal propName As String, ByVal propValue As Object)

    ''' <summary>
    ''' Character limits passed to CalcNoOfSMSSegment. The first of each pair is the capacity of a
    ''' message that fits in one SMS, and the second is the capacity of each segment once the text
    ''' is longer. The Uni pair applies when the text or the appended signature has any character
    ''' above Chr(127).
    ''' </summary>
    Private Const StdCharSingleSMSLen As Byte = 160
    Private Const StdCharSMSSegmentLen As Byte = 152
    Private Const UniCharSingleSMSLen As Byte = 70
    Private Const UniCharSMSSegmentLen As Byte = 67

    ''' <summary>
    ''' In ProcessMobileNo a new batch begins when the current one already holds this many numbers.
    ''' </summary>
    Private Const intMaxNosInSingleSubmit As Byte = 50      'Decides the Max Numbers in a single Bulk Submit
    ''' <summary>
    ''' Worker running DoDistinctSMS or DoBulkSMS; btnStop_Click and btnTotalNumbers_Click check
    ''' whether it is still alive.
    ''' </summary>
    Private bsThread As Thread
    ''' <summary>
    ''' DoBulkSMS waits on this for up to two seconds between batches, and btnStop_Click sets it so
    ''' the wait ends at once. Because it is auto-reset, one Set releases a single wait.
    ''' </summary>
    Private waiter As New Threading.AutoResetEvent(False)
    ''' <summary>
    ''' btnSubmit_Click sets this True and btnStop_Click clears it. Both worker loops test it at the
    ''' top of each row or batch, so a stop takes effect only between sends.
    ''' </summary>
    Private blnWorking As Boolean
    ''' <summary>
    ''' Sheet captured when the form loads. Every later read and colouring goes to this sheet, even
    ''' if the user activates another one.
    ''' </summary>
    Private SmsActiveSheet As Excel.Worksheet

    ''' <summary>
    ''' Column references found by ParseMsgText, stored from index 1 up to intColCount with the _#
    ''' and #_ markers kept, e.g. "_#C#_". Index 0 is unused.
    ''' </summary>
    Private ColsRefsInMsgText() As String
    Private intColCount As Integer = 0
    ''' <summary>
    ''' LoadTemplateList opens this and leaves it open. The template combo and button handlers open
    ''' it when it is closed and close it on exit.
    ''' </summary>
    Private cnTemplateDB As New OleDbConnection
    Private strSql As String

    ''' <summary>
    ''' First and last used column numbers of the sheet, set on load. PopulateRowHeadersList does
    ''' nothing while either is still 0.
    ''' </summary>
    Private intStartCol As Integer
    Private intEndCol As Integer
    ''' <summary>
    ''' Inclusive row range to process and the numeric column holding mobile numbers. The submit,
    ''' preview and count handlers recompute these before each run.
    ''' </summary>
    Private intNosColStartRow As Integer
    Private intNosColEndRow As Integer
    Private intMobileNoColNo As Integer
    ''' <summary>
    ''' One entry per batch, indexed from 0. strBulkNos holds the batch's numbers joined by commas,
    ''' and intBulkNosCount holds how many there are.
    ''' </summary>
    Private strBulkNos() As String
    Private intBulkNosCount() As Integer
    ''' <summary>
    ''' Sheet row of each number in a batch, indexed (position in batch, batch). The batch is the
    ''' second index because ReDim Preserve can only grow the last dimension. The first dimension's
    ''' 101 slots exceed the batch limit of 50.
    ''' </summary>
    Private intBulkValidNosRowIndex(100, 0) As Integer
    Private strSMSText As String
    ''' <summary>
    ''' Running total of numbers sent successfully. At the end of a bulk run it is compared with
    ''' intValidNosCount to tell whether every valid number went out.
    ''' </summary>
    Private intSubmitNosCount As Integer
    Private intNoOfSmsSegment As Integer
    Private intValidNosCount As Integer
    Private strGatewayResponse As String
    Private blnMessageSubmitted As Boolean
    Private blnMessageScheduled As Boolean
    ''' <summary>
    ''' ConstructMsgText sets this when a reference fails to resolve. Once the user agrees to
    ''' continue, blnIgnoreWrongColRef stops further prompts for that run.
    ''' </summary>
    Private blnWrongColRefDetected As Boolean = False
    Private blnIgnoreWrongColRef As Boolean = False

    ''' <summary>
    ''' Copy of the mobile column letters taken in btnSubmit_Click, used by the worker for colouring
    ''' so it does not read the combo box.
    ''' </summary>
    Private strMobileColNo As String

    ''' <summary>
    ''' Sets a property by name on a control from any thread. Off the UI thread it re-invokes itself
    ''' through Control.Invoke, which blocks until the UI thread runs it. On the UI thread it scans
    ''' the control's public properties by reflection and sets each one whose name matches, ignoring
    ''' case. An unknown name changes nothing.
    ''' </summary>
    Private Sub SetControlPropertyValue(ByVal oControl As Control, ByVal propName As String, ByVal propValue As Object)
        If oControl.InvokeRequired Then
            Dim d As New SetControlValueCallback(AddressOf SetControlPropertyValue)
            Dim args() As Object = New Object() {oControl, propName, propValue}
            oControl.Invoke(d, args)
        Else
            Dim ControlType As Type = oControl.GetType()
            Dim arrProperty() As System.Reflection.PropertyInfo = ControlType.GetProperties()
            For Each propertyInfo As System.Reflection.PropertyInfo In arrProperty
                If (propertyInfo.Name.ToUpper() = propName.ToUpper()) Then
                    propertyInfo.SetValue(oControl, propValue, Nothing)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Clears the shared instance reference once the form is disposed; Escape and Cancel hide the
    ''' form without disposing it.
    ''' </summary>
    Private Sub frmSendSMS_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        frmSendSMSInstance = Nothing
    End Sub

    Private Sub frmSendSMS_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.Escape Then
            Me.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Restores saved settings from the registry, reads the used columns of the active sheet, fills
    ''' the column lists and loads template names. Any error is logged and the next line then runs,
    ''' so a missing setting or a failure in one step does not stop the rest of the setup.
    ''' </summary>
    Private Sub frmSendSMS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error GoTo ErrorHandler

        lblSubmitMode.Text = ""
        lblProcessStatus.Text = ""
        SmsActiveSheet = Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet

        ' Val turns the stored string into a number, and a nonzero value checks the box. Setting
        ' chkColHeaders here raises CheckedChanged before intStartCol and intEndCol are set below.
        ' That is why PopulateRowHeadersList returns early while they are 0.
        chkColHeaders.Checked = Val(RegAccess.GetKeyValue("Software\Chartered Information System\CyleTec", _
                        "AxSendSMSDataHasColHdr"))
        optSubmitToSelection.Checked = Val(RegAccess.GetKeyValue("Software\Chartered Information System\CyleTec", _
                                                            "AxSubmitToSelection"))
        chkAppendSignature.Checked = Val(RegAccess.GetKeyValue("Software\Chartered Information System\CyleTec", _
                                                            "AxSendSMSAddSignature"))
        txtMsgText.Text = RegAccess.GetKeyValue("Software\Chartered Information System\CyleTec", _
                                                            "AxMsgText")
        txtSignature.Text = RegAccess.GetKeyValue("Software\Chartered Information System\CyleTec", "AxSendSMSSignature")

        ' The login form's load handler is run without showing the form, only to learn whether a
        ' sender ID may be entered.
        Dim objLogin As New frmLogin
        objLogin.frmLogin_Load(Me, New System.EventArgs)

        If objLogin.IsDynamicSenderID Then
            lblSenderID.Visible = True
            txtSenderID.Visible = True
        End If

        ' Column range of UsedRange. For example, a used range starting at column 2 and four
        ' columns wide gives intStartCol 2 and intEndCol 5.
        intStartCol = SmsActiveSheet.UsedRange.Column
        intEndCol = SmsActiveSheet.UsedRange.Column + SmsActiveSheet.UsedRange.Columns.Count - 1
        PopulateRowHeadersList()
        cnTemplateDB.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strAddInPath & "SMSTemplate.mdb;" & "Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
        LoadTemplateList()

        Dim ColNo As Integer
        For ColNo = intStartCol To intEndCol
            cboMobileColNo.Items.Add(XlColNumToStr(ColNo))
        Next
        cboMobileColNo.Text = RegAccess.GetKeyValue("Software\Chartered Information System\CyleTec", _
                                                    "AxSendSMSNosCol")
        ' The gateway host comes from the registry, with a fallback default. The logo is hidden
        ' for any other host, and both the logo and the link open this host.
        strHostName = RegAccess.GetKeyValue("Software\JalviDex\CyleTec", "SMSHostName")
        If strHostName.Trim() = "" Then
            strHostName = "www.textgateway.example"
        End If
        If UCase(strHostName) <> "WWW.TEXTGATEWAY.EXAMPLE" Then
            picLogo.Visible = False
        End If
        lnkWebsite.Text = strHostName

        txtMsgText.Focus()
        Exit Sub
ErrorHandler:
        ReportError()
        LogError("frmSendSMS - frmSendSMS_Load")
        Resume Next
    End Sub

    Private Sub chkColHeaders_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkColHeaders.CheckedChanged
        PopulateRowHeadersList()
    End Sub

    ''' <summary>
    ''' Lists the letters of each used column. When chkColHeaders is checked, the text of the first
    ''' used row is added as a caption, e.g. "B - Name". lstColList_MouseDoubleClick later inserts
    ''' the part before the first hyphen as a reference.
    ''' </summary>
    Protected Sub PopulateRowHeadersList()
        Dim strCol As String
        Dim ColNo As Integer
        ' The header row is the first row of UsedRange, which is not necessarily row 1.
        Dim strRow As String = SmsActiveSheet.UsedRange.Row
        If intStartCol = 0 Or intEndCol = 0 Then Exit Sub

        lstColList.Items.Clear()
        If chkColHeaders.Checked Then
            For ColNo = intStartCol To intEndCol
                strCol = XlColNumToStr(ColNo)
                If SmsActiveSheet.Cells(strRow, ColNo).Text.ToString.Trim() <> "" Then
                    strCol += " - " + SmsActiveSheet.Cells(strRow, ColNo).Text
                End If
                lstColList.Items.Add(strCol)
            Next
        Else
            For ColNo = intStartCol To intEndCol
                lstColList.Items.Add(XlColNumToStr(ColNo))
            Next
        End If
    End Sub

    ''' <summary>
    ''' Fills the template combo with distinct names from the Template table.
    ''' </summary>
    Private Sub LoadTemplateList()
        On Error GoTo ErrorHandler
        If cnTemplateDB.State = ConnectionState.Closed Then
            cnTemplateDB.Open()
        End If
        strSql = "SELECT DISTINCT TemplateName FROM Template "
        Dim comTemplate As New OleDbCommand(strSql, cnTemplateDB)

        Dim drTemplate As OleDbDataReader
        drTemplate = comTemplate.ExecuteReader()
        cboTemplate.Items.Clear()
        While drTemplate.Read()
            cboTemplate.Items.Add(drTemplate("TemplateName"))
        End While
        drTemplate.Close()
ExitHandler:
        Exit Sub
ErrorHandler:
        ReportError()
        LogError("frmSendSMS - LoadTemplateList")
        Resume ExitHandler
    End Sub

    ''' <summary>
    ''' Converts a 1-based column number to letters for columns 1 to 256, returning "" outside that
    ''' range. Above 26, the first letter comes from Int((n-1)/26) and the second from (n-1) Mod 26.
    ''' For 28, Int(27/26)=1 gives "A" and 27 Mod 26 + 1 = 2 gives "B", so the result is "AB". For
    ''' 52 the result is "AZ".
    ''' </summary>
    Public Function XlColNumToStr(ByVal Col_No As Integer) As String
        If Col_No < 1 Or Col_No > 256 Then
            XlColNumToStr = ""
        ElseIf Col_No < 27 Then
            XlColNumToStr = Chr(Col_No + 64)
        Else
            XlColNumToStr = Chr(Int((Col_No - 1) / 26) + 64) & Chr((Col_No - 1) Mod 26 + 1 + 64)
        End If
    End Function

    ''' <summary>
    ''' Inverse of XlColNumToStr for one or two upper-case letters. It strips the _# and #_ markers
    ''' first, so references from the message can be passed directly. "_#AB#_" becomes "AB", which
    ''' gives 1*26 + 2 = 28. Any other length leaves the function's default result of 0.
    ''' </summary>
    Public Function XlColStrToNum(ByVal strColName As String) As Integer
        strColName = strColName.Replace("_#", "").Replace("#_", "")
        If strColName.Length = 1 Then
            XlColStrToNum = Asc(strColName) - 64
        ElseIf strColName.Length = 2 Then
            XlColStrToNum = (Asc(strColName.Substring(0, 1)) - 64) * 26 + (Asc(strColName.Substring(1, 1)) - 64)
        End If
    End Function

    Private Sub lstColList_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstColList.MouseDoubleClick
        If lstColList.SelectedItem Is Nothing Then Exit Sub
        ' Inserts the reference at the caret, replacing any selection; the item "B - Name" gives
        ' "_#B#_".
        txtMsgText.SelectedText = "_#" + lstColList.SelectedItem.ToString.Split("-")(0).Trim + "#_"
        txtMsgText.Focus()
    End Sub

    ''' <summary>
    ''' Scans the message for references enclosed by "_#" and "#_" and stores them in
    ''' ColsRefsInMsgText from index 1, with intColCount as their number. It must run before
    ''' ConstructMsgText. A count of 0 makes btnSubmit_Click choose bulk sending rather than per-row
    ''' sending.
    ''' </summary>
    Protected Sub ParseMsgText()
        On Error GoTo ErrorHandler

        Dim i As Integer
        Dim intStartIndex As Integer
        Dim intEndIndex As Integer

        intColCount = 0
        blnWrongColRefDetected = False

        For i = 0 To txtMsgText.Text.Length - 1
            intStartIndex = txtMsgText.Text.IndexOf("_#", i)
            If intStartIndex >= 0 Then
                ' The array grows by one before the closing marker is checked. If no closing
                ' marker follows, the count is rolled back and scanning stops, so an unclosed "_#"
                ' stays as plain text.
                intColCount += 1
                ReDim Preserve ColsRefsInMsgText(intColCount)
                intEndIndex = txtMsgText.Text.IndexOf("#_", intStartIndex)
                If intEndIndex > 0 Then
                    ColsRefsInMsgText(intColCount) = txtMsgText.Text.Substring(intStartIndex, intEndIndex - intStartIndex + 2)
                Else
                    intColCount -= 1
                    Exit For
                End If
                ' With the loop's own increment, the next search starts two characters after
                ' intEndIndex, just past the "#_". For "Hi _#B#_ pay _#D#_", "_#B#_" and "_#D#_"
                ' are stored at indexes 1 and 2.
                i = intEndIndex + 1
            Else
                Exit For
            End If
        Next
ExitHandler:
        Exit Sub
ErrorHandler:
        ReportError()
        LogError("frmSendSMS - ParseMsgText")
        Resume ExitHandler
    End Sub

    ''' <summary>
    ''' Builds one row's message by replacing each stored reference with the displayed Text of that
    ''' row's cell in the referenced column. Replace changes every occurrence, so a reference used
    ''' twice is filled in on the first pass and the later pass finds nothing left.
    ''' </summary>
    Protected Function ConstructMsgText(ByVal intRow As Integer) As String
        On Error GoTo ErrorHandler

        Dim strMsgText As String
        Dim i As Integer

        Dim intColNo As Integer
        strMsgText = txtMsgText.Text
        For i = 1 To intColCount
            intColNo = XlColStrToNum(ColsRefsInMsgText(i))
            strMsgText = strMsgText.Replace(ColsRefsInMsgText(i), SmsActiveSheet.Cells(intRow, intColNo).Text)
        Next

        ConstructMsgText = strMsgText
ExitHandler:
        Exit Function
ErrorHandler:
        ' Runtime error 91 during a replacement marks the reference as wrong and resumes with the
        ' next reference. The message is still returned, and callers decide whether to continue.
        If Err.Number = 91 Then
            blnWrongColRefDetected = True
            Resume Next
        End If
        ReportError()
        LogError("frmSendSMS - ConstructMsgText")
        Resume ExitHandler
    End Function

    ''' <summary>
    ''' On Backspace just after a "#_" marker, removes the four characters before the caret and puts
    ''' the caret where they began. The key is not marked handled, so the Backspace then also acts
    ''' at the new caret position. The guard below keeps the Substring start from going negative.
    ''' </summary>
    Private Sub txtMsgText_KeyDown(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles txtMsgText.KeyDown
        On Error Resume Next
        If e.KeyCode = Keys.Back Then
            If txtMsgText.SelectionStart < 4 Then Exit Sub
            If txtMsgText.Text.Substring(txtMsgText.SelectionStart - 2, 2) = "#_" Then
                Dim intSelStart As Integer = txtMsgText.SelectionStart - 4
                txtMsgText.Text = txtMsgText.Text.Substring(0, txtMsgText.SelectionStart - 4) + txtMsgText.Text.Substring(txtMsgText.SelectionStart)
                txtMsgText.SelectionStart = intSelStart
            End If
        End If
    End Sub

    ''' <summary>
    ''' Recounts message length and SMS count for the label. The text and, when appended, the
    ''' signature are checked for any character above Chr(127); if one is found, the smaller Unicode
    ''' limits are used. The length counts references as typed, not as filled in for each row.
    ''' </summary>
    Private Sub txtMsgText_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMsgText.TextChanged
        Dim blnUniCharFound As Boolean
        Dim intCharLeft As Integer
        On Error GoTo ErrorHandler
        Dim intMsgLen As Integer
        Dim intSMSCount As Integer
        Dim i As Integer

        For i = 0 To txtMsgText.Text.Length - 1
            If txtMsgText.Text.Substring(i, 1) > Chr(127) Then
                blnUniCharFound = True
                Exit For
            End If
        Next

        'Parsed Message Length
        intMsgLen = txtMsgText.Text.Length

        If chkAppendSignature.Checked Then
            For i = 0 To txtSignature.Text.Length - 1
                If txtSignature.Text.Substring(i, 1) > Chr(127) Then
                    blnUniCharFound = True
                    Exit For
                End If
            Next
            intMsgLen += txtSignature.Text.Length
        End If
        If blnUniCharFound Then
            intSMSCount = CalcNoOfSMSSegment(intMsgLen, UniCharSingleSMSLen, UniCharSMSSegmentLen, intCharLeft)

            lblNoOfSMS.Text = Str(intSMSCount) + " SMS (" + Str(intCharLeft) + " characters left)" + " :: Total Unicode characters: " + Str(intMsgLen)
        Else
            intSMSCount = CalcNoOfSMSSegment(intMsgLen, StdCharSingleSMSLen, StdCharSMSSegmentLen, intCharLeft)
            lblNoOfSMS.Text = Str(intSMSCount) + " SMS (" + Str(intCharLeft) + " characters left)" + " :: Total Characters: " + Str(intMsgLen)
        End If
ExitHandler:
        Exit Sub
ErrorHandler:
        ReportError()
        LogError("frmSendSMS - txtMsgText_TextChanged")
        Resume ExitHandler
    End Sub

    ''' <summary>
    ''' Returns how many SMS a message needs and passes back the spare capacity through intCharLeft.
    ''' Up to SingleSMSLen it is one SMS; beyond that it is the length divided by the segment size,
    ''' rounded up. For 200 plain characters, Int(200/152)=1 plus 1 for the remainder gives 2,
    ''' leaving 2*152-200 = 104. An empty message gives 1 SMS with 160 left.
    ''' </summary>
    Private Function CalcNoOfSMSSegment(ByVal intMsgLen As Integer, ByVal SingleSMSLen As Integer, ByVal SMSSegmentLen As Integer, ByRef intCharLeft As Integer) As Byte
        Dim intSMSCount As Integer
        If intMsgLen <= SingleSMSLen Then
            intSMSCount = 1
            intCharLeft = SingleSMSLen * intSMSCount - intMsgLen

        Else
            intSMSCount = Int(intMsgLen / SMSSegmentLen) + IIf(intMsgLen Mod SMSSegmentLen <> 0, 1, 0)
            intCharLeft = SMSSegmentLen * intSMSCount - intMsgLen
        End If
        CalcNoOfSMSSegment = intSMSCount
    End Function

    Private Sub chkAppendSignature_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAppendSignature.CheckedChanged
        If chkAppendSignature.Checked Then
            txtSignature.Enabled = True
        Else
            txtSignature.Enabled = False
        End If
        ' Both signature handlers rerun the count so the label includes or drops the signature.
        txtMsgText_TextChanged(sender, New EventArgs)
    End Sub

    Private Sub txtSignature_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSignature.TextChanged
        txtMsgText_TextChanged(sender, New EventArgs)
    End Sub

    ''' <summary>
    ''' Sets the row range and mobile column, clears that column's colouring and parses references.
    ''' It then starts per-row sending when the message has references and bulk sending otherwise.
    ''' The sending runs on a background thread, so this handler returns while sending continues.
    ''' </summary>
    Private Sub btnSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubmit.Click
        On Error GoTo ErrorHandler
        Dim objLogin As frmLogin
        Dim objRange As Excel.Range
        If Not String.IsNullOrEmpty(cboMobileColNo.Text) Then
            lblProcessStatus.Text = "Preparing for Message Submit..."

            ' The login dialog is shown only when a credential or the host is still empty.
            If strUserID = "" Or strPassword = "" Or strHostName = "" Then
                objLogin = New frmLogin
                objLogin.ShowDialog()
            End If
            strMobileColNo = cboMobileColNo.Text

            lblErrorMsg.Visible = False
            blnWorking = True
            intMobileNoColNo = XlColStrToNum(cboMobileColNo.Text)
            ' For all rows, every used row is sent, skipping the first when it holds headers.
            ' Otherwise the rows of the current Excel selection are sent.
            If optSubmitToAll.Checked Then
                If (chkColHeaders.Checked) Then
                    intNosColStartRow = SmsActiveSheet.UsedRange.Row + 1
                Else
                    intNosColStartRow = SmsActiveSheet.UsedRange.Row
                End If
                intNosColEndRow = SmsActiveSheet.UsedRange.Row + SmsActiveSheet.UsedRange.Rows.Count - 1
            Else
                objRange = SmsActiveSheet.Cells.Application.Selection
                intNosColStartRow = objRange.Row
                intNosColEndRow = intNosColStartRow + objRange.Rows.Count - 1
            End If
            ' Resets the colour from the first used row down to the last row to send, clearing the
            ' previous run's colours before new ones are set.
            SmsActiveSheet.Range(cboMobileColNo.Text & SmsActiveSheet.UsedRange.Row.ToString, cboMobileColNo.Text & intNosColEndRow.ToString).Interior.ColorIndex = 0


            lblProcessStatus.ForeColor = Color.Black

            lblProcessStatus.Text = "Parsing Message Text..."
            Me.Update()
            ParseMsgText()

            btnSubmit.Enabled = False
            btnStop.Enabled = True


            ProgressBar1.Value = 0

            ' Val reads the leading number from the count label, e.g. " 2 SMS (...)" gives 2.
            intNoOfSmsSegment = Val(lblNoOfSMS.Text)
            If intColCount > 0 Then
                lblSubmitMode.Text = "Using Distinct Submit Mode..."

                Me.Update()
                DistinctSMSSubmit()
            Else
                lblSubmitMode.Text = "Using Bulk Submit Mode..."

                Me.Update()

                'Proceed to submit
                BulkSMSSubmit()
            End If
        Else
            MsgBox("Please Enter Mobile No. Column.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "SMS Excel Plugin - Error")


        End If
ExitHandler:
        Exit Sub
ErrorHandler:
        ReportError()
        LogError("frmSendSMS - btnSubmit_Click")
        Resume ExitHandler
    End Sub

    ''' <summary>
    ''' Resets counters and the progress bar, then starts DoDistinctSMS on a background thread. The
    ''' progress maximum is the number of rows in range, while the value shown later is the count of
    ''' successful sends.
    ''' </summary>
    Protected Sub DistinctSMSSubmit()
        On Error GoTo ErrorHandler
        Me.Cursor = Cursors.WaitCursor
        intValidNosCount = 0
        intSubmitNosCount = 0
        blnIgnoreWrongColRef = False
        ProgressBar1.Maximum = intNosColEndRow - intNosColStartRow + 1

        bsThread = New Thread(New ThreadStart(AddressOf DoDistinctSMS))
        bsThread.IsBackground = True
        bsThread.Start()
ExitHandler:
        Me.Cursor = Cursors.Default
        Exit Sub
ErrorHandler:
        ReportError()
        LogError("frmSendSMS - DistinctSMSSubmit")
        Resume ExitHandler
    End Sub

    ''' <summary>
    ''' Sends a separately built message to each valid number in range. Spaces are removed, one
    ''' leading 0 is stripped, and 91 is prefixed when 10 digits remain. Only 12-digit results
    ''' starting with 91 are sent; others are coloured with ColorIndex 3. For example, "0 98765
    ''' 43210" becomes "919876543210". Successful rows get ColorIndex 4, and a failure asks the user
    ''' whether to go on.
    ''' </summary>
    Private Sub DoDistinctSMS()

        Dim strMobileNo As String
        Dim intRow As Integer

        For intRow = intNosColStartRow To intNosColEndRow
            If blnWorking = False Then
                Exit For
            End If

            strMobileNo = SmsActiveSheet.Cells(intRow, intMobileNoColNo).value

            strMobileNo = Replace(strMobileNo, " ", "")
            If strMobileNo <> "" Then
                If strMobileNo.Substring(0, 1) = "0" Then
                    strMobileNo = Strings.Right(strMobileNo, Len(strMobileNo) - 1)
                End If
                If Len(strMobileNo) = 10 Then
                    strMobileNo = "91" + strMobileNo
                End If

                If Len(strMobileNo) <> 12 Then
                    SmsActiveSheet.Range(strMobileColNo & intRow.ToString).Interior.ColorIndex = 3
                ElseIf Strings.Left(strMobileNo, 2) <> "91" Then
                    SmsActiveSheet.Range(strMobileColNo & intRow.ToString).Interior.ColorIndex = 3
                Else
                    intValidNosCount += 1
                    strSMSText = ConstructMsgText(intRow)
                    If blnWrongColRefDetected And blnIgnoreWrongColRef = False Then
                        If MsgBox("Wrong Column Reference Detected, Continue with Submit?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical) = MsgBoxResult.No Then
                            Me.Cursor = Cursors.Default
                            Exit For
                        Else
                            blnIgnoreWrongColRef = True
                        End If
                    End If

                    If chkAppendSignature.Checked Then
                        strSMSText &= txtSignature.Text
                    End If

                    Me.SetControlPropertyValue(lblProcessStatus, "Text", "Submitting Row: " & intRow.ToString & " - " & strMobileNo & " - " & strSMSText)
                    If chkSchedule.Checked Then
                        strGatewayResponse = SubmitSMSToGateway(strMobileNo, strSMSText, dtScheduleTime.Text)
                    Else
                        strGatewayResponse = SubmitSMSToGateway(strMobileNo, strSMSText)
                    End If

                    ' A response counts as success only if it contains one of these two phrases.
                    ' An empty string, which SubmitSMSToGateway returns on error, is treated as
                    ' failure.
                    If strGatewayResponse.Contains("Message Submitted") Then
                        SmsActiveSheet.Range(strMobileColNo & intRow.ToString).Interior.ColorIndex = 4
                        intSubmitNosCount += 1
                    Else
                        If strGatewayResponse.Contains("Scheduled Successfully") Then
                            SmsActiveSheet.Range(strMobileColNo & intRow.ToString).Interior.ColorIndex = 4
                            intSubmitNosCount += 1
                        Else

                            If (MsgBox("Could not submitt message to '" & strMobileNo & "' in row no. " & intRow.ToString & vbCrLf & "Server Response: " & strGatewayResponse & vbCrLf & " Continue with next?", MsgBoxStyle.YesNo)) = MsgBoxResult.No Then
                                SetControlPropertyValue(lblErrorMsg, "Text", "Error submitting Msg at Row: " & intRow.ToString & vbCrLf & "  Server Response: " & strGatewayResponse)
                                Exit For
                            End If
                        End If
                    End If
                    ' Moves the Excel selection to the row after the one just handled, so the user
                    ' can follow progress in the sheet.
                    SmsActiveSheet.Application.Goto(SmsActiveSheet.Cells(intRow + 1, 1))
                    SetControlPropertyValue(ProgressBar1, "Value", intSubmitNosCount)
                End If
            End If
        Next

        SetControlPropertyValue(btnSubmit, "Enabled", True)
        SetControlPropertyValue(btnStop, "Enabled", False)

        SetControlPropertyValue(lblProcessStatus, "Text", "SMS Submitted/Scheduled Succussfully to " & intSubmitNosCount.ToString & " numbers.")
    End Sub

    ''' <summary>
    ''' Groups valid numbers into batches through ProcessMobileNo and builds the single shared
    ''' message text. It starts DoBulkSMS only when the first batch holds at least one number. The
    ''' arrays are reset first because ProcessMobileNo only grows them.
    ''' </summary>
    Protected Sub BulkSMSSubmit()
        On Error GoTo ErrorHandler
        Dim strStatus As String = ""
        Me.Cursor = Cursors.WaitCursor
        ReDim strBulkNos(0)
        ReDim intBulkNosCount(0)
        ReDim intBulkValidNosRowIndex(100, 0)
        intValidNosCount = 0
        lblProcessStatus.Text = "Verifying Mobile Numbers List..."
        ProcessMobileNo()
        lblProcessStatus.Text = "Communicating with SMS Gateway..."

        blnMessageSubmitted = False
        blnMessageScheduled = False
        intSubmitNosCount = 0
        ' The progress maximum is the number of batches; DoBulkSMS sets the value to the count of
        ' batches done.
        ProgressBar1.Maximum = strBulkNos.Length

        If intBulkNosCount(0) > 0 Then

            strSMSText = txtMsgText.Text
            If chkAppendSignature.Checked Then
                strSMSText += txtSignature.Text
            End If
            bsThread = New Thread(New ThreadStart(AddressOf DoBulkSMS))
            bsThread.IsBackground = True
            bsThread.Start()
        End If
ExitHandler:
        Me.Cursor = Cursors.Default
        Exit Sub
ErrorHandler:
        ReportError()
        LogError("frmSMS - BulkSMSSubmit")
        Resume ExitHandler
    End Sub

    ''' <summary>
    ''' Sends each batch's comma-separated numbers in one gateway call, pausing up to two seconds
    ''' between batches. Any response without a success phrase stops the run. Afterwards the status
    ''' line compares numbers sent with valid numbers and reports submission, scheduling or an
    ''' unreachable gateway.
    ''' </summary>
    Private Sub DoBulkSMS()
        Dim intCounter As Integer
        Dim intNosCounter As Integer

        For intCounter = 0 To strBulkNos.Length - 1
            If blnWorking = False Then
                Exit For
            End If

            strGatewayResponse = ""

            If chkSchedule.Checked Then
                strGatewayResponse = SubmitSMSToGateway(strBulkNos(intCounter), strSMSText, dtScheduleTime.Text)
            Else
                strGatewayResponse = SubmitSMSToGateway(strBulkNos(intCounter), strSMSText)
            End If


            If strGatewayResponse.Contains("Message Submitted") Then
                blnMessageSubmitted = True
            Else
                If strGatewayResponse.Contains("Scheduled Successfully") Then
                    blnMessageScheduled = True
                Else
                    SetControlPropertyValue(lblProcessStatus, "Text", "Server Response: " & strGatewayResponse)
                    Exit For
                End If
            End If

            ' The gateway returns one response per batch, so the whole batch counts as sent and
            ' every row in it is coloured with ColorIndex 4.
            intSubmitNosCount = intSubmitNosCount + intBulkNosCount(intCounter)
            For intNosCounter = 0 To intBulkNosCount(intCounter) - 1
                If intBulkValidNosRowIndex(intNosCounter, intCounter) > 0 Then
                    SmsActiveSheet.Range(strMobileColNo & intBulkValidNosRowIndex(intNosCounter, intCounter).ToString).Interior.ColorIndex = 4
                End If
            Next
            ' Selects the row after the batch's last number, which is stored at position count-1
            ' of this batch.
            SmsActiveSheet.Application.Goto(SmsActiveSheet.Cells(intBulkValidNosRowIndex(intBulkNosCount(intCounter) - 1, intCounter) + 1, 1))

            SetControlPropertyValue(lblProcessStatus, "Text", "Processed batch " & (intCounter + 1).ToString & " of " & strBulkNos.Length.ToString)

            SetControlPropertyValue(ProgressBar1, "Value", intCounter + 1)

            ' The wait ends after two seconds, or earlier when btnStop_Click sets the event.
            SyncLock waiter                 ' Acquire a lock
                waiter.WaitOne(2000, False) ' Wait for set.
            End SyncLock                    ' Release lock
        Next


        SetControlPropertyValue(btnSubmit, "Enabled", True)
        SetControlPropertyValue(btnStop, "Enabled", False)

        If ((InStr(strGatewayResponse, "Authentication Failed") Or InStr(strGatewayResponse, "UserID, Password is required")) <> 0) Then
            SetControlPropertyValue(lblProcessStatus, "Text", "Authentication Failed, Please Provide Valid UserID and Password")
            Me.Cursor = Cursors.Default
        Else
            ' A shortfall happens when the loop ended early through a stop or a failed batch. The
            ' success or schedule note is then appended after it.
            If intSubmitNosCount <> intValidNosCount Then
                SetControlPropertyValue(lblProcessStatus, "Text", "Could not complete the process...!  ")
            End If
            If blnMessageSubmitted Then
                SetControlPropertyValue(lblProcessStatus, "Text", lblProcessStatus.Text & " - Message(s) Submitted Successfully to " & intSubmitNosCount.ToString & " number(s).")
            Else
                If blnMessageScheduled Then
                    SetControlPropertyValue(lblProcessStatus, "Text", lblProcessStatus.Text & " - Message(s) Scheduled Successfully for delivery at " & dtScheduleTime.Text & " to " & intSubmitNosCount.ToString & " number(s).")
                Else
                    ' Neither flag set means no batch succeeded, which includes a first call that
                    ' ended in an error with an empty response.
                    SetControlPropertyValue(lblErrorMsg, "Text", "Gateway not reachable, please check your I-net Connection and try again.")
                    SetControlPropertyValue(lblErrorMsg, "Visible", True)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Walks the row range, normalises and validates numbers as DoDistinctSMS does, and fills the
    ''' batch arrays. With 120 valid numbers and a limit of 50, it yields batches of 50, 50 and 20,
    ''' recording each number's row in intBulkValidNosRowIndex. Invalid numbers are coloured and
    ''' left out. The total valid count is shown in txtPhNosCount.
    ''' </summary>
    Private Sub ProcessMobileNo()
        On Error GoTo ErrorHandler
        Dim strMobileNo As String
        Dim intNosCount As Integer = 0
        Dim intRow As Integer

        For intRow = intNosColStartRow To intNosColEndRow
            strMobileNo = SmsActiveSheet.Cells(intRow, intMobileNoColNo).value

            strMobileNo = Replace(strMobileNo, " ", "")
            If strMobileNo <> "" Then
                If strMobileNo.Substring(0, 1) = "0" Then
                    strMobileNo = Strings.Right(strMobileNo, Len(strMobileNo) - 1)
                End If
                If Len(strMobileNo) = 10 Then
                    strMobileNo = "91" + strMobileNo
                End If
                If Len(strMobileNo) <> 12 Then
                    SmsActiveSheet.Range(cboMobileColNo.Text & intRow.ToString).Interior.ColorIndex = 3
                ElseIf Strings.Left(strMobileNo, 2) <> "91" Then
                    SmsActiveSheet.Range(cboMobileColNo.Text & intRow.ToString).Interior.ColorIndex = 3
                Else
                    intValidNosCount += 1
                    ' A new batch is opened only when a valid number arrives and the current batch
                    ' is full, so no empty batch is added at the end.
                    If intBulkNosCount(intNosCount) >= intMaxNosInSingleSubmit Then
                        Me.Update()
                        intNosCount += 1
                        ReDim Preserve strBulkNos(intNosCount)
                        ReDim Preserve intBulkNosCount(intNosCount)
                        ReDim Preserve intBulkValidNosRowIndex(100, intNosCount)
                        intBulkNosCount(intNosCount) = 0
                    End If

                    intBulkValidNosRowIndex(intBulkNosCount(intNosCount), intNosCount) = intRow

                    If intBulkNosCount(intNosCount) = 0 Then
                        strBulkNos(intNosCount) = strMobileNo
                    Else
                        strBulkNos(intNosCount) = strBulkNos(intNosCount) & "," & strMobileNo
                    End If
                    intBulkNosCount(intNosCount) += 1
                End If
            End If
        Next
        txtPhNosCount.Text = intValidNosCount.ToString("N0")
ExitHandler:
        Me.Cursor = Cursors.Default
        Exit Sub
ErrorHandler:
        ReportError()
        LogError("frmSendSMS - ProcessMobileNo")
        Resume ExitHandler

    End Sub

    ''' <summary>
    ''' Sends one HTTP GET request to the gateway and returns the response body. User ID, password,
    ''' numbers, text and optional schedule time are passed as URL-encoded query values.
    ''' strMobileNos may hold several numbers separated by commas. On any error the result stays "",
    ''' which callers read as failure.
    ''' </summary>
    Protected Function SubmitSMSToGateway(ByVal strMobileNos As String, ByVal strTextMsg As String, Optional ByVal strScheduleDateTime As String = "") As String
        Dim strSMSGatewayURL As String
        Dim myStream As Stream
        Dim readStream As StreamReader
        Dim Url As Uri
        On Error GoTo ErrorHandler
        SubmitSMSToGateway = ""

        strSMSGatewayURL = "http://" & strHostName & "/SMS.aspx?Id=" & UrlEncode(strUserID) _
                                    & "&Pwd=" & UrlEncode(strPassword) & "&PhNo=" _
                                    & UrlEncode(strMobileNos) & "&Text=" & UrlEncode(strTextMsg) _
                                    & "&ScheduleAt=" & UrlEncode(strScheduleDateTime)

        ' The sender ID is added only when it is exactly six characters, the length
        ' txtSenderID_Validating allows.
        If txtSenderID.Text.Length = 6 Then
            strSMSGatewayURL &= "&SenderID=" & txtSenderID.Text
        End If

        Url = New Uri(strSMSGatewayURL)
        Dim myWebRequest As WebRequest = WebRequest.Create(Url)
        Dim myWebResponse As WebResponse = myWebRequest.GetResponse()
        myStream = myWebResponse.GetResponseStream()
        readStream = New StreamReader(myStream)
        Dim strResponse As String = readStream.ReadToEnd
        myWebResponse.Close()
        SubmitSMSToGateway = strResponse
ExitHandler:
        Exit Function
ErrorHandler:
        ReportError()
        LogError("frmSendSMS - SubmitSMSToGateway")
        Resume ExitHandler
    End Function

    ''' <summary>
    ''' Saves the form's settings to the registry for the next load, then hides the form instead of
    ''' closing it.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        RegAccess.SetKeyValue("Software\Chartered Information System\CyleTec", _
                                "AxSendSMSDataHasColHdr", Convert.ToByte(chkColHeaders.Checked))
        RegAccess.SetKeyValue("Software\Chartered Information System\CyleTec", _
                                "AxSendSMSNosCol", cboMobileColNo.Text)
        RegAccess.SetKeyValue("Software\Chartered Information System\CyleTec", _
                                "AxSendSMSAddSignature", Convert.ToByte(chkAppendSignature.Checked))
        RegAccess.SetKeyValue("Software\Chartered Information System\CyleTec", _
                                "AxSendSMSSignature", txtSignature.Text)
        RegAccess.SetKeyValue("Software\Chartered Information System\CyleTec", _
                                "AxMsgText", txtMsgText.Text)
        RegAccess.SetKeyValue("Software\Chartered Information System\CyleTec", _
                                "AxSubmitToSelection", Convert.ToByte(optSubmitToSelection.Checked))

        Me.Hide()

    End Sub

    Private Sub btnClearText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearText.Click
        txtMsgText.Text = ""
    End Sub

    ''' <summary>
    ''' Loads the selected template's text into the message box; setting the text also refreshes the
    ''' SMS count through TextChanged.
    ''' </summary>
    Private Sub cboTemplate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTemplate.SelectedIndexChanged
        On Error GoTo ErrorHandler
        strSql = "SELECT TemplateText FROM Template WHERE TemplateName= ?"
        If cnTemplateDB.State = ConnectionState.Closed Then
            cnTemplateDB.Open()
        End If

        Dim comText As New OleDbCommand(strSql, cnTemplateDB)
        comText.Parameters.AddWithValue("TemplateName", cboTemplate.Text)
        txtMsgText.Text = comText.ExecuteScalar
ExitHandler:
        If cnTemplateDB.State = ConnectionState.Open Then
            cnTemplateDB.Close()
        End If
        Exit Sub
ErrorHandler:
        ReportError()
        LogError("frmSendSMS - cboTemplate_SelectedIndexChanged")
        Resume ExitHandler
    End Sub

    ''' <summary>
    ''' Saves the message under a name. It first tries to update an existing template; if no single
    ''' row was updated, it inserts a new one and adds the name to the combo. An empty name,
    ''' including a cancelled input box, does nothing.
    ''' </summary>
    Private Sub btnSaveTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveTemplate.Click
        On Error GoTo ErrorHandler
        Dim strName As String = InputBox("Template Name", "Add Template", cboTemplate.Text)
        If strName = "" Then Exit Sub

        If cnTemplateDB.State = ConnectionState.Closed Then
            cnTemplateDB.Open()
        End If
        strSql = "UPDATE Template SET TemplateText = ? WHERE TemplateName = ?"
        Dim comText As New OleDbCommand(strSql, cnTemplateDB)
        ' OleDb binds "?" placeholders by position, not by name, so parameters must be added in
        ' placeholder order. The insert below adds its parameters in its own order for the same
        ' reason.
        comText.Parameters.AddWithValue("TemplateText", txtMsgText.Text)
        comText.Parameters.AddWithValue("TemplateName", strName)
        Dim intRecordCount As Integer = comText.ExecuteNonQuery

        If intRecordCount = 1 Then
            lblProcessStatus.Text = "Template Updated Successfully."
        Else
            strSql = "INSERT INTO Template (TemplateName, TemplateText) VALUES(?, ?)"
            comText = New OleDbCommand(strSql, cnTemplateDB)
            comText.Parameters.AddWithValue("TemplateName", strName)
            comText.Parameters.AddWithValue("TemplateText", txtMsgText.Text)
            intRecordCount = comText.ExecuteNonQuery

            If intRecordCount = 1 Then
                lblProcessStatus.Text = "Template Added Successfully."
                cboTemplate.Items.Add(strName)
                cboTemplate.Text = strName
            End If
        End If
ExitHandler:
        If cnTemplateDB.State = ConnectionState.Open Then
            cnTemplateDB.Close()
        End If
        Exit Sub

ErrorHandler:
        ReportError()
        LogError("frmSendSMS - btnSaveTemplate_Click")
        Resume ExitHandler
    End Sub

    ''' <summary>
    ''' Deletes the template named in the combo, and removes it from the list when exactly one row
    ''' was deleted.
    ''' </summary>
    Private Sub btnDeleteTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteTemplate.Click
        On Error GoTo ErrorHandler
        strSql = "DELETE FROM Template WHERE TemplateName= ?"
        If cnTemplateDB.State = ConnectionState.Closed Then
            cnTemplateDB.Open()
        End If

        Dim comText As New OleDbCommand(strSql, cnTemplateDB)
        comText.Parameters.AddWithValue("TemplateName", cboTemplate.Text)
        Dim intRecordCount As Integer = comText.ExecuteNonQuery
        If intRecordCount = 1 Then
            lblProcessStatus.Text = "Template Deleted Successfully."
            cboTemplate.Items.RemoveAt(cboTemplate.SelectedIndex)
        End If
ExitHandler:
        If cnTemplateDB.State = ConnectionState.Open Then
            cnTemplateDB.Close()
        End If
        Exit Sub
ErrorHandler:
        ReportError()
        LogError("frmSendSMS - btnDeleteTemplate_Click")
        Resume ExitHandler
    End Sub

    ''' <summary>
    ''' Counts valid numbers without sending, using the same range rules as submit. It returns at
    ''' once while a send thread is running, because ProcessMobileNo would reset and refill the
    ''' batch arrays that thread is reading.
    ''' </summary>
    Private Sub btnTotalNumbers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTotalNumbers.Click
        On Error GoTo ErrorHandler
        If bsThread IsNot Nothing AndAlso bsThread.IsAlive Then Exit Sub
        Dim objRange As Excel.Range
        If Not String.IsNullOrEmpty(cboMobileColNo.Text) Then
            Me.Cursor = Cursors.WaitCursor

            intMobileNoColNo = XlColStrToNum(cboMobileColNo.Text)
            If optSubmitToAll.Checked Then
                If (chkColHeaders.Checked) Then
                    intNosColStartRow = SmsActiveSheet.UsedRange.Row + 1
                Else
                    intNosColStartRow = SmsActiveSheet.UsedRange.Row
                End If
                intNosColEndRow = SmsActiveSheet.UsedRange.Row + SmsActiveSheet.UsedRange.Rows.Count - 1
            Else
                objRange = SmsActiveSheet.Cells.Application.Selection
                intNosColStartRow = objRange.Row
                intNosColEndRow = intNosColStartRow + objRange.Rows.Count - 1
            End If
            SmsActiveSheet.Range(cboMobileColNo.Text & SmsActiveSheet.UsedRange.Row.ToString, cboMobileColNo.Text & intNosColEndRow.ToString).Interior.ColorIndex = 0

            lblProcessStatus.ForeColor = Color.Black
            ReDim strBulkNos(0)
            ReDim intBulkNosCount(0)
            intValidNosCount = 0
            lblProcessStatus.Text = "Verifying Mobile Numbers List..."
            ProcessMobileNo()
            lblProcessStatus.Text = ""
        Else
            MsgBox("Please Enter Mobile No. Column.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "SMS Excel Plugin - Error")
        End If
ExitHandler:
        Me.Cursor = Cursors.Default
        Exit Sub
ErrorHandler:
        ReportError()
        LogError("frmSendSMS - btnTotalNumbers_Click")
        Resume ExitHandler
    End Sub

    Private Sub picLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picLogo.Click
        System.Diagnostics.Process.Start("http://" & strHostName)
    End Sub

    ''' <summary>
    ''' Builds every row's final message as DoDistinctSMS would and shows them in a preview grid,
    ''' without sending. The local strSMSText leaves the field used by a send thread unchanged. The
    ''' wrong-reference prompt is shown at most once per preview.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        On Error GoTo ErrorHandler
        Dim BulkSMSPrev As New frmPreviewSMS
        Dim strMobileNo As String
        Dim strSMSText As String
        Dim intRow As Integer
        Dim objRange As Excel.Range

        Me.Cursor = Cursors.WaitCursor
        blnIgnoreWrongColRef = False
        intMobileNoColNo = XlColStrToNum(cboMobileColNo.Text)
        If optSubmitToAll.Checked Then
            If (chkColHeaders.Checked) Then
                intNosColStartRow = SmsActiveSheet.UsedRange.Row + 1
            Else
                intNosColStartRow = SmsActiveSheet.UsedRange.Row
            End If
            intNosColEndRow = SmsActiveSheet.UsedRange.Row + SmsActiveSheet.UsedRange.Rows.Count - 1
        Else
            objRange = SmsActiveSheet.Cells.Application.Selection
            intNosColStartRow = objRange.Row
            intNosColEndRow = intNosColStartRow + objRange.Rows.Count - 1
        End If
        SmsActiveSheet.Range(cboMobileColNo.Text & SmsActiveSheet.UsedRange.Row.ToString, cboMobileColNo.Text & intNosColEndRow.ToString).Interior.ColorIndex = 0

        lblProcessStatus.ForeColor = Color.Black

        lblProcessStatus.Text = "Parsing Message Text..."

        ParseMsgText()

        intValidNosCount = 0

        For intRow = intNosColStartRow To intNosColEndRow
            strMobileNo = SmsActiveSheet.Cells(intRow, intMobileNoColNo).value

            strMobileNo = Replace(strMobileNo, " ", "")
            If strMobileNo <> "" Then
                If strMobileNo.Substring(0, 1) = "0" Then
                    strMobileNo = Strings.Right(strMobileNo, Len(strMobileNo) - 1)
                End If
                If Len(strMobileNo) = 10 Then
                    strMobileNo = "91" + strMobileNo
                End If

                If Len(strMobileNo) <> 12 Then
                    SmsActiveSheet.Range(cboMobileColNo.Text & intRow.ToString).Interior.ColorIndex = 3
                ElseIf Strings.Left(strMobileNo, 2) <> "91" Then
                    SmsActiveSheet.Range(cboMobileColNo.Text & intRow.ToString).Interior.ColorIndex = 3
                Else
                    intValidNosCount += 1

                    strSMSText = ConstructMsgText(intRow)
                    If blnWrongColRefDetected And blnIgnoreWrongColRef = False Then
                        If MsgBox("Wrong Column Reference Detected, Continue with Preview?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical) = MsgBoxResult.No Then
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        Else
                            blnIgnoreWrongColRef = True
                        End If
                    End If
                    If chkAppendSignature.Checked Then
                        strSMSText &= txtSignature.Text
                    End If
                    ' Each grid row holds the running valid count, the normalised number and the
                    ' message.
                    BulkSMSPrev.dgvSMS.Rows.Add(intValidNosCount, strMobileNo, strSMSText)
                End If
            End If

        Next

        BulkSMSPrev.lblTotalSMS.Text = lblNoOfSMS.Text


        BulkSMSPrev.ShowDialog()

ExitHandler:
        Me.Cursor = Cursors.Default

        Exit Sub
ErrorHandler:
        ReportError()
        LogError("frmSendSMS - btnPreview_Click")
        Resume ExitHandler
    End Sub

    Private Sub lnkWebsite_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkWebsite.LinkClicked
        System.Diagnostics.Process.Start("http://" & strHostName)
    End Sub


    ''' <summary>
    ''' Asks the worker to stop and waits for it, and setting the event ends a bulk pause early.
    ''' While waiting, DoEvents keeps the UI thread processing messages, so the worker's Invoke
    ''' calls through SetControlPropertyValue can complete. Without it, the worker could block on
    ''' the UI thread while the UI thread waits for the worker.
    ''' </summary>
    Private Sub btnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.Click
        lblErrorMsg.Visible = True
        lblErrorMsg.Text = "Trying to Stop submission. Application may not respond for few seconds..."
        Me.Update()
        blnWorking = False

        waiter.Set()
        Do While bsThread IsNot Nothing AndAlso bsThread.IsAlive
            System.Windows.Forms.Application.DoEvents()
            Thread.Sleep(50)
        Loop

        btnSubmit.Enabled = True
        btnStop.Enabled = False
        lblErrorMsg.Visible = False
    End Sub

    ''' <summary>
    ''' Accepts an empty sender ID or exactly six letters. Anything else cancels validation and
    ''' keeps focus in the box.
    ''' </summary>
    Private Sub txtSenderID_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSenderID.Validating
        If txtSenderID.Text <> "" Then
            If Not System.Text.RegularExpressions.Regex.IsMatch(txtSenderID.Text, "^[A-Za-z]{6}$") Then
                e.Cancel = True
            End If
        End If
    End Sub
End Class
