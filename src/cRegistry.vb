' Reads, writes and deletes one named string value under a fixed subkey of HKEY_CURRENT_USER. The
' value name and data sit in instance fields set through the constructor or properties, so set
' RegKoumoku before calling ReadRegData, WriteRegData or DelSAMPLE.
Imports Microsoft.Win32

Public Class cRegistry

    Private cFolder As String = "Software\vb and vba program settings\QUATETO"
    Private cKoumoku As String = Nothing
    Private cData As String = Nothing

    '引数なしコンストラクター
    Public Sub New()
    End Sub

    '引数ありコンストラクター
    Public Sub New(ByVal koumoku As String, ByVal data As Byte)
        cKoumoku = koumoku
        ' The Byte becomes its decimal text, so 7 is held as "7".
        cData = data
    End Sub

    '項目プロパティ
    Public Property RegKoumoku() As String
        Get
            Return cKoumoku
        End Get
        Set(ByVal Value As String)
            cKoumoku = Value
        End Set
    End Property

    'データプロパティ
    Public Property RegData() As String
        Get
            Return cData
        End Get
        Set(ByVal Value As String)
            cData = Value
        End Set
    End Property

    'ＳＥＴＴＩＮＧＦＯＬＤＥＲのあるフォルダーから
    'ＳＥＴＴＩＮＧＦＯＬＤＥＲレジストリーを取得して読み込み
    Public Sub ReadRegData()

        Try
            Dim regName As RegistryKey = Registry.CurrentUser
            ' A missing subkey makes OpenSubKey return Nothing, so the next line throws and the
            ' Catch yields a Nothing read.
            regName = regName.OpenSubKey(cFolder)
            cData = CType(regName.GetValue(RegKoumoku), String)
            regName.Close()

        Catch ex As Exception  '期待しているレジストリエントリが存在しない時
            cData = Nothing    '空読み込みとする
        End Try
    End Sub

    '指定されたフォルダーにレジストリキーを書き込む
    Public Sub WriteRegData()
        Dim regName As RegistryKey = Registry.CurrentUser
        ' CreateSubKey opens an existing subkey or creates it, so the first write also works.
        regName = regName.CreateSubKey(cFolder)
        regName.SetValue(cKoumoku, cData)
        regName.Close()
    End Sub

    '該当キーの削除
    Public Sub DelSAMPLE()
        Dim regName As RegistryKey = Registry.CurrentUser
        Try
            ' Opened writable because DeleteValue needs write access.
            regName = regName.OpenSubKey(cFolder, True)

            ' Throws when the value name is absent, which shows the failure message.
            regName.DeleteValue(RegKoumoku)

        Catch ex As Exception
            MessageBox.Show("失敗")
        Finally
            If regName IsNot Nothing Then regName.Close()
        End Try

    End Sub
End Class
