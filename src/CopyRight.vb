''' <summary>
''' Form that on load calls Set_ControlBox with three False flags and sets a fixed caption, starts
''' the link's web address through the shell when clicked, and closes from the button.
''' </summary>
Public Class CopyRight

    Private Sub CopyRight_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Call Set_ControlBox(Me, False, False, False)

        Label1.Text = "サンプルソフト"

    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Process.Start("http://www.sample-soft.example")
    End Sub

    Private Sub btnToroku_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToroku.Click
        Me.Close()
    End Sub
End Class
