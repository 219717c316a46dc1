''' <summary>
''' Loads the account, password and SMTP values from named registry entries into three text boxes
''' and, on register, saves them back under the same names. Each cRegistry read or write first sets
''' RegKoumoku, with RegData carrying the value. Cancel closes without writing.
''' </summary>
Public Class SetPCMail

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub SetPCMail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Set_ControlBox(Me, False, False, False)

        Dim reg As New cRegistry

        ' IME is turned off so these fields take direct ASCII input rather than composed text.
        txtAccount.ImeMode = Windows.Forms.ImeMode.Off
        reg.RegKoumoku = "User_ACCOUNT"
        reg.ReadRegData()
        txtAccount.Text = reg.RegData

        txtPassword.ImeMode = Windows.Forms.ImeMode.Off
        reg.RegKoumoku = "User_PASSWORD"
        reg.ReadRegData()
        txtPassword.Text = reg.RegData

        txtSMTP.ImeMode = Windows.Forms.ImeMode.Off
        reg.RegKoumoku = "User_SMTP"
        reg.ReadRegData()
        txtSMTP.Text = reg.RegData

    End Sub

    Private Sub btnToroku_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToroku.Click

        ' The checks stop at the first empty field, so one message shows per click and nothing is
        ' written until all three are filled.
        If txtAccount.Text = vbNullString Then
            MessageBox.Show("アカウント名を入力してください。")
            Exit Sub
        End If

        If txtPassword.Text = vbNullString Then
            MessageBox.Show("パスワードを入力してください。")
            Exit Sub
        End If

        If txtSMTP.Text = vbNullString Then
            MessageBox.Show("SMTPを入力してください。")
            Exit Sub
        End If

        Dim reg As New cRegistry

        reg.RegKoumoku = "User_ACCOUNT"
        reg.RegData = txtAccount.Text
        reg.WriteRegData()
        reg.RegKoumoku = "User_PASSWORD"
        reg.RegData = txtPassword.Text
        reg.WriteRegData()
        reg.RegKoumoku = "User_SMTP"
        reg.RegData = txtSMTP.Text
        reg.WriteRegData()

        ' Runs only after all three entries are written.
        MakeMyMailInfo()

        Me.Close()

    End Sub

End Class
