' Reads a 32-bit Windows PE executable into PAll. It finds UTF-16 strings in its .rdata section
' whose virtual addresses are stored elsewhere in the file as 4-byte pointers, and writes a copy
' in which those pointers lead to translated text in an added section named .trs. InitializeNewPrj
' or LoadProject parses the headers, computes the file-offset-to-virtual-address shifts, writes
' the new section header into PAll and builds ArrRefer. ScanStr then collects the strings and
' fills PRefer, and CreateFile uses PRefer with the translations listed on frmMain. SaveProject,
' LoadProject and LoadTrans share one binary project layout written with FilePut and read with
' FileGet. Header values are kept as hex strings made by DecToHex and read back by HexToDec.
Imports System.IO

Public Class TranslationProject
    ''' <summary>
    ''' Length of the executable in bytes. LoadProject gives up when the executable beside the
    ''' project has another length, and AddNewSec puts the new section's raw data at or after this
    ''' offset.
    ''' </summary>
    Public OrigSize As Long 'Исходный размер файла
    ''' <summary>
    ''' Written last by SaveProject. LoadProject replaces it only when the project stores a
    ''' non-empty version.
    ''' </summary>
    Public Version As String = "0.2" 'Версия проекта
    ''' <summary>
    ''' File offsets of 4-byte little-endian values that, less PFromPl, fall inside the raw range of
    ''' the source section. FillArrRefer fills it, and FindRefer and FillRefer search it.
    ''' </summary>
    Public ArrRefer() As Long 'Массив указателей на адреса, на которые можно ссылаться 
    ''' <summary>
    ''' Saved and loaded with the project; nothing else in this class reads it.
    ''' </summary>
    Public PCode As Byte 'Кодировка строк
    ''' <summary>
    ''' 0, 1 and 2 give "ch", "en" and "ru" in folder names. The same value selects the character
    ''' test ScanStr applies to candidate strings.
    ''' </summary>
    Public PLang As Byte 'Язык названий файлов
    ''' <summary>
    ''' Supplies the second half of the language-pair folder name, such as "ch-ru".
    ''' </summary>
    Public PLang2 As Byte 'Язык подготовленного перевода
    Public PName As String
    Public PFileName As String 'Имя подготовленного проекта для перевода
    ''' <summary>
    ''' Folder of the executable. It ends with a separator, and the language-pair folder is created
    ''' inside it.
    ''' </summary>
    Public PPath As String
    ''' <summary>
    ''' File offset of each kept string, as hex text with no padding, such as "1A00". Index j here
    ''' matches PStr(j) and row j of PRefer.
    ''' </summary>
    Public PAddr() As String
    ''' <summary>
    ''' Source strings as decoded from UTF-16, parallel to PAddr.
    ''' </summary>
    Public PStr() As String
    ''' <summary>
    ''' Filled only by LoadProject and LoadTrans. CreateFile takes its text from frmMain.lstStrTrans
    ''' instead.
    ''' </summary>
    Public PStrTrans() As String
    ''' <summary>
    ''' Highest column index of PRefer. The project file stores it plus one, and the loaders
    ''' subtract one again.
    ''' </summary>
    Public MaxCountRefer As Integer
    ''' <summary>
    ''' Row j lists the file offsets of the dwords that point at string j, packed from column 0. The
    ''' value 0 marks an unused slot.
    ''' </summary>
    Public PRefer(,) As Long
    ''' <summary>
    ''' Hex value that, added to a file offset inside the source section, gives its virtual address:
    ''' VirtualAddress + ImageBase - PointerToRawData.
    ''' </summary>
    Public PFromPl As String 'Сдвиг по виртуальному адресу
    ''' <summary>
    ''' Same shift as PFromPl, computed by GetPToPl for the added .trs section.
    ''' </summary>
    Public ToOffset As String 'Сдвиг по виртуальному адресу
    ''' <summary>
    ''' File offset where the source section's header (its name) begins.
    ''' </summary>
    Private PNSecFrom As Integer 'Поз. начала инф. о секции
    ''' <summary>
    ''' Indexes 0 to 3 hold VirtualSize, VirtualAddress, SizeOfRawData and PointerToRawData of the
    ''' section header, each as 8 hex digits.
    ''' </summary>
    Private PSecFrom(3) As String 'Инф. о секции с которой переводим
    Private PNSecTo As Integer
    Private PSecTo(3) As String
    ''' <summary>
    ''' Header offset and the same four dwords for the last section listed before AddNewSec adds
    ''' one.
    ''' </summary>
    Private PNSecLast As Integer 'Поз. начала инф. о последней секции
    Private PSecLast(3) As String 'Инф. о последней секции
    ''' <summary>
    ''' FindStrPos upper-cases these names, so header names match without regard to case after the
    ''' leading dot.
    ''' </summary>
    Private PNameSecFrom As String = ".rdata"
    Private PNameSecTo As String = ".trs"
    Private PNImageSize As Integer 'Поз. начала инф. об общем размере образа
    Private PImageSize As String 'Инф. об общем размере образа
    Private PNCountSec As Integer 'Поз. начала инф. о количестве секций образа
    Private PCountSec As String 'Инф. о количестве секций образа
    Private PNImageBase As Integer 'Поз. начала инф. о предпочитаемом адресе для загрузки файла
    Private PImageBase As String 'Инф. о предпочитаемом адресе для загрузки файла
    Private PNPe As Integer 'Поз. начала Pe заголовка
    Private PSecAlign As String 'Инф. о выравнивании секций в памяти
    Private PFileAlign As String 'Инф. о выравнивании секций в файле
    ''' <summary>
    ''' Whole executable as read from disk. AddNewSec changes its section count and appends a header
    ''' in place, and CreateFile builds its output from it.
    ''' </summary>
    Public PAll() As Byte 'Весь файл
    ''' <summary>
    ''' UTF-16 little-endian: GetBytes of one Char gives two bytes, low byte first, which every
    ''' character test below relies on.
    ''' </summary>
    Public EncodingU As New System.Text.UnicodeEncoding
    Public EncodingA As New System.Text.ASCIIEncoding

    ''' <summary>
    ''' Turns a hex string into col little-endian bytes by taking digit pairs from the right and
    ''' padding with zeros. "1A2B3" becomes "01A2B3" and then B3, A2, 01, 00 for col 4.
    ''' </summary>
    Private Function FormatHex(ByVal S As String, ByVal col As Integer) As Array 'Функция форматирует строку согласно маркёру
        Dim i, k As Integer
        Dim tmp(col - 1) As Byte
        If S.Length Mod 2 <> 0 Then S = "0" & S
        k = S.Length - 1
        For i = 0 To col - 1
            If k > 0 Then tmp(i) = HexToDec(S.Chars(k - 1) & S.Chars(k)) Else tmp(i) = 0
            k = k - 2
        Next
        FormatHex = tmp
    End Function

    ''' <summary>
    ''' Builds hex digits least significant first, recursing on num \ 16. A quotient below 16 is
    ''' always appended, so 5 gives "50" and 255 gives "FF". Every byte value therefore yields
    ''' exactly two digits.
    ''' </summary>
    Private Function DecToHexObr(ByVal num As Long) As String
        Dim tmp, tmp1 As Long
        Dim tmp2, tmp3 As String
        tmp3 = ""
        tmp2 = ""
        tmp = (num Mod 16)
        Select Case tmp
            Case 10 : tmp2 = tmp2 + "A"
            Case 11 : tmp2 = tmp2 + "B"
            Case 12 : tmp2 = tmp2 + "C"
            Case 13 : tmp2 = tmp2 + "D"
            Case 14 : tmp2 = tmp2 + "E"
            Case 15 : tmp2 = tmp2 + "F"
            Case Else : tmp2 = tmp2 + tmp.ToString
        End Select
        tmp1 = num \ 16

        If tmp1 < 16 Then
            tmp = tmp1
            Select Case tmp
                Case 10 : tmp2 = tmp2 + "A"
                Case 11 : tmp2 = tmp2 + "B"
                Case 12 : tmp2 = tmp2 + "C"
                Case 13 : tmp2 = tmp2 + "D"
                Case 14 : tmp2 = tmp2 + "E"
                Case 15 : tmp2 = tmp2 + "F"
                Case Else : tmp2 = tmp2 + tmp.ToString
            End Select

            Return tmp2
        End If

        Return tmp2 & DecToHexObr(tmp1)
    End Function

    ''' <summary>
    ''' Reverses DecToHexObr's digits. 300 gives "C21", reversed to "12C". Values below 16 keep a
    ''' leading 0, so four bytes joined high to low always make eight digits.
    ''' </summary>
    Public Function DecToHex(ByVal num As Long) As String 'переводим из 10-ой сис. счисления в 16-тиричную
        Dim i, d As Integer
        Dim tmp, tmp2 As String
        tmp = DecToHexObr(num)
        tmp2 = ""
        d = tmp.Length - 1
        For i = 0 To d
            tmp2 = tmp2 + tmp.Chars(d - i)
        Next
        Return tmp2
    End Function

    ''' <summary>
    ''' Sums each digit times 16 to the power of its distance from the right end. "12C" gives 1*256
    ''' + 2*16 + 12 = 300. Characters other than A to F are read with Val.
    ''' </summary>
    Public Function HexToDec(ByVal addr As String) As Long
        Dim i, d As Integer
        Dim tmp As Long
        d = addr.Length - 1
        Dim n As Long = 0
        addr = addr.ToUpper
        For i = 0 To d
            Select Case addr.Chars(i)
                Case "F" : tmp = 15
                Case "E" : tmp = 14
                Case "D" : tmp = 13
                Case "C" : tmp = 12
                Case "B" : tmp = 11
                Case "A" : tmp = 10
                Case Else : tmp = Val(addr.Chars(i))
            End Select
            n = n + tmp * Degree(16, d - (i))
        Next
        Return n
    End Function

    ''' <summary>
    ''' Raises num to dgr by repeated multiplication. Any dgr below 1 returns 1.
    ''' </summary>
    Public Function Degree(ByVal num As Long, ByVal dgr As Integer) As Long
        Dim i As Integer = 0
        Dim tmp As Long = 1
        For i = 1 To dgr
            tmp = tmp * num
        Next
        Degree = tmp
    End Function

    ''' <summary>
    ''' Reads the little-endian dword at every ArrRefer offset and returns True at the first one
    ''' equal to Ss, a virtual address. Bytes 00 22 40 00 read as 402200 hex.
    ''' </summary>
    Private Function FindRefer(ByVal Ss As Long) As Boolean
        Dim i As Integer
        Dim Addr As Long
        Dim Nom As Long
        For i = 0 To ArrRefer.Length - 1
            Addr = ArrRefer(i)
            Nom = CLng(PAll(Addr)) + CLng(PAll(Addr + 1)) * 256 + CLng(PAll(Addr + 2)) * 256 * 256 + CLng(PAll(Addr + 3)) * 256 * 256 * 256
            If Ss = Nom Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' For each string j, compares its virtual address (PAddr plus PFromPl) with the dword at every
    ''' ArrRefer offset. Matching offsets go into row j, one column after another, and num counts
    ''' them.
    ''' </summary>
    Private Sub FillRefer()
        Dim j As Integer 'Строки
        Dim i As Integer 'Ссылки
        Dim max As Integer = 0
        Dim num As Integer
        Dim AddrP1, AddrP2 As Long

        For j = 0 To PAddr.Length - 1
            num = 0
            ' Percent of strings done, shown on the main form's progress bar.
            frmMain.ProgressBar1.Value = (((j) / (PAddr.Length)) * 100)
            For i = 0 To ArrRefer.Length - 1
                AddrP1 = HexToDec(PAddr(j)) + HexToDec(PFromPl)
                AddrP2 = ArrRefer(i)
                If AddrP1 = (CLng(PAll(AddrP2)) + CLng(PAll(AddrP2 + 1)) * 256 + CLng(PAll(AddrP2 + 2)) * 256 * 256 + CLng(PAll(AddrP2 + 3)) * 256 * 256 * 256) Then
                    ' ReDim Preserve can only grow the last dimension, which is why strings are
                    ' rows and pointers are columns. The resize runs before the store and max is
                    ' never below num, so column num exists.
                    ReDim Preserve PRefer(PAddr.Length - 1, max)
                    PRefer(j, num) = AddrP2
                    num += 1
                    If max < num Then max = num
                End If
            Next

        Next
        ' After the loop PRefer has max + 1 columns and MaxCountRefer is max. With rows holding 2
        ' and 1 pointers, max is 2, so columns 0 to 2 exist and the unused slots stay 0.
        ReDim Preserve PRefer(PAddr.Length - 1, max)
        MaxCountRefer = max
    End Sub

    ''' <summary>
    ''' Searches PAll from offset j for Ss and returns the offset where it starts, or -1. All bytes
    ''' are compared after upper-casing except the first, which must equal the upper-cased first
    ''' character exactly.
    ''' </summary>
    Private Function FindStrPos(ByVal Ss As String, ByVal j As Integer) As Integer
        Dim k, Len As Integer
        Dim tmp As String
        Dim Find As Boolean

        Ss = Ss.ToUpper
        Len = Ss.Length
        tmp = ""
        Find = False

        k = 0
        Do
            ' Only when the first byte fits are Len bytes read into tmp. k returns to 0 so the
            ' next test again looks at offset j.
            If Asc(Ss.Chars(0)) = PAll(j + k) Then
                tmp = ""
                For k = 0 To Len - 1
                    tmp = tmp + Chr(PAll(j + k))
                Next
                k = 0
                tmp = tmp.ToUpper
                If tmp = Ss Then
                    Find = True
                    Exit Do
                Else : j = j + 1
                End If
            Else : j = j + 1
            End If
        Loop While j + Len - 1 < PAll.Length
        If Find Then Return j Else Return -1
    End Function

    ''' <summary>
    ''' Finds the source section's header by searching for its name from the PE signature onward. It
    ''' records the header offset and reads the four dwords after the 8-byte name. It returns False,
    ''' after telling the user, when no such name appears.
    ''' </summary>
    Private Function GetPSecFrom() As Boolean 'Получаем информацию о секции, из которой переводим строки
        Dim i, Pozstr As Integer
        Dim SecName As String
        SecName = PNameSecFrom.ToUpper
        Pozstr = FindStrPos(SecName, PNPe)
        If Pozstr = -1 Then
            MsgBox("Не найдена секция, содержащая строки для перевода." & vbNewLine & "Выберите другой файл.")
            Return False
        End If
        PNSecFrom = Pozstr
        If Pozstr >= 0 Then
            ' Skips the 8-byte name field to reach VirtualSize.
            Pozstr = Pozstr + 8 'смещение до нужной инф.
            For i = 0 To PSecFrom.Length - 1
                ' The dword's bytes are joined high to low, so 00 10 00 00 in the file becomes
                ' "00001000".
                PSecFrom(i) = DecToHex(PAll(Pozstr + 3)) + DecToHex(PAll(Pozstr + 2)) + DecToHex(PAll(Pozstr + 1)) + DecToHex(PAll(Pozstr))
                Pozstr = Pozstr + 4
            Next
        End If
        Return True
    End Function

    ''' <summary>
    ''' Same reading as GetPSecFrom for the .trs header. It only finds that header after AddNewSec
    ''' has written it into PAll. When no header is found, PNSecTo becomes -1 and PSecTo keeps its
    ''' old values.
    ''' </summary>
    Private Sub GetPSecTo() 'Получаем информацию о секции, в которую переводим строки
        Dim i, Pozstr As Integer
        Dim SecName As String
        SecName = PNameSecTo.ToUpper
        Pozstr = FindStrPos(SecName, PNPe)
        PNSecTo = Pozstr
        If Pozstr >= 0 Then
            Pozstr = Pozstr + 8
            For i = 0 To PSecTo.Length - 1
                PSecTo(i) = DecToHex(PAll(Pozstr + 3)) + DecToHex(PAll(Pozstr + 2)) + DecToHex(PAll(Pozstr + 1)) + DecToHex(PAll(Pozstr))
                Pozstr = Pozstr + 4
            Next
        End If
    End Sub

    ''' <summary>
    ''' Offset of the "PE" signature followed by two zero bytes. When it is absent, PNPe keeps its
    ''' previous value.
    ''' </summary>
    Private Sub GetPNPe() 'Получаем начало заголовка PE
        Dim i As Integer
        Dim Signature As String
        Signature = "PE" + Chr(0) + Chr(0)
        i = FindStrPos(Signature, 0)
        If i >= 0 Then PNPe = i
    End Sub

    Private Sub GetPNImageBase() 'Получаем позицию начала ImageBase
        ' In the PE32 layout, ImageBase lies 52 bytes after the signature: 4 for the signature, 20
        ' for the file header and 28 into the optional header.
        PNImageBase = PNPe + 52
    End Sub

    Private Sub GetPImageBase() 'Получаем ImageBase
        Dim p As Integer
        p = PNImageBase
        PImageBase = DecToHex(PAll(p + 3)) + DecToHex(PAll(p + 2)) + DecToHex(PAll(p + 1)) + DecToHex(PAll(p))
    End Sub

    Private Sub GetPNImageSize() 'Получаем позицию начала инф. об общем размере образа
        ' SizeOfImage, 56 bytes into the optional header.
        PNImageSize = PNPe + 80
    End Sub

    Private Sub GetPImageSize() 'Получаем информацию об ImageSize
        Dim p As Integer
        p = PNImageSize
        PImageSize = DecToHex(PAll(p + 3)) + DecToHex(PAll(p + 2)) + DecToHex(PAll(p + 1)) + DecToHex(PAll(p))
    End Sub

    Private Sub GetPNCountSec() 'Получаем начало информации о количестве секций
        ' NumberOfSections, 2 bytes into the file header.
        PNCountSec = PNPe + 6
    End Sub

    Private Sub GetPCountSec() 'Получаем количество секций
        Dim p As Integer
        p = PNCountSec
        ' A 2-byte field, so the result has four hex digits.
        PCountSec = DecToHex(PAll(p + 1)) + DecToHex(PAll(p))
    End Sub

    Private Sub GetPSecAlign() 'Получаем информацию о выравнивании секций в памяти
        Dim p As Integer
        ' SectionAlignment, 32 bytes into the optional header.
        p = PNPe + 56
        PSecAlign = DecToHex(PAll(p + 3)) + DecToHex(PAll(p + 2)) + DecToHex(PAll(p + 1)) + DecToHex(PAll(p))
    End Sub

    Private Sub GetPFileAlign() 'Получаем информацию о выравнивании секций в файле
        Dim p As Integer
        ' FileAlignment, 36 bytes into the optional header.
        p = PNPe + 60
        PFileAlign = DecToHex(PAll(p + 3)) + DecToHex(PAll(p + 2)) + DecToHex(PAll(p + 1)) + DecToHex(PAll(p))
    End Sub

    Private Sub GetPFromPl() 'Получаем сдвиг между виртуальными адресами строк исхода
        ' With VirtualAddress 2000, ImageBase 400000 and PointerToRawData 1800 (hex), PFromPl is
        ' 400800. A string at file offset 1A00 then has virtual address 402200.
        PFromPl = DecToHex(HexToDec(PSecFrom(1)) + HexToDec(PImageBase) - HexToDec(PSecFrom(3)))
    End Sub

    Private Sub GetPToPl() 'Получаем сдвиг между виртуальными адресами строк в секции назначения
        ' Gives the file-offset-to-address shift for .trs, which CreateFile uses to form the new
        ' pointers.
        ToOffset = DecToHex(HexToDec(PSecTo(1)) + HexToDec(PImageBase) - HexToDec(PSecTo(3)))
    End Sub

    ''' <summary>
    ''' Treats the first "." at or after PNPe + 200 as the start of the first section name, that is,
    ''' the section table. It then steps 40 bytes per header to the last one.
    ''' </summary>
    Private Sub GetPSecLast() 'Получаем информацию последней секции образа
        Dim i, j, p As Integer
        j = HexToDec(PCountSec) - 1
        p = PNPe + 200
        p = FindStrPos(".", p)
        ' With 5 sections, j is 4, so the last header begins 160 bytes after the first.
        p = p + (40 * j)
        PNSecLast = p
        p = p + 8
        For i = 0 To PSecLast.Length - 1
            PSecLast(i) = DecToHex(PAll(p + 3)) + DecToHex(PAll(p + 2)) + DecToHex(PAll(p + 1)) + DecToHex(PAll(p))
            p = p + 4
        Next
    End Sub

    ''' <summary>
    ''' Builds a 40-byte header for the .trs section and writes it right after the last existing
    ''' header in PAll. It also raises the section count. Its VirtualSize and SizeOfRawData are left
    ''' 0 for CreateFile to fill.
    ''' </summary>
    Private Sub AddNewSec() 'Добавляем задание для просмотра новой секции
        Dim FileAlign, SecAlign, NewVirtAddr, NewRawPtr As Long
        Dim Countsec, i, Pozinfsec As Integer
        Dim Sec() As Byte
        Dim Buf() As Byte

        Countsec = HexToDec(PCountSec)
        Pozinfsec = PNPe + 200
        Pozinfsec = FindStrPos(".", Pozinfsec)
        ' Index Countsec is one past the last header, where the new one goes.
        Pozinfsec = Pozinfsec + (40 * Countsec)
        PNSecTo = Pozinfsec

        SecAlign = HexToDec(PSecAlign)
        ' The end of the last section in memory, rounded up to SectionAlignment. VirtualAddress
        ' 5000 plus VirtualSize 1234 is 6234, and with alignment 1000 (hex) that becomes 7000.
        NewVirtAddr = HexToDec(PSecLast(1)) + HexToDec(PSecLast(0))
        If NewVirtAddr Mod SecAlign > 0 Then
            NewVirtAddr = (NewVirtAddr \ SecAlign + 1) * SecAlign
        End If

        FileAlign = HexToDec(PFileAlign)
        ' The end of the file, rounded up to FileAlignment, so that data after the last section is
        ' kept. A file of 4600 bytes with alignment 200 (hex) stays at 4600; one of 4610 gives 4800.
        NewRawPtr = OrigSize
        If NewRawPtr Mod FileAlign > 0 Then
            NewRawPtr = (NewRawPtr \ FileAlign + 1) * FileAlign
        End If

        ' The first eight bytes are the name. GetPSecTo finds this header again by searching for
        ' PNameSecTo, ignoring case.
        ReDim Sec(39)
        EncodingA.GetBytes(PNameSecTo).CopyTo(Sec, 0)
        ' Clears name bytes 4 to 7, after the four characters of ".trs", and the VirtualSize field
        ' at bytes 8 to 11.
        For i = 0 To 7
            Sec(4 + i) = 0
        Next

        ' VirtualAddress goes to bytes 12 to 15, little-endian.
        Buf = FormatHex(DecToHex(NewVirtAddr), 4)
        For i = 0 To Buf.Length - 1
            Sec(12 + i) = Buf(i)
        Next

        ' SizeOfRawData stays 0 here; CreateFile writes it at PNSecTo + 16.
        For i = 0 To 3
            Sec(16 + i) = 0
        Next

        ' PointerToRawData goes to bytes 20 to 23. CreateFile reads it back through PSecTo(3) as
        ' RawTo.
        Buf = FormatHex(DecToHex(NewRawPtr), 4)
        For i = 0 To Buf.Length - 1
            Sec(20 + i) = Buf(i)
        Next


        ' Bytes 24 to 35 hold the relocation and line-number pointers and counts, all set to zero.
        For i = 0 To 11
            Sec(24 + i) = 0
        Next

        ' Bytes 36 to 39 are the characteristics field, set to the values below.
        Sec(36) = 64
        Sec(37) = 0
        Sec(38) = 0
        Sec(39) = 64

        Countsec = Countsec + 1
        ' Only the low byte of NumberOfSections is written.
        PAll(PNCountSec) = CByte(Countsec)
        ' The header goes straight into PAll. GetPSecTo can find it there, and CreateFile carries
        ' it into the output.
        For i = 0 To Sec.Length - 1
            PAll(i + PNSecTo) = Sec(i)
        Next

    End Sub

    ''' <summary>
    ''' Writes, in order: OrigSize (Long), PCode, PLang, then name and executable name as a Short
    ''' length plus ASCII. Next come the PRefer row and column counts (Integers), each row as a
    ''' Short count plus its Longs, and PAddr, PStr and PStrTrans each as a Short count followed by
    ''' length-prefixed items. PLang2 and the version string come last.
    ''' </summary>
    Public Sub SaveProject() 'Сохраняем проект 
        Dim FileN, k, i As Integer
        Dim ArrN() As Long
        FileN = FreeFile()
        Dim tmp, tmp1 As String
        Select Case PLang
            Case 0 : tmp = "ch"
            Case 1 : tmp = "en"
            Case 2 : tmp = "ru"
        End Select
        Select Case PLang2
            Case 0 : tmp1 = "ch"
            Case 1 : tmp1 = "en"
            Case 2 : tmp1 = "ru"
        End Select
        ' The project goes to PPath\src-dst\PName.trs. PLang 0 with PLang2 2 gives the folder
        ' "ch-ru".
        tmp = PPath & tmp & "-" & tmp1 & IO.Path.DirectorySeparatorChar
        Dim dc As New System.IO.DirectoryInfo(tmp)
        If dc.Exists = False Then dc.Create()

        Dim fl As New System.IO.FileInfo(tmp & PName & ".trs")
        ' Deleting first ensures that no bytes of an older, longer file are left after the new
        ' data.
        If fl.Exists Then fl.Delete()
        FileOpen(FileN, tmp & PName & ".trs", OpenMode.Binary, OpenAccess.Write)

        Dim Strsize, ParVer, CountStr As Short
        Dim ArrStr(), ArrPVer() As Byte
        Dim HeadSize, CountPRefer, NumRefer As Integer

        With Me
            FilePut(FileN, .OrigSize)
            FilePut(FileN, .PCode)
            FilePut(FileN, .PLang)
            Strsize = .PName.Length

            ArrStr = .EncodingA.GetBytes(.PName)
            FilePut(FileN, Strsize)
            FilePut(FileN, ArrStr)
            Strsize = .PFileName.Length
            ArrStr = .EncodingA.GetBytes(.PFileName)
            FilePut(FileN, Strsize)
            FilePut(FileN, ArrStr)

            ' Total elements divided by columns gives the row count. 30 elements with
            ' MaxCountRefer 2 make 10 rows.
            HeadSize = (.PRefer.Length \ (.MaxCountRefer + 1)) 'Кол. строк в Ms (упорядоченный массив)
            FilePut(FileN, HeadSize)
            CountPRefer = .MaxCountRefer + 1 'Кол. cсылок
            FilePut(FileN, CountPRefer)
            For k = 0 To HeadSize - 1
                NumRefer = 0
                ArrN = Nothing
                ' FillRefer packs pointers from column 0, so ArrN collects exactly NumRefer Longs.
                ' LoadProject reads that many back into the same row.
                For i = 0 To .MaxCountRefer 'проверяем есть ли ссылки
                    If .PRefer(k, i) > 0 Then
                        NumRefer = NumRefer + 1
                        ReDim Preserve ArrN(i)
                        ArrN(i) = .PRefer(k, i)
                    End If
                Next
                FilePut(FileN, CShort(NumRefer))
                FilePut(FileN, ArrN)
            Next

            CountStr = 0
            If .PAddr IsNot Nothing Then CountStr = .PAddr.Length
            FilePut(FileN, CountStr)
            If CountStr > 0 Then
                For k = 0 To CountStr - 1
                    ' PAddr items are ASCII hex, so their length is also their byte count.
                    FilePut(FileN, CShort(.PAddr(k).Length))
                    FilePut(FileN, .EncodingA.GetBytes(.PAddr(k)))
                Next
            End If


            CountStr = 0
            If .PStr IsNot Nothing Then CountStr = .PStr.Length
            FilePut(FileN, CountStr)
            If CountStr > 0 Then
                For k = 0 To CountStr - 1
                    ' The stored length counts characters, while two bytes each follow. The
                    ' loaders read length * 2 bytes.
                    FilePut(FileN, CShort(.PStr(k).Length))
                    FilePut(FileN, .EncodingU.GetBytes(.PStr(k)))
                Next
            End If

            CountStr = 0
            If .PStrTrans IsNot Nothing Then CountStr = .PStrTrans.Length
            FilePut(FileN, CountStr)
            If CountStr > 0 Then
                For k = 0 To CountStr - 1
                    FilePut(FileN, CShort(.PStrTrans(k).Length))
                    FilePut(FileN, .EncodingU.GetBytes(.PStrTrans(k)))
                Next
            End If

            FilePut(FileN, .PLang2)

            ParVer = 0
            If .Version IsNot Nothing Then ParVer = .Version.Length
            FilePut(FileN, ParVer)
            If ParVer > 0 Then
                ArrPVer = .EncodingA.GetBytes(.Version)
                FilePut(FileN, ArrPVer)
            End If
        End With

        FileClose(FileN)
    End Sub

    ''' <summary>
    ''' Reads a project written by SaveProject, then loads the executable it names and repeats the
    ''' header setup of InitializeNewPrj. It returns False on a missing or resized executable, a
    ''' read error, or a missing source section. PRefer, PAddr and PStr come from the file; ScanStr
    ''' is not run.
    ''' </summary>
    Public Function LoadProject(ByVal path As String) As Boolean
        Dim i, FileN As Integer
        ' i ends on the last separator and d on the one before it. For "C:\games\ch-ru\game.trs",
        ' PPath becomes "C:\games\", the folder above the language-pair folder. With no separator,
        ' PPath is empty.
        For i = path.Length - 1 To 0 Step -1
            If path.Chars(i) = IO.Path.DirectorySeparatorChar Then Exit For
        Next
        Dim d As Integer
        d = i - 1
        While d >= 0
            If path.Chars(d) = IO.Path.DirectorySeparatorChar Then Exit While
            d = d - 1
        End While
        Dim tmpName(), tmpByteStr() As Byte
        Dim tmps As String
        Dim tmpverproject() As Byte

        tmps = ""
        For i = 0 To d
            tmps = tmps & path.Chars(i)
        Next
        PPath = tmps
        ' Clears the previous buffers so that nothing from an earlier project remains if loading
        ' stops early.
        PAll = Nothing
        PRefer = Nothing
        FileN = FreeFile()

        FileOpen(FileN, path, OpenMode.Binary, OpenAccess.Read)
        Try
            Dim strl, FileNameLen, ReferCount, HeadSizeAddr, StrCount, CS, VerL As Short
            Dim HeadSizePRefer As Integer

            FileGet(FileN, OrigSize)
            FileGet(FileN, PCode)
            FileGet(FileN, PLang)
            FileGet(FileN, strl)
            ReDim tmpName(strl - 1)
            For i = 0 To strl - 1
                FileGet(FileN, tmpName(i))
            Next
            PName = EncodingA.GetString(tmpName)
            FileGet(FileN, FileNameLen)
            ReDim tmpByteStr(FileNameLen - 1)
            For i = 0 To FileNameLen - 1
                FileGet(FileN, tmpByteStr(i))
            Next
            PFileName = EncodingA.GetString(tmpByteStr)
            ' The executable is looked up beside PPath. The pointer and string data are read only
            ' when its length still equals OrigSize.
            Dim FL As New System.IO.FileInfo(PPath & PFileName)
            If FL.Exists Then
                If FL.Length <> OrigSize Then
                    FileClose(FileN)
                    Return False
                Else
                    FileGet(FileN, HeadSizePRefer)
                    FileGet(FileN, MaxCountRefer)
                    ' The file stores the column count, so subtracting one gives the highest index
                    ' ReDim needs.
                    MaxCountRefer = MaxCountRefer - 1

                    ReDim PRefer(HeadSizePRefer - 1, MaxCountRefer)
                    For i = 0 To HeadSizePRefer - 1
                        FileGet(FileN, ReferCount)
                        ' d, no longer needed for the path, serves as the column index. Columns
                        ' past ReferCount stay 0.
                        For d = 0 To ReferCount - 1
                            FileGet(FileN, PRefer(i, d))
                        Next
                    Next

                    FileGet(FileN, HeadSizeAddr)
                    If HeadSizeAddr > 0 Then
                        ReDim PAddr(HeadSizeAddr - 1)
                        For i = 0 To HeadSizeAddr - 1
                            FileGet(FileN, CS)
                            ReDim tmpByteStr(CS - 1)
                            For d = 0 To CS - 1
                                FileGet(FileN, tmpByteStr(d))
                            Next
                            PAddr(i) = EncodingA.GetString(tmpByteStr)
                        Next
                    End If

                    FileGet(FileN, StrCount)
                    If StrCount > 0 Then
                        ReDim PStr(StrCount - 1)
                        For i = 0 To StrCount - 1
                            FileGet(FileN, CS)
                            ' CS counts UTF-16 characters, so 2 * CS bytes follow.
                            ReDim tmpByteStr(CS * 2 - 1)
                            For d = 0 To (CS * 2 - 1)
                                FileGet(FileN, tmpByteStr(d))
                            Next
                            PStr(i) = EncodingU.GetString(tmpByteStr)
                        Next
                    End If
                End If
            Else
                FileClose(FileN)
                Return False
            End If



            ' Both early returns above close the file, so translations are read only on the path
            ' where the executable matched.
            FileGet(FileN, StrCount)
            If StrCount > 0 Then
                ReDim PStrTrans(StrCount - 1)
                For i = 0 To StrCount - 1
                    FileGet(FileN, CS)
                    ReDim tmpByteStr(CS * 2 - 1)
                    For d = 0 To (CS * 2 - 1)
                        FileGet(FileN, tmpByteStr(d))
                    Next
                    PStrTrans(i) = EncodingU.GetString(tmpByteStr)
                Next
            End If

            FileGet(FileN, PLang2)

            FileGet(FileN, VerL)
            If VerL > 0 Then
                ReDim tmpverproject(VerL - 1)
                For i = 0 To VerL - 1
                    FileGet(FileN, tmpverproject(i))
                Next
                Version = EncodingA.GetString(tmpverproject)
            End If

        Catch ex As Exception
            ' On an exception with a message, the user is told, the file is closed and False is
            ' returned. Otherwise loading goes on.
            If ex.Message <> "" Then
                MsgBox("Файл проекта изменен либо он создан ранней версией программы." & vbNewLine & "Попробуйте создать новый проект и загрузить перевод из этого.")
                FileClose(FileN)
                Return False
            End If
        End Try

        FileClose(FileN)

        ' Reads OrigSize bytes of the executable into a fresh PAll.
        FileN = FreeFile()
        Dim cn As String 'cn - path to exe file
        cn = PPath & PFileName
        FileOpen(FileN, cn, OpenMode.Binary, OpenAccess.Read)
        ReDim PAll(OrigSize - 1)
        FileGet(FileN, PAll)
        FileClose(FileN)

        ' Every step below uses PNPe. GetPFromPl needs PSecFrom and PImageBase, and GetPSecTo only
        ' finds .trs once AddNewSec has written it. FillArrRefer needs PFromPl and PSecFrom.
        GetPNPe() 'получаем поз. начала Pe заголовка
        GetPNCountSec() 'Получаем начало информации о количестве секций
        GetPCountSec() '  Получаем количество секций
        GetPNImageSize() 'Получаем начало инф. об общем размере образа
        GetPImageSize() ' Получаем общий размер образа
        GetPNImageBase() 'Получаем позицию начала ImageBase
        GetPImageBase() 'Получаем ImageBase
        GetPSecAlign() 'Получаем информацию о выравнивании секций в памяти
        GetPFileAlign() 'Получаем информацию о выравнивании секций в файле
        If GetPSecFrom() = False Then Return False 'Получаем информацию о секции, из которой переводим строки
        GetPFromPl() 'Получаем сдвиг между виртуальными адресами строк исхода
        GetPSecLast() 'Получаем информацию последней секции образа
        AddNewSec() 'Добавляем задание для просмотра новой секции
        GetPSecTo() 'Получаем информацию о секции, в которую переводим строки
        GetPToPl() 'Получаем сдвиг между виртуальными адресами строк в секции назначения
        FillArrRefer() 'Заполняем массив указателей на те адреса где могут быть ссылки
        Return True
    End Function

    ''' <summary>
    ''' Starts a project from PPath, PFileName, PName, PLang and PLang2, which the caller must set
    ''' first. It loads the executable, creates an empty project file and prepares the headers and
    ''' ArrRefer. It returns False when no source section is found.
    ''' </summary>
    Public Function InitializeNewPrj() As Boolean 'Подготавливаем проект для перв.
        Dim FileN As Integer
        Dim tmp As String
        FileN = FreeFile()
        Dim pl, pl2 As String
        Dim d As New System.IO.FileInfo(PPath & PFileName)
        ' PAll is sized from the file on disk, and OrigSize is then taken from it.
        ReDim PAll(d.Length - 1)
        FileOpen(FileN, PPath & PFileName, OpenMode.Binary, OpenAccess.Default) 'load exe
        FileGet(FileN, PAll)
        FileClose(FileN)
        OrigSize = PAll.Length

        FileN = FreeFile()

        Select Case PLang
            Case 0 : pl = "ch"
            Case 1 : pl = "en"
            Case 2 : pl = "ru"
        End Select
        Select Case PLang2
            Case 0 : pl2 = "ch"
            Case 1 : pl2 = "en"
            Case 2 : pl2 = "ru"
        End Select
        ' Same folder rule as SaveProject, so the later save writes to the same place.
        tmp = PPath & pl & "-" & pl2 & IO.Path.DirectorySeparatorChar
        Dim dc As New System.IO.DirectoryInfo(tmp)
        If dc.Exists = False Then dc.Create()

        Dim fl As New System.IO.FileInfo(tmp & PName & ".trs")
        If fl.Exists Then fl.Delete()

        ' Opening and closing at once leaves an empty project file.
        FileOpen(FileN, tmp & PName & ".trs", OpenMode.Binary, OpenAccess.Write)
        FileClose(FileN)

        GetPNPe() 'получаем поз. начала Pe заголовка
        GetPNCountSec() 'Получаем начало информации о количестве секций
        GetPCountSec() '  Получаем количество секций
        GetPNImageSize() 'Получаем начало инф. об общем размере образа
        GetPImageSize() ' Получаем общий размер образа
        GetPNImageBase() 'Получаем позицию начала ImageBase
        GetPImageBase() 'Получаем ImageBase
        GetPSecAlign() 'Получаем информацию о выравнивании секций в памяти
        GetPFileAlign() 'Получаем информацию о выравнивании секций в файле
        If GetPSecFrom() = False Then Return False 'Получаем информацию о секции, из которой переводим строки
        GetPSecLast() 'Получаем информацию последней секции образа
        GetPFromPl() 'Получаем сдвиг между виртуальными адресами строк исхода
        AddNewSec() 'Добавляем задание для просмотра новой секции
        GetPSecTo() 'Получаем информацию о секции, в которую переводим строки
        GetPToPl() 'Получаем сдвиг между виртуальными адресами строк в секции назначения
        FillArrRefer() 'Заполняем массив указателей на те адреса где могут быть ссылки
        Return True
    End Function

    ''' <summary>
    ''' Finds source strings: runs of UTF-16 code units in the source section that end in 0 or FFFF,
    ''' pass the language test for PLang, and whose start address is stored as a pointer. It fills
    ''' PAddr, PStr and PRefer and returns False, after telling the user, when none are found.
    ''' </summary>
    Public Function ScanStr() As Boolean 'Поиск строк
        Dim PStrtmp(), PAddrtmp(), str As String
        Dim EndHighWord, n, Count As Integer
        Dim BufferFrom(1) As Byte
        Dim RawEndFrom, RawSizeFrom, RawFrom, CodeUnit As Long

        ScanStr = True

        n = 0
        Count = 0

        RawFrom = HexToDec(PSecFrom(3))
        RawSizeFrom = HexToDec(PSecFrom(2))
        RawEndFrom = RawFrom + RawSizeFrom
        Dim EndBytes() As Byte
        ' The section's end as a virtual address, split into 4 little-endian bytes so that its
        ' high word can be taken.
        EndBytes = FormatHex(DecToHex(RawEndFrom + HexToDec(PFromPl)), 4)
        ' EndHighWord is the high word of the section's end virtual address. For end address
        ' 452000 (hex) it is 45, that is 69. Any code unit from 1 to that value, other than CR or
        ' LF, ends the current candidate without keeping it.
        EndHighWord = EndBytes(2) + EndBytes(3) * 256

        frmMain.ProgressBar1.Visible = True
        frmMain.lblProgress.Text = "Поиск строк"
        frmMain.Update()
        ' n is a byte offset inside the section's raw data and always advances in steps of 2.
        Do While n <= RawSizeFrom  'поиск строк
            CodeUnit = PAll(RawFrom + n) + PAll(RawFrom + n + 1) * 256
            ' Skips 0, FFFF and the code units 1 to 15 other than LF and CR. The check after the
            ' loop stops once n has passed the section.
            While (CodeUnit = 0) Or (CodeUnit = 65535) Or ((CodeUnit > 0) And (CodeUnit < 16) And (CodeUnit <> 10) And (CodeUnit <> 13))
                n = n + 2
                CodeUnit = PAll(RawFrom + n) + PAll(RawFrom + n + 1) * 256
            End While
            If n > RawSizeFrom Then Exit Do
            frmMain.ProgressBar1.Value = (((n) / (RawSizeFrom)) * 100)
            ' The start offset is reserved before the candidate is judged. Count grows only when a
            ' string is kept, so a discarded start is overwritten by the next one.
            ReDim Preserve PAddrtmp(Count)
            PAddrtmp(Count) = DecToHex(n + RawFrom)
            str = ""
            While True
                BufferFrom(0) = PAll(RawFrom + n)
                BufferFrom(1) = PAll(RawFrom + n + 1)
                ' Decodes one two-byte code unit and appends it.
                str = str & CStr(EncodingU.GetChars(BufferFrom))
                n = n + 2
                CodeUnit = PAll(RawFrom + n) + PAll(RawFrom + n + 1) * 256
                ' A CR or LF ends the candidate without keeping it when the address two bytes
                ' later is pointed to. The scan then resumes at that CR or LF.
                If ((CodeUnit = 10) Or (CodeUnit = 13)) AndAlso IsRefer(n + RawFrom + 2) Then Exit While
                If (CodeUnit > 0) And (CodeUnit <= EndHighWord) And (CodeUnit <> 10) And (CodeUnit <> 13) Then Exit While
                ' A 0 or FFFF ends the candidate, which is kept only if it has a character of the
                ' source language and no character outside the allowed classes.
                If ((CodeUnit = 0) Or (CodeUnit = 65535)) Then
                    Dim HasLangChar As Boolean 'проверяем наличие китайских символов
                    HasLangChar = False
                    Select Case PLang
                        ' Chinese source: one Chinese character is enough. Any character in none
                        ' of the listed classes discards the candidate.
                        Case 0
                            Dim y As Integer
                            For y = 0 To str.Length - 1
                                If IsChina(str.Chars(y)) Then HasLangChar = True
                                If IsSpec(str(y)) = False And IsChina(str.Chars(y)) = False And IsEng(str.Chars(y)) = False And IsRus(str.Chars(y)) = False And IsDigit(str.Chars(y)) = False And IsZnak(str.Chars(y)) = False And IsFix(str.Chars(y)) = False And IsDingbatZnak(str.Chars(y)) = False Then Exit While
                            Next
                        ' English source: a code unit from 65 to 126 counts. Any Chinese character
                        ' discards the candidate, and so does any character outside the listed
                        ' classes.
                        Case 1
                            Dim y As Integer
                            For y = 0 To str.Length - 1
                                If IsEng(str.Chars(y)) Then HasLangChar = True
                                If IsChina(str.Chars(y)) Then HasLangChar = False : Exit For
                                If IsSpec(str(y)) = False And IsEng(str.Chars(y)) = False And IsRus(str.Chars(y)) = False And IsDigit(str.Chars(y)) = False And IsZnak(str.Chars(y)) = False And IsFix(str.Chars(y)) = False And IsDingbatZnak(str.Chars(y)) = False Then Exit While
                            Next
                        ' Russian source: a Cyrillic character counts. Chinese and unlisted
                        ' characters discard the candidate, as in the English case.
                        Case 2
                            Dim y As Integer
                            For y = 0 To str.Length - 1
                                If IsRus(str.Chars(y)) Then HasLangChar = True
                                If IsChina(str.Chars(y)) Then HasLangChar = False : Exit For
                                If IsSpec(str(y)) = False And IsChina(str.Chars(y)) = False And IsEng(str.Chars(y)) = False And IsRus(str.Chars(y)) = False And IsDigit(str.Chars(y)) = False And IsZnak(str.Chars(y)) = False And IsFix(str.Chars(y)) = False And IsDingbatZnak(str.Chars(y)) = False Then Exit While
                            Next
                    End Select
                    If HasLangChar = False Then
                        Exit While
                    End If
                    ReDim Preserve PStrtmp(Count)
                    PStrtmp(Count) = str
                    Count += 1
                    Exit While
                End If
            End While
        Loop
        If Count = 0 Then
            MsgBox("Строк для перевода не найдено." & vbNewLine & "Возможно Вы неверно указали родной язык программы.")
            ScanStr = False
        End If
        n = 0
        Count = 0

        ' Second pass: keeps only candidates whose start address appears among the pointers in
        ' ArrRefer, so PAddr and PStr stay index-aligned.
        If ScanStr = True Then
            Do
                If IsRefer(HexToDec(PAddrtmp(n))) Then
                    ReDim Preserve PAddr(Count)
                    ReDim Preserve PStr(Count)
                    PAddr(Count) = PAddrtmp(n)
                    PStr(Count) = PStrtmp(n)
                    Count += 1
                End If
                n = n + 1
            Loop While n <= PStrtmp.Length - 1
            If Count = 0 Then
                MsgBox("Строк для перевода не найдено." & vbNewLine & "Возможно Вы неверно указали родной язык программы.")
                ScanStr = False
            Else
                frmMain.lblProgress.Text = "Поиск ссылок"
                frmMain.Update()
                ' One column to begin with; FillRefer widens it as pointers are found.
                ReDim PRefer(PAddr.Length - 1, 0)
                FillRefer() 'Заполняем массив ссылок
            End If
        End If
        frmMain.lblProgress.Text = ""
        frmMain.ProgressBar1.Visible = False
    End Function

    ''' <summary>
    ''' Collects the offsets of possible pointers into the source section. At each even offset it
    ''' reads a dword, subtracts PFromPl, and keeps the offset when the result lies between the
    ''' section's raw start and raw end.
    ''' </summary>
    Public Sub FillArrRefer() 'Заполняем массив указателей на те адрессы где могут быть ссылки
        Dim tmp As Long
        Dim Addr, AddAddr As Long
        Dim RawEndFrom, RawFrom, RawSizeFrom As Long

        RawFrom = HexToDec(PSecFrom(3)) 'rdata

        RawSizeFrom = HexToDec(PSecFrom(2))
        RawEndFrom = RawFrom + RawSizeFrom

        Addr = 4
        AddAddr = 0
        frmPrjNew.ProgressBar1.Visible = True
        ' Only even offsets are examined. Addr marks the end of the dword being read, so the last
        ' read ends on the file's last byte.
        While Addr < PAll.Length - 1

            frmPrjNew.ProgressBar1.Value = (((Addr) / (PAll.Length - 1)) * 100)
            tmp = CLng(PAll(Addr - 4)) + CLng(PAll(Addr - 3)) * 256 + CLng(PAll(Addr - 2)) * 256 * 256 + CLng(PAll(Addr - 1)) * 256 * 256 * 256
            ' With PFromPl 400800, a stored 402200 gives 1A00. That is kept when the raw range is
            ' 1800 to 1800 plus SizeOfRawData.
            tmp = tmp - HexToDec(PFromPl)
            If (tmp >= RawFrom) And (tmp <= RawEndFrom) Then
                ReDim Preserve ArrRefer(AddAddr)
                ArrRefer(AddAddr) = Addr - 4
                AddAddr = AddAddr + 1
            End If
            Addr = Addr + 2
        End While
        frmPrjNew.ProgressBar1.Visible = False
    End Sub

    ''' <summary>
    ''' Converts a file offset into a virtual address and checks it against the dwords at the
    ''' ArrRefer offsets.
    ''' </summary>
    Private Function IsRefer(ByVal addr As Long) As Boolean 'проверяет на cсылку
        addr = addr + HexToDec(PFromPl)
        Return FindRefer(addr)
    End Function

    ''' <summary>
    ''' Each test rebuilds the code unit from EncodingU's two bytes. This one accepts only 13 and
    ''' 10.
    ''' </summary>
    Private Function IsSpec(ByVal Ch As Char) As Boolean 'Проверяем специальные cимволы
        Dim BufferFrom() As Byte
        Dim CodeUnit As Integer
        BufferFrom = EncodingU.GetBytes(Ch)
        CodeUnit = BufferFrom(0) + BufferFrom(1) * 256
        If (CodeUnit = 13) Or (CodeUnit = 10) Then Return True Else Return False
    End Function

    ''' <summary>
    ''' Accepts code units 65 to 126.
    ''' </summary>
    Private Function IsEng(ByVal Ch As Char) As Boolean 'Проверяем английские cимволы
        Dim BufferFrom() As Byte
        Dim CodeUnit As Integer
        BufferFrom = EncodingU.GetBytes(Ch)
        CodeUnit = BufferFrom(0) + BufferFrom(1) * 256
        If (CodeUnit > 64) And (CodeUnit < 127) Then Return True Else Return False
    End Function

    ''' <summary>
    ''' Accepts code units 19968 to 40869 and 63744 to 64045.
    ''' </summary>
    Private Function IsChina(ByVal Ch As Char) As Boolean 'Проверяем Китайские cимволы
        Dim BufferFrom() As Byte
        Dim CodeUnit As Integer
        BufferFrom = EncodingU.GetBytes(Ch)
        CodeUnit = BufferFrom(0) + BufferFrom(1) * 256
        If ((CodeUnit > 19967) And (CodeUnit < 40870)) Or ((CodeUnit > 63743) And (CodeUnit < 64046)) Then Return True Else Return False
    End Function

    ''' <summary>
    ''' Accepts 1025 and code units 1040 to 1273.
    ''' </summary>
    Private Function IsRus(ByVal Ch As Char) As Boolean 'Проверяем русские cимволы
        Dim BufferFrom() As Byte
        Dim CodeUnit As Integer
        BufferFrom = EncodingU.GetBytes(Ch)
        CodeUnit = BufferFrom(0) + BufferFrom(1) * 256
        If (CodeUnit = 1025) Or ((CodeUnit > 1039) And (CodeUnit < 1274)) Then Return True Else Return False
    End Function

    ''' <summary>
    ''' Accepts code units 48 to 57.
    ''' </summary>
    Private Function IsDigit(ByVal Ch As Char) As Boolean 'Проверяем цифры
        Dim BufferFrom() As Byte
        Dim CodeUnit As Integer
        BufferFrom = EncodingU.GetBytes(Ch)
        CodeUnit = BufferFrom(0) + BufferFrom(1) * 256
        If (CodeUnit > 47) And (CodeUnit < 58) Then Return True Else Return False
    End Function

    ''' <summary>
    ''' Accepts code units 65281 to 65518.
    ''' </summary>
    Private Function IsFix(ByVal Ch As Char) As Boolean 'Проверяем fixstr
        Dim BufferFrom() As Byte
        Dim CodeUnit As Integer
        BufferFrom = EncodingU.GetBytes(Ch)
        CodeUnit = BufferFrom(0) + BufferFrom(1) * 256
        If (CodeUnit > 65280) And (CodeUnit < 65519) Then Return True Else Return False
    End Function

    ''' <summary>
    ''' Accepts code units 32 to 47 and 58 to 64.
    ''' </summary>
    Private Function IsZnak(ByVal Ch As Char) As Boolean 'Проверяем znak
        Dim BufferFrom() As Byte
        Dim CodeUnit As Integer
        BufferFrom = EncodingU.GetBytes(Ch)
        CodeUnit = BufferFrom(0) + BufferFrom(1) * 256
        If ((CodeUnit > 31) And (CodeUnit < 48)) Or ((CodeUnit > 57) And (CodeUnit < 65)) Then Return True Else Return False
    End Function

    ''' <summary>
    ''' Accepts code units 9632 to 12352.
    ''' </summary>
    Private Function IsDingbatZnak(ByVal Ch As Char) As Boolean 'Проверяем dingbatZnak
        Dim BufferFrom() As Byte
        Dim CodeUnit As Integer
        BufferFrom = EncodingU.GetBytes(Ch)
        CodeUnit = BufferFrom(0) + BufferFrom(1) * 256
        If (CodeUnit > 9631) And (CodeUnit < 12353) Then Return True Else Return False
    End Function

    ''' <summary>
    ''' Builds the translated executable. It copies PAll, appends the translations as UTF-16 at the
    ''' new section's raw data pointer, at or after OrigSize, redirects every stored pointer of a
    ''' translated string there, and updates SizeOfImage and the new header's sizes. Item i of
    ''' frmMain.lstStrTrans must belong to PRefer row i. An empty item leaves its pointers on the
    ''' original text.
    ''' </summary>
    Public Sub CreateFile() 'Формируем файл
        Dim TransSize, FileAlign, RawSize, SecAlign, VirtualSize As Long
        Dim TransStr As String
        Dim fN, i, k, d, f As Integer
        Dim BufferTo(1) As Byte
        ' PointerToRawData of .trs, set by AddNewSec and at or after OrigSize.
        Dim RawTo As Long = HexToDec(PSecTo(3))

        FileAlign = HexToDec(PFileAlign)
        SecAlign = HexToDec(PSecAlign)
        TransSize = 0

        ' Each non-empty translation takes 2 bytes per character plus a 2-byte zero terminator.
        ' "Да", "" and "Нет" give 6 + 8 = 14 bytes.
        For i = 0 To frmMain.lstStrTrans.Items.Count - 1 'Общий размер перевода
            TransStr = frmMain.lstStrTrans.Items(i)
            If TransStr.Length > 0 Then
                TransSize = TransSize + (TransStr.Length * 2)
                TransSize = TransSize + 2
            End If
        Next

        ' Rounded up to FileAlignment: with 200 (hex) the 14 bytes become 512.
        If TransSize Mod FileAlign <> 0 Then 'Проверяем кратность размера добавляемого перевода с Filealign
            RawSize = ((TransSize \ FileAlign) + 1) * FileAlign
        Else : RawSize = TransSize
        End If

        ' Rounded up to SectionAlignment: with 1000 (hex) the 14 bytes become 4096.
        If TransSize Mod SecAlign <> 0 Then
            VirtualSize = (TransSize \ SecAlign + 1) * SecAlign
        Else
            VirtualSize = TransSize
        End If

        Dim NewImageSize As String 'Увеличиваем общий размер образа
        ' SizeOfImage grows by the new section's aligned size.
        NewImageSize = DecToHex(VirtualSize + HexToDec(PImageSize))
        Dim newexe() As Byte
        ' ReDim Preserve gives newexe its own buffer of RawTo + RawSize bytes, so the writes below
        ' leave PAll unchanged.
        newexe = PAll
        ReDim Preserve newexe(RawTo + RawSize - 1)
        For i = 0 To RawSize - 1 'добавляем пустые байты для открытия файла
            newexe(RawTo + i) = 0
        Next
        Dim BufferStr() As Byte
        Dim AddrW, NewAddr As Integer
        AddrW = 0
        ReDim BufferStr(3)
        For i = 0 To frmMain.lstStrTrans.Items.Count - 1
            TransStr = frmMain.lstStrTrans.Items(i)
            If TransStr <> "" Then
                ' The string goes to file offset RawTo + AddrW, and ToOffset turns that into a
                ' virtual address.
                BufferStr = FormatHex(DecToHex(RawTo + (AddrW) + HexToDec(ToOffset)), 4)
                ' Overwrites each stored pointer of row i with the new 4-byte address. Slots
                ' holding 0 are skipped.
                For k = 0 To MaxCountRefer
                    Dim add As Long = PRefer(i, k)
                    If add > 0 Then
                        For d = 0 To BufferStr.Length - 1
                            newexe(add + d) = BufferStr(d)
                        Next
                    End If
                Next
                ' Writes the text as UTF-16 at RawTo + AddrW.
                For f = 0 To TransStr.Length - 1
                    BufferTo = EncodingU.GetBytes(TransStr.Chars(f))
                    newexe(AddrW + RawTo) = BufferTo(0)
                    newexe(AddrW + RawTo + 1) = BufferTo(1)
                    AddrW = AddrW + 2
                Next
                ' Steps over two zero bytes, which end the string.
                AddrW = AddrW + 2
            End If
        Next

        ' Written back at the SizeOfImage offset found by GetPNImageSize.
        BufferStr = FormatHex(NewImageSize, 4)
        For i = 0 To BufferStr.Length - 1
            newexe(PNImageSize + i) = BufferStr(i)
        Next
        ' Fills the VirtualSize field that AddNewSec left 0.
        BufferStr = FormatHex(DecToHex(VirtualSize), 4)
        NewAddr = PNSecTo + 8
        For i = 0 To BufferStr.Length - 1
            newexe(NewAddr + i) = BufferStr(i)
        Next
        ' Fills SizeOfRawData. With the example above, 512 raw bytes and 4096 virtual bytes are
        ' recorded.
        BufferStr = FormatHex(DecToHex(RawSize), 4)
        NewAddr = PNSecTo + 16
        For i = 0 To BufferStr.Length - 1
            newexe(NewAddr + i) = BufferStr(i)
        Next
        fN = FreeFile()
        Dim tmp, tmp1 As String
        Select Case PLang
            Case 0 : tmp = "ch"
            Case 1 : tmp = "en"
            Case 2 : tmp = "ru"
        End Select
        Select Case PLang2
            Case 0 : tmp1 = "ch"
            Case 1 : tmp1 = "en"
            Case 2 : tmp1 = "ru"
        End Select
        ' The output PName.exe goes into the same language-pair folder as the project file.
        tmp = PPath & tmp & "-" & tmp1 & IO.Path.DirectorySeparatorChar
        Dim dc As New System.IO.DirectoryInfo(tmp)
        If dc.Exists = False Then dc.Create()
        Dim fl As New System.IO.FileInfo(tmp & PName & ".exe")
        If (fl.Exists = True) Then fl.Delete()
        FileOpen(fN, tmp & PName & ".exe", OpenMode.Binary, OpenAccess.Write)  'Write exe
        FilePut(fN, newexe)

        FileClose(fN)

    End Sub

    ''' <summary>
    ''' Reads a project file in SaveProject's layout up to the translations, setting PPath, the
    ''' names, PRefer, PAddr, PStr and PStrTrans. It does not check or load the executable and does
    ''' not read PLang2 or the version. It returns False after a message on a read error.
    ''' </summary>
    Public Function LoadTrans(ByVal path As String) As Boolean 'Загрузка пперевода из проекта
        Dim i, FileN As Integer
        For i = path.Length - 1 To 0 Step -1
            If path.Chars(i) = IO.Path.DirectorySeparatorChar Then Exit For
        Next
        Dim d As Integer
        d = i - 1
        While d >= 0
            If path.Chars(d) = IO.Path.DirectorySeparatorChar Then Exit While
            d = d - 1
        End While
        Dim tmpName(), tmpByteStr() As Byte
        Dim tmps As String
        tmps = ""
        For i = 0 To d
            tmps = tmps & path.Chars(i)
        Next
        PPath = tmps

        FileN = FreeFile()
        FileOpen(FileN, path, OpenMode.Binary, OpenAccess.Read)
        Try
            Dim strl, FileNameLen, ReferCount, HeadSizeAddr, StrCount, CS As Short
            Dim HeadSizePRefer As Integer


            FileGet(FileN, OrigSize)
            FileGet(FileN, PCode)
            FileGet(FileN, PLang)


            FileGet(FileN, strl)
            ReDim tmpName(strl - 1)
            For i = 0 To strl - 1
                FileGet(FileN, tmpName(i))
            Next
            PName = EncodingA.GetString(tmpName)
            FileGet(FileN, FileNameLen)
            ReDim tmpByteStr(FileNameLen - 1)
            For i = 0 To FileNameLen - 1
                FileGet(FileN, tmpByteStr(i))
            Next
            PFileName = EncodingA.GetString(tmpByteStr)
            ' Same pointer table layout as in LoadProject; the stored column count becomes the
            ' highest index.
            FileGet(FileN, HeadSizePRefer)
            FileGet(FileN, MaxCountRefer)
            MaxCountRefer = MaxCountRefer - 1
            ReDim PRefer(HeadSizePRefer - 1, MaxCountRefer)
            For i = 0 To HeadSizePRefer - 1
                FileGet(FileN, ReferCount)
                For d = 0 To ReferCount - 1
                    FileGet(FileN, PRefer(i, d))
                Next
            Next


            FileGet(FileN, HeadSizeAddr)
            If HeadSizeAddr > 0 Then
                ReDim PAddr(HeadSizeAddr - 1)
                For i = 0 To HeadSizeAddr - 1
                    FileGet(FileN, CS)
                    ReDim tmpByteStr(CS - 1)
                    For d = 0 To CS - 1
                        FileGet(FileN, tmpByteStr(d))
                    Next
                    PAddr(i) = EncodingA.GetString(tmpByteStr)
                Next
            End If

            FileGet(FileN, StrCount)
            If StrCount > 0 Then
                ReDim PStr(StrCount - 1)
                For i = 0 To StrCount - 1
                    FileGet(FileN, CS)
                    ReDim tmpByteStr(CS * 2 - 1)
                    For d = 0 To (CS * 2 - 1)
                        FileGet(FileN, tmpByteStr(d))
                    Next
                    PStr(i) = EncodingU.GetString(tmpByteStr)
                Next
            End If


            ' Translations come last in what this method reads.
            FileGet(FileN, StrCount)
            If StrCount > 0 Then
                ReDim PStrTrans(StrCount - 1)
                For i = 0 To StrCount - 1
                    FileGet(FileN, CS)
                    ReDim tmpByteStr(CS * 2 - 1)
                    For d = 0 To (CS * 2 - 1)
                        FileGet(FileN, tmpByteStr(d))
                    Next
                    PStrTrans(i) = EncodingU.GetString(tmpByteStr)
                Next
            End If
        Catch ex As Exception
            If ex.Message <> "" Then
                MsgBox("Невозможно загрузить перевод." & vbNewLine & "Файл проекта изменен либо он создан ранней версией программы.")
                FileClose(FileN)
                Return False
            End If
        End Try
        FileClose(FileN)

        Return True
    End Function

    ''' <summary>
    ''' Picks the section holding file offset addr and returns VirtualAddress - PointerToRawData +
    ''' ImageBase for it. Adding that to a file offset in the section gives its virtual address;
    ''' addr itself only chooses the section.
    ''' </summary>
    Public Function SecPl(ByVal addr As Long) As Long 'Получаем виртуальный адрес
        Dim g, i, fs As Integer
        Dim z, zf As Long
        fs = PNPe + 200
        fs = FindStrPos(".", fs)
        ' Stops at the first header whose PointerToRawData is greater than addr. With raw pointers
        ' 400, 1800 and 3000 and addr 1A00, the loop stops at index 2.
        For i = 0 To (HexToDec(PCountSec) - 1)
            g = fs + 20 + (40 * i)
            z = CLng(PAll(g)) + CLng(PAll(g + 1)) * 256 + CLng(PAll(g + 2)) * 256 * 256 + CLng(PAll(g + 3)) * 256 * 256 * 256
            If (addr < z) Then Exit For
        Next
        ' Steps back to the section before it, index 1 in the example. When no header stops the
        ' loop, i equals the count and this gives the last section.
        i = i - 1
        g = fs + 12 + (40 * i)
        zf = CLng(PAll(g)) + CLng(PAll(g + 1)) * 256 + CLng(PAll(g + 2)) * 256 * 256 + CLng(PAll(g + 3)) * 256 * 256 * 256
        z = zf
        g = fs + 20 + (40 * i)
        zf = CLng(PAll(g)) + CLng(PAll(g + 1)) * 256 + CLng(PAll(g + 2)) * 256 * 256 + CLng(PAll(g + 3)) * 256 * 256 * 256
        ' VirtualAddress minus PointerToRawData, then plus ImageBase, as in GetPFromPl.
        z = z - zf
        z = z + HexToDec(PImageBase)
        Return z
    End Function
End Class
