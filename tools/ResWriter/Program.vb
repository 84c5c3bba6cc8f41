Imports System.IO

''' <summary>
''' Writes a text file's bytes as the one entry of a Win32 .res file, which the compiler embeds
''' through the Win32Resource property. Arguments: text file, .res file, resource type, resource id.
''' </summary>
Module Program

    Function Main(ByVal args As String()) As Integer
        If args.Length <> 4 Then
            Console.Error.WriteLine("usage: ResWriter <text file> <res file> <type> <id>")
            Return 2
        End If
        Dim data As Byte() = File.ReadAllBytes(args(0))
        Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(args(1))))
        Using writer As New BinaryWriter(File.Create(args(1)))
            ' The empty entry that every .res file starts with.
            WriteEntry(writer, 0, 0, 0, New Byte() {})
            WriteEntry(writer, CUShort(args(2)), CUShort(args(3)), &H30, data)
        End Using
        Return 0
    End Function

    Private Sub WriteEntry(ByVal writer As BinaryWriter, ByVal type As UShort, ByVal id As UShort, ByVal flags As UShort, ByVal data As Byte())
        writer.Write(data.Length)
        ' The header: its two sizes, type and name as numbers, then version, flags, language,
        ' version and characteristics.
        writer.Write(32)
        writer.Write(If(type = 0, 0US, &HFFFFUS))
        writer.Write(type)
        writer.Write(If(id = 0, 0US, &HFFFFUS))
        writer.Write(id)
        writer.Write(0)
        writer.Write(flags)
        writer.Write(0US)
        writer.Write(0)
        writer.Write(0)
        writer.Write(data)
        writer.Write(New Byte((3 - (data.Length + 3) Mod 4) - 1) {})
    End Sub

End Module
