' Stand-in for the two outside helpers (RecMod and reversmode): the header reading they share.
' The layout is the PE format's: MZ at 0, the PE signature at the offset held at 0x3C, then the
' COFF header, the optional header (SizeOfHeaders at its offset 60) and the 40-byte section table.
Public Class PeHeaders
    Public SizeOfHeaders As Integer
    Public RawPointers As New List(Of Integer)
    Public RawSizes As New List(Of Integer)

    ''' <summary>Reads the headers at the start of data, or gives Nothing where they are not PE headers.</summary>
    Public Shared Function Read(ByVal data As Byte()) As PeHeaders
        If data.Length < 64 OrElse data(0) <> AscW("M"c) OrElse data(1) <> AscW("Z"c) Then Return Nothing
        Dim pe As Integer = BitConverter.ToInt32(data, &H3C)
        If pe < 0 OrElse pe + 24 > data.Length OrElse BitConverter.ToUInt32(data, pe) <> &H4550UI Then Return Nothing
        Dim count As Integer = BitConverter.ToUInt16(data, pe + 6)
        Dim table As Integer = pe + 24 + BitConverter.ToUInt16(data, pe + 20)
        If table + 40 * count > data.Length Then Return Nothing
        Dim headers As New PeHeaders With {.SizeOfHeaders = BitConverter.ToInt32(data, pe + 24 + 60)}
        If headers.SizeOfHeaders < table + 40 * count OrElse headers.SizeOfHeaders > data.Length Then Return Nothing
        For i As Integer = 0 To count - 1
            headers.RawSizes.Add(BitConverter.ToInt32(data, table + 40 * i + 16))
            headers.RawPointers.Add(BitConverter.ToInt32(data, table + 40 * i + 20))
        Next
        Return headers
    End Function

    Public Shared Function SectionFile(ByVal folder As String, ByVal index As Integer) As String
        Return Path.Combine(folder, "S" + index.ToString("000"))
    End Function
End Class
