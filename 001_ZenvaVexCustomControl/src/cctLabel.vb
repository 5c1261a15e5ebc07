''' <summary>
''' Draws the caption from the top-left corner, or, when justification is on, spreads its characters
''' so the first starts at the left edge and the last ends at the right edge of the client area.
''' Each property setter invalidates the control, and the ResizeRedraw style makes a resize do the
''' same. OnPaint then works out the spacing again from the current width. CaptionFont falls back to
''' the control's Font while no caption font has been set.
''' </summary>
Public Class cctLabel
    Inherits Control
    '###############################################################################
    'カスタムコントロールの設計
    '  定義　
    '   キャプションを表示します。
    '   均等割り付けのときは、文字をコントロールの幅いっぱいに並べます。

    Private m_strCaption As String = ""             'プロパティ：キャプション
    Private m_fntCaption As Font = Nothing          'プロパティ：キャプションのフォント
    Private m_blnJustification As Boolean = False   'プロパティ：均等割り付け

    Sub New()
        '大きさが変わったときは描き直します
        SetStyle(ControlStyles.ResizeRedraw, True)
    End Sub

    Property Caption() As String    'プロパティ：キャプション
        Get
            Return m_strCaption
        End Get
        Set(value As String)
            m_strCaption = value
            Me.Invalidate()
        End Set
    End Property
    Property CaptionFont() As Font    'プロパティ：キャプションのフォント
        Get
            If m_fntCaption Is Nothing Then Return Me.Font
            Return m_fntCaption
        End Get
        Set(value As Font)
            m_fntCaption = value
            Me.Invalidate()
        End Set
    End Property
    Property Justification() As Boolean    'プロパティ：均等割り付け
        Get
            Return m_blnJustification
        End Get
        Set(value As Boolean)
            m_blnJustification = value
            Me.Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim intLength As Integer = m_strCaption.Length
        If intLength = 0 Then Exit Sub

        Using objBrush As New SolidBrush(Me.ForeColor)
            ' One character cannot be spread, because the gap below divides by the character count
            ' minus one. So a single character, like any caption with justification off, is drawn
            ' once at (0, 0) with the default format.
            If Not m_blnJustification OrElse intLength = 1 Then
                e.Graphics.DrawString(m_strCaption, Me.CaptionFont, objBrush, 0, 0)
                Exit Sub
            End If

            '文字幅の合計を求め、残りの幅を文字間に均等に配分します
            Dim sngWidth(intLength - 1) As Single
            Dim sngTotal As Single = 0
            For i As Integer = 0 To intLength - 1
                sngWidth(i) = e.Graphics.MeasureString(m_strCaption(i), Me.CaptionFont, PointF.Empty, StringFormat.GenericTypographic).Width
                sngTotal += sngWidth(i)
            Next
            ' Widths come from GenericTypographic, the same format used to draw, so they match the
            ' ink. Example: four characters of 20 pixels in a 200-pixel client area give (200 -
            ' 80) / 3 = 40, so the characters start at x = 0, 60, 120 and 180.
            Dim sngGap As Single = (Me.ClientSize.Width - sngTotal) / (intLength - 1)
            Dim sngX As Single = 0
            For i As Integer = 0 To intLength - 1
                e.Graphics.DrawString(m_strCaption(i), Me.CaptionFont, objBrush, sngX, 0, StringFormat.GenericTypographic)
                sngX += sngWidth(i) + sngGap
            Next
        End Using
    End Sub
End Class
