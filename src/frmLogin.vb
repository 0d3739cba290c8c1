Imports System.Net
Imports System.Web
Imports System.IO

Public Class frmLogin

#Region " Initializing form."
    ''' <summary>
    ''' Pressing Escape while the form has the key event closes the login window without saving
    ''' anything.
    ''' </summary>
    Private Sub frmLogin_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp

        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Restores the last-used host and the two "remember" choices from the stored settings, then
    ''' fills the user ID and password only when the shared variables are still empty, so values
    ''' already entered in this session win over stored ones.
    ''' </summary>
    Public Sub frmLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        strHostName = GetKeyValue("Software\JalviDex\CyleTec", "SMSHostName")
        ' The logo picture stays visible only when the saved host matches this one name, compared
        ' case-insensitively through UCase.
        If UCase(strHostName) <> "WWW.TEXTGATEWAY.EXAMPLE" Then
            picLogo.Visible = False
        End If
        txtHostName.Text = strHostName
        ' Stored flags are text: Val("1") gives 1 and so True, while a missing or empty value
        ' gives 0 and so False.
        chkRememberUserID.Checked = Convert.ToBoolean(Val(GetKeyValue("Software\JalviDex\CyleTec", "AxSendSMSRemID")))
        chkRememberPwd.Checked = Convert.ToBoolean(Val(GetKeyValue("Software\JalviDex\CyleTec", "AxSendSMSRemPwd")))
        If strUserID = "" And chkRememberUserID.Checked Then
            strUserID = GetKeyValue("Software\JalviDex\CyleTec", "BSAcID")

        End If
        txtUserID.Text = strUserID
        If strPassword = "" And chkRememberPwd.Checked Then
            strPassword = GetKeyValue("Software\JalviDex\CyleTec", "BSAcPwd")
        End If
        txtPassword.Text = strPassword
    End Sub
#End Region

#Region " Login form buttons coding."
    ''' <summary>
    ''' Switches from the login frame to the change-password frame and pre-fills the old password
    ''' from the login box; a user ID is required because the change request is keyed on it.
    ''' </summary>
    Private Sub btnChangePassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangePassword.Click
        If txtUserID.Text = "" Then
            MsgBox("Please specify UserID", MsgBoxStyle.Information)
            txtUserID.Focus()
            Exit Sub
        End If
        frLogin.Visible = False
        frChangePassword.Visible = True
        txtOldPassword.Text = txtPassword.Text
    End Sub
    Private Sub btnCancel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel1.Click
        Me.Close()
    End Sub
    Private Sub btnProceed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProceed.Click
        If txtHostName.Text = "" Then
            MsgBox("Please provide sms website name on which you have account", MsgBoxStyle.Exclamation)
            txtHostName.Focus()
            Exit Sub
        End If
        ' Copies the boxes into the shared variables that IsDynamicSenderID and the send form read
        ' later.
        strHostName = txtHostName.Text
        strUserID = txtUserID.Text
        strPassword = txtPassword.Text
        ' The host name is saved on every proceed; the ID and password are written only when their
        ' remember box is ticked.
        SetKeyValue("Software\JalviDex\CyleTec", "SMSHostName", strHostName)

        If chkRememberUserID.Checked Then
            SetKeyValue("Software\JalviDex\CyleTec", "BSAcID", strUserID)
        End If
        If chkRememberPwd.Checked Then
            SetKeyValue("Software\JalviDex\CyleTec", "BSAcPwd", strPassword)
        End If
        Me.Close()
        ' Reuses the existing send form if one is already open rather than creating a second one.
        If frmSendSMSInstance Is Nothing Then
            frmSendSMSInstance = New frmSendSMS
        End If
        frmSendSMSInstance.Show()
        frmSendSMSInstance.BringToFront()
    End Sub
    Private Sub chkRememberUserID_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRememberUserID.CheckedChanged
        ' Convert.ToByte(True) is 1, so the flag is stored as "1" or "0", the form that the Load
        ' handler reads back with Val.
        SetKeyValue("Software\JalviDex\CyleTec", "AxSendSMSRemID", CStr(Convert.ToByte(chkRememberUserID.Checked)))
    End Sub
    Private Sub chkRememberPwd_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRememberPwd.CheckedChanged
        SetKeyValue("Software\JalviDex\CyleTec", "AxSendSMSRemPwd", CStr(Convert.ToByte(chkRememberPwd.Checked)))
    End Sub
#End Region

#Region " Change password frame and its buttons coding."
    Private Sub btnSubmitPwdChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubmitPwdChange.Click

        ' Any failure in the web request jumps to ErrMsg, which reports and logs it and then
        ' resumes at ExitFunc to restore the cursor.
        On Error GoTo ErrMsg
        ' The check runs before the wait cursor is set, so a plain Exit Sub needs no cursor reset.
        If txtNewPassword1.Text <> txtNewPassword2.Text Then
            MsgBox("New Password and Confirm New Password must match", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        ' Each value is UrlEncoded so characters such as "&" become "%26" and cannot split the
        ' query; for example, a password "a&b" is sent as "a%26b".
        Dim strURL As String = "http://" & txtHostName.Text & "/Client/ChangePassword.aspx?ID=" & HttpUtility.UrlEncode(txtUserID.Text) & "&OldPwd=" & HttpUtility.UrlEncode(txtOldPassword.Text) & "&NewPwd=" & HttpUtility.UrlEncode(txtNewPassword1.Text)
        Dim MyUri As Uri
        Dim MyReq As WebRequest
        Dim MyResp As WebResponse
        Dim MyStr As Stream
        Dim MySR As StreamReader
        MyUri = New Uri(strURL)
        MyReq = WebRequest.Create(MyUri)
        MyResp = MyReq.GetResponse
        MyStr = MyResp.GetResponseStream
        MySR = New StreamReader(MyStr)

        ' The whole response body is read before the response is closed, because closing it ends
        ' the stream.
        Dim aStr As String = MySR.ReadToEnd
        MyResp.Close()
        ' The server's reply is matched as exact text, so any change in wording or spacing falls
        ' through to "Request Failed".
        If aStr = "Existing Password is incorrect. Please retry" Then
            MsgBox(aStr, MsgBoxStyle.Information)
            txtOldPassword.Focus()
        ElseIf aStr = "Password Change Successful." Then
            MsgBox(aStr, MsgBoxStyle.Information)
            ' The login box is cleared and the new password is kept in the shared variable; it is
            ' persisted only if remember-password is ticked.
            txtPassword.Text = ""
            strPassword = txtNewPassword1.Text
            If chkRememberPwd.Checked Then SetKeyValue("Software\JalviDex\CyleTec", "BSAcPwd", strPassword)
        Else
            MsgBox("Request Failed", MsgBoxStyle.Information)
        End If
        ' The frames switch back only when a response arrived; on an error Resume ExitFunc skips
        ' these lines and the change frame stays open.
        frChangePassword.Visible = False
        frLogin.Visible = True

' Both the normal path and the error path pass through here, so the wait cursor is always reset.
ExitFunc:
        Me.Cursor = Cursors.Default
        Exit Sub
ErrMsg:
        ReportError()
        LogError("frmLogin - btnSubmitPwdChange_Click")
        Resume ExitFunc
    End Sub
    Private Sub btnCancel2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel2.Click
        frChangePassword.Visible = False
        frLogin.Visible = True
    End Sub
    Private Sub txtNewPassword1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNewPassword1.GotFocus
        txtNewPassword1.SelectAll()
    End Sub
    Private Sub txtNewPassword2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNewPassword2.GotFocus
        txtNewPassword2.SelectAll()
    End Sub
    Private Sub txtOldPassword_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOldPassword.GotFocus
        txtOldPassword.SelectAll()
    End Sub
#End Region

#Region " Check balance button coding."
    ''' <summary>
    ''' Asks the server for the account's SMS balance using the values currently in the boxes, not
    ''' the shared variables.
    ''' </summary>
    Private Sub btnCheckBalance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckBalance.Click


        On Error GoTo ErrMsg

        If txtUserID.Text = "" Then
            MsgBox("Please provide UserID and Password", MsgBoxStyle.Exclamation)
            txtUserID.Focus()
            Exit Sub
        End If
        If txtPassword.Text = "" Then
            MsgBox("Please provide UserID and Password", MsgBoxStyle.Exclamation)
            txtPassword.Focus()
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor

        Dim strURL As String = "http://" & txtHostName.Text & "/sms.aspx?ID=" & HttpUtility.UrlEncode(txtUserID.Text) & "&Pwd=" & HttpUtility.UrlEncode(txtPassword.Text)
        Dim MyUri As Uri
        Dim MyReq As WebRequest
        Dim MyResp As WebResponse
        Dim MyStr As Stream
        Dim MySR As StreamReader
        MyUri = New Uri(strURL)
        MyReq = WebRequest.Create(MyUri)
        MyResp = MyReq.GetResponse
        MyStr = MyResp.GetResponseStream
        MySR = New StreamReader(MyStr)
        Dim aStr As String = MySR.ReadToEnd
        MyResp.Close()
        ' A numeric reply such as "250" is shown as the balance; any other text is taken as a
        ' server message, shown as is, and focus returns to the password box.
        If Not IsNumeric(aStr) Then
            MsgBox(aStr, MsgBoxStyle.Information)
            txtPassword.Focus()
        Else
            MsgBox("Your SMS Balance is : " & aStr, MsgBoxStyle.Information)
        End If

ExitFunc:
        Me.Cursor = Cursors.Default
        Exit Sub
ErrMsg:
        ReportError()
        LogError("frmLogin - btnCheckBalance_Click")
        Resume ExitFunc
    End Sub
#End Region

#Region " Form validation through textbox."
    Private Sub txtPassword_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPassword.GotFocus
        txtPassword.SelectAll()
    End Sub
    Private Sub txtUserID_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUserID.GotFocus
        txtUserID.SelectAll()
    End Sub

#End Region

#Region " Purchase online button and picturebox coding."
    Private Sub btnPurchaseOnline_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPurchaseOnline.Click
        ' The purchase page uses the host typed in the box, while the logo link below uses the
        ' saved host in strHostName.
        Process.Start("http://" & txtHostName.Text & "/Client/PurchaseOnline.aspx")
    End Sub
    Private Sub picLogo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picLogo.Click
        Process.Start("http://" & strHostName)
    End Sub

#End Region

#Region " Dispose matter."
    Private Sub btnProceed_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnProceed.Disposed
        ' The button is disposed together with the form, so clearing the shared reference here
        ' lets the next request create a fresh login form.
        frmLoginInstance = Nothing
    End Sub
#End Region

#Region " Sender ID check."
    ''' <summary>
    ''' Queries the server for the account's sender-ID setting using the shared host, ID and
    ''' password, so those must already be set by Load or Proceed.
    ''' </summary>
    Function IsDynamicSenderID() As Boolean
        On Error GoTo ErrMsg
        ' The result starts as False, so any error that jumps to ErrMsg also returns False.
        IsDynamicSenderID = False
        Dim strURL As String = "http://" & strHostName & "/sms.aspx?ID=" & HttpUtility.UrlEncode(strUserID) & "&Pwd=" & HttpUtility.UrlEncode(strPassword) & "&IsDynamicSenderID=CHECK"
        Dim MyUri As Uri
        Dim MyReq As WebRequest
        Dim MyResp As WebResponse
        Dim MyStr As Stream
        Dim MySR As StreamReader
        MyUri = New Uri(strURL)
        MyReq = WebRequest.Create(MyUri)
        MyResp = MyReq.GetResponse
        MyStr = MyResp.GetResponseStream
        MySR = New StreamReader(MyStr)

        Dim aStr As String = MySR.ReadToEnd
        MyResp.Close()
        ' Only an exact reply of "1" counts as True; "1 " or "true" would return False.
        If aStr = "1" Then
            IsDynamicSenderID = True
        End If

ExitFunc:
        Exit Function
ErrMsg:
        ReportError()
        LogError("frmLogin - IsDynamicSenderID")
        Resume ExitFunc
    End Function
#End Region

End Class
