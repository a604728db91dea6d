' Stand-in for the outside helper reversmode: "reversmode PATH" turns the PE file at PATH into a
' module folder of the same name holding imageinfo.bin (the headers) and S000, S001, ... (the
' sections' raw data in section-table order). A file that is not a PE image is left as it is.
Module Program
    Function Main(ByVal args As String()) As Integer
        Dim target As String = args(0)
        Dim data As Byte() = File.ReadAllBytes(target)
        Dim headers As PeHeaders = PeHeaders.Read(data)
        If headers Is Nothing Then Return 1
        File.Delete(target)
        Directory.CreateDirectory(target)
        File.WriteAllBytes(Path.Combine(target, "imageinfo.bin"), data.Take(headers.SizeOfHeaders).ToArray())
        For i As Integer = 0 To headers.RawPointers.Count - 1
            File.WriteAllBytes(PeHeaders.SectionFile(target, i), data.Skip(headers.RawPointers(i)).Take(headers.RawSizes(i)).ToArray())
        Next
        Return 0
    End Function
End Module
