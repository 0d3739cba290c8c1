Imports System.Reflection
Imports System.Threading
Imports Microsoft.Office.Interop
Imports Microsoft.Win32

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the tests' window work on one thread, as Excel does, answers each modal window the add-in
''' opens (message boxes, input boxes, dialogs) and gives every test a new sheet, registry, working
''' folder with a copy of the template database, and gateway.
''' </summary>
Public Module Ui
    ''' <summary>Per modal window, in order: a DialogResult, an InputBox's text, or an
    ''' Action(Of Form) that works the window. Message boxes left unanswered get OK.</summary>
    Public ReadOnly Answers As New Queue(Of Object)
    ''' <summary>The text of each message box and the title of each other modal window.</summary>
    Public ReadOnly Shown As New List(Of String)
    Public Gateway As SmsGateway.Gateway
    Public GatewayHost As String
    Private ReadOnly handled As New HashSet(Of Form)
    Private invoker As Control
    ''' <summary>What the work on a modal window threw; Run throws it once the window is closed.</summary>
    Private answerFailure As Exception

    Private Sub StartThreads()
        Dim ready As New ManualResetEvent(False)
        Dim ui As New Thread(Sub()
                                 invoker = New Control()
                                 invoker.CreateControl()
                                 Dim handle = invoker.Handle
                                 ready.Set()
                                 Application.Run()
                             End Sub) With {.IsBackground = True}
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        ready.WaitOne()
        Dim poller As New Thread(AddressOf AnswerDialogs) With {.IsBackground = True}
        poller.Start()
    End Sub

    ''' <summary>Runs the test's steps on the window thread; what they throw reaches the test, and
    ''' steps still running after two minutes fail it.</summary>
    Public Sub Run(ByVal steps As Action)
        If invoker Is Nothing Then StartThreads()
        Dim failure As Exception = Nothing
        Dim running = invoker.BeginInvoke(New MethodInvoker(Sub()
                                                                Try
                                                                    steps()
                                                                Catch ex As Exception
                                                                    failure = ex
                                                                End Try
                                                            End Sub))
        If Not running.AsyncWaitHandle.WaitOne(TimeSpan.FromMinutes(2)) Then Throw New TimeoutException("the window thread still works on the steps")
        If failure Is Nothing Then failure = answerFailure
        answerFailure = Nothing
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>Pumps the window thread's messages until done() holds.</summary>
    Public Sub WaitFor(ByVal done As Func(Of Boolean), Optional ByVal seconds As Integer = 30)
        Dim limit As Date = Now.AddSeconds(seconds)
        While Not done()
            If Now > limit Then Throw New TimeoutException("gave up waiting; shown: " & String.Join(" | ", Shown))
            Application.DoEvents()
            Thread.Sleep(20)
        End While
    End Sub

    Private Sub AnswerDialogs()
        Do
            Thread.Sleep(50)
            Dim forms As List(Of Form)
            Try
                forms = Application.OpenForms.Cast(Of Form).ToList()
            Catch ex As InvalidOperationException
                Continue Do
            End Try
            For Each f As Form In forms
                SyncLock handled
                    If Not f.Modal OrElse Not f.IsHandleCreated OrElse Not handled.Add(f) Then Continue For
                End SyncLock
                Dim field = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                SyncLock Shown
                    Shown.Add(If(field IsNot Nothing, field.GetValue(f), f.Text))
                End SyncLock
                Dim answer As Object = Nothing
                SyncLock Answers
                    If Answers.Count > 0 Then answer = Answers.Dequeue()
                End SyncLock
                Dim box As Form = f
                box.BeginInvoke(New MethodInvoker(Sub() Reply(box, answer)))
            Next
        Loop
    End Sub

    Private Sub Reply(ByVal f As Form, ByVal answer As Object)
        If TypeOf answer Is Action(Of Form) Then
            Try
                DirectCast(answer, Action(Of Form))(f)
            Catch ex As Exception
                answerFailure = ex
                f.Close()
            End Try
        ElseIf TypeOf answer Is String Then
            f.Controls.OfType(Of TextBox)().First().Text = answer
            f.DialogResult = DialogResult.OK
        ElseIf TypeOf answer Is DialogResult Then
            f.DialogResult = answer
        Else
            f.DialogResult = DialogResult.OK
        End If
        SyncLock handled
            handled.Remove(f)
        End SyncLock
    End Sub

    ''' <summary>A new start: an empty registry (test.runsettings keeps it apart from the user's), a working folder holding a copy of the template
    ''' database (strAddInPath is empty), a gateway on a free port, and Excel with a sheet of these
    ''' rows that has loaded the add-in. Returns the add-in's ribbon.</summary>
    Public Function Start(ByVal ParamArray rows()() As String) As Ribbon1
        Dim ribbon As Ribbon1 = Nothing
        Run(Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                    f.Dispose()
                Next
                DravoVo.Module1.strHostName = Nothing : DravoVo.Module1.strUserID = Nothing : DravoVo.Module1.strPassword = Nothing
                DravoVo.Module1.frmLoginInstance = Nothing : DravoVo.Module1.frmSendSMSInstance = Nothing
                For Each key As String In {"Software\JalviDex", "Software\Chartered Information System"}
                    Registry.CurrentUser.DeleteSubKeyTree(key, False)
                Next
                Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "dravovo-" & Guid.NewGuid().ToString("N"))
                IO.Directory.CreateDirectory(folder)
                IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SMSTemplate.mdb"), IO.Path.Combine(folder, "SMSTemplate.mdb"))
                Environment.CurrentDirectory = folder
                SyncLock Answers
                    Answers.Clear()
                End SyncLock
                SyncLock Shown
                    Shown.Clear()
                End SyncLock
                If Gateway IsNot Nothing Then Gateway.Stop()
                Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
                probe.Start()
                Dim port As Integer = CType(probe.LocalEndpoint, Net.IPEndPoint).Port
                probe.Stop()
                Gateway = New SmsGateway.Gateway(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "accounts.txt"))
                Gateway.Start(port)
                GatewayHost = "127.0.0.1:" & port
                Dim excel As New Excel.Application()
                Dim sheet As Excel.Worksheet = excel.ActiveWorkbook.ActiveSheet
                For r As Integer = 0 To rows.Length - 1
                    For c As Integer = 0 To rows(r).Length - 1
                        sheet.Cells(r + 1, c + 1).Value = rows(r)(c)
                    Next
                Next
                Dim addIn As New ThisAddIn(excel)
                addIn.LoadRibbons()
                ribbon = Globals.Ribbons.Ribbon1
            End Sub)
        Return ribbon
    End Function

    ''' <summary>Clicks "User Login" and works the login window the ribbon opens; closes it
    ''' after unless the work did.</summary>
    Public Sub WithLogin(ByVal ribbon As Ribbon1, ByVal work As Action(Of frmLogin))
        Answers.Enqueue(New Action(Of Form)(Sub(f)
                                                work(f)
                                                If f.Visible Then f.Close()
                                            End Sub))
        Run(Sub() ribbon.btnLogin.PerformClick())
    End Sub

    ''' <summary>The login the user does before sending, at the test's gateway: Proceed opens
    ''' the Send SMS window, which this returns.</summary>
    Public Function LogIn(ByVal ribbon As Ribbon1, Optional ByVal userID As String = "demo", Optional ByVal password As String = "demo123") As frmSendSMS
        WithLogin(ribbon, Sub(f) FillAndProceed(f, userID, password))
        Return frmSendSMSInstance
    End Function

    Public Sub FillAndProceed(ByVal login As frmLogin, Optional ByVal userID As String = "demo", Optional ByVal password As String = "demo123")
        Fill(login, userID, password)
        login.btnProceed.PerformClick()
    End Sub

    ''' <summary>Types the test gateway's host, the user ID and the password into the login window.</summary>
    Public Sub Fill(ByVal login As frmLogin, Optional ByVal userID As String = "demo", Optional ByVal password As String = "demo123")
        login.txtHostName.Text = GatewayHost
        login.txtUserID.Text = userID
        login.txtPassword.Text = password
    End Sub

    ''' <summary>Fills the Send SMS window's text and mobile column, clicks Submit and waits
    ''' until the submission ends.</summary>
    Public Sub Submit(ByVal form As frmSendSMS, ByVal text As String, Optional ByVal column As String = "B")
        Run(Sub()
                form.chkColHeaders.Checked = True
                form.cboMobileColNo.Text = column
                form.txtMsgText.Text = text
                form.btnSubmit.PerformClick()
                WaitFor(Function() Not Submitting(form))
            End Sub)
    End Sub

    ''' <summary>Whether the Send SMS window's submit thread still runs.</summary>
    Public Function Submitting(ByVal form As frmSendSMS) As Boolean
        Dim thread As Thread = GetType(frmSendSMS).GetField("bsThread", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form)
        Return thread IsNot Nothing AndAlso thread.IsAlive
    End Function

    Public Function Colour(ByVal cell As String) As Object
        Return Sheet().Range(cell).Interior.ColorIndex
    End Function

    Public Function Sheet() As Excel.Worksheet
        Return Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet
    End Function
End Module
