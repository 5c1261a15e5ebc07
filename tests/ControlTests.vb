Imports ZenvaVex.CustomControl

''' <summary>The jobs of the controls library and of clsDrive, as a host program uses them.</summary>
Public Class ControlTests
    Inherits UiTest

    <Fact>
    Public Sub L1_ListFromDefinitionAndValueTables()
        ' DetailTable(n) gives a definition table with one row per column: caption, width,
        ' alignment text and format string.
        Dim list As New cctListView
        Dim detail As DataTable = list.DetailTable(3)
        detail.Rows(0).ItemArray = {"名前", 100, "left", ""}
        detail.Rows(1).ItemArray = {"金額", 80, "Right", "#,##0.00"}
        detail.Rows(2).ItemArray = {"区分", 60, "CENTER", ""}
        Dim values As New DataTable
        values.Columns.Add("file")
        values.Columns.Add("amount", GetType(Double))
        values.Columns.Add("kind")
        values.Rows.Add("/data/a.csv", 1234.5, "x")

        ' BindData takes the view and the definition as arguments and the value table as the
        ' assigned value.
        list.BindData(View.Details, detail) = values
        ' A second call builds the columns anew, not after the first ones.
        list.BindData(View.Details, detail) = values
        ' The alignment texts "left", "Right" and "CENTER" are all accepted in any letter case.
        ' The check on the second line shows they become Left, Right and Center.
        Assert.Equal({"名前", "金額", "区分"}, list.Columns.Cast(Of ColumnHeader).Select(Function(c) c.Text))
        Assert.Equal({"100 Left", "80 Right", "60 Center"}, list.Columns.Cast(Of ColumnHeader).Select(Function(c) c.Width & " " & c.TextAlign.ToString))
        ' The expected row shows a path cell reduced to its file name, and 1234.5 shown as
        ' "1,234.50" through the format "#,##0.00".
        Assert.Equal({"a.csv", "1,234.50", "x"}, Row(list.Items(0)))

        ' Without a definition table the same row comes back, so the earlier columns and formats
        ' are still used.
        list.BindData(View.List) = values
        Assert.Equal({"a.csv", "1,234.50", "x"}, Row(list.Items(0)))
        list.ItemsClear()
        Assert.Empty(list.Items)
    End Sub

    ''' <summary>
    ''' Each failing call shows a message box titled with ProgramName. The four OK answers close
    ''' them in order, and Seen records them as "title|text".
    ''' </summary>
    <Fact>
    Public Sub ListView_ReportsMissingDefinitionDataCaptionAndBadCell()
        Dim list As New cctListView With {.ProgramName = "テスト"}
        Dim detail As DataTable = list.DetailTable(2)
        detail.Rows(0).ItemArray = {"名前", 100, "Left", ""}
        detail.Rows(1).ItemArray = {"金額", 80, "Right", ""}
        Dim values As New DataTable
        values.Columns.Add("file")
        values.Columns.Add("amount")
        values.Rows.Add("a.csv", DBNull.Value)
        Using answers As New Answers(Answers.OK, Answers.OK, Answers.OK, Answers.OK)
            ' An empty definition table gives the first message. A Nothing value table gives the
            ' second, which tells Nothing apart from zero rows.
            list.BindData(View.Details) = New DataTable
            list.BindData(View.Details, list.DetailTable(1)) = Nothing
            ' A one-row definition with empty cells gives the third message, and no columns are
            ' made.
            list.SetDetail(View.Details) = list.DetailTable(1)
            Assert.Empty(list.Columns)
            ' The DBNull amount cell gives a fourth message, whose text only has to follow the
            ' title.
            list.BindData(View.Details, detail) = values
            Assert.Equal({"テスト|テーブル定義が登録されていません",
                          "テスト|データが登録されていません" & vbCrLf & "0 件ではなく未設定です。",
                          "テスト|項目名が正しくセットされていません" & vbCrLf & "処理を中断します。"}, answers.Seen.Take(3))
            ' The empty cell cannot be shown, and the reason comes back in the message.
            Assert.Matches("^テスト\|.+", answers.Seen(3))
        End Using
    End Sub

    <Fact>
    Public Sub L2_DirectoryListsMatchesAndPaternThenRefreshReloads()
        Dim strDir As String = NewFolder("b.txt", "a.log")
        Dim list As New cctFileListView
        ' The pattern goes in as the property argument. The getter then returns the folder with
        ' one trailing backslash added.
        list.Directory("*.txt") = strDir
        Assert.Equal(strDir & "\", list.Directory)
        Assert.Equal({"b.txt"}, Names(list))

        ' Only the pattern changes here, and the list is read again after Refresh.
        list.Patern = "*.log"
        list.Refresh()
        Assert.Equal({"a.log"}, Names(list))
        list.ViewClear()
        Assert.Empty(list.Items)
    End Sub

    <Fact>
    Public Sub FileList_SizesInKBExtensionsSortAndRefusedFolder()
        ' Sizes are shown in whole KB, rounded up: 500 bytes give 1 KB and 1536 bytes (1.5 KB)
        ' give 2 KB. Rows are sorted by name, and the type column holds the extension without its
        ' dot, empty for "a".
        Dim strDir As String = NewFolder("c.txt:500", "a:1536")
        Dim list As New cctFileListView
        list.Directory = strDir
        Assert.Equal({"a", "2 KB", ""}, Row(list.Items(0)).Take(3))
        Assert.Equal({"c.txt", "1 KB", "txt"}, Row(list.Items(1)).Take(3))

        ' An empty folder is refused. Directory keeps the previous folder, but the items are
        ' cleared.
        list.Directory = NewFolder()
        Assert.Equal(strDir & "\", list.Directory)
        Assert.Empty(list.Items)
    End Sub

    ''' <summary>
    ''' The list sits on a shown form, and WaitFor pumps the message loop, so the watcher's changes
    ''' can reach the list.
    ''' </summary>
    <Fact>
    Public Sub L3_AutoRefreshFollowsTheFolderAndMovesWithIt()
        Dim strDir As String = NewFolder("a.txt"), strNext As String = NewFolder("x.txt")
        Using frm As New Form
            Dim list As New cctFileListView
            frm.Controls.Add(list)
            frm.Show()
            list.Directory = strDir
            list.AutoRefresh = True
            IO.File.WriteAllText(IO.Path.Combine(strDir, "b.txt"), "b")
            Assert.True(WaitFor(Function() Names(list).Contains("b.txt")))
            IO.File.Delete(IO.Path.Combine(strDir, "a.txt"))
            Assert.True(WaitFor(Function() Not Names(list).Contains("a.txt")))

            ' Setting Directory moves the watch to the new folder.
            list.Directory = strNext
            IO.File.WriteAllText(IO.Path.Combine(strNext, "y.txt"), "y")
            Assert.True(WaitFor(Function() Names(list).Contains("y.txt")))

            ' A folder dropped on the list moves the watch too.
            Dim strDropped As String = NewFolder("p.txt")
            Raise(list, "DragDrop", DropArgs(strDropped))
            IO.File.WriteAllText(IO.Path.Combine(strDropped, "q.txt"), "q")
            Assert.True(WaitFor(Function() Names(list).Contains("q.txt")))

            ' After AutoRefresh is turned off, a new file must not appear within two seconds.
            list.AutoRefresh = False
            IO.File.WriteAllText(IO.Path.Combine(strDropped, "z.txt"), "z")
            Assert.False(WaitFor(Function() Names(list).Contains("z.txt"), 2))
        End Using
    End Sub

    <Fact>
    Public Sub L4_ClickGivesTheFirstSelectedFile()
        Dim strDir As String = NewFolder("a.txt:2048", "b.txt")
        Using frm As New Form
            Dim list As New cctFileListView
            frm.Controls.Add(list)
            frm.Show()
            list.Directory = strDir
            ' With nothing selected, a click raises no FileListView_Click.
            Dim raised As Integer = 0
            AddHandler list.FileListView_Click, Sub() raised += 1
            Raise(list, "Click", EventArgs.Empty)
            Assert.Equal(0, raised)

            list.Items(0).Selected = True
            list.Items(1).Selected = True
            ' With two items selected, the details come from the first selected item, a.txt.
            ' FileSize is a Long, 2048 bytes here.
            Raise(list, "Click", EventArgs.Empty)
            Dim strFile As String = IO.Path.Combine(strDir, "a.txt")
            Assert.Equal(1, raised)
            Assert.Equal("a.txt", list.FileName)
            Assert.Equal(2048L, list.FileSize)
            Assert.Equal(IO.File.GetCreationTime(strFile), list.CreationTime)
            Assert.Equal(IO.File.GetLastWriteTime(strFile), list.LastWriteTime)
        End Using
    End Sub

    <Fact>
    Public Sub L5_ContextMenuRaisesToolStripMenuItemClick()
        Dim list As New cctFileListView
        Dim chosen As Object = Nothing
        AddHandler list.ToolStripMenuItemClick, Sub(sender, e) chosen = sender
        ' The context menu holds five items. Clicking one raises ToolStripMenuItemClick with that
        ' item as the sender.
        Dim items() As ToolStripItem = list.ContextMenuStrip.Items.Cast(Of ToolStripItem).ToArray
        Assert.Equal({"開く(&O)", "切り取り(&T)", "コピー(&C)", "貼り付け(&P)", "削除(&D)"}, items.Select(Function(i) i.Text))
        items(2).PerformClick()
        Assert.Same(items(2), chosen)
    End Sub

    <Fact>
    Public Sub L6_AssociationAppendsQuotedFileOrThrows()
        ' The "%1" in the registered command is dropped, and the quoted file path is added after a
        ' space. So "viewer -r %1" becomes "viewer -r " plus a space plus "/x/a.zvview" in quotes,
        ' with two spaces.
        Associate(".zvview", "/usr/bin/viewer -r %1")
        Assert.Equal("/usr/bin/viewer -r  ""/x/a.zvview""", cctFileListView.FindAssociatedExecutableFile("/x/a.zvview"))
        ' A quoted "%1" is removed together with its quotes, again leaving two spaces before the
        ' appended path.
        Associate(".zvquote", "/usr/bin/viewer ""%1""")
        Assert.Equal("/usr/bin/viewer  ""/x/a.zvquote""", cctFileListView.FindAssociatedExecutableFile("/x/a.zvquote"))
        ' A verb that has no command, and an extension with no association, both throw.
        Assert.Throws(Of Exception)(Function() cctFileListView.FindAssociatedExecutableFile("/x/a.zvview", "edit"))
        Assert.Throws(Of Exception)(Function() cctFileListView.FindAssociatedExecutableFile("/x/a.zvunknown"))
    End Sub

    <Fact>
    Public Sub L7_PathButtonTakesFolderAndShowsClickColor()
        Dim strDir As String = NewFolder("a.txt")
        Dim button As New cctPathButton With {.NormalColor = Color.White, .ClickColor = Color.Red}
        Dim clicked As Boolean = False
        AddHandler button.PathButton_Click, Sub() clicked = True

        ' The button text is the folder, one backslash and the pattern.
        Assert.True(button.gfnc_blnSetPath(strDir, "*.txt"))
        Assert.Equal(strDir & "\*.txt", button.Text)
        ' MouseDown paints ClickColor. MouseClick paints NormalColor again and raises
        ' PathButton_Click.
        Raise(button, "MouseDown", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Assert.Equal(Color.Red, button.BackColor)
        Raise(button, "MouseClick", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Assert.Equal(Color.White, button.BackColor)
        Assert.True(clicked)
    End Sub

    <Fact>
    Public Sub PathButton_RefusesMissingFolderAsksOnNoMatchKeepsOneBackslash()
        Dim strDir As String = NewFolder("a.txt")
        Dim button As New cctPathButton With {.ProgramName = "テスト"}
        ' Without the third argument a folder with no match gives False with no dialog, since no
        ' Answers is active here.
        Assert.False(button.gfnc_blnSetPath(strDir, "*.none"))
        Using answers As New Answers(Answers.OK, Answers.Yes)
            ' With the third argument True, a missing folder gives a message naming it with a
            ' trailing backslash, and the call returns False.
            Assert.False(button.gfnc_blnSetPath(strDir & "\missing", "*", True))
            ' A folder with no match asks a Yes/No question, and Yes accepts the path. A folder
            ' given with a trailing backslash still keeps only one backslash.
            Assert.True(button.gfnc_blnSetPath(strDir & "\", "*.none", True))
            Assert.Equal({"テスト|指定されたフォルダーは存在しません" & vbCrLf & strDir & "\missing\",
                          "テスト|指定されたフォルダーには該当するファイルがありません" & vbCrLf & "よろしいですか？"}, answers.Seen)
        End Using
        Assert.Equal(strDir & "\*.none", button.Text)
        Assert.Equal(strDir & "\", button.Path)
    End Sub

    ''' <summary>Columns of the bitmap where the label drew something.</summary>
    Private Function InkColumns(ByVal label As cctLabel) As Integer()
        Using bitmap As New Bitmap(label.Width, label.Height)
            label.DrawToBitmap(bitmap, New Rectangle(0, 0, label.Width, label.Height))
            ' The bottom-left pixel is taken as the background, and any column with a pixel that
            ' differs from it counts as drawn.
            Dim background As Color = bitmap.GetPixel(0, label.Height - 1)
            Return Enumerable.Range(0, label.Width).Where(Function(x) Enumerable.Range(0, label.Height).Any(Function(y) bitmap.GetPixel(x, y) <> background)).ToArray
        End Using
    End Function

    <Fact>
    Public Sub L8_LabelSpreadsCaptionOverItsWidth()
        Dim label As New cctLabel With {.Size = New Size(200, 30), .Caption = "作成日時", .Font = New Font(FontFamily.GenericSansSerif, 6),
                                        .CaptionFont = New Font(FontFamily.GenericSansSerif, 14), .BackColor = Color.White, .ForeColor = Color.Black}
        Dim plain() As Integer = InkColumns(label)
        ' Drawn plainly at 14 points, the four characters span 50 to 120 pixels.
        Assert.InRange(plain.Last - plain.First, 50, 120)
        label.Justification = True
        Dim spread() As Integer = InkColumns(label)
        ' Spread out, the ink starts within 5 pixels of the left edge and ends between 185 and 199
        ' of the 200-pixel width.
        Assert.InRange(spread.First, 0, 5)
        Assert.InRange(spread.Last, 185, 199)
    End Sub

    <Fact>
    Public Sub L9_DrivesAndTheirDetails()
        Dim drive As New ZenvaVex.clsDrive
        Assert.Contains("/", drive.gfnc_strGetDrive())
        Dim info As ZenvaVex.clsDrive.DriveInfo = drive.gfnc_strGetDriveInfo("/")
        Assert.Equal("/", info.Name)
        ' The drive type is one of seven Japanese labels.
        Assert.Contains(info.DriveType, {"光学式ディスクドライブ", "ハードディスク", "ネットワークドライブ", "ルートディレクトリがない", "ＲＡＭディスク", "リムーバブルディスクなど", "不明"})
        Assert.True(info.Ready)
        Assert.True(info.TotalSize > 0)

        ' A Nothing drive name gives a DriveInfo with a Nothing name, Ready False and a size of 0.
        Dim bad As ZenvaVex.clsDrive.DriveInfo = drive.gfnc_strGetDriveInfo(Nothing)
        Assert.Null(bad.Name)
        Assert.False(bad.Ready)
        Assert.Equal(0L, bad.TotalSize)
    End Sub
End Class
