''' <summary>
''' Writes a page's static markup as a Win32 .res file holding one resource of type 101 and
''' name 101, the string resource that TemplateControl.ReadStringResource reads.
''' Usage: StringResource.exe markup.txt output.res
''' </summary>
Module StringResource

    Function Main(ByVal args As String()) As Integer
        Dim data As Byte() = File.ReadAllBytes(args(0))
        Using writer As New BinaryWriter(File.Create(args(1)))
            ' The empty entry that opens every .res file.
            WriteHeader(writer, 0, 0, 0, 0)
            WriteHeader(writer, data.Length, &H65, &H65, &H30)
            writer.Write(data)
            ' Entries are aligned to four bytes.
            writer.Write(New Byte((4 - data.Length Mod 4) Mod 4 - 1) {})
        End Using
        Return 0
    End Function

    Private Sub WriteHeader(ByVal writer As BinaryWriter, ByVal dataSize As Integer, ByVal type As Short, ByVal name As Short, ByVal memoryFlags As Short)
        writer.Write(dataSize)
        writer.Write(32)
        writer.Write(&HFFFFS)
        writer.Write(type)
        writer.Write(&HFFFFS)
        writer.Write(name)
        ' DataVersion, MemoryFlags, LanguageId, Version and Characteristics.
        writer.Write(0)
        writer.Write(memoryFlags)
        writer.Write(0S)
        writer.Write(0)
        writer.Write(0)
    End Sub

End Module
