' Stand-in for the mail library that PririNor calls (no such package is served).
' Only the members PririNor uses; MailKit does the SMTP and POP3 work.
Imports System.ComponentModel
Imports System.IO
Imports MailKit.Net.Pop3
Imports MailKit.Net.Smtp
Imports MailKit.Security
Imports MimeKit

''' <summary>
''' Sends mail through MailKit's SMTP client and reads it through its POP3 client, both unencrypted,
''' with Mail and Attachment as plain field carriers. Each Connect creates the client that the other
''' members use, so it must succeed first; on failure the client is set to Nothing. Retrieval and
''' deletion take 1-based numbers, passed to MailKit less one, and retrieved attachments are written
''' into a fresh random temporary folder.
''' </summary>
Public Enum BodyContentTypeValues
    Text
End Enum

Public Class Attachment
    Public Property FileName As String
    Public Property ContentType As String
    Public Property ContentTransferEncoding As String
    Public Property ContentDescription As String
End Class

Public Class Mail
    Public Property From As String
    Public Property [To] As New List(Of String)
    Public Property Subject As String
    Public Property Body As String
    Public Property BodyContentType As BodyContentTypeValues
    Public Property Attachments As New List(Of Attachment)
End Class

'SMTP送信 (port 25)
Public Class Smtp
    Inherits Component

    Private client As SmtpClient

    Public Property RemoteHost As String
    Public Property DomainAddress As String
    Public Property FromName As String

    '接続できたら 0
    Public Function Connect() As Short
        Try
            client = New SmtpClient()
            client.LocalDomain = DomainAddress
            client.Connect(RemoteHost, 25, SecureSocketOptions.None)
            Return 0
        Catch ex As Exception
            client = Nothing
            Return 1
        End Try
    End Function

    '送信できたら 0
    Public Function SendMail(ByVal mail As Mail) As Short
        Dim msg As New MimeMessage()
        msg.From.Add(New MailboxAddress(FromName, mail.From))
        For Each address As String In mail.To
            msg.To.Add(MailboxAddress.Parse(address))
        Next
        msg.Subject = mail.Subject

        Dim body As New BodyBuilder With {.TextBody = mail.Body}
        For Each att As Attachment In mail.Attachments
            If String.IsNullOrEmpty(att.FileName) Then Continue For
            Dim part As MimePart = CType(body.Attachments.Add(att.FileName, ContentType.Parse(att.ContentType)), MimePart)
            part.ContentTransferEncoding = CType([Enum].Parse(GetType(ContentEncoding), att.ContentTransferEncoding, True), ContentEncoding)
            part.ContentDescription = att.ContentDescription
        Next
        msg.Body = body.ToMessageBody()

        Try
            client.Send(msg)
            Return 0
        Catch ex As Exception
            Return 1
        End Try
    End Function

    Public Sub Quit()
        If client IsNot Nothing AndAlso client.IsConnected Then client.Disconnect(True)
    End Sub
End Class

'POP3受信 (port 110)
Public Class Pop3
    Inherits Component

    Private client As Pop3Client

    Public Property RemoteHost As String
    Public Property UserName As String
    Public Property Password As String

    'ログインできたら 0
    Public Function Connect() As Short
        Try
            client = New Pop3Client()
            client.Connect(RemoteHost, 110, SecureSocketOptions.None)
            client.Authenticate(UserName, Password)
            Return 0
        Catch ex As Exception
            client = Nothing
            Return 1
        End Try
    End Function

    'BOX内のメール数
    Public ReadOnly Property MailCount As Integer
        Get
            Return client.Count
        End Get
    End Property

    'n番目(1から)のメールを読み、添付ファイルは一時フォルダーに保存する
    Public Function RetrieveMail(ByVal n As Short, ByVal mail As Mail) As Short
        mail.Attachments = New List(Of Attachment)
        Try
            Dim msg As MimeMessage = client.GetMessage(n - 1)
            mail.From = msg.From.Mailboxes.First().Address
            mail.Subject = msg.Subject
            mail.Body = msg.TextBody
            Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
            For Each part As MimePart In msg.Attachments.OfType(Of MimePart)()
                Directory.CreateDirectory(folder)
                Dim fileName As String = Path.Combine(folder, Path.GetFileName(part.FileName))
                Using stream As FileStream = File.Create(fileName)
                    part.Content.DecodeTo(stream)
                End Using
                mail.Attachments.Add(New Attachment With {.FileName = fileName, .ContentType = part.ContentType.MimeType})
            Next
            Return 0
        Catch ex As Exception
            Return 1
        End Try
    End Function

    Public Sub DeleteMail(ByVal n As Short)
        client.DeleteMessage(n - 1)
    End Sub

    Public Sub Quit()
        If client IsNot Nothing AndAlso client.IsConnected Then client.Disconnect(True)
    End Sub
End Class
