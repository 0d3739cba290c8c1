' Stand-in for the SMS gateway web site, which can't be had here: `SmsGateway.exe <port>
' <accounts file>` answers the add-in's requests on 127.0.0.1 and prints each one. The accounts
' file holds one account a line: user ID, password, balance, dynamic sender IDs allowed (1 or 0).

Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Xml

Public Class Gateway
    Public Class Account
        Public UserID, Password As String
        Public Balance As Integer
        Public DynamicSenderID As Boolean
    End Class

    Public Class SentItem
        Public LogID As Long
        Public UserID As String
        Public SentAt As Date
        Public Number, Text, ScheduleAt, SenderID As String
    End Class

    Private Const ServiceNamespace As String = "http://www.textservice.example/"
    Public ReadOnly Accounts As New Dictionary(Of String, Account)(StringComparer.OrdinalIgnoreCase)
    Public ReadOnly SentItems As New List(Of SentItem)
    Public ReadOnly Requests As New List(Of String)
    Private ReadOnly listener As New HttpListener()

    Public Shared Sub Main(ByVal args() As String)
        If args.Length < 2 Then
            Console.WriteLine("usage: SmsGateway.exe <port> <accounts file>")
            Exit Sub
        End If
        Dim gateway As New Gateway(args(1))
        gateway.Start(CInt(args(0)))
        Console.WriteLine("SMS gateway stand-in on http://127.0.0.1:" & args(0) & "/")
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    Public Sub New(ByVal accountsFile As String)
        For Each line As String In File.ReadAllLines(accountsFile)
            If line.Trim() = "" OrElse line.TrimStart().StartsWith("#") Then Continue For
            Dim f() As String = line.Split(","c)
            Accounts(f(0).Trim()) = New Account With {.UserID = f(0).Trim(), .Password = f(1).Trim(), _
                .Balance = CInt(f(2).Trim()), .DynamicSenderID = f(3).Trim() = "1"}
        Next
    End Sub

    Public Sub Start(ByVal port As Integer)
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        listener.Start()
        Dim worker As New Threading.Thread(AddressOf Serve) With {.IsBackground = True}
        worker.Start()
    End Sub

    Public Sub [Stop]()
        listener.Close()
    End Sub

    Private Sub Serve()
        While listener.IsListening
            Dim context As HttpListenerContext
            Try
                context = listener.GetContext()
            Catch ex As Exception
                Exit While
            End Try
            Dim contentType As String = "text/plain"
            Dim reply As String
            Try
                reply = Answer(context.Request, contentType)
            Catch ex As Exception
                reply = "Request Failed: " & ex.Message
            End Try
            Dim line As String = context.Request.HttpMethod & " " & context.Request.RawUrl & " -> " & reply
            SyncLock Requests
                Requests.Add(line)
            End SyncLock
            Console.WriteLine(line)
            Dim bytes() As Byte = Encoding.UTF8.GetBytes(reply)
            context.Response.ContentType = contentType & "; charset=utf-8"
            context.Response.ContentLength64 = bytes.Length
            context.Response.OutputStream.Write(bytes, 0, bytes.Length)
            context.Response.Close()
        End While
    End Sub

    Private Function Answer(ByVal request As HttpListenerRequest, ByRef contentType As String) As String
        Dim path As String = request.Url.AbsolutePath.ToLowerInvariant()
        Dim q = request.QueryString
        If request.HttpMethod = "POST" Then
            contentType = "text/xml"
            Using reader As New StreamReader(request.InputStream, Encoding.UTF8)
                Return SentItemsReport(reader.ReadToEnd())
            End Using
        End If
        Select Case path
            Case "/sms.aspx"
                Dim account As Account = Nothing
                Dim refused As String = Authenticate(q("ID"), q("Pwd"), account)
                If refused IsNot Nothing Then Return refused
                If q("IsDynamicSenderID") = "CHECK" Then Return If(account.DynamicSenderID, "1", "0")
                If q("PhNo") Is Nothing Then Return account.Balance.ToString()
                Return Send(account, q("PhNo"), q("Text"), q("ScheduleAt"), q("SenderID"))
            Case "/client/changepassword.aspx"
                Dim account As Account = Nothing
                If Authenticate(q("ID"), q("OldPwd"), account) IsNot Nothing Then Return "Existing Password is incorrect. Please retry"
                SyncLock Accounts
                    account.Password = q("NewPwd")
                End SyncLock
                Return "Password Change Successful."
            Case "/", "/client/purchaseonline.aspx"
                contentType = "text/html"
                Return "<html><body><h1>SMS gateway</h1><p>" & WebUtility.HtmlEncode(path) & "</p></body></html>"
        End Select
        Return "Request Failed"
    End Function

    ''' <summary>Nothing when the user ID and password fit an account, else the refusal.</summary>
    Private Function Authenticate(ByVal userID As String, ByVal password As String, ByRef account As Account) As String
        If String.IsNullOrEmpty(userID) OrElse String.IsNullOrEmpty(password) Then Return "UserID, Password is required"
        SyncLock Accounts
            If Not Accounts.TryGetValue(userID, account) OrElse account.Password <> password Then Return "Authentication Failed"
        End SyncLock
        Return Nothing
    End Function

    Private Function Send(ByVal account As Account, ByVal phoneNumbers As String, ByVal text As String, ByVal scheduleAt As String, ByVal senderID As String) As String
        Dim numbers() As String = phoneNumbers.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)
        If numbers.Length = 0 Then Return "Phone number is required"
        SyncLock Accounts
            If account.Balance < numbers.Length Then Return "Insufficient Balance: " & account.Balance & " SMS left"
            account.Balance -= numbers.Length
        End SyncLock
        SyncLock SentItems
            For Each number As String In numbers
                SentItems.Add(New SentItem With {.LogID = SentItems.Count + 1, .UserID = account.UserID, .SentAt = Now, _
                    .Number = number.Trim(), .Text = text, .ScheduleAt = scheduleAt, .SenderID = senderID})
            Next
        End SyncLock
        Return If(String.IsNullOrEmpty(scheduleAt), "Message Submitted", "Scheduled Successfully")
    End Function

    ''' <summary>Answers the BSSentItems SOAP request: the account's items of that day after the
    ''' start log ID.</summary>
    Private Function SentItemsReport(ByVal soap As String) As String
        Dim doc As New XmlDocument()
        doc.LoadXml(soap)
        Dim field = Function(name As String) doc.GetElementsByTagName(name, ServiceNamespace)(0)?.InnerText
        Dim result As New StringBuilder("<SentItems>")
        Dim account As Account = Nothing
        If Authenticate(field("strUserID"), field("strPwd"), account) Is Nothing Then
            Dim day As Date = XmlConvert.ToDateTime(field("dtDlrRptDate"), XmlDateTimeSerializationMode.Unspecified).Date
            Dim startLogID As Long = CLng(field("intStartLogID"))
            SyncLock SentItems
                For Each item As SentItem In SentItems
                    If item.UserID = account.UserID AndAlso item.SentAt.Date = day AndAlso item.LogID > startLogID Then
                        result.AppendFormat("<Item><LogID>{0}</LogID><SentAt>{1:s}</SentAt><PhNo>{2}</PhNo><Text>{3}</Text><ScheduleAt>{4}</ScheduleAt><SenderID>{5}</SenderID></Item>", _
                            item.LogID, item.SentAt, item.Number, Escaped(item.Text), Escaped(item.ScheduleAt), Escaped(item.SenderID))
                    End If
                Next
            End SyncLock
        Else
            result.Append("<Error>Authentication Failed</Error>")
        End If
        result.Append("</SentItems>")
        Return "<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/""><soap:Body>" & _
            "<BSSentItemsResponse xmlns=""" & ServiceNamespace & """><BSSentItemsResult>" & result.ToString() & _
            "</BSSentItemsResult></BSSentItemsResponse></soap:Body></soap:Envelope>"
    End Function

    Private Shared Function Escaped(ByVal text As String) As String
        Return If(text Is Nothing, "", Global.System.Security.SecurityElement.Escape(text))
    End Function
End Class
