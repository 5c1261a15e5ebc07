Partial Class cctListView

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'cctListView
        '
        Me.ResumeLayout(False)

    End Sub

End Class
