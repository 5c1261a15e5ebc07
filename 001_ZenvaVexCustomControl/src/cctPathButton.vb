' A Button that shows a folder path with a file pattern and checks them before displaying them.
' Path and FilePatern only store values; gfnc_blnSetPath checks that the folder exists and has
' matching files, and only then updates the caption. During a press the back colour switches to
' ClickColor, and it returns to the normal colour on MouseUp or MouseClick. PathButton_Click is
' raised after the colour is restored.
Imports System.Windows.Forms
Imports System.Drawing
Imports System.IO

Public Class cctPathButton
    Inherits Button

    Private m_strProgramName As String
    Private m_strPath As String
    ''' <summary>
    ''' Wildcard pattern appended to the folder when matching files and when building the caption.
    ''' </summary>
    Private m_strPatern As String
    ''' <summary>
    ''' Stays a default Color value until ClickColor is assigned.
    ''' </summary>
    Private m_colClick As Color
    Private m_colNormal As Color

    Public Event PathButton_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    ''' <summary>
    ''' The colour is restored before the event is raised, so handlers see the normal colour.
    ''' </summary>
    Private Sub Me_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick
        Me.BackColor = m_colNormal
        RaiseEvent PathButton_Click(sender, e)
    End Sub
    Private Sub Me_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        Me.BackColor = m_colClick
    End Sub
    Private Sub Me_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        ' Released outside the button no click follows, so the colour is restored here too.
        Me.BackColor = m_colNormal
    End Sub

    Sub New()
        '処理都合上。インスタンス作成時の定義


        m_strProgramName = "フォルダーボタン"
        m_strPath = "C:"
        m_strPatern = "*"
        m_colClick = New Color
        m_colNormal = New Color
        m_colNormal = Me.BackColor
        ' The initial caption is "C:\", because the helper appends the separator.
        Me.Text = mfnc_strYenMark(m_strPath, True)
        Me.TextAlign = ContentAlignment.MiddleLeft
        Me.Font = New Font("ＭＳ ゴシック", 10, FontStyle.Regular)

    End Sub
    ''' <summary>
    ''' The getter always ends in a backslash; the setter stores the raw value without checking it
    ''' or updating the caption.
    ''' </summary>
    Public Property Path(Optional ByVal blnMessage As Boolean = False) As String
        Get
            Return mfnc_strYenMark(m_strPath, True)
        End Get
        Set(ByVal value As String)
            m_strPath = value
        End Set
    End Property
    Public Property FilePatern(Optional ByVal blnMessage As Boolean = False) As String
        Get
            Return m_strPatern
        End Get
        Set(ByVal value As String)
            ' A blank pattern falls back to "*".
            If value.Trim.Length > 0 Then
                m_strPatern = value
            Else
                m_strPatern = "*"
            End If
        End Set
    End Property
    ''' <summary>
    ''' Stores both values without checks, then validates them; an empty pattern is kept as given
    ''' here, unlike the FilePatern setter.
    ''' </summary>
    Public Function gfnc_blnSetPath(ByVal strPath As String, ByVal strFilePatern As String, Optional ByVal blnMessage As Boolean = False) As Boolean
            m_strPath = strPath
            m_strPatern = strFilePatern
            Return gfnc_blnSetPath(blnMessage)
    End Function
    Public Function gfnc_blnSetPath(Optional ByVal blnMessage As Boolean = False) As Boolean
        Dim blnOK As Boolean = False
        Dim MSGRESLT As Integer
        Dim msg As String = ""
        gfnc_blnSetPath = False
        Try
            ' The current back colour becomes the colour restored after each click, replacing any
            ' earlier NormalColor.
            m_colNormal = Me.BackColor
            ' The folder is looked up without its trailing backslash; if it is missing the result
            ' is False whether or not a message is shown.
            If Dir(mfnc_strYenMark(m_strPath, False), FileAttribute.Directory) = "" Then
                If blnMessage Then
                    msg = "指定されたフォルダーは存在しません" & vbCrLf & mfnc_strYenMark(m_strPath, True)
                    MsgBox(msg, MsgBoxStyle.Critical, m_strProgramName)
                End If
            ElseIf Dir(mfnc_strYenMark(m_strPath, True) & m_strPatern, FileAttribute.Normal) = "" Then
                ' The folder exists but no file matches; without messages the result stays False,
                ' and with them only a Yes answer accepts the path.
                If blnMessage Then
                    msg = "指定されたフォルダーには該当するファイルがありません" & vbCrLf & "よろしいですか？"
                    MSGRESLT = MsgBox(msg, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, m_strProgramName)
                    If MSGRESLT = MsgBoxResult.Yes Then
                        blnOK = True
                    End If
                End If
            Else
                blnOK = True
            End If
            If blnOK Then
                ' For example "D:\logs" and "*.txt" give the caption "D:\logs\*.txt".
                Me.Text = mfnc_strYenMark(m_strPath, True) & m_strPatern
                Me.Refresh()
            End If
        Catch ex As Exception
            ' Exceptions are swallowed, so the caller receives False.
            If blnMessage Then MsgBox(ex.Message, MsgBoxStyle.Critical, m_strProgramName)
        End Try
        Return blnOK
    End Function
    Public WriteOnly Property ProgramName() As String
        Set(ByVal value As String)
            m_strProgramName = value
        End Set
    End Property
    Public Property NormalColor() As Color
        Get
            Return m_colNormal
        End Get
        Set(ByVal value As Color)
            ' Applied to the button at once.
            m_colNormal = value
            Me.BackColor = m_colNormal
        End Set
    End Property
    Public Property ClickColor() As Color
        Get
            Return m_colClick
        End Get
        Set(ByVal value As Color)
            m_colClick = value
        End Set
    End Property
    ''' <summary>
    ''' Adds or removes one trailing backslash: "C:\data" with blnAdd True gives "C:\data\", and
    ''' "C:\data\" with False gives "C:\data"; an empty string is returned unchanged.
    ''' </summary>
    Private Function mfnc_strYenMark(ByVal strPath As String, ByVal blnAdd As Boolean) As String
        mfnc_strYenMark = strPath
        If strPath.Length > 0 Then
            If blnAdd Then
                If Mid(mfnc_strYenMark, mfnc_strYenMark.Length, 1) = "\" Then
                Else
                    mfnc_strYenMark = mfnc_strYenMark & "\"
                End If
            Else
                If Mid(mfnc_strYenMark, mfnc_strYenMark.Length, 1) = "\" Then
                    mfnc_strYenMark = Mid(mfnc_strYenMark, 1, mfnc_strYenMark.Length - 1)
                End If
            End If
        End If
    End Function

End Class
