Imports MailKit.Net.Pop3
Imports MailKit.Net.Smtp
Imports MimeKit
Imports PririNor

'Through the mail server of stubs/mailserver: boss@localhost mails commands to secretary@localhost.
Public Class MailCheckTests
    Implements IDisposable

    ''' <summary>
    ''' Field initializers run before the constructor body, so this captures the user's SMTP setting
    ''' before the constructor overwrites it. xUnit builds a new instance for each test, so this and
    ''' Dispose wrap every test.
    ''' </summary>
    Private ReadOnly savedSMTP As String = ReadReg("User_SMTP")

    Public Sub New()
        ' Each test starts with SMTP on localhost, both mailboxes emptied, and Main shown so its
        ' check button can be clicked.
        WriteReg("User_SMTP", "localhost")
        MakeMyMailInfo()
        Box("secretary@localhost", "secretary", True)
        Box("boss@localhost", "boss", True)
        Global.PririNor.My.Forms.Main.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        WriteReg("User_SMTP", savedSMTP)
    End Sub

    'boss から secretary へ送り、届くまで待つ
    Private Sub Send(ByVal subject As String, Optional ByVal body As String = "", Optional ByVal attachment As String = Nothing)
        ' The secretary's count is taken before sending, so the wait ends only once this mail has
        ' arrived and the next Check will see it.
        Dim count As Integer = Box("secretary@localhost", "secretary").Count
        Dim builder As New BodyBuilder With {.TextBody = body}
        If attachment IsNot Nothing Then builder.Attachments.Add(attachment)
        Dim msg As New MimeMessage With {.Subject = subject, .Body = builder.ToMessageBody()}
        msg.From.Add(MailboxAddress.Parse("boss@localhost"))
        msg.To.Add(MailboxAddress.Parse("secretary@localhost"))
        Using client As New SmtpClient()
            client.Connect("127.0.0.1", 25, MailKit.Security.SecureSocketOptions.None)
            client.Send(msg)
            client.Disconnect(True)
        End Using
        WaitFor("secretary@localhost", "secretary", count + 1)
    End Sub

    Private Sub Check()
        Global.PririNor.My.Forms.Main.btnMailCheck.PerformClick()
    End Sub

    'boss に届いた答え (n 通)、読んだら消す
    Private Function Answers(ByVal n As Integer) As List(Of MimeMessage)
        ' After the expected count arrives, the extra pause gives surplus replies time to land, so
        ' the count assertion catches duplicates. Reading clears the boss box for the next call.
        WaitFor("boss@localhost", "boss", n)
        Threading.Thread.Sleep(500)
        Dim mails As List(Of MimeMessage) = Box("boss@localhost", "boss", True)
        Assert.Equal(n, mails.Count)
        Return mails
    End Function

    Private Sub WaitFor(ByVal user As String, ByVal password As String, ByVal n As Integer)
        Dim limit As Date = Now.AddSeconds(20)
        ' The mailbox is polled every 200 ms. After 20 seconds it returns silently, leaving the
        ' callers' assertions to fail.
        Do While Box(user, password).Count < n AndAlso Now < limit
            Threading.Thread.Sleep(200)
        Loop
    End Sub

    Private Shared Function Box(ByVal user As String, ByVal password As String, Optional ByVal clear As Boolean = False) As List(Of MimeMessage)
        Dim mails As New List(Of MimeMessage)
        Using client As New Pop3Client()
            client.Connect("127.0.0.1", 110, MailKit.Security.SecureSocketOptions.None)
            client.Authenticate(user, password)
            For i As Integer = 0 To client.Count - 1
                mails.Add(client.GetMessage(i))
                ' DeleteMessage only marks the mail, so later indexes stay valid. The marks take
                ' effect when Disconnect(True) ends the session.
                If clear Then client.DeleteMessage(i)
            Next
            client.Disconnect(True)
        End Using
        Return mails
    End Function

    Private Shared Function Named(ByVal mails As List(Of MimeMessage), ByVal subject As String) As MimeMessage
        ' Single throws unless exactly one reply has the subject, so a missing or duplicated
        ' answer fails the test.
        Return mails.Single(Function(m) m.Subject = subject)
    End Function

    <Fact>
    Public Sub FLIST_ListsSavedEntriesWithNumbers()
        ATMLIST = Path.GetTempFileName()
        File.WriteAllLines(ATMLIST, {"/tmp/one.txt", "/tmp/two.txt"})
        Send("FLIST")
        Check()
        Dim body As String = Answers(1)(0).TextBody
        Assert.Contains("1:/tmp/one.txt", body)
        Assert.Contains("2:/tmp/two.txt", body)
    End Sub

    <Fact>
    Public Sub FILE_CarriesFileN_OrSaysItIsMissing()
        Dim shared1 As String = Path.GetTempFileName()
        ATMLIST = Path.GetTempFileName()
        ' The second entry names a file that does not exist, so request 2 gets the "not found"
        ' reply with no attachment.
        File.WriteAllLines(ATMLIST, {shared1, "/tmp/no-such-file"})
        Send("FILE#doc:1")
        Send("FILE#doc:2")
        Check()
        Dim mails As List(Of MimeMessage) = Answers(2)
        Assert.Equal(Path.GetFileName(shared1), Named(mails, "指定ファイルです。").Attachments.Single().ContentDisposition.FileName)
        Assert.Empty(Named(mails, "指定ファイルは存在しませんでした。").Attachments)
    End Sub

    <Fact>
    Public Sub FORWARD_PutsFileInOwnBoxAndTellsSender()
        ATMLIST = Path.GetTempFileName()
        ' The list names itself, so entry 1 is an existing file.
        File.WriteAllLines(ATMLIST, {ATMLIST})
        Send("FORWARD#doc:1")
        Check()
        Assert.Equal("Quateto WebMailにアップロードしました。", Answers(1)(0).Subject)
        ' Without clear, this only reads the secretary's box: the forwarded file is the one mail
        ' left there, because the FORWARD command mail was deleted.
        Dim own As MimeMessage = Box("secretary@localhost", "secretary").Single()
        Assert.Equal("指定ファイルです。", own.Subject)
        Assert.Single(own.Attachments)
    End Sub

    <Fact>
    Public Sub MGET_ReturnsBody_RangeAnswer_AndRefusesAttachments()
        ' The box then holds "memo" at 1, "photo" with an attachment at 2, and three MGET
        ' commands. Only the commands are answered, so three replies are expected, and 9 is past
        ' the five mails.
        Send("memo", "memo text")
        Send("photo", "", HelpFile)
        Send("MGET:1")
        Send("MGET:2")
        Send("MGET:9")
        Check()
        Dim mails As List(Of MimeMessage) = Answers(3)
        Assert.Contains("memo text", Named(mails, "指定されたメール本文です。").TextBody)
        Assert.Contains("依頼された番号", Named(mails, "メールをチェックしました。").TextBody)
        Assert.Contains("添付ファイルがあるメール", Named(mails, "処理できませんでした。").TextBody)

        'Out of range with SMTP down: one message, and the mail is not retrieved
        myMailSMTP = "no-such-host.invalid"
        Send("MGET:9")
        Assert.Equal(1, ClosingMessageBoxes(AddressOf Check))
    End Sub

    <Fact>
    Public Sub CHKB_ListsOrdinaryMail_WhichStays_AndCommandIsAnsweredOnce()
        Send("memo")
        Send("CHKB")
        Check()
        ' The second Check finds only "memo", because the CHKB mail was deleted, so exactly one
        ' reply is expected.
        Check()
        Assert.Contains("1:memo boss@localhost", Answers(1)(0).TextBody)
        Assert.Equal("memo", Box("secretary@localhost", "secretary").Single().Subject)

        ' Emptying the box before the next CHKB leaves no ordinary mail, which selects the "no
        ' mail" reply.
        Box("secretary@localhost", "secretary", True)
        Send("CHKB")
        Check()
        Assert.StartsWith("メールはありませんでした。", Answers(1)(0).TextBody)
    End Sub

    <Fact>
    Public Sub HELP_AndBadNumber_CarryHelpText()
        Send("HELP")
        ' "x" is not an integer, so this takes the error 3 path, whose reply is expected to carry
        ' HELP.txt as well.
        Send("MGET:x")
        Check()
        Dim mails As List(Of MimeMessage) = Answers(2)
        Assert.Equal("HELP.txt", Named(mails, "操作方法をお知らせします。").Attachments.Single().ContentDisposition.FileName)
        Dim errorMail As MimeMessage = Named(mails, "処理できませんでした。")
        Assert.Contains("コマンドエラー", errorMail.TextBody)
        Assert.Equal("HELP.txt", errorMail.Attachments.Single().ContentDisposition.FileName)
    End Sub

    <Fact>
    Public Sub INFO_CarriesAccount()
        Send("INFO")
        Check()
        Assert.Contains("secretary@localhost", Answers(1)(0).TextBody)
    End Sub

    <Fact>
    Public Sub SAVE_StoresAttachment_OrAnswersError2()
        Dim file1 As String = Path.GetTempFileName()
        File.WriteAllText(file1, "keep me")
        Send("SAVE", "", file1)
        Check()
        Assert.Equal("実行しました。", Answers(1)(0).Subject)
        ' The saved copy is looked for in the SAVE folder next to the assembly that contains Main,
        ' under the attachment's file name.
        Assert.Equal("keep me", File.ReadAllText(Path.Combine(Path.GetDirectoryName(GetType(Main).Assembly.Location), "SAVE", Path.GetFileName(file1))))

        ' A SAVE mail with no attachment gets the error 2 reply.
        Send("SAVE")
        Check()
        Assert.Contains("添付ファイルが見当たらない", Answers(1)(0).TextBody)
    End Sub
End Class
