Imports System.IO

''' <summary>
''' Shared state and helpers used by the forms and by Main's mail handling.
''' </summary>
Module mCommon
    '添付ファイルリスト、操作方法ファイル
    Public ATMLIST As String = Path.Combine(My.Application.Info.DirectoryPath, "ATMLIST.txt")
    Public HelpFile As String = Path.Combine(My.Application.Info.DirectoryPath, "HELP.txt")

    'パソコンメール設定
    Public myMailAddress As String
    Public myMailPassword As String
    Public myMailSMTP As String
    Public Const myWebMailURL As String = "http://www.webmail.example"

    Public UserName As String
    Public mailMessage As String

    'フォームのコントロールボックス設定
    Public Sub Set_ControlBox(ByVal frm As Form, ByVal controlBox As Boolean, ByVal maximizeBox As Boolean, ByVal minimizeBox As Boolean)
        frm.ControlBox = controlBox
        frm.MaximizeBox = maximizeBox
        frm.MinimizeBox = minimizeBox
    End Sub

    'レジストリーからパソコンメール設定を読み込む
    Public Sub MakeMyMailInfo()
        ' Each setting is read by setting RegKoumoku, calling ReadRegData, then taking RegData, so
        ' the three steps must stay in this order for every item.
        Dim reg As New cRegistry

        reg.RegKoumoku = "User_ACCOUNT"
        reg.ReadRegData()
        myMailAddress = reg.RegData

        reg.RegKoumoku = "User_PASSWORD"
        reg.ReadRegData()
        myMailPassword = reg.RegData

        reg.RegKoumoku = "User_SMTP"
        reg.ReadRegData()
        myMailSMTP = reg.RegData
    End Sub

    'ログインユーザー名
    Public Sub GetUserName()
        UserName = Environment.UserName
    End Sub

    '添付ファイルリストを番号付きで (n:ファイル名)
    Public Function getFLIST() As String
        Dim list As String = ""
        Dim lines() As String = ReadATMLIST()
        ' Numbering starts at 1 to match the numbers GetAttachmentFile_from_REQ accepts: lines "a"
        ' and "b" give "1:a" and "2:b".
        For i As Integer = 1 To lines.Length
            list &= i & ":" & lines(i - 1) & Environment.NewLine
        Next
        Return list
    End Function

    '要求番号の添付ファイル、無ければ Nothing
    Public Function GetAttachmentFile_from_REQ(ByVal n As Integer) As String
        Dim lines() As String = ReadATMLIST()
        ' With two lines, any n of 0 or below, or of 3 or above, gives Nothing. So does a listed
        ' path whose file no longer exists.
        If n < 1 Or n > lines.Length Then Return Nothing
        If Not File.Exists(lines(n - 1)) Then Return Nothing
        Return lines(n - 1)
    End Function

    '添付ファイルリストの行、無ければ空
    Private Function ReadATMLIST() As String()
        ' A missing list file makes getFLIST return "" and every request number out of range.
        If Not File.Exists(ATMLIST) Then Return New String() {}
        Return File.ReadAllLines(ATMLIST)
    End Function
End Module
