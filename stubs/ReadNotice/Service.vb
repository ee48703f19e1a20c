'Stand-in for the read-notice web service at www.readnotice.example, which can't be had here.
'It listens on port 80 of the address that name resolves to (127.0.0.1 through the hosts line),
'takes its accounts as email and password pairs from its command line and keeps all else in memory.
Imports System.Net
Imports System.Text
Imports System.Threading

Public Class TrackedMessage
    Public Hash, Subject, Sender, Recipient As String
    Public Sent As DateTime
    Public Opened, Told As Boolean
End Class

Public Class Account
    Public Password As String
    Public Premium As Boolean
    Public Notifications As Boolean 'off, as the Command Center's switch starts
    Public ReadOnly Messages As New List(Of TrackedMessage)
End Class

Public Class Service
    Public Shared ReadOnly Accounts As New Dictionary(Of String, Account)
    Private Shared ReadOnly BlankGif As Byte() = Convert.FromBase64String("R0lGODlhAQABAIAAAAAAAP///yH5BAEAAAAALAAAAAABAAEAAAIBRAA7")
    Private Shared listener As HttpListener

    Public Shared Sub Main(args As String())
        Start(args)
        Console.WriteLine("Read-notice stand-in on http://www.readnotice.example/ for " & String.Join(", ", Accounts.Keys))
        Thread.Sleep(Timeout.Infinite)
    End Sub

    Public Shared Sub Start(args As String())
        For i As Integer = 0 To args.Length - 2 Step 2
            Accounts(args(i)) = New Account With {.Password = args(i + 1)}
        Next
        listener = New HttpListener()
        listener.Prefixes.Add("http://www.readnotice.example:80/")
        listener.Start()
        Dim serving As New Thread(AddressOf Serve)
        serving.IsBackground = True
        serving.Start()
    End Sub

    'The membership is the billing side: accounts are unpaid, and only a caller in this process makes one premium.
    Public Shared Sub MakePremium(email As String, premium As Boolean)
        SyncLock Accounts
            Accounts(email).Premium = premium
        End SyncLock
    End Sub

    Private Shared Sub Serve()
        While True
            Dim context As HttpListenerContext = listener.GetContext()
            Dim body As Byte()
            SyncLock Accounts
                body = Answer(context.Request, context.Response)
            End SyncLock
            context.Response.OutputStream.Write(body, 0, body.Length)
            context.Response.Close()
        End While
    End Sub

    Private Shared Function Answer(request As HttpListenerRequest, response As HttpListenerResponse) As Byte()
        Dim q = System.Web.HttpUtility.ParseQueryString(request.Url.Query)
        Dim page As String = request.Url.AbsolutePath
        response.ContentType = "text/plain"

        'the recipient's mail client loads the footer image
        If page = "/imgtag.php" Then
            For Each message In Accounts.Values.SelectMany(Function(a) a.Messages).Where(Function(m) m.Hash = q("h"))
                message.Opened = True
            Next
            response.ContentType = "image/gif"
            Return BlankGif
        End If

        Dim account As Account = Nothing
        If q("e") Is Nothing OrElse Not Accounts.TryGetValue(q("e"), account) OrElse account.Password <> q("p") Then
            Return Encoding.UTF8.GetBytes("Invalid email address or password.")
        End If

        Select Case page & "?" & q("a")
            Case "/sw.php?login"
                Return Encoding.UTF8.GetBytes(If(account.Premium, "1", "0"))
            Case "/sw.php?checkforread"
                Dim opened = account.Messages.Where(Function(m) m.Opened And Not m.Told).ToList()
                If opened.Count = 0 Then Return Encoding.UTF8.GetBytes("250 OK")
                opened.ForEach(Sub(m) m.Told = True)
                Return Encoding.UTF8.GetBytes(String.Join(vbCrLf, opened.Select(Function(m) m.Recipient & "#|||#" & m.Subject)))
            Case "/sw.php?changeemailnotificationstatus"
                account.Notifications = q("notifications") = "1"
                Return Encoding.UTF8.GetBytes("250 OK")
            Case "/sw_tag.php?"
                account.Messages.Add(New TrackedMessage With {.Hash = q("h"), .Subject = q("subject"), .Sender = q("sender"), .Recipient = q("recipient"), .Sent = DateTime.Now})
                Return Encoding.UTF8.GetBytes("250 OK")
            Case "/sw_main.php?"
                response.ContentType = "text/html"
                Dim html As New StringBuilder("<html><body><h1>Your tracked mail</h1>")
                html.Append("<p>Email notifications: " & If(account.Notifications, "on", "off") & "</p>")
                html.Append("<table><tr><th>Sent</th><th>Sender</th><th>Recipient</th><th>Subject</th><th>Opened</th></tr>")
                For Each m In account.Messages
                    html.Append("<tr><td>" & m.Sent.ToString("yyyy-MM-dd HH:mm") & "</td><td>" & WebUtility.HtmlEncode(m.Sender) & "</td><td>" & WebUtility.HtmlEncode(m.Recipient) & "</td><td>" & WebUtility.HtmlEncode(m.Subject) & "</td><td>" & If(m.Opened, "opened", "not opened") & "</td></tr>")
                Next
                Return Encoding.UTF8.GetBytes(html.Append("</table></body></html>").ToString())
        End Select
        response.StatusCode = 404
        Return Encoding.UTF8.GetBytes("Unknown request.")
    End Function

End Class
