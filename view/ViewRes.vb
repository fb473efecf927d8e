' Build step: turns the view (parts split by @@ lines) into the Win32 resource (type 0xEBB, id 101)
' that the page class writes, each part padded with spaces at its last line break to its size there.
' Arguments: the view, the page class, the .res file.
Module ViewRes
    Sub Main(args As String())
        Dim arrParts() As String = File.ReadAllText(args(0)).Replace(vbCrLf, vbLf).Split({vbLf & "@@" & vbLf}, StringSplitOptions.None)
        Dim objSlices = Regex.Matches(File.ReadAllText(args(1)), "WriteUTF8ResourceString\(__w, \d+, (\d+)")
        If arrParts.Length <> objSlices.Count Then Throw New Exception("The view needs 9 parts.")
        Dim objData As New MemoryStream
        For i As Integer = 0 To arrParts.Length - 1
            Dim iPad As Integer = CInt(objSlices(i).Groups(1).Value) - Encoding.UTF8.GetByteCount(arrParts(i))
            Dim arrBytes() As Byte = Encoding.UTF8.GetBytes(arrParts(i).Insert(arrParts(i).LastIndexOf(vbLf) + 1, New String(" "c, iPad)))
            objData.Write(arrBytes, 0, arrBytes.Length)
        Next
        Using objRes As New BinaryWriter(File.Create(args(2)))
            ' The empty entry that opens a .res file, then the view's.
            For Each iHeader As Integer In {0, 32, &HFFFF, &HFFFF, 0, 0, 0, 0, CInt(objData.Length), 32, &HEBBFFFF, &H65FFFF, 0, 0, 0, 0}
                objRes.Write(iHeader)
            Next
            objData.WriteTo(objRes.BaseStream)
        End Using
    End Sub
End Module
