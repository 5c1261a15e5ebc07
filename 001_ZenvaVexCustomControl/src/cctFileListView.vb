''' <summary>
''' Lists the files of one folder in a list view with name, size, extension and last-write columns,
''' built as a DataTable and handed to the base class through BindData. The folder comes from the
''' Directory property or from a folder dropped onto the control, and each change rebuilds the list.
''' While watching is on, the FileSystemWatcher is disconnected and reconnected so it follows the
''' new path. Once started through AutoRefresh, the watcher rebuilds the list on each create,
''' change, delete or rename. Clicking caches the selected file's details and raises
''' FileListView_Click, double-clicking launches files, dragging out offers full paths, and context
''' menu clicks are forwarded unchanged as ToolStripMenuItemClick.
''' </summary>
<System.Drawing.ToolboxBitmap(GetType(cctFileListView), "cctListView.bmp")> _
Public Class cctFileListView
    Inherits cctListView
    '###############################################################################
    'カスタムコントロールの設計
    '  定義　
    '   ファイルの一覧を表示します。
    '   列表示を拡張しました。(サイズ、種類、編集日時）
    '   ディレクトリを変更したときに、自己参照をします。
    '

    Private m_blnAutoRefresh As Boolean = False   'プロパティ：ビューの自動更新

    ''' <summary>
    ''' The folder being listed. The Directory setter stores it with one trailing backslash, while a
    ''' dropped folder is stored exactly as the drop supplied it.
    ''' </summary>
    Private m_strDirectory As String = "C:\"        'プロパティ：表示フォルダのパス
    ''' <summary>
    ''' The search pattern passed to Directory.GetFiles; the Patern setter turns a blank value into
    ''' "*".
    ''' </summary>
    Private m_strPatern As String = "*"             'プロパティ：表示パターン
    ''' <summary>
    ''' This and the next three fields are filled only by the click handler from the first selected
    ''' item; until an item is clicked, the file properties return these initial values.
    ''' </summary>
    Private m_strFileName As String = ""            'プロパティ：現在のファイル名
    Private m_lngFileSize As Long = 0               'プロパティ：現在のファイルサイズ
    Private m_datCreateDate As Date                 'プロパティ：現在の作成日時
    Private m_datEditDate As Date                   'プロパティ：現在の更新日時
    Private m_strProgramName As String = "ファイルリストビュー"        'プロパティ：プログラム名

    'フォルダー監視
    Private watcher As IO.FileSystemWatcher = Nothing
    ''' <summary>
    ''' True while watching is wanted; the Directory setter and the folder drop check it to
    ''' re-create the watcher on the new folder.
    ''' </summary>
    Private m_blnWatch As Boolean = False

    ''' <summary>
    ''' Exits early while a watcher exists, so repeated calls do nothing. The watch path is taken
    ''' from m_strDirectory at this moment, so a later folder change needs a disconnect and
    ''' reconnect. SynchronizingObject = Me marshals the events onto the control's thread, so the
    ''' handlers can rebind the list directly.
    ''' </summary>
    Public Sub gsub_ConnectFileSystemWatcher()
        'フォルダー監視の接続
        If watcher IsNot Nothing Then
            'すでに接続しているときはなにもしない
            Exit Sub
        Else
            m_blnWatch = True
            watcher = New IO.FileSystemWatcher()
            watcher.Path = m_strDirectory

            'Watchする変更の種類を設定
            watcher.NotifyFilter = IO.NotifyFilters.FileName Or IO.NotifyFilters.DirectoryName Or IO.NotifyFilters.LastWrite Or IO.NotifyFilters.LastAccess

            'すべてのファイルを監視
            watcher.Filter = ""

            'Watchを開始する前に必要な設定(フォームに対するInvoke等)
            watcher.SynchronizingObject = Me

            'イベントハンドラの追加
            AddHandler watcher.Changed, AddressOf watcher_Changed
            ' Created and Deleted share the Changed handler, which tells them apart by ChangeType.
            AddHandler watcher.Created, AddressOf watcher_Changed
            AddHandler watcher.Deleted, AddressOf watcher_Changed
            AddHandler watcher.Renamed, AddressOf watcher_Renamed

            'Watchを開始する
            watcher.EnableRaisingEvents = True
        End If



    End Sub
    ''' <summary>
    ''' When no watcher exists, only the flag is cleared.
    ''' </summary>
    Public Sub gsub_DisconnectFileSystemWatcher()
        'フォルダー監視の解除
        If watcher IsNot Nothing Then
            'Watchを終了する
            watcher.EnableRaisingEvents = False
            ' Setting the field back to Nothing matters: the connect method only builds a new
            ' watcher while this field is Nothing.
            watcher.Dispose()
            watcher = Nothing

        End If

        m_blnWatch = False
    End Sub

    Public Sub New()

        MyBase.New()

        'リストビューのデフォルト設定
        Items.Clear()
        FullRowSelect = True
        AllowDrop = True

        'フォントの取得・設定
        Font = New System.Drawing.Font("ＭＳ ゴシック", 10, FontStyle.Regular)

        'ビューの設定
        Me.SetDetail(View.Tile) = Me.mfnc_objDetailTable
        ' Both values are computed here, so the initial folder is read as soon as the control is
        ' constructed.
        Me.BindData(View.Details) = Me.mfnc_objFileList

        m_blnAutoRefresh = False

        '詳細メニュー
        msub_setContextMenu()
    End Sub

    ''' <summary>
    ''' Builds five menu items whose icons are embedded resources of the executing assembly; each
    ''' resource name must match an embedded resource name exactly.
    ''' </summary>
    Private Sub msub_setContextMenu()
        Dim cms As System.Windows.Forms.ContextMenuStrip = New System.Windows.Forms.ContextMenuStrip
        Dim myAssembly As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
        Dim cmi As System.Windows.Forms.ToolStripMenuItem

        'ContextMenuStrip
        Me.ContextMenuStrip = cms

        '開く
        cmi = New System.Windows.Forms.ToolStripMenuItem
        cmi.Text = "開く(&O)"
        cmi.Image = New System.Drawing.Bitmap(myAssembly.GetManifestResourceStream("ZenvaVex.CustomControl.page_white_lightning.png"))
        cms.Items.Add(cmi)
        '切り取り
        cmi = New System.Windows.Forms.ToolStripMenuItem
        cmi.Text = "切り取り(&T)"
        cmi.Image = New System.Drawing.Bitmap(myAssembly.GetManifestResourceStream("ZenvaVex.CustomControl.cut_red.png"))
        cms.Items.Add(cmi)
        'コピー
        cmi = New System.Windows.Forms.ToolStripMenuItem
        cmi.Text = "コピー(&C)"
        cmi.Image = New System.Drawing.Bitmap(myAssembly.GetManifestResourceStream("ZenvaVex.CustomControl.page_white_copy.png"))
        cms.Items.Add(cmi)
        '貼り付け
        cmi = New System.Windows.Forms.ToolStripMenuItem
        cmi.Text = "貼り付け(&P)"
        cmi.Image = New System.Drawing.Bitmap(myAssembly.GetManifestResourceStream("ZenvaVex.CustomControl.page_white_paste.png"))
        cms.Items.Add(cmi)
        '削除
        cmi = New System.Windows.Forms.ToolStripMenuItem
        cmi.Text = "削除(&D)"
        cmi.Image = New System.Drawing.Bitmap(myAssembly.GetManifestResourceStream("ZenvaVex.CustomControl.page_white_delete.png"))
        cms.Items.Add(cmi)

        ' Every item routes to the same handler, so the host has to tell them apart by the sender,
        ' for example by its Text.
        For Each cmi In cms.Items
            AddHandler cmi.Click, AddressOf MenuItem_Click
        Next
    End Sub

    '======================================================================================
    'プロパティを定義
    Property Directory(Optional ByVal strPatern As String = "*") As String    'プロパティ：表示フォルダのパス
        Get
            Return m_strDirectory
        End Get
        Set(value As String)

            'ビューアイテムを消去し、新しいフォルダ、パターンを設定
            Me.Items.Clear()

            ' The new folder is accepted only when it is non-blank and Dir finds at least one
            ' entry for folder plus pattern. For example, "D:\data" with "*.txt" probes
            ' "D:\data\*.txt". Otherwise the list stays cleared and the old folder and pattern are
            ' kept.
            If value.Trim.Length > 0 AndAlso FileSystem.Dir(mfnc_strPath(value, True) & strPatern) <> "" Then
                m_strPatern = strPatern
                m_strDirectory = mfnc_strPath(value, True)

                ' With no columns yet, the column definitions are passed along with the data so
                ' the headers get created.
                If Me.Columns.Count = 0 Then
                    Me.BindData(View.Details, Me.mfnc_objDetailTable) = Me.mfnc_objFileList
                Else
                    Me.BindData(View.Details) = Me.mfnc_objFileList
                End If

                '監視中のときはフォルダーを更新します
                If m_blnWatch Then
                    ' Re-creating the watcher is what moves it to the new folder.
                    gsub_DisconnectFileSystemWatcher()
                    gsub_ConnectFileSystemWatcher()
                End If

            End If


        End Set
    End Property
    ''' <summary>
    ''' Only stores the pattern; the list is rebuilt with it on the next drop, watcher event or
    ''' Refresh. Setting Directory overwrites it with that setter's own argument, which defaults to
    ''' "*".
    ''' </summary>
    WriteOnly Property Patern() As String
        Set(value As String)

            If value.Trim.Length = 0 Then
                m_strPatern = "*"
            Else
                m_strPatern = value
            End If
        End Set
    End Property
    'デフォルトの列情報設定用プロパティ
    Private Function mfnc_objDetailTable() As Data.DataTable
        ' Each row describes one column: caption, width, alignment and an empty fourth field. The
        ' row order must match the item order written in mfnc_objFileList.
        Dim objDetailTable As Data.DataTable = Me.DetailTable(4)

        objDetailTable.Rows(0).Item(0) = "名前"
        objDetailTable.Rows(0).Item(1) = "300"    'Width
        objDetailTable.Rows(0).Item(2) = "Left"
        objDetailTable.Rows(0).Item(3) = ""
        objDetailTable.Rows(1).Item(0) = "サイズ"
        objDetailTable.Rows(1).Item(1) = "120"    'Width
        objDetailTable.Rows(1).Item(2) = "Right"
        objDetailTable.Rows(1).Item(3) = ""
        objDetailTable.Rows(2).Item(0) = "種類"
        objDetailTable.Rows(2).Item(1) = "50"    'Width
        objDetailTable.Rows(2).Item(2) = "Left"
        objDetailTable.Rows(2).Item(3) = ""
        objDetailTable.Rows(3).Item(0) = "更新日付"
        objDetailTable.Rows(3).Item(1) = "150"    'Width
        objDetailTable.Rows(3).Item(2) = "Left"
        objDetailTable.Rows(3).Item(3) = ""

        Return objDetailTable
    End Function

    'デフォルトのビューイベント
    Private Function mfnc_objFileList() As Data.DataTable
        Dim x As Integer
        ' GetFiles runs before the Try, so a missing or unreadable folder throws to the caller
        ' instead of producing Nothing.
        Dim objFiles() As String = IO.Directory.GetFiles(m_strDirectory, m_strPatern, IO.SearchOption.TopDirectoryOnly)
        Dim objDetailTable As Data.DataTable = mfnc_objFileListDetail()
        Dim dvDetailView As Data.DataView
        Dim objTable As Data.DataTable = Nothing
        Dim objRow As Data.DataRow
        Dim strKey As String
        Dim objFileInfo As IO.FileInfo
        Dim strFileSize As String = ""

        ' Any error inside the loop is swallowed, and the function then returns Nothing.
        Try
            'Files
            For x = 0 To (objFiles.Length - 1)
                objRow = objDetailTable.NewRow()

                strKey = objFiles(x)
                objFileInfo = New IO.FileInfo(strKey)

                strFileSize = ""
                ' Length / 1024 is a Double, and CInt rounds halves to even. So 300 bytes gives 0
                ' and is shown as "1 KB", 1536 bytes gives "2 KB", 2560 bytes also gives "2 KB",
                ' and 2,621,440 bytes gives "2,560 KB".
                If CInt(objFileInfo.Length / 1024) = 0 Then
                    strFileSize = "1 KB"
                Else
                    strFileSize = Format(CInt(objFileInfo.Length / 1024), "#,##0") & " KB"
                End If

                objRow.Item(0) = IO.Path.GetFileName(strKey)
                objRow.Item(1) = strFileSize
                ' Mid from position 2 drops the leading dot: ".txt" becomes "txt", and a file
                ' without an extension gets an empty string.
                objRow.Item(2) = Mid(IO.Path.GetExtension(strKey), 2)
                ' The date is stored as text, so the table only sorts meaningfully by name.
                objRow.Item(3) = Format(IO.File.GetLastWriteTime(strKey), "yyyy/MM/dd HH:mm:ss")
                objDetailTable.Rows.Add(objRow)
            Next x

            'ソート
            dvDetailView = objDetailTable.DefaultView
            ' The sort compares names as strings under the DataView's rules; ToTable returns a
            ' sorted copy, which is what gets bound.
            dvDetailView.Sort = "colFileName"
            objTable = dvDetailView.ToTable

        Catch ex As Exception

        End Try

        Return objTable
    End Function
    '監視イベント
    Private Sub watcher_Changed(ByVal source As Object, ByVal e As IO.FileSystemEventArgs)
        ' Only these three change types are handled; any other value leaves the list as it is.
        Select Case e.ChangeType
            Case IO.WatcherChangeTypes.Changed
                Me.BindData(View.Details) = Me.mfnc_objFileList
            Case IO.WatcherChangeTypes.Created
                Me.BindData(View.Details) = Me.mfnc_objFileList
            Case IO.WatcherChangeTypes.Deleted
                Me.BindData(View.Details) = Me.mfnc_objFileList
        End Select

    End Sub
    ''' <summary>
    ''' A rename rebuilds the whole list; the old and new names are not used.
    ''' </summary>
    Private Sub watcher_Renamed(ByVal source As Object, ByVal e As IO.RenamedEventArgs)
        Me.BindData(View.Details) = Me.mfnc_objFileList
    End Sub
    ''' <summary>
    ''' All four columns are strings; colFileName must keep this name because the sort refers to it.
    ''' </summary>
    Private Function mfnc_objFileListDetail() As Data.DataTable
        Dim objTable As New Data.DataTable("FileList")

        objTable.Columns.Add("colFileName", System.Type.GetType("System.String"))
        objTable.Columns.Add("colFileSize", System.Type.GetType("System.String"))
        objTable.Columns.Add("colFileType", System.Type.GetType("System.String"))
        objTable.Columns.Add("colFileDate", System.Type.GetType("System.String"))

        Return objTable
    End Function

    ReadOnly Property FileName() As String    'プロパティ：現在のファイル名
        Get
            Return m_strFileName
        End Get
    End Property
    ReadOnly Property FileSize() As Long    'プロパティ：現在のファイルサイズ
        Get
            Return m_lngFileSize
        End Get
    End Property
    ReadOnly Property CreationTime() As Date    'プロパティ：現在の作成日時
        Get
            Return m_datCreateDate
        End Get
    End Property
    ReadOnly Property LastWriteTime() As DateTime    'プロパティ：現在の更新日時
        Get
            Return m_datEditDate
        End Get
    End Property
    ''' <summary>
    ''' Adds or strips a single trailing backslash. For example, "C:\tmp" with True gives "C:\tmp\",
    ''' and "C:\tmp\" with False gives "C:\tmp". An empty string makes Mid throw, because its start
    ''' position becomes 0.
    ''' </summary>
    Private Function mfnc_strPath(ByVal strPath As String, ByVal blnYen As Boolean) As String
        Dim strWorkPath As String = strPath
        If blnYen Then
            If Mid(strWorkPath, strWorkPath.Length, 1) <> "\" Then strWorkPath = strWorkPath & "\"
        Else
            If Mid(strWorkPath, strWorkPath.Length, 1) = "\" Then strWorkPath = Mid(strWorkPath, 1, strWorkPath.Length - 1)
        End If
        Return strWorkPath
    End Function
    Property ProgramName() As String    'プロパティ：プログラム名
        Get
            Return m_strProgramName
        End Get
        Set(value As String)
            m_strProgramName = value
        End Set
    End Property
    ''' <summary>
    ''' Wraps the base View property without any extra handling.
    ''' </summary>
    Property ViewMode() As System.Windows.Forms.View    'プロパティ：ビューモード
        Get
            Return View
        End Get
        Set(value As System.Windows.Forms.View)
            View = value
        End Set
    End Property


    '======================================================================================
    'イベントを定義
    Public Event FileListView_Click As System.EventHandler


    ''' <summary>
    ''' Reads the details from disk at click time by joining the folder, a backslash and the first
    ''' selected item's text. They are cached before the event is raised, so handlers can read the
    ''' file properties. If the file no longer exists, FileInfo.Length throws.
    ''' </summary>
    Private Sub cctFileListView_Click(sender As Object, e As System.EventArgs) Handles Me.Click

        If SelectedItems.Count > 0 Then
            '現在のファイルのプロパティを取得
            m_strFileName = SelectedItems(0).Text
            Dim objFileInfo As New IO.FileInfo(m_strDirectory & "\" & m_strFileName)
            m_lngFileSize = objFileInfo.Length
            m_datCreateDate = IO.File.GetCreationTime(m_strDirectory & "\" & m_strFileName)
            m_datEditDate = IO.File.GetLastWriteTime(m_strDirectory & "\" & m_strFileName)

            RaiseEvent FileListView_Click(Me, e)
        End If
    End Sub
    '=========詳細メニュー=================================================================
    Private WithEvents MenuItem As ToolStripMenuItem

    Public Event ToolStripMenuItemClick(sender As Object, e As System.EventArgs)
    ''' <summary>
    ''' Passes the clicked menu item as the sender, unchanged, to the host.
    ''' </summary>
    Private Sub MenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        RaiseEvent ToolStripMenuItemClick(sender, e)
    End Sub
    '======================================================================================
    'ドラッグドロップ処理
    Private Sub Me_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        'ドラッグされているデータがFileDropならコピーを許可する
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            'ドラッグ中のデータがFileDrop形式なら、コピーとする
            e.Effect = DragDropEffects.Copy
        Else
            'ファイル以外は受け付けない
            e.Effect = DragDropEffects.None
        End If
    End Sub
    ''' <summary>
    ''' Only the first dropped path decides the action: a folder replaces the listed folder, and a
    ''' file is copied into it. GetAttributes runs before the Try, so an unreadable path is not
    ''' reported by the message box.
    ''' </summary>
    Private Sub Me_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        '最初の一つ目のファイルのみ。

        Dim objFiles() As String = e.Data.GetData(DataFormats.FileDrop, False)
        Dim strMsg As String = ""
        Dim strFilePath As String = objFiles(0)

        Dim attr As System.IO.FileAttributes = System.IO.File.GetAttributes(strFilePath)

        Try
            'ディレクトリかどうか調べる
            If (attr And System.IO.FileAttributes.Directory) = System.IO.FileAttributes.Directory Then

                'ドラッグされたものがディレクトリの時
                If objFiles.Length > 1 Then
                    ' This warning appears only when several items are dropped and the first one
                    ' is a folder.
                    strMsg = "フォルダーをドロップする際は、先頭のみ適用します。"
                    MsgBox(strMsg, vbExclamation, m_strProgramName)
                End If

                ' The dropped path is stored without trailing-backslash normalisation, and the
                ' current pattern is kept.
                m_strDirectory = objFiles(0)
                Me.BindData(View.Details) = Me.mfnc_objFileList

                '監視中のときはフォルダーを更新します
                If m_blnWatch Then
                    gsub_DisconnectFileSystemWatcher()
                    gsub_ConnectFileSystemWatcher()
                End If

            Else
                'ファイルの時
                ' A file that already lies in the listed folder is not copied onto itself: Mono's
                ' copy would empty it. Both paths are compared with "/" as separator, in full.
                Dim strCopyPath As String = mfnc_strPath(m_strDirectory, True) & IO.Path.GetFileName(objFiles(0))
                If IO.Path.GetFullPath(strCopyPath.Replace("\", "/")) <> IO.Path.GetFullPath(strFilePath.Replace("\", "/")) Then FileSystem.FileCopy(objFiles(0), strCopyPath)
                Me.BindData(View.Details) = Me.mfnc_objFileList
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, m_strProgramName)
        End Try

    End Sub
    ''' <summary>
    ''' Collects the full paths of all selected items and starts a copy drag. When nothing is
    ''' selected, the array stays Nothing.
    ''' </summary>
    Private Sub cctFileListView_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles Me.ItemDrag
        'ドラッグされたときに実行
        '複数のアイテムを取得します。

        'ファイル名一覧を定義
        Dim strFiles() As String = Nothing
        If sender.selecteditems.count > 0 Then

            Dim iSelectedIndex As Integer = 0

            For iSelectedIndex = 0 To sender.selecteditems.Count - 1
                ' ReDim Preserve grows the array by one slot per selected item.
                ReDim Preserve strFiles(0 To iSelectedIndex)
                strFiles(iSelectedIndex) = mfnc_strPath(m_strDirectory, True) & sender.SelectedItems.Item(iSelectedIndex).Text
            Next iSelectedIndex
        End If
        'ドロップの際に必要なデータを入れるDataObjectを作成
        Dim data As New DataObject(DataFormats.FileDrop, strFiles)
        'ドラッグドロップ操作を開始する
        Me.DoDragDrop(data, DragDropEffects.Copy)
        '更新
        Me.BindData(View.Details) = Me.mfnc_objFileList
    End Sub
    '======================================================================================
    'ダブルクリックイベント
    Private Sub cctFileListView_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles Me.DoubleClick
        '複数のアイテムを取得し、それぞれのアソシエーションを実行します。

        'ファイル名一覧を定義
        Dim strFiles() As String = Nothing
        ' Each selected file is launched on its own. Exceptions are swallowed per item, so a file
        ' that cannot be opened is skipped silently and the rest are still tried.
        If sender.selecteditems.count > 0 Then

            Dim iSelectedIndex As Integer = 0

            ' With Wait False, Shell returns without waiting for the program.

            For iSelectedIndex = 0 To sender.SelectedItems.Count - 1
                ReDim Preserve strFiles(0 To iSelectedIndex)
                strFiles(iSelectedIndex) = mfnc_strPath(m_strDirectory, True) & sender.SelectedItems.Item(iSelectedIndex).Text

                Try
                    Select Case IO.Path.GetExtension(strFiles(iSelectedIndex)).ToLower
                        Case ".exe", ".com"
                            ' Programs are run directly with their path quoted; every other file
                            ' goes through its associated command.
                            Shell("""" & strFiles(iSelectedIndex) & """", AppWinStyle.NormalFocus, False, -1)
                        Case Else
                            Shell(FindAssociatedExecutableFile(strFiles(iSelectedIndex)), AppWinStyle.NormalFocus, False, -1)
                    End Select

                Catch ex As Exception
                End Try

            Next iSelectedIndex
        End If
    End Sub
    '======================================================================================
    Public Shared Function FindAssociatedExecutableFile( _
    ByVal fileName As String, ByVal extra As String) As String

        'エラーの場合は例外が発生する
        'ファイル名の拡張子からファイルタイプを取得する
        Dim extension As String = IO.Path.GetExtension(fileName)
        Dim regkey As Microsoft.Win32.RegistryKey = _
            Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(extension)

        If regkey Is Nothing Then
            Throw New Exception("見つかりませんでした。")
        End If
        'ファイルタイプを取得
        Dim fileType As String = regkey.GetValue("")
        regkey.Close()
        '「開く」関連付けされているアクションコマンドを取得する
        regkey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey( _
            fileType & "\shell\" & extra & "\command")
        If regkey Is Nothing Then
            Throw New Exception("見つかりませんでした。")
        End If
        ' The %1 placeholder, with its quotes when it has them, is removed and the quoted file
        ' name is appended, so a command of app.exe %1 or app.exe "%1" becomes
        ' app.exe  "C:\a.txt" (two spaces).
        Dim str As String = CStr(regkey.GetValue("")).Replace("""%1""", "").Replace("%1", "") & " """ & fileName & """"
        regkey.Close()

        Return str
    End Function

    ''' <summary>
    ''' Uses the "open" verb.
    ''' </summary>
    Public Shared Function FindAssociatedExecutableFile(ByVal fileName As String) As String
        Return FindAssociatedExecutableFile(fileName, "open")
    End Function


    ''' <summary>
    ''' Write-only: True starts the watcher and False stops it; there is no getter.
    ''' </summary>
    WriteOnly Property AutoRefresh() As Boolean    'プロパティ：ビューの自動更新
        Set(value As Boolean)
            m_blnAutoRefresh = value
            If m_blnAutoRefresh Then
                gsub_ConnectFileSystemWatcher()
            Else
                gsub_DisconnectFileSystemWatcher()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Removes the items only; the folder and watcher are unchanged, so the next watcher event
    ''' refills the list.
    ''' </summary>
    Sub ViewClear()
        Me.Items.Clear()
    End Sub

    ''' <summary>
    ''' Replaces the base Refresh with a rebuild of the file list; MyBase.Refresh is not called.
    ''' </summary>
    Public Overrides Sub Refresh()
        Me.BindData(View.Details) = Me.mfnc_objFileList
    End Sub

End Class
'###############################################################################
