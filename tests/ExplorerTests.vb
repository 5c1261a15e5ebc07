Imports ZenvaVex.CustomControl

''' <summary>The jobs of the program, through frmExplorer as My.MyApplication starts it.</summary>
Public Class ExplorerTests
    Inherits UiTest

    ''' <summary>
    ''' One left click at (0, 0), shared by the folder-button clicks.
    ''' </summary>
    Private Shared ReadOnly m_left As New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)

    <Fact>
    Public Sub J1_StartShowsFolderPanelFileListAndTitle()
        ' StartExplorer shows the form and answers its version dialog, so each test starts from
        ' the main window.
        Using frm As frmExplorer = StartExplorer()
            Assert.Equal("マイ エクスプローラー", frm.Text)
            Assert.Equal({"ファイル表示", "パターン変更", "フォルダ追加", "フォルダ削除", "オプション"},
                         {frm.optViewFile.Text, frm.optChangePatern.Text, frm.optAddFolder.Text, frm.optDelFolder.Text, frm.cmdMenu.Text})
            Assert.Equal({"名前", "サイズ", "種類", "更新日付"}, frm.CctFileListView1.Columns.Cast(Of ColumnHeader).Select(Function(c) c.Text))
            Assert.Equal("ファイル情報 / ファイル名：   ファイルサイズ：", frm.lblFileInfo.Text)
            Assert.Equal({"作成日時", "更新日時"}, {frm.CctLabel1.Caption, frm.CctLabel2.Caption})
        End Using
    End Sub

    <Fact>
    Public Sub J2_StartShowsVersionReadFromUpdateServer()
        Dim messages As New List(Of String)
        StartExplorer(messages).Dispose()
        Assert.Equal("新しいバージョンがあります。" & vbCrLf & vbCrLf & "現在のバージョン：1.0.0.0" & vbCrLf & "公開中のバージョン：1.1.0.0", messages.Single)
    End Sub

    ''' <summary>
    ''' Opens the version dialog directly with the given file name and running version. Its Load
    ''' event fills lblMessage, which is returned.
    ''' </summary>
    Private Function VersionMessage(ByVal strFile As String, ByVal strVersion As String) As String
        Using frm As New frmNewVersionInfo With {.PNM = "テスト", .URI = "ftp://updates.example/Version", .UID = "updateuser", .PWD = "<FTP_PASSWORD>", .FNM = strFile, .VER = strVersion}
            frm.Show()
            Assert.Equal("テスト", frm.Text)
            Return frm.lblMessage.Text
        End Using
    End Function

    <Fact>
    Public Sub VersionDialog_SameVersionIsLatestAndFailedDownloadSaysWhy()
        ' Equal versions are not greater, so the "latest" text is shown.
        Assert.Equal("お使いのバージョンは最新です。" & vbCrLf & vbCrLf & "現在のバージョン：1.1.0.0" & vbCrLf & "公開中のバージョン：1.1.0.0", VersionMessage("ZenvaVex.txt", "1.1.0.0"))
        ' The missing file makes the download throw, so the message is the error prefix followed
        ' by the exception text.
        Dim strFailed As String = VersionMessage("missing.txt", "1.0.0.0")
        Assert.StartsWith("バージョン情報を取得できませんでした。" & vbCrLf & vbCrLf, strFailed)
        ' The prefix with its two line breaks is 23 characters, so a length over 25 means some
        ' exception text follows.
        Assert.True(strFailed.Length > 25)
    End Sub

    <Fact>
    Public Sub J3_AddFolderAsksThenListsTheChosenFolder()
        Dim strDir As String = NewFolder("b.txt", "a.log")
        Using frm As frmExplorer = StartExplorer()
            frm.FolderBrowserDialog1.SelectedPath = strDir
            ' Checking optAddFolder opens two dialogs, answered Yes and then OK. The folder
            ' browser returns the preset SelectedPath.
            Using New Answers(Answers.Yes, Answers.OK)
                frm.optAddFolder.Checked = True
            End Using
            ' A new button gets the pattern "*". All files are then listed sorted, and the radio
            ' buttons switch back to optViewFile.
            Assert.Equal(strDir & "\*", FolderButtons(frm).Single.Text)
            Assert.Equal({"a.log", "b.txt"}, Names(frm.CctFileListView1))
            Assert.True(frm.optViewFile.Checked)
        End Using
    End Sub

    <Fact>
    Public Sub J4_DropFolderOnPanelAddsButtonAndListsIt()
        Dim strDir As String = NewFolder("a.txt")
        Using frm As frmExplorer = StartExplorer()
            Dim e As DragEventArgs = DropArgs(strDir)
            Raise(frm.flpFolder, "DragEnter", e)
            ' A file drop on the folder panel is accepted as a copy.
            Assert.Equal(DragDropEffects.Copy, e.Effect)
            Raise(frm.flpFolder, "DragDrop", e)
            Assert.Equal(strDir & "\*", FolderButtons(frm).Single.Text)
            Assert.Equal({"a.txt"}, Names(frm.CctFileListView1))
        End Using
    End Sub

    <Fact>
    Public Sub FolderPanelDrop_WarnsOnSeveralIgnoresFilesAndAsksWhenNothingMatches()
        Dim strFirst As String = NewFolder("a.txt"), strSecond As String = NewFolder("b.txt"), strEmpty As String = NewFolder()
        Using frm As frmExplorer = StartExplorer()
            Dim e As DragEventArgs = DataArgs(New DataObject("text"))
            Raise(frm.flpFolder, "DragEnter", e)
            ' Data that is not a file drop is refused on DragEnter.
            Assert.Equal(DragDropEffects.None, e.Effect)

            ' A dropped file, not a folder, makes no button.
            Raise(frm.flpFolder, "DragDrop", DropArgs(IO.Path.Combine(strFirst, "a.txt")))
            Assert.Empty(FolderButtons(frm))

            Using answers As New Answers(Answers.OK, Answers.No)
                ' When two folders are dropped, the warning says only the first is used. The empty
                ' folder then asks through its button, titled "フォルダーボタン", and No discards it.
                Raise(frm.flpFolder, "DragDrop", DropArgs(strFirst, strSecond))
                Raise(frm.flpFolder, "DragDrop", DropArgs(strEmpty))
                Assert.Equal({"マイ エクスプローラー|フォルダーをドロップする際は、先頭のみ適用します。",
                              "フォルダーボタン|指定されたフォルダーには該当するファイルがありません" & vbCrLf & "よろしいですか？"}, answers.Seen)
            End Using
            ' Only the first folder's button remains.
            Assert.Equal(strFirst & "\*", FolderButtons(frm).Single.Text)
        End Using
    End Sub

    <Fact>
    Public Sub J5_ClickFolderButtonListsItsFilesAndShowsDriveInTitle()
        Dim strFirst As String = NewFolder("b.txt:2048", "a"), strSecond As String = NewFolder("c.txt")
        Using frm As frmExplorer = ExplorerWithFolder(strFirst)
            Raise(frm.flpFolder, "DragDrop", DropArgs(strSecond))
            ' The first of the two buttons is clicked, so its folder is listed instead of the one
            ' dropped last.
            Raise(FolderButtons(frm)(0), "MouseClick", m_left)

            Assert.Equal({"a", "b.txt"}, Names(frm.CctFileListView1))
            Dim strDate As String = Format(IO.File.GetLastWriteTime(IO.Path.Combine(strFirst, "b.txt")), "yyyy/MM/dd HH:mm:ss")
            ' A row holds the name, the size in KB, the extension and the last write time as
            ' "yyyy/MM/dd HH:mm:ss".
            Assert.Equal({"b.txt", "2 KB", "txt", strDate}, Row(frm.CctFileListView1.Items(1)))
            ' The title gains the drive, the file system and the total and free space in MB, and
            ' the reload timer starts.
            Assert.Matches("^マイ エクスプローラー / / ドライブ .* / ファイルシステム .+ - .+ / 全容量：[\d,]+ MB  空き容量：[\d,]+ MB$", frm.Text)
            Assert.True(frm.Timer1.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub J6_ChangePatternFollowsAcceptedAndRestoresRejected()
        Dim strDir As String = NewFolder("a.txt", "b.log")
        Using frm As frmExplorer = ExplorerWithFolder(strDir)
            Dim button As cctPathButton = FolderButtons(frm).Single
            ' The InputBox gets "*.txt". The button and the list follow the new pattern.
            Using New Answers(Answers.Typed("*.txt"))
                frm.optChangePatern.Checked = True
            End Using
            Assert.Equal(strDir & "\*.txt", button.Text)
            Assert.Equal({"a.txt"}, Names(frm.CctFileListView1))

            ' "*.none" matches nothing, and answering No to the question keeps "*.txt" for both
            ' the button and the list.
            Using New Answers(Answers.Typed("*.none"), Answers.No)
                frm.optChangePatern.Checked = True
            End Using
            Assert.Equal("*.txt", button.FilePatern)
            Assert.Equal(strDir & "\*.txt", button.Text)
            Assert.Equal({"a.txt"}, Names(frm.CctFileListView1))
        End Using
    End Sub

    <Fact>
    Public Sub J7_DeleteFolderButtonClearsListAndTitle()
        Using frm As frmExplorer = ExplorerWithFolder(NewFolder("a.txt"))
            ' Yes confirms removing the button. The list and title are then cleared, and the timer
            ' stops.
            Using New Answers(Answers.Yes)
                frm.optDelFolder.Checked = True
            End Using
            Assert.Empty(FolderButtons(frm))
            Assert.Empty(frm.CctFileListView1.Items)
            Assert.Equal("マイ エクスプローラー", frm.Text)
            Assert.False(frm.Timer1.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub J8_FileDisplayListsCurrentFolderAgain()
        Dim strDir As String = NewFolder("a.txt")
        Using frm As frmExplorer = ExplorerWithFolder(strDir)
            IO.File.WriteAllText(IO.Path.Combine(strDir, "b.txt"), "b")
            ' Checking optViewFile again lists the folder anew, so b.txt written after start
            ' appears.
            frm.optViewFile.Checked = False
            frm.optViewFile.Checked = True
            Assert.Equal({"a.txt", "b.txt"}, Names(frm.CctFileListView1))
        End Using
    End Sub

    <Fact>
    Public Sub J9_ClickInListShowsFileDetails()
        Dim strDir As String = NewFolder("a.txt:300", "b.txt:2600")
        Using frm As frmExplorer = ExplorerWithFolder(strDir)
            Dim strFile As String = IO.Path.Combine(strDir, "a.txt")
            frm.CctFileListView1.Items(0).Selected = True
            Raise(frm.CctFileListView1, "Click", EventArgs.Empty)
            ' 300 bytes round up to 1 KB. The creation and write times are shown in the two date
            ' labels.
            Assert.Equal("ファイル情報 / ファイル名：a.txt   ファイルサイズ：1 KB", frm.lblFileInfo.Text)
            Assert.Equal(Format(IO.File.GetCreationTime(strFile), "yyyy/MM/dd HH:mm:ss"), frm.lblFIleDate.Text)
            Assert.Equal(Format(IO.File.GetLastWriteTime(strFile), "yyyy/MM/dd HH:mm:ss"), frm.lblLastWriteTime.Text)

            frm.CctFileListView1.Items(0).Selected = False
            frm.CctFileListView1.Items(1).Selected = True
            Raise(frm.CctFileListView1, "Click", EventArgs.Empty)
            ' 2600 bytes are about 2.54 KB and round up to 3 KB.
            Assert.Equal("ファイル情報 / ファイル名：b.txt   ファイルサイズ：3 KB", frm.lblFileInfo.Text)
        End Using
    End Sub

    <Fact>
    Public Sub J10_DoubleClickStartsTheAssociatedProgram()
        Dim strDir As String = NewFolder("a.zvopen")
        Dim strTrace As String = strDir & "/trace"
        ' The shell writes its $0, the path appended after the script, to the trace file, so the
        ' test sees the exact path passed to the program.
        Associate(".zvopen", "/bin/sh -c ""printf %s $0 > " & strTrace & """ %1")
        Using frm As frmExplorer = ExplorerWithFolder(strDir)
            frm.CctFileListView1.Items(0).Selected = True
            Raise(frm.CctFileListView1, "DoubleClick", EventArgs.Empty)
            Assert.True(WaitFor(Function() IO.File.Exists(strTrace) AndAlso IO.File.ReadAllText(strTrace).Length > 0))
            ' The path is joined with a backslash, as the list builds it.
            Assert.Equal(strDir & "\a.zvopen", IO.File.ReadAllText(strTrace))
        End Using
    End Sub

    <Fact>
    Public Sub J11_DropOnListCopiesFileOrListsFolder()
        Dim strDir As String = NewFolder("a.txt"), strOther As String = NewFolder("x.txt", "y.txt")
        Using frm As frmExplorer = ExplorerWithFolder(strDir)
            Dim e As DragEventArgs = DropArgs(IO.Path.Combine(strOther, "x.txt"))
            Raise(frm.CctFileListView1, "DragEnter", e)
            Assert.Equal(DragDropEffects.Copy, e.Effect)
            ' A file dropped from another folder is copied into the listed folder, and the list is
            ' read again.
            Raise(frm.CctFileListView1, "DragDrop", e)
            Assert.True(IO.File.Exists(IO.Path.Combine(strDir, "x.txt")))
            Assert.Equal({"a.txt", "x.txt"}, Names(frm.CctFileListView1))

            ' A file of the listed folder dropped back on the list is left as it is.
            Raise(frm.CctFileListView1, "DragDrop", DropArgs(IO.Path.Combine(strDir, "a.txt")))
            ' The file still has its 10 bytes from NewFolder.
            Assert.Equal(10L, New IO.FileInfo(IO.Path.Combine(strDir, "a.txt")).Length)
            Assert.Equal({"a.txt", "x.txt"}, Names(frm.CctFileListView1))

            ' A dropped folder is listed in place of the current one.
            Raise(frm.CctFileListView1, "DragDrop", DropArgs(strOther))
            Assert.Equal({"x.txt", "y.txt"}, Names(frm.CctFileListView1))
        End Using
    End Sub

    <Fact>
    Public Sub J12_DragOutCarriesFullPathsOfSelectedFiles()
        Dim strDir As String = NewFolder("a.txt", "b.txt", "c.txt")
        Using frm As frmExplorer = ExplorerWithFolder(strDir)
            Dim list As cctFileListView = frm.CctFileListView1
            list.Items(0).Selected = True
            list.Items(2).Selected = True
            Dim dragged() As String = Nothing
            ' DragEnter records the dragged data, and QueryContinueDrag cancels the drag so it
            ' ends at once.
            AddHandler list.DragEnter, Sub(s, e) dragged = e.Data.GetData(DataFormats.FileDrop)
            AddHandler list.QueryContinueDrag, Sub(s, e) e.Action = DragAction.Cancel
            ' Mono's drag loop goes on when the pointer moves, so it is kept moving until the drag ends.
            Dim point As Point = list.PointToScreen(New Point(40, 40))
            Dim blnDone As Boolean = False
            ' A second thread moves the pointer a few pixels every 300 ms, up to 30 times, until
            ' blnDone is set.
            Dim mover As New Threading.Thread(Sub()
                                                  For i As Integer = 1 To 30
                                                      If blnDone Then Exit For
                                                      Process.Start("xdotool", "mousemove " & point.X + i Mod 2 * 5 & " " & point.Y).WaitForExit()
                                                      Threading.Thread.Sleep(300)
                                                  Next
                                              End Sub)
            mover.Start()
            Raise(list, "ItemDrag", New ItemDragEventArgs(MouseButtons.Left))
            ' ItemDrag's drag loop blocks until the drag ends, so the mover is stopped only after
            ' that.
            blnDone = True
            ' Only the selected items, first and third, are dragged, as full paths.
            Assert.Equal({strDir & "\a.txt", strDir & "\c.txt"}, dragged)
        End Using
    End Sub

    <Fact>
    Public Sub J13_OptionsShowAndChangeTheReloadInterval()
        ' The interval is a module field shared by every test, so it is set here and put back to 4
        ' at the end.
        m_basGlobal.f_intInterval = 6
        Using frm As frmExplorer = StartExplorer()
            Dim shown As New List(Of Decimal)
            Using New Answers(Sub(f)
                                  ' The first open shows 6. OK stores 9.
                                  shown.Add(DirectCast(f, frmOption).nudInterval.Value)
                                  DirectCast(f, frmOption).nudInterval.Value = 9
                                  DirectCast(f, frmOption).cmdOK.PerformClick()
                              End Sub,
                              Sub(f)
                                  ' The reused frmOption shows the stored 9 on its second opening.
                                  ' Cancel drops the 2, so 9 stays.
                                  shown.Add(DirectCast(f, frmOption).nudInterval.Value)
                                  DirectCast(f, frmOption).nudInterval.Value = 2
                                  DirectCast(f, frmOption).cmdCancel.PerformClick()
                              End Sub)
                frm.cmdMenu.PerformClick()
                frm.cmdMenu.PerformClick()
            End Using
            Assert.Equal({6D, 9D}, shown)
            Assert.Equal(9, m_basGlobal.f_intInterval)
        End Using
        m_basGlobal.f_intInterval = 4
    End Sub

    <Fact>
    Public Sub J14_TimerReloadsCurrentFolder()
        Dim strDir As String = NewFolder("a.txt")
        ' With an interval of 0 the timer reloads after every 0 + 1 = 1 second, so b.txt must
        ' appear within 5 seconds.
        m_basGlobal.f_intInterval = 0
        Using frm As frmExplorer = ExplorerWithFolder(strDir)
            IO.File.WriteAllText(IO.Path.Combine(strDir, "b.txt"), "b")
            Assert.True(WaitFor(Function() Names(frm.CctFileListView1).Contains("b.txt"), 5))
        End Using
        m_basGlobal.f_intInterval = 4
    End Sub
End Class
