''' <summary>
''' Lists the machine's drives by root name and reads one drive's details into a DriveInfo
''' structure, with the drive type turned into a Japanese label. Names returned by gfnc_strGetDrive
''' are valid inputs to gfnc_strGetDriveInfo.
''' </summary>
Public Class clsDrive

    ''' <summary>
    ''' This structure shadows System.IO.DriveInfo inside this class, so the framework type is
    ''' written fully qualified here.
    ''' </summary>
    Public Structure DriveInfo
        Public Name As String           'ドライブ名
        Public DriveType As String      'ドライブの種類
        Public Ready As Boolean         '準備済み
        Public VolumeLabel As String    'ボリュームラベル
        Public DriveFormat As String    'ドライブのファイルシステムの形式
        Public FullName As String       'フォルダ・ファイルの完全名
        Public TotalSize As Long        '最大容量
        Public TotalFreeSpace As Long   '全体の空き領域のサイズ
        Public AvailableFreeSpace As Long    '現在のユーザーが利用できる空き領域のサイズ
    End Structure

    Public Function gfnc_strGetDrive() As String()
        Dim drvGet() As System.IO.DriveInfo
        Dim i As Integer
        Dim drvList() As String = Nothing

        i = 0
        drvGet = System.IO.DriveInfo.GetDrives()
        For Each d As System.IO.DriveInfo In drvGet
            ' The array grows by one slot per drive, so three drives give indices 0 to 2. With no
            ' drives, drvList stays Nothing and that is returned.
            ReDim Preserve drvList(i)
            drvList(i) = d.Name
            i += 1
        Next
        gfnc_strGetDrive = drvList

    End Function

    Public Function gfnc_strGetDriveInfo(strDrive As String) As DriveInfo
        Dim drv As DriveInfo
        Try
            '引数に有効なドライブ名を指定する（Aドライブが無い場合は例外が発生）
            Dim di As New System.IO.DriveInfo(strDrive)
            'DriveInfoオブジェクトからプロパティを使ってドライブの情報を取得できる
            drv.Name = di.Name
            Dim sDrivetype As String = ""
            ' Each listed enum value maps to a fixed label. Any other value leaves the empty
            ' string.
            Select Case di.DriveType
                Case IO.DriveType.CDRom
                    sDrivetype = "光学式ディスクドライブ"
                Case IO.DriveType.Fixed
                    sDrivetype = "ハードディスク"
                Case IO.DriveType.Network
                    sDrivetype = "ネットワークドライブ"
                Case IO.DriveType.NoRootDirectory
                    sDrivetype = "ルートディレクトリがない"
                Case IO.DriveType.Ram
                    sDrivetype = "ＲＡＭディスク"
                Case IO.DriveType.Removable
                    sDrivetype = "リムーバブルディスクなど"
                Case IO.DriveType.Unknown
                    sDrivetype = "不明"
            End Select
            drv.DriveType = sDrivetype

            ' The label, format, root and sizes are read only when the drive is ready, since those
            ' properties throw otherwise. A drive that is not ready gets empty strings and zeros
            ' instead.
            drv.Ready = di.IsReady
            If drv.Ready = True Then
                drv.VolumeLabel = di.VolumeLabel
                drv.DriveFormat = di.DriveFormat
                drv.FullName = di.RootDirectory.FullName

                drv.TotalSize = di.TotalSize
                drv.TotalFreeSpace = di.TotalFreeSpace
                drv.AvailableFreeSpace = di.AvailableFreeSpace
            Else
                drv.VolumeLabel = ""
                drv.DriveFormat = ""
                drv.FullName = ""
                drv.TotalSize = 0
                drv.TotalFreeSpace = 0
                drv.AvailableFreeSpace = 0
            End If
        Catch ex As System.Exception
            ' On any exception, such as an invalid drive name, the caller gets a default
            ' DriveInfo: Nothing strings, Ready False and zero sizes.
            drv = Nothing
            Exit Function
        End Try
        gfnc_strGetDriveInfo = drv
    End Function

End Class
