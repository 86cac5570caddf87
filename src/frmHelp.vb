''' <summary>
''' Shows frmMain's default instance again whenever this form closes.
''' </summary>
Public Class frmHelp
    Private Sub frmHelp_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        frmMain.Show()
    End Sub
End Class
