' A ListView that builds its columns from a definition table and fills its rows from a value
' table. Each definition row describes one column: header text in item 0, width in item 1,
' alignment text in item 2 and an optional format string in item 3. SetDetail, or BindData with a
' definition, builds the columns. BindData with only a view then fills rows using the definition
' stored by either of them. Failures are shown in a critical MsgBox captioned with ProgramName
' rather than thrown to the caller.
Imports System.Windows.Forms
Imports System.IO
<System.Drawing.ToolboxBitmap(GetType(cctListView), "cctListView.bmp")> _
Public Class cctListView
    Inherits ListView
    ''' <summary>
    ''' Caption for every error MsgBox the control shows.
    ''' </summary>
    Private m_strProgramName As String
    ''' <summary>
    ''' Column definition kept for the one-argument BindData; its row n supplies the format string
    ''' for value column n.
    ''' </summary>
    Private m_objDetailTable As DataTable
    Sub New()
        '処理都合上。インスタンス作成時の定義
        m_strProgramName = "カスタムコントロール(ListView)"
    End Sub

    Public Sub ItemsClear()
        Items.Clear()
    End Sub
    ''' <summary>
    ''' A blank or whitespace-only value is ignored, so the caption is never set to empty text.
    ''' </summary>
    Public Property ProgramName() As String
        Get
            Return m_strProgramName
        End Get
        Set(ByVal value As String)
            If value.Trim.Length > 0 Then m_strProgramName = value
        End Set
    End Property

    ''' <summary>
    ''' The definition is stored before it is checked, so even a definition that fails to build
    ''' columns becomes the one later used by BindData(view).
    ''' </summary>
    Public WriteOnly Property BindData(ByVal intView As View, ByVal objDetailTable As DataTable) As DataTable
        Set(ByVal value As DataTable)
            Me.View = intView
            m_objDetailTable = objDetailTable
            Dim strErrMsg As String = mfnc_strBindData(objDetailTable, value).Trim
            If strErrMsg.Length > 0 Then MsgBox(strErrMsg, MsgBoxStyle.Critical, m_strProgramName)
        End Set
    End Property
    ''' <summary>
    ''' Reuses the stored definition and the existing columns; only the items are replaced.
    ''' </summary>
    Public WriteOnly Property BindData(ByVal intView As View) As DataTable
        Set(ByVal value As DataTable)
            Me.View = intView
            Dim strErrMsg As String = mfnc_strBindData(value).Trim
            If strErrMsg.Length > 0 Then MsgBox(strErrMsg, MsgBoxStyle.Critical, m_strProgramName)
        End Set
    End Property

    ''' <summary>
    ''' The table is stored only when every column was built without error, so a bad definition
    ''' leaves the previously stored one in effect for BindData(view).
    ''' </summary>
    Public WriteOnly Property SetDetail(ByVal intView As View) As DataTable
        Set(ByVal value As DataTable)
            Me.View = intView
            Dim strErrMsg As String = mfnc_strSetDetail(value).Trim
            If strErrMsg.Trim.Length = 0 Then
                m_objDetailTable = value
            Else
                MsgBox(strErrMsg, MsgBoxStyle.Critical, m_strProgramName)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Returns an empty string on success, otherwise the message to show; a Nothing table yields a
    ''' message without touching existing items or columns.
    ''' </summary>
    Private Function mfnc_strSetDetail(ByVal objDetailTable As DataTable) As String
        mfnc_strSetDetail = ""
        If Not objDetailTable Is Nothing Then
            Dim intMax As Integer = objDetailTable.Rows.Count - 1
            Dim intRow As Integer
            ' Declared outside the loop, so an unrecognised alignment keeps the previous column's
            ' value: aligns "Right" then "xyz" give two right-aligned columns.
            Dim alignColumn As HorizontalAlignment = HorizontalAlignment.Left
            Dim strAlign As String = ""
            ' Any exception ends the build with its message and leaves the columns made so far.
            Try
                Me.Items.Clear()
                Me.Columns.Clear()
                For intRow = 0 To intMax
                    With objDetailTable.Rows(intRow)
                        ' A blank header name stops the build at that row, keeping the columns
                        ' added before it.
                        If .Item(0).ToString.Trim.Length > 0 Then
                            ' Upper-casing makes the match case-insensitive, so "right" and
                            ' "Right" both select Right.
                            strAlign = (.Item(2).ToString.ToUpper)
                            Select Case strAlign
                                Case "LEFT" : alignColumn = HorizontalAlignment.Left
                                Case "CENTER" : alignColumn = HorizontalAlignment.Center
                                Case "RIGHT" : alignColumn = HorizontalAlignment.Right
                            End Select

                            ' Item(1) is taken as the column width in pixels.
                            Me.Columns.Add(.Item(0), .Item(1), alignColumn)
                        Else
                            mfnc_strSetDetail = "項目名が正しくセットされていません" & vbCrLf & "処理を中断します。"
                            Exit For
                        End If
                    End With
                Next
            Catch ex As Exception
                mfnc_strSetDetail = ex.Message
            End Try
        Else
            mfnc_strSetDetail = "テーブル定義が登録されていません"
        End If
    End Function

    ''' <summary>
    ''' Same column build as mfnc_strBindData above, followed by row filling; the outer Try turns
    ''' any later failure, such as a value table with too few columns, into the returned message.
    ''' </summary>
    Private Function mfnc_strBindData(ByVal objDetailTable As DataTable, ByVal objValueTable As DataTable) As String
        mfnc_strBindData = ""
        Try
            Me.Items.Clear()
            If Not objDetailTable Is Nothing Then
                If Not objValueTable Is Nothing Then
                    Dim intMax As Integer = objDetailTable.Rows.Count - 1
                    Dim intRow As Integer
                    Dim alignColumn As HorizontalAlignment = HorizontalAlignment.Left
                    Dim strAlign As String = ""
                    Me.Items.Clear()
                    Try
                        ' A value table with no columns leaves the current columns in place.
                        If objValueTable.Columns.Count > 0 Then
                            Me.Columns.Clear()
                            For intRow = 0 To intMax
                                With objDetailTable.Rows(intRow)
                                    If .Item(0).ToString.Trim.Length > 0 Then
                                        strAlign = (.Item(2).ToString.ToUpper)
                                        Select Case strAlign
                                            Case "LEFT" : alignColumn = HorizontalAlignment.Left
                                            Case "CENTER" : alignColumn = HorizontalAlignment.Center
                                            Case "RIGHT" : alignColumn = HorizontalAlignment.Right
                                        End Select
                                        Me.Columns.Add(.Item(0), .Item(1), alignColumn)
                                    Else
                                        mfnc_strBindData = "項目名が正しくセットされていません" & vbCrLf & "処理を中断します。"
                                        Exit For
                                    End If
                                End With
                            Next
                        End If
                    Catch ex As Exception
                        mfnc_strBindData = ex.Message
                    End Try
                    ' Rows are filled only when the column build produced no message.
                    If mfnc_strBindData.Trim.Length = 0 Then
                        Dim intColumn As Integer
                        Dim intCount As Integer
                        Dim item As ListViewItem
                        Dim strPropertys As String
                        Dim strValue As String
                        For intCount = 0 To objValueTable.Rows.Count - 1
                            item = New ListViewItem()
                            ' Column 0 is shown as a file name only: "C:\data\a.csv" displays as
                            ' "a.csv".
                            item.Text = Path.GetFileName(objValueTable.Rows(intCount).Item(0).ToString)
                            ' The bound comes from the definition's row count, so the value table
                            ' needs at least that many columns; definition row 0 supplies no
                            ' format because column 0 is the item text.
                            For intColumn = 1 To intMax
                                strPropertys = objDetailTable.Rows(intColumn).Item(3).ToString
                                If Not strPropertys Is Nothing AndAlso strPropertys.Trim.Length > 0 Then
                                    ' VB Format applies the definition's pattern, for example
                                    ' 12345 with "#,##0" gives "12,345".
                                    strValue = Format(objValueTable.Rows(intCount).Item(intColumn), strPropertys)
                                Else
                                    strValue = objValueTable.Rows(intCount).Item(intColumn)
                                End If

                                item.SubItems.Add(strValue)
                            Next
                            Me.Items.Add(item)
                        Next

                    End If
                Else
                    mfnc_strBindData = "データが登録されていません" & vbCrLf & "0 件ではなく未設定です。"
                End If
            Else
                mfnc_strBindData = "テーブル定義が登録されていません"
            End If
        Catch ex As Exception
            mfnc_strBindData = ex.Message
        End Try
    End Function
    ''' <summary>
    ''' The bound comes from the value table's column count, and there is no Try here, so an
    ''' exception propagates out of the BindData(view) setter.
    ''' </summary>
    Private Function mfnc_strBindData(ByVal objValueTable As DataTable) As String
        mfnc_strBindData = ""
        Me.Items.Clear()
        If Not m_objDetailTable Is Nothing Then
            If Not objValueTable Is Nothing Then
                Dim intMax As Integer = objValueTable.Columns.Count - 1
                Dim intColumn As Integer
                Dim intCount As Integer
                Dim item As ListViewItem
                Dim strPropertys As String = ""
                Dim strValue As String = ""
                For intCount = 0 To objValueTable.Rows.Count - 1
                    item = New ListViewItem()
                    item.Text = Path.GetFileName(objValueTable.Rows(intCount).Item(0).ToString)
                    For intColumn = 1 To intMax
                        ' Definition row n must exist for every value column n beyond column 0.
                        strPropertys = m_objDetailTable.Rows(intColumn).Item(3).ToString
                        If Not strPropertys Is Nothing AndAlso strPropertys.Trim.Length > 0 Then
                            strValue = Format(objValueTable.Rows(intCount).Item(intColumn), strPropertys)
                        Else
                            strValue = objValueTable.Rows(intCount).Item(intColumn)
                        End If

                        item.SubItems.Add(strValue)
                    Next
                    Me.Items.Add(item)
                Next
            Else
                mfnc_strBindData = "データが登録されていません" & vbCrLf & "0 件ではなく未設定です。"
            End If
        Else
            mfnc_strBindData = "テーブル定義が登録されていません"
        End If
    End Function

    ''' <summary>
    ''' Returns a blank definition template with the given number of rows, for the caller to fill in
    ''' and pass to SetDetail or BindData.
    ''' </summary>
    Public ReadOnly Property DetailTable(ByVal intRow As Integer) As DataTable
        Get
            Return mfnc_objDetailTable(intRow)
        End Get
    End Property
    Private Function mfnc_objDetailTable(ByVal intRow As Integer) As DataTable
        Dim I As Integer
        Dim objReturnTable As New DataTable("Detail")
        Dim objRow As DataRow
        objReturnTable.Columns.Add("colName", System.Type.GetType("System.String"))
        objReturnTable.Columns.Add("colWidth", System.Type.GetType("System.Int32"))
        objReturnTable.Columns.Add("colAlign", System.Type.GetType("System.String"))
        objReturnTable.Columns.Add("colFormat", System.Type.GetType("System.String"))

        ' Each row starts with an empty name, width 0, "Left" and no format; a count of 0 or less
        ' returns the four columns with no rows.
        For I = 0 To intRow - 1
            objRow = objReturnTable.NewRow
            objRow(0) = ""
            objRow(1) = 0
            objRow(2) = "Left"
            objRow(3) = ""
            objReturnTable.Rows.Add(objRow)
        Next
        Return objReturnTable
    End Function


End Class
