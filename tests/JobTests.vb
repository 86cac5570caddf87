<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The jobs of TranString, run through the main window's default instance as the program runs
''' them. Paths that end in a MsgBox are left to runs.
''' </summary>
Public Class JobTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own empty temp directory
    ''' for app.exe and the project folder.
    ''' </summary>
    Private ReadOnly Dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName
    Private ReadOnly Strs() As String = {"打开文件", "保存", "未用", "Hello", "Ab中", "Файл"}
    ''' <summary>
    ''' Refs(i) is the number of .data dwords pointing at Strs(i); "未用" has none, so the scan drops
    ''' it and Chinese keeps three of the four Chinese-bearing strings, mixed "Ab中" included.
    ''' </summary>
    Private ReadOnly Refs() As Integer = {2, 1, 0, 1, 1, 1}
    Private ReadOnly Chinese() As String = {"打开文件", "保存", "Ab中"}

    Private ReadOnly Property Trs As String
        Get
            ' Where the tests expect project P to be written after creation with PLang2 = 2.
            Return Path.Combine(Dir, "ch-ru", "P.trs")
        End Get
    End Property

    Private Shared ReadOnly Property Forms As TranString.My.MyProject.MyForms
        Get
            Return TranString.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>A new main window, shown so that its Load has run.</summary>
    Private Function Main() As frmMain
        ' Setting a My.Forms default instance to Nothing disposes it, so the next access builds a
        ' fresh frmMain; Show runs its Load.
        Forms.frmMain = Nothing
        Forms.frmMain.Show()
        Return Forms.frmMain
    End Function

    ''' <summary>What Создать in frmPrjNew does once Обзор has picked Dir/app.exe.</summary>
    Private Function Opened(ByVal lang As Byte, Optional ByVal overlay As Integer = 0) As frmMain
        PeImage.WriteExe(Dir, Strs, Refs, overlay)
        Dim f = Main()
        ' The path keeps its trailing separator, as the Обзор dialog leaves it.
        f.Project.PPath = Dir & Path.DirectorySeparatorChar
        f.Project.PFileName = "app.exe"
        f.Project.PName = "P"
        f.Project.PLang = lang
        f.Project.PLang2 = 2
        ' PrjOpened only follows a successful InitializeNewPrj, as after Создать.
        Assert.True(f.Project.InitializeNewPrj())
        f.PrjOpened()
        Return f
    End Function

    Private Function Scanned(Optional ByVal overlay As Integer = 0) As frmMain
        ' Language 0 is the one whose strings the Chinese list expects; languages 1 and 2 keep
        ' Hello and Файл instead.
        Dim f = Opened(0, overlay)
        f.mnuitemScan.PerformClick()
        Return f
    End Function

    Private Shared Function Items(ByVal l As ListBox) As String()
        Return l.Items.Cast(Of String).ToArray()
    End Function

    Private Shared Sub Press(ByVal c As Control, ByVal handler As String, ByVal key As Keys)
        ' Invokes the protected OnKeyUp or OnKeyDown through reflection, so the control raises its
        ' key event to the form's handlers without a real keystroke.
        GetType(Control).GetMethod(handler, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {New KeyEventArgs(key)})
    End Sub

    <Fact>
    Public Sub Start_DisablesWhatNeedsAProject()
        Dim f = Main()
        Assert.Equal("TranString", f.Text)
        Assert.False(f.mnuitemScan.Enabled)
        Assert.False(f.mnuitemSavePrj.Enabled)
        Assert.False(f.mnuitemLoadTrans.Enabled)
        Assert.False(f.mnuitemCreateFile.Enabled)
        Assert.Equal("0", f.lblStrCount.Text)
    End Sub

    <Fact>
    Public Sub NewProject_CreateLeavesEmptyTrsAndEnablesScan()
        PeImage.WriteExe(Dir, Strs, Refs)
        Dim f = Main()
        f.mnuitemNewPrj.PerformClick()
        Dim n = Forms.frmPrjNew
        Assert.False(f.Visible)
        ' What Обзор leaves after picking the file.
        f.Project.PPath = Dir & Path.DirectorySeparatorChar
        f.Project.PFileName = "app.exe"
        n.txtObzorNew.Text = Path.Combine(Dir, "app.exe")
        ' Обзор again, and Cancel in the file dialog, keeps that file.
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               t.Stop()
                               Application.OpenForms.Cast(Of Form).Last().Close()
                           End Sub
        t.Start()
        n.btnObzorNew.PerformClick()
        Assert.Equal(Dir & Path.DirectorySeparatorChar, f.Project.PPath)
        n.cmbLangNew2.SelectedIndex = 2
        n.txtPrjNew.Text = ""
        ' An empty project name keeps Создать disabled.
        Assert.False(n.btnCreateNew.Enabled)
        n.txtPrjNew.Text = "P"
        n.btnCreateNew.PerformClick()
        ' A newly created project file is empty until the project is saved.
        Assert.Equal(0, New FileInfo(Trs).Length)
        Assert.True(f.Visible)
        Assert.Equal("P", f.lblPrj.Text)
        Assert.True(f.mnuitemScan.Enabled)
    End Sub

    <Fact>
    Public Sub Scan_ListsThePointedStringsOfTheNativeLanguage()
        Dim f = Scanned()
        Assert.Equal(Chinese, Items(f.lstStr))
        ' Hex file offsets of the kept strings: slots 0, 1 and 4 give 210 + 20h·i = 210, 230, 290.
        Assert.Equal({"210", "230", "290"}, Items(f.lstAddr))
        Assert.Equal({"", "", ""}, Items(f.lstStrTrans))
        Assert.Equal("3", f.lblStrCount.Text)
        Assert.True(f.mnuitemCreateFile.Enabled)
        ' Three slots per kept string hold its pointers' file offsets, zero-filled: 400 and 404
        ' for the first string, 408 and 410 for the others; Hello's pointer at 40C is not kept.
        Assert.Equal({&H400L, &H404L, 0L, &H408L, 0L, 0L, &H410L, 0L, 0L}, f.Project.PRefer.Cast(Of Long).ToArray())
    End Sub

    <Theory>
    <InlineData(1, "Hello")>
    <InlineData(2, "Файл")>
    Public Sub Scan_KeepsOnlyTheNativeLanguage(ByVal lang As Byte, ByVal found As String)
        Dim f = Opened(lang)
        Assert.True(f.Project.ScanStr())
        Assert.Equal({found}, f.Project.PStr)
    End Sub

    <Fact>
    Public Sub Browse_RowMovesTheListsAndShowsBytesAndPointers()
        Dim f = Scanned()
        f.lstAddr.SelectedIndex = 0
        Assert.Equal(0, f.lstStr.SelectedIndex)
        Assert.Equal(0, f.lstStrTrans.SelectedIndex)
        Assert.Equal("打开文件", f.txtStrOrig.Text)
        ' The selection covers the string's UTF-16LE bytes, eight for four characters, with no
        ' terminator.
        Assert.Equal("53 62 00 5F 87 65 F6 4E ", f.txtHexView.Text.Substring(f.txtHexView.SelectionStart, f.txtHexView.SelectionLength))
        Assert.Equal({"400", "404"}, Items(f.lstRefer))
        ' Pointer VAs: .data has file offset 400 and RVA 2000, so 400 maps to 400000 + 2000 =
        ' 402000.
        Assert.Equal({"402000", "402004"}, Items(f.lstRefer2))
        ' The selected dword is the pointer's little-endian value VA(210) = 210 − 200 + 1000 +
        ' 400000 = 401010.
        Assert.Equal("10 10 40 00 ", f.txtRefer.Text.Substring(f.txtRefer.SelectionStart, f.txtRefer.SelectionLength))
        f.lstStrTrans.SelectedIndex = 1
        Assert.Equal(1, f.lstAddr.SelectedIndex)
        Assert.Equal("保存", f.txtStrOrig.Text)
    End Sub

    <Fact>
    Public Sub Translation_IsCountedAndSurvivesSaveAndLoad()
        Dim f = Scanned()
        f.lstStr.SelectedIndex = 1
        f.txtStrTrans.Text = "Сохранить"
        ' Raises KeyUp on the translation box, as a keystroke after typing would.
        Press(f.txtStrTrans, "OnKeyUp", Keys.A)
        Assert.Equal("Сохранить", f.lstStrTrans.Items(1))
        f.lstStr.SelectedIndex = 0
        ' Checked after moving off row 1: one of the three rows has a translation.
        Assert.Equal("1", f.lblTransCount.Text)
        f.mnuitemSavePrj.PerformClick()
        Dim p As New TranslationProject
        Assert.True(p.LoadProject(Trs))
        Assert.Equal(Chinese, p.PStr)
        Assert.Equal({"", "Сохранить", ""}, p.PStrTrans)
        ' The pointer table round-trips through the .trs file.
        Assert.Equal(f.Project.PRefer, p.PRefer)
    End Sub

    <Fact>
    Public Sub LoadProject_RefusesAResizedOrMissingExecutable()
        Scanned().mnuitemSavePrj.PerformClick()
        Dim exe = Path.Combine(Dir, "app.exe")
        ' One extra byte changes the exe's length, and LoadProject refuses the project both then
        ' and once the file is gone.
        File.AppendAllText(exe, "x")
        Assert.False(New TranslationProject().LoadProject(Trs))
        File.Delete(exe)
        Assert.False(New TranslationProject().LoadProject(Trs))
    End Sub

    <Fact>
    Public Sub Refresh_RereadsChineseStrings()
        Dim f = Scanned()
        ' Refresh rereads the strings and keeps one translation row per string.
        f.btnUpdate.PerformClick()
        Assert.Equal(Chinese, Items(f.lstStr))
        Assert.Equal(3, f.lstStrTrans.Items.Count)
    End Sub

    <Fact>
    Public Sub Clear_EmptiesListsAndDisablesWhatNeedsStrings()
        Dim f = Scanned()
        f.lstStr.SelectedIndex = 0
        f.ClearAll()
        ' A key in the translation box then has no row to write to.
        Press(f.txtStrTrans, "OnKeyUp", Keys.A)
        Assert.Empty(f.lstStr.Items)
        Assert.Empty(f.lstAddr.Items)
        Assert.Empty(f.lstRefer.Items)
        Assert.Equal("", f.txtStrOrig.Text)
        Assert.Equal("0", f.lblStrCount.Text)
        Assert.False(f.mnuitemSavePrj.Enabled)
        Assert.False(f.mnuitemCreateFile.Enabled)
    End Sub

    <Fact>
    Public Sub DeleteString_RemovesTheRowAndItsPointers()
        Dim f = Scanned()
        f.lstStr.SelectedIndex = 0
        ' Delete on the string list drops that row from every parallel list and its three PRefer
        ' slots.
        Press(f.lstStr, "OnKeyDown", Keys.Delete)
        Assert.Equal({"保存", "Ab中"}, Items(f.lstStr))
        Assert.Equal({"230", "290"}, Items(f.lstAddr))
        Assert.Equal(2, f.lstStrTrans.Items.Count)
        ' The remaining rows' slots move up by three.
        Assert.Equal({&H408L, 0L, 0L, &H410L, 0L, 0L}, f.Project.PRefer.Cast(Of Long).ToArray())
    End Sub

    <Fact>
    Public Sub DeletePointer_KeepsOtherRowsAndTheLastOneTakesItsString()
        Dim f = Scanned()
        f.lstStr.SelectedIndex = 0
        f.txtStrTrans.Text = "Открыть"
        Press(f.txtStrTrans, "OnKeyUp", Keys.A)
        ' Deleting the selected pointer 400 shifts 404 into the string's first slot.
        Press(f.lstRefer, "OnKeyDown", Keys.Delete)
        Assert.Equal({"404"}, Items(f.lstRefer))
        Assert.Equal({&H404L, 0L, 0L, &H408L, 0L, 0L, &H410L, 0L, 0L}, f.Project.PRefer.Cast(Of Long).ToArray())
        ' Deleting the string's last pointer drops the whole string.
        Press(f.lstRefer, "OnKeyDown", Keys.Delete)
        Assert.Equal({"保存", "Ab中"}, Items(f.lstStr))
        ' The translation box still holds the dropped string's text; a key must not move it on.
        Press(f.txtStrTrans, "OnKeyUp", Keys.A)
        ' The translation typed for the dropped row is not written into the row now at that index.
        Assert.Equal({"", ""}, Items(f.lstStrTrans))
        Assert.Equal({&H408L, 0L, 0L, &H410L, 0L, 0L}, f.Project.PRefer.Cast(Of Long).ToArray())
    End Sub

    <Fact>
    Public Sub LoadTrans_ReadsTheStringsAndTranslationsOfAnotherProject()
        Dim f = Scanned()
        ' Setting the item directly gives row 2 a translation that the save writes out.
        f.lstStrTrans.Items(2) = "Аб"
        f.mnuitemSavePrj.PerformClick()
        ' A copy under another name in another folder, so the read does not depend on the
        ' project's own path.
        Dim other = Path.Combine(Directory.CreateDirectory(Path.Combine(Dir, "other")).FullName, "O.trs")
        File.Copy(Trs, other)
        Dim t As New TranslationProject
        Assert.True(t.LoadTrans(other))
        Assert.Equal(Chinese, t.PStr)
        Assert.Equal({"", "", "Аб"}, t.PStrTrans)
    End Sub

    ''' <summary>Data after the last section stays, and the new section starts after it.</summary>
    <Theory>
    <InlineData(0, &H600)>
    <InlineData(&H200, &H800)>
    Public Sub CreateFile_AddsTrsSectionAndTurnsThePointersOfTranslatedStrings(ByVal overlay As Integer, ByVal raw As Integer)
        ' File length is 600h plus the overlay; the new 200h section starts right after, so 600
        ' gives 800 and 800 gives A00.
        Dim f = Scanned(overlay)
        f.lstStrTrans.Items(1) = "Сохранить"
        f.mnuitemCreateFile.PerformClick()
        Dim b = File.ReadAllBytes(Path.Combine(Dir, "ch-ru", "P.exe"))
        Assert.Equal(raw + &H200, b.Length)
        ' Section count at 86h goes from 2 to 3, and SizeOfImage at D0h from 3000 to 4000.
        Assert.Equal(3, BitConverter.ToInt16(b, &H86))
        Assert.Equal(&H4000, BitConverter.ToInt32(b, &HD0))
        ' The third section header follows the two at 178h, at 178h + 2·28h = 1C8h.
        Assert.Equal(".trs", Text.Encoding.ASCII.GetString(b, &H1C8, 4))
        ' VirtualSize 1000, RVA 3000, SizeOfRawData 200 and the raw offset of the appended data.
        Assert.Equal({&H1000, &H3000, &H200, raw}, Enumerable.Range(0, 4).Select(Function(i) BitConverter.ToInt32(b, &H1D0 + 4 * i)))
        ' The translated string's pointer at 408 now holds 400000 + 3000, the start of the new
        ' section, where its UTF-16 text and terminator sit.
        Assert.Equal(&H403000, BitConverter.ToInt32(b, &H408))
        Assert.Equal("Сохранить" & ChrW(0), Text.Encoding.Unicode.GetString(b, raw, 20))
        ' The untranslated string's second pointer keeps its original target.
        Assert.Equal(PeImage.VA(PeImage.Slot(0)), BitConverter.ToInt32(b, &H404))
    End Sub

    <Fact>
    Public Sub About_ShowsVersionAndClosingBringsBackTheMainWindow()
        Dim f = Main()
        f.ОПрограммеToolStripMenuItem1.PerformClick()
        Assert.False(f.Visible)
        ' "Версия " is joined to the assembly version, here 1.0.0.0.
        Assert.Equal("Версия 1.0.0.0", Forms.frmAbout.lblVersion.Text)
        Forms.frmAbout.btnOK.PerformClick()
        Assert.True(f.Visible)
    End Sub

    <Fact>
    Public Sub Help_ClosingBringsBackTheMainWindow()
        Dim f = Main()
        f.СправкаToolStripMenuItem.PerformClick()
        Assert.False(f.Visible)
        ' Closing in code still raises FormClosed, which shows the main window again.
        Forms.frmHelp.Close()
        Assert.True(f.Visible)
    End Sub

    <Fact>
    Public Sub HexConversion_TwoDigitsUnder256AndNoPaddingAbove()
        Dim p As New TranslationProject
        ' Values under 256 get two digits; larger ones are not padded.
        Assert.Equal("05", p.DecToHex(5))
        Assert.Equal("FF", p.DecToHex(255))
        Assert.Equal("100", p.DecToHex(256))
        ' Lowercase hex digits are accepted.
        Assert.Equal(31, p.HexToDec("1f"))
        Assert.Equal(&H401010, p.HexToDec("401010"))
    End Sub

    <Fact>
    Public Sub FillArrRefer_TakesDwordsWithinTheSourceSectionBothEndsIncluded()
        Dim p = Opened(0).Project
        ' .rdata spans 200–3FF in the file; VA(200) and VA(400) are both kept, so the end one past
        ' its last byte counts, while VA(1FE) and VA(402) fall outside.
        PeImage.PutDword(p.PAll, &H500, PeImage.VA(&H200))
        PeImage.PutDword(p.PAll, &H504, PeImage.VA(&H400))
        PeImage.PutDword(p.PAll, &H508, PeImage.VA(&H1FE))
        PeImage.PutDword(p.PAll, &H50C, PeImage.VA(&H402))
        p.FillArrRefer()
        Assert.Contains(&H500L, p.ArrRefer)
        Assert.Contains(&H504L, p.ArrRefer)
        Assert.DoesNotContain(&H508L, p.ArrRefer)
        Assert.DoesNotContain(&H50CL, p.ArrRefer)
    End Sub
End Class
