Option Strict On
Option Explicit On

Imports System.Diagnostics


Module mSMTP
    'SMTPフロー処理
    Public Sub send_FLIST(ByVal mFrom As String)
        ' Replies to the sender with the list from getFLIST, after a greeting line. Like the other
        ' senders here, it calls GetUserName, then setSMTP, and builds and sends the reply only
        ' when the connect result is 0. Quit then closes the session on Main.Smtp1.
        Dim clsMail As New MailLib.Mail
        Dim mTo As New List(Of String)
        Dim result As Short

        ' GetUserName has to run before setSMTP, because setSMTP copies UserName into the FromName
        ' of the SMTP client.
        GetUserName()

        result = setSMTP()

        ' The body is assembled before the connect result is checked, so getFLIST runs even when
        ' the connection fails.
        clsMail.Body = getFLIST()
        clsMail.Body = "お待たせしました。以下にリストを列記しておりますのでご確認ください。" & Environment.NewLine & clsMail.Body


        ' Any nonzero code from Smtp1.Connect counts as failure. The user then sees only a message
        ' box, and no reply goes out.
        If result <> 0 Then
            MessageBox.Show("SMTPサーバーの接続に失敗しました。", "QUATETO")
        Else
            clsMail.From = myMailAddress
            mTo.Add(mFrom)
            clsMail.To = mTo
            clsMail.BodyContentType = MailLib.BodyContentTypeValues.Text
            clsMail.Subject = "お問い合わせありがとうございます。"
            result = Main.Smtp1.SendMail(clsMail)

            Main.Smtp1.Quit()
        End If

    End Sub
    'FILEに関する要求だった場合
    Public Sub send_REQUEST(ByVal mFrom As String, ByVal req As String)
        ' Sends back the file picked by the number at the end of req, or a reply saying it does
        ' not exist, with the greeting as body.
        Dim clsMail As New MailLib.Mail
        Dim clsAttach As New MailLib.Attachment
        Dim mTo As New List(Of String)
        Dim result As Short


        '要求された数値を取り出す
        'req  'FILE#****:#  = FILE#****:#
        Dim FCC As Integer
        Dim FIndex As Integer
        ' Everything after the first colon is parsed with CInt, so "FILE#ab:3" gives FCC = 3. With
        ' no colon, IndexOf returns -1 and the whole string goes to CInt, which throws for text
        ' that is not numeric.
        FIndex = req.IndexOf(":")
        FCC = CInt(req.Substring(FIndex + 1))
        GetUserName()

        result = setSMTP()

        clsMail.Body = "お待たせしました。別途指定ファイルを添付しておりますのでご確認ください。" & Environment.NewLine

        If result <> 0 Then
            MessageBox.Show("SMTPサーバーの接続に失敗しました。", "QUATETO")
        Else
            With clsAttach
                ' GetAttachmentFile_from_REQ turns the requested number into a file name, and that
                ' result decides the subject below.
                .FileName = GetAttachmentFile_from_REQ(FCC)
                .ContentType = "application/octet-stream"
                .ContentTransferEncoding = "base64"
                .ContentDescription = "attachment"
            End With

            With clsMail
                .From = myMailAddress
                mTo.Add(mFrom)
                .To = mTo
                .BodyContentType = MailLib.BodyContentTypeValues.Text

                ' A String compared with Nothing through <> treats Nothing and "" alike, so both
                ' take the "file did not exist" subject.
                If clsAttach.FileName <> Nothing Then
                    .Subject = "指定ファイルです。"
                Else
                    .Subject = "指定ファイルは存在しませんでした。"
                End If


                ' A new list replaces Attachments and holds just this one attachment.
                .Attachments = New List(Of MailLib.Attachment)
                .Attachments.Add(clsAttach)
            End With

            'SMTP送信
            result = Main.Smtp1.SendMail(clsMail)
            Main.Smtp1.Quit()
        End If

    End Sub
    '指定MGETメール送信処理  要求メール,要求Number,全Mail数
    Public Sub send_MGET(ByVal mFrom As String, ByVal req As String, ByVal mCount As Integer, ByVal mNumber As Integer)

        ' Relays the body of mailbox message number n, taken from after the colon in req, back to
        ' mFrom.
        Dim clsMail As New MailLib.Mail
        Dim MCC As Integer
        Dim MIndex As Integer
        Dim ATCount As Integer
        Dim result As Short
        Dim mTo As New List(Of String)

        '要求されたMGET番号を取り出す
        MIndex = req.IndexOf(":")
        MCC = CInt(req.Substring(MIndex + 1))

        ' Valid numbers run from 1 to mCount. For example, with mCount = 5, ":6" or ":0" gets an
        ' explanatory reply and the sub returns before touching the POP3 mailbox.
        If (MCC > mCount Or MCC <= 0) Then
            GetUserName()

            result = setSMTP()

            If result <> 0 Then
                MessageBox.Show("SMTPサーバーの接続に失敗しました。", "MyMailSecretary")
            Else
                clsMail.Body = "依頼された番号が、メールBOX内のメール数と違います。もう１度確認願います。"
                clsMail.From = myMailAddress

                mTo.Add(mFrom)
                clsMail.To = mTo
                clsMail.BodyContentType = MailLib.BodyContentTypeValues.Text
                clsMail.Subject = "メールをチェックしました。"

                'SMTP送信
                result = Main.Smtp1.SendMail(clsMail)
                Main.Smtp1.Quit()
            End If

            Exit Sub
        End If
        '処理を行うメールを設定し本文とATTACHMENTを取得
        result = Main.Pop31.RetrieveMail(CShort(MCC), clsMail)

        ' The attachment count picks the path: only mail with no attachments is relayed, and any
        ' attachment leads to send_Error with code 1.
        ATCount = clsMail.Attachments.Count

        Select Case ATCount
            Case 0  'ATTACHMENTが無い場合
                ' mailMessage is a shared variable. It holds the retrieved body across the
                ' reconnect, and the body is then written back before sending.
                mailMessage = clsMail.Body
                GetUserName()

                result = setSMTP()

                If result <> 0 Then
                    MessageBox.Show("SMTPサーバーの接続に失敗しました。", "MyMailSecretary")
                Else
                    clsMail.Body = mailMessage
                    ' Overwriting From, To and Subject on the retrieved object sends the reply to
                    ' the requester rather than to the original sender.
                    clsMail.From = myMailAddress

                    mTo.Add(mFrom)
                    clsMail.To = mTo
                    clsMail.BodyContentType = MailLib.BodyContentTypeValues.Text
                    clsMail.Subject = "指定されたメール本文です。"

                    'SMTP送信
                    result = Main.Smtp1.SendMail(clsMail)
                    Main.Smtp1.Quit()
                End If
            Case Else   'ATTACHMENTがある場合
                send_Error(mFrom, 1)
        End Select

    End Sub
    'CHEKB
    Public Sub send_CHKB(ByVal mFrom As String, ByVal MSG As String)
        ' Sends MSG, an already prepared listing, under a fixed header line. Unlike send_FLIST,
        ' the body here is assembled only after the connection succeeds.
        Dim clsMail As New MailLib.Mail
        Dim mTo As New List(Of String)
        Dim result As Short

        GetUserName()

        result = setSMTP()

        If result <> 0 Then
            MessageBox.Show("SMTPサーバーの接続に失敗しました。", "MyMailSecretary")
        Else
            ' & and + are mixed in this line, but with String operands both simply concatenate.
            clsMail.Body = "■ Mail番号:Subject メール送信者アドレス順です。" & Environment.NewLine + "--------" + Environment.NewLine + MSG
            clsMail.From = myMailAddress
            
            mTo.Add(mFrom)
            clsMail.To = mTo
            clsMail.BodyContentType = MailLib.BodyContentTypeValues.Text
            clsMail.Subject = "メールをチェックしました。"

            'SMTP送信
            result = Main.Smtp1.SendMail(clsMail)
            Main.Smtp1.Quit()

        End If
    End Sub
    'HELP
    Public Sub send_HELP(ByVal mFrom As String)
        ' Replies with HelpFile attached as a base64 application/octet-stream. send_REQUEST,
        ' send_Error and File_FORWARD build their attachments the same way.
        Dim clsMail As New MailLib.Mail
        Dim clsAttach As New MailLib.Attachment
        Dim mTo As New List(Of String)
        Dim result As Short
        GetUserName()

        result = setSMTP()
        clsMail.Body = "お待たせしました。別途操作方法を添付しておりますのでご確認ください。" & Environment.NewLine

        If result <> 0 Then
            MessageBox.Show("SMTPサーバーの接続に失敗しました。", "MyMailSecretary")
        Else
            With clsAttach
                .FileName = HelpFile
                .ContentType = "application/octet-stream"
                .ContentTransferEncoding = "base64"
                .ContentDescription = "attachment"
            End With

            With clsMail
                .From = myMailAddress
                mTo.Add(mFrom)
                .To = mTo
                .BodyContentType = MailLib.BodyContentTypeValues.Text
                .Subject = "操作方法をお知らせします。"

                .Attachments = New List(Of MailLib.Attachment)
                .Attachments.Add(clsAttach)
            End With

            result = Main.Smtp1.SendMail(clsMail)
            Main.Smtp1.Quit()
        End If
    End Sub
    'ERROR send
    Public Sub send_Error(ByVal mFrom As String, ByVal errNum As Byte)
        ' Tells the sender the request could not be handled and attaches the help file, with the
        ' wording chosen by errNum.
        Dim clsMail As New MailLib.Mail
        Dim clsAttach As New MailLib.Attachment
        Dim mTo As New List(Of String)
        Dim result As Short

        GetUserName()

        result = setSMTP()

        ' Code 1 means mail with attachments, 2 means a missing attachment and 3 means a subject
        ' command error. Any other value matches no case, so no body text is assigned, yet the
        ' mail with the help file is still sent.
        Select Case errNum
            Case 1
                clsMail.Body = "申し訳ございません。添付ファイルがあるメールには対応しておりません。" & Environment.NewLine & "別途操作方法を添付しておりますのでご確認ください。" & Environment.NewLine
            Case 2
                clsMail.Body = "申し訳ございません。添付ファイルが見当たらないため処理できませんでした。" & Environment.NewLine & "別途操作方法を添付しておりますのでご確認ください。" & Environment.NewLine
            Case 3
                clsMail.Body = "申し訳ございません。Subject入力のコマンドエラーのため処理できませんでした。" & Environment.NewLine & "別途操作方法を添付しておりますのでご確認ください。" & Environment.NewLine
        End Select


        If result <> 0 Then
            MessageBox.Show("SMTPサーバーの接続に失敗しました。", "QUATETO")
        Else
            With clsAttach
                .FileName = HelpFile
                .ContentType = "application/octet-stream"
                .ContentTransferEncoding = "base64"
                .ContentDescription = "attachment"
            End With

            With clsMail
                .From = myMailAddress
                mTo.Add(mFrom)
                .To = mTo
                .BodyContentType = MailLib.BodyContentTypeValues.Text
                .Subject = "処理できませんでした。"

                .Attachments = New List(Of MailLib.Attachment)
                .Attachments.Add(clsAttach)
            End With

            result = Main.Smtp1.SendMail(clsMail)
            Main.Smtp1.Quit()
        End If
    End Sub
    'MailがSomeONE違うBOXの場合
    Public Sub send_NoMessage(ByVal mFrom As String)
        ' Follows the send_FLIST flow, except the list is prefixed with a "no mail" line and the
        ' subject is the mail-check one.
        Dim clsMail As New MailLib.Mail
        Dim mTo As New List(Of String)
        Dim result As Short

        GetUserName()

        result = setSMTP()

        clsMail.Body = getFLIST()
        clsMail.Body = "メールはありませんでした。" & Environment.NewLine & clsMail.Body


        If result <> 0 Then
            MessageBox.Show("SMTPサーバーの接続に失敗しました。", "QUATETO")
        Else
            clsMail.From = myMailAddress
            mTo.Add(mFrom)
            clsMail.To = mTo
            clsMail.BodyContentType = MailLib.BodyContentTypeValues.Text

            clsMail.Subject = "メールをチェックしました。"
            result = Main.Smtp1.SendMail(clsMail)

            Main.Smtp1.Quit()
        End If
    End Sub
    'Freeメンバーへ　ログイン情報送信
    Public Sub send_INFO(ByVal mFrom As String)
        ' Replies with web mail login details taken from myWebMailURL, myMailAddress and
        ' myMailPassword, one per line between separator lines.
        Dim clsMail As New MailLib.Mail
        Dim mTo As New List(Of String)
        Dim result As Short
        Dim msg As String

        GetUserName()

        result = setSMTP()

        msg = "Quateto Web メール　ログイン情報です。" & Environment.NewLine
        msg = msg & "--------" & Environment.NewLine
        msg = msg & "Web Site: " & myWebMailURL & Environment.NewLine
        msg = msg & "アカウント@ドメイン: " & myMailAddress & Environment.NewLine
        msg = msg & "パスワード: " & myMailPassword & Environment.NewLine
        msg = msg & "------------" & Environment.NewLine

        clsMail.Body = msg


        If result <> 0 Then
            MessageBox.Show("SMTPサーバーの接続に失敗しました。", "QUATETO")
        Else
            clsMail.From = myMailAddress
            mTo.Add(mFrom)
            clsMail.To = mTo
            clsMail.BodyContentType = MailLib.BodyContentTypeValues.Text


            clsMail.Subject = "WebMailログイン情報です。"
            result = Main.Smtp1.SendMail(clsMail)

            Main.Smtp1.Quit()
        End If
    End Sub
    'ファイル転送確認メール
    Public Sub File_FORWARD(ByVal mFrom As String, ByVal req As String)
        ' Sends two mails within one SMTP session. The first carries the requested file to the
        ' program's own address, and the second is a notice to the requester. Quit runs only after
        ' both.
        Dim clsMail As New MailLib.Mail
        Dim clsAttach As New MailLib.Attachment
        Dim mTo As New List(Of String)
        Dim result As Short


        '要求された数値を取り出す
        'req  'FILE#****:#  = FILE#****:#
        Dim FCC As Integer
        Dim FIndex As Integer
        FIndex = req.IndexOf(":")
        ' The number after the first colon is parsed the same way as in send_REQUEST.
        FCC = CInt(req.Substring(FIndex + 1))

        GetUserName()

        result = setSMTP()


        If result <> 0 Then
            MessageBox.Show("SMTPサーバーの接続に失敗しました。", "QUATETO")
        Else
            With clsAttach
                .FileName = GetAttachmentFile_from_REQ(FCC)
                .ContentType = "application/octet-stream"
                .ContentTransferEncoding = "base64"
                .ContentDescription = "attachment"
            End With

            With clsMail
                .From = myMailAddress
                ' The recipient is myMailAddress itself, so the file lands in the program's own
                ' mailbox.
                mTo.Add(myMailAddress)
                .To = mTo
                .BodyContentType = MailLib.BodyContentTypeValues.Text

                If clsAttach.FileName <> Nothing Then
                    .Subject = "指定ファイルです。"
                Else
                    .Subject = "指定ファイルは存在しませんでした。"
                End If


                .Attachments = New List(Of MailLib.Attachment)
                .Attachments.Add(clsAttach)
                .Body = "指定されたファイルです。"
            End With

            'SMTP送信
            result = Main.Smtp1.SendMail(clsMail)

            '送信元に送信完了通知
            clsMail.Body = "QUATETO にメール送信しました。QUATETO Webメールにて確認してください。" & Environment.NewLine & _
                           "利用者のみ info@webmail.example でID、パスワードが確認できます。"
            clsMail.From = myMailAddress
            ' The same Mail object is reused. Clearing mTo before adding mFrom keeps the notice
            ' from also going to myMailAddress.
            mTo.Clear()
            mTo.Add(mFrom)
            clsMail.To = mTo
            clsMail.BodyContentType = MailLib.BodyContentTypeValues.Text


            clsMail.Subject = "Quateto WebMailにアップロードしました。"
            result = Main.Smtp1.SendMail(clsMail)
            ' Writes "2:" and the requester address to the trace listeners.
            Trace.WriteLine("2:" & mFrom)
            Main.Smtp1.Quit()

        End If

    End Sub
    'SMTP サーバー設定
    Private Function setSMTP() As Short
        ' Configures the shared Main.Smtp1 from module-level settings and connects. It returns
        ' Connect's code, and callers treat only 0 as success.
        With Main.Smtp1
            .RemoteHost = myMailSMTP
            .DomainAddress = myMailAddress.Substring(myMailAddress.IndexOf("@") + 1)
            .FromName = UserName

        End With

        setSMTP = Main.Smtp1.Connect()

    End Function
    '完了だい
    Public Sub send_OKMessage(ByVal mFrom As String)
        ' Confirms to the sender that saving the attachments was carried out, using the same
        ' connect, check, send and Quit sequence.
        Dim clsMail As New MailLib.Mail
        Dim mTo As New List(Of String)
        Dim result As Short

        GetUserName()

        result = setSMTP()

        clsMail.Body = "添付ファイル保存処理、実行いたしました。" & Environment.NewLine


        If result <> 0 Then
            MessageBox.Show("SMTPサーバーの接続に失敗しました。", "QUATETO")
        Else
            clsMail.From = myMailAddress
            mTo.Add(mFrom)
            clsMail.To = mTo
            clsMail.BodyContentType = MailLib.BodyContentTypeValues.Text

            clsMail.Subject = "実行しました。"
            result = Main.Smtp1.SendMail(clsMail)

            Main.Smtp1.Quit()
        End If

    End Sub

End Module
