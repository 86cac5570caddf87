''' <summary>
''' Collects a new project's name, its file location and three list choices, stores them on
''' frmMain.Project, then asks it to initialize the project. Browsing splits the chosen file into a
''' folder ending in the separator (PPath) and a file name (PFileName). Create is enabled only when
''' both the name box and the browsed path box are non-empty. Every way of closing the form shows
''' frmMain again.
''' </summary>
Public Class frmPrjNew
    Private Sub frmPrjNew_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        frmMain.Show()
    End Sub
    Private Sub frmPrjNew_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        cmbCodeNew.Enabled = False
        cmbLangNew.Enabled = True
        btnCreateNew.Enabled = False
        btnCancelNew.Enabled = True
        btnCreateNew.Text = "Создать"
        btnCancelNew.Text = "Отмена"
        ' cmbCodeNew is disabled here, so this preset index is the value that reaches PCode.
        cmbCodeNew.SelectedIndex = 1
        cmbLangNew.SelectedIndex = 0
        cmbLangNew2.SelectedIndex = 0
        txtPrjNew.Text = "TestProject"
    End Sub
    Private Sub btnObzorNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnObzorNew.Click
        If opnFileNew.ShowDialog = DialogResult.OK Then
            frmMain.Project.PPath = opnFileNew.FileName
            If frmMain.Project.PPath <> "" Then
                ' Scans back for the last "\"; SepIndex ends at its index, or -1 if there is none.
                ' For "C:\a\b.exe", SepIndex = 4, so PFileName is "b.exe" and PPath is "C:\a\".
                Dim SepIndex As Integer = frmMain.Project.PPath.Length - 1
                While SepIndex >= 0
                    If frmMain.Project.PPath(SepIndex) = IO.Path.DirectorySeparatorChar Then
                        Exit While
                    End If
                    SepIndex -= 1
                End While
                ' When SepIndex is -1, PFileName gets the whole string and Folder stays empty.
                frmMain.Project.PFileName = ""
                For i = SepIndex + 1 To frmMain.Project.PPath.Length - 1
                    frmMain.Project.PFileName &= frmMain.Project.PPath(i)
                Next i
                Dim Folder As String = ""
                For i = 0 To SepIndex
                    Folder &= frmMain.Project.PPath(i)
                Next i
                frmMain.Project.PPath = Folder
                txtObzorNew.Text = frmMain.Project.PPath & frmMain.Project.PFileName
                ' Only the name needs checking here, since txtObzorNew was just filled.
                btnCreateNew.Enabled = txtPrjNew.Text <> ""
            End If
        End If
    End Sub
    Private Sub btnCancelNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancelNew.Click
        Me.Close()
    End Sub
    Private Sub btnCreateNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCreateNew.Click
        frmMain.Project.PAll = Nothing
        frmMain.Project.PRefer = Nothing
        frmMain.ClearAll()
        frmMain.Project.PName = txtPrjNew.Text
        ' CByte of -1 would overflow, but Load gives each list a selection first.
        frmMain.Project.PCode = CByte(cmbCodeNew.SelectedIndex)
        frmMain.Project.PLang = CByte(cmbLangNew.SelectedIndex)
        frmMain.Project.PLang2 = CByte(cmbLangNew2.SelectedIndex)
        If frmMain.Project.InitializeNewPrj() = True Then
            ' Closing first runs FormClosed, so frmMain is already shown when PrjOpened is called.
            Me.Close()
            frmMain.PrjOpened()
        Else
            Me.Close()
        End If
    End Sub
    Private Sub txtPrjNew_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPrjNew.TextChanged
        ' Mirrors the check after browsing, so clearing the name disables Create again.
        If txtPrjNew.Text = "" Or txtObzorNew.Text = "" Then
            btnCreateNew.Enabled = False
        Else
            btnCreateNew.Enabled = True
        End If
    End Sub
End Class
