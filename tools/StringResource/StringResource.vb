Imports System.IO

''' <summary>
''' Build step: writes a text file as a Win32 .res file holding one RCDATA resource with ID 101,
''' the string resource that ASP.NET page classes read. Usage: StringResource source.txt output.res
''' </summary>
Module StringResource
    Sub Main(ByVal args() As String)
        Dim data As Byte() = File.ReadAllBytes(args(0))
        Using w As New BinaryWriter(File.Create(args(1)))
            ' An empty first entry, then DataSize, HeaderSize, type RCDATA (10), name 101, DataVersion,
            ' MemoryFlags with language 0, Version and Characteristics, and the data padded to 4 bytes.
            For Each value As Integer In {0, 32, &HFFFF, &HFFFF, 0, 0, 0, 0, data.Length, 32, &HAFFFF, &H65FFFF, 0, &H30, 0, 0}
                w.Write(value)
            Next
            w.Write(data)
            w.Write(New Byte((4 - data.Length Mod 4) Mod 4 - 1) {})
        End Using
    End Sub
End Module
