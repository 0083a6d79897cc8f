Imports System.IO

' Writes a Win32 .res file holding one resource (type 0xEBB, name 101, language 0): the markup pieces,
' each padded with spaces to its slot. Arguments: the output file, then file=offset:length per piece.
' Fails where a piece is not ASCII, is longer than its slot or does not start where the one before ends.
Module Program

    Function Main(ByVal args As String()) As Integer
        Dim data As New List(Of Byte)
        For Each argument As String In args.Skip(1)
            Dim file As String = argument.Substring(0, argument.LastIndexOf("="c))
            Dim slot As String() = argument.Substring(argument.LastIndexOf("="c) + 1).Split(":"c)
            Dim text As Byte() = IO.File.ReadAllBytes(file)
            Dim length As Integer = CInt(slot(1))
            Dim fault As String = Nothing
            If CInt(slot(0)) <> data.Count Then fault = "must start at " & data.Count
            If text.Length > length Then fault = "is " & text.Length & " bytes, longer than its slot of " & length
            If text.Any(Function(b) b > 127) Then fault = "must be ASCII"
            If fault IsNot Nothing Then
                Console.Error.WriteLine(file & ": error: " & fault)
                Return 1
            End If
            data.AddRange(text)
            data.AddRange(Enumerable.Repeat(CByte(32), length - text.Length))
        Next
        Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(args(0))))
        Using writer As New BinaryWriter(IO.File.Create(args(0)))
            ' Each entry: DataSize, HeaderSize, type and name as 0xFFFF and an id, DataVersion, MemoryFlags,
            ' LanguageId, Version, Characteristics; the first entry is the empty one that opens a .res file.
            For Each entry As Integer() In {New Integer() {0, 0, 0}, New Integer() {data.Count, &HEBB, 101}}
                writer.Write(entry(0))
                writer.Write(32)
                writer.Write(&HFFFFUS) : writer.Write(CUShort(entry(1)))
                writer.Write(&HFFFFUS) : writer.Write(CUShort(entry(2)))
                writer.Write(0) : writer.Write(0US) : writer.Write(0US) : writer.Write(0) : writer.Write(0)
            Next
            writer.Write(data.ToArray())
            writer.Write(New Byte((4 - data.Count Mod 4) Mod 4 - 1) {})
        End Using
        Return 0
    End Function

End Module
