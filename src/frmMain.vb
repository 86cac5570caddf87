''' <summary>
''' Keeps three parallel list boxes (hex address, original string, translation) row-for-row in step
''' with each other and with Project's arrays, and shows hex and text dumps of Project.PAll around
''' the selected string and its references. Scanning (Project.ScanStr) or loading a project fills
''' the lists from Project.PAddr, PStr and PStrTrans, and SaveProject copies the lists back before
''' Project.SaveProject writes them. Each list's selection handler selects the same index in the
''' other lists and sets CurrentIndex, which is also the row used in Project.PRefer. Deleting a row
''' removes it from all three lists first, because DeleteItem takes the new PRefer row count from
''' lstAddr. ClearAll empties the lists, text boxes and Project arrays and disables the menu items
''' that need data.
''' </summary>
Public Class frmMain
    Public Project As New TranslationProject
    ''' <summary>
    ''' Index of the selected string in the three lists and the row used in Project.PRefer. It is -1
    ''' while no row is selected.
    ''' </summary>
    Public CurrentIndex As Integer = -1
    Private Const SBS_HORZ As Integer = &H0
    Private Const SBS_VERT As Integer = &H1
    Private Const WM_VSCROLL As Integer = &H115
    Private Const WM_HSCROLL As Integer = &H114
    Private Const SB_THUMBPOSITION As Integer = 4
    Private Const EM_LINESCROLL As Integer = &HB6
    Private Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hWnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    Private Declare Function GetScrollPos Lib "user32" Alias "GetScrollPos" (ByVal hWnd As Integer, ByVal nBar As Integer) As Integer
    Private Declare Function SetScrollPos Lib "user32" Alias "SetScrollPos" (ByVal hWnd As Integer, ByVal nBar As Integer, ByVal nPos As Integer, ByVal bRedraw As Boolean) As Integer
    Private Declare Function PostMessageA Lib "user32" (ByVal hwnd As IntPtr, _
        ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Boolean

    ''' <summary>
    ''' Set to True by PrjOpened; nothing in this form sets it back to False.
    ''' </summary>
    Private opened As Boolean = False

    Private Sub mnuitemExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuitemExit.Click
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Rebuilds lstStr by reading two bytes at a time from Project.PAll at each address in lstAddr,
    ''' decoding each pair with Project.EncodingU and appending it until a terminating pair is
    ''' found. Every translation is reset to an empty string.
    ''' </summary>
    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        Dim Addr As Integer = 0
        Dim I As Integer = 0
        Dim sTranString, sTmp As String
        Dim b(1) As Byte

        sTranString = ""
        sTmp = ""
        lstStr.Items.Clear()
        lstStrTrans.Items.Clear()

        If lstAddr.Items.Count = 0 Then
            Exit Sub
        End If

        For I = 0 To lstAddr.Items.Count - 1
            sTranString = ""
            Addr = Project.HexToDec(lstAddr.Items(I).ToString)
            b(0) = Project.PAll(Addr)
            b(1) = Project.PAll(Addr + 1)
            sTmp = Project.EncodingU.GetString(b)

            ' CInt widens the first byte so the sum is an Integer and cannot overflow Byte. Since
            ' bytes are never negative, a sum of 0 means both bytes are 00 and a sum of 510 means
            ' both are FF: the pair 41 00 (sum 65) is appended, while 00 00 or FF FF ends the
            ' string.
            Do While (CInt(Project.PAll(Addr)) + Project.PAll(Addr + 1) <> 0) _
            And (CInt(Project.PAll(Addr)) + Project.PAll(Addr + 1) <> 510)
                b(0) = Project.PAll(Addr)
                b(1) = Project.PAll(Addr + 1)
                sTmp = Project.EncodingU.GetString(b)
                sTranString = sTranString + sTmp
                Addr = Addr + 2
            Loop

            lstStr.Items.Add(sTranString)
            ' An empty translation is added for each string so the three lists keep equal counts.
            lstStrTrans.Items.Add("")
        Next
    End Sub

    Private Sub frmMain_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' An enabled Save item stands for "there is data to lose". Yes saves and closes, No closes
        ' without saving, and Cancel keeps the form open.
        If mnuitemSavePrj.Enabled Then
            Select Case MsgBox("Сохранить проект?", MsgBoxStyle.YesNoCancel)
                Case MsgBoxResult.Yes
                    Call SaveProject()
                Case MsgBoxResult.Cancel
                    e.Cancel = True
            End Select
        End If
    End Sub

    Private Sub lstAddr_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAddr.SelectedIndexChanged
        ' SelectedItem is Nothing when no row is selected, and VB compares Nothing equal to an
        ' empty string, so the address box is left unchanged then.
        If lstAddr.SelectedItem <> "" Then
            txtAddr.Text = lstAddr.SelectedItem.ToString
        End If

        ' Acts only when lstStr is not already on this row, so the handlers that select each
        ' other's rows stop once all three agree.
        If lstStr.Items.Count > 0 And lstStr.SelectedIndex <> lstAddr.SelectedIndex And lstAddr.SelectedIndex >= 0 Then
            lstStr.SetSelected(lstAddr.SelectedIndex, True)
            lstStrTrans.SetSelected(lstAddr.SelectedIndex, True)
            CurrentIndex = lstAddr.SelectedIndex
            txtStrTrans.Text = lstStrTrans.SelectedItem
            Call UpdateHexStrView(CurrentIndex)
        End If

    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click

        If lstAddr.Items.Count = 0 Then
            Exit Sub
        End If

        If MsgBox("Вы уверены, что хотите очистить все поля и списки?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            Exit Sub
        End If

        Call ClearAll()
    End Sub

    ''' <summary>
    ''' Does the full refresh for a row: the original and translation text, the hex dump, the
    ''' reference lists and the string and translated counts.
    ''' </summary>
    Private Sub lstStr_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstStr.SelectedIndexChanged
        If lstStr.SelectedItem <> "" And lstStr.SelectedIndex >= 0 Then
            lstAddr.SetSelected(lstStr.SelectedIndex, True)
            lstStrTrans.SetSelected(lstStr.SelectedIndex, True)
            txtStrOrig.Text = lstStr.SelectedItem
            CurrentIndex = lstStr.SelectedIndex
            txtStrTrans.Text = lstStrTrans.SelectedItem
            Call UpdateHexStrView(CurrentIndex)
            Call UpdateReferView(CurrentIndex)
            lblStrCount.Text = lstStr.Items.Count.ToString

            Dim TransCnt As Integer = 0
            Dim I As Integer = 0
            Dim sTmp As String
            ' Counts the rows whose translation is non-empty; with 5 rows of which 2 have text,
            ' lblTransCount shows "2".
            For I = 0 To lstStr.Items.Count - 1
                sTmp = lstStrTrans.Items(I)
                If sTmp.Length > 0 Then
                    TransCnt = TransCnt + 1
                End If
            Next

            lblTransCount.Text = TransCnt.ToString

        End If
    End Sub

    ''' <summary>
    ''' Builds a string of count copies of str by repeated concatenation; Fill(3, "-") gives "---",
    ''' and a count of 0 or less gives "".
    ''' </summary>
    Private Function Fill(ByVal count As Integer, ByVal str As Char) As String
        Dim I As Integer
        Fill = ""
        For I = 1 To count
            Fill = Fill + str
        Next
    End Function

    Private Sub НовыйПроектToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuitemNewPrj.Click

        frmPrjNew.Show()

        Me.Hide()
    End Sub

    ''' <summary>
    ''' Scan is always enabled here, but Load translations, Create file and Save only become enabled
    ''' when lstStr already has rows, so the lists must be filled before this is called.
    ''' </summary>
    Public Sub PrjOpened()
        lblPrj.Text = Project.PName
        opened = True

        mnuitemScan.Enabled = True
        If lstStr.Items.Count > 0 Then
            mnuitemLoadTrans.Enabled = True
            mnuitemCreateFile.Enabled = True
            mnuitemSavePrj.Enabled = True
        End If
    End Sub

    Private Sub mnuitemScan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuitemScan.Click
        If lstAddr.Items.Count > 0 Then
            If MsgBox("Эта операция очистит все поля и списки, " & _
              "затем отсканирует программу на предмет наличия строк для перевода." & Chr(13) & Chr(10) & _
              "Вы уверены, что хотите это сделать?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        ' ClearAll also sets Project's string arrays to Nothing before ScanStr refills them.
        Call ClearAll()

        ' A failed scan disables Scan so it cannot be retried until a project is opened again.
        If Not Project.ScanStr Then
            mnuitemScan.Enabled = False
            Exit Sub
        End If

        If Project.PStr.Length > 0 Then
            Dim I As Integer
            For I = 0 To Project.PStr.Length - 1
                ' PAddr is indexed with PStr's bounds, so the scan must produce at least as many
                ' addresses as strings.
                lstAddr.Items.Add(Project.PAddr(I))
                lstStr.Items.Add(Project.PStr(I))
                lstStrTrans.Items.Add("")
            Next
            lblStrCount.Text = Project.PStr.Length.ToString

            mnuitemLoadTrans.Enabled = True
            mnuitemCreateFile.Enabled = True
            mnuitemSavePrj.Enabled = True
        End If
    End Sub

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' All data-dependent commands start disabled until a scan or project load enables them.
        mnuitemScan.Enabled = False
        mnuitemLoadTrans.Enabled = False
        mnuitemCreateFile.Enabled = False
        mnuitemSavePrj.Enabled = False
        lblStrCount.Text = "0"
        lblTransCount.Text = "0"

        ' The same dialog and filter serve both loading a project and loading translations.
        opndlgPrj.Filter = "Файл проекта|*.trs"

    End Sub

    Private Sub mnuitemSavePrj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuitemSavePrj.Click
        Call SaveProject()
    End Sub

    Private Sub lstStrTrans_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstStrTrans.SelectedIndexChanged
        If lstStrTrans.Items.Count > 0 And lstStrTrans.SelectedIndex <> lstAddr.SelectedIndex And lstStrTrans.SelectedIndex >= 0 Then
            lstStr.SetSelected(lstStrTrans.SelectedIndex, True)
            lstAddr.SetSelected(lstStrTrans.SelectedIndex, True)
            CurrentIndex = lstStrTrans.SelectedIndex
            txtStrTrans.Text = lstStrTrans.SelectedItem
            Call UpdateHexStrView(CurrentIndex)
        End If
    End Sub

    ''' <summary>
    ''' Writes the translation box into its list row on every key release, because SaveProject reads
    ''' translations from lstStrTrans rather than from the text box. CurrentIndex of -1 means no row
    ''' to write to.
    ''' </summary>
    Private Sub txtStrTrans_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtStrTrans.KeyUp
        If CurrentIndex >= 0 Then
            lstStrTrans.Items(CurrentIndex) = txtStrTrans.Text
        End If
    End Sub

    ''' <summary>
    ''' Fills lstRefer with the nonzero entries of PRefer row cnt, and lstRefer2 with each entry
    ''' plus Project.SecPl of that entry. The loop runs through MaxCountRefer inclusive, so each
    ''' PRefer row has MaxCountRefer + 1 columns, and 0 marks an empty slot.
    ''' </summary>
    Private Sub UpdateReferView(ByVal cnt As Integer)
        Dim I As Integer
        Dim J As Integer = Project.MaxCountRefer

        lstRefer.Items.Clear()
        lstRefer2.Items.Clear()

        For I = 0 To J
            If Project.PRefer(cnt, I) > 0 Then
                lstRefer.Items.Add(Project.DecToHex(Project.PRefer(cnt, I)))
                lstRefer2.Items.Add(Project.DecToHex(Project.PRefer(cnt, I) + Project.SecPl(Project.PRefer(cnt, I))))
            End If
        Next

        ' Moving the selection from none to the first entry raises lstRefer_SelectedIndexChanged,
        ' which fills txtRefer.
        lstRefer.SetSelected(0, True)
        lstRefer2.SetSelected(0, True)

    End Sub

    ''' <summary>
    ''' Dumps the bytes from 20 before to 32 after the reference PRefer(CurrentIndex, cnt), 53 bytes
    ''' in all. If each byte prints as two hex digits and a space, the selection starts at character
    ''' 60, the referenced byte, and covers its 4 bytes (12 characters).
    ''' </summary>
    Private Sub UpdateHexReferView(ByVal cnt As Integer)
        Dim sRefer As Long = Project.PRefer(CurrentIndex, cnt)
        Dim LenBefore = 20
        Dim LenAfter = 4
        txtRefer.Text = ""
        Dim I As Integer

        For I = -LenBefore To LenBefore + LenAfter * 3
            txtRefer.Text = txtRefer.Text & Project.DecToHex(Project.PAll(sRefer + I)) & " "
        Next

        txtRefer.SelectionStart = LenBefore * 3
        txtRefer.SelectionLength = LenAfter * 3

    End Sub

    Private Sub UpdateHexStrView(ByVal cnt As Integer)
        Dim sStr As String
        Dim sAddr As Long
        Dim I As Integer
        Dim LenBefore As Integer
        Dim cliter As Char

        sStr = lstStr.Items(cnt)
        sAddr = Project.HexToDec(lstAddr.Items(cnt))

        LenBefore = 20
        txtHexView.Text = ""
        txtStrView.Text = ""

        For I = -LenBefore To LenBefore + (sStr.Length) * 2 - 1
            txtHexView.Text = txtHexView.Text & Project.DecToHex(Project.PAll(sAddr + I)) & " "
            ' Only bytes 33 to 126 are shown as characters, so a space also appears as a dot.
            If (Project.PAll(sAddr + I) > 32) And (Project.PAll(sAddr + I) < 127) Then
                cliter = Chr(Project.PAll(sAddr + I))
            Else
                cliter = "."
            End If
            txtStrView.Text = txtStrView.Text & cliter
        Next
        ' The text view has one character per byte, so the string starts at 20 and spans 2 ×
        ' length. The hex view uses three characters per byte, so it starts at 60 and spans 6 ×
        ' length.
        txtStrView.SelectionStart = LenBefore
        txtStrView.SelectionLength = sStr.Length * 2
        txtHexView.SelectionStart = LenBefore * 3
        txtHexView.SelectionLength = sStr.Length * 6

    End Sub

    ''' <summary>
    ''' Handles Delete for all three lists but always reads lstStr's selection, which is valid only
    ''' because the lists are kept on the same row.
    ''' </summary>
    Private Sub lstStr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstStr.KeyDown, lstAddr.KeyDown, lstStrTrans.KeyDown
        If e.KeyCode = Keys.Delete Then
            If lstStr.SelectedItem <> "" Then
                Dim cnt As Integer = lstStr.SelectedIndex

                lstStr.Items.RemoveAt(cnt)
                lstAddr.Items.RemoveAt(cnt)
                lstStrTrans.Items.RemoveAt(cnt)

                ' Must come after the list rows are removed, because DeleteItem sizes the new
                ' PRefer from lstAddr's remaining count.
                Call DeleteItem(cnt)

                ' Deleting the last row selects the one before it; for example, deleting index 2
                ' of 3 leaves 2 rows and selects index 1. Deleting the only row clears everything.
                If cnt > lstStr.Items.Count - 1 Then
                    cnt = cnt - 1
                End If
                If cnt >= 0 Then
                    lstStr.SetSelected(cnt, True)
                Else
                    Call ClearAll()
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds PRefer without row cnt. I1 becomes 1 at cnt, so every later row reads from one row
    ''' further on. With old rows 0 to 3 and cnt = 1, the new rows are old 0, old 2 and old 3.
    ''' </summary>
    Private Sub DeleteItem(ByVal cnt As Integer)
        Dim I, J, I1 As Integer
        Dim sTmp(lstAddr.Items.Count - 1, Project.MaxCountRefer) As Long

        I1 = 0
        For I = 0 To lstAddr.Items.Count - 1
            If I = cnt Then
                I1 = 1
            End If
            For J = 0 To Project.MaxCountRefer
                sTmp(I, J) = Project.PRefer(I + I1, J)
            Next
        Next

        ReDim Project.PRefer(lstAddr.Items.Count - 1, Project.MaxCountRefer)

        For I = 0 To lstAddr.Items.Count - 1
            For J = 0 To Project.MaxCountRefer
                Project.PRefer(I, J) = sTmp(I, J)
            Next
        Next

    End Sub


    Public Sub ClearAll()
        'ClearAll - очищает все поля
        lstStr.Items.Clear()
        lstAddr.Items.Clear()
        lstStrTrans.Items.Clear()
        CurrentIndex = -1

        lblStrCount.Text = "0"
        lblTransCount.Text = "0"

        txtStrOrig.Text = ""
        txtStrTrans.Text = ""
        txtAddr.Text = ""
        txtHexView.Text = ""
        txtStrView.Text = ""
        txtRefer.Text = ""

        lstRefer.Items.Clear()
        lstRefer2.Items.Clear()

        ' Project's arrays become Nothing, so anything reading their Length needs ScanStr,
        ' LoadProject or SaveProject to refill them first.
        Project.PRefer = Nothing
        Project.PStr = Nothing
        Project.PAddr = Nothing
        Project.PStrTrans = Nothing

        ' Scan is left as it was, since it needs only an opened project, not scanned data.
        mnuitemLoadTrans.Enabled = False
        mnuitemSavePrj.Enabled = False
        mnuitemCreateFile.Enabled = False
    End Sub

    ''' <summary>
    ''' Keeps lstRefer2 on the same row. The list index equals the PRefer column only while the
    ''' nonzero references are packed from column 0, which the shift in lstRefer_KeyDown maintains.
    ''' </summary>
    Private Sub lstRefer_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstRefer.SelectedIndexChanged
        Dim cnt As Integer = lstRefer.SelectedIndex
        If cnt >= 0 Then
            lstRefer.SelectedIndex = cnt
            lstRefer2.SelectedIndex = cnt
            Call UpdateHexReferView(cnt)
        Else
            txtRefer.Text = ""
        End If
    End Sub

    Private Sub lstRefer_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstRefer.KeyDown
        If e.KeyCode = Keys.Delete Then
            If lstRefer.SelectedItem <> "" Then
                Dim cnt As Integer = lstRefer.SelectedIndex
                Dim I As Integer

                lstRefer.Items.RemoveAt(cnt)
                lstRefer2.Items.RemoveAt(cnt)

                ' Shifts the later references left and zeroes the last column; with MaxCountRefer
                ' = 3, deleting index 1 from [A, B, C, 0] gives [A, C, 0, 0].
                For I = cnt To Project.MaxCountRefer - 1
                    Project.PRefer(CurrentIndex, I) = Project.PRefer(CurrentIndex, I + 1)
                Next
                Project.PRefer(CurrentIndex, Project.MaxCountRefer) = 0

                If cnt > lstRefer.Items.Count - 1 Then
                    cnt = cnt - 1
                End If
                If cnt >= 0 Then
                    lstRefer.SetSelected(cnt, True)
                Else
                    ' Once a string has no references left, its row is removed from all three
                    ' lists and from PRefer, and no row remains current.
                    lstStr.Items.RemoveAt(CurrentIndex)
                    lstAddr.Items.RemoveAt(CurrentIndex)
                    lstStrTrans.Items.RemoveAt(CurrentIndex)

                    Call DeleteItem(CurrentIndex)
                    CurrentIndex = -1
                End If

            End If
        End If
    End Sub

    Private Sub mnuitemCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuitemCreateFile.Click
        Project.CreateFile()
    End Sub

    Private Sub mnuitemLoadPrj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuitemLoadPrj.Click

        ' Uses the same Yes/No/Cancel save prompt as closing; Cancel abandons the load.
        If mnuitemSavePrj.Enabled Then
            Select Case MsgBox("Сохранить проект?", MsgBoxStyle.YesNoCancel)
                Case MsgBoxResult.Yes
                    Call SaveProject()
                Case MsgBoxResult.Cancel
                    Exit Sub
            End Select
        End If

        If opndlgPrj.ShowDialog = DialogResult.OK Then
            If opndlgPrj.FileName = "" Then
                Exit Sub
            End If

            Call ClearAll()

            ' PStr and PStrTrans are read with PAddr's bounds, so a loaded project must hold the
            ' three arrays at equal length.
            If Project.LoadProject(opndlgPrj.FileName) Then
                If Project.PAddr.Length > 0 Then
                    Dim I As Integer
                    For I = 0 To Project.PAddr.Length - 1
                        lstAddr.Items.Add(Project.PAddr(I))
                        lstStr.Items.Add(Project.PStr(I))
                        lstStrTrans.Items.Add(Project.PStrTrans(I))
                    Next
                End If
            Else
                ' On failure the lists stay cleared and Scan is disabled.
                MsgBox("Ошибка загрузки проекта." & Chr(13) & Chr(10) & "Отсутствует либо изменен переводимый файл.")
                mnuitemScan.Enabled = False
                Exit Sub
            End If

            ' Called after the lists are filled, so the data-dependent menu items become enabled.
            Call PrjOpened()

        End If
    End Sub

    ''' <summary>
    ''' Copies each list into its Project array before Project.SaveProject writes them. An empty
    ''' list leaves its array as it was, which is Nothing after ClearAll.
    ''' </summary>
    Private Sub SaveProject()
        Dim I As Integer
        Dim Upper As Integer = lstAddr.Items.Count - 1
        If Upper >= 0 Then
            ReDim Project.PAddr(Upper)
            For I = 0 To Upper
                Project.PAddr(I) = lstAddr.Items(I)
            Next
        End If

        Upper = lstStr.Items.Count - 1
        If Upper >= 0 Then
            ReDim Project.PStr(Upper)
            For I = 0 To Upper
                Project.PStr(I) = lstStr.Items(I)
            Next
        End If

        Upper = lstStrTrans.Items.Count - 1
        If Upper >= 0 Then
            ReDim Project.PStrTrans(Upper)
            For I = 0 To Upper
                Project.PStrTrans(I) = lstStrTrans.Items(I)
            Next
        End If

        Project.SaveProject()

    End Sub


    Private Sub mnuitemLoadTrans_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuitemLoadTrans.Click
        ' Translations are loaded into a separate TranslationProject so the current project's
        ' arrays are not replaced.
        Dim TmpPrj As New TranslationProject

        If opndlgPrj.ShowDialog = DialogResult.OK Then
            If opndlgPrj.FileName = "" Then
                Exit Sub
            End If

            If TmpPrj.LoadTrans(opndlgPrj.FileName) Then

                If lstStr.Items.Count > 0 And (TmpPrj.PStr.Length > 0) Then

                    Dim I, I1 As Integer

                    ' Matches rows by exact original text. Every row with that text receives the
                    ' translation, and if the loaded file lists the same original more than once,
                    ' the last match wins. The counters and the translation box update only on the
                    ' next lstStr selection.
                    For I = 0 To lstStr.Items.Count - 1
                        For I1 = 0 To TmpPrj.PStr.Length - 1
                            If lstStr.Items(I) = TmpPrj.PStr(I1) Then
                                lstStrTrans.Items(I) = TmpPrj.PStrTrans(I1)
                            End If
                        Next
                    Next
                End If
            End If
        End If
    End Sub

    Private Sub ОПрограммеToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ОПрограммеToolStripMenuItem1.Click
        ' The main form is hidden while the About form is shown.
        Me.Hide()
        frmAbout.Show()
    End Sub

    Private Sub СправкаToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles СправкаToolStripMenuItem.Click
        Me.Hide()
        frmHelp.Show()
    End Sub


End Class
