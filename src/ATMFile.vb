' Edits a list of attachment file paths kept one per line in the file named by ATMLIST. Loading
' fills the list box from that file. Adding and deleting change only the list box. Saving rewrites
' the whole file from the list box and closes the form, so cancelling discards every change.
Imports System.IO


Public Class ATMFile
    Private Sub ATMFile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strLine As String

        Call Set_ControlBox(Me, False, False, False)

        ' With no list file yet, the list starts empty; saving creates the file.
        If Not File.Exists(ATMLIST) Then
            Exit Sub
        End If

        Dim sr As StreamReader = New StreamReader(ATMLIST, System.Text.Encoding.UTF8)

        strLine = sr.ReadLine()
        If strLine IsNot Nothing Then
            lstATMFile.Items.Add(strLine)
        End If
        Do Until strLine Is Nothing
            strLine = sr.ReadLine()
            ' Comparing a string to Nothing is also true for an empty line, so reading stops at
            ' the first blank line and later lines are not loaded.
            If strLine = Nothing Then
                Exit Do
            End If
            lstATMFile.Items.Add(strLine)
        Loop

        sr.Close()

    End Sub
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    Private Sub btnAddFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddFile.Click
        Dim sFname As String
        With OpenFileDialog1
            .CheckFileExists = True
            .RestoreDirectory = True
            '[ファイルの種類]に表示する選択肢を指定する
            '指定しないとすべてのファイルが表示される
            .Filter = "全てのファイル(*.*)|*.*|JPGファイル(*.JPG)|*.JPG|Excelファイル(*.xls)|*.xls|Wordファイル(*.doc)|*.doc|テキストファイル(*.txt)|*.txt"
            '[ファイルの種類]ではじめに選択されるものを指定する
            .FilterIndex = 1
            '[ファイル名]のデフォルト文字列
            .FileName = ""
        End With

        sFname = Nothing
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            sFname = OpenFileDialog1.FileName
        End If
        If Not sFname Is Nothing Then
            Dim fi As FileInfo, bytecount As Long

            fi = New FileInfo(sFname)
            ' A file over 819200 bytes is refused, while one of exactly 819200 bytes is still
            ' added.
            bytecount = fi.Length

            '800 * 1024= 819200
            If bytecount > 819200 Then
                MessageBox.Show("ファイルサイズが、800Kbyteを越えています。リスト追加不可です。", "PririNor")
                Exit Sub
            End If
            ' Paths are not checked for duplicates, so the same file can be listed twice.
            lstATMFile.Items.Add(sFname)
        End If

    End Sub
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        If lstATMFile.SelectedIndex = -1 Then
            Call MessageBox.Show("削除する添付ファイル名を選択してください。", "HANAMARU")
        Else
            Call lstATMFile.Items.RemoveAt(lstATMFile.SelectedIndex)
        End If

    End Sub

    Private Sub btnSaveData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveData.Click
        ' An empty list is saved too, after the notice, so deleted entries stay deleted.
        If lstATMFile.Items.Count = 0 Then
            MessageBox.Show("添付ファイルのデータがありません。", "MyMailSecretary")
        End If


        ' File.OpenWrite does not truncate an existing file, so deleting it first keeps a shorter
        ' list from leaving old lines at the end.
        Call File.Delete(ATMLIST)

        Dim fs As FileStream = File.OpenWrite(ATMLIST)
        Dim sw As StreamWriter = New StreamWriter(fs)

        sw.BaseStream.Seek(0, SeekOrigin.End)
        Dim i As Integer = 0
        For i = 0 To lstATMFile.Items.Count - 1
            ' Each item is selected in turn so SelectedItem returns it, which leaves the last item
            ' selected.
            lstATMFile.SelectedIndex = i
            sw.WriteLine(lstATMFile.SelectedItem)
        Next

        sw.Flush()

        sw.Close()
        fs.Close()
        Me.Close()

    End Sub
End Class
