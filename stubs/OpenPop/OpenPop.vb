' Stand-in for OpenPop.NET, which the package registry here does not serve: only the members that
' Mail Display calls, handing the POP3 work on to MailKit.
Imports MailKit.Security
Imports MimeKit

Namespace OpenPop.Pop3

    Public Class Pop3Client
        Private ReadOnly client As New MailKit.Net.Pop3.Pop3Client()

        ' A session that can read the mailbox: connected and logged in.
        Public ReadOnly Property Connected As Boolean
            Get
                Return client.IsConnected AndAlso client.IsAuthenticated
            End Get
        End Property

        Public Sub Connect(hostname As String, port As Integer, useSsl As Boolean)
            client.Connect(hostname, port, If(useSsl, SecureSocketOptions.SslOnConnect, SecureSocketOptions.None))
        End Sub

        ' A refused login ends the session, so that the next Connect starts a new one.
        Public Sub Authenticate(username As String, password As String)
            Try
                client.Authenticate(username, password)
            Catch
                client.Disconnect(True)
                Throw
            End Try
        End Sub

        Public Function GetMessageCount() As Integer
            Return client.GetMessageCount()
        End Function

        ' Messages are numbered from 1, as POP3 numbers them.
        Public Function GetMessageHeaders(messageNumber As Integer) As Mime.Header.MessageHeader
            Return New Mime.Header.MessageHeader(client.GetMessageHeaders(messageNumber - 1))
        End Function

        Public Sub NoOperation()
            client.NoOp()
        End Sub

        ' As the library does, a client that is not connected refuses to disconnect.
        Public Sub Disconnect()
            If Not client.IsConnected Then Throw New InvalidOperationException("The client is not connected.")
            client.Disconnect(True)
        End Sub
    End Class
End Namespace

Namespace OpenPop.Mime.Header

    Public Class RfcMailAddress
        Public ReadOnly Property DisplayName As String

        Friend Sub New(mailbox As MailboxAddress)
            DisplayName = If(mailbox.Name, "")
        End Sub
    End Class

    Public Class MessageHeader
        Public ReadOnly Property From As RfcMailAddress
        Public ReadOnly Property DateSent As Date
        Public ReadOnly Property Subject As String

        Friend Sub New(headers As HeaderList)
            Dim message As New MimeMessage(headers)
            Dim sender As MailboxAddress = message.From.Mailboxes.FirstOrDefault()
            If sender IsNot Nothing Then From = New RfcMailAddress(sender)
            DateSent = message.Date.UtcDateTime
            Subject = If(message.Subject, "")
        End Sub
    End Class
End Namespace
