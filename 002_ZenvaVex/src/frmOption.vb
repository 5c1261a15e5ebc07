Public Class frmOption

    Private Sub frmOption_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' The default instance is reused, so the current value is shown every time it opens.
        If Me.Visible Then Me.nudInterval.Value = m_basGlobal.f_intInterval
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        m_basGlobal.f_intInterval = CInt(Me.nudInterval.Value)
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
