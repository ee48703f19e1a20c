'Stand-in for the parts of MailBee.NET (a commercial mail library that no registry here serves)
'that RentaDor calls. It hands the work to MailKit and MimeKit.
Imports MailKit.Security
Imports MimeKit

Namespace Security
    Public Enum SslStartupMode
        Manual
        UseStartTls
    End Enum
End Namespace

Namespace SmtpMail

    Public Class SmtpServer
        Public Name As String
        Public AccountName As String
        Public Password As String
        Public Port As Integer = 25
        Public SslMode As MailBee.Security.SslStartupMode = MailBee.Security.SslStartupMode.Manual

        Public Sub New(serverName As String, accountName As String, password As String)
            Me.Name = serverName
            Me.AccountName = accountName
            Me.Password = password
        End Sub
    End Class

    Public Class EmailAddressCollection
        Private ReadOnly list As InternetAddressList

        Public Sub New(addresses As InternetAddressList)
            list = addresses
        End Sub

        Public ReadOnly Property AsString As String
            Get
                Return list.ToString()
            End Get
        End Property
    End Class

    Public Class MailMessage
        Private mime As New MimeMessage()
        Private html As String
        Private plain As String

        Public Sub LoadMessage(filename As String)
            mime = MimeMessage.Load(filename)
            'the file is SMTP data, whose lines end in CR LF; MimeKit gives the text with LF alone
            html = mime.HtmlBody?.Replace(vbLf, vbCrLf)
            plain = mime.TextBody?.Replace(vbLf, vbCrLf)
        End Sub

        Public Property BodyHtmlText As String
            Get
                Return html
            End Get
            Set(value As String)
                html = value
            End Set
        End Property

        Public Property BodyPlainText As String
            Get
                Return plain
            End Get
            Set(value As String)
                plain = value
            End Set
        End Property

        Public ReadOnly Property Subject As String
            Get
                Return mime.Subject
            End Get
        End Property

        Public ReadOnly Property [To] As EmailAddressCollection
            Get
                Return New EmailAddressCollection(mime.To)
            End Get
        End Property

        Public ReadOnly Property From As EmailAddressCollection
            Get
                Return New EmailAddressCollection(mime.From)
            End Get
        End Property

        'The message as it is sent: the headers as loaded, the bodies as set, the attachments kept.
        Friend Function ToMime() As MimeMessage
            Dim builder As New BodyBuilder()
            builder.TextBody = plain
            builder.HtmlBody = html
            For Each attachment As MimeEntity In mime.Attachments
                builder.Attachments.Add(attachment)
            Next
            mime.Body = builder.ToMessageBody()
            Return mime
        End Function
    End Class

    Public Class Smtp
        ''' <summary>
        ''' The key is only stored and never checked here, whereas MailBee.NET throws a license
        ''' exception when a component is used without a valid key.
        ''' </summary>
        Public Shared LicenseKey As String

        Public ReadOnly SmtpServers As New List(Of SmtpServer)
        Public ReadOnly Message As New MailMessage()

        Public Sub Send()
            Dim server As SmtpServer = SmtpServers(0)
            Using client As New MailKit.Net.Smtp.SmtpClient()
                Dim options As SecureSocketOptions = SecureSocketOptions.None
                If server.SslMode = MailBee.Security.SslStartupMode.UseStartTls Then options = SecureSocketOptions.StartTls
                client.Connect(server.Name, server.Port, options)
                If client.Capabilities.HasFlag(MailKit.Net.Smtp.SmtpCapabilities.Authentication) AndAlso Not String.IsNullOrEmpty(server.AccountName) Then
                    client.Authenticate(server.AccountName, server.Password)
                End If
                client.Send(Message.ToMime())
                client.Disconnect(True)
            End Using
        End Sub
    End Class

End Namespace
