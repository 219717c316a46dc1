Imports System.IO

Public Class Main

    'コマンドになるSubject、これ以外は普通のメール
    Private ReadOnly Commands() As String = {"FLIST", "FILE[#]*", "FORWARD[#]*", "MGET:*", "CHKB", "HELP", "INFO", "SAVE"}

    ''' <summary>
    ''' Must run before any check, since MailCheck reads the address and password from the module
    ''' fields that MakeMyMailInfo fills.
    ''' </summary>
    Private Sub Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '保存済みのパソコンメール設定を読み込む
        MakeMyMailInfo()
    End Sub

    Private Sub btnSetPCMail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetPCMail.Click
        Using frm As New SetPCMail
            frm.ShowDialog()
        End Using
    End Sub

    Private Sub btnATMFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnATMFile.Click
        Using frm As New ATMFile
            frm.ShowDialog()
        End Using
    End Sub

    Private Sub btnCopyRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyRight.Click
        Using frm As New CopyRight
            frm.ShowDialog()
        End Using
    End Sub

    Private Sub btnMailCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMailCheck.Click
        MailCheck()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        MailCheck()
    End Sub

    'メールBOXのコマンドメールに返信し、返信したメールは削除する
    Private Sub MailCheck()
        Dim mails As New List(Of MailLib.Mail)
        Dim list As String = ""

        ' In Visual Basic, comparing a String to Nothing with = is also true for an empty string,
        ' so both an unset and a blank address skip the check.
        If myMailAddress = Nothing Then
            Exit Sub
        End If

        With Pop31
            ' The POP3 host is everything after the first "@": "secretary@localhost" gives
            ' "localhost". An address with no "@" makes IndexOf return -1, so the whole address
            ' becomes the host.
            .RemoteHost = myMailAddress.Substring(myMailAddress.IndexOf("@") + 1)
            .UserName = myMailAddress
            .Password = myMailPassword
        End With
        ' Connect returns 0 on success. On failure this exits before Timer1.Stop, so timed checks
        ' keep running and the message box can appear again on every tick.
        If Pop31.Connect() <> 0 Then
            MessageBox.Show("POP3サーバーの接続に失敗しました。", "QUATETO")
            Exit Sub
        End If

        '返信中にタイマーで重ねてチェックしない
        Timer1.Stop()

        ' Every mail is fetched before any is answered, so the numbered list of ordinary mails
        ' (for example "1:memo boss@localhost") is complete before a CHKB command is handled,
        ' wherever it sits in the box. The return code of RetrieveMail is ignored.
        For i As Integer = 1 To Pop31.MailCount
            Dim clsMail As New MailLib.Mail
            Pop31.RetrieveMail(i, clsMail)
            mails.Add(clsMail)
            If GetCommand(clsMail.Subject) = Nothing Then
                list = list & i & ":" & clsMail.Subject & " " & clsMail.From & Environment.NewLine
            End If
        Next

        ' i is the 1-based box position used by RetrieveMail and DeleteMail, so mails(i - 1) is
        ' the mail at that position.
        For i As Integer = 1 To mails.Count
            Dim mFrom As String = mails(i - 1).From
            Dim subj As String = mails(i - 1).Subject
            Dim cmd As String = GetCommand(subj)

            ' Ordinary mail is skipped before the DeleteMail call below, so it stays in the box
            ' and is listed again by later CHKB commands.
            If cmd = Nothing Then
                Continue For
            End If

            ' Patterns ending in "*" must have an integer after the first ":". "MGET:x" fails and
            ' gets error 3. With no ":", IndexOf gives -1, so the whole subject is parsed and
            ' fails.
            If cmd.EndsWith("*") AndAlso Not Integer.TryParse(subj.Substring(subj.IndexOf(":") + 1), Nothing) Then
                send_Error(mFrom, 3)
            Else
                ' Cases match the pattern string that GetCommand returned, not the subject itself.
                Select Case cmd
                    Case "FLIST"
                        send_FLIST(mFrom)
                    Case "FILE[#]*"
                        send_REQUEST(mFrom, subj)
                    Case "FORWARD[#]*"
                        File_FORWARD(mFrom, subj)
                    Case "MGET:*"
                        send_MGET(mFrom, subj, mails.Count, i)
                    Case "CHKB"
                        If list = "" Then
                            send_NoMessage(mFrom)
                        Else
                            send_CHKB(mFrom, list)
                        End If
                    Case "HELP"
                        send_HELP(mFrom)
                    Case "INFO"
                        send_INFO(mFrom)
                    Case "SAVE"
                        SaveAttachments(mFrom, mails(i - 1))
                End Select
            End If
            ' Every command mail is deleted here, including those answered with an error. POP3
            ' only marks mails within a session, so positions of later mails do not shift.
            Pop31.DeleteMail(i)
        Next

        ' Quit ends the POP3 session, which is when the marked deletions take effect.
        Pop31.Quit()
        Timer1.Start()
    End Sub

    'Subjectに合うコマンド、無ければ Nothing
    Private Function GetCommand(ByVal subj As String) As String
        ' Like must match the whole subject, so "FLIST please" is ordinary mail. In the patterns,
        ' "[#]" matches a literal "#", because a bare "#" in Like matches any digit. The first
        ' matching pattern in Commands wins.
        For Each cmd As String In Commands
            If subj Like cmd Then
                Return cmd
            End If
        Next
        Return Nothing
    End Function

    '添付ファイルを SAVE フォルダーに保存
    Private Sub SaveAttachments(ByVal mFrom As String, ByVal clsMail As MailLib.Mail)
        ' The SAVE folder sits beside the application's executable and is created on first use.
        Dim folder As String = Path.Combine(My.Application.Info.DirectoryPath, "SAVE")

        ' A SAVE mail without attachments gets error 2, and no folder is created.
        If clsMail.Attachments.Count = 0 Then
            send_Error(mFrom, 2)
            Exit Sub
        End If

        Directory.CreateDirectory(folder)
        For Each clsAttach As MailLib.Attachment In clsMail.Attachments
            ' FileName is the path where the attachment was stored when the mail was retrieved.
            ' Only its file name is kept, and an existing file of that name is overwritten.
            File.Copy(clsAttach.FileName, Path.Combine(folder, Path.GetFileName(clsAttach.FileName)), True)
        Next
        send_OKMessage(mFrom)
    End Sub

End Class
