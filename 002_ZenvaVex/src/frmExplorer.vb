' Main window of a folder browser: the user adds folder buttons, either through a dialog or by
' dropping a folder on the panel. Clicking a button lists its files in the file list view with the
' button's file pattern and puts the drive details in the window title. The chosen button is kept
' in m_objCommand. The pattern, delete and view options act on that button, and Timer1 re-lists it
' periodically once started. msub_setFileList is the common path: it sets the view's directory,
' derives m_strDrive from the path root and rebuilds the title through mfnc_strTitle.
Imports System.IO
Imports ZenvaVex.CustomControl

Public Class frmExplorer
    Inherits System.Windows.Forms.Form
    Friend Const fcst_strProgramName As String = "マイ エクスプローラー"
    Private Const msct_strProgramID As String = "MyExplorer"

    Private m_strProject As String = ""
    ''' <summary>
    ''' Drive letter alone, with no colon or backslash, set by msub_setFileList. When it is empty,
    ''' mfnc_strTitle leaves out all drive details.
    ''' </summary>
    Private m_strDrive As String = ""

    Private toolStripDrive As ToolStripControlHost

    ''' <summary>
    ''' Folder button last clicked or added. It is Nothing before the first button and after a
    ''' deletion, and the pattern, delete, view and timer handlers all work on it.
    ''' </summary>
    Private m_objCommand As cctPathButton
    ''' <summary>
    ''' Counts timer ticks since the last reload, compared in Timer1_Tick against
    ''' m_basGlobal.f_intInterval.
    ''' </summary>
    Private m_intInterval As Integer = 0
    ''' <summary>
    ''' Set by a deletion so that a later optViewFile check skips one listing and resets the flag.
    ''' </summary>
    Private m_blnClear As Boolean

    ''' <summary>
    ''' Builds the title from the program name, the project in brackets and, when a drive is known,
    ''' its letter, label, file system, type and sizes.
    ''' </summary>
    Private Function mfnc_strTitle() As String
        Dim strTitle As String = fcst_strProgramName

        If m_strProject.Length > 0 Then
            strTitle = strTitle & " - [" & m_strProject & "]"
        End If

        If m_strDrive.Length > 0 Then
            Dim objDrive As New System.IO.DriveInfo(m_strDrive)
            ' Asked once, so the label and the sizes follow the same answer.
            Dim blnReady As Boolean = objDrive.IsReady
            Dim strDriveType As String = ""
            Select Case objDrive.DriveType
                Case IO.DriveType.CDRom
                    strDriveType = "光ディスクドライブ"

                Case IO.DriveType.Fixed
                    strDriveType = "固定ディスク"

                Case IO.DriveType.Network
                    strDriveType = "ネットワークドライブ"

                Case IO.DriveType.NoRootDirectory
                    strDriveType = "ルートディレクトリがない"

                Case IO.DriveType.Ram
                    strDriveType = "RAMディスク"

                Case IO.DriveType.Removable
                    strDriveType = "USBドライブなど"

                Case IO.DriveType.Unknown
                    strDriveType = "不明"
                ' Any other drive type leaves strDriveType empty, so the title then ends with " -
                ' " and no type.
                Case Else

            End Select

            strTitle = strTitle & " / " & m_strDrive & " ドライブ"
            If blnReady Then
                strTitle = strTitle & " ( " & objDrive.VolumeLabel & " )"
                strTitle = strTitle & " / ファイルシステム " & objDrive.DriveFormat
            End If

            ' Converts bytes to whole MB. For example, 10,737,418,240 bytes is shown as 10,240 MB.
            ' The sizes, too, are read only when the drive is ready.
            strTitle = strTitle & " - " & strDriveType
            If blnReady Then
                strTitle = strTitle & " / 全容量：" & Format(objDrive.TotalSize / 1024 / 1024, "#,##0") _
                     & " MB  空き容量：" & Format(objDrive.TotalFreeSpace / 1024 / 1024, "#,##0") & " MB"
            End If
        End If

        Return strTitle
    End Function

    ''' <summary>
    ''' Fixing Panel1 of SplitContainer1 and Panel2 of SplitContainer2 keeps those panels at their
    ''' size when the window is resized. The modal update check runs last, after the title and list
    ''' are set up.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.FixedPanel = FixedPanel.Panel1

        Me.SplitContainer2.IsSplitterFixed = True
        Me.SplitContainer2.FixedPanel = FixedPanel.Panel2

        'タイトル設定
        Me.Text = mfnc_strTitle()

        mfnc_blnSetDriveIcon()

        ' With an empty path this also overwrites the title just set with the bare program name.
        msub_setFileList("", "")

        msub_setFileInfoClear()

        msub_CheckVersion()
    End Sub

    ''' <summary>
    ''' Fills the update dialog with the program name, the update location, credentials from the app
    ''' settings, a file name and the running version, then shows it modally.
    ''' </summary>
    Private Sub msub_CheckVersion()
        Dim objInfo As New frmNewVersionInfo()

        objInfo.PNM = Me.fcst_strProgramName
        objInfo.URI = "ftp://updates.example/Version"  'Ver 11 対応:ver3.0.0
        ' The user and password are read from the settings in ZenvaVex.exe.config (App.config).
        objInfo.UID = System.Configuration.ConfigurationManager.AppSettings("UpdateUser")         'Ver 11 対応:ver3.0.0
        objInfo.PWD = System.Configuration.ConfigurationManager.AppSettings("UpdatePassword")     'Ver 11 対応:ver3.0.0
        ' For example, an assembly named ZenvaVex gives ZenvaVex.txt.
        objInfo.FNM = My.Application.Info.AssemblyName & ".txt"
        objInfo.VER = My.Application.Info.Version.ToString
        objInfo.ICO = Me.Icon

        'ダイアログ処理
        objInfo.ShowDialog()
    End Sub

    ''' <summary>
    ''' Creates a button for each drive string from clsDrive.gfnc_strGetDrive, named "Drive_" plus
    ''' the string, and wraps it in a ToolStripControlHost. Any exception ends the loop with no
    ''' message.
    ''' </summary>
    Private Function mfnc_blnSetDriveIcon() As Boolean
        Dim blnResult As Boolean = False

        Dim objDevice As clsDrive
        objDevice = New clsDrive
        Dim strDrive() As String = objDevice.gfnc_strGetDrive()

        Try
            For i As Integer = 0 To strDrive.Length - 1
                Dim btnDrive As System.Windows.Forms.Button = New System.Windows.Forms.Button
                btnDrive.Name = "Drive_" & strDrive(i)
                btnDrive.Text = strDrive(i)

                toolStripDrive = New ToolStripControlHost(btnDrive)
            Next
        Catch ex As Exception

        End Try

        Return blnResult
    End Function


    ''' <summary>
    ''' Formats free and total sizes with one unit chosen from the total. Free space is scaled by
    ''' the same factor, so both share that unit.
    ''' </summary>
    Private Function mfnc_strDriveSize(ByVal lngFreeSize As Long, ByVal lngTotalSize As Long) As String
        Dim strResult As String = ""

        Dim dblFreeSize As Double = lngFreeSize
        Dim dblTotalSize As Double = lngTotalSize
        Dim intDiv As Integer = 0

        ' Divides until the total is under 1024, so intDiv counts the steps. Each case below
        ' multiplies back once, so the unit shown is one step smaller. For example, 5,368,709,120
        ' bytes divides three times to 5.0, then becomes 5,120 MB. Sizes of 1024 TB or more get no
        ' unit and are not multiplied back.
        While dblTotalSize >= 1024.0
            dblFreeSize /= 1024.0
            dblTotalSize /= 1024.0
            intDiv += 1
        End While

        Dim strTani As String = ""
        ' Case 1 multiplies back and keeps "B", so for example 2,048 bytes divides once to 2.0, is
        ' restored to 2,048 and shows as 2,048B.
        Select Case intDiv
            Case 0
                strTani = "B"
            Case 1
                strTani = "B"
                dblFreeSize *= 1024.0
                dblTotalSize *= 1024.0
            Case 2
                strTani = "KB"
                dblFreeSize *= 1024.0
                dblTotalSize *= 1024.0
            Case 3
                strTani = "MB"
                dblFreeSize *= 1024.0
                dblTotalSize *= 1024.0
            Case 4
                strTani = "GB"
                dblFreeSize *= 1024.0
                dblTotalSize *= 1024.0
            Case 5
                strTani = "TB"
                dblFreeSize *= 1024.0
                dblTotalSize *= 1024.0
        End Select
        ' "#,##0" rounds to whole units and groups thousands, so 5,120.4 is shown as 5,120.
        strResult = "空き容量：" & Format(dblFreeSize, "#,##0") & strTani & " / 全体容量：" & Format(dblTotalSize, "#,##0") & strTani

        Return strResult
    End Function

    ''' <summary>
    ''' Resets the file detail labels. It is called on every listing change so the details of a
    ''' previously clicked file do not remain.
    ''' </summary>
    Private Sub msub_setFileInfoClear()
        Me.lblFileInfo.Text = "ファイル情報 / ファイル名：   ファイルサイズ："
        Me.lblFIleDate.Text = ""
        Me.lblLastWriteTime.Text = ""
    End Sub

    Private Sub CctFileListView1_FileListView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CctFileListView1.FileListView_Click
        Dim strSize As String = ""
        ' CInt rounds half to even. So 300 bytes (0.29) and 512 bytes (0.5) both give 0 and show
        ' as 1 KB, while 1,536 bytes (1.5) shows 2 KB.
        If CInt(CctFileListView1.FileSize / 1024) = 0 Then
            strSize = "1 KB"
        Else
            strSize = Format(CInt(CctFileListView1.FileSize / 1024), "#,##0") & " KB"
        End If

        Me.lblFileInfo.Text = "ファイル情報 / ファイル名：" & CctFileListView1.FileName & "   ファイルサイズ：" & strSize

        Me.lblFIleDate.Text = Format(CctFileListView1.CreationTime, "yyyy/MM/dd HH:mm:ss")
        Me.lblLastWriteTime.Text = Format(CctFileListView1.LastWriteTime, "yyyy/MM/dd HH:mm:ss")
    End Sub

    ''' <summary>
    ''' Added to each folder button by msub_AddFolderButton. It makes the clicked button current,
    ''' starts the periodic reload and lists the folder. sender.path and sender.filepatern are late
    ''' bound and resolve at run time against the button's Path and FilePatern.
    ''' </summary>
    Private Sub cmdFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
#Disable Warning BC42016 ' 型 'Object' から型 'cctPathButton' への暗黙的な変換。
        m_objCommand = DirectCast(sender, cctPathButton)
#Enable Warning BC42016 ' 型 'Object' から型 'cctPathButton' への暗黙的な変換。
        Me.Timer1.Start()
#Disable Warning BC42016 ' 型 'Object' から型 'String' への暗黙的な変換。
#Disable Warning BC42016 ' 型 'Object' から型 'String' への暗黙的な変換。
        msub_setFileList(sender.path, sender.filepatern)
#Enable Warning BC42016 ' 型 'Object' から型 'String' への暗黙的な変換。
#Enable Warning BC42016 ' 型 'Object' から型 'String' への暗黙的な変換。
    End Sub

    ''' <summary>
    ''' The view's Directory property is indexed by the pattern, so the path is assigned under that
    ''' pattern. The drive, title and file details are then brought in line with the new path.
    ''' </summary>
    Private Sub msub_setFileList(ByVal strPath As String, ByVal strPatern As String)

        Me.CctFileListView1.Directory(strPatern) = strPath

        If strPath.Length = 0 Then
            m_strDrive = ""
            Me.Text = fcst_strProgramName
            msub_setFileInfoClear()
        Else
            ' Keeps only the drive letter of the root. For example, "C:\Users" gives "C:\", which
            ' becomes "C". A network share ("\\server\share") has no drive, so the title shows none.
            m_strDrive = Mid(Path.GetPathRoot(strPath), 1, 1)
            If m_strDrive = "\" Then m_strDrive = ""
            Me.Text = mfnc_strTitle()
            msub_setFileInfoClear()
        End If
    End Sub
    ''' <summary>
    ''' Shows the options form's default instance modally.
    ''' </summary>
    Private Sub cmdMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMenu.Click
        frmOption.ShowDialog()
    End Sub

    ''' <summary>
    ''' Whatever the answers, optViewFile is checked again at the end, so this option acts as a
    ''' one-shot command rather than a lasting mode.
    ''' </summary>
    Private Sub optAddFolder_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAddFolder.CheckedChanged
        If Me.optAddFolder.Checked Then
            Dim strMessage As String = ""
            strMessage = "参照フォルダーの追加をしますか？"
            If MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Me.fcst_strProgramName) = MsgBoxResult.Yes Then
                If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
                    msub_AddFolderButton(FolderBrowserDialog1.SelectedPath)
                End If
            End If

            Me.optViewFile.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Builds a 300×60 button with pattern "*". It is added to flpFolder, wired to cmdFolder_Click
    ''' and made current only when gfnc_blnSetPath accepts the path; otherwise it is dropped.
    ''' blnMessage goes to both Path and gfnc_blnSetPath: the drop handler passes True, while the
    ''' dialog uses the default False.
    ''' </summary>
    Private Sub msub_AddFolderButton(ByVal strPath As String, Optional ByVal blnMessage As Boolean = False)
        Dim newFolder As New cctPathButton

        With newFolder
            ' ボタン コントロールのプロパティを設定します。

            .BackColor = System.Drawing.SystemColors.Control
            .ClickColor = System.Drawing.SystemColors.ActiveBorder
            .Name = "cmdFolder"
            .NormalColor = System.Drawing.SystemColors.Control
            .FilePatern = "*"
            .Path(blnMessage) = strPath
            .Size = New System.Drawing.Size(300, 60)
            .AllowDrop = True

            If (.gfnc_blnSetPath(blnMessage)) Then
                AddHandler .PathButton_Click, AddressOf cmdFolder_Click

                ' Me コレクションのコントロールにボタン コントロールを追加します。
                flpFolder.Controls.Add(newFolder)

                m_objCommand = newFolder
                ' The new button's folder is then reloaded periodically even before it is clicked.
                Me.Timer1.Start()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Asks for a new pattern, prefilled with the current one. If gfnc_blnSetPath rejects it, the
    ''' old pattern is put back and applied again; otherwise the list is reloaded.
    ''' </summary>
    Private Sub optChangePatern_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optChangePatern.CheckedChanged
        If optChangePatern.Checked Then
            If (m_objCommand IsNot Nothing) Then
                Dim strSavePatern As String = m_objCommand.FilePatern

                Dim strMessage As String = ""
                strMessage = "ファイル検索パターンを入力してください"

                ' Cancelling the input box returns an empty string, which is then checked like any
                ' other pattern.
                m_objCommand.FilePatern = InputBox(strMessage, fcst_strProgramName, m_objCommand.FilePatern)
                If (m_objCommand.gfnc_blnSetPath(True)) Then
                    msub_setFileList(m_objCommand.Path, m_objCommand.FilePatern)
                Else
                    m_objCommand.FilePatern = strSavePatern
                    m_objCommand.gfnc_blnSetPath(True)
                End If
            End If

            Me.optViewFile.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Each other option handler ends by checking this option, so it reloads the current folder
    ''' after every command unless m_blnClear asks for one skip.
    ''' </summary>
    Private Sub optViewFile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optViewFile.CheckedChanged
        If m_objCommand IsNot Nothing Then
            If Me.optViewFile.Checked Then
                ' A deletion also sets m_objCommand to Nothing, so the flag is consumed only at
                ' the next check made while a button is current, and that check lists nothing.
                If m_blnClear = True Then
                    m_blnClear = False
                    Exit Sub
                End If
                msub_setFileList(m_objCommand.Path, m_objCommand.FilePatern)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Disposing the button also removes it from flpFolder. The view is then cleared, the timer
    ''' stopped and the title and selection reset.
    ''' </summary>
    Private Sub optDelFolder_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDelFolder.CheckedChanged
        If Me.optDelFolder.Checked Then
            If (m_objCommand IsNot Nothing) Then
                Dim strMessage As String = m_objCommand.Path & m_objCommand.FilePatern & " のボタンを削除しますか？"
                If MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Me.fcst_strProgramName) = MsgBoxResult.Yes Then
                    Me.m_objCommand.Dispose()

                    Me.CctFileListView1.ViewClear()
                    ' Stopping before m_objCommand becomes Nothing keeps Timer1_Tick from reading
                    ' the removed button.
                    Me.Timer1.Stop()
                    m_objCommand = Nothing
                    Me.Text = fcst_strProgramName
                    m_blnClear = True
                End If
            End If

            Me.optViewFile.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Only the first dropped item is used, and only when it is a folder; a dropped file is
    ''' ignored. A warning appears when several items are dropped.
    ''' </summary>
    Private Sub flpFolder_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles flpFolder.DragDrop
        ' ドロップされたファイル
        Dim aryFileName() As String
        aryFileName = CType(e.Data.GetData(DataFormats.FileDrop, False), String())

        ' ドロップファイル判定
        Dim strFile As String = aryFileName(0)
        Dim fatr As FileAttributes = File.GetAttributes(strFile)

        Dim strMsg As String = ""

        Try
            If ((fatr And FileAttributes.Directory) = FileAttributes.Directory) Then
                If (aryFileName.Length > 1) Then
                    strMsg = "フォルダーをドロップする際は、先頭のみ適用します。"
                    MsgBox(strMsg, MsgBoxStyle.Exclamation, Me.fcst_strProgramName)
                End If

                ' msub_AddFolderButton returns no result, so a change in the button count shows
                ' whether the path was accepted.
                Dim intButtons As Integer = flpFolder.Controls.Count
                msub_AddFolderButton(aryFileName(0), True)

                ' Lists the folder with the new button's pattern "*", only when its button was added.
                If flpFolder.Controls.Count > intButtons Then msub_setFileList(aryFileName(0), m_objCommand.FilePatern)

                Me.optViewFile.Checked = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Accepts only file-system drops, shown as a copy. Anything else is refused, so DragDrop only
    ''' receives FileDrop data.
    ''' </summary>
    Private Sub flpFolder_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles flpFolder.DragEnter
        ' ドラッグ中のデータ形式を判別
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' ドラッグアンドドロップ前の状態
            e.Effect = DragDropEffects.Copy
        Else
            ' ドラッグアンドドロップをキャンセル
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' Reloads every f_intInterval + 1 ticks: the counter rises while it is below the interval, and
    ''' the tick that finds them equal reloads and resets it. For example, with an interval of 3 the
    ''' ticks count 1, 2, 3, and the fourth tick reloads.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If m_basGlobal.f_intInterval > m_intInterval Then
            m_intInterval += 1
        Else
            msub_setFileList(m_objCommand.Path, m_objCommand.FilePatern)

            m_intInterval = 0
        End If
    End Sub
End Class
