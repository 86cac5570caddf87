Public Class frmPrjNew
    Private Sub frmNewPrj_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        frmMain.Show()
    End Sub
    Private Sub frmNewPrj_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        cmbCodeNew.Enabled = False
        cmbLangNew.Enabled = True
        btnCreateNew.Enabled = False
        btnCancelNew.Enabled = True
        btnCreateNew.Text = "Создать"
        btnCancelNew.Text = "Отмена"
        ' The encoding box is disabled, so Unicode is the only choice.
        cmbCodeNew.SelectedIndex = 1
        cmbLangNew.SelectedIndex = 0
        cmbLangNew2.SelectedIndex = 0
        txtPrjNew.Text = "TestProject"
    End Sub
    Private Sub btnObzorNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnObzorNew.Click
        If opnFileNew.ShowDialog = DialogResult.OK Then
            frmMain.Project.PPath = opnFileNew.FileName
            If frmMain.Project.PPath <> "" Then
                ' Scans back for the last "\"; ammm1 ends at its index, or -1 if there is none.
                ' For "C:\a\b.exe", ammm1 = 4, so PFileName is "b.exe" and PPath is "C:\a\".
                Dim ammm1 As Integer = frmMain.Project.PPath.Length - 1
                While ammm1 >= 0
                    If frmMain.Project.PPath(ammm1) = IO.Path.DirectorySeparatorChar Then
                        Exit While
                    End If
                    ammm1 -= 1
                End While
                frmMain.Project.PFileName = ""
                For i = ammm1 + 1 To frmMain.Project.PPath.Length - 1
                    frmMain.Project.PFileName &= frmMain.Project.PPath(i)
                Next i
                Dim str1 As String = ""
                For i = 0 To ammm1
                    str1 &= frmMain.Project.PPath(i)
                Next i
                ' PPath keeps its trailing "\", so appending PFileName rebuilds the full path.
                frmMain.Project.PPath = str1
                txtObzorNew.Text = frmMain.Project.PPath & frmMain.Project.PFileName
                btnCreateNew.Enabled = txtPrjNew.Text <> ""
            End If
        End If
    End Sub
    Private Sub btnCancelNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancelNew.Click
        Me.Close()
    End Sub
    Private Sub btnCreateNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCreateNew.Click
        ' The main window is cleared before InitializeNewPrj runs, so it stays cleared even if
        ' that call fails.
        frmMain.Project.PAll = Nothing
        frmMain.Project.PRefer = Nothing
        frmMain.ClearAll()
        frmMain.Project.PName = txtPrjNew.Text
        ' These bytes are the list positions: encoding 0 = ASCII, 1 = Unicode; language 0 =
        ' Chinese, 1 = English, 2 = Russian. Reordering the list items changes the stored values.
        frmMain.Project.PCode = CByte(cmbCodeNew.SelectedIndex)
        frmMain.Project.PLang = CByte(cmbLangNew.SelectedIndex)
        frmMain.Project.PLang2 = CByte(cmbLangNew2.SelectedIndex)
        If frmMain.Project.InitializeNewPrj() = True Then
            Me.Close()
            frmMain.PrjOpened()
        Else
            Me.Close()
        End If
    End Sub
    Private Sub txtPrjNew_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPrjNew.TextChanged
        If txtPrjNew.Text = "" Or txtObzorNew.Text = "" Then
            btnCreateNew.Enabled = False
        Else
            btnCreateNew.Enabled = True
        End If
    End Sub
End Class
