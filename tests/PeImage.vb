''' <summary>
''' Test input: a small PE32 built in memory. Headers (ImageBase 400000, SectionAlignment 1000,
''' FileAlignment 200, SizeOfImage 3000), .rdata at file offset 200 with one UTF-16 string in each
''' 20h-byte slot from 210, and .data at 400 holding the dwords that point at them.
''' </summary>
Friend Module PeImage
    Friend Function Slot(ByVal i As Integer) As Integer
        Return &H210 + &H20 * i
    End Function

    ''' <summary>Virtual address of a file offset inside .rdata.</summary>
    Friend Function VA(ByVal offset As Integer) As Integer
        Return offset - &H200 + &H1000 + &H400000
    End Function

    Friend Sub PutDword(ByVal b() As Byte, ByVal offset As Integer, ByVal value As Integer)
        BitConverter.GetBytes(value).CopyTo(b, offset)
    End Sub

    ''' <summary>
    ''' Writes dir/app.exe. refs(i) dwords in .data, one after another from 400, point at strs(i).
    ''' overlay bytes of data follow the last section.
    ''' </summary>
    Friend Function WriteExe(ByVal dir As String, ByVal strs() As String, ByVal refs() As Integer, Optional ByVal overlay As Integer = 0) As String
        Dim b(&H5FF + overlay) As Byte
        b(0) = &H4D : b(1) = &H5A
        PutDword(b, &H3C, &H80)
        b(&H80) = &H50 : b(&H81) = &H45
        PutDword(b, &H84, &H2014C)
        PutDword(b, &H94, &H10200E0)
        b(&H98) = &HB : b(&H99) = 1
        PutDword(b, &HB4, &H400000)
        PutDword(b, &HB8, &H1000)
        PutDword(b, &HBC, &H200)
        PutDword(b, &HD0, &H3000)
        PutDword(b, &HD4, &H200)
        PutDword(b, &HF4, 16)
        AddSection(b, &H178, ".rdata", &H1000, &H200, &H40000040)
        AddSection(b, &H1A0, ".data", &H2000, &H400, &HC0000040)
        Dim p As Integer = &H400
        For i = 0 To strs.Length - 1
            Text.Encoding.Unicode.GetBytes(strs(i)).CopyTo(b, Slot(i))
            For r = 1 To refs(i)
                PutDword(b, p, VA(Slot(i)))
                p += 4
            Next
        Next
        Dim exe = Path.Combine(dir, "app.exe")
        File.WriteAllBytes(exe, b)
        Return exe
    End Function

    Private Sub AddSection(ByVal b() As Byte, ByVal at As Integer, ByVal name As String, ByVal va As Integer, ByVal raw As Integer, ByVal flags As Integer)
        Text.Encoding.ASCII.GetBytes(name).CopyTo(b, at)
        PutDword(b, at + 8, &H200)
        PutDword(b, at + 12, va)
        PutDword(b, at + 16, &H200)
        PutDword(b, at + 20, raw)
        PutDword(b, at + 36, flags)
    End Sub
End Module
