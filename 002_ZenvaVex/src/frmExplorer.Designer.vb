<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExplorer
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"BOOTSECT.BAK", "8 KB", "BAK", "2009/12/09 10:38:21"}, -1)
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"hiberfil.sys", "2,358,660 KB", "sys", "2011/04/14 03:47:38"}, -1)
        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"IOOCI.EXE", "188 KB", "EXE", "2009/10/14 11:24:56"}, -1)
        Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"pagefile.sys", "3,144,884 KB", "sys", "2011/05/06 22:37:49"}, -1)
        Dim ListViewItem5 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"RHDSetup.log", "2 KB", "log", "2009/12/08 18:04:31"}, -1)
        Dim ListViewItem6 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"vcredist_x86.log", "402 KB", "log", "2010/09/21 21:08:34"}, -1)
        Dim ListViewItem7 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"BOOTSECT.BAK", "8 KB", "BAK", "2009/12/09 10:38:21"}, -1)
        Dim ListViewItem8 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"hiberfil.sys", "2,358,660 KB", "sys", "2011/04/14 03:47:38"}, -1)
        Dim ListViewItem9 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"IOOCI.EXE", "188 KB", "EXE", "2009/10/14 11:24:56"}, -1)
        Dim ListViewItem10 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"pagefile.sys", "3,144,884 KB", "sys", "2011/05/06 22:37:49"}, -1)
        Dim ListViewItem11 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"RHDSetup.log", "2 KB", "log", "2009/12/08 18:04:31"}, -1)
        Dim ListViewItem12 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"vcredist_x86.log", "402 KB", "log", "2010/09/21 21:08:34"}, -1)
        Dim ListViewItem13 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"BOOTSECT.BAK", "8 KB", "BAK", "2009/12/09 10:38:21"}, -1)
        Dim ListViewItem14 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"hiberfil.sys", "2,358,660 KB", "sys", "2011/04/14 03:47:38"}, -1)
        Dim ListViewItem15 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"IOOCI.EXE", "188 KB", "EXE", "2009/10/14 11:24:56"}, -1)
        Dim ListViewItem16 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"pagefile.sys", "3,144,884 KB", "sys", "2011/04/14 03:47:37"}, -1)
        Dim ListViewItem17 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"RHDSetup.log", "2 KB", "log", "2009/12/08 18:04:31"}, -1)
        Dim ListViewItem18 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"vcredist_x86.log", "402 KB", "log", "2010/09/21 21:08:34"}, -1)
        Dim ListViewItem19 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"BOOTSECT.BAK", "8 KB", "BAK", "2009/12/09 10:38:21"}, -1)
        Dim ListViewItem20 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"hiberfil.sys", "2,358,660 KB", "sys", "2011/04/14 03:47:38"}, -1)
        Dim ListViewItem21 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"IOOCI.EXE", "188 KB", "EXE", "2009/10/14 11:24:56"}, -1)
        Dim ListViewItem22 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"pagefile.sys", "3,144,884 KB", "sys", "2011/04/14 03:47:37"}, -1)
        Dim ListViewItem23 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"RHDSetup.log", "2 KB", "log", "2009/12/08 18:04:31"}, -1)
        Dim ListViewItem24 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"vcredist_x86.log", "402 KB", "log", "2010/09/21 21:08:34"}, -1)
        Dim ListViewItem25 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"BOOTSECT.BAK", "8 KB", "BAK", "2009/12/09 10:38:21"}, -1)
        Dim ListViewItem26 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"hiberfil.sys", "2,358,660 KB", "sys", "2011/04/14 03:47:38"}, -1)
        Dim ListViewItem27 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"IOOCI.EXE", "188 KB", "EXE", "2009/10/14 11:24:56"}, -1)
        Dim ListViewItem28 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"pagefile.sys", "3,144,884 KB", "sys", "2011/04/14 03:47:37"}, -1)
        Dim ListViewItem29 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"RHDSetup.log", "2 KB", "log", "2009/12/08 18:04:31"}, -1)
        Dim ListViewItem30 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"vcredist_x86.log", "402 KB", "log", "2010/09/21 21:08:34"}, -1)
        Dim ListViewItem31 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"BOOTSECT.BAK", "8 KB", "BAK", "2009/12/09 10:38:21"}, -1)
        Dim ListViewItem32 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"hiberfil.sys", "2,358,660 KB", "sys", "2011/04/14 03:47:38"}, -1)
        Dim ListViewItem33 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"IOOCI.EXE", "188 KB", "EXE", "2009/10/14 11:24:56"}, -1)
        Dim ListViewItem34 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"pagefile.sys", "3,144,884 KB", "sys", "2011/04/14 03:47:37"}, -1)
        Dim ListViewItem35 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"RHDSetup.log", "2 KB", "log", "2009/12/08 18:04:31"}, -1)
        Dim ListViewItem36 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"vcredist_x86.log", "402 KB", "log", "2010/09/21 21:08:34"}, -1)
        Dim ListViewItem37 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"BOOTSECT.BAK", "8 KB", "BAK", "2009/12/09 10:38:21"}, -1)
        Dim ListViewItem38 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"hiberfil.sys", "2,358,660 KB", "sys", "2011/04/14 03:47:38"}, -1)
        Dim ListViewItem39 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"IOOCI.EXE", "188 KB", "EXE", "2009/10/14 11:24:56"}, -1)
        Dim ListViewItem40 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"pagefile.sys", "3,144,884 KB", "sys", "2011/04/14 03:47:37"}, -1)
        Dim ListViewItem41 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"RHDSetup.log", "2 KB", "log", "2009/12/08 18:04:31"}, -1)
        Dim ListViewItem42 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"vcredist_x86.log", "402 KB", "log", "2010/09/21 21:08:34"}, -1)
        Dim ListViewItem43 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"BOOTSECT.BAK", "8 KB", "BAK", "2009/12/09 10:38:21"}, -1)
        Dim ListViewItem44 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"hiberfil.sys", "2,358,660 KB", "sys", "2011/04/14 03:47:38"}, -1)
        Dim ListViewItem45 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"IOOCI.EXE", "188 KB", "EXE", "2009/10/14 11:24:56"}, -1)
        Dim ListViewItem46 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"pagefile.sys", "3,144,884 KB", "sys", "2011/04/14 03:47:37"}, -1)
        Dim ListViewItem47 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"RHDSetup.log", "2 KB", "log", "2009/12/08 18:04:31"}, -1)
        Dim ListViewItem48 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"vcredist_x86.log", "402 KB", "log", "2010/09/21 21:08:34"}, -1)
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExplorer))
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.flpFolder = New System.Windows.Forms.FlowLayoutPanel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.optViewFile = New System.Windows.Forms.RadioButton
        Me.optChangePatern = New System.Windows.Forms.RadioButton
        Me.optAddFolder = New System.Windows.Forms.RadioButton
        Me.optDelFolder = New System.Windows.Forms.RadioButton
        Me.cmdMenu = New System.Windows.Forms.Button
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.CctFileListView1 = New ZenvaVex.CustomControl.cctFileListView
        Me.lblLastWriteTime = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.CctLabel2 = New ZenvaVex.CustomControl.cctLabel
        Me.lblFIleDate = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.CctLabel1 = New ZenvaVex.CustomControl.cctLabel
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblFileInfo = New System.Windows.Forms.Label
        Me.FileSystemWatcher1 = New System.IO.FileSystemWatcher
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.flpFolder.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.flpFolder)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Size = New System.Drawing.Size(971, 465)
        Me.SplitContainer1.SplitterDistance = 325
        Me.SplitContainer1.TabIndex = 3
        '
        'flpFolder
        '
        Me.flpFolder.AllowDrop = True
        Me.flpFolder.AutoScroll = True
        Me.flpFolder.Controls.Add(Me.Panel1)
        Me.flpFolder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpFolder.Location = New System.Drawing.Point(0, 0)
        Me.flpFolder.Name = "flpFolder"
        Me.flpFolder.Size = New System.Drawing.Size(325, 465)
        Me.flpFolder.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.SplitContainer3)
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(300, 80)
        Me.Panel1.TabIndex = 3
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Margin = New System.Windows.Forms.Padding(0)
        Me.SplitContainer3.Name = "SplitContainer3"
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.FlowLayoutPanel1)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.cmdMenu)
        Me.SplitContainer3.Size = New System.Drawing.Size(300, 80)
        Me.SplitContainer3.SplitterDistance = 193
        Me.SplitContainer3.TabIndex = 0
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.optViewFile)
        Me.FlowLayoutPanel1.Controls.Add(Me.optChangePatern)
        Me.FlowLayoutPanel1.Controls.Add(Me.optAddFolder)
        Me.FlowLayoutPanel1.Controls.Add(Me.optDelFolder)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(193, 80)
        Me.FlowLayoutPanel1.TabIndex = 0
        '
        'optViewFile
        '
        Me.optViewFile.Appearance = System.Windows.Forms.Appearance.Button
        Me.optViewFile.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.optViewFile.Location = New System.Drawing.Point(0, 0)
        Me.optViewFile.Margin = New System.Windows.Forms.Padding(0)
        Me.optViewFile.Name = "optViewFile"
        Me.optViewFile.Size = New System.Drawing.Size(96, 40)
        Me.optViewFile.TabIndex = 0
        Me.optViewFile.TabStop = True
        Me.optViewFile.Text = "ファイル表示"
        Me.optViewFile.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.optViewFile.UseVisualStyleBackColor = True
        '
        'optChangePatern
        '
        Me.optChangePatern.Appearance = System.Windows.Forms.Appearance.Button
        Me.optChangePatern.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.optChangePatern.Location = New System.Drawing.Point(96, 0)
        Me.optChangePatern.Margin = New System.Windows.Forms.Padding(0)
        Me.optChangePatern.Name = "optChangePatern"
        Me.optChangePatern.Size = New System.Drawing.Size(96, 40)
        Me.optChangePatern.TabIndex = 2
        Me.optChangePatern.TabStop = True
        Me.optChangePatern.Text = "パターン変更"
        Me.optChangePatern.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.optChangePatern.UseVisualStyleBackColor = True
        '
        'optAddFolder
        '
        Me.optAddFolder.Appearance = System.Windows.Forms.Appearance.Button
        Me.optAddFolder.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.optAddFolder.Location = New System.Drawing.Point(0, 40)
        Me.optAddFolder.Margin = New System.Windows.Forms.Padding(0)
        Me.optAddFolder.Name = "optAddFolder"
        Me.optAddFolder.Size = New System.Drawing.Size(96, 40)
        Me.optAddFolder.TabIndex = 1
        Me.optAddFolder.TabStop = True
        Me.optAddFolder.Text = "フォルダ追加"
        Me.optAddFolder.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.optAddFolder.UseVisualStyleBackColor = True
        '
        'optDelFolder
        '
        Me.optDelFolder.Appearance = System.Windows.Forms.Appearance.Button
        Me.optDelFolder.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.optDelFolder.Location = New System.Drawing.Point(96, 40)
        Me.optDelFolder.Margin = New System.Windows.Forms.Padding(0)
        Me.optDelFolder.Name = "optDelFolder"
        Me.optDelFolder.Size = New System.Drawing.Size(96, 40)
        Me.optDelFolder.TabIndex = 5
        Me.optDelFolder.TabStop = True
        Me.optDelFolder.Text = "フォルダ削除"
        Me.optDelFolder.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.optDelFolder.UseVisualStyleBackColor = True
        '
        'cmdMenu
        '
        Me.cmdMenu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdMenu.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdMenu.Location = New System.Drawing.Point(0, 0)
        Me.cmdMenu.Name = "cmdMenu"
        Me.cmdMenu.Size = New System.Drawing.Size(103, 80)
        Me.cmdMenu.TabIndex = 2
        Me.cmdMenu.Text = "オプション"
        Me.cmdMenu.UseVisualStyleBackColor = False
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.CctFileListView1)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.lblLastWriteTime)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label3)
        Me.SplitContainer2.Panel2.Controls.Add(Me.CctLabel2)
        Me.SplitContainer2.Panel2.Controls.Add(Me.lblFIleDate)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label2)
        Me.SplitContainer2.Panel2.Controls.Add(Me.CctLabel1)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label1)
        Me.SplitContainer2.Panel2.Controls.Add(Me.lblFileInfo)
        Me.SplitContainer2.Size = New System.Drawing.Size(642, 465)
        Me.SplitContainer2.SplitterDistance = 421
        Me.SplitContainer2.TabIndex = 0
        '
        'CctFileListView1
        '
        Me.CctFileListView1.AllowDrop = True
        Me.CctFileListView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CctFileListView1.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        Me.CctFileListView1.FullRowSelect = True
        Me.CctFileListView1.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2, ListViewItem3, ListViewItem4, ListViewItem5, ListViewItem6, ListViewItem7, ListViewItem8, ListViewItem9, ListViewItem10, ListViewItem11, ListViewItem12, ListViewItem13, ListViewItem14, ListViewItem15, ListViewItem16, ListViewItem17, ListViewItem18, ListViewItem19, ListViewItem20, ListViewItem21, ListViewItem22, ListViewItem23, ListViewItem24, ListViewItem25, ListViewItem26, ListViewItem27, ListViewItem28, ListViewItem29, ListViewItem30, ListViewItem31, ListViewItem32, ListViewItem33, ListViewItem34, ListViewItem35, ListViewItem36, ListViewItem37, ListViewItem38, ListViewItem39, ListViewItem40, ListViewItem41, ListViewItem42, ListViewItem43, ListViewItem44, ListViewItem45, ListViewItem46, ListViewItem47, ListViewItem48})
        Me.CctFileListView1.Location = New System.Drawing.Point(0, 0)
        Me.CctFileListView1.Name = "CctFileListView1"
        Me.CctFileListView1.ProgramName = "ファイルリストビュー"
        Me.CctFileListView1.Size = New System.Drawing.Size(642, 421)
        Me.CctFileListView1.TabIndex = 0
        Me.CctFileListView1.UseCompatibleStateImageBehavior = False
        Me.CctFileListView1.View = System.Windows.Forms.View.Details
        Me.CctFileListView1.ViewMode = System.Windows.Forms.View.Details
        '
        'lblLastWriteTime
        '
        Me.lblLastWriteTime.AutoSize = True
        Me.lblLastWriteTime.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblLastWriteTime.Location = New System.Drawing.Point(428, 20)
        Me.lblLastWriteTime.Name = "lblLastWriteTime"
        Me.lblLastWriteTime.Size = New System.Drawing.Size(140, 13)
        Me.lblLastWriteTime.TabIndex = 9
        Me.lblLastWriteTime.Text = "0000/00/00 00:00:00"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(414, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(21, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "："
        '
        'CctLabel2
        '
        Me.CctLabel2.Caption = "更新日時"
        Me.CctLabel2.CaptionFont = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CctLabel2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CctLabel2.Justification = True
        Me.CctLabel2.Location = New System.Drawing.Point(345, 20)
        Me.CctLabel2.Name = "CctLabel2"
        Me.CctLabel2.Size = New System.Drawing.Size(71, 13)
        Me.CctLabel2.TabIndex = 7
        '
        'lblFIleDate
        '
        Me.lblFIleDate.AutoSize = True
        Me.lblFIleDate.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFIleDate.Location = New System.Drawing.Point(189, 20)
        Me.lblFIleDate.Name = "lblFIleDate"
        Me.lblFIleDate.Size = New System.Drawing.Size(140, 13)
        Me.lblFIleDate.TabIndex = 4
        Me.lblFIleDate.Text = "0000/00/00 00:00:00"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(175, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(21, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "："
        '
        'CctLabel1
        '
        Me.CctLabel1.Caption = "作成日時"
        Me.CctLabel1.CaptionFont = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CctLabel1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CctLabel1.Justification = True
        Me.CctLabel1.Location = New System.Drawing.Point(106, 20)
        Me.CctLabel1.Name = "CctLabel1"
        Me.CctLabel1.Size = New System.Drawing.Size(71, 13)
        Me.CctLabel1.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 5.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(6, 7)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = " "
        '
        'lblFileInfo
        '
        Me.lblFileInfo.AutoSize = True
        Me.lblFileInfo.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFileInfo.Location = New System.Drawing.Point(0, 0)
        Me.lblFileInfo.Name = "lblFileInfo"
        Me.lblFileInfo.Size = New System.Drawing.Size(196, 13)
        Me.lblFileInfo.TabIndex = 1
        Me.lblFileInfo.Text = "ファイル情報 / ファイル名："
        '
        'FileSystemWatcher1
        '
        Me.FileSystemWatcher1.EnableRaisingEvents = True
        Me.FileSystemWatcher1.SynchronizingObject = Me
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'frmExplorer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(971, 465)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmExplorer"
        Me.Text = "マイ エクスプローラー - [MyExpolorer開発] / Cドライブ  全容量：10 MB / 空き容量：3 MB"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.flpFolder.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.Panel2.PerformLayout()
        Me.SplitContainer2.ResumeLayout(False)
        CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents CctFileListView1 As ZenvaVex.CustomControl.cctFileListView
    Friend WithEvents lblFileInfo As System.Windows.Forms.Label
    Friend WithEvents FileSystemWatcher1 As System.IO.FileSystemWatcher
    Friend WithEvents lblFIleDate As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents flpFolder As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents CctLabel1 As ZenvaVex.CustomControl.cctLabel
    Friend WithEvents lblLastWriteTime As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CctLabel2 As ZenvaVex.CustomControl.cctLabel
    Friend WithEvents Label2 As System.Windows.Forms.Label
#Disable Warning BC42019 ' ﾒﾝﾊﾞｰ名に型文字も宣言されているため、これらの文字は無視されます
    Friend WithEvents cmdMenu As System.Windows.Forms.Button
#Enable Warning BC42019 ' ﾒﾝﾊﾞｰ名に型文字も宣言されているため、これらの文字は無視されます
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents optViewFile As System.Windows.Forms.RadioButton
    Friend WithEvents optAddFolder As System.Windows.Forms.RadioButton
    Friend WithEvents optChangePatern As System.Windows.Forms.RadioButton
    Friend WithEvents optDelFolder As System.Windows.Forms.RadioButton
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer

End Class
