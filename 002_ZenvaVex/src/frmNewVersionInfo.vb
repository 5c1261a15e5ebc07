Public Class frmNewVersionInfo
    '###############################################################################
    '  定義　
    '   更新サーバー（FTP）からバージョン情報を取得し、実行中のバージョンと比べます。

    Public PNM As String    'プログラム名
    Public URI As String    'バージョン情報のフォルダ
    Public UID As String    'ユーザー
    Public PWD As String    'パスワード
    Public FNM As String    'バージョン情報のファイル名
    Public VER As String    '実行中のバージョン
    Public ICO As Icon      'アイコン

    Private Sub frmNewVersionInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = PNM
        Me.Icon = ICO
        Me.lblMessage.Text = mfnc_strCheckVersion()
    End Sub

    ''' <summary>
    ''' Downloads the version file and compares it with VER. A failed download or an unreadable
    ''' version gives a message with the reason, so the program goes on.
    ''' </summary>
    Private Function mfnc_strCheckVersion() As String
        Try
            Dim strServerVersion As String
            Using objClient As New Net.WebClient
                objClient.Credentials = New Net.NetworkCredential(UID, PWD)
                strServerVersion = objClient.DownloadString(URI & "/" & FNM).Trim
            End Using

            Dim strVersions As String = vbCrLf & vbCrLf & "現在のバージョン：" & VER & vbCrLf & "公開中のバージョン：" & strServerVersion
            If New Version(strServerVersion) > New Version(VER) Then
                Return "新しいバージョンがあります。" & strVersions
            Else
                Return "お使いのバージョンは最新です。" & strVersions
            End If
        Catch ex As Exception
            Return "バージョン情報を取得できませんでした。" & vbCrLf & vbCrLf & ex.Message
        End Try
    End Function

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
