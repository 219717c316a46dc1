Imports PririNor

Public Class FormsTests

    <Fact>
    Public Sub SetPCMail_ShowsAndRegistersSettings()
        Dim names() As String = {"User_ACCOUNT", "User_PASSWORD", "User_SMTP"}
        ' The three registry entries are saved first and written back in Finally, so the test
        ' leaves the user's settings as it found them.
        Dim saved() As String = names.Select(AddressOf ReadReg).ToArray()
        Try
            WriteReg("User_ACCOUNT", "me@example.test")
            WriteReg("User_PASSWORD", "pw")
            WriteReg("User_SMTP", "old.example.test")

            Dim frm As New SetPCMail
            frm.Show()
            Assert.Equal("me@example.test", frm.txtAccount.Text)
            Assert.Equal("old.example.test", frm.txtSMTP.Text)

            frm.txtSMTP.Text = ""
            ' An empty SMTP field makes the register button show exactly one message box and
            ' leaves the stored SMTP value unchanged.
            Assert.Equal(1, ClosingMessageBoxes(AddressOf frm.btnToroku.PerformClick))
            Assert.Equal("old.example.test", ReadReg("User_SMTP"))

            frm.txtSMTP.Text = "new.example.test"
            ' A valid registration updates the registry and the module fields, and closes the
            ' form.
            frm.btnToroku.PerformClick()
            Assert.Equal("new.example.test", ReadReg("User_SMTP"))
            Assert.Equal("me@example.test", ReadReg("User_ACCOUNT"))
            Assert.Equal("new.example.test", myMailSMTP)
            Assert.Equal("pw", myMailPassword)
            Assert.True(frm.IsDisposed)
        Finally
            For i As Integer = 0 To names.Length - 1
                WriteReg(names(i), saved(i))
            Next
        End Try
    End Sub

    <Fact>
    Public Sub ATMFile_DeletesSelectedAndSavesList()
        ' The module-level list path is redirected to a temporary file, so the real ATMLIST.txt is
        ' not touched.
        ATMLIST = Path.GetTempFileName()
        File.WriteAllLines(ATMLIST, {"/tmp/a.txt", "/tmp/b.txt", "/tmp/c.txt"})

        Dim frm As New ATMFile
        frm.Show()
        Assert.Equal(3, frm.lstATMFile.Items.Count)
        ' Deleting the middle of three entries should leave the first and third, in order, in the
        ' saved file.
        frm.lstATMFile.SelectedIndex = 1
        frm.btnDelete.PerformClick()
        frm.btnSaveData.PerformClick()

        Assert.Equal({"/tmp/a.txt", "/tmp/c.txt"}, File.ReadAllLines(ATMLIST))
        Assert.True(frm.IsDisposed)

        'Deleting every entry saves an empty list, after the notice
        frm = New ATMFile
        frm.Show()
        ' Saving with every entry removed shows one notice, then writes an empty list file.
        frm.lstATMFile.Items.Clear()
        Assert.Equal(1, ClosingMessageBoxes(AddressOf frm.btnSaveData.PerformClick))
        Assert.Empty(File.ReadAllLines(ATMLIST))
    End Sub

    <Fact>
    Public Sub CopyRight_ShowsNameAndOkCloses()
        Dim frm As New CopyRight
        frm.Show()
        Assert.Equal("サンプルソフト", frm.Label1.Text)
        frm.btnToroku.PerformClick()
        Assert.True(frm.IsDisposed)
    End Sub

    <Fact>
    Public Sub Main_OpensWithSavedSettings()
        ' This is the default instance of Main. Showing it raises Load, which reloads the settings
        ' from the registry.
        Global.PririNor.My.Forms.Main.Show()
        Assert.Equal(ReadReg("User_ACCOUNT"), myMailAddress)
        Assert.True(Global.PririNor.My.Forms.Main.Visible)
    End Sub
End Class
