' Stand-in for the outside helper RecMod: "RecMod PATH" rebuilds the file from the module folder at
' PATH (imageinfo.bin, then each section file at its PointerToRawData) and writes it inside the
' folder as PATH/NAME, NAME being the folder's own name. Nothing is written when a part is wrong.
Module Program
    Function Main(ByVal args As String()) As Integer
        Dim folder As String = args(0)
        Dim info As Byte() = File.ReadAllBytes(Path.Combine(folder, "imageinfo.bin"))
        Dim headers As PeHeaders = PeHeaders.Read(info)
        If headers Is Nothing Then Return 1
        Dim image As New MemoryStream()
        image.Write(info, 0, info.Length)
        For i As Integer = 0 To headers.RawPointers.Count - 1
            Dim part As String = PeHeaders.SectionFile(folder, i)
            If Not File.Exists(part) Then Return 1
            Dim section As Byte() = File.ReadAllBytes(part)
            image.Position = headers.RawPointers(i)
            image.Write(section, 0, section.Length)
        Next
        File.WriteAllBytes(Path.Combine(folder, Path.GetFileName(folder)), image.ToArray())
        Return 0
    End Function
End Module
