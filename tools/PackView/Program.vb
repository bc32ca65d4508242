Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>Build step: packs the page's view into the string resource that the page class reads by offset and size.
''' Arguments: the page class, the view (chunks parted by a line "&lt;!--@--&gt;", in the order of their slots), the .res file
''' to write. Each chunk is padded with spaces before its last line break to fill its slot exactly, and the whole is
''' written as Win32 resource 101 of type 0xEBB.</summary>
Module Program
    Function Main(args As String()) As Integer
        Dim sizes As New SortedDictionary(Of Integer, Integer)
        For Each m As Match In Regex.Matches(File.ReadAllText(args(0)), "(?:WriteUTF8ResourceString\(__w, |CreateResourceBasedLiteralControl\()(\d+), (\d+)")
            sizes(CInt(m.Groups(1).Value)) = CInt(m.Groups(2).Value)
        Next
        Dim chunks = File.ReadAllText(args(1)).Replace(vbCrLf, vbLf).Split({vbLf & "<!--@-->" & vbLf}, StringSplitOptions.None)
        If chunks.Length <> sizes.Count Then
            Console.Error.WriteLine("{0}: error: {1} chunks for {2} slots", args(1), chunks.Length, sizes.Count)
            Return 1
        End If
        Dim data As New MemoryStream
        Dim i As Integer = 0
        For Each slot In sizes
            Dim room = slot.Value - Encoding.UTF8.GetByteCount(chunks(i))
            Dim cut = chunks(i).LastIndexOf(vbLf)
            If slot.Key <> data.Length OrElse room < 0 OrElse cut < 0 Then
                Console.Error.WriteLine("{0}: error: chunk {1} is {2} bytes over slot {3}+{4} (last line break at {5})", args(1), i + 1, -room, slot.Key, slot.Value, cut)
                Return 1
            End If
            Dim bytes = Encoding.UTF8.GetBytes(chunks(i).Insert(cut, New String(" "c, room)))
            data.Write(bytes, 0, bytes.Length)
            i += 1
        Next
        Using res As New BinaryWriter(File.Create(args(2)))
            For Each field As Integer In {0, 32, &HFFFF, &HFFFF, 0, 0, 0, 0, CInt(data.Length), 32, &HEBBFFFF, &H65FFFF, 0, &H30, 0, 0}
                res.Write(field)
            Next
            res.Write(data.ToArray())
            res.Write(New Byte(CInt((4 - data.Length Mod 4) Mod 4) - 1) {})
        End Using
        Return 0
    End Function
End Module
