Public Class Main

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

End Class
