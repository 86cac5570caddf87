''' <summary>
''' Puts the assembly version after the fixed "Версия " label text when the form loads, closes on
''' OK, and shows frmMain's default instance again whenever this form closes.
''' </summary>
Public Class frmAbout
    Private Sub frmAbout_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        frmMain.Show()
    End Sub
    Private Sub frmAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        lblVersion.Text = "Версия " & My.Application.Info.Version.ToString
    End Sub
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub
End Class
